' Handles the main window's startup and shutdown and its file, print and keyboard commands. Load
' restores window bounds and options from the INI file and sets up the taskbar jump list before
' calling Loading. FormClosing runs a fixed sequence: it asks about each edited document, writes
' the saved paths to last.dat, removes the Temp backup folder and stores window and view settings.
' It then closes the console and plugins, marks a successful close, and hands any paths in
' ExtensionToDelete to a generated VBScript. ActiveDocumentChanged keeps the title, status bar,
' buttons, encoding label and live preview in step with the active document, and the key and menu
' handlers send their work to the shared Save, SaveAs and OpenFile paths. All of them work on the
' same shared state: AktuelleForm, AktuellerTab, Editor, ActiveLivePreview, DataPath and INI_Pfad.
Imports WeifenLuo.WinFormsUI.Docking
Imports System.IO
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports [Interface]
Imports System.Threading
Imports Microsoft.WindowsAPICodePack.Taskbar

Partial Public Class MainFrm
    Inherits Form


    Public Sub InitializeGecko()
        Dim path As String = System.IO.Path.Combine(Application.StartupPath, "Gecko")
        If Directory.Exists(path) Then
            ' Gecko starts only when the folder holds at least one top-level file. A folder with
            ' no top-level files is deleted instead, with its subfolders.
            If Directory.GetFiles(path).Count > 0 Then
                Try
                    ' Only an InvalidCastException from these calls removes the folder. Any other
                    ' exception reaches the caller. Because the flags and Firebug controls are set
                    ' after the calls that can throw, they stay unset whenever initialization
                    ' fails.
                    Gecko.Xpcom.Initialize(System.IO.Path.Combine(Application.StartupPath, "Gecko"))
                    Gecko.GeckoPreferences.User("general.useragent.override") = "CyraLor " & Application.ProductVersion & " - LivePreview(GeckoPreview)"
                    GeckoInstalled = True
                    ' The Firebug menu item and button are switched on only after Gecko
                    ' initialized, and the True Tag on each marks that Firebug is available.
                    FireBugMenuitem.Tag = True
                    FirebugButton.Tag = True
                    FirebugButton.Enabled = True
                    FireBugMenuitem.Checked = True
                    FirebugButton.ToolTipText = My.Resources.MainFrm_ShowFirebug
                Catch ex As System.InvalidCastException
                    'A false empty Gecko directory is removed
                    Directory.Delete(System.IO.Path.Combine(Application.StartupPath, "Gecko"), True)
                End Try
            Else
                Directory.Delete(path, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Paths collected here are deleted only at FormClosing, by a script that runs after a
    ''' one-second sleep. An empty list means no script is written.
    ''' </summary>
    Public Property ExtensionToDelete As New List(Of String)

    ''' <summary>
    ''' A syntax menu entry sets the active document's language to the entry's text.
    ''' </summary>
    Private Sub SyntaxMenuItem_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        SetSyntax(DirectCast(sender, MenuItem).Text)
    End Sub

    ''' <summary>
    ''' ActiveLivePreview is created first because ActiveDocumentChanged reads its Visible and
    ''' IsShown without checking for Nothing.
    ''' </summary>
    Private Sub MainFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ActiveLivePreview = New LivePreview
        ' The raised priority applies to the thread running Load, which is the UI thread, for the
        ' rest of its life.
        System.Threading.Thread.CurrentThread.Priority = Threading.ThreadPriority.Highest

        Lexer.LoadLexers(Me)
        ' The default "False" keeps taskbar features off when the key is missing. A stored value
        ' that is not a Boolean makes CBool throw.
        UseTaskbarFunctions = CBool(INI.INI_Abrufen("Programm", "TaskbarFunctions", "False", INI_Pfad))
        ' With State "1", the normal bounds are applied before maximizing, so restoring the window
        ' returns to the saved bounds. Any other value leaves the designer's bounds. CInt throws
        ' on a non-numeric stored coordinate.
        Select Case INI_Abrufen("Programm", "State", "0", INI_Pfad)
            Case Is = "0"
                Location = New Point(CInt(INI_Abrufen("Programm", "LocationX", "10", INI_Pfad)), CInt(INI_Abrufen("Programm", "LocationY", "10", INI_Pfad)))
                Size = New Size(CInt(INI_Abrufen("Programm", "SizeX", "500", INI_Pfad)), CInt(INI_Abrufen("Programm", "SizeY", "500", INI_Pfad)))
            Case Is = "1"
                Location = New Point(CInt(INI_Abrufen("Programm", "LocationX", "10", INI_Pfad)), CInt(INI_Abrufen("Programm", "LocationY", "10", INI_Pfad)))
                Size = New Size(CInt(INI_Abrufen("Programm", "SizeX", "500", INI_Pfad)), CInt(INI_Abrufen("Programm", "SizeY", "500", INI_Pfad)))
                WindowState = FormWindowState.Maximized

        End Select

        SyntaxDropdownButton.DropDownItems.Clear()
        For Each entry As ToolStripMenuItem In SyntaxDropdownButton.DropDownItems
            Dim newItem As New MenuItem(entry.Text)
            AddHandler newItem.Click, AddressOf SyntaxMenuItem_Clicked
            Me.SyntaxMenu.MenuItems.Add(newItem)
        Next

        ' Any failure here is swallowed. If it happens partway, RecentFiles can be set while
        ' jmplist is not.
        If UseTaskbarFunctions AndAlso IsWin7() Then
            Try
                'Init Winows 7 Taskbar jumplist
                Me.RecentFiles = New JumpListCustomCategory(My.Resources.MainFrm_Load_RecentlyUsed)
                jmplist = JumpList.CreateJumpListForIndividualWindow(TaskbarManager.Instance.ApplicationId, Me.Handle())
                jmplist.AddCustomCategories(New JumpListCustomCategory() {Me.RecentFiles})
            Catch
            End Try
        End If

        PluginContainer.MainFrmValue = Me

        'Theme and GUI loading: it builds menus and controls, so it runs on the UI thread
        Loading()
    End Sub


    ''' <summary>
    ''' This is a plain wrapper; for example, the bytes {1, 2, 3} give "AQID".
    ''' </summary>
    Private Function Base64FromByte(ByVal input() As Byte) As String
        Return System.Convert.ToBase64String(input)
    End Function

    ''' <summary>
    ''' This is the inverse of Base64FromByte, so "AQID" gives {1, 2, 3]. Text that is not valid
    ''' Base64 makes FromBase64String throw a FormatException.
    ''' </summary>
    Private Function ByteFromBase64(ByVal input As String) As Byte()
        Return System.Convert.FromBase64String(input)
    End Function

    ''' <summary>
    ''' Reopens every file in DataPath\Temp as a document. The last extension is cut from the name,
    ''' so "Temp\index.html.bak" opens as "Temp\index.html" with the extension ".html".
    ''' </summary>
    Private Sub ReloadBackups()
        If Directory.Exists(Path.Combine(DataPath, "Temp")) Then
            For Each dosya As String In My.Computer.FileSystem.GetFiles(Path.Combine(DataPath, "Temp"))
                Dim curfilename As String = ""
                Try
                    ' With no dot, LastIndexOf returns -1 and Remove throws, so the catch keeps
                    ' the whole name.
                    curfilename = dosya.Remove(dosya.LastIndexOf("."))
                Catch ex As Exception
                    curfilename = dosya
                End Try
                ' Because BOM detection is on, a byte-order mark overrides the system default
                ' encoding.
                Dim openfile As New IO.StreamReader(dosya, System.Text.Encoding.Default, True)

                ' The current tab is reused only when it is the untouched placeholder, whose
                ' German or English title is matched here. Any other tab, or no tab at all, gets a
                ' new document.
                If AktuellerTab Is Nothing OrElse (Not AktuellerTab.Text = "Leeres Dokument" And Not AktuellerTab.Text = "Empty document") Then
                    Dim newdoc As New DocumentDockableForm(DockPanel, curfilename, Path.GetExtension(curfilename), openfile.ReadToEnd, False, "", "")
                    ' The tab shows only the file name part, e.g. "index.html".
                    newdoc.TabText = Path.GetFileName(curfilename)
                    newdoc.Show()
                    openfile.Dispose()
                Else
                    Editor.Text = openfile.ReadToEnd
                    openfile.Dispose()

                    'Rename empty document to temp file name
                    AktuellerTab.Text = My.Computer.FileSystem.GetFileInfo(dosya).Name
                    CType(AktuellerTab, DocumentDockableForm).TabText = Path.GetFileName(curfilename)
                End If
                ' The backup files are deleted after loading, so a restored document has no path
                ' and its first Save asks where to save it.
            Next
        End If
    End Sub

    Private Sub ExitMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        ' Close raises MainFrm_FormClosing, where the user can still cancel.
        Me.Close()
        Application.Exit()
    End Sub


    Private Sub Neu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewFileButton.Click
        ' This opens an empty ".txt" document under the default title, the same way as Ctrl+N in
        ' MainFrm_KeyDown.
        Dim newDockablePadForm As New DocumentDockableForm(DockPanel, My.Resources.MainFrm_NewFileDefaultTitle, ".txt", "", False, "", "")
        newDockablePadForm.Show()
    End Sub

    Private Sub Öffnen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenFileButton.Click
        ' This matches the Ctrl+O branch in MainFrm_KeyDown.
        Dim newDockablePadForm As New DocumentDockableForm(DockPanel)
        newDockablePadForm.OpenFile("")
    End Sub


    Private Sub MainFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The handler is detached first, so documents that close or activate during shutdown no
        ' longer run the status bar and preview updates.
        RemoveHandler DockPanel.ActiveDocumentChanged, AddressOf DockPanel_ActiveDocumentChanged
        'Wenn Datei schon existiert, diese löschen
        Try
            ' last.dat is later opened in append mode, so this delete is what makes it hold only
            ' this session's list. If the delete fails, the new list is appended to the old one.
            If My.Computer.FileSystem.FileExists(System.IO.Path.Combine(DataPath, "last.dat")) Then My.Computer.FileSystem.DeleteFile(System.IO.Path.Combine(DataPath, "last.dat"))
        Catch
        End Try

        'Get current file pathes (saved)
        Dim PathesString As String = ""
        ' DockPanel.Contents also holds tool panes, so only DocumentDockableForm entries are
        ' checked. An edited document can stop the whole close, and documents handled before it
        ' stay saved.
        For Each dockcontent As Control In DockPanel.Contents
            If TypeOf (dockcontent) Is DocumentDockableForm Then
                If DirectCast(dockcontent, DocumentDockableForm).TextEdited = True Then
                    'Edited Files
                    Dim result As System.Windows.Forms.DialogResult = MessageBox.Show(String.Format(My.Resources.MainFrm_CloseDocument_Text, dockcontent.Text), My.Resources.MainFrm_CloseDocument_Caption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                    If result = Windows.Forms.DialogResult.Yes Then
                        Save(dockcontent)
                        ' A cancelled Save as leaves the text unsaved, so the program stays open.
                        If DirectCast(dockcontent, DocumentDockableForm).TextEdited Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    ElseIf result = Windows.Forms.DialogResult.No Then
                        e.Cancel = False
                    Else
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
                ' Documents with no path (never saved) are skipped. A document whose changes were
                ' discarded with No is still listed by its path.
                If Not DirectCast(dockcontent, DocumentDockableForm).Path = "" Then PathesString = PathesString & vbCrLf & DirectCast(dockcontent, DocumentDockableForm).Path
            End If
        Next
        'Write pathes of all saved files *not* empty documents to file
        Try
            ' Paths are joined with a leading CRLF each. For example, "C:\a.txt" and "C:\b.html"
            ' build "\r\nC:\a.txt\r\nC:\b.html", and the first CRLF is cut here.
            If PathesString.StartsWith(vbCrLf) Then PathesString = PathesString.Remove(0, vbCrLf.Length)
            Using sw As New System.IO.StreamWriter(System.IO.Path.Combine(DataPath, "last.dat"), True, System.Text.Encoding.Default)
                ' Add some text to the file. 
                If Not PathesString = "" Then sw.Write(PathesString)
                sw.Flush()
            End Using
        Catch
        End Try

        'Backup
        Try
            ' This runs only after every edited document has been answered, so the backups read by
            ' ReloadBackups are gone after a normal exit. Directory.Delete is not recursive here,
            ' so a subfolder makes it throw and the folder stays.
            If Directory.Exists(System.IO.Path.Combine(DataPath, "Temp")) Then
                For Each datei As String In Directory.GetFiles(System.IO.Path.Combine(DataPath, "Temp"))
                    File.Delete(datei)
                Next
                Directory.Delete(System.IO.Path.Combine(DataPath, "Temp"))
            End If
        Catch
        End Try

        'Save positions and form states
        If Me.WindowState = FormWindowState.Maximized Then
            INI_Speichern("Programm", "State", "1", INI_Pfad)
        Else
            If Me.WindowState = FormWindowState.Normal Then
                INI_Speichern("Programm", "LocationX", Me.Location.X, INI_Pfad)
                INI_Speichern("Programm", "LocationY", Me.Location.Y, INI_Pfad)
                INI_Speichern("Programm", "SizeX", Me.Size.Width, INI_Pfad)
                INI_Speichern("Programm", "SizeY", Me.Size.Height, INI_Pfad)
            End If
            INI_Speichern("Programm", "State", "0", INI_Pfad)
        End If
        ' The colour and view settings are saved unconditionally, whatever the window state.
        INI_Speichern("Farbe", "Hex", Hexcode, INI_Pfad)
        INI_Speichern("Farbe", "Rgb", RGB2, INI_Pfad)
        INI_Speichern("Programm", "LineWrap", Linewrap.ToString, INI_Pfad)
        INI_Speichern("Programm", "Whitespace", Whitespace.ToString, INI_Pfad)

        'Close Console
        Try
            ' Console shutdown errors are ignored so that closing continues.
            If Not Console Is Nothing Then Console.CloseConsole()
        Catch

        End Try

        'If i.e Plugins are using ScintillaNET.Scintilla, this may prevent regular closing of CyraLor
        'Thus all non-essential threads should be closed first
        PluginContainer.Close()

        'Syntax Editor related
        SaveMacrosInINI()

        ' This is written only after plugins are closed and macros saved. An exception thrown
        ' outside a Try earlier in this handler means it is never written.
        INI_Speichern("Programm", "SuccessClosed", "True", INI_Pfad)

        'Plugin/Addin update
        If ExtensionToDelete.Count > 0 Then
            ' The script sleeps for one second, then ignores errors and deletes each listed file
            ' that exists. A listed path such as C:\x.dll becomes the line DeleteAFile("C:\x.dll"
            ' ).
            Dim vbsString As String = "WScript.Sleep 1000" & vbCrLf &
                "on error resume next" & vbCrLf
            For Each item As String In ExtensionToDelete
                vbsString = vbsString & "DeleteAFile(""" & item & """ )" & vbCrLf
            Next
            ' The script's own path is queued last, so it deletes itself after the extensions.
            ' VBScript accepts the Sub definition after these calls.
            vbsString = vbsString & "DeleteAFile(""" & System.IO.Path.Combine(DataPath, "ClearExtensions.vbs") & """ )" & vbCrLf
            vbsString = vbsString & "Sub DeleteAFile(filespec)" & vbCrLf &
    "Dim fso" & vbCrLf &
    "set fso = CreateObject(""Scripting.FileSystemObject"")" & vbCrLf &
    "If (fso.FileExists(filespec)) Then fso.DeleteFile(filespec)" & vbCrLf &
    "End Sub" & vbCrLf &
    "Function ScriptPath" & vbCrLf &
    "ScriptPath = Left(WScript.ScriptFullName, _" & vbCrLf &
    "Len(WScript.ScriptFullName) - Len(WScript.ScriptName))" & vbCrLf &
    "End Function"

            File.WriteAllText(System.IO.Path.Combine(DataPath, "ClearExtensions.vbs"), vbsString)
            'Start process
            System.Diagnostics.Process.Start(System.IO.Path.Combine(DataPath, "ClearExtensions.vbs"))
        End If
    End Sub

    Private Sub SaveFileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFileButton.Click
        If Not AktuelleForm.Editor Is Nothing Then
            Save(AktuelleForm)
        End If
    End Sub

    ''' <summary>
    ''' SaveAs defaults to the current form. With no form or no editor, it does nothing.
    ''' </summary>
    Private Sub SaveAs(Optional ByVal tab As DocumentDockableForm = Nothing)
        If tab Is Nothing Then tab = AktuelleForm
        If tab Is Nothing OrElse tab.Editor Is Nothing Then Exit Sub
        tab.SaveAs()
        Exit Sub
    End Sub

    ''' <summary>
    ''' SaveAsync saves before it returns, despite its name. The tab must be a DocumentDockableForm,
    ''' or the cast fails.
    ''' </summary>
    Public Sub Save(Optional ByVal tab As AdvancedDockableForm = Nothing)
        ' With no argument, the current form is used. If there is none, the call returns without
        ' saving.
        If tab Is Nothing Then
            If Not AktuelleForm Is Nothing Then
                tab = AktuelleForm
            End If
        End If
        If tab Is Nothing Then Exit Sub
        CType(tab, DocumentDockableForm).SaveAsync()
        Exit Sub
    End Sub

    Private Sub UndoButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndoButton.Click
        If Not Editor() Is Nothing Then
            UndoButton.Enabled = Editor.UndoRedo.CanUndo
            RedoButton.Enabled = Editor.UndoRedo.CanRedo
            Editor.UndoRedo.Undo()
        End If
    End Sub

    Private Sub RedoButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RedoButton.Click
        If Not Editor() Is Nothing Then
            UndoButton.Enabled = Editor.UndoRedo.CanUndo
            RedoButton.Enabled = Editor.UndoRedo.CanRedo
            Editor.UndoRedo.Redo()
        End If
    End Sub

    Private Sub PrintDialogMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintDialogMenuItem.Click
        ' Printing uses the editor's own PrintDocument, with the tab's text as the job name shown
        ' in the print queue.
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then
            Dim prnd As New PrintDialog()
            Dim prntdoc As Printing.PrintDocument = Editor.Printing.PrintDocument
            prntdoc.DocumentName = AktuellerTab.Text
            ' With OriginAtMargins False, drawing coordinates start at the printable area's corner
            ' rather than inside the page margins.
            prntdoc.OriginAtMargins = False 'Seitenränden abwarten
            prnd.Document = prntdoc
            If prnd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                prntdoc.Print()
            End If
        End If
    End Sub

    Private Sub PrintPreviewMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewMenuItem.Click

        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then
            Dim pprevd As New PrintPreviewDialog()
            pprevd.ShowIcon = False
            pprevd.Document = Editor().Printing.PrintDocument
            ' A file that exists on disk is named by its file name, e.g. "C:\web\index.html" gives
            ' "index.html". An unsaved document uses its tab text.
            If IO.File.Exists(AktuelleForm.Path) Then
                pprevd.Document.DocumentName = New IO.FileInfo(AktuelleForm.Path).Name
            Else
                pprevd.Document.DocumentName = AktuelleForm.TabText
            End If
            pprevd.ShowDialog()
        End If
    End Sub

    Private Sub SettingsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsMenuItem.Click
        Dim sett As New Settings
        sett.ShowDialog()
        ' ShowDialog does not dispose the form, so it is disposed here once the dialog closes.
        sett.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the encoding button's text from the form's chosen encoding. Any encoding not matched
    ''' here leaves the previous document's label in place.
    ''' </summary>
    Sub GetEncodingFromDockableForm(ByVal form As DocumentDockableForm)
        If form.ChoosedEncoding = DocumentDockableForm.TextEncoding.UTF8withoutBOM Then
            EncodingButton.Text = UTF8WithoutBOMToolStripMenuItem.Text
        ElseIf form.ChoosedEncoding = DocumentDockableForm.TextEncoding.ANSI Then
            EncodingButton.Text = AnsiToolStripMenuItem.Text
        ElseIf form.ChoosedEncoding = DocumentDockableForm.TextEncoding.UTF8 Then
            EncodingButton.Text = UTF8ToolStripMenuItem.Text
        End If
    End Sub


    Private Sub DockPanel_ActiveDocumentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DockPanel.ActiveDocumentChanged
        If Not AktuellerTab Is Nothing Then
            Me.Text = AktuellerTab.Text & " - CyraLor"
            ' The value is 1 only when documents exist and the current form has an editor.
            ' Otherwise the status bar is zeroed and the Save, Undo and Redo buttons are disabled.
            Dim tabisnotempty As Integer = If(DockPanel.DocumentsCount > 0 AndAlso Not AktuelleForm Is Nothing AndAlso Not AktuelleForm.Editor Is Nothing, 1, 0)
            If tabisnotempty = 1 Then
                GetSyntax(Nothing)
                GetEncodingFromDockableForm(AktuelleForm)

                If ActiveLivePreview.Visible = True Then
                    ActiveLivePreview.PreviewBrowser.AllowNavigation = True
                    ' A visible preview is refilled with the new document's text at once.
                    ActiveLivePreview.PreviewBrowser.DocumentText = Editor.Text
                End If
                Dim scintillapreview As ScintillaNET.Scintilla = DirectCast(DockPanel.ActiveDocument, DocumentDockableForm).Editor
                ' The Save button follows the document's unsaved-changes flag.
                SaveFileButton.Enabled = AktuelleForm.TextEdited
                GetEncodingFromDockableForm(CType(DockPanel.ActiveDocument, DocumentDockableForm))
                RefreshStatusbar(scintillapreview)
                Windows7Features.UpdateThumb(scintillapreview.Parent)
            Else
                LinesStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_Lines & " 0"
                CharactersStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_Chars & " 0"
                CurrentLineStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_CurrentLine & " 0"
                CurrentColumnStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_CurrentColumn & " 0"
                SaveFileButton.Enabled = False
                UndoButton.Enabled = False
                RedoButton.Enabled = False
            End If

            'LivePreview automatischer Restart
            If ActiveLivePreview.IsShown Then
                'Renaming windows does not work anymore
                If ActiveLivePreview.ActiveEngine = EngineLoad.Engine.Trident Then
                    ' For the Trident engine, the browser control is replaced by a new one docked
                    ' to fill the preview and brought to the front. The current document is then
                    ' flagged so its text counts as changed for the preview.
                    ActiveLivePreview.PreviewBrowser.Dispose()
                    ActiveLivePreview.PreviewBrowser = New WebBrowser With {.Dock = DockStyle.Fill}
                    ActiveLivePreview.Controls.Add(ActiveLivePreview.PreviewBrowser)
                    ActiveLivePreview.PreviewBrowser.BringToFront()
                End If
                If Not AktuelleForm Is Nothing Then AktuelleForm.TextModifiedForLivePreview = True
            End If
        Else
            LinesStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_Lines & " 0"
            CharactersStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_Chars & " 0"
            CurrentLineStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_CurrentLine & " 0"
            CurrentColumnStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_CurrentColumn & " 0"
            SaveFileButton.Enabled = False
            UndoButton.Enabled = False
            RedoButton.Enabled = False
            Me.Text = "CyraLor"
        End If
    End Sub

    <STAThread()> _
    Sub LivePreviewTimer_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs)
        ' Stopping the timer first makes it fire only once. The preview is then opened through its
        ' button and docked to the left.
        LivePreviewTimer.Stop()
        LivePreviewButton.PerformClick()
        ActiveLivePreview.DockState = DockState.DockLeft
    End Sub

    Private Sub AboutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMenuItem.Click
        About.ShowDialog()
    End Sub

    Private Sub CodeGalleryMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeGalleryMenuItem.Click
        CodeGallery.Show(DockPanel, DockState.Document)
    End Sub


    Private Sub MainFrm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Shortcuts are ignored while a macro is playing, and only combinations that include Ctrl
        ' are handled.
        If MacroIsPlaying = False Then
            Select Case e.Control
                Case True
                    Select Case e.KeyCode
                        Case Keys.K
                            If Not e.Shift = True Then
                                CompactViewMenuItem.PerformClick()
                            Else
                                SetCommentMenuItem.PerformClick()
                            End If
                        Case Keys.U
                            If e.Shift = True Then
                                RemoveCommentMenuItem.PerformClick()
                            End If
                        Case Keys.O
                            Dim newDockablePadForm As New DocumentDockableForm(DockPanel)
                            newDockablePadForm.OpenFile("")
                        Case Keys.Tab
                            If DockPanel.DocumentsCount > 0 Then
                                ' Ctrl+Tab moves to the next document and wraps at the end. With 3
                                ' documents and the current one at index 2, the index becomes 3
                                ' and then 0. A current form not found in the list gives -1 + 1 =
                                ' 0, the first document.
                                Dim currentfileindex As Integer = DockPanel.Documents.ToList.IndexOf(AktuelleForm) + 1
                                If currentfileindex >= DockPanel.Documents.Count Then currentfileindex = 0
                                DockPanel.Documents(currentfileindex).DockHandler.Activate()
                            End If
                        Case Keys.W
                            If DockPanel.DocumentsCount > 0 Then
                                Try
                                    If Not AktuelleForm.Editor Is Nothing Then
                                        If AktuelleForm.TextEdited = True Then
                                            ' An edited document is flagged before closing. Any
                                            ' exception while checking the editor still closes the
                                            ' tab through the catch.
                                            If Not AktuelleForm Is Nothing Then AktuelleForm.AskedToSaveBeforeClose = True
                                            AktuellerTab.Close()
                                        Else
                                            If Not AktuellerTab Is Nothing Then AktuellerTab.Close()
                                        End If
                                    Else
                                        If Not AktuellerTab Is Nothing Then AktuellerTab.Close()
                                    End If
                                Catch
                                    If Not AktuellerTab Is Nothing Then AktuellerTab.Close()
                                End Try
                            End If
                        Case Keys.N
                            If Not e.Shift = True Then
                                ' Ctrl+N opens an empty ".txt" document. Ctrl+Shift+N opens the
                                ' NewDocument dialog modally, whereas the menu item shows it
                                ' modelessly.
                                Dim newDockablePadForm As New DocumentDockableForm(DockPanel, My.Resources.MainFrm_NewFileDefaultTitle, ".txt", "", False, "", "")
                                newDockablePadForm.Show()
                            Else
                                NewDocument.ShowDialog()
                            End If
                        Case Keys.S
                            ' Ctrl+Shift+S goes to SaveAs and Ctrl+S to Save. Both require a
                            ' current form with an editor.
                            If e.Shift = True Then
                                If Not AktuelleForm Is Nothing AndAlso Not AktuelleForm.Editor Is Nothing Then
                                    SaveAs(AktuelleForm)
                                End If
                            Else
                                If Not AktuelleForm Is Nothing AndAlso Not AktuelleForm.Editor Is Nothing Then
                                    Save()
                                End If
                            End If
                    End Select
            End Select
        End If
    End Sub
    Private Sub LivePreviewMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LivePreviewMenuItem.Click
        ' The button is checked every time. A new LivePreview replaces ActiveLivePreview and docks
        ' at the bottom only when the current one is hidden.
        LivePreviewButton.Checked = True
        If ActiveLivePreview.Visible = False Then
            ActiveLivePreview = New LivePreview
            ActiveLivePreview.Show(DockPanel, DockState.DockBottom)
        End If
    End Sub


    Private Sub CloseWindowsToCurrentMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseWindowsToCurrentMenuItem.Click, CloseOthersContext.Click
        ' The documents are copied to a list first, because closing them while iterating
        ' DockPanel.Documents would change that collection during enumeration.
        Dim docstoclose As New List(Of WeifenLuo.WinFormsUI.Docking.IDockContent)
        For Each doc As WeifenLuo.WinFormsUI.Docking.IDockContent In DockPanel.Documents
            docstoclose.Add(doc)
        Next
        For Each item As Form In docstoclose
            ' The current document is recognized by its first child control being the same as
            ' AktuellerTab's. Every other document is closed.
            If Not CType(item, AdvancedDockableForm).Controls(0) Is AktuellerTab.Controls(0) Then item.Close()
        Next
    End Sub

    Private Sub NewFileMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewFileMenuItem.Click
        NewDocument.Show()
    End Sub

    Private Sub SitemapExplorerMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SitemapExplorerMenuItem.Click
        ' The sitemap explorer is shown inside the dock panel in its default dock state.
        SitemapExplorer.Show(DockPanel)
    End Sub

End Class
