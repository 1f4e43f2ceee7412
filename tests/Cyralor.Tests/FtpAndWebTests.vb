Imports System.IO
Imports System.Net
Imports System.Reflection
Imports Cyralor

''' <summary>
''' Starts vsftpd on 127.0.0.1:21 for the local user cyraftp (.ci/run makes it) with a fresh home
''' folder, and python's http.server with a three-page site; www.cyralor.test points at this
''' machine through /etc/hosts (.ci/run adds it).
''' </summary>
Public Class LocalServers
    Implements IDisposable
    Public Const User As String = "cyraftp", Password As String = "cyraftp-pw", Site As String = "http://www.cyralor.test:18089"
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "cyralor-ftp-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Pages As String = Root & "-site"
    Private ReadOnly ftp, http As Process

    Public Sub New()
        Directory.CreateDirectory(Pages)
        Directory.CreateDirectory(Root)
        Directory.CreateDirectory("/var/run/vsftpd/empty")
        ' Debian's PAM stack holds a wrong password's 530 back for about two seconds, as long as the FTP library waits for a reply.
        File.WriteAllText("/etc/pam.d/cyralor-ftp", "auth required pam_unix.so nodelay" & vbLf & "account required pam_unix.so" & vbLf & "session required pam_unix.so" & vbLf)
        Process.Start("chown", User & " " & Root).WaitForExit()
        Directory.CreateDirectory(Path.Combine(Pages, "docs"))
        File.WriteAllText(Path.Combine(Pages, "index.html"), "<a href=""/about.html"">About</a> <a href=""./contact.html"">Contact</a> <a href=""docs/guide.html"">Guide</a> " &
                          "<a href=""mailto:info@cyralor.test"">Mail</a> <a href=""http://other.example/page.html"">Other</a> <a href=""list.php?a=1&b=2"">List</a>")
        File.WriteAllText(Path.Combine(Pages, "about.html"), "<a href=""/index.html"">Home</a> <a href=""#top"">Top</a>")
        File.WriteAllText(Path.Combine(Pages, "docs", "guide.html"), "<a href=""intro.html"">Intro</a> <a href=""../faq.html"">FAQ</a>")
        File.WriteAllText(Path.Combine(Pages, "docs", "intro.html"), "<a href=""guide.html"">Guide</a>")
        File.WriteAllText(Path.Combine(Pages, "faq.html"), "<a href=""/index.html"">Home</a>")
        File.WriteAllText(Path.Combine(Pages, "contact.html"), "<a href=""/about.html"">About</a>")
        File.WriteAllText(Pages & ".conf", "listen=YES" & vbLf & "listen_address=127.0.0.1" & vbLf & "anonymous_enable=NO" & vbLf & "local_enable=YES" & vbLf & "write_enable=YES" & vbLf & "local_umask=022" & vbLf &
                          "dirmessage_enable=YES" & vbLf & "delay_failed_login=0" & vbLf & "seccomp_sandbox=NO" & vbLf & "isolate=NO" & vbLf & "isolate_network=NO" & vbLf & "pam_service_name=cyralor-ftp" & vbLf & "local_root=" & Root & vbLf)
        ftp = Process.Start("vsftpd", Pages & ".conf")
        http = Process.Start(New ProcessStartInfo("python3", "-m http.server --bind 127.0.0.1 18089 -d " & Pages) With {.UseShellExecute = False, .RedirectStandardError = True})
        For Each port As Integer In {21, 18089}
            For i As Integer = 1 To 100
                Try
                    Using New Sockets.TcpClient("127.0.0.1", port)
                    End Using
                    Exit For
                Catch
                    Threading.Thread.Sleep(100)
                End Try
            Next
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In {ftp, http}
            p.Kill()
            p.WaitForExit()
        Next
        Directory.Delete(Root, True)
        Directory.Delete(Pages, True)
        File.Delete(Pages & ".conf")
    End Sub
End Class

''' <summary>
''' FTP client, AdvancedLib's FTP and OnlineIO, sitemap explorer and link checker against the local
''' servers. While a test runs, message boxes are answered Yes (No when a document closes), input boxes and the permissions
''' dialog with Reply.
''' </summary>
Public Class FtpAndWebTests
    Implements IClassFixture(Of LocalServers), IDisposable
    Private ReadOnly servers As LocalServers
    Private ReadOnly answer As New Timer With {.Interval = 100}
    Private ReadOnly local As String = Path.Combine(Path.GetTempPath(), "cyralor-local-" & Guid.NewGuid().ToString("N"))
    Private Reply As String = "", Yes As DialogResult = DialogResult.Yes

    Public Sub New(servers As LocalServers)
        Me.servers = servers
        Directory.CreateDirectory(local)
        AddHandler answer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        Select Case f.GetType().Name
                                            Case "MessageBoxForm"
                                                f.DialogResult = Yes
                                            Case "AdvancedInputBoxInternal"
                                                TestHost.Find(Of TextBox)(f, "TextBox1").Text = Reply
                                                TestHost.Find(Of Button)(f, "OK_Button").PerformClick()
                                            Case "ChangePermissions"
                                                CType(f, ChangePermissions).NumericValueTextbox.Text = Reply
                                                CType(f, ChangePermissions).Button1.PerformClick()
                                        End Select
                                    Next
                                End Sub
        answer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each c As FTPClient In TestHost.Main().DockPanel.Contents.OfType(Of FTPClient).ToArray()
            TestHost.WaitFor(Function() c.NetworkCommandsQueueListView.Items.Count = 0)
            c.Close()
        Next
        answer.Dispose()
        Directory.Delete(local, True)
    End Sub

    ' A file in the FTP user's folder, owned by that user.
    Private Function Put(name As String, text As String) As String
        Dim file As String = Path.Combine(servers.Root, name)
        IO.File.WriteAllText(file, text)
        Process.Start("chown", LocalServers.User & " " & file).WaitForExit()
        Return file
    End Function

    ' The program's FTP client, logged in and listing the user's folder.
    Private Function Client() As FTPClient
        TestHost.Main().FTPClientMenuItem.PerformClick()
        Dim c As FTPClient = Cyralor.My.MyProject.Forms.FTPClient
        If c.ServerListview.Items.Count = 0 Then
            c.ServerTextBox.Text = "127.0.0.1"
            c.UserNameTextbox.Text = LocalServers.User
            c.PasswordTextbox.Text = LocalServers.Password
            c.CheckBox1.Checked = True
            c.Button1.PerformClick()
            TestHost.WaitFor(Function() c.ServerListview.Items.ContainsKey(".."))
        End If
        Return Refreshed(c)
    End Function

    ' Lists the server folder again through the path box, as Enter there does.
    Private Function Refreshed(c As FTPClient) As FTPClient
        c.ServerListview.Items.Clear()
        Call_(c, "ServerPathTextBox_KeyDown", c.ServerPathTextBox, New KeyEventArgs(Keys.Enter))
        TestHost.WaitFor(Function() c.ServerListview.Items.ContainsKey(".."))
        Return c
    End Function

    Private Shared Sub Call_(target As Object, method As String, ParamArray args As Object())
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    Private Shared Sub [Select](view As ListView, name As String)
        For Each item As ListViewItem In view.Items
            item.Selected = item.Text = name
        Next
    End Sub

    ' Lists a local folder in the client's local pane, as Enter in its path box does.
    Private Sub ShowLocal(c As FTPClient, name As String)
        c.LocalPathTextBox.Text = local
        Call_(c, "LocalPathTextBox_KeyDown", c.LocalPathTextBox, New KeyEventArgs(Keys.Enter))
        TestHost.WaitFor(Function() c.LocalListview.Items.ContainsKey(name) OrElse c.LocalListview.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = name))
    End Sub

    <Fact>
    Public Sub FtpClientLogsInListsChangesFoldersAndKeepsTheLogin()
        Put("hello.txt", "hi")
        Directory.CreateDirectory(Path.Combine(servers.Root, "sub"))
        ' A folder whose listing is larger than one read, led by a file over 2 GiB that the list
        ' does not take; only read by the server.
        For i As Integer = 1 To 300
            File.WriteAllText(Path.Combine(servers.Root, "sub", "page-" & i.ToString("000") & ".html"), "")
        Next
        Using big As FileStream = File.Create(Path.Combine(servers.Root, "sub", "0-backup.iso"))
            big.SetLength(3L * 1024 * 1024 * 1024)
        End Using
        Dim c As FTPClient = Client()
        Assert.True(c.ServerListview.Items.ContainsKey("hello.txt"))
        Dim saved As String = AdvancedBugtracker.INI.INI_Abrufen("FTP-Client", "Password", "", MainFrm.INI_Pfad)
        Assert.NotEqual(LocalServers.Password, saved)
        Assert.Equal(LocalServers.Password, New ShareDocument().DecryptString(saved, "PW"))
        [Select](c.ServerListview, "sub")
        Call_(c, "ServerListview_DoubleClick", c.ServerListview, EventArgs.Empty)
        Assert.Equal(servers.Root & "/sub", c.ServerPathTextBox.Text)
        Assert.Equal(300, c.ServerListview.Items.Cast(Of ListViewItem).Count(Function(i) i.Text.StartsWith("page-")))
        c.ServerPathTextBox.Text = servers.Root
        Refreshed(c)
        Assert.Equal(servers.Root, c.ServerPathTextBox.Text)
        ' A server field with a scheme and a path of several folders logs in there.
        c.ServerTextBox.Text = "ftp://127.0.0.1" & servers.Root & "/sub"
        c.ServerListview.Items.Clear()
        c.Button1.PerformClick()
        TestHost.WaitFor(Function() c.ServerListview.Items.ContainsKey("page-001.html"))
        Assert.Equal(servers.Root & "/sub", c.ServerPathTextBox.Text)
    End Sub

    <Fact>
    Public Sub FtpClientUploadsAndDownloadsTheSameBytesThroughTheQueue()
        Dim bytes As Byte() = Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 256)).ToArray()
        File.WriteAllBytes(Path.Combine(local, "data.bin"), bytes)
        Dim c As FTPClient = Client()
        ShowLocal(c, "data.bin")
        [Select](c.LocalListview, "data.bin")
        c.LocalUploadMenuitem.PerformClick()
        TestHost.WaitFor(Function() c.NetworkCommandsQueueListView.Items.Count = 0 AndAlso c.ServerListview.Items.ContainsKey("data.bin"))
        Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(servers.Root, "data.bin")))
        File.Delete(Path.Combine(local, "data.bin"))
        [Select](c.ServerListview, "data.bin")
        c.DownloadFileMenuItem.PerformClick()
        TestHost.WaitFor(Function() c.NetworkCommandsQueueListView.Items.Count = 0)
        Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(local, "data.bin")))
    End Sub

    <Fact>
    Public Sub FtpClientQueueGoesOnAfterAFailedDownloadInTheOrderAdded()
        ' An upload queued before connecting fails and leaves the queue.
        TestHost.Main().FTPClientMenuItem.PerformClick()
        Dim c As FTPClient = Cyralor.My.MyProject.Forms.FTPClient
        TestHost.WaitFor(Function() c.IsHandleCreated)
        c.AddUpload(servers.Root, "early.txt", Text.Encoding.ASCII.GetBytes("early"))
        TestHost.WaitFor(Function() c.NetworkCommandsQueueListView.Items.Count = 0)
        c = Client()
        c.AddDownload(local, New AdvancedLib.IOElement With {.Name = "missing.bin", .Path = servers.Root})
        c.AddUpload(servers.Root, "after.txt", Text.Encoding.ASCII.GetBytes("after"))
        Assert.Equal("missing.bin", c.NetworkCommandsQueueListView.Items(0).Text)
        ' Two entries are taken out of the queue, the first above the second; the running one,
        ' waiting for the form's thread, stays.
        c.AddUpload(servers.Root, "cancelled-1.txt", Text.Encoding.ASCII.GetBytes("cancelled"))
        c.AddUpload(servers.Root, "cancelled-2.txt", Text.Encoding.ASCII.GetBytes("cancelled"))
        Threading.Thread.Sleep(200)
        For Each name As String In {"cancelled-1.txt", "cancelled-2.txt", "missing.bin"}
            [Select](c.NetworkCommandsQueueListView, name)
            c.RemoveUploadMenuItem.PerformClick()
        Next
        Assert.Equal({"missing.bin", "after.txt"}, c.NetworkCommandsQueueListView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        TestHost.WaitFor(Function() c.NetworkCommandsQueueListView.Items.Count = 0)
        Assert.Empty(c.NetworkCommandsQueueListView.Items)
        Assert.Equal("after", File.ReadAllText(Path.Combine(servers.Root, "after.txt")))
        Assert.False(File.Exists(Path.Combine(local, "missing.bin")))
        Assert.Empty(Directory.GetFiles(servers.Root, "cancelled-*").Concat(Directory.GetFiles(servers.Root, "early.txt")))
    End Sub

    <Fact>
    Public Sub FtpClientDownloadsAnEmptyFileAndTheNextOne()
        ' Only read by the server, so the files stay the test's own.
        File.WriteAllText(Path.Combine(servers.Root, "empty.dat"), "")
        File.WriteAllText(Path.Combine(servers.Root, "next.txt"), "next")
        Dim c As FTPClient = Client()
        c.LocalPathTextBox.Text = local
        c.AddDownload(local, New AdvancedLib.IOElement With {.Name = "empty.dat", .Path = servers.Root})
        c.AddDownload(local, New AdvancedLib.IOElement With {.Name = "next.txt", .Path = servers.Root})
        TestHost.WaitFor(Function() c.NetworkCommandsQueueListView.Items.Count = 0)
        Assert.Equal(0, New FileInfo(Path.Combine(local, "empty.dat")).Length)
        Assert.Equal("next", File.ReadAllText(Path.Combine(local, "next.txt")))
    End Sub

    <Fact>
    Public Sub FtpClientUploadsADroppedFileAndAFolder()
        File.WriteAllText(Path.Combine(local, "dropped.txt"), "dropped")
        Directory.CreateDirectory(Path.Combine(local, "folder"))
        File.WriteAllText(Path.Combine(local, "folder", "in.txt"), "inner")
        Dim c As FTPClient = Client()
        Call_(c, "ServerListview_DragDrop", c.ServerListview, New DragEventArgs(New DataObject(DataFormats.FileDrop, {Path.Combine(local, "dropped.txt")}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        ShowLocal(c, "folder")
        [Select](c.LocalListview, "folder")
        c.LocalUploadMenuitem.PerformClick()
        TestHost.WaitFor(Function() c.NetworkCommandsQueueListView.Items.Count = 0 AndAlso File.Exists(Path.Combine(servers.Root, "folder", "in.txt")))
        Assert.Equal("dropped", File.ReadAllText(Path.Combine(servers.Root, "dropped.txt")))
        Assert.Equal("inner", File.ReadAllText(Path.Combine(servers.Root, "folder", "in.txt")))
    End Sub

    <Fact>
    Public Sub FtpClientMakesRenamesChmodsAndDeletesOnTheServer()
        Put("old.txt", "x")
        Dim c As FTPClient = Client()
        Reply = "made"
        c.ServerMakeDirectoryMenuitem.PerformClick()
        Assert.True(Directory.Exists(Path.Combine(servers.Root, "made")))
        [Select](c.ServerListview, "old.txt")
        Reply = "new.txt"
        c.ServerRenameMenuitem.PerformClick()
        Assert.True(File.Exists(Path.Combine(servers.Root, "new.txt")))
        [Select](c.ServerListview, "new.txt")
        Reply = "600"
        c.ServerChangePermissionsMenuitem.PerformClick()
        Assert.Equal("600", c.ServerListview.Items("new.txt").SubItems(4).Text)
        [Select](c.ServerListview, "new.txt")
        c.ServerDeleteMenuitem.PerformClick()
        Assert.False(File.Exists(Path.Combine(servers.Root, "new.txt")))
        Assert.False(c.ServerListview.Items.ContainsKey("new.txt"))
    End Sub

    <Fact>
    Public Sub FtpClientOpensARemoteFileAndSavesItBack()
        Dim file As String = Put("page.html", "<p>old</p>")
        Dim c As FTPClient = Client()
        [Select](c.ServerListview, "page.html")
        c.ServerEditMenuitem.PerformClick()
        Dim doc As DocumentDockableForm = TestHost.Main().DockPanel.Contents.OfType(Of DocumentDockableForm).Last()
        Assert.Equal("<p>old</p>", doc.Editor.Text)
        doc.Editor.Text = "<p>new</p>"
        doc.Save()
        TestHost.WaitFor(Function() IO.File.ReadAllText(file) = "<p>new</p>")
        Assert.Equal("<p>new</p>", IO.File.ReadAllText(file))
        Yes = DialogResult.No
        doc.Close()
        TestHost.WaitFor(Function() doc.IsDisposed, 2)
    End Sub

    <Fact>
    Public Sub FtpClientLocalPaneMakesRenamesAndDeletesFolders()
        File.WriteAllText(Path.Combine(local, "seed.txt"), "")
        File.WriteAllText(Path.Combine(local, "note.txt"), "note")
        Dim c As FTPClient = Client()
        ' ".." at the drive root the pane opens on stays there, and a folder below opens after it.
        [Select](c.LocalListview, "..")
        Call_(c, "LocalListview_DoubleClick", c.LocalListview, EventArgs.Empty)
        [Select](c.LocalListview, "tmp")
        Call_(c, "LocalListview_DoubleClick", c.LocalListview, EventArgs.Empty)
        Assert.Equal("\tmp\", c.LocalPathTextBox.Text)
        ShowLocal(c, "seed.txt")
        ' A file opens from a typed folder, whose path has no separator at its end.
        [Select](c.LocalListview, "note.txt")
        Call_(c, "LocalListview_DoubleClick", c.LocalListview, EventArgs.Empty)
        Dim doc As DocumentDockableForm = TestHost.Main().DockPanel.Contents.OfType(Of DocumentDockableForm).Last()
        Assert.Equal("note", doc.Editor.Text)
        doc.Close()
        Reply = "made"
        c.LocalMakeDirectoryMenuitem.PerformClick()
        Assert.True(Directory.Exists(Path.Combine(local, "made")))
        [Select](c.LocalListview, "made")
        Reply = "renamed"
        c.LocalRenameMenuitem.PerformClick()
        Assert.True(Directory.Exists(Path.Combine(local, "renamed")))
        [Select](c.LocalListview, "renamed")
        c.LocalDeleteMenuitem.PerformClick()
        Assert.False(Directory.Exists(Path.Combine(local, "renamed")))
        Assert.Contains(c.LocalListview.Items.Cast(Of ListViewItem), Function(i) i.Text = "seed.txt")
    End Sub

    <Fact>
    Public Sub FtpLibraryTransfersAndManagesFiles()
        Dim ftp As New AdvancedLib.FTP With {.Server = "127.0.0.1", .Username = LocalServers.User, .Password = LocalServers.Password}
        Assert.True(ftp.Connect())
        Assert.True(ftp.Login())
        ' The server's features come as a reply of several lines.
        Assert.True(ftp.GetSupportedCommands())
        Assert.Contains("SIZE", ftp.SupportedCommands)
        Assert.True(ftp.MakeDirectory("lib"))
        Assert.True(ftp.ChangeWorkingDirectory("lib"))
        Assert.True(ftp.UploadFile("a.bin", {1, 2, 3, 0, 255}, True))
        Assert.True(ftp.RenameFile("a.bin", "b.bin"))
        Assert.True(ftp.ChangePermission("b.bin", "600"))
        ftp.EnterPassiveMode()
        Dim listed As AdvancedLib.IOElement = ftp.ListFiles().Single()
        Assert.Equal({"b.bin", "600", "5"}, {listed.Name, listed.Rights.ToString(), listed.Size.ToString()})
        Assert.Equal(New Byte() {1, 2, 3, 0, 255}, ftp.DownloadFile("b.bin"))
        Assert.Null(ftp.DownloadFile("missing.bin"))
        Assert.True(ftp.DeleteFile("b.bin"))
        Assert.True(ftp.ChangeWorkingDirectory(".."))
        Assert.True(ftp.RemoveDirectory("lib"))
        Assert.False(Directory.Exists(Path.Combine(servers.Root, "lib")))
        ' A folder with a welcome message answers the change with a reply of several lines.
        Directory.CreateDirectory(Path.Combine(servers.Root, "welcome"))
        File.WriteAllText(Path.Combine(servers.Root, "welcome", ".message"), "Welcome")
        Assert.True(ftp.ChangeWorkingDirectory("welcome"))
        Assert.True(ftp.ChangeWorkingDirectory(".."))
        ftp.Disconnect()
        ' A command sent while the connection is down connects and logs in again, then goes out.
        Assert.StartsWith("257", ftp.SendCommandReadAnswer("PWD" & vbNewLine))
        ftp.Disconnect()
    End Sub

    <Fact>
    Public Sub FtpLibraryRefusesAWrongPassword()
        Dim ftp As New AdvancedLib.FTP With {.Server = "127.0.0.1", .Username = LocalServers.User, .Password = "wrong"}
        Assert.True(ftp.Connect())
        Assert.False(ftp.Login())
        Assert.False(ftp.LoggedIn)
        ' The refused login leaves the connection open for another try.
        ftp.Password = LocalServers.Password
        Assert.True(ftp.Login())
        ftp.Disconnect()
    End Sub

    <Fact>
    Public Sub OnlineIOTransfersAndManagesFiles()
        Dim login As New NetworkCredential(LocalServers.User, LocalServers.Password)
        Dim url As String = "ftp://127.0.0.1/"
        Assert.True(AdvancedLib.IO.OnlineIO.CreateDirectory(url & "io", login))
        Assert.True(AdvancedLib.IO.OnlineIO.UploadFile(url & "io/a.txt", Text.Encoding.ASCII.GetBytes("online"), login))
        Assert.NotNull(AdvancedLib.IO.OnlineIO.Rename(url & "io/a.txt", login, "b.txt"))
        ' A folder whose name ends another name listed before it, and a file from an earlier year.
        Assert.True(AdvancedLib.IO.OnlineIO.CreateDirectory(url & "io/txt", login))
        File.SetLastWriteTimeUtc(Path.Combine(servers.Root, "io", "b.txt"), New Date(2020, 1, 5, 12, 0, 0))
        Dim files = CType(AdvancedLib.IO.OnlineIO.GetDirectories(url & "io", login, 1), List(Of AdvancedLib.IO.AdvancedFile))
        Assert.Equal("b.txt", files.Single().Name)
        Assert.Equal("Jan 05 2020", files.Single().LastAccess)
        Dim folders = CType(AdvancedLib.IO.OnlineIO.GetDirectories(url & "io", login, 0), List(Of AdvancedLib.IO.AdvancedDirectory))
        Assert.Equal({"..", "txt"}, folders.Select(Function(d) d.Name).ToArray())
        Assert.True(AdvancedLib.IO.OnlineIO.RemoveDirectory(url & "io/txt", login))
        Assert.Equal("online", AdvancedLib.IO.OnlineIO.DownloadFile(url & "io/b.txt", login))
        Assert.Null(AdvancedLib.IO.OnlineIO.DownloadFile(url & "io/missing.txt", login))
        Assert.True(AdvancedLib.IO.OnlineIO.DeleteFile(url & "io/b.txt", login))
        Assert.True(AdvancedLib.IO.OnlineIO.RemoveDirectory(url & "io", login))
        Assert.False(Directory.Exists(Path.Combine(servers.Root, "io")))
    End Sub

    <Fact>
    Public Sub SitemapExplorerWritesTheSitesPagesAndUploadsThem()
        TestHost.Main().SitemapExplorerMenuItem.PerformClick()
        Dim s As SitemapExplorer = Cyralor.My.MyProject.Forms.SitemapExplorer
        Dim target As String = Path.Combine(local, "sitemap.xml")
        s.UrlTextBox.Text = LocalServers.Site.Replace("http://www.", "")
        s.RadioButton2.Checked = True
        s.PathTextBox.Text = target
        Call_(s, "CreateButton_Click", s.CreateButton, EventArgs.Empty)
        TestHost.WaitFor(Function() Not s.BackgroundWorker1.IsBusy AndAlso File.Exists(target))
        Dim pages As String() = {"/about.html", "/contact.html", "/docs/guide.html", "/docs/intro.html", "/faq.html", "/index.html", "/list.php?a=1&b=2"}.Select(Function(p) LocalServers.Site & p).OrderBy(Function(p) p).ToArray()
        Assert.Equal(pages, Locs(target))
        s.RadioButton1.Checked = True
        s.ServerTextBox.Text = "ftp://127.0.0.1/"
        s.SitemapNameTextBox.Text = "sitemap.xml"
        s.UsernameTextBox.Text = LocalServers.User
        s.PasswordTextBox.Text = LocalServers.Password
        Call_(s, "CreateButton_Click", s.CreateButton, EventArgs.Empty)
        TestHost.WaitFor(Function() Not s.BackgroundWorker1.IsBusy AndAlso File.Exists(Path.Combine(servers.Root, "sitemap.xml")))
        Assert.Equal(Locs(target), Locs(Path.Combine(servers.Root, "sitemap.xml")))
        ' Create clicked again while the crawl runs leaves that crawl alone.
        s.RadioButton2.Checked = True
        File.Delete(target)
        Call_(s, "CreateButton_Click", s.CreateButton, EventArgs.Empty)
        Call_(s, "CreateButton_Click", s.CreateButton, EventArgs.Empty)
        TestHost.WaitFor(Function() Not s.BackgroundWorker1.IsBusy AndAlso File.Exists(target))
        Assert.Equal(pages, Locs(target))
        ' The hourly rebuild crawls the site again and finds a page linked since the last one.
        Dim contact As String = Path.Combine(servers.Pages, "contact.html"), page As String = File.ReadAllText(contact)
        s.CheckBox1.Checked = True
        Call_(s, "CreateButton_Click", s.CreateButton, EventArgs.Empty)
        Call_(s, "Timer1_Tick", s.Timer1, EventArgs.Empty)
        TestHost.WaitFor(Function() Not s.BackgroundWorker1.IsBusy)
        File.WriteAllText(contact, page & "<a href=""news.html"">News</a>")
        Call_(s, "Timer1_Tick", s.Timer1, EventArgs.Empty)
        TestHost.WaitFor(Function() Not s.BackgroundWorker1.IsBusy)
        s.Timer1.Stop()
        s.CheckBox1.Checked = False
        File.WriteAllText(contact, page)
        Assert.Contains(LocalServers.Site & "/news.html", Locs(target))
        ' A start page that cannot be read leaves the last sitemap as it was.
        Dim last As String = File.ReadAllText(target)
        s.UrlTextBox.Text = LocalServers.Site & "/missing/"
        Call_(s, "CreateButton_Click", s.CreateButton, EventArgs.Empty)
        TestHost.WaitFor(Function() Not s.BackgroundWorker1.IsBusy)
        Assert.Equal(last, File.ReadAllText(target))
        s.Close()
    End Sub

    Private Shared Function Locs(sitemap As String) As String()
        Dim doc As New Xml.XmlDocument()
        doc.Load(sitemap)
        Return doc.GetElementsByTagName("loc").Cast(Of Xml.XmlNode).Select(Function(x) x.InnerText).OrderBy(Function(x) x).ToArray()
    End Function

    <Fact>
    Public Sub LinkCheckerListsTheBrokenLinkOnly()
        Dim main As MainFrm = TestHost.Main()
        Put("linked.txt", "served")
        Dim ftp As String = "ftp://" & LocalServers.User & ":" & LocalServers.Password & "@127.0.0.1/"
        Dim doc As New DocumentDockableForm(main.DockPanel, "links.html", ".html", "<a href=""" & LocalServers.Site & "/about.html"">ok</a> <a href=""" & LocalServers.Site & "/gone.html"">broken</a> " &
                                            "<a href=""" & ftp & "linked.txt"">ok</a> <a href=""" & ftp & "gone.txt"">broken</a>")
        doc.Show(main.DockPanel, WeifenLuo.WinFormsUI.Docking.DockState.Document)
        doc.Activate()
        main.LinkcheckerMenuItem.PerformClick()
        Dim result As ListBox = main.DockPanel.Contents.OfType(Of Control).SelectMany(Function(f) f.Controls.OfType(Of ListBox)).Last()
        Assert.Equal({LocalServers.Site & "/gone.html", ftp & "gone.txt"}, result.Items.Cast(Of String))
        CType(result.Parent, Form).Close()
        Yes = DialogResult.No
        doc.Close()
    End Sub
End Class
