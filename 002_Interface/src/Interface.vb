''' <summary>
''' Plain data record that a plugin returns from getcopyright; nothing is checked, so strings may be
''' Nothing and year may be zero.
''' </summary>
Public Class Copyright
    Private yearValue As Integer
    Private CreatorValue As String
    Private CompanyValue As String
    Private nameValue As String
    Private versionValue As String
    Private descriptionValue As String
    ''' <summary> Contains copyright information </summary>
    Public Property year() As Integer
        Get
            Return Me.yearValue
        End Get
        Set(ByVal value As Integer)
            Me.yearValue = value
        End Set
    End Property
    ''' <summary> Contains who created this plugin </summary>
    Public Property Creator() As String
        Get
            Return Me.CreatorValue
        End Get
        Set(ByVal value As String)
            Me.CreatorValue = value
        End Set
    End Property
    ''' <summary> Contains wich company this copyright is owned by </summary>
    Public Property Company() As String
        Get
            Return Me.CompanyValue
        End Get
        Set(ByVal value As String)
            Me.CompanyValue = value
        End Set
    End Property
    ''' <summary> Contains the name of the plugin </summary>
    Public Property name() As String
        Get
            Return Me.nameValue
        End Get
        Set(ByVal value As String)
            Me.nameValue = value
        End Set
    End Property
    ''' <summary> Contains the version of the plugin </summary>
    Public Property version() As String
        Get
            Return Me.versionValue
        End Get
        Set(ByVal value As String)
            Me.versionValue = value
        End Set
    End Property
    ''' <summary> Contains the description for the plugin </summary>
    Public Property description() As String
        Get
            Return Me.descriptionValue
        End Get
        Set(ByVal value As String)
            Me.descriptionValue = value
        End Set
    End Property

End Class
''' <summary>
''' InterfaceControl is one shared instance for the whole process, so every plugin reaches the host
''' through the same hidden control.
''' </summary>
Public Class useInterface
    ''' <summary> Contains the interface design </summary>
    Public Shared InterfaceControl As New PluginUserControl
    ''' <summary> Used for calling subs from a plugin </summary>
    Public Shared Function CallSub(ByVal file As System.Reflection.Assembly, ByVal subname As String, ByVal klassenname As String) As Boolean
        Dim myObject As Object
        ' klassenname must be the namespace-qualified type name, matched ignoring case; Nothing
        ' comes back if no such type exists. Exceptions from here are outside the Try and reach
        ' the caller. Each call makes a fresh instance, so no state is kept between calls.
        myObject = file.CreateInstance(klassenname, True)
        Try
            ' No arguments are passed, so only a public parameterless method can run; a missing,
            ' overloaded or throwing method ends in the Catch and gives False.
            Dim args() As Object = Nothing
            myObject.[GetType]().GetMethod(subname).Invoke(myObject, args)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary> Used for calling functions from a plugin </summary>
    Public Shared Function CallFunction(ByVal file As System.Reflection.Assembly, ByVal subname As String, ByVal klassenname As String) As Object
        Dim myObject As Object
        myObject = file.CreateInstance(klassenname, True)
        Try
            ' Nothing is returned both on failure and when the method itself gives Nothing, so
            ' callers cannot tell these apart.
            Dim args() As Object = Nothing
            Return myObject.[GetType]().GetMethod(subname).Invoke(myObject, args)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
Public Interface pluginsystem
    ''' <summary> Needs to be the first that runs </summary>
    Sub main()
    ''' <summary> Give a thumbs up, that the program started </summary>
    Sub started()
    ''' <summary> When the program is closing </summary>
    Sub closing()
    ''' <summary> Get the name of the plugin </summary>
    Function getname() As String
    ''' <summary> Get the copyright information </summary>
    Function getcopyright() As Copyright
End Interface
