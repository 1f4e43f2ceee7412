Imports System.IO
Imports System.Net
Imports System.Resources
Imports System.Web
Imports Cyralor

' The tests below show dialogs and look for them in Application.OpenForms, so they must not run
' beside each other.

''' <summary>
''' Starts the web services stand-in (stubs/WebServices) on port 80 with a fresh data folder; the
''' program's host names point at this machine through /etc/hosts (.ci/run adds them).
''' </summary>
Public Class WebServer
    Implements IDisposable
    Public ReadOnly Data As String = Path.Combine(Path.GetTempPath(), "cyralor-web-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly server As Process

    Public Sub New()
        Directory.CreateDirectory(Data)
        server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" 80 ""{1}""", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebServices.exe"), Data)) With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            Try
                Call New WebClient().DownloadString("http://docshare.example/download/Cyralor/ip.php")
                Exit For
            Catch
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
        Directory.Delete(Data, True)
    End Sub
End Class

Public Class NetworkTests
    Implements IClassFixture(Of WebServer)
    Private ReadOnly web As WebServer
    Private Const ShareUrl As String = "http://docshare.example/download/Cyralor/documentshare/"

    Public Sub New(web As WebServer)
        Me.web = web
    End Sub



    ' Uploads the encrypted text as ShareDocument.UploadDocument does; returns the server's answer.
    Private Shared Function Upload(encrypted As String) As String
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, encrypted)
        Return System.Text.Encoding.Default.GetString(New WebClient().UploadFile(New Uri(ShareUrl & "upload.php"), file))
    End Function

    Private Shared Function SendAndGet(text As String, pw As String, getPw As String) As String
        Dim share As New ShareDocument
        Dim encrypted As String = share.EncryptString(text, pw)
        Call New WebClient().OpenRead(ShareUrl & "remove_file.php").Close()
        Assert.StartsWith("<success", Upload(encrypted))
        ' One document per sender: the next upload is refused until remove_file.php.
        Assert.False(Upload(encrypted).StartsWith("<success"))
        Call New WebClient().OpenRead(ShareUrl & "remove_file.php").Close()
        Dim answer As String = Upload(encrypted)
        Assert.StartsWith("<success", answer)
        Dim ID As String = answer.Split(""""c)(1)
        Assert.Equal(New WebClient().DownloadString("http://docshare.example/download/Cyralor/ip.php"), ID)
        Dim s As String = New WebClient().DownloadString(New Uri("http://documentshare.example/download/Cyralor/documentshare/download.php?ip=" & ID))
        Return share.DecryptString(s, getPw)
    End Function

    <Fact>
    Public Sub SharedDocumentComesBackWithItsPassword()
        Dim text As String = "<p>Grüße aus dem Editor</p>" & vbCrLf & "line 2"
        Assert.Equal(text, SendAndGet(text, "4711", "4711"))
    End Sub

    <Fact>
    Public Sub SharedDocumentWithWrongPasswordGivesTheErrorText()
        Dim errorText As String = New ResourceManager("Cyralor.Resources", GetType(ShareDocument).Assembly).GetString("ShareDocument_EncryptString_Error")
        Assert.Equal(errorText, SendAndGet("secret text", "4711", "1234"))
    End Sub

    <Fact>
    Public Sub PasteAndGistLinksServeTheText()
        For Each send As Action(Of String, String) In {New Action(Of String, String)(AddressOf Share.SendViaPasteBin), AddressOf Share.SendViaGist}
            Dim text As String = "body { color: red; } /* " & Guid.NewGuid().ToString() & " ""ä"" */"
            WhenShown("MessageBoxForm", Sub(f) f.Close())
            send(text, "style.css")
            Dim link As String = Clipboard.GetText()
            Assert.StartsWith("http://", link)
            Assert.Equal(text, (New WebClient With {.Encoding = System.Text.Encoding.UTF8}).DownloadString(link))
        Next
    End Sub

    Private Function LastReport() As Specialized.NameValueCollection
        Return HttpUtility.ParseQueryString(File.ReadAllLines(Path.Combine(web.Data, "reports.txt")).Last())
    End Function

    <Fact>
    Public Sub UnhandledExceptionIsLoggedAndReported()
        Dim tracker As New AdvancedBugtracker.AdvancedBugTracker With {.Server = "http://bravaro.example/bugtracker/", .Version = "1.0.0.0", .Program = "CyraLor",
            .LogSavePath = Path.Combine(web.Data, "userdata")}
        Dim thrown As Exception = Nothing
        Try
            Dim items As New List(Of String)
            Call items(3).Trim()
        Catch ex As Exception
            thrown = ex
        End Try
        ' The exception form is answered with the log sent and this comment.
        Dim handled As Action(Of String) = Sub(comment)
                                               WhenShown("ExceptionForm", Sub(f)
                                                                              DirectCast(f.Controls.Find("SendLogCheckBox", True)(0), CheckBox).Checked = True
                                                                              f.Controls.Find("CommentTextBox", True)(0).Text = comment
                                                                              DirectCast(f.Controls.Find("ContinueButton", True)(0), Button).PerformClick()
                                                                          End Sub)
                                               tracker.ExceptionHandled(Me, New UnhandledExceptionEventArgs(thrown, False))
                                           End Sub
        handled("it broke while typing")
        Dim report = LastReport()
        Assert.Equal("0", report("id"))
        Assert.Equal("-1", report("line"))
        Assert.Equal(thrown.Message, report("exception"))
        Assert.Contains("UnhandledExceptionIsLoggedAndReported", report("stacktrace"))
        Assert.Equal(DateTime.Now.Day & "." & DateTime.Now.Month & "." & DateTime.Now.Year, report("date"))
        Assert.Equal("1.0.0.0", report("version"))
        Assert.Equal(My.Computer.Info.OSFullName, report("os"))
        Assert.Equal("it broke while typing", report("comment"))
        Assert.Contains("AdvancedBugtracker, Version=", report("loadedassemblies"))
        Assert.Equal("", report("email"))
        Assert.Contains(thrown.Message, File.ReadAllText(Directory.GetFiles(Path.Combine(web.Data, "userdata", "logs")).Single()))
        ' The server may also be given with its scheme in capitals.
        tracker.Server = "HTTP://bravaro.example/bugtracker/"
        handled("sent to HTTP://")
        Assert.Equal("sent to HTTP://", LastReport()("comment"))
    End Sub

    <Fact>
    Public Sub FeedbackIsReported()
        Dim form As New Report
        form.Show()
        form.Controls.Find("MessageTextBox", True)(0).Text = "Please add a dark theme."
        form.Controls.Find("EmailTextBox", True)(0).Text = "user@example.org"
        WhenShown("MessageBoxForm", Sub(f) f.Close())
        DirectCast(form.Controls.Find("SendButton", True)(0), Button).PerformClick()
        Assert.Equal("Please add a dark theme.", LastReport()("comment"))
        Assert.Equal("user@example.org", LastReport()("email"))
    End Sub

    <Fact>
    Public Sub UpdateIsFoundOnlyForANewerVersion()
        Dim version As String = GetType(MainFrm).Assembly.GetName().Version.ToString()
        ' The served version ends equal, so the main window's own check at its start finds nothing.
        For Each served As String In {"9.0.0.0", version}
            File.WriteAllText(Path.Combine(web.Data, "version.txt"), served)
            Dim controller As New updateSystemDotNet.updateController With {.updateUrl = "http://updates.example/download/Cyralor/update"}
            controller.releaseInfo.Version = version
            Dim found As updateSystemDotNet.appEventArgs.updateFoundEventArgs = Nothing
            AddHandler controller.updateFound, Sub(sender, e) found = e
            controller.checkForUpdatesAsync()
            WaitFor(Function() found IsNot Nothing)
            Assert.Equal(served <> version, found.Result.UpdatesAvailable)
        Next
    End Sub

    <Fact>
    Public Sub GeckoIsDownloadedAndUnpacked()
        Dim target As String = Application.StartupPath & "\Gecko\"
        If Directory.Exists(target) Then Directory.Delete(target, True)
        ' A download that fails, or an archive that cannot be read, ends with an error message;
        ' the failed download leaves no engine folder.
        For Each served As String In {Nothing, "not an archive"}
            File.Delete(Path.Combine(web.Data, "Gecko.zip"))
            If served IsNot Nothing Then File.WriteAllText(Path.Combine(web.Data, "Gecko.zip"), served)
            Dim caption As String = Nothing
            WhenShown("MessageBoxForm", Sub(f)
                                            caption = f.Text
                                            f.Invoke(Sub() f.DialogResult = DialogResult.OK)
                                        End Sub)
            Dim failed As New EngineLoad
            failed.Show()
            WaitFor(Function() caption IsNot Nothing)
            Assert.Equal(New ResourceManager("Cyralor.Resources", GetType(EngineLoad).Assembly).GetString("MainFrm_ThereWasAnError_Caption"), caption)
            ' Its Cancel button closes the dialog then.
            WaitFor(Function() failed.CancelBttn.Enabled)
            Assert.Equal("Cancel", failed.CancelBttn.Text)
            If served Is Nothing Then Assert.False(Directory.Exists(target))
            failed.Close()
            If Directory.Exists(target) Then Directory.Delete(target, True)
        Next
        Dim folder As String = Path.Combine(web.Data, "engine")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "engine.txt"), "stand-in engine files")
        Using zip As New Ionic.Zip.ZipFile
            zip.AddDirectory(folder)
            zip.Save(Path.Combine(web.Data, "Gecko.zip"))
        End Using
        Dim asked As Boolean = False, otherThread As Boolean = True
        WhenShown("MessageBoxForm", Sub(f)
                                        asked = True
                                        otherThread = f.InvokeRequired
                                        f.Invoke(Sub() f.DialogResult = DialogResult.Cancel)
                                    End Sub)
        Dim load As New EngineLoad
        load.Show()
        WaitFor(Function() asked)
        Assert.Equal("stand-in engine files", File.ReadAllText(target & "engine.txt"))
        Assert.True(MainFrm.GeckoInstalled)
        ' The dialog asks on its own thread, where it can close itself.
        Assert.False(otherThread)
        load.Close()
        ' An engine folder with no top-level files is removed when the engine starts.
        Directory.Delete(target, True)
        Directory.CreateDirectory(Path.Combine(target, "xulrunner"))
        File.WriteAllText(Path.Combine(target, "xulrunner", "engine.txt"), "stand-in engine files")
        TestHost.Main().InitializeGecko()
        Assert.False(Directory.Exists(target))
    End Sub
End Class
