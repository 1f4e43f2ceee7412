' Shows a localized crash-report dialog for an unhandled exception and can post a report to a web
' endpoint. The caller fills the text properties, the exception, Server, ID and Version before the
' form loads, since Load copies them into the controls. The comment and email boxes show their
' localized text in gray as a hint, and ProcessData treats that hint as empty input. Each of the
' Exit, Restart and Continue buttons calls ProcessData first when SendLogCheckBox is checked. The
' upload is synchronous, so it has finished or failed before the process exits, restarts or goes
' on.
Imports System.Collections.Specialized
Imports System.Net
Imports System.IO
Imports System.Reflection
Imports System.Text

Class ExceptionForm
    Public Property ex As UnhandledExceptionEventArgs
    Public Property WindowTitle As String
    Public Property Program As String
    Public Property Company As String
    Public Property Server As String
    Public Property ID As Integer
    Public Property Version As String

    Private Sub CommentTextBox_GotFocus(sender As Object, e As EventArgs) Handles CommentTextBox.GotFocus
        ' A box whose text equals the hint is treated as untouched; a user who typed exactly the
        ' hint text also gets it cleared.
        If CommentTextBox.Text = CommentText Then
            CommentTextBox.Clear()
            CommentTextBox.ForeColor = Color.Black
        End If
    End Sub

    Private Sub CommentTextBox_LostFocus(sender As Object, e As EventArgs) Handles CommentTextBox.LostFocus
        If CommentTextBox.Text = "" Then
            CommentTextBox.Text = CommentText
            CommentTextBox.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub ExceptionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SetLanguage must run first so the &NAME&, &TITLE& and &COMPANY& tokens in the localized
        ' strings get replaced below; only direct child controls of the form are visited.
        SetLanguage()

        Me.Text = WindowTitle

        For Each c As Control In Me.Controls
            c.Text = c.Text.Replace("&NAME&", Program)
            c.Text = c.Text.Replace("&TITLE&", WindowTitle)
            c.Text = c.Text.Replace("&COMPANY&", Company)
        Next

        ' Right-aligns the three buttons, each 10 px left of the next: with a form width of 500
        ' and buttons 80 wide, Continue sits at X=410, Exit at 320 and Restart at 230.
        ContinueButton.Location = New Point(Me.Width - 10 - ContinueButton.Width, ContinueButton.Location.Y)
        ExitButton.Location = New Point(ContinueButton.Location.X - 10 - ExitButton.Width, ExitButton.Location.Y)
        RestartButton.Location = New Point(ExitButton.Location.X - 10 - RestartButton.Width, RestartButton.Location.Y)
    End Sub

    Private Sub EmailTextBox_GotFocus(sender As Object, e As EventArgs) Handles EmailTextBox.GotFocus
        If EmailTextBox.Text = EmailText Then
            EmailTextBox.Clear()
            EmailTextBox.ForeColor = Color.Black
        End If
    End Sub

    Private Sub EmailTextBox_LostFocus(sender As Object, e As EventArgs) Handles EmailTextBox.LostFocus
        If EmailTextBox.Text.Trim = "" Then
            EmailTextBox.Text = EmailText
            EmailTextBox.ForeColor = Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' The comment, email option and details view are usable only while sending the log is enabled.
    ''' </summary>
    Private Sub SendLogCheckBox_CheckedChanged() Handles SendLogCheckBox.CheckedChanged
        DetailsButton.Enabled = SendLogCheckBox.Checked
        CommentTextBox.Enabled = SendLogCheckBox.Checked
        EmailCheckBox.Enabled = SendLogCheckBox.Checked
    End Sub

    Private Sub EmailCheckBox_CheckedChanged() Handles EmailCheckBox.CheckedChanged
        EmailTextBox.Enabled = EmailCheckBox.Checked
    End Sub

    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        If SendLogCheckBox.Checked = True Then
            ProcessData()
        End If

        Environment.Exit(0)
    End Sub

    Private Sub ProcessData()
        ' Builds a form-encoded POST from the exception, environment and user input; the field
        ' names are what the server at Server receives.
        Dim webClient As WebClient = New WebClient
        Dim postData As NameValueCollection = New NameValueCollection(2)

        postData.Add("id", ID)
        ' The line number is always sent as -1.
        postData.Add("line", "-1")
        postData.Add("exception", CType(ex.ExceptionObject, Exception).Message.Trim)
        If CType(ex.ExceptionObject, Exception).StackTrace IsNot Nothing Then
            postData.Add("stacktrace", CType(ex.ExceptionObject, Exception).StackTrace.Trim)
        Else
            postData.Add("stacktrace", "")
        End If
        ' Day, month and year without padding, so day 5 of month 3 gives "5.3." followed by the
        ' year.
        postData.Add("date", DateTime.Now.Day & "." & DateTime.Now.Month & "." & DateTime.Now.Year)
        postData.Add("version", Version)
        postData.Add("os", My.Computer.Info.OSFullName)
        ' This variable is set only for a 32-bit process on 64-bit Windows; otherwise it is
        ' Nothing.
        postData.Add("architecture", Environment.GetEnvironmentVariable("PROCESSOR_ARCHITEW6432"))

        ' Replace the gray hint with an empty string so the hint is never reported as a comment.
        If CommentTextBox.Text = CommentText Then
            CommentTextBox.Text = ""
        End If

        postData.Add("comment", CommentTextBox.Text.Trim)

        Dim l As String = ""
        For Each assm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            l = l + "|" + assm.FullName
        Next

        ' Every name was prefixed with "|", so "|A|B" becomes "A|B"; with no assemblies the string
        ' stays empty.
        If l.StartsWith("|") Then
            l = l.Remove(0, 1)
        End If

        postData.Add("loadedassemblies", l)

        If EmailTextBox.Text = EmailText Then
            EmailTextBox.Text = ""
        End If

        postData.Add("email", EmailTextBox.Text)

        Dim logmessage As String
        Dim webResponse As String
        ' Every failure, including a malformed Server URI, is caught here, so the caller's exit,
        ' restart or close still happens; a WebException that has a response has its body read.
        Try
            webResponse = Encoding.UTF8.GetString(webClient.UploadValues(New Uri(Server), postData))
        Catch ex As Exception
            Dim webException As WebException = TryCast(ex, WebException)
            If webException IsNot Nothing AndAlso webException.Response IsNot Nothing Then
                Dim streamer As New StreamReader(webException.Response.GetResponseStream)
                logmessage = streamer.ReadToEnd
            End If
        End Try
    End Sub

    Private Sub RestartButton_Click(sender As Object, e As EventArgs) Handles RestartButton.Click
        If SendLogCheckBox.Checked = True Then
            ProcessData()
        End If

        ' Restart starts a new instance, and the explicit exit then ends this one.
        Application.Restart()
        Environment.Exit(0)
    End Sub

    Private Sub DetailsButton_Click(sender As Object, e As EventArgs) Handles DetailsButton.Click
        Dim Assms As Assembly() = AppDomain.CurrentDomain.GetAssemblies
        Dim loadedassm(Assms.Length, 1) As String
        For i As Integer = 0 To Assms.Length - 1 Step 1
            loadedassm(i, 0) = Assms(i).FullName.Split(","c)(0).Trim
            loadedassm(i, 1) = Assms(i).FullName.Split(","c)(1).Trim.Remove(0, 8)
        Next

        Dim x As New ViewBugDetails()
        x.DateText = DateText
        x.GenericText = GenericText
        x.ArchitectureText = ArchitectureText
        x.DescriptionText = DescriptionText
        x.MessageText = MessageText

        x.LoadedAssemblies = loadedassm

        x.Programname = Program
        x.Version = Version
        ' Passes the box text as it stands, which may still be the hint text.
        x.Email = EmailTextBox.Text
        x.comment = CommentTextBox.Text
        x.Exception = CType(ex.ExceptionObject, Exception).Message
        x.StackTrace = CType(ex.ExceptionObject, Exception).StackTrace
        x.TrackedDate = DateTime.Now.Day & "." & DateTime.Now.Month & "." & DateTime.Now.Year
        x.os = My.Computer.Info.OSFullName
        x.Architecture = Environment.GetEnvironmentVariable("PROCESSOR_ARCHITEW6432")

        ' Modal, so the crash dialog waits until the details window closes.
        x.ShowDialog()
    End Sub

    Public Property DateText As String
    Public Property MainWelcomeText As String
    Public Property SubWelcomeText As String
    Public Property ErrorMessageText As String
    Public Property SendLogCheckboxText As String
    Public Property ExitText As String
    Public Property RestartText As String
    Public Property DetailsText As String
    Public Property CommentText As String
    Public Property EmailCheckboxText As String = ""
    Public Property EmailText As String
    Public Property GenericText As String
    Public Property ArchitectureText As String
    Public Property DescriptionText As String
    Public Property MessageText As String
    Public Property ContinueText As String

    ''' <summary>
    ''' Copies the caller-supplied localized strings onto the controls; the comment and email boxes
    ''' start out holding their hint text.
    ''' </summary>
    Private Sub SetLanguage()
        MainWelcomeLabel.Text = MainWelcomeText
        WelcomeLabel.Text = SubWelcomeText
        ErrorMessageLabel.Text = ErrorMessageText
        SendLogCheckBox.Text = SendLogCheckboxText
        ExitButton.Text = ExitText
        RestartButton.Text = RestartText
        DetailsButton.Text = DetailsText
        CommentTextBox.Text = CommentText
        EmailCheckBox.Text = EmailCheckboxText
        EmailTextBox.Text = EmailText
        ContinueButton.Text = ContinueText
    End Sub

    Private Sub ContinueButton_Click(sender As Object, e As EventArgs) Handles ContinueButton.Click
        If SendLogCheckBox.Checked = True Then
            ProcessData()
        End If

        ' Closes only this dialog without ending the process, unlike Exit and Restart.
        Me.Close()
    End Sub
End Class
