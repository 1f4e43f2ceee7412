' Turns the form into a two-pane file manager, with local drives in a tree and list on one side
' and an FTP server's working folder in a list on the other, plus a queue of uploads and
' downloads. Connecting and login run on a short-lived thread, and the client's events then log
' the dialogue, change to the start folder and fill the server list. Transfers go into
' CommandQueue and, in the same order, into NetworkCommandsQueueListView rows that each have a
' progress bar in column 4. One worker thread takes commands from the front, raises
' waitForDownloadUpload, starts the async transfer and waits until FinishNetworkCommand removes
' row 0 on the UI thread and lowers the flag. Code that touches controls from other threads goes
' through Invoke.
Imports System.Threading
Public Class FTPClient
    'Constructor
    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    'Eigentliches FTP-Objekt
    Private WithEvents Client As New AdvancedLib.FTP
    ''' <summary>
    ''' One image list is shared by the server list, local list and local tree. Its keys are file
    ''' extensions, whole names without a dot, drive names and "dp-directory", so each icon is
    ''' fetched only once.
    ''' </summary>
    Private FileIconsImageList As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit} 'Hält Icons der Dateien
    ''' <summary>
    ''' Holds the single worker that runs HandleNetworkQueue. AddUpload and AddDownload start a new
    ''' one only when this is Nothing or the last one has ended.
    ''' </summary>
    Private HandleNetworkQueueThread As Thread
    ''' <summary>
    ''' Pending transfers in arrival order, shared between the UI thread (Add, and Remove in
    ''' DeleteQueue) and the worker (RemoveAt(0)). The running command is already gone from here but
    ''' still owns row 0 of the queue view, so rows 1..n match entries 0..n-1 while a transfer runs.
    ''' </summary>
    Private CommandQueue As New List(Of NetworkCommand) 'Wartliste für Netzkommandos
    ''' <summary>
    ''' True from when the worker starts a transfer until FinishNetworkCommand clears it on the UI
    ''' thread. The worker polls it every millisecond, both before taking the next command and while
    ''' waiting for the current one.
    ''' </summary>
    Private waitForDownloadUpload As Boolean

    'Form Closing
    Private Sub FTPClient_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' After the form has closed, the form and its components are released.
        Dispose()
    End Sub

    Private Sub FTPClient_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pending async transfers of the client are cancelled while the form and its queue
        ' controls still exist. FormClosed disposes the form afterwards.
        Client.CancelAsyncMethods()
    End Sub

    'LoadFTP
    Private Sub FTPClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Saved credentials live in the "FTP-Client" section of the INI file. They are loaded only
        ' when a server is stored, and the box is ticked so that the next Connect saves them
        ' again. The password is read back through DecryptString with the same second argument
        ' that EncryptString gets in Button1_Click.
        If INI.INI_Abrufen("FTP-Client", "Server", "", MainFrm.INI_Pfad) <> "" Then
            ServerTextBox.Text = INI.INI_Abrufen("FTP-Client", "Server", "", MainFrm.INI_Pfad)
            UserNameTextbox.Text = INI.INI_Abrufen("FTP-Client", "Username", "", MainFrm.INI_Pfad)
            PasswordTextbox.Text = ShareDocument.DecryptString(INI.INI_Abrufen("FTP-Client", "Password", "", MainFrm.INI_Pfad), "PW")
            CheckBox1.Checked = True
        End If
        ' Each ready drive becomes a root node. The last root is used as the starting folder for
        ' the path box, the selection and the expanded node.
        LoadDrives()
        LocalPathTextBox.Text = LocalTreeview.Nodes(LocalTreeview.Nodes.Count - 1).Text
        ' Listing each root also fills its child nodes. Each call replaces the local list and
        ' SelectedItem, so after the loop the list shows the last root, which matches the path
        ' box.
        For Each node As TreeNode In LocalTreeview.Nodes
            RefreshLocalFiles(node.Text, node)
        Next
        LocalTreeview.Nodes(LocalTreeview.Nodes.Count - 1).Expand()
        SelectedItem = LocalTreeview.Nodes(LocalTreeview.Nodes.Count - 1)
    End Sub

    'Verbinden Button (Login)
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The tick box decides whether the three fields are written to the INI file or blanked
        ' there, before any connection is tried.
        If CheckBox1.Checked Then
            INI.INI_Speichern("FTP-Client", "Server", ServerTextBox.Text, MainFrm.INI_Pfad)
            INI.INI_Speichern("FTP-Client", "Username", UserNameTextbox.Text, MainFrm.INI_Pfad)
            INI.INI_Speichern("FTP-Client", "Password", ShareDocument.EncryptString(PasswordTextbox.Text, "PW"), MainFrm.INI_Pfad)
        Else
            INI.INI_Speichern("FTP-Client", "Server", "", MainFrm.INI_Pfad)
            INI.INI_Speichern("FTP-Client", "Username", "", MainFrm.INI_Pfad)
            INI.INI_Speichern("FTP-Client", "Password", "", MainFrm.INI_Pfad)
        End If

        Try
            Client.Server = ServerTextBox.Text

            Dim pathStart As Integer = -1

            If Client.Server.ToLower.StartsWith("http://") Then
                Client.Server = Client.Server.Remove(0, 7)
                pathStart = Client.Server.IndexOf("/")
            End If
            
            If Client.Server.ToLower.StartsWith("ftp://") Then
                Client.Server = Client.Server.Remove(0, 6)
                pathStart = Client.Server.IndexOf("/")
            End If
            
            ' Covers input without a scheme, such as "host/pub", which gives the same split as the
            ' URL form.
            If pathStart = -1 And Client.Server.Contains("/") Then
                pathStart = Client.Server.IndexOf("/")
            End If           

            ' With no "/" at all, the path box keeps whatever it already holds, and that becomes
            ' the start folder after login.
            If pathStart <> -1 Then
                ServerPathTextBox.Text = Client.Server.Substring(pathStart)
                Client.Server = Client.Server.Remove(pathStart)
            End If

            Client.Username = UserNameTextbox.Text
            Client.Password = PasswordTextbox.Text

            ' An open session is closed first, so pressing Connect again reconnects with the new
            ' values.
            If Client.Connected Then Client.Disconnect()

            'Der Rest geht async, via Event
            Dim connectthread As New Thread(Sub()
                                                Try
                                                    Client.Connect()
                                                    Client.Login()
                                                Catch ex As Exception
                                                End Try
                                            End Sub)
            connectthread.Start()
        Catch ex As Exception
        End Try


        ' Once Connect has been pressed, Enter no longer triggers it. Enter in the path boxes then
        ' reaches their own KeyDown handlers.
        Me.AcceptButton = Nothing
    End Sub

#Region "Listviews+Treeviews"
    'RefreshServer
    Private Function RefreshOnlineFiles() As Boolean
        ' Callers on other threads are run on the form's thread: Mono's X11 controls crash when
        ' used from two threads.
        If InvokeRequired Then Return CBool(Invoke(New Func(Of Boolean)(AddressOf RefreshOnlineFiles)))
        ' The image lists are set on each refresh, so icons added to the shared list since the
        ' last listing are available.
        ServerListview.LargeImageList = FileIconsImageList
        ServerListview.SmallImageList = FileIconsImageList

        ' Passive mode is entered before every listing because the listing opens a data
        ' connection.
        Client.EnterPassiveMode()

        Dim iolist As List(Of AdvancedLib.IOElement)
        ' If the listing fails, the old items stay on screen and False is returned. Callers that
        ' ignore the result show the stale list.
        Try
            iolist = Client.ListFiles()
        Catch ex As Exception
            Return False
        End Try

        ' Cleared only after a successful listing, so the view is never empty because of a network
        ' error.
        ServerListview.Items.Clear()

        Dim ServerFilesList As New List(Of ListViewItem)

        For Each file As AdvancedLib.IOElement In iolist
            Dim item As New ListViewItem(file.Name)

            ' Sizes are rounded by CLng, which rounds halves to even: 1536 bytes gives 1.5 and
            ' shows "2 kB", and 2560 bytes gives 2.5 and also shows "2 kB".
            item.SubItems.Add(CLng(file.Size / 1024) & " kB")
            If Not file.IsFile Then
                item.SubItems.Add(My.Resources.FTPClient_Directory)
            Else
                ' The type column shows the extension including its dot, or the whole name when
                ' there is no dot.
                If file.Name.Contains(".") Then
                    item.SubItems.Add(file.Name.Substring(file.Name.LastIndexOf(".")))
                Else
                    item.SubItems.Add(file.Name)
                End If
            End If

            If file.IsFile Then
                Dim FileExtension As String
                ' The icon key is taken from the last dot. For a name without a dot, dotpos
                ' becomes 0 and the whole name is the key: "Makefile" uses key "Makefile", while
                ' "a.txt" uses ".txt".
                Dim dotpos As Integer = file.Name.LastIndexOf(".")
                If dotpos = -1 Then
                    dotpos = 0
                End If
                FileExtension = file.Name.Substring(dotpos)
                If Not FileIconsImageList.Images.ContainsKey(FileExtension) Then
                    FileIconsImageList.Images.Add(FileExtension, Shell32.GetFileIcon(FileExtension, False))
                End If

                item.ImageKey = FileExtension
            Else
                ' All server folders share the single "dp-directory" icon, taken from the
                ' resources.
                If Not FileIconsImageList.Images.ContainsKey("dp-directory") Then
                    FileIconsImageList.Images.Add("dp-directory", My.Resources.folder)
                End If
                item.ImageKey = "dp-directory"
            End If

            item.SubItems.Add(file.LastEdit)
            item.SubItems.Add(file.Rights)
            ' Double-click, drag, delete, rename, download and permissions all read this IOElement
            ' back from Tag.
            item.Tag = file
            item.Name = file.Name
            ServerFilesList.Add(item)
        Next

        ' The view was cleared above, so this adds a ".." row on every successful listing. Its
        ' IOElement is marked as a folder, so double-clicking it changes to the parent folder.
        If Not ServerListview.Items.ContainsKey("..") Then
            Dim item As New ListViewItem("..")
            item.SubItems.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("")
            Dim ioelem As New AdvancedLib.IOElement
            ioelem.Name = ".."
            ioelem.IsFile = False
            item.Tag = ioelem
            item.Name = ioelem.Name
            ServerFilesList.Add(item)
        End If

        ' The path box follows the server's real working folder, so later uploads and downloads
        ' use that folder.
        ServerPathTextBox.Text = Client.PrintWorkingDirectory

        'Sortierung Anpassen
        ServerFilesList.Sort(AddressOf CompareItems)

        'Dateien hinzufügen
        For Each item As ListViewItem In ServerFilesList
            ' Items are added one at a time after sorting, so folders, files and ".." end up mixed
            ' in name order.
            ServerListview.Items.Add(item)
        Next

        Return True
    End Function

    'Items vergleichen
    Private Function CompareItems(ByVal x As ListViewItem, ByVal y As ListViewItem) As Integer
        ' A culture-aware text comparison of the item captions, used as the sort for both the
        ' server and the local lists.
        Return x.Text.CompareTo(y.Text)
    End Function

    'Dateiverwaltung
    'Doppelklick auf Item
    Private Sub ServerListview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ServerListview.DoubleClick
        ' A folder row changes the server folder and relists it on this thread. A file row is
        ' offered for editing.
        If ServerListview.SelectedItems.Count > 0 Then
            If Not CType(ServerListview.SelectedItems(0).Tag, AdvancedLib.IOElement).IsFile Then
                Client.ChangeWorkingDirectory(CType(ServerListview.SelectedItems(0).Tag, AdvancedLib.IOElement).Name)
                RefreshOnlineFiles()
            Else
                If MsgBox(My.Resources.FTPClient_AskEdit_Text, MsgBoxStyle.YesNo, My.Resources.FTPClient_AskEdit_Caption) = MsgBoxResult.Yes Then
                    'Länger offengehaltene Textdateien sind im Temp-Ordner abgelegt!
                    For i As Integer = 0 To ServerListview.SelectedIndices.Count - 1
                        ' The whole file is fetched synchronously into memory, on the UI thread,
                        ' before the editor opens.
                        Dim FileName As String = CType(ServerListview.SelectedItems(0).Tag, AdvancedLib.IOElement).Name
                        Client.EnterPassiveMode()

                        ' The bytes are decoded as UTF-8 whatever the file holds.
                        Dim Buffer As String = System.Text.Encoding.UTF8.GetString(Client.DownloadFile(FileName))

                        ' The remote path is built with Path.Combine and its backslashes are then
                        ' turned into slashes. On Windows, "/dir" and "a.txt" become "/dir\a.txt"
                        ' and then "/dir/a.txt". Only the extension of the FileInfo is used, and
                        ' it comes from the name alone.
                        Dim documentForm As New DocumentDockableForm(DockPanel, FileName, My.Computer.FileSystem.GetFileInfo(FileName).Extension, Buffer, True, IO.Path.Combine(Client.PrintWorkingDirectory(), FileName).Replace("\", "/"), "")

                        documentForm.Show()
                    Next
                    EventsTextbox.Text &= vbNewLine & My.Resources.FTPClient_FileOpened
                End If
            End If
        End If
    End Sub

    'Drag+Drop
    Private Sub ServerListview_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ServerListview.DragDrop
        ' Only the "FileDrop" format is handled, which covers Explorer drops and
        ' LocalListview_ItemDrag. A remote "FileName" drag dropped back here does nothing.
        Dim FormatsAvailable As String() = e.Data.GetFormats(True)
        '
        If FormatsAvailable.Contains("FileDrop") Then
            ' A single path delivered as a String is wrapped in a one-element array, so the loop
            ' below handles both shapes the same way.
            Dim objfiles() As String = New String(0) {}
            '
            If TypeOf e.Data.GetData("FileDrop") Is String Then
                objfiles(0) = CStr(e.Data.GetData("FileDrop"))
            Else
                objfiles = DirectCast(e.Data.GetData("FileDrop"), String())
            End If
            '
            For Each strItem As String In objfiles
                ' actFile ends up True for an existing file and False for an existing folder. A
                ' path that is neither ends the whole drop, including any items after it.
                Dim actFile As Boolean = System.IO.File.Exists(strItem)
                If Not actFile Then
                    actFile = System.IO.Directory.Exists(strItem)
                    If Not actFile Then
                        Exit Sub
                    Else
                        actFile = Not actFile
                    End If
                End If

                If actFile Then 'File

                    Dim file As New System.IO.FileInfo(strItem)
                    Dim known As Boolean = False
                    ' A file is sent in binary mode unless its extension (dot included) is listed
                    ' by one of MainFrm's lexers, in which case it goes as text.
                    For Each i As Lexer In MainFrm.Lexers
                        If i.Extensions.Contains(file.Extension) Then
                            known = True
                            Exit For
                        End If
                    Next

                    ' The file is read completely now and queued for the folder in the server path
                    ' box, under its local name.
                    UploadFile(System.IO.File.ReadAllBytes(strItem),
                               ServerPathTextBox.Text, New IO.FileInfo(strItem).Name, Not known)
                Else 'Dir
                    ' A folder is recreated below the server path box and its contents are queued
                    ' recursively.
                    UploadDirectory(strItem, "")
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only reorders the arguments for AddUpload; the bytes are queued as given.
    ''' </summary>
    Public Sub UploadFile(ByVal Content() As Byte, ByVal ServerPath As String, ByVal Name As String, Optional ByVal BinaryMode As Boolean = False)
        AddUpload(ServerPath, Name, Content, BinaryMode)
    End Sub
    'Upload Queue
    Public Sub AddUpload(ByVal ServerPath As String, ByVal Name As String, ByVal Buffer() As Byte, Optional ByVal BinaryMode As Boolean = False)
        ' The command carries its own copy of the bytes, the target folder and the transfer mode.
        ' The worker changes to ServerPath before sending.
        Dim cmd As New NetworkCommand

        cmd.CommandType = NetworkCommandType.Upload
        cmd.LocalName = Name
        cmd.Content = Buffer
        cmd.BinaryMode = BinaryMode
        cmd.ServerPath = ServerPath

        ' The queue entry and its view row are appended together, so their positions stay aligned.
        ' RemoveQueueRow and FinishNetworkCommand depend on that.
        CommandQueue.Add(cmd)
        Dim li As New ListViewItem(cmd.LocalName)
        li.Tag = cmd
        li.SubItems.Add(ServerPath)
        ' The size is shown to two decimals: 1536 bytes shows as "1.5kb".
        li.SubItems.Add(Math.Round(Buffer.Length / 1024, 2).ToString & "kb")
        li.SubItems.Add(My.Resources.FTPClient_NetworkCommandQueue_Upload)
        NetworkCommandsQueueListView.Items.Add(li)

        Dim bar As New ProgressBar
        ' The bar sits in column 4 of the row just added. Client_AsyncProgressChanged always
        ' drives the bar of row 0.
        NetworkCommandsQueueListView.AddEmbeddedControl(bar, 4, NetworkCommandsQueueListView.Items.Count - 1, DockStyle.Fill)

        ' A second worker is never started while one is alive. A live worker picks up the new
        ' command in its loop.
        If HandleNetworkQueueThread Is Nothing OrElse Not HandleNetworkQueueThread.IsAlive Then
            HandleNetworkQueueThread = New Thread(AddressOf HandleNetworkQueue)
            HandleNetworkQueueThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' The local folder is taken from the path box when the download is queued, so browsing
    ''' elsewhere afterwards does not move the target.
    ''' </summary>
    Public Sub AddDownload(ByVal LocalPath As String, ByVal File As AdvancedLib.IOElement, Optional ByVal BinaryMode As Boolean = False)
        Dim cmd As New NetworkCommand()
        cmd.CommandType = NetworkCommandType.Download

        cmd.LocalName = File.Name
        cmd.LocalPath = LocalPathTextBox.Text
        cmd.BinaryMode = BinaryMode
        ' ServerPath comes from File.Path, which DownloadFileMenuItem_Click sets from the server
        ' path box just before calling.
        cmd.ServerPath = File.Path
        cmd.ServerName = File.Name
        CommandQueue.Add(cmd)

        Dim li As New ListViewItem(cmd.LocalName)
        li.Tag = cmd
        ' The display path collapses a doubled slash: "/" and "a.txt" give "//a.txt" and then
        ' "/a.txt".
        li.SubItems.Add((cmd.ServerPath & "/" & cmd.ServerName).Replace("//", "/"))
        li.SubItems.Add(Math.Round(File.Size / 1024, 2).ToString & "kb")
        li.SubItems.Add(My.Resources.FTPClient_NetworkCommandQueue_Download)
        NetworkCommandsQueueListView.Items.Add(li)

        Dim bar As New ProgressBar
        NetworkCommandsQueueListView.AddEmbeddedControl(bar, 4, NetworkCommandsQueueListView.Items.Count - 1, DockStyle.Fill)

        If HandleNetworkQueueThread Is Nothing OrElse Not HandleNetworkQueueThread.IsAlive Then
            HandleNetworkQueueThread = New Thread(AddressOf HandleNetworkQueue)
            HandleNetworkQueueThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread until CommandQueue is empty, one transfer at a time. It returns
    ''' the client to its previous folder after each transfer.
    ''' </summary>
    Private Sub HandleNetworkQueue()
        While CommandQueue.Count > 0
            ' Waits until the previous transfer's row has been removed before the next command is
            ' taken.
            While waitForDownloadUpload
                Thread.Sleep(1)
            End While
            ' DeleteQueue may have emptied the queue from the UI thread during the wait.
            If CommandQueue.Count = 0 Then Exit Sub
            ' Takes the oldest command, the one in the first queue row.
            Dim cmd = CommandQueue(0)
            CommandQueue.RemoveAt(0)
            Try
                ' The working folder is saved because each command changes to its own ServerPath,
                ' and browsing must continue where it was.
                Dim LastDir As String = Client.PrintWorkingDirectory
                Client.ChangeWorkingDirectory(cmd.ServerPath)

                ' The flag is raised before the async call starts, so the wait loop below cannot
                ' pass before FinishNetworkCommand runs.
                waitForDownloadUpload = True

                If cmd.CommandType = NetworkCommandType.Upload Then
                    ' FinishNetworkCommand is the completion callback. It removes row 0 and lowers
                    ' the flag.
                    Client.AsyncUploadFile(cmd.LocalName, cmd.Content, AddressOf FinishNetworkCommand, cmd.BinaryMode)
                ElseIf cmd.CommandType = NetworkCommandType.Download Then
                    ' Downloads finish in a lambda that writes the file and then calls
                    ' FinishNetworkCommand.
                    Client.AsyncDownloadFile(cmd.ServerName, Sub(file As Byte())
                                                                  ' The file is written on the UI thread. A failed
                                                                  ' download or a target rejected by GetLocalTargetPath
                                                                  ' is skipped without an error.
                                                                  Me.Invoke(Sub()
                                                                                ' The target is resolved against the folder saved
                                                                                ' when the download was queued. A name that would
                                                                                ' land outside that folder gives Nothing.
                                                                                Dim targetPath As String = GetLocalTargetPath(cmd.LocalPath, cmd.LocalName)
                                                                                If targetPath IsNot Nothing AndAlso file IsNot Nothing Then
                                                                                    System.IO.File.WriteAllBytes(targetPath, file)
                                                                                End If
                                                                            End Sub)
                                                                  ' Called outside the inner Invoke, which ends first.
                                                                  ' Row 0 and the flag are cleared even when nothing
                                                                  ' was written.
                                                                  FinishNetworkCommand()
                                                              End Sub)
                End If
                ' The transfer uses the same connection, so the folder is changed back and the
                ' listing refreshed only once it has finished.
                While waitForDownloadUpload
                    Thread.Sleep(1)
                End While
                ' The folder is restored only after the transfer, because it used the same
                ' connection.
                Client.ChangeWorkingDirectory(LastDir)
                ' Only uploads change the server folder's contents, so only they relist.
                ' RefreshOnlineFiles switches to the UI thread itself.
                If cmd.CommandType = NetworkCommandType.Upload Then RefreshOnlineFiles()
            Catch ex As Exception
                ' A command that failed before its transfer finished still holds the first row:
                ' it is taken off as a finished one is, so the rows stay in step and the worker
                ' goes on. The rows are read on the form's thread, while it has its window.
                If IsHandleCreated AndAlso CBool(Invoke(New Func(Of Boolean)(Function() NetworkCommandsQueueListView.Items.Count > 0 AndAlso NetworkCommandsQueueListView.Items(0).Tag Is cmd))) Then FinishNetworkCommand()
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Resolves name inside basePath and returns Nothing when the result would be basePath itself
    ''' or lie outside it. Example: base "C:\dl" with "a.txt" gives "C:\dl\a.txt", while "..\x"
    ''' resolves to "C:\x" and is refused. Invalid characters also give Nothing.
    ''' </summary>
    Private Function GetLocalTargetPath(ByVal basePath As String, ByVal name As String) As String
        Try
            ' An empty or Nothing base means the current directory.
            Dim baseFull As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(basePath), ".", basePath))
            ' The prefix ends in exactly one separator, so "C:\dl2\x" does not pass as lying
            ' inside "C:\dl".
            Dim prefix As String = baseFull.TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
            ' If name is rooted, Combine returns name alone. It is then accepted only if it still
            ' lies under the base.
            Dim target As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseFull, name))
            ' The length check rejects a name such as "." that resolves to the base folder itself.
            ' The comparison ignores case.
            If target.Length > prefix.Length AndAlso target.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then
                Return target
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Delegate type for the lambda that FinishNetworkCommand passes to Invoke.
    ''' </summary>
    Private Delegate Sub RefreshUpload()
    ''' <summary>
    ''' Can be called from any thread. Invoke blocks the caller until row 0 is gone, so the worker
    ''' only sees the flag lowered after the view is updated.
    ''' </summary>
    Private Sub FinishNetworkCommand()
        ' Runs on the UI thread. It removes the first row and its bar.
        NetworkCommandsQueueListView.Invoke(New RefreshUpload(Sub()
                                                                  RemoveQueueRow(0)
                                                                  ' Lowered last, so the worker's wait loops pass only
                                                                  ' once the row and bar are gone.
                                                                  Me.waitForDownloadUpload = False
                                                              End Sub))
    End Sub

    ' Removes the queue row and its bar, then shifts the bars of the rows below up one row so bars
    ' keep matching their rows.
    Private Sub RemoveQueueRow(ByVal row As Integer)
        ' The bar of the given row is looked up before the row is removed, while the row number
        ' still identifies it.
        NetworkCommandsQueueListView.RemoveEmbeddedControl(NetworkCommandsQueueListView.GetEmbeddedControl(4, row).Control)
        NetworkCommandsQueueListView.Items.RemoveAt(row)
        ' Bars store their row number, so every bar below the removed row moves up by one.
        ' Example: removing row 0 moves the bar of row 2 to row 1.
        For i As Integer = 0 To NetworkCommandsQueueListView._embeddedControls.Count - 1
            ' The entry is written back after Row changes, which keeps the change even if
            ' EmbeddedControl is a value type.
            Dim item As AdvancedLib.UI.AdvancedListView.EmbeddedControl = CType(NetworkCommandsQueueListView._embeddedControls(i), AdvancedLib.UI.AdvancedListView.EmbeddedControl)
            If item.Row > row Then item.Row -= 1
            NetworkCommandsQueueListView._embeddedControls(i) = item
        Next
    End Sub

    'Ordner Hochladen
    Private Function UploadDirectory(ByVal _path As String, ByVal _previousdirectories As String) As Boolean
        ' Any exception stops the remaining work for this folder and returns False. Files already
        ' queued stay queued.
        Try
            ' Creates a remote folder named after the local one below the server path and the
            ' folders above it. Files are only queued into it here, and subfolders recurse.
            Dim ServerFolder As String = (ServerPathTextBox.Text & _previousdirectories & "/" & My.Computer.FileSystem.GetDirectoryInfo(_path).Name).Replace("//", "/")
            ' The remote folder is created at once on the calling thread. The files inside it are
            ' only queued.
            Client.MakeDirectory(ServerFolder)

            For Each file As String In System.IO.Directory.GetFiles(_path)
                Dim fileinfo As New IO.FileInfo(file)
                Dim known As Boolean = False

                For Each i As Lexer In MainFrm.Lexers
                    If i.Extensions.Contains(fileinfo.Extension) Then
                        known = True
                        Exit For
                    End If
                Next
                ' Each file is read completely now and queued, in binary mode unless a lexer lists
                ' its extension.
                UploadFile(System.IO.File.ReadAllBytes(file), ServerFolder, New IO.FileInfo(file).Name, Not known)
            Next
            For Each folder As String In System.IO.Directory.GetDirectories(_path)
                ' Subfolders recurse with this folder's name appended to the chain. Their return
                ' values are ignored.
                UploadDirectory(folder, _previousdirectories & "/" & My.Computer.FileSystem.GetDirectoryInfo(_path).Name)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    'Drag+Drop
    Private Sub ServerListview_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ServerListview.DragEnter
        ' Every effect is accepted, so any drag can be dropped. DragDrop then handles only
        ' "FileDrop".
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub ServerListview_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ServerListview.ItemDrag
        ' The drag carries only the remote name in a "FileName" format, relative to the server's
        ' current folder. LocalListview_DragDrop downloads it.
        ServerListview.DoDragDrop(New DataObject("FileName", CType(CType(e.Item, ListViewItem).Tag, AdvancedLib.IOElement).Name), DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Handles a server item dropped on the local list and downloads it synchronously into the
    ''' folder in the path box.
    ''' </summary>
    Private Sub LocalListview_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LocalListview.DragDrop
        Dim FormatsAvailable As String() = e.Data.GetFormats(True)
        '
        If FormatsAvailable.Contains("FileName") Then
            Dim file As String = CType(e.Data.GetData("FileName"), String)
            ' Only the text after the last "/" is used as the local name, and GetLocalTargetPath
            ' keeps it inside the path box folder.
            Dim targetPath As String = GetLocalTargetPath(LocalPathTextBox.Text, file.Split("/"c)(file.Split("/"c).Length - 1))
            ' An existing local file is never overwritten: the drop is ignored. A rejected target
            ' is ignored too.
            If targetPath IsNot Nothing AndAlso Not System.IO.File.Exists(targetPath) Then 'File not exists local
                Dim fs As New System.IO.FileStream(targetPath, IO.FileMode.Create)
                ' The download runs on the UI thread and goes through Client directly, not through
                ' the queue.
                Dim Buffer() As Byte = Client.DownloadFile(file)
                fs.Write(Buffer, 0, Buffer.Length)
                fs.Close()
                fs.Dispose()
                ' The local list is refreshed so the new file appears.
                RefreshLocalFiles(LocalPathTextBox.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every effect is accepted. Only "FileName" data is used when the drop happens.
    ''' </summary>
    Private Sub LocalListview_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LocalListview.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub LocalListview_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles LocalListview.ItemDrag
        ' Dragging a local item offers its full path as "FileDrop", which ServerListview_DragDrop
        ' uploads.
        Dim file As String = System.IO.Path.Combine(LocalPathTextBox.Text, CType(e.Item, ListViewItem).Text)
        LocalListview.DoDragDrop(New DataObject(DataFormats.FileDrop, New String() {file}), DragDropEffects.Copy)
    End Sub

    'Eventslogging
    Private Sub Client_AnswerReadEvent(ByVal Message As String) Handles Client.AnswerReadEvent
        ' CRs are removed and one CRLF is appended, so a reply without a line end still ends its
        ' own line in the log.
        PrintEvent("Server: " & (Message.Replace(vbCr, "") & vbCrLf).Replace(vbCrLf & vbCrLf, vbCrLf), Color.Green)
    End Sub

    ''' <summary>
    ''' Appends text to the log in one colour. Calls from other threads are sent to the UI thread
    ''' first.
    ''' </summary>
    Private Sub PrintEvent(ByVal Message As String, ByVal Color As Color)
        If InvokeRequired Then
            Invoke(Sub() PrintEvent(Message, Color))
            Exit Sub
        End If
        ' The old length marks where the new text starts, so only the appended part is selected
        ' and coloured.
        Dim SelectionStart As Integer = EventsTextbox.TextLength
        EventsTextbox.AppendText(Message)
        EventsTextbox.SelectionStart = SelectionStart
        EventsTextbox.SelectionLength = Message.Length
        EventsTextbox.SelectionColor = Color
    End Sub
    'ProgBar
    Private Sub Client_AsyncProgressChanged(ByVal Progress As Integer) Handles Client.AsyncDownloadProgressChanged, Client.AsyncUploadProgressChanged
        ' Handles both download and upload progress with the same code, because only one transfer
        ' runs at a time and its bar is in row 0.
        Try
            ' ProgressBar accepts 0 to 100 by default. A missing bar or an out-of-range value is
            ' ignored. The transfer thread raises this for every piece sent or read: the bar is
            ' set on the form's thread (Mono's X11 controls crash when painted from two threads),
            ' and only when the percentage changes.
            Dim bar As ProgressBar = CType(CType(NetworkCommandsQueueListView._embeddedControls(0), AdvancedLib.UI.AdvancedListView.EmbeddedControl).Control, ProgressBar)
            If bar.Value <> Progress Then Invoke(Sub()
                                                     bar.Value = Progress
                                                     bar.Refresh()
                                                 End Sub)
        Catch ex As Exception
        End Try
    End Sub
    '/ProgBar
    'Command send
    Private Sub Client_CommandSendEvent(ByVal Message As String) Handles Client.CommandSendEvent
        ' Commands sent by the client are logged in navy with CRs removed and no line end added.
        PrintEvent("Client: " & Message.Replace(vbCr, ""), Color.Navy)
    End Sub
    'Connected
    Private Sub Client_ConnectedEvent() Handles Client.ConnectedEvent
        ' Connect, disconnect and login are logged in green or red on the UI thread.
        PrintEvent(My.Resources.FTPClient_Connected & vbCrLf, Color.Green)
    End Sub
    'Disconnected
    Private Sub Client_DisconnectedEvent() Handles Client.DisconnectedEvent
        PrintEvent(My.Resources.FTPClient_Disconnected & vbCrLf, Color.Red)
    End Sub
    'Logged in
    Private Sub Client_LoggedInEvent() Handles Client.LoggedInEvent
        ' Changes to the folder parsed from the server box, or the one already in the path box,
        ' before the first listing.
        Client.ChangeWorkingDirectory(ServerPathTextBox.Text)
        PrintEvent(My.Resources.FTPClient_LoggedIn & vbCrLf, Color.Green)

        ' The listing runs on a new thread, and RefreshOnlineFiles moves itself onto the UI
        ' thread, so this handler returns at once.
        Dim refreshthread As New Thread(Sub()
                                            RefreshOnlineFiles()
                                            RefreshOnlineFiles()
                                        End Sub)
        refreshthread.Start()
    End Sub
    'Local
    'Enter button
    Private Sub LocalPathTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LocalPathTextBox.KeyDown
        ' Enter lists the typed folder. The thread only calls RefreshLocalFiles, which moves
        ' itself back onto the UI thread.
        If e.KeyCode = Keys.Enter Then
            Dim refreshthread As New Thread(Sub() RefreshLocalFiles(LocalPathTextBox.Text))
            refreshthread.Start()
        End If
    End Sub

    ''' <summary>
    ''' The tree node whose folder the local list shows. RefreshLocalFiles rebuilds its children,
    ''' and double-click moves it up or down one level.
    ''' </summary>
    Private SelectedItem As TreeNode
    'Laufwerke Laden
    Private Sub LoadDrives()
        ' Drives that are not ready are skipped, so no root exists for them.
        For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives
            If drive.IsReady Then
                ' A root such as "/" is shown as "\", the separator the pane builds its paths with.
                Dim node As New TreeNode(drive.Name.Replace("/", "\"))
                ' Icons are keyed by the raw drive name. The shared image list is assigned to the
                ' tree later, in RefreshLocalFiles.
                node.ImageKey = drive.Name
                node.SelectedImageKey = drive.Name
                node.SelectedImageIndex = node.ImageIndex
                FileIconsImageList.Images.Add(drive.Name, Shell32.GetFileIcon(drive.Name, False))
                LocalTreeview.Nodes.Add(node)
            End If
        Next
    End Sub

    'Dateiverwaltung
    Private Sub RefreshLocalFiles(ByVal Path As String, Optional ByVal node As TreeNode = Nothing)
        ' Calls from other threads are sent to the UI thread, because the lists, tree and image
        ' list are touched below.
        If InvokeRequired Then
            Invoke(Sub() RefreshLocalFiles(Path, node))
            Exit Sub
        End If
        ' The shared image list is attached on every call, so icons added since the last call show
        ' up.
        LocalListview.StateImageList = FileIconsImageList
        LocalListview.LargeImageList = FileIconsImageList
        LocalListview.SmallImageList = FileIconsImageList
        LocalTreeview.ImageList = FileIconsImageList

        ' A missing folder changes nothing: the list, the tree and SelectedItem stay as they are.
        If Not System.IO.Directory.Exists(Path) Then
            Exit Sub 'Test if path exists.
        End If

        ' Without a node, the currently selected tree node is refilled, and it stays selected.
        If node Is Nothing Then
            node = SelectedItem
        End If
        SelectedItem = node

        LocalListview.Items.Clear()

        ' The node's children are rebuilt below from the folders found, replacing the placeholder
        ' child that made it expandable.
        node.Nodes.Clear()

        ' A trailing backslash makes "C:" mean the drive root "C:\" rather than the current folder
        ' on that drive.
        If Not Path.EndsWith("\") Then
            Path = Path & "\"
        End If
        ' A root of "\" alone is not listed by Mono; the full path "/" is.
        Path = System.IO.Path.GetFullPath(Path)

        'Dateien
        Dim LocalFilesList As New List(Of ListViewItem)
        ' The entries keep the data read with the listing, so a name Mono cannot open again (one
        ' holding a "\") still lists.
        For Each file As System.IO.FileInfo In New System.IO.DirectoryInfo(Path).GetFiles()
            Dim item As New ListViewItem(file.Name)
            ' CInt rounds halves to even, as in the server list: 1536 bytes shows as "2 kB".
            item.SubItems.Add(CInt(file.Length / 1024) & " kB")
            item.SubItems.Add(file.Extension)
            item.SubItems.Add(file.LastWriteTime.ToShortDateString)
            ' Tag False marks a file, and True marks a folder or "..". Double-click, upload,
            ' rename and delete branch on it.
            item.Tag = False
            ' Files without an extension all share the key of the empty extension.
            If Not FileIconsImageList.Images.ContainsKey(file.Extension) Then
                FileIconsImageList.Images.Add(file.Extension, Shell32.GetFileIcon(file.Extension, False))
            End If
            item.ImageKey = file.Extension
            LocalFilesList.Add(item)
        Next

        'Übergeordneter Pfad
        Dim itemparent As New ListViewItem("..")
        itemparent.Tag = True
        LocalFilesList.Add(itemparent)


        'Sortierung Anpassen
        LocalFilesList.Sort(AddressOf CompareItems)
        'Dateien hinzufügen
        For Each lvItem As ListViewItem In LocalFilesList
            LocalListview.Items.Add(lvItem)
        Next

        ' The list is reused for the folders, which are sorted and added after all files.
        LocalFilesList.Clear()

        'Ordner
        For Each FolderName As String In System.IO.Directory.GetDirectories(Path)

            Dim folder As New System.IO.DirectoryInfo(FolderName)
            Dim item As New ListViewItem(folder.Name)
            item.SubItems.Add(" ")
            item.SubItems.Add(" ")
            item.SubItems.Add(folder.LastWriteTime.ToShortDateString)
            item.Tag = True
            ' The folder icon is fetched once, from the first folder ever listed, and reused for
            ' every folder.
            If Not FileIconsImageList.Images.ContainsKey("dp-directory") Then
                FileIconsImageList.Images.Add("dp-directory", Shell32.GetFolderIcon(FolderName))
            End If
            item.ImageKey = "dp-directory"
            LocalFilesList.Add(item)
        Next
        'Sortierung Anpassen
        LocalFilesList.Sort(AddressOf CompareItems)
        'Ordner hinzufügen
        For Each lvItem As ListViewItem In LocalFilesList
            LocalListview.Items.Add(lvItem)
            ' With no node at all, the folders become root nodes of the tree, each with a " "
            ' placeholder so it shows as expandable.
            If node Is Nothing Then
                LocalTreeview.Nodes.Add(New TreeNode(lvItem.Text) With {.ImageKey = "dp-directory", .SelectedImageKey = "dp-directory"})
                If CType(lvItem.Tag, Boolean) Then
                    LocalTreeview.Nodes(LocalTreeview.Nodes.Count - 1).Nodes.Add(" ")
                End If
            Else
                node.Nodes.Add(New TreeNode(lvItem.Text) With {.ImageKey = "dp-directory", .SelectedImageKey = "dp-directory"})
                If CType(lvItem.Tag, Boolean) Then
                    Try
                        ' A placeholder is added only if the folder has subfolders. The "\\"
                        ' collapse fixes roots: "C:\" joined by the tree's "\" separator with "x"
                        ' gives "C:\\x", which becomes "C:\x". An unreadable folder simply gets no
                        ' placeholder.
                        If System.IO.Directory.GetDirectories(node.Nodes(node.Nodes.Count - 1).FullPath.Replace("\\", "\")).Length > 0 Then
                            node.Nodes(node.Nodes.Count - 1).Nodes.Add(" ")
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next


        ' The filled node is expanded. LocalTreeview_NodeMouseClick restores the state it had
        ' before.
        If node IsNot Nothing Then
            node.Expand()
        End If

        LocalFilesList.Clear()
    End Sub


    'Doppelklick-Items
    Private Sub LocalListview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LocalListview.DoubleClick
        ' Tag True covers both ".." and folders, and both lead to a refresh. Files open in an
        ' editor.
        If CType(LocalListview.SelectedItems(0).Tag, Boolean) Then
            If LocalListview.SelectedItems(0).Text = ".." Then
                ' Trailing backslashes are removed and then the last segment is cut: "C:\a\b\"
                ' becomes "C:\a\b" and then "C:\a".
                While LocalPathTextBox.Text.EndsWith("\")
                    LocalPathTextBox.Text = LocalPathTextBox.Text.Remove(LocalPathTextBox.Text.Length - 1, 1)
                End While
                If LocalPathTextBox.Text.Contains("\") Then
                    LocalPathTextBox.Text = LocalPathTextBox.Text.Remove(LocalPathTextBox.Text.LastIndexOf("\"c))
                End If
                ' The tree selection follows the path up one level; a drive root has no parent
                ' and stays selected.
                If SelectedItem.Parent IsNot Nothing Then SelectedItem = SelectedItem.Parent
            Else

                ' Without a tree selection, the name is appended to the path box after its
                ' trailing backslashes are removed.
                If SelectedItem Is Nothing Then
                    While LocalPathTextBox.Text.EndsWith("\")
                        LocalPathTextBox.Text = LocalPathTextBox.Text.Remove(LocalPathTextBox.Text.Length - 1, 1)
                    End While
                    LocalPathTextBox.Text &= "\" & LocalListview.SelectedItems(0).Text
                Else
                    ' Builds the path from the tree node: node "C:\" with "x" gives "C:\\x", which
                    ' becomes "C:\x".
                    LocalPathTextBox.Text = (SelectedItem.FullPath & "\" & LocalListview.SelectedItems(0).Text).Replace("\\", "\")
                End If

                ' Moves the tree selection to the matching child, so the refresh below refills
                ' that node.
                For Each node As TreeNode In SelectedItem.Nodes
                    If node.Text = LocalListview.SelectedItems(0).Text Then
                        SelectedItem = node
                        Exit For
                    End If
                Next
            End If
            RefreshLocalFiles(LocalPathTextBox.Text)
            ' The path box ends in a backslash after a move here; a folder picked in the tree or
            ' typed has none, so the file open below joins the name with Path.Combine.
            LocalPathTextBox.Text &= "\"
        Else
            ' A file opens in a new editor form through OpenFile, joined to the path box with
            ' Path.Combine.
            Dim documentForm As New DocumentDockableForm(MainFrm.DockPanel)
            documentForm.OpenFile(System.IO.Path.Combine(LocalPathTextBox.Text, LocalListview.SelectedItems(0).Text))
        End If
    End Sub

    ''' <summary>
    ''' Expanding a node fills its children, lists its folder and sets the path box. Errors such as
    ''' denied access are ignored.
    ''' </summary>
    Private Sub LocalTreeview_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles LocalTreeview.AfterExpand
        Try
            SelectedItem = e.Node
            RefreshLocalFiles(e.Node.FullPath.Replace("\\", "\"))
            LocalPathTextBox.Text = e.Node.FullPath.Replace("\\", "\")
        Catch ex As Exception

        End Try
    End Sub

    'ContextMenüs
    'Öffnen
    Private Sub LocalListview_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LocalListview.MouseClick
        ' Right-click opens the local context menu at the pointer.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            LocalContextmenu.Show(LocalListview, e.Location)
        End If
    End Sub
    ''' <summary>
    ''' Right-click opens the server context menu at the pointer.
    ''' </summary>
    Private Sub ServerListview_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ServerListview.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ServerContextmenu.Show(ServerListview, e.Location)
        End If
    End Sub
    'LocalMakeDirectory
    Private Sub LocalMakeDirectoryMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalMakeDirectoryMenuitem.Click
        ' With an empty name, Path.Combine returns the current folder itself, which exists, so
        ' nothing is created.
        Dim DirectoryName As String = AdvancedLib.UI.AdvancedInputBox.Show(My.Resources.FTPClient_LocalMakeDirectoyMenuitem_Text, My.Resources.FTPClient_LocalMakeDirectoyMenuitem_Caption, Icon, "")
        If System.IO.Directory.Exists(System.IO.Path.Combine(LocalPathTextBox.Text, DirectoryName)) = False Then
            System.IO.Directory.CreateDirectory(System.IO.Path.Combine(LocalPathTextBox.Text, DirectoryName))
        End If
        RefreshLocalFiles(LocalPathTextBox.Text)
    End Sub
    'LocalUpload
    Private Sub LocalUploadMenuitem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LocalUploadMenuitem.Click
        ' Folders are sent through UploadDirectory and files are queued one by one, all into the
        ' server path box folder.
        For Each Item As ListViewItem In LocalListview.SelectedItems
            If CBool(Item.Tag) Then 'Dir
                UploadDirectory(System.IO.Path.Combine(LocalPathTextBox.Text, Item.Text), "")
            Else 'File
                Dim file As New System.IO.FileInfo(System.IO.Path.Combine(LocalPathTextBox.Text, Item.Text))
                Dim known As Boolean = False

                For Each i As Lexer In MainFrm.Lexers
                    If i.Extensions.Contains(file.Extension) Then
                        known = True
                        Exit For
                    End If
                Next

                Dim strItem As String = Item.Text

                ' The file is read completely and queued, in binary mode unless a lexer lists its
                ' extension.
                UploadFile(System.IO.File.ReadAllBytes(System.IO.Path.Combine(LocalPathTextBox.Text, strItem)), ServerPathTextBox.Text, strItem, Not known)
            End If
        Next
    End Sub
    'LocalRename
    Private Sub LocalRenameMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalRenameMenuitem.Click
        ' The new name is placed in the same local folder. The Tag decides between Directory.Move
        ' and File.Move, and only the source is checked for existence.
        Dim Name As String = AdvancedLib.UI.AdvancedInputBox.Show(My.Resources.FTPClient_LocalRenameMenuitem_Text, My.Resources.FTPClient_LocalRenameMenuitem_Caption, Icon, LocalListview.SelectedItems(0).Text)
        If CType(LocalListview.SelectedItems(0).Tag, Boolean) Then
            If System.IO.Directory.Exists(System.IO.Path.Combine(LocalPathTextBox.Text, LocalListview.SelectedItems(0).Text)) Then
                System.IO.Directory.Move(System.IO.Path.Combine(LocalPathTextBox.Text, LocalListview.SelectedItems(0).Text), System.IO.Path.Combine(LocalPathTextBox.Text, Name))
            End If
        Else
            If System.IO.File.Exists(System.IO.Path.Combine(LocalPathTextBox.Text, LocalListview.SelectedItems(0).Text)) Then
                System.IO.File.Move(System.IO.Path.Combine(LocalPathTextBox.Text, LocalListview.SelectedItems(0).Text), System.IO.Path.Combine(LocalPathTextBox.Text, Name))
            End If
        End If
        RefreshLocalFiles(LocalPathTextBox.Text)
    End Sub
    'LocalDelete
    Private Sub LocalDeleteMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalDeleteMenuitem.Click
        ' The menu item and the Delete key share DeleteLocal.
        DeleteLocal()
    End Sub
    'LocalDeleteFunc
    Sub DeleteLocal()
        ' Selected items are removed without asking. Directory.Delete without the recursive flag
        ' removes only an empty folder and throws for one that still has content.
        For Each Item As ListViewItem In LocalListview.SelectedItems
            If CBool(Item.Tag) Then
                If System.IO.Directory.Exists(System.IO.Path.Combine(LocalPathTextBox.Text, Item.Text)) Then
                    System.IO.Directory.Delete(System.IO.Path.Combine(LocalPathTextBox.Text, Item.Text))
                End If
            Else
                If System.IO.File.Exists(System.IO.Path.Combine(LocalPathTextBox.Text, Item.Text)) Then
                    System.IO.File.Delete(System.IO.Path.Combine(LocalPathTextBox.Text, Item.Text))
                End If
            End If
            RefreshLocalFiles(LocalPathTextBox.Text)
        Next
    End Sub
    'Server-Menüs
    'ServerEditMenuitem
    Private Sub ServerEditMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerEditMenuitem.Click
        ' Works like double-click for each selected item: folders are entered and files are opened
        ' for editing after a prompt.
        For Each Item As ListViewItem In ServerListview.SelectedItems
            If ServerListview.SelectedItems.Count > 0 Then
                If Not CType(Item.Tag, AdvancedLib.IOElement).IsFile Then
                    Client.ChangeWorkingDirectory(CType(Item.Tag, AdvancedLib.IOElement).Name)
                    RefreshOnlineFiles()
                Else
                    If MsgBox(My.Resources.FTPClient_AskEdit_Text, MsgBoxStyle.YesNo, My.Resources.FTPClient_AskEdit_Caption) = MsgBoxResult.Yes Then
                        'Länger offengehaltene Textdateien sind im Temp-Ordner abgelegt!
                        Dim FileName As String = CType(Item.Tag, AdvancedLib.IOElement).Name
                        ' Passive mode is entered before the synchronous download, as before a
                        ' listing.
                        Client.EnterPassiveMode()

                        Dim Buffer As String = System.Text.Encoding.UTF8.GetString(Client.DownloadFile(FileName))

                        ' The remote path is built with the same backslash-to-slash conversion as
                        ' in the double-click handler.
                        Dim documentForm As New DocumentDockableForm(DockPanel, FileName, My.Computer.FileSystem.GetFileInfo(FileName).Extension, Buffer, True, IO.Path.Combine(Client.PrintWorkingDirectory(), FileName).Replace("\", "/"), "")

                        documentForm.Show()
                        EventsTextbox.Text &= vbNewLine & My.Resources.FTPClient_FileOpened
                    End If
                End If
            End If
        Next
    End Sub
    'ServerDelete
    Private Sub ServerDeleteMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerDeleteMenuitem.Click
        ' The menu item and the Delete key share DeleteServerSite.
        DeleteServerSite()
    End Sub
    'DeleteServer
    Sub DeleteServerSite()
        ' Folders are not deleted: a selected folder is entered instead. Each file asks for
        ' confirmation before DeleteFile.
        For Each Item As ListViewItem In ServerListview.SelectedItems
            If Not CType(Item.Tag, AdvancedLib.IOElement).IsFile Then
                Client.ChangeWorkingDirectory(CType(Item.Tag, AdvancedLib.IOElement).Name)
                RefreshOnlineFiles()
            Else
                If MsgBox(My.Resources.FTPClient_ServerDeleteMenuitem_Text, MsgBoxStyle.YesNo, My.Resources.FTPClient_ServerDeleteMenuitem_Caption) = MsgBoxResult.Yes Then
                    Client.DeleteFile(CType(Item.Tag, AdvancedLib.IOElement).Name)
                End If
            End If
            ' The listing is refreshed after each selected item.
            RefreshOnlineFiles()
        Next
    End Sub
    'ServerRename
    Private Sub ServerRenameMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerRenameMenuitem.Click
        ' Each selected item is renamed relative to the current server folder, with its old name
        ' offered as the default.
        For Each Item As ListViewItem In ServerListview.SelectedItems
            Dim Name As String = AdvancedLib.UI.AdvancedInputBox.Show(My.Resources.FTPClient_LocalRenameMenuitem_Text, My.Resources.FTPClient_LocalRenameMenuitem_Caption, Icon, CType(Item.Tag, AdvancedLib.IOElement).Name)
            Client.RenameFile(CType(Item.Tag, AdvancedLib.IOElement).Name, Name)
            RefreshOnlineFiles()
        Next
    End Sub
    'ServerMakeDir
    Private Sub ServerMakeDirectoryMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerMakeDirectoryMenuitem.Click
        ' The new folder is created relative to the current server folder.
        Dim DirectoryName As String = AdvancedLib.UI.AdvancedInputBox.Show(My.Resources.FTPClient_LocalMakeDirectoyMenuitem_Text, My.Resources.FTPClient_LocalMakeDirectoyMenuitem_Caption, Icon, "")
        Client.MakeDirectory(DirectoryName)
        RefreshOnlineFiles()
    End Sub

    Private Sub EventsTextbox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventsTextbox.TextChanged
        'Scrollen
        EventsTextbox.SelectionStart = EventsTextbox.Text.Length
        EventsTextbox.ScrollToCaret()
    End Sub

    'Permissions
    Private Sub ServerChangePermissionsMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerChangePermissionsMenuitem.Click
        ' Opens one permissions dialog for each selected item, starting from its current rights
        ' text.
        For Each Item As ListViewItem In ServerListview.SelectedItems
            ' Subitem 4 is the rights column filled from IOElement.Rights.
            Dim win As New ChangePermissions(Item.SubItems(4).Text)
            If win.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Only exactly three octal digits are sent, such as "755". Anything else is
                ' dropped without a message.
                Dim Rights As String = win.NumericValueTextbox.Text.Trim
                If Rights.Length = 3 AndAlso MainFrm.ValidateString(Rights, "01234567") Then
                    ' The item's caption is used as the name relative to the current server
                    ' folder. The list is refreshed only when the change succeeds.
                    If Client.ChangePermission(Item.Text, Rights) Then RefreshOnlineFiles()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clicking a node lists its folder and sets the path box and the selection. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub LocalTreeview_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles LocalTreeview.NodeMouseClick
        Try
            SelectedItem = e.Node

            ' The expansion state is saved because RefreshLocalFiles expands the node, and it is
            ' restored afterwards.
            Dim expand As Boolean = e.Node.IsExpanded

            RefreshLocalFiles(e.Node.FullPath.Replace("\\", "\"))
            LocalPathTextBox.Text = e.Node.FullPath.Replace("\\", "\")
            If expand Then
                e.Node.Expand()
            Else
                e.Node.Collapse()
            End If

        Catch ex As Exception

        End Try
    End Sub

    '/UploadQueue
    Private Sub RemoveUploadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveUploadMenuItem.Click
        ' The menu item and the Delete key share DeleteQueue.
        DeleteQueue()
    End Sub
    'Löschen
    Sub DeleteQueue()
        For Each li As ListViewItem In NetworkCommandsQueueListView.SelectedItems
            ' The row index is read before the row is removed. Looking up the bar afterwards would
            ' find the wrong row. The running transfer is no longer queued: its row stays for
            ' FinishNetworkCommand to take off.
            If Not CommandQueue.Remove(CType(li.Tag, NetworkCommand)) Then Continue For
            RemoveQueueRow(NetworkCommandsQueueListView.Items.IndexOf(li))
        Next
    End Sub

    Private Sub NetworkCommandsQueueListView_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NetworkCommandsQueueListView.MouseClick
        ' The queue menu opens only when at least one row is selected.
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso NetworkCommandsQueueListView.SelectedItems.Count > 0 Then
            UploadQueueContextMenu.Show(NetworkCommandsQueueListView, e.Location)
        End If
    End Sub

    'DownloadFile
    Private Sub DownloadFileMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadFileMenuItem.Click
        ' Each selected server item is queued for download into the folder in the local path box.
        For Each Item As ListViewItem In ServerListview.SelectedItems
            Dim file = CType(Item.Tag, AdvancedLib.IOElement)
            Dim extension As String = ""
            ' Binary is the default. Text mode is used only when a lexer lists the extension, so a
            ' name without a dot goes as binary.
            Dim BinaryMode As Boolean = True
            If file.Name.Contains(".") Then
                extension = file.Name.Substring(file.Name.LastIndexOf("."))
                For Each i As Lexer In MainFrm.Lexers
                    If i.Extensions.Contains(extension) Then
                        BinaryMode = False
                        Exit For
                    End If
                Next
            End If
            ' The IOElement in the Tag gets the current server folder as its path. AddDownload
            ' uses it as the folder to change to.
            file.Path = ServerPathTextBox.Text
            AddDownload(LocalPathTextBox.Text, file, BinaryMode)
        Next
    End Sub

    Private Sub ServerPathTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ServerPathTextBox.KeyDown
        ' Enter changes the server folder on the UI thread and then lists it from a new thread. A
        ' failed change is ignored.
        If e.KeyCode = Keys.Enter Then
            Try
                Client.ChangeWorkingDirectory(ServerPathTextBox.Text)
                Dim refreshthread As New Thread(Sub() RefreshOnlineFiles())
                refreshthread.Start()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub ServerListview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ServerListview.KeyDown
        ' The Delete key runs the same server delete as the menu.
        If e.KeyCode = Keys.Delete Then DeleteServerSite()
    End Sub
    Private Sub LocalListview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LocalListview.KeyDown
        ' The Delete key runs the same local delete as the menu.
        If e.KeyCode = Keys.Delete Then DeleteLocal()
    End Sub

    Private Sub NetworkCommandsQueueListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NetworkCommandsQueueListView.KeyDown
        ' The Delete key removes the selected queued commands, as the menu item does.
        If e.KeyCode = Keys.Delete Then DeleteQueue()
    End Sub
#End Region
End Class
