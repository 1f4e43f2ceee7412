''' <summary>
''' Holds nine document description properties, seven text fields plus two dates, and only stores
''' them. The constructors form a chain: each overload calls the one with one fewer parameter
''' through Me.New and then sets its own extra property. Arguments therefore fill the properties in
''' a fixed order, Title first and Trapped last.
''' </summary>
Public Class MetaData
    Public Property Title As String
    Public Property Author As String
    Public Property Subject As String
    Public Property Keywords As String
    Public Property Creator As String
    Public Property Producer As String
    Public Property CreationDate As Date
    Public Property ModDate As Date
    Public Property Trapped As String

    ''' <summary>
    ''' Leaves every property at its default: Nothing for the strings and Date.MinValue for both
    ''' dates.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(_title As String)
        Title = _title
    End Sub

    Public Sub New(_title As String, _author As String)
        ' Delegating first means Title is set before Author, and every longer overload runs
        ' through this step.
        Me.New(_title)
        Author = _author
    End Sub

    Public Sub New(_title As String, _author As String, _subject As String)
        Me.New(_title, _author)
        Subject = _subject
    End Sub

    Public Sub New(_title As String, _author As String, _subject As String, _keywords As String)
        Me.New(_title, _author, _subject)
        Keywords = _keywords
    End Sub

    Public Sub New(_title As String, _author As String, _subject As String, _keywords As String, _creator As String)
        Me.New(_title, _author, _subject, _keywords)
        Creator = _creator
    End Sub

    Public Sub New(_title As String, _author As String, _subject As String, _keywords As String, _creator As String, _producer As String)
        Me.New(_title, _author, _subject, _keywords, _creator)
        Producer = _producer
    End Sub

    Public Sub New(_title As String, _author As String, _subject As String, _keywords As String, _creator As String, _producer As String, _creationDate As Date)
        Me.New(_title, _author, _subject, _keywords, _creator, _producer)
        CreationDate = _creationDate
    End Sub

    Public Sub New(_title As String, _author As String, _subject As String, _keywords As String, _creator As String, _producer As String, _creationDate As Date, _moddate As Date)
        Me.New(_title, _author, _subject, _keywords, _creator, _producer, _creationDate)
        ModDate = _moddate
    End Sub

    ''' <summary>
    ''' A call with all nine arguments runs the chain nine levels deep. No earlier argument can be
    ''' skipped, so a caller that only wants Trapped must still pass both dates, for example
    ''' Date.MinValue.
    ''' </summary>
    Public Sub New(_title As String, _author As String, _subject As String, _keywords As String, _creator As String, _producer As String, _creationDate As Date, _moddate As Date, _trapped As String)
        Me.New(_title, _author, _subject, _keywords, _creator, _producer, _creationDate, _moddate)
        Trapped = _trapped
    End Sub
End Class
