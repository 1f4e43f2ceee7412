' Provides one editor tab that holds a main Scintilla editor and a narrow preview editor kept in
' step with it. A file is opened from a dialog, a given path or a drag-drop, and read as UTF-8.
' LoadTab then builds both editors, wires their events and shows the form on the dock panel's
' thread. OnShown adds the editors to the form, and Show applies the matching lexer. Inserts and
' deletes in the main editor are copied into the preview, and markers flag the changed lines until
' EditorSaved turns them into saved-line markers. Saving writes a local file in the chosen
' encoding, asks for a file name, or uploads an online document over FTP. Many members read and
' write state on MainFrm, such as the save button, status bar, lexer list, jump list and OldForm.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports ScintillaNET
Imports WeifenLuo.WinFormsUI

Public Class DocumentDockableForm
    Inherits AdvancedDockableForm
#Region "Base things"
    ''' <summary>
    ''' Both constructors subscribe Editor_FinishedLoading to this event; that handler resizes the
    ''' line-number margin and turns every marker 0 into marker 1.
    ''' </summary>
    Public Event EditorFinishedLoading(ByVal sender As Scintilla, ByVal Parent As DocumentDockableForm)
    ''' <summary>
    ''' Raised by Save and SaveAs once the text has been written or uploaded; Editor_Saved handles
    ''' it by converting changed-line markers and clearing TextEdited.
    ''' </summary>
    Public Event EditorSaved(ByVal sender As Scintilla, ByVal Parent As DocumentDockableForm)

    ''' <summary>
    ''' Saving starts out as UTF-8 with no byte order mark; only the ChoosedEncoding setter changes
    ''' this.
    ''' </summary>
    Private ChoosedEncodingValue As TextEncoding = TextEncoding.UTF8withoutBOM

    ''' <summary>
    ''' Each value is turned into a System.Text.Encoding by GetChoosedEncoding when the file is
    ''' written.
    ''' </summary>
    Public Enum TextEncoding
        ANSI
        UTF8
        UTF8withoutBOM
    End Enum


    ''' <summary>
    ''' Changing the encoding counts as an edit: it enables the save button and marks the tab
    ''' edited, so the next Save rewrites the file in the new encoding even when the text is
    ''' unchanged.
    ''' </summary>
    Public Property ChoosedEncoding() As TextEncoding
        Get
            Return ChoosedEncodingValue
        End Get
        Set(ByVal value As TextEncoding)
            ChoosedEncodingValue = value
            MainFrm.SaveFileButton.Enabled = True
            TextEdited = True
        End Set
    End Property


    ''' <summary>
    ''' ANSI maps to code page 1252. UTF8 maps to Encoding.UTF8, which makes a StreamWriter write a
    ''' byte order mark. UTF8withoutBOM, and any other value, map to UTF8Encoding(False), which
    ''' writes none.
    ''' </summary>
    Private Function GetChoosedEncoding(ByVal encoding As TextEncoding) As System.Text.Encoding
        Select Case encoding
            Case TextEncoding.ANSI
                Return System.Text.Encoding.GetEncoding(1252)
            Case TextEncoding.UTF8
                Return System.Text.Encoding.UTF8
            Case TextEncoding.UTF8withoutBOM
                Return New System.Text.UTF8Encoding(False)
            Case Else
                Return New System.Text.UTF8Encoding(False)
        End Select
    End Function

    ''' <summary>
    ''' The dock panel that shows this tab; its thread is the target of every Invoke in this class.
    ''' </summary>
    Private ReadOnly _parent As Docking.DockPanel
    Private EditorTextLoaded As Integer = 0
    ''' <summary>
    ''' How many lines above and below the preview caret get the highlight band. It is half the main
    ''' editor's visible line count, recomputed on resize and scroll; 10 applies until the first of
    ''' those.
    ''' </summary>
    Private LinesToHighlightNumber As Integer = 10
    ''' <summary>
    ''' The extension handed to LoadTab, with its leading dot as FileInfo.Extension gives it (e.g.
    ''' ".html"). Show looks for it in each lexer's extension list.
    ''' </summary>
    Private ExtensionInternal As String

    ''' <summary>
    ''' Returns at once: a new thread hands OpenFile to the dock panel's thread, where its dialog
    ''' and the tab's controls belong.
    ''' </summary>
    Public Sub OpenFileAsync(Optional ByVal Path As String = "")
        ' Invoke blocks the new thread until OpenFile has finished on the panel's thread, and the
        ' Boolean it returns is dropped.
        Dim MultithreadingThread = New Thread(Sub() _parent.Invoke(New Func(Of String, Boolean)(AddressOf OpenFile), Path))
        MultithreadingThread.Start()
    End Sub

    ''' <summary>
    ''' With a non-blank path the dialog is skipped and the path is treated as confirmed; otherwise
    ''' a multiselect dialog is shown. Every file after the first opens in a form of its own. The
    ''' first loads into this form, unless a tab already shows it, in which case that tab is
    ''' activated and False returned. A cancelled dialog returns True and leaves this form unshown.
    ''' A missing file disposes this form and returns False.
    ''' </summary>
    Public Function OpenFile(Optional ByVal Path As String = "") As Boolean
        Dim fd As New OpenFileDialog
        fd.Multiselect = True
        Dim DialogResult As DialogResult = DialogResult.Cancel
        ' Setting FileName on a dialog that is never shown makes FileNames hold just that path, so
        ' the code below treats both routes the same way.
        If Path IsNot Nothing AndAlso Path.Trim.Length > 0 Then
            DialogResult = DialogResult.OK
            fd.FileName = Path
        Else
            DialogResult = fd.ShowDialog()
        End If
        ' Indices 1 and up each go to a new form whose OpenFile gets a path and so shows no
        ' dialog. For example, with three files selected, two new forms take files two and three,
        ' and this form keeps the first.
        If fd.FileNames.Length > 1 Then
            For i As Integer = 1 To fd.FileNames.Length - 1
                With New DocumentDockableForm(_parent)
                    .OpenFile(fd.FileNames(i))
                End With
            Next
        End If


        ' A dialog cancelled without a selection leaves FileNames empty, which lands in the Else
        ' branch.
        If Not fd.FileNames.Length = 0 Then
            Dim filepath As String = fd.FileNames(0)
            ' A file counts as open already when a tab has the same local path, or is an online
            ' tab with the same remote path. This form is then neither shown nor disposed.
            Dim OpenedFiles = _parent.Documents.Where(Function(item As Docking.IDockContent) TypeOf item Is DocumentDockableForm).Cast(Of DocumentDockableForm).ToList
            For Each FilesOpened As DocumentDockableForm In OpenedFiles
                If FilesOpened.Path = filepath Or (FilesOpened.OnlinePath <> "" And FilesOpened.OnlinePath = filepath) Then
                    FilesOpened.Activate()
                    FilesOpened.Focus()
                    Return False
                End If
            Next
            ' Loading needs both a confirmed choice and an existing file; any other case disposes
            ' this form.
            If DialogResult = DialogResult.OK AndAlso IO.File.Exists(filepath) Then
                Try
                    ' The True argument lets StreamReader switch encoding when the file starts
                    ' with a byte order mark; without one the file is read as UTF-8.
                    ' ChoosedEncoding keeps its default whatever was detected.
                    Dim reader As New StreamReader(filepath, GetChoosedEncoding(TextEncoding.UTF8withoutBOM), True)
                    Dim content As String = reader.ReadToEnd
                    reader.Dispose()
                    ' Remove(0, 9) drops "#CyraLor" and the carriage return after it, and passes the
                    ' rest to DecryptString, together with the password typed into the input box.
                    If content.StartsWith("#CyraLor") Then
                            content = ShareDocument.DecryptString(content.Remove(0, 9), AdvancedLib.UI.AdvancedInputBox.Show(My.Resources.MainFrm_OpenFile_EnterPasswordMessage, My.Resources.MainFrm_OpenFile_EnterPasswordTitle, Me.Icon, My.Resources.MainFrm_OpenFile_EnterPasswordDefault))
                    End If
                    ' The file name becomes the title and the extension picks the lexer. The full
                    ' path goes through the Path setter, which puts it in the window text and
                    ' tooltip; the document is local, so it has no online path.
                    LoadTab(My.Computer.FileSystem.GetName(filepath), My.Computer.FileSystem.GetFileInfo(filepath).Extension, content, False, "", filepath)
                    ' Show has to follow LoadTab, because it uses the Editor and ExtensionInternal
                    ' that LoadTab sets.
                    Show()
                    ' The jump-list entry passes the path in quotes so a path with spaces reaches
                    ' the program as one argument. Any jump-list error is ignored.
                    If MainFrm.UseTaskbarFunctions And MainFrm.IsWin7 Then
                        Try
                            Dim jmplink As New JumpListLink(Application.ExecutablePath, filepath)
                            jmplink.Arguments = """" & filepath & """"
                            MainFrm.RecentFiles.AddJumpListItems(jmplink)
                            MainFrm.jmplist.ClearAllUserTasks()
                            MainFrm.jmplist.Refresh()
                        Catch
                        End Try
                    End If
                    ' This clears the flag on MainFrm.AktuelleForm, not on Me. Any exception while
                    ' reading or loading is swallowed, and OpenFile still returns True.
                    MainFrm.AktuelleForm.TextEdited = False
                Catch ex As Exception
                End Try
            Else
                Me.Dispose()
                Return False
            End If
        Else
            Return True

        End If
        Return True
    End Function
    ''' <summary>
    ''' Uses the main frame's dock panel. Like the Parent-only constructor, it builds no editors;
    ''' OpenFile's call to LoadTab does that.
    ''' </summary>
    Public Sub New()
        MyClass.New(PluginContainer.MainFrm.DockPanel)
    End Sub
    ''' <summary>
    ''' Only stores the panel and hooks the two events, so Editor and PreviewEditor remain Nothing
    ''' until LoadTab runs.
    ''' </summary>
    Public Sub New(ByVal Parent As Docking.DockPanel)
        _parent = Parent
        AddHandler EditorFinishedLoading, AddressOf Editor_FinishedLoading
        AddHandler EditorSaved, AddressOf Editor_Saved
    End Sub
#End Region
#Region "Styles"
    ''' <summary>
    ''' LoadTab uses this delegate to hand the base Show call to the dock panel's thread.
    ''' </summary>
    Private Delegate Sub ShowForm()
    Private Delegate Sub ShowEditor(ByVal frm As Scintilla)

    ''' <summary>
    ''' Some settings are shared, and the rest branch on whether the target is Editor. The main
    ''' editor gets the context menu, the line-number margin and a marker margin. The preview gets
    ''' no popup, margins or scrollbars, a zoom of -9 and an invisible caret, and marker 0 fills the
    ''' whole line. Both get the text and then an empty undo buffer.
    ''' </summary>
    Private Sub SetupScintilla(ByVal ScintillaEditor As Scintilla, ByVal Text As String)
        With ScintillaEditor
            .BackColor = Drawing.Color.FromArgb(248, 248, 248)
            .ForeColor = Drawing.Color.FromArgb(70, 70, 70)
            .Scrolling.ScrollBars = Windows.Forms.ScrollBars.Both
            .Scrolling.SetScrollWidthTracking(True)
            .AllowDrop = True
            ' The identity test needs Editor assigned before this call; LoadTab assigns both
            ' editors before it sets up either one.
            If ScintillaEditor Is Editor Then
                .ContextMenu = MainFrm.Editor_Contextmenu
            Else
                .NativeInterface.UsePopUp(False)
            End If
            .AppendText(Text)
            ' Emptying the undo buffer right after appending means Undo can't remove the loaded
            ' text.
            .UndoRedo.EmptyUndoBuffer()
            .BorderStyle = Windows.Forms.BorderStyle.None
            If ScintillaEditor Is Editor Then
                ' Width is digit count times 10, plus zoom times 2.5, plus 10. For example, 250
                ' lines at zoom 0 give 3*10 + 0 + 10 = 40 pixels. The same formula is used again
                ' on focus, on edit and on finished loading.
                .Margins(0).Width = (.Lines.Count.ToString.Length * 10 + (.Zoom * 2.5) + 10)
                .Margins(1).Width = 5
                .Margins(1).IsMarkerMargin = True
                .Margins(1).IsFoldMargin = False
                .Indentation.ShowGuides = True
            Else
                .Margins(0).Width = 0
                .Margins(1).Width = 0
                .Scrolling.ScrollBars = Windows.Forms.ScrollBars.None
                ' A zoom of -9 shrinks the preview's text by nine points, so it shows the file as
                ' a small overview.
                .Zoom = -9
                .Caret.HighlightCurrentLine = True
                .Caret.CurrentLineBackgroundColor = Drawing.Color.FromArgb(255, 232, 232, 255)
                ' In the preview, marker 0 is a background fill, so the lines that
                ' PreviewEditor_SelectionChanged marks show as a tinted band.
                Dim previewMarker As Marker = ScintillaEditor.Markers.Item(0)
                previewMarker.Symbol = MarkerSymbol.Background
                previewMarker.BackColor = Drawing.Color.FromArgb(255, 232, 232, 255)
                .Caret.Style = CaretStyle.Invisible
            End If
            .Indentation.BackspaceUnindents = True
            If MainFrm.Linewrap Then
                .LineWrapping.Mode = LineWrappingMode.Word
            End If
            If MainFrm.Whitespace Then
                .Whitespace.Mode = WhitespaceMode.VisibleAlways
            End If
            ' Frees Ctrl+M, which Editor_KeyDown uses to add the next match of the selection as an
            ' extra selection.
            .Commands.RemoveBinding(Keys.M, Keys.Control, BindableCommand.DropMarkerDrop)
            ' No stop characters for now; SetEditor sets a space as the stop character when
            ' IntelliSense is on.
            .AutoComplete.StopCharacters = ""
        End With
    End Sub
    ''' <summary>
    ''' Builds both editors, sets the tab's properties, wires every event and shows the form, in
    ''' that order. The preview is docked to the right at 120 pixels. The editors become child
    ''' controls only in OnShown.
    ''' </summary>
    Private Sub LoadTab(ByVal Titel As String, ByVal Extension As String, ByVal Text As String, Optional ByVal IsOnline As Boolean = False, Optional ByVal OnlinePath As String = "", Optional ByVal filePath As String = "")

        Editor = New Scintilla
        PreviewEditor = New Scintilla
        SetupScintilla(Editor, Text)
        Editor.Dock = DockStyle.Fill
        PreviewEditor.Dock = DockStyle.Right
        PreviewEditor.Width = 120
        PreviewEditor.BringToFront()
        SetupScintilla(PreviewEditor, Text)
        With Me
            .Icon = My.Resources.page_white_code
            .AllowDrop = True
            .Text = Titel

            .TabText = Titel
            .TabPageContextMenu = MainFrm.TabContext
            .AllowEndUserDocking = True
            .IsOnline = IsOnline
            .OnlinePath = OnlinePath
            ' A non-empty path replaces the window text and tab text set just above with the full
            ' path and the file name.
            .Path = filePath
            ' Clearing the flag also disables the main save button through the TextEdited setter.
            .TextEdited = False
        End With
        ' A Double is assigned to an Integer here, so VB rounds half to even: 35 visible lines
        ' give 17.5, which becomes 18, and 33 give 16.5, which becomes 16.
        AddHandler Editor.SizeChanged, Sub()
                                           LinesToHighlightNumber = Editor.Lines.VisibleCount / 2
                                       End Sub
        AddHandler Editor.MouseWheel, AddressOf Editor_Scroll
        AddHandler Editor.Scroll, AddressOf Editor_Scroll
        AddHandler PreviewEditor.SelectionChanged, AddressOf PreviewEditor_SelectionChanged

        ' DocumentChange drives the one-time setup in Editor_TextChanged, which wires the insert
        ' and delete handlers that mirror edits into the preview.
        AddHandler Editor.DocumentChange, AddressOf Editor_TextChanged
        AddHandler Editor.GotFocus, AddressOf Editor_GotFocus
        ' When the form itself loses focus, the handler stores it in MainFrm.OldForm.
        AddHandler MyClass.LostFocus, AddressOf DocumentDockableForm_LostFocus

        AddHandler Editor.DragDrop, AddressOf Editor_DragDrop
        AddHandler Editor.DragEnter, AddressOf Editor_DragEnter

        AddHandler Editor.SelectionChanged, AddressOf Editor_SelectionChanged

        AddHandler Editor.KeyPress, AddressOf Editor_KeyPress
        AddHandler Editor.KeyUp, AddressOf Editor_KeyUp

        AddHandler Editor.MouseClick, AddressOf Editor_MouseClick
        AddHandler Editor.Click, AddressOf Editor_Click

        AddHandler Me.DockStateChanged, AddressOf DocumentDockableForm_DockStateChanged
        AddHandler Editor.TextDeleted, AddressOf Editor_TextDeleted
        AddHandler Editor.KeyDown, AddressOf Editor_KeyDown
        ' KeyDown has two handlers: Editor_KeyDown for Ctrl shortcuts and SpecialLexerFunctions
        ' for brace and tag helpers. Both run on each key press.
        AddHandler Editor.KeyDown, Sub(sender As Object, e As KeyEventArgs)
                                       SpecialLexerFunctions(sender, e)
                                   End Sub
        ' Each recorded macro step is added to this tab's MacroRecordEvents list.
        AddHandler Editor.MacroRecord, Sub(sender As Object, e As MacroRecordEventArgs)
                                           MacroRecordEvents.Add(e)
                                       End Sub
        ' Special keystrokes go to the active macro recorder, and the status bar is refreshed
        ' after each one.
        AddHandler Editor.SpecialKeyPressEvent, Sub(e As Message)
                                                    MacroRecorder.ActiveRecorder.AddKeyStroke(e)
                                                    MainFrm.RefreshStatusbar(Editor)
                                                End Sub
        ExtensionInternal = Extension

        ' Showing the form is marshalled onto the dock panel's thread. It comes last: OnShown adds
        ' the editors made above.
        Dim ShowForm As New ShowForm(Sub()
                                         MyBase.Show(_parent, Docking.DockState.Document)
                                     End Sub)

        ' Invoke waits until the form is shown, so LoadTab returns only after OnShown has added
        ' the editors.
        _parent.Invoke(ShowForm)
    End Sub
    Private Sub Editor_Scroll(ByVal sender As Object, ByVal e As Object)
        LinesToHighlightNumber = (Editor.Lines.VisibleCount / 2)
        Dim MiddleVisibleLine = LinesToHighlightNumber + Editor.Lines.FirstVisible.Number

        ' The middle line is clamped to the line count near the end of the document.
        If MiddleVisibleLine > Editor.Lines.Count Then
            MiddleVisibleLine = Editor.Lines.Count
        End If
        PreviewEditor.Lines(MiddleVisibleLine).Goto()
        ' Recording the preview's new selection lets PreviewEditor_SelectionChanged see it as set
        ' by code, so it does not move the main editor back.
        ChangedSelectionStart = PreviewEditor.Selection.Start
        ChangedSelectionEnd = PreviewEditor.Selection.End
    End Sub
    ''' <summary>
    ''' The last selection that code pushed into the preview. Editor_Scroll and
    ''' Editor_SelectionChanged write it, and the preview handler uses it to tell those moves apart
    ''' from clicks in the preview.
    ''' </summary>
    Private ChangedSelectionStart As Integer
    Private ChangedSelectionEnd As Integer
    Private Sub PreviewEditor_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not (PreviewEditor.Selection.Start = ChangedSelectionStart AndAlso PreviewEditor.Selection.End = ChangedSelectionEnd) Then
            Editor.Selection.Start = PreviewEditor.Selection.Start
            Editor.Selection.End = PreviewEditor.Selection.End
            Editor.Scrolling.ScrollToCaret()
        End If
        PreviewEditorOldCaretPosition = PreviewEditor.Caret.Position
        PreviewEditor.Markers.DeleteAll(0)
        If PreviewEditor.Lines.Current.Number > 10 Then
            For i As Integer = PreviewEditor.Lines.FromPosition(PreviewEditor.Caret.Position).Number To PreviewEditor.Lines.FromPosition(PreviewEditor.Caret.Position).Number - LinesToHighlightNumber Step -1
                PreviewEditor.Lines(i).AddMarker(PreviewEditor.Markers.Item(0))
            Next

        Else
            For i As Integer = PreviewEditor.Lines.FromPosition(PreviewEditor.Caret.Position).Number To 0 Step -1
                PreviewEditor.Lines(i).AddMarker(PreviewEditor.Markers.Item(0))
            Next

        End If
        If PreviewEditor.Lines.FromPosition(PreviewEditor.Caret.Position).Number < PreviewEditor.Lines.Count Then

            ' The lower half runs from the current line forward by LinesToHighlightNumber lines.
            For i As Integer = PreviewEditor.Lines.Current.Number To PreviewEditor.Lines.Current.Number + LinesToHighlightNumber
                PreviewEditor.Lines(i).AddMarker(PreviewEditor.Markers.Item(0))
            Next
        Else
            For i As Integer = PreviewEditor.Lines.FromPosition(PreviewEditor.Caret.Position).Number To PreviewEditor.Lines.Count Step 1
                PreviewEditor.Lines(i).AddMarker(PreviewEditor.Markers.Item(0))
            Next
        End If

    End Sub
    ''' <summary>
    ''' A plain click while multiple selection is on turns it off. The main selection is saved,
    ''' lastRange is cleared so the next Ctrl+M search starts over from the top of the document,
    ''' multiple selection is switched off and the extra selections are dropped, and then the saved
    ''' selection is put back.
    ''' </summary>
    Private Sub Editor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'SCI_GETMULTIPLESELECTION
        If Editor.NativeInterface.SendMessageDirect(2564, 0, 0) = 1 Then
            Dim selRange As ScintillaNET.Range = Editor.Selection.Range
            lastRange = Nothing
            'SCI_SETMULTIPLESELECTION
            Editor.NativeInterface.SendMessageDirect(2563, 0, 0)
            'SCI_CLEARSELECTIONS
            Editor.NativeInterface.SendMessageDirect(2571, 0, 0)
            Editor.Selection.Range = selRange
        End If

    End Sub

    ''' <summary>
    ''' The preview holds the same text as the main editor, so positions match: the deleted span is
    ''' selected in the preview and replaced with nothing. For example, a deletion at 40 with length
    ''' 3 removes 40 to 43 there. The main selection is then copied over.
    ''' </summary>
    Private Sub Editor_TextDeleted(ByVal sender As Object, ByVal e As ScintillaNET.TextModifiedEventArgs)
        PreviewEditor.Selection.Start = e.Position
        PreviewEditor.Selection.End = e.Position + e.Length
        PreviewEditor.NativeInterface.ReplaceSel("")
        PreviewEditor.Selection.Start = Editor.Selection.Start
        PreviewEditor.Selection.End = Editor.Selection.End


    End Sub
    ''' <summary>
    ''' Inserts a space at the start of the first child control, the main editor, and removes it
    ''' again, all inside one undo action, so the text ends unchanged. Because it edits the text,
    ''' the insert and delete handlers run as they do for a user edit. Any exception is ignored.
    ''' </summary>
    Private Sub DocumentDockableForm_DockStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            DirectCast(DirectCast(sender, AdvancedDockableForm).Controls(0), Scintilla).UndoRedo.BeginUndoAction()
            DirectCast(DirectCast(sender, AdvancedDockableForm).Controls(0), Scintilla).InsertText(0, " ")
            DirectCast(DirectCast(sender, AdvancedDockableForm).Controls(0), Scintilla).Text = DirectCast(DirectCast(sender, AdvancedDockableForm).Controls(0), Scintilla).Text.Remove(0, 1)
            DirectCast(DirectCast(sender, AdvancedDockableForm).Controls(0), Scintilla).UndoRedo.EndUndoAction()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Only an edited local document asks about saving: Yes/No/Cancel, with Cancel as the default;
    ''' an online one closes without asking. Cancel keeps the tab open, and Yes saves first. Unless
    ''' ClosedThumbWithClick is set, the taskbar thumbnail is removed. The editor and form are then
    ''' disposed, focus returns to the main window and a collection is forced.
    ''' </summary>
    Private Sub DocumentDockableForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If TextEdited Then
            If Not IsOnline Then
                Dim result As DialogResult = MessageBox.Show(String.Format(My.Resources.MainFrm_CloseDocument_Text, DirectCast(sender, AdvancedDockableForm).TabText), My.Resources.MainFrm_CloseDocument_Caption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                If result = DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
                If result = DialogResult.Yes Then
                    Save()
                    ' A cancelled Save as leaves the text unsaved, so the tab stays open.
                    If TextEdited Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        End If
        If MainFrm.IsWin7 And MainFrm.UseTaskbarFunctions AndAlso Not ClosedThumbWithClick Then
            TaskbarManager.Instance.TabbedThumbnail.RemoveThumbnailPreview(Me.Handle)
        End If
        Editor.Dispose()
        Me.Dispose()
        MainFrm.Focus()
        GC.Collect()
    End Sub
    ''' <summary>
    ''' The handlers are hooked before LoadTab so that they are in place for the events loading
    ''' raises. This constructor shows the tab at once but does not call Show.
    ''' </summary>
    Public Sub New(ByVal Parent As Docking.DockPanel, ByVal Titel As String, ByVal Extension As String, ByVal Text As String, Optional ByVal IsOnline As Boolean = False, Optional ByVal OnlinePath As String = "", Optional ByVal path As String = "")
        AddHandler EditorFinishedLoading, AddressOf Editor_FinishedLoading
        AddHandler EditorSaved, AddressOf Editor_Saved
        _parent = Parent

        LoadTab(Titel, Extension, Text, IsOnline, OnlinePath, path)

    End Sub
    ''' <summary>
    ''' The editors are added only now that the form is shown. Adding Editor first gives it index 0.
    ''' WinForms docks controls in reverse z-order, so the Fill editor takes the space left over by
    ''' the right-docked preview. SetSyntax and the dock-state handler rely on this order.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        Me.Controls.Add(Editor)
        Me.Controls.Add(PreviewEditor)
        ' On the Windows 7 taskbar each tab gets its own thumbnail. If the first
        ' AddThumbnailPreview throws, it is tried once more, and a second failure propagates.
        If MainFrm.UseTaskbarFunctions AndAlso MainFrm.IsWin7 Then
            Dim thumbnail As New AdvancedTabbedThumbnail(MainFrm.Handle, Me.Handle)
            With thumbnail
                .Title = Me.Text
                .Form = Me
                .SetWindowIcon(Drawing.Icon.FromHandle(My.Resources.icon.GetHicon))

                AddHandler .TabbedThumbnailActivated, AddressOf Windows7Features.Thumb_Activated
                AddHandler .TabbedThumbnailClosed, AddressOf Windows7Features.Thumb_Closed
                AddHandler .TabbedThumbnailBitmapRequested, AddressOf Windows7Features.thumb_bitmaprequest
                Try
                    TaskbarManager.Instance.TabbedThumbnail.AddThumbnailPreview(thumbnail)
                Catch ex As Exception
                    TaskbarManager.Instance.TabbedThumbnail.AddThumbnailPreview(thumbnail)
                End Try
            End With
            Windows7Features.UpdateThumb(Me)
        End If

        MyBase.OnShown(e)
    End Sub
#End Region

    ''' <summary>
    ''' Each caller runs this once after making the tab (OpenFile does it itself). The first lexer whose extension list contains the file's extension is applied to
    ''' both editors.
    ''' </summary>
    Public Overloads Sub Show()
        Me.Activate()
        MainFrm.RefreshStatusbar(Editor)
        MainFrm.GetSyntax(Editor)
        ' OldForm is set only when it is still empty, so the first tab shown fills it.
        If MainFrm.OldForm Is Nothing Then
            MainFrm.OldForm = Me
        End If
        If MainFrm.Linewrap Then
            Editor.LineWrapping.Mode = LineWrappingMode.Word
        End If

        MainFrm.Editors.Add(Editor)
        TextEdited = False
        MainFrm.SaveFileButton.Enabled = TextEdited
        Dim FoundLexer As Lexer = Nothing

        ' The first matching lexer styles both editors, with the main one getting folding, and the
        ' preview's band colour is set again afterwards.
        For Each _lexer As Lexer In MainFrm.Lexers
            If _lexer.Extensions.Contains(ExtensionInternal) Then
                MainFrm.SyntaxDropdownButton.Text = _lexer.Name
                SetEditor(_lexer, Editor, True)
                SetEditor(_lexer, PreviewEditor, False)
                PreviewEditor.Markers.Item(0).BackColor = Drawing.Color.FromArgb(255, 232, 232, 255)
                PreviewEditor.Refresh()
                FoundLexer = _lexer
                Exit For
            End If
        Next
        ' With no match, the lexer named "Text" is used, and only the main editor gets it.
        If FoundLexer Is Nothing Then
            FoundLexer = MainFrm.Lexers.Find(Function(item As Lexer) item.Name = "Text")
            MainFrm.SyntaxDropdownButton.Text = FoundLexer.Name
            SetEditor(FoundLexer, Editor, True)
        End If

    End Sub


    ''' <summary>
    ''' The line-number margin gets the editor's own background grey. The fold-margin colour
    ''' &amp;HF8F8F8 has equal channels, so BGR and RGB order give the same grey.
    ''' </summary>
    Private Shared Sub SetMarginStyles(ByVal _edit As Scintilla)
        _edit.Styles.LineNumber.BackColor = Drawing.Color.FromArgb(255, 248, 248, 248)
        _edit.Styles.LineNumber.ForeColor = Drawing.Color.FromArgb(255, 162, 162, 162)
        _edit.NativeInterface.SetFoldMarginColour(True, &HF8F8F8)
        _edit.NativeInterface.SetFoldMarginHiColour(True, &HF8F8F8)
    End Sub

    ''' <summary>
    ''' The lexer is found by display name, and a blank new Lexer is used when no name matches. Its
    ''' keywords, language and simple smart indent are applied and the text is recoloured. Folding
    ''' and margin styles apply only to the main editor. The preview's horizontal scroll width is
    ''' zeroed whichever editor is passed. Any exception gives False.
    ''' </summary>
    Private Function SetSyntaxHelper(ByVal targetEditor As ScintillaNET.Scintilla, ByVal ItemText As String) As Boolean
        Try
            Dim selectedLexer As New Lexer
            For Each _lexer As Lexer In MainFrm.Lexers
                If _lexer.Name = ItemText Then
                    selectedLexer = _lexer
                    Exit For
                End If
            Next
            targetEditor.AutoComplete.List = selectedLexer.Keywords
            targetEditor.ConfigurationManager.Language = selectedLexer.InternalName
            targetEditor.Indentation.SmartIndentType = SmartIndent.Simple
            targetEditor.Lexing.Colorize()
            If Not targetEditor Is PreviewEditor Then
                targetEditor.Folding.IsEnabled = True
                SetMarginStyles(targetEditor)
            Else
                targetEditor.Folding.IsEnabled = False
            End If
            PreviewEditor.Scrolling.SetScrollWidthTracking(False)
            PreviewEditor.Scrolling.HorizontalWidth = 0
            'SCI_SETMARGINMASKN
            targetEditor.NativeInterface.SendMessageDirect(2244, 1, -1)

            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The preview, at index 1, is styled first and its result is dropped. The main editor, at
    ''' index 0, is styled second, and its result is returned. This follows from the order in which
    ''' OnShown adds them.
    ''' </summary>
    Public Function SetSyntax(ByVal ItemText As String) As Boolean
        SetSyntaxHelper(DirectCast(Me.Controls(1), Scintilla), ItemText)

        Return SetSyntaxHelper(DirectCast(Me.Controls(0), Scintilla), ItemText)

    End Function


    ''' <summary>
    ''' The dialog suggests the tab text as the file name. On OK the text is written in the chosen
    ''' encoding, Path is updated (which retitles the tab) and EditorSaved is raised, which clears
    ''' TextEdited. A cancel changes nothing, and FormClosing relies on that to keep the tab open.
    ''' </summary>
    Public Sub SaveAs()
        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.Filter = My.Resources.MainFrm_SaveAs_AllFiles & "(*.*)|*.*"
        SaveFileDialog.FileName = TabText
        If SaveFileDialog.ShowDialog() = DialogResult.OK Then

            ' Append is False, so an existing file is overwritten; the Using block closes the file
            ' after writing.
            Dim writer As New StreamWriter(SaveFileDialog.FileName, False, GetChoosedEncoding(ChoosedEncoding))
            Using writer
                writer.Write(Editor.Text)
                writer.Flush()
            End Using
            Path = SaveFileDialog.FileName
            RaiseEvent EditorSaved(Editor, Me)
        End If

    End Sub
    ''' <summary>
    ''' Save runs at once on the caller's thread.
    ''' </summary>
    Public Sub SaveAsync()
        Save()
    End Sub
    ''' <summary>
    ''' With a local path, the text is written in the chosen encoding. Without one, a local document
    ''' goes through SaveAs and an online one is uploaded after confirmation. EditorSaved is raised
    ''' only when the text was written.
    ''' </summary>
    Public Sub Save()
        ' A non-blank Path means a local file that is saved in place.
        If Not Path.Trim = "" Then
            Dim writer As New StreamWriter(Me.Path, False, GetChoosedEncoding(ChoosedEncoding))
            Using writer
                writer.Write(Editor.Text)
                writer.Flush()
            End Using

            MainFrm.SaveFileButton.Enabled = False
            TextEdited = False
            RaiseEvent EditorSaved(Editor, Me)
        Else
            If Not IsOnline Then
                SaveAs()

            Else
                ' After confirmation the text is uploaded. Save does not reset TextEdited here;
                ' the EditorSaved handler does.
                If MessageBox.Show(My.Resources.MainFrm_SaveUploadChanges_Text, My.Resources.MainFrm_SaveUploadChanges_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' The upload is always UTF-8 without a byte order mark, whatever
                    ' ChoosedEncoding says. The remote folder and file name are split at the last
                    ' "/", e.g. "/www/index.html" gives "/www/" and "index.html".
                    FTPClient.UploadFile(System.Text.UTF8Encoding.UTF8.GetBytes(Editor.Text), OnlinePath.Remove(OnlinePath.LastIndexOf("/") + 1), OnlinePath.Split("/")(OnlinePath.Split("/").Length - 1), False)
                    RaiseEvent EditorSaved(Editor, Me)
                End If
            End If

        End If

    End Sub
#Region "special actions"
    Private Sub SpecialLexerFunctionsPreview(ByVal sender As Scintilla, ByVal e As PreviewKeyDownEventArgs)
        Dim currentEditor As Scintilla = sender
        If sender.ConfigurationManager.Language = "html" Or sender.ConfigurationManager.Language = "xml" Then
            Select Case e.KeyCode
                Case Keys.OemBackslash
                    If e.Shift Then
                        If currentEditor.CharAt(currentEditor.CurrentPos) = ">"c Then
                        End If
                    End If

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Runs on KeyDown for each key. For html and xml, OemBackslash without Shift inserts "&gt;" at
    ''' the caret. With Shift, the word at the caret becomes a tag name and "&lt;/name&gt;" is
    ''' inserted a character further on, then one character is removed. For cpp, cs and css, Alt+D7
    ''' and Shift+Oemplus add closing text, and Alt+D0 removes a "}" at the caret. For cpp and cs
    ''' only, Shift+D8 adds ")" and Shift+D9 removes one.
    ''' </summary>
    Private Sub SpecialLexerFunctions(ByVal sender As Scintilla, ByVal e As KeyEventArgs)

        Dim currentEditor As Scintilla = sender
        If sender.ConfigurationManager.Language = "html" Or sender.ConfigurationManager.Language = "xml" Then
            Select Case e.KeyCode
                Case Keys.OemBackslash
                    If Not e.Shift Then
                        ' The caret stays before the inserted ">".
                        currentEditor.InsertText(currentEditor.CurrentPos, ">")
                    Else
                        ' The caret is moved one place on, and that position is kept in pos before
                        ' the closing tag is inserted.
                        Dim tagName As String = currentEditor.GetWordFromPosition(currentEditor.CurrentPos)
                        currentEditor.CurrentPos += 1
                        Dim pos As Integer = currentEditor.CurrentPos
                        currentEditor.InsertText("</" & tagName & ">")
                        currentEditor.CurrentPos = pos - 1

                        If e.Handled Then
                            If currentEditor.CharAt(currentEditor.CurrentPos) = vbCr Then
                                currentEditor.Text = currentEditor.Text.Remove(currentEditor.CurrentPos - 1, 1)
                                currentEditor.CurrentPos = pos - 1
                            End If
                        End If
                        currentEditor.CurrentPos = pos
                        ' Scintilla positions count UTF-8 bytes, where ö, ä and ü take two bytes
                        ' each, while String.Remove counts characters. One is subtracted per such
                        ' letter before that position. For example, position 12 with two of them
                        ' before it gives index 12 - 1 - 2 = 9.
                        Dim lowerText = currentEditor.Text.ToLower
                        Dim chnum As Integer = 0
                        For i As Integer = 0 To lowerText.Length - 1
                            If i + chnum >= pos - 1 Then Exit For
                            If lowerText.Chars(i) = "ö" Or lowerText.Chars(i) = "ä" Or lowerText.Chars(i) = "ü" Then
                                chnum += 1

                            End If

                        Next
                        ' Assigning Text replaces the whole document, which raises the editor's
                        ' delete and insert events like any edit.
                        currentEditor.Text = currentEditor.Text.Remove(pos - 1 - chnum, 1)
                        currentEditor.CurrentPos = pos - 1

                    End If

            End Select
        ElseIf sender.ConfigurationManager.Language = "cpp" Or sender.ConfigurationManager.Language = "cs" Or sender.ConfigurationManager.Language = "css" Then
            Select Case e.KeyCode
                Case Keys.D7
                    If e.Alt Then
                        ' InsertText at the caret leaves the caret before the "}", so typing
                        ' continues inside.
                        currentEditor.InsertText(currentEditor.CurrentPos, "}")
                    End If
                Case Keys.D0
                    ' Only when a "}" sits right at the caret: it is removed and the caret kept
                    ' where it was, and e.Handled is set.
                    If e.Alt AndAlso currentEditor.CharAt(currentEditor.CurrentPos) = "}"c Then
                        e.Handled = True
                        Dim pos As Integer = currentEditor.CurrentPos
                        currentEditor.Text = currentEditor.Text.Remove(currentEditor.CurrentPos, 1)
                        currentEditor.CurrentPos = pos
                    End If
                Case Keys.Oemplus
                    If e.Shift Then
                        Dim pos As Integer = currentEditor.CurrentPos
                        If pos > 0 Then


                            If currentEditor.CharAt(pos - 1) = "/" Then
                                currentEditor.InsertText(currentEditor.CurrentPos, "*/")
                            End If
                        End If
                    End If
            End Select

        End If
        If sender.ConfigurationManager.Language = "cpp" Or sender.ConfigurationManager.Language = "cs" Then
            Select Case e.KeyCode
                Case Keys.D8
                    If e.Shift Then
                        currentEditor.InsertText(currentEditor.CurrentPos, ")")
                    End If
                Case Keys.D9
                    ' Same pattern as the "}" case: a ")" right at the caret is removed and the
                    ' caret stays in place.
                    If e.Shift AndAlso currentEditor.CharAt(currentEditor.CurrentPos) = ")"c Then
                        e.Handled = True
                        Dim pos As Integer = currentEditor.CurrentPos
                        currentEditor.Text = currentEditor.Text.Remove(currentEditor.CurrentPos, 1)
                        currentEditor.CurrentPos = pos
                    End If
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Shared, so it can style any Scintilla, main editor or preview. With IntelliSense checked,
    ''' autocomplete gets the lexer's keywords, case-insensitive matching and a space as the stop
    ''' character, and a KeyPress handler is attached. Then the language file is loaded,
    ''' current-line highlight, margins, brace matching and tab width 3 are set, and folding is
    ''' enabled only when isRealEditor.
    ''' </summary>
    Public Shared Sub SetEditor(ByVal _lexer As Lexer, ByVal edit As Scintilla, ByVal isRealEditor As Boolean)
        If MainFrm.IntelliSenseMenuItem.Checked Then
            With edit
                If MainFrm.IntelliSenseMenuItem.Checked Then
                    .AutoComplete.AutoHide = False
                    .AutoComplete.AutomaticLengthEntered = True
                    .AutoComplete.DropRestOfWord = True
                    .AutoComplete.List = _lexer.Keywords
                    .AutoComplete.IsCaseSensitive = False
                    .AutoComplete.StopCharacters = " "
                    AddHandler edit.KeyPress, AddressOf Editor_KeyPress
                End If

            End With
        End If

        ' Language configurations are read from the languages folder beside the executable.
        edit.ConfigurationManager.CustomLocation = IO.Path.Combine(Application.StartupPath, "languages")
        edit.ConfigurationManager.Language = _lexer.InternalName
        edit.Lexing.Colorize()
        edit.Caret.HighlightCurrentLine = True
        edit.Caret.CurrentLineBackgroundColor = Drawing.Color.FromArgb(255, 232, 232, 255)

        SetMarginStyles(edit)
        With edit
            .Styles.LineNumber.IsVisible = True
            .Styles.LineNumber.IsChangeable = True
            .IsBraceMatching = True
            If isRealEditor Then
                .Folding.IsEnabled = True
            End If
            .Indentation.TabIndents = True
            .Indentation.TabWidth = 3
        End With


        ' Marker 0, a yellow bar, marks lines changed since the last save. Marker 1, a green bar,
        ' marks lines changed before it; SetMarkers moves lines between them.
        edit.Markers(0).Symbol = MarkerSymbol.LeftRectangle
        edit.Markers(0).BackColor = Drawing.Color.FromArgb(255, 255, 238, 98)

        edit.Markers(1).Symbol = MarkerSymbol.LeftRectangle
        edit.Markers(1).BackColor = Drawing.Color.FromArgb(255, 108, 226, 108)

        'SCI_SETMARGINMASKN
        edit.NativeInterface.SendMessageDirect(2244, 1, -1)

        edit.Refresh()
    End Sub

#End Region

#Region "Eventhandler"
    ''' <summary>
    ''' Each dropped path goes to a new form's OpenFile with a path, so there is no dialog, and a
    ''' file already open just activates its tab. A drop that is not a file list gives Nothing and
    ''' is ignored.
    ''' </summary>
    Private Sub Editor_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim files As String() = DirectCast(e.Data.GetData("FileDrop", True), String())
        If files IsNot Nothing Then
            For fileIndex As Integer = 0 To files.Length - 1
                With New DocumentDockableForm(MainFrm.DockPanel)
                    .OpenFile(files(fileIndex))
                End With
            Next
        End If
    End Sub

    Private Sub Editor_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Every drag is accepted as a copy; Editor_DragDrop filters for file lists.
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' On focus the syntax selection is read back from this editor and the line-number margin is
    ''' resized with the usual formula.
    ''' </summary>
    Private Sub Editor_GotFocus(ByVal sender As Object, ByVal e As EventArgs)

        MainFrm.GetSyntax(sender)

        DirectCast(sender, Scintilla).Margins(0).Width = ((DirectCast(sender, Scintilla).Lines.Count.ToString.Length * 10) + (DirectCast(sender, Scintilla).Zoom * 2.5) + 10)
    End Sub
    Private Sub DocumentDockableForm_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        MainFrm.OldForm = sender
    End Sub

    ''' <summary>
    ''' With MAPVK_VK_TO_CHAR, MapVirtualKeyW gives the unshifted character of a virtual key, or 0
    ''' when the key has none.
    ''' </summary>
    ''' <remarks>Managed stand-in for user32's MapVirtualKeyW (MAPVK_VK_TO_CHAR, US layout): letters give their
    ''' capital, digits and space themselves, the OEM keys their unshifted sign, every other key 0.</remarks>
    Private Shared Function MapVirtualKeyW(ByVal uCode As UInt32, ByVal uMapType As UInt32) As UInt32
        ' The index of a key in this array selects its character in the string further down, so
        ' both lists must stay in the same order.
        Dim oem As Keys() = {Keys.OemSemicolon, Keys.Oemplus, Keys.Oemcomma, Keys.OemMinus, Keys.OemPeriod, Keys.OemQuestion, Keys.Oemtilde, Keys.OemOpenBrackets, Keys.OemPipe, Keys.OemCloseBrackets, Keys.OemQuotes}
        Select Case CType(uCode, Keys)
            Case Keys.A To Keys.Z, Keys.D0 To Keys.D9, Keys.Space
                Return uCode
            Case Keys.NumPad0 To Keys.NumPad9
                ' Number-pad keys map to digits: NumPad5 is 101, and 101 - 96 + 48 = 53, which is
                ' "5".
                Return uCode - Keys.NumPad0 + AscW("0"c)
        End Select
        If Array.IndexOf(oem, CType(uCode, Keys)) >= 0 Then Return AscW(";=,-./`[\]'"(Array.IndexOf(oem, CType(uCode, Keys))))
        Return 0
    End Function
    Private Const MAPVK_VK_TO_CHAR As UInteger = &H2

    ''' <summary>
    ''' A key with no character gives ChrW(0).
    ''' </summary>
    Private Shared Function KeyToChar(ByVal key As Keys) As Char
        Return ChrW(MapVirtualKeyW(key, MAPVK_VK_TO_CHAR))
    End Function
    ''' <summary>
    ''' Every key release refreshes the status bar. With IntelliSense on, the completion list is
    ''' shown or hidden. Any exception is ignored.
    ''' </summary>
    Private Sub Editor_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)

        MainFrm.RefreshStatusbar(sender)
        Try
            If MainFrm.IntelliSenseMenuItem.Checked Then
                Dim completestring As String = DirectCast(sender, Scintilla).GetWordFromPosition(DirectCast(sender, Scintilla).CurrentPos)
                Dim ch As Char = KeyToChar(e.KeyCode)
                ' The leading spaces make this match a list entry, the first included, that begins
                ' with the typed word.
                ' The list is hidden when no word is at the caret or when the key's character is a
                ' double quote.
                If (" " & DirectCast(sender, Scintilla).AutoComplete.ListString).Contains(" " & completestring) AndAlso completestring.Length > 0 AndAlso ch <> Chr(34) Then
                    DirectCast(sender, Scintilla).AutoComplete.Show()
                Else
                    DirectCast(sender, Scintilla).AutoComplete.Cancel()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Sub SetMarkers(ByVal AddOrDelete As Boolean, ByVal sender As Scintilla, Optional ByVal StartIndex As Integer = -1, Optional ByVal EndIndex As Integer = -1)
        If StartIndex = -1 Then
            StartIndex = sender.Lines.Current.Number
        End If
        If EndIndex = -1 Then
            EndIndex = sender.Lines.Current.Number
        End If
        If AddOrDelete Then
            For i As Integer = StartIndex To EndIndex
                If sender.Lines(i).GetMarkers.Contains(sender.Markers(1)) Then
                    sender.Lines(i).DeleteMarker(1)
                End If
                sender.Lines(i).AddMarker(sender.Markers.Item(0))
            Next
        Else
            For i As Integer = StartIndex To EndIndex
                If sender.Lines(i).GetMarkers.Contains(sender.Markers(0)) Then
                    sender.Lines(i).DeleteMarker(0)
                    sender.Lines(i).AddMarker(sender.Markers.Item(1))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it relies on the sending editor's parent form. The first key press in a document
    ''' updates its thumbnail once and clears FirstActionInDocument. Any error, such as a parent of
    ''' another type, is ignored.
    ''' </summary>
    Private Shared Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        MainFrm.RefreshStatusbar(sender)

        Try
            If DirectCast(DirectCast(sender, Control).Parent, AdvancedDockableForm).FirstActionInDocument Then
                Windows7Features.UpdateThumb(DirectCast(DirectCast(sender, Control).Parent, AdvancedDockableForm))
                DirectCast(DirectCast(sender, Control).Parent, AdvancedDockableForm).FirstActionInDocument = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Editor_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        MainFrm.RefreshStatusbar(sender)
    End Sub

    ''' <summary>
    ''' Nothing until LoadTab creates it; the same holds for PreviewEditor.
    ''' </summary>
    Public Property Editor() As Scintilla
    Public Property PreviewEditor() As Scintilla
    ''' <summary>
    ''' RefreshEditorInfos sets this to True after each insert or delete, even while a macro plays.
    ''' </summary>
    Public Property TextModifiedForLivePreview() As Boolean
    Private TextEdited_ As Boolean = False
    ''' <summary>
    ''' The setter keeps the main save button's enabled state equal to the flag. It is private, so
    ''' only this class changes it.
    ''' </summary>
    Public Property TextEdited() As Boolean
        Get
            Return TextEdited_
        End Get
        Private Set(ByVal value As Boolean)
            TextEdited_ = value
            MainFrm.SaveFileButton.Enabled = value
        End Set
    End Property
    Public Property AskedToSaveBeforeClose() As Boolean = False

    Private PathValue As String


    ''' <summary>
    ''' Makes the setup in Editor_TextChanged happen just once per tab.
    ''' </summary>
    Private initialized As Boolean = False
    ''' <summary>
    ''' On the first DocumentChange after LoadTab wires it, the tab is marked unedited and every
    ''' marker 0 becomes marker 1. The insert and delete handlers are attached there; only the
    ''' insert handler copies text into the preview, since Editor_TextDeleted mirrors deletions. If
    ''' the preview's window procedure raises an error, its text is reset from the main editor.
    ''' </summary>
    Private Sub Editor_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not initialized Then
            TextEdited = False
            SetMarkers(False, DirectCast(sender, Scintilla), 0, DirectCast(sender, Scintilla).Lines.Count - 1)

            Dim sourceEditor As Scintilla = DirectCast(sender, Scintilla)
            AddHandler sourceEditor.TextInserted, Sub(sender2 As Object, e2 As TextModifiedEventArgs)
                                                      sourceEditor.Lines(0).GetMarkers()
                                                      SetMarkers(True, sourceEditor, -1, sourceEditor.Lines.Current.Number + e2.LinesAddedCount)
                                                      RefreshEditorInfos(sourceEditor)
                                                      ' The insert is copied at the same position, which
                                                      ' is valid only while both editors hold identical
                                                      ' text.
                                                      PreviewEditor.InsertText(e2.Position, e2.Text)
                                                      PreviewEditor.Selection.Start = Editor.Selection.Start
                                                      PreviewEditor.Selection.End = Editor.Selection.End
                                                  End Sub
            AddHandler sourceEditor.TextDeleted, Sub(sender2 As Object, e2 As TextModifiedEventArgs)
                                                     SetMarkers(True, sourceEditor, -1, sourceEditor.Lines.Current.Number + e2.LinesAddedCount)
                                                     RefreshEditorInfos(sourceEditor)
                                                 End Sub
            AddHandler PreviewEditor.WndProcErrorRaised, New Scintilla.WndProcErrorRaisedHandler(Sub()
                                                                                                     PreviewEditor.Text = Me.Editor.Text
                                                                                                 End Sub)
            initialized = True
        End If


    End Sub
    ''' <summary>
    ''' An empty path leaves the titles alone. A non-empty one sets the window text to the full
    ''' path, the tab to the file name and the tooltip to the path. For example, "docs\index.html"
    ''' gives the tab text "index.html".
    ''' </summary>
    Public Property Path() As String
        Get
            Return PathValue
        End Get
        Set(ByVal value As String)
            PathValue = value
            If Path <> "" Then

                Dim pathInfo As New FileInfo(Path)
                Me.Text = Path
                Me.TabText = pathInfo.Name
                Me.ToolTipText = Path
            End If
        End Set
    End Property
    ''' <summary>
    ''' Outside macro playback, the margin width is refreshed, the tab is marked edited, the
    ''' thumbnail is refreshed at a throttled rate and the undo/redo buttons are updated. Errors in
    ''' that part are ignored.
    ''' </summary>
    Private Sub RefreshEditorInfos(ByVal sender As Scintilla)
        Try
            ' While a macro plays, the margin, edited flag, thumbnail and undo/redo state are not
            ' refreshed. TextModifiedForLivePreview is still set below.
            If MacroPlayer.MacroIsPlaying = False Then
                sender.Margins(0).Width = ((sender.Lines.Count.ToString.Length * 10) + (sender.Zoom * 2.5) + 10)
                ' Whichever branch runs, the assignment after the If block leaves TextEdited True,
                ' which also enables the save button.
                If Not DirectCast(sender.Parent, DocumentDockableForm).TextEdited Then
                    DirectCast(sender.Parent, DocumentDockableForm).TextEdited = False
                Else
                    DirectCast(sender.Parent, DocumentDockableForm).TextEdited = True
                End If
                DirectCast(sender.Parent, DocumentDockableForm).TextEdited = True
                If MainFrm.DockPanel.DocumentsCount > 0 AndAlso Not MainFrm.DockPanel.ActiveDocument Is Nothing Then
                    ' The counter goes up on calls 1 to 15 and refreshes the thumbnail on the
                    ' 16th, then resets. It is shared, so the count covers edits in every tab.
                    If Not aktualisierungsrate < 15 Then
                        aktualisierungsrate = 0
                        Windows7Features.UpdateThumb(MainFrm.AktuelleForm)
                    Else
                        aktualisierungsrate += 1
                    End If
                End If

                MainFrm.RefreshUnRedo(sender)
            End If
        Catch
        End Try
        DirectCast(sender.Parent, DocumentDockableForm).TextModifiedForLivePreview = True
    End Sub
    ''' <summary>
    ''' Shared by all tabs, so edits anywhere count toward the next thumbnail refresh.
    ''' </summary>
    Private Shared aktualisierungsrate As Integer = 0
    Private PreviewEditorOldCaretPosition As Integer
    ''' <summary>
    ''' Copies the main selection into the preview and records it, so that the preview handler does
    ''' not send it back. When the selected text reads as a colour, the selection is painted in that
    ''' colour with inverted text.
    ''' </summary>
    Private Sub Editor_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        MainFrm.RefreshStatusbar(sender)

        ChangedSelectionStart = Editor.Selection.Start
        ChangedSelectionEnd = Editor.Selection.End

        PreviewEditor.Selection.Start = ChangedSelectionStart
        PreviewEditor.Selection.End = ChangedSelectionEnd

        PreviewEditorOldCaretPosition = PreviewEditor.Caret.Position
        Try
            Dim currentEditor As Scintilla = sender
            Dim Selectiontext As String = currentEditor.Selection.Text
            Dim selectionStart As Integer = Math.Min(currentEditor.Selection.Start, currentEditor.Selection.End)
            Dim selectionEnd As Integer = Math.Max(currentEditor.Selection.Start, currentEditor.Selection.End)
            selectionEnd -= 1
            ' An empty selection restores the default blue and returns before the text colour is
            ' inverted.
            If Selectiontext = "" Then
                currentEditor.Selection.BackColor = Drawing.Color.FromArgb(255, 175, 209, 254)
                Exit Sub
            End If

            ' Decimal form: 5 to 13 characters once spaces are removed, using only digits, commas
            ' and semicolons. For example, "255,128,0" splits into 255, 128 and 0. Fewer than
            ' three parts, or a value above 255, throws, and the Catch leaves the colour as it
            ' was.
            If Selectiontext.Replace(" ", "").Length >= 5 AndAlso Selectiontext.Replace(" ", "").Length <= 13 AndAlso MainFrm.ValidateString(Selectiontext.Replace(" ", ""), "0123456789,;") Then

                Selectiontext = Selectiontext.Replace(" ", "")
                If Selectiontext.Contains(",") Then

                    Dim parts() As String = Selectiontext.Replace(" ", "").Split(",")
                    Dim r As Integer = CInt(parts(0).Trim().Replace(",", ""))
                    Dim g As Integer = CInt(parts(1).Trim().Replace(",", ""))
                    Dim b As Integer = CInt(parts(2).Trim().Replace(",", ""))
                    currentEditor.Selection.BackColor = Drawing.Color.FromArgb(255, r, g, b)
                ElseIf currentEditor.Selection.Text.Contains(";") Then
                    Dim parts() As String = Selectiontext.Replace(" ", "").Split(";")
                    Dim r As Integer = CInt(parts(0).Trim().Replace(",", ""))
                    Dim g As Integer = CInt(parts(1).Trim().Replace(",", ""))
                    Dim b As Integer = CInt(parts(2).Trim().Replace(",", ""))
                    currentEditor.Selection.BackColor = Drawing.Color.FromArgb(255, r, g, b)
                End If
            Else

                ' A "#" just before the selection is counted in, so double-clicking "ff8800" in
                ' "#ff8800" gives the 7-character "#ff8800".
                If Not Selectiontext.StartsWith("#") And selectionEnd > 0 And (currentEditor.CharAt(selectionEnd - 1) = "#" Or currentEditor.CharAt(selectionStart - 1) = "#") Then
                    Selectiontext = "#" & Selectiontext
                End If

                If Selectiontext.Length = 8 AndAlso Selectiontext.StartsWith("#") Then
                    Dim hexColor As String = Selectiontext.Replace("#", "")

                    ' Val reads "&H" strings as hex: "ff" is 255, "88" is 136 and "00" is 0, so
                    ' "#ff8800" gives (255,136,0).
                    Dim r As Integer = Val("&H" & Mid(hexColor, 1, 2))
                    Dim g As Integer = Val("&H" & Mid(hexColor, 3, 2))
                    Dim b As Integer = Val("&H" & Mid(hexColor, 5, 2))
                    Dim farbe As Color = Color.FromArgb(255, r, g, b)
                    currentEditor.Selection.BackColor = farbe
                ElseIf Selectiontext.Length = 7 And GetChar(Selectiontext, 1) = "#" Then
                    Dim hexColor As String = Selectiontext.Replace("#", "")

                    Dim r As Integer = Val("&H" & Mid(hexColor, 1, 2))
                    Dim g As Integer = Val("&H" & Mid(hexColor, 3, 2))
                    Dim b As Integer = Val("&H" & Mid(hexColor, 5, 2))
                    Dim farbe As Color = Color.FromArgb(255, r, g, b)
                    currentEditor.Selection.BackColor = farbe
                ElseIf Selectiontext.Length = 5 AndAlso Selectiontext.StartsWith("#") Then
                    Dim hexColor As String = Selectiontext.Replace("#", "")
                    hexColor &= hexColor
                    Dim r As Integer = Val("&H" & Mid(hexColor, 1, 2))
                    Dim g As Integer = Val("&H" & Mid(hexColor, 3, 2))
                    Dim b As Integer = Val("&H" & Mid(hexColor, 5, 2))
                    Dim farbe As Color = Color.FromArgb(255, r, g, b)
                    currentEditor.Selection.BackColor = farbe
                ElseIf Selectiontext.Length = 4 AndAlso GetChar(Selectiontext, 1) = "#" Then
                    Dim hexColor As String = Selectiontext.Replace("#", "")
                    hexColor &= hexColor
                    Dim r As Integer = Val("&H" & Mid(hexColor, 1, 2))
                    Dim g As Integer = Val("&H" & Mid(hexColor, 3, 2))
                    Dim b As Integer = Val("&H" & Mid(hexColor, 5, 2))
                    Dim farbe As Color = Color.FromArgb(255, r, g, b)
                    currentEditor.Selection.BackColor = farbe
                Else
                    currentEditor.Selection.BackColor = Drawing.Color.FromArgb(255, 175, 209, 254)
                End If
            End If
            ' Text is drawn in the inverse colour: a (255,136,0) background gives text of
            ' (0,119,255), and the default (175,209,254) gives (80,46,1).
            currentEditor.Selection.ForeColor = Drawing.Color.FromArgb(255 - currentEditor.Selection.BackColor.A, 255 - currentEditor.Selection.BackColor.R, 255 - currentEditor.Selection.BackColor.G, 255 - currentEditor.Selection.BackColor.B)
            'SCI_SETADDITIONALSELALPHA
            currentEditor.NativeInterface.SendMessageDirect(2602, 100, 0)
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Sizes the number margin and turns every line's marker 0 into marker 1.
    ''' </summary>
    Private Shared Sub Editor_FinishedLoading(ByVal sender As Scintilla, ByVal Form As DocumentDockableForm)
        sender.Margins(0).Width = ((sender.Lines.Count.ToString.Length * 10) + (sender.Zoom * 2.5) + 10)
        SetMarkers(False, sender, 0, sender.Lines.Count - 1)
    End Sub
    ''' <summary>
    ''' After a save, every changed-line marker turns green and TextEdited is cleared, which
    ''' disables the save button.
    ''' </summary>
    Private Shared Sub Editor_Saved(ByVal sender As Scintilla, ByVal Form As DocumentDockableForm)
        SetMarkers(False, sender, 0, sender.Lines.Count - 1)
        Form.TextEdited = False
    End Sub
    ''' <summary>
    ''' Holds every macro step recorded in this tab's editor.
    ''' </summary>
    Private ReadOnly MacroRecordEvents As New List(Of MacroRecordEventArgs)

    ''' <summary>
    ''' The part of the document that Ctrl+M still searches. It starts as the whole text, its start
    ''' moves past each match, and Editor_Click resets it.
    ''' </summary>
    Dim lastRange As Range
    ''' <summary>
    ''' Ctrl+M turns on multiple selection with typing into every selection. It then finds the
    ''' selected text inside lastRange and adds the match as another selection. For example, with
    ''' "foo" at 10 and 50, the first press adds the match at 10 and moves lastRange to 13, and the
    ''' next press adds 50. Ctrl+NumPad0 resets the zoom.
    ''' </summary>
    Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.M
                    'SCI_GETMULTIPLESELECTION
                    Dim b As Boolean = Editor.NativeInterface.SendMessageDirect(2564, 0, 0) = 1
                    'SCI_SETADDITIONALSELECTIONTYPING
                    Editor.NativeInterface.SendMessageDirect(2565, 1, 0)
                    If Not b Then
                        'SCI_SETMULTIPLESELECTION
                        Editor.NativeInterface.SendMessageDirect(2563, 1, 0)
                    End If
                    If lastRange Is Nothing Then lastRange = New Range(0, Editor.TextLength, Editor)
                    Dim r As Range = Nothing
                    If Editor.Selection.Length > 0 Then r = Editor.FindReplace.FindNext(Editor.Selection.Text.Substring(0, Editor.Selection.Length), False, 0, lastRange)
                    If Not r Is Nothing Then lastRange.Start = r.End
                    'SCI_ADDSELECTION
                    If Not r Is Nothing Then Editor.NativeInterface.SendMessageDirect(2573, r.Start, r.End)
                    Editor.AutoComplete.Cancel()
                Case Keys.NumPad0
                    Editor.Zoom = 0
            End Select
        End If

    End Sub
#End Region
End Class
