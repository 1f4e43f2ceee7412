' Adds the main window's link checker, start-up session handling and the toolbar and menu
' commands. The link checker pulls anchor markup out of the active editor's text with GetHtmlLinks
' and cuts each match down to its href value. CheckLinks then probes every absolute URL with
' CheckURL and lists the failures in a new docked tab. On start-up, MainFrm_Shown can reopen the
' files listed in last.dat through LoadLastDat, and then a file named on the command line, opening
' a blank document only when neither happened. The remaining handlers act on the editor returned
' by Editor(), and nearly all of them do nothing when it returns Nothing.
Imports ScintillaNET
Imports System.IO
Imports AdvancedLib
Imports AdvancedLib.UI
Imports System.Drawing.Printing
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Collections.Generic
Imports Microsoft.WindowsAPICodePack.Shell
Imports WeifenLuo.WinFormsUI.Docking


Partial Public Class MainFrm
    Inherits System.Windows.Forms.Form

#Region "Check Links"

    Private Sub LinkcheckerMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkcheckerMenuItem.Click
        ' Invoke runs CheckLinks on the form's own thread and waits for it, so every URL request
        ' below runs on the UI thread before the handler returns.
        Me.Invoke(New _CheckLinks(AddressOf CheckLinks))
    End Sub

    ''' <summary>
    ''' The result tab is built up front but docked only when at least one URL failed. Otherwise
    ''' only a message box appears.
    ''' </summary>
    Public Sub CheckLinks()
        Try
            Dim Form As New DockContent
            Form.Text = My.Resources.MainFrm_CheckLinks_BrokenLinks
            Form.Icon = My.Resources.page_white_code
            Dim ListBox As New ListBox

            Form.Controls.Add(ListBox)
            ListBox.Dock = DockStyle.Fill

            ' Each entry here is a whole anchor match, tag and link text included, not yet just
            ' the URL.
            Dim html As List(Of String) = GetHtmlLinks(Editor.Text)

            If html.Count = 0 Then
                MessageBox.Show(My.Resources.MainFrm_CheckLinks_NoLinks, My.Resources.MainFrm_CheckLinks_Done, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            For i As Integer = 0 To html.Count - 1
                html(i) = html(i).Replace("<a href=""", Nothing)
                html(i) = html(i).Split(Chr(34))(0)
            Next

            ' Only http, https and ftp links are probed. Relative paths, anchors and mailto links
            ' are skipped and never reported.
            For i As Integer = 0 To html.Count - 1
                If html(i).StartsWith("http://") Or html(i).StartsWith("https://") Or html(i).StartsWith("ftp://") Then
                    If CheckURL(html(i)) = False Then ListBox.Items.Add(html(i))
                End If
            Next

            If ListBox.Items.Count = 0 Then
                MessageBox.Show(My.Resources.MainFrm_CheckLinks_Reachable, My.Resources.MainFrm_CheckLinks_Done, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(My.Resources.MainFrm_CheckLinks_NotReachable, My.Resources.MainFrm_CheckLinks_Done, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Form.Show(Me.DockPanel, DockState.Document)
            End If

        Catch ex As Exception
            ' Any exception in the steps above ends the check with this warning box. The result
            ' tab is then never shown.
            MessageBox.Show(My.Resources.MainFrm_CheckLinks_Done, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the full matched text of every anchor, not just the URL, and CheckLinks strips it
    ''' down afterwards. The pattern matches only anchors written exactly as &lt;a href="..."&gt;
    ''' with href as the sole attribute, lazily up to the first &lt;/a&gt;. Singleline lets an
    ''' anchor span several lines. No matches gives an empty list.
    ''' </summary>
    Public Function GetHtmlLinks(ByVal html As String) As List(Of String)
        Dim RegExpression As String = "<a href=""(.*?)"">(.*?)</a>", html2 As MatchCollection

        html2 = Regex.Matches(html, RegExpression, RegexOptions.Singleline)
        Dim urls As New List(Of String)

        For Each Match As Match In html2
            urls.Add(Match.Value)
        Next

        Return urls
    End Function

    ''' <summary>
    ''' Returns True only when a response arrives without an exception. For HTTP, a failure status
    ''' such as 404 makes GetResponse throw, so it counts as unreachable, as do malformed URLs and
    ''' network errors.
    ''' </summary>
    Public Function CheckURL(ByVal URL As String) As Boolean
        Try
            Dim objresponse As System.Net.WebResponse = Nothing
            Dim objrequest As System.Net.WebRequest = System.Net.WebRequest.Create(URL)
            objresponse = objrequest.GetResponse
            objresponse.Close()
            Return True
        Catch
            Return False
        End Try
    End Function

#End Region

#Region "Startup"
    ''' <summary>
    ''' Startup order matters: the taskbar thumbnail and update check come first, then Gecko, then
    ''' session restore, then the command-line file. The blank document is decided last from what
    ''' the earlier steps opened.
    ''' </summary>
    Private Sub MainFrm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        DockPanel.AllowDrop = True
        If UseTaskbarFunctions = True AndAlso IsWin7() = True AndAlso Not Editor() Is Nothing Then
            Windows7Features.UpdateThumb(CType(Editor.Parent, DockContent))
        End If
        UpdateController.checkForUpdatesAsync()

        ' A failure to initialise the Gecko engine is swallowed so the rest of start-up still
        ' runs.
        Try
            InitializeGecko()
        Catch ex As Exception
        End Try
        Dim OpenBlankDocument As Boolean = True
        If INI.INI_Abrufen("Programm", "ContinueSession", "True", INI_Pfad) = True AndAlso File.Exists(Path.Combine(DataPath, "last.dat")) = True Then
            ' LoadLastDat returns how many session lines it opened. The blank document at the end
            ' of this method is opened only when none were.
            OpenBlankDocument = LoadLastDat() <= 0
        End If

        ' Command() is the raw command-line text. It is used here as a single file path.
        If Not Command() Is "" Then

            Dim filePath As String
            ' Strips the surrounding quotes that a path containing spaces arrives with, e.g.
            ' "C:\My Docs\a.html" becomes C:\My Docs\a.html.
            If Command.StartsWith("""") And Command.EndsWith("""") = True Then
                filePath = Command.Substring(1, Command.Length - 2)
            Else
                filePath = Command()
            End If
            ' A command-line file suppresses the blank document whether or not OpenFile succeeds.
            OpenBlankDocument = False
            Dim VFormular3 As New DocumentDockableForm(DockPanel)
            If VFormular3.OpenFile(filePath) = False Then

            End If
        End If

        If OpenBlankDocument Then
            Dim frmNewFile As New DocumentDockableForm(DockPanel, My.Resources.MainFrm_NewFileDefaultTitle, ".txt", "")
            frmNewFile.Show()
        End If
    End Sub
    ''' <summary>
    ''' Handler for the recent-file menu items added by LoadLastDat. The item's caption is the full
    ''' path to reopen.
    ''' </summary>
    Private Sub RecentFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim VFormular2 As New DocumentDockableForm(DockPanel)
        VFormular2.OpenFile(CType(sender, MenuItem).Text)
    End Sub
    ''' <summary>
    ''' Reopens each path listed in last.dat and adds a File-menu entry for each, returning how many
    ''' non-empty lines it handled. The count rises even when OpenFile fails, so a session of
    ''' unreadable paths still stops the blank document in MainFrm_Shown. It returns 0 without
    ''' touching the menu when the file is missing or session continuation is off in the INI.
    ''' </summary>
    Public Function LoadLastDat() As Integer
        Dim count As Integer = 0
        If File.Exists(Path.Combine(DataPath, "last.dat")) = True AndAlso INI.INI_Abrufen("Programm", "ContinueSession", "True", INI_Pfad) = True Then
            ' Reads with the system default encoding unless a byte-order mark says otherwise.
            Dim r As New StreamReader(Path.Combine(DataPath, "last.dat"), System.Text.Encoding.Default, True)

            Dim dat As String = r.ReadToEnd

            If dat.Length > 0 Then
                ' One separator divides the existing File items from the session entries, added
                ' only when the file has content.
                FileMenuItem.MenuItems.Add("-")
            End If

            ' After this split, pieces after the first can start with the line feed of a CRLF
            ' pair. The next step removes it so the path and menu caption are clean.
            For Each line As String In dat.Split(vbCrLf)
                If line = "" = False Then
                    If line.StartsWith(vbLf) = True Then
                        line = line.Remove(0, 1)
                    End If
                    Dim item As New MenuItem(line)
                    AddHandler item.Click, AddressOf RecentFiles_Click
                    FileMenuItem.MenuItems.Add(item)

                    Dim VFormular2 As New DocumentDockableForm(DockPanel)
                    VFormular2.OpenFile(line)
                    count += 1
                    ' Sets the program icon as the taskbar preview image for AktuelleForm. Any
                    ' failure, such as on a system without taskbar thumbnails, is ignored so the
                    ' remaining lines still load.
                    Try
                        Dim Thumbnail As AdvancedTabbedThumbnail = TaskbarManager.Instance.TabbedThumbnail.GetThumbnailPreview(AktuelleForm.Handle)
                        Thumbnail.Form = AktuelleForm
                        If Not Thumbnail Is Nothing Then
                            Dim bmp As Bitmap = Icon.FromHandle((My.Resources.icon.GetHicon)).ToBitmap
                            Thumbnail.SetImage(bmp)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next
            r.Dispose()
        End If

        Return count
    End Function
#End Region

#Region "Toolstrip / Menüleiste"

    Private Sub ExtensionManagerMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtensionManagerMenuItem.Click
        ExtensionManager.ShowDialog()
    End Sub
    Private Sub UpdatesMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdatesMenuItem.Click
        UpdateController.updateInteractive()
    End Sub

    Private Sub ColorpickerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorpickerButton.Click
        Dim ColorDialog As New Colorpicker(ColorpickerButton.BackColor)
        If ColorDialog.ShowDialog = DialogResult.OK Then
            ColorpickerButton.BackColor = ColorDialog.SelectedColor
            ' ToArgb packs alpha into the top byte, so for an opaque colour Hex yields eight
            ' digits and the first two (alpha) are dropped. For example, pure red gives FFFF0000,
            ' then FF0000, then #FF0000.
            Hexcode = "#" & Hex(ColorDialog.SelectedColor.ToArgb).Remove(0, 2)

            HexColorEnter.Text = Hexcode
            hex2.Text = Hexcode & " " & My.Resources.MainFrm_Colorpicker_Copy

            With ColorDialog.SelectedColor
                ' RGB2 and Hexcode hold the strings that the RGB and hex2 menu items copy to the
                ' clipboard.
                RGB2 = .R & ", " & .G & ", " & .B
            End With
            RGB.Text = RGB2 & " " & My.Resources.MainFrm_Colorpicker_Copy

        End If
        ColorDialog.Dispose()
    End Sub
    Private Sub ColorpickerButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColorpickerButton.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The menu is positioned relative to NonClientToolStrip, so the screen cursor is
            ' shifted by the form's location and the strip height. With the cursor at (500,300),
            ' the form at (100,50) and a 30-pixel strip, the point is (400,220).
            FarbGen_ContextMenu.Show(NonClientToolStrip, New Point(Cursor.Position.X - Location.X, Cursor.Position.Y - Location.Y - NonClientToolStrip.Height))
        End If
    End Sub
    Private Sub RGB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RGB.Click
        My.Computer.Clipboard.SetText(RGB2)
    End Sub
    Private Sub Hex2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hex2.Click
        My.Computer.Clipboard.SetText(Hexcode)
    End Sub

    ''' <summary>
    ''' An unchecked button creates a fresh LivePreview docked at the bottom. A checked button
    ''' closes the current one, and its checked state is not reset in this handler.
    ''' </summary>
    Private Sub LivePreviewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LivePreviewButton.Click
        If LivePreviewButton.Checked = False Then
            ActiveLivePreview = New LivePreview
            ActiveLivePreview.Show(Me.DockPanel, DockState.DockBottom)
            LivePreviewButton.Checked = True
        Else
            ActiveLivePreview.Close()
        End If
    End Sub

    Private Sub TopMostButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopMostButton.Click
        If TopMostButton.Checked = False Then
            TopMostButton.Checked = True
            Me.TopMost = True
        Else
            TopMostButton.Checked = False
            Me.TopMost = False
        End If
    End Sub
    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        PrintDialogMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Hides or shows the toolbar and status bar together. On Windows 7 with Aero, the glass frame
    ''' is extended into the client area by the toolbar height when the toolbar shows, and reset to
    ''' zero when it hides.
    ''' </summary>
    Private Sub CompactViewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompactViewMenuItem.Click
        If CompactViewMenuItem.Checked = True Then
            NonClientToolStrip.Show()
            StatusStrip1.Show()
            CompactViewMenuItem.Checked = False
            If IsWin7() AndAlso Glass.IsAeroEnabled = True Then
                Dim MainFrmGlass As New Glass
                MainFrmGlass.ar(Me, NonClientToolStrip.Height, 0, 0, 0)
            End If
        Else
            NonClientToolStrip.Hide()
            StatusStrip1.Hide()
            CompactViewMenuItem.Checked = True
            If IsWin7() AndAlso Glass.IsAeroEnabled = True Then
                Dim MainFrmGlass As New Glass
                MainFrmGlass.ar(Me, 0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Assigning Text moves the caret to the start, so it is put back at the end to allow typing to
    ''' continue.
    ''' </summary>
    Private Sub HexColorEnter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HexColorEnter.TextChanged
        HexColorEnter.Text = HexColorEnter.Text.ToUpper
        HexColorEnter.SelectionStart = HexColorEnter.Text.Length

        Dim HexcodeRGB As String = HexColorEnter.Text
        HexcodeRGB = HexcodeRGB.Replace("#", "")
        ' Each two-character slice is read as hex, and Val gives 0 for a missing slice. Input
        ' #FF8000 gives r=255, b=128, g=0, so the colour built below is FromArgb(255, 255, 128,
        ' 0). A short input such as F0 gives 240, 0, 0.
        Dim r As String = Val("&H" & Mid(HexcodeRGB, 1, 2))
        Dim b As String = Val("&H" & Mid(HexcodeRGB, 3, 2))
        Dim g As String = Val("&H" & Mid(HexcodeRGB, 5, 2))

        ' The slices are passed in the order r, b, g, so the second pair fills the green channel
        ' and the third fills blue.
        ColorpickerButton.BackColor = Color.FromArgb(255, r, b, g)
        Hexcode = "#" & HexcodeRGB
        hex2.Text = Hexcode & " " & My.Resources.MainFrm_Colorpicker_Copy

        ' RGB2 lists the numbers in the same r, b, g order used for the colour above.
        RGB2 = r & ", " & b & ", " & g
        RGB.Text = RGB2 & " " & My.Resources.MainFrm_Colorpicker_Copy

    End Sub

    Private Sub ClipboardwatcherMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClipboardwatcherMenuItem.Click
        ClipboardWatcherform.Show(Me.DockPanel, DockState.DockRightAutoHide)
    End Sub

    Private Sub FeedbackMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedbackMenuItem.Click
        Report.Show()
    End Sub

    Private Sub FireBugMenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FireBugMenuitem.Click
        FirebugButton.PerformClick()
    End Sub
    Private Sub FTPClientMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTPClientMenuItem.Click
        FTPClient.Show(Me.DockPanel, DockState.Document)
    End Sub

    Private Sub IntelliSenseMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntelliSenseMenuItem.Click
        ' Flips the checkmark and stores it in the INI as True or False, so the setting persists
        ' across sessions.
        IntelliSenseMenuItem.Checked = Not IntelliSenseMenuItem.Checked
        INI.INI_Speichern("IntelliSense", "Active", IntelliSenseMenuItem.Checked.ToString, INI_Pfad)
    End Sub

    Private Sub FindButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindButton.Click
        If Not Editor() Is Nothing Then Editor.FindReplace.ShowFind()
    End Sub

    Private Sub FirebugButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirebugButton.Click
        ' Without Gecko, the user is only offered the download, and no preview is opened. The
        ' download dialog is shown modally before Download is called on it.
        If GeckoInstalled = False Then
            If MessageBox.Show(My.Resources.MainFrm_Download_GeckoFX_Text, My.Resources.MainFrm_Download_GeckoFX_Caption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                Dim frmEngineLoad As New EngineLoad
                frmEngineLoad.ShowDialog()
                frmEngineLoad.Download(EngineLoad.Engine.GeckoFX)
            End If
        Else
            FireBugMenuitem.Checked = True
            ' A visible preview is closed and disposed first so that only one bottom preview
            ' remains, and a new LivePreview is then created with Firebug enabled.
            If ActiveLivePreview.Visible = True Then
                ActiveLivePreview.Close()
                ActiveLivePreview.Dispose()
                ActiveLivePreview = New LivePreview
            End If

            ActiveLivePreview = New LivePreview
            ActiveLivePreview.UseFirebug = True
            ActiveLivePreview.Text = "Firebug"
            ActiveLivePreview.TabText = "Firebug"
            FireBugMenuitem.Checked = True
            ActiveLivePreview.Show(DockPanel, DockState.DockBottom)
        End If
    End Sub

    Private Sub PasteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteButton.Click
        If Not Editor() Is Nothing Then Editor.Clipboard.Paste()
    End Sub

    Private Sub CutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutButton.Click
        If Not Editor() Is Nothing Then Editor.Clipboard.Cut()
    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        If Not Editor() Is Nothing Then Editor.Clipboard.Copy()
    End Sub

    Private Sub RenameMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameMenuItem.Click
        If Not Editor() Is Nothing Then
            Dim fi As New FileInfo(CType(DockPanel.ActiveDocument, DocumentDockableForm).Path)
            ' The new name comes from an input box prefilled with the current file name, and the
            ' file stays in the same directory. Appending an empty string turns a Nothing result
            ' into an empty name rather than passing Nothing to Path.Combine.
            Dim newpath As String = Path.Combine(fi.Directory.FullName, AdvancedInputBox.Show("Bitte geben sie den neuen Namen der Datei an", "Datei umbenennen", Me.Icon, fi.Name) & "")
            Rename(CType(DockPanel.ActiveDocument, DocumentDockableForm).Path, newpath)
            ' The document now stands for the renamed file.
            CType(DockPanel.ActiveDocument, DocumentDockableForm).Path = newpath
        End If
    End Sub

    Private Sub OpenFileMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileMenuItem.Click
        Dim VFormular As New DocumentDockableForm(DockPanel)
        VFormular.OpenFile("")
    End Sub

    Private Sub SaveFileMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFileMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Save(Nothing)
    End Sub

    Private Sub SaveAsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then
            SaveAs(Nothing)
        ElseIf DockPanel.DocumentsCount > 0 And Not OldForm Is Nothing Then
            SaveAs(OldForm)
        End If
    End Sub

    Private Sub SaveAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then
            ' Walks the dock panel's child control tree (second child, then its first child) to
            ' find the open document forms. This depends on how DockPanel lays out its controls,
            ' and every AdvancedDockableForm found there is saved.
            For Each DocumentControl As Control In DockPanel.Controls(1).Controls(0).Controls
                If TypeOf DocumentControl Is AdvancedDockableForm Then Save(CType(DocumentControl, AdvancedDockableForm))
            Next
        End If
    End Sub

    Private Sub CloseDocumentMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseDocumentMenuItem.Click
        If Not Editor() Is Nothing Then CType(Editor.Parent, AdvancedDockableForm).Close()
    End Sub

    Private Sub CloseWindowsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseWindowsMenuItem.Click, CloseAll.Click
        If DockPanel.DocumentsCount > 0 Then
            ' Documents are copied into a separate list first because closing a document removes
            ' it from DockPanel.Documents, which would break a direct enumeration.
            Dim Documents As New List(Of IDockContent)
            For Each Document As IDockContent In DockPanel.Documents
                Documents.Add(Document)
            Next
            For Each Document As IDockContent In Documents
                CType(Document, AdvancedDockableForm).Close()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The menu commands below require at least one open document and an active editor, then
    ''' forward to the editor's undo, clipboard or selection API.
    ''' </summary>
    Private Sub UndoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.UndoRedo.Undo()
    End Sub

    Private Sub RedoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.UndoRedo.Redo()
    End Sub

    Private Sub CutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Clipboard.Cut()
    End Sub

    Private Sub CopyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Clipboard.Copy()
    End Sub

    Private Sub PasteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Clipboard.Paste()
    End Sub

    Private Sub MarkAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkAllMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Selection.SelectAll()
    End Sub

    Private Sub UnselectMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnselectMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Selection.Clear()
    End Sub

    Private Sub EditorUndoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorUndoMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.UndoRedo.Undo()
    End Sub

    Private Sub EditorRedoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorRedoMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.UndoRedo.Redo()
    End Sub

    Private Sub EditorCutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorCutMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Clipboard.Cut()
    End Sub

    Private Sub EditorCopyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorCopyMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Clipboard.Copy()
    End Sub

    Private Sub EditorPasteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorPasteMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Clipboard.Paste()
    End Sub

    Private Sub EditorDeleteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorDeleteMenuItem.Click
        ' Deletes the selection by rebuilding the whole text. For example, "abcdef" with the
        ' selection starting at 2 and length 3 becomes "abf", and with no selection (length 0) the
        ' text is unchanged.
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Text = Editor.Text.Remove(Editor.Selection.Start, Editor.Selection.Length)
    End Sub

    Private Sub EditorMarkMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorMarkMenuItem.Click
        If DockPanel.DocumentsCount > 0 And Not Editor() Is Nothing Then Editor.Selection.SelectAll()
    End Sub

    Private Sub InchMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InchMenuItem.Click
        ' Each of these items inserts a named HTML character entity at the caret, for example
        ' &quot; for a double quote.
        If Not Editor() Is Nothing Then Editor.InsertText("&quot;")
    End Sub

    Private Sub AndMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AndMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&amp;")
    End Sub

    Private Sub LessThanMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LessThanMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&lt;")
    End Sub

    Private Sub MoreThanMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoreThanMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&gt;")
    End Sub

    Private Sub LessThanEqualMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LessThanEqualMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&le;")
    End Sub

    Private Sub MoreThanEqualMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoreThanEqualMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&ge;")
    End Sub

    Private Sub ParagraphMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParagraphMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&sect;")
    End Sub

    Private Sub QuotationMark1MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuotationMark1MenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&raquo;")
    End Sub

    Private Sub QuotationMark2MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuotationMark2MenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&laquo;")
    End Sub

    Private Sub EuroMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EuroMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&euro;")
    End Sub

    Private Sub CopyrightMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyrightMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&copy;")
    End Sub

    Private Sub RegisteredMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisteredMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&reg;")
    End Sub

    Private Sub TradeMarkMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TradeMarkMenuItem.Click
        If Not Editor() Is Nothing Then Editor.InsertText("&trade;")
    End Sub

    Private Sub HTMLTagsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HTMLTagsButton.Click
        ' Opens the tag menu at a fixed x of 400, just below the toolbar.
        Inserter.Show(NonClientToolStrip, New Point(400, NonClientToolStrip.Height))
    End Sub

    Private Sub HyperlinkMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HyperlinkMenuItem.Click
        If Not Editor() Is Nothing Then
            ' Asks for the URL first, then the link text, and inserts both unescaped. The result
            ' <a href="URL">text</a> has exactly the shape GetHtmlLinks matches, so the link
            ' checker will find it.
            Editor.InsertText("<a href=""" & AdvancedInputBox.Show("URL", My.Resources.MainFrm_HyperlinkMenuItem_InsertUrl, Me.Icon, "") & """>" & AdvancedInputBox.Show(My.Resources.MainFrm_HyperlinkMenuItem_LinkText_Message, My.Resources.MainFrm_HyperlinkMenuItem_LinkText_Title, Me.Icon, "") & "</a>")
        End If
    End Sub

    Private Sub EmailLinkMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailLinkMenuItem.Click
        If Not Editor() Is Nothing Then
            ' The address is prefixed with mailto:, so the link checker skips these links.
            Editor.InsertText("<a href=""mailto:" & AdvancedInputBox.Show(My.Resources.MainFrm_EmailLinkMenuItem_InsertEmail_Message, My.Resources.MainFrm_EmailLinkMenuItem_InsertEmail_Title, Me.Icon, "") & """>" & AdvancedInputBox.Show(My.Resources.MainFrm_EmailLinkMenuItem_EmailText_Message, My.Resources.MainFrm_EmailLinkMenuItem_EmailText_Title, Me.Icon, "") & "</a>")
        End If
    End Sub

    Private Sub AnchorMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnchorMenuItem.Click
        If Not Editor() Is Nothing Then
            ' Anchors use name instead of href, so GetHtmlLinks does not match them.
            Editor.InsertText("<a name=""" & AdvancedInputBox.Show(My.Resources.MainFrm_AnchorMenuItem_Name_Message, My.Resources.MainFrm_AnchorMenuItem_Name_Title, Me.Icon, "") & """>" & AdvancedInputBox.Show(My.Resources.MainFrm_AnchorMenuItem_Text_Message, My.Resources.MainFrm_AnchorMenuItem_Text_Title, Me.Icon, "") & "</a>")
        End If
    End Sub

#End Region

End Class
