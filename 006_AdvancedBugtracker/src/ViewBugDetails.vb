''' <summary>
''' Shows one tracked bug's details in a form: the caller sets the properties before the form loads,
''' and the Load handler copies them into the labels, text boxes and assembly list. The properties
''' ending in Text supply the label captions, the others the field values. Values set after Load
''' never reach the controls.
''' </summary>
Friend Class ViewBugDetails

#Region "Properties"

    Public Property Programname As String

    Public Property Version As String

    Public Property TrackedDate As String

    Public Property Email As String

    Public Property comment As String

    Public Property Architecture As String

    Public Property os As String

    Public Property StackTrace As String

    Public Property Exception As String

    ''' <summary>
    ''' Each row holds two columns, with column 0 as the list item text and column 1 as its subitem;
    ''' it must not be Nothing when the form loads.
    ''' </summary>
    Public Property LoadedAssemblies As String(,)

    Public Property DateText As String

    Public Property GenericText As String

    Public Property ArchitectureText As String

    Public Property DescriptionText As String

    Public Property MessageText As String

#End Region

    Private Sub ViewBugDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'The language based texts needs to be set 
        'Label texts

        Me.DateLabel.Text = Me.DateText
        Me.GenericTable.Text = Me.GenericText
        Me.ArchitectureLabel.Text = Me.ArchitectureText
        Me.DescriptionLabel.Text = Me.DescriptionText
        Me.MessageLabel.Text = Me.MessageText

        'Formular texts
        Me.ProgramNameTextBox.Text = Me.Programname
        Me.VersionTextBox.Text = Me.Version
        Me.DateTextBox.Text = Me.TrackedDate
        Me.EmailTextBox.Text = Me.Email
        Me.CommentTextBox.Text = Me.comment
        Me.OSTextBox.Text = Me.os
        Me.architectureTextBox.Text = Me.Architecture
        Me.ExceptionTextBox.Text = Me.Exception
        Me.StacktraceTextBox.Text = Me.StackTrace

        ' A 3-by-2 array gives GetLength(0) = 3, so rows 0 to 2 become three list items; a
        ' zero-row array adds none.
        For counter As Integer = 0 To Me.LoadedAssemblies.GetLength(0) - 1
            Dim item As New ListViewItem(Me.LoadedAssemblies(counter, 0))
            item.SubItems.Add(Me.LoadedAssemblies(counter, 1))
            Me.AssembliesListView.Items.Add(item)
        Next
    End Sub

End Class
