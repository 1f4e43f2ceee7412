' Catches exceptions that nothing else handled, both on the AppDomain and on the Windows Forms UI
' thread, writes each one to a timestamped log file, then shows an ExceptionForm filled from this
' object's settings and display strings. The Server setter turns the given address into a report
' URL kept in InternalServer, and only that URL is passed to the dialog, while the Server getter
' returns the raw value. Nothing happens until ActivateExceptionHandling has been called.
Imports System.IO
Imports System.Text


Public Class AdvancedBugTracker
    Public Property ID As Integer

    Private InternalServer As String
    Private _Server As String
    Public Property Server As String
        Get
            Return _Server
        End Get
        Set(value As String)
            ' The value must not be Nothing, because EndsWith is called on it directly.
            InternalServer = value
            If InternalServer.EndsWith("/") = False Then
                InternalServer += "/"
            End If

            If InternalServer.StartsWith("http://", StringComparison.OrdinalIgnoreCase) = False AndAlso InternalServer.StartsWith("https://", StringComparison.OrdinalIgnoreCase) = False Then
                InternalServer = "http://" & InternalServer
            End If

            InternalServer += "reportbug.php"
            _Server = value
        End Set
    End Property
    Public Property Company As String
    Public Property Program As String
    Public Property Errormessage As String

    Public Property WindowTitle As String = "Fehlerbericht senden"
    Public Property Version As String

    ''' <summary>
    ''' Base folder for crash logs; they go into its "logs" subfolder, which is created when needed.
    ''' </summary>
    Public Property LogSavePath As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData

    ''' <summary>
    ''' Each call adds the handlers again, so calling this twice makes every exception show the
    ''' dialog twice.
    ''' </summary>
    Sub ActivateExceptionHandling()
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf ExceptionHandled
        AddHandler System.Windows.Forms.Application.ThreadException, AddressOf ThreadException
    End Sub

    Sub ExceptionHandled(sender As System.Object, e As System.UnhandledExceptionEventArgs)
        ' Any failure while writing the log is swallowed, so the dialog is still shown.
        Try
            If System.IO.Directory.Exists(System.IO.Path.Combine(Me.LogSavePath, "logs")) = False Then
                System.IO.Directory.CreateDirectory(System.IO.Path.Combine(Me.LogSavePath, "logs"))
            End If

            ' The file name comes from the culture-dependent DateTime.Now text with ":" and "/"
            ' replaced by "_". With CreateNew, a second crash in the same second hits an existing
            ' name, so no log is written for it.
            Dim LogPath As String = System.IO.Path.Combine(Me.LogSavePath, "logs", (System.DateTime.Now.ToString & ".log").Replace(":", "_").Replace("/", "_"))
            Dim fs As IO.Stream = New IO.FileStream(LogPath, IO.FileMode.CreateNew)
            Dim buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(e.ExceptionObject.ToString())
            fs.Write(buffer, 0, buffer.Length)
            fs.Close()
            fs.Dispose()
        Catch ex As Exception
        End Try


        Dim dialog As New ExceptionForm
        dialog.ID = Me.ID
        dialog.WindowTitle = Me.WindowTitle
        dialog.Company = Me.Company
        dialog.Program = Me.Program
        ' The dialog gets the normalized URL, not the raw Server value.
        dialog.Server = Me.InternalServer
        dialog.Version = Me.Version
        dialog.ex = e
        dialog.MainWelcomeText = Me.MainWelcomeText
        dialog.SubWelcomeText = Me.SubWelcomeText
        dialog.ErrorMessageText = Me.ErrorMessageText
        dialog.SendLogCheckboxText = Me.SendLogCheckboxText
        dialog.ExitText = Me.ExitText
        dialog.RestartText = Me.RestartText
        dialog.DetailsText = Me.DetailsText
        dialog.CommentText = Me.CommentText
        dialog.EmailCheckboxText = Me.EmailCheckboxText
        dialog.EmailText = Me.EmailText
        dialog.DateText = Me.DateText
        dialog.ContinueText = Me.ContinueText
        dialog.GenericText = Me.GenericText
        dialog.ArchitectureText = Me.ArchitectureText
        dialog.DescriptionText = Me.DescriptionText
        dialog.MessageText = Me.MessageText

        ' Errors from showing the dialog are swallowed, so the handler itself never throws.
        Try
            dialog.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    Public Property MainWelcomeText As String = "Entschuldigung"
    Public Property SubWelcomeText As String = "Ein unerwarteter Fehler ist aufgetreten."
    Public Property ErrorMessageText As String = "Um uns beim Verbessern der Software zu helfen, können Sie uns über den Fehler  " & vbCrLf & "berichten. Ihre Daten werden anonym behandelt, und nicht an Dritte weitergegeben."
    Public Property SendLogCheckboxText As String = "Die Entwickler über den Absturz informieren?"
    Public Property ExitText As String = "&NAME& beenden"
    Public Property RestartText As String = "&NAME& neustarten"
    Public Property DetailsText As String = "Details"
    Public Property CommentText As String = "Einen Kommentar zum Bericht hinzufügen"
    Public Property EmailCheckboxText As String = "Wollen Sie per E-Mail benachtichtig werden, wenn der Fehler behoben worden ist?    "
    Public Property EmailText As String = "Geben Sie hier ihre E-Mail Adresse an"

    Public Property GenericText As String = "Allgemein"
    Public Property ArchitectureText As String = "Architekture:"
    Public Property DescriptionText As String = "Beschreibung:"
    Public Property MessageText As String = "Meldung:"
    Public Property DateText As String = "Datum:"
    Public Property ContinueText As String = "&Weiter"

    Private Sub ThreadException(sender As System.Object, ex As System.Threading.ThreadExceptionEventArgs)
        ' UI-thread exceptions are wrapped with IsTerminating set to False and then take the same
        ' logging and dialog path.
        ExceptionHandled(sender, New UnhandledExceptionEventArgs(ex.Exception, False))
    End Sub

End Class
