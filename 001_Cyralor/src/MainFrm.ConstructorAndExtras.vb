' Handles the main window's menu and toolbar commands for a Scintilla-based text editor: inserting
' HTML tags and comment markers into the active editor, saving encrypted copies, exporting HTML,
' sharing text online, and recording and saving macros. The constructor replaces BackupTimer with
' a one-minute timer. Each tick starts a background worker that writes the text of each open
' editor tab into a Temp folder under DataPath, reading the controls through Invoke because the
' worker runs off the UI thread. AeroAvailable runs once from the constructor and then on its own
' timer, switching the title toolstrip between two renderers. Update events from UpdateController
' lead from the update dialog to the download, and the installer-started event then exits the
' application.
Imports System.IO.Path
Imports System.Web
Imports updateSystemDotNet
Imports System.Net
Imports System.ComponentModel
Imports System.Threading
Imports AdvancedBugtracker
Imports AdvancedLib.UI
Imports ScintillaNET
Imports WeifenLuo.WinFormsUI.Docking
Imports Microsoft.Win32
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Security.Permissions


Partial Public Class MainFrm
	Inherits Form

	' Write Linetag to Code
	Private Sub LineMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LineMenuItem.Click
		' Nothing happens without an active editor. The typed value goes straight between the
		' quotes of the size attribute, so the default "1" inserts <hr size="1"/>.
		If Me.Editor IsNot Nothing Then
			Me.Editor.InsertText(
				("<hr size=""" & AdvancedInputBox.Show(My.Resources.MainFrm_LineMenuItem_Message,
													   My.Resources.MainFrm_LineMenuItem_Title,
													   Me.Icon, "1")) & """/>")
		End If
	End Sub

	' Write image path to Code
	Private Sub ImageMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImageMenuItem.Click
		If Me.Editor IsNot Nothing Then
			' Two prompts appear in order, address first and alt text second. With pic.png and
			' Logo the inserted text is <img src="pic.png" alt="Logo"/>.
			Me.Editor.InsertText("<img src=""" & AdvancedInputBox.Show(My.Resources.MainFrm_ImageMenuItem_Adress_Message,
																	 My.Resources.MainFrm_ImageMenuItem_Adress_Title, Me.Icon, "") & """ alt=""" &
							   AdvancedInputBox.Show(My.Resources.MainFrm_ImageMenuItem_AltText, "", Me.Icon, "") & """/>")
		End If
	End Sub

	' Timer for starting backup
	Private Sub BackupTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles BackupTimer.Tick
		' RunWorkerAsync throws on a busy worker, so a tick that arrives while the previous backup
		' still runs is skipped.
		If Not BackupBackgroundWorker.IsBusy Then
			BackupBackgroundWorker.RunWorkerAsync()
		End If
	End Sub

	' Compute the MD5 hash of a string
	Public Function MD5StringHash(ByVal strString As String) As String
		' Builds an uppercase hex digest of the string. ASCII encoding turns every non-ASCII
		' character into the same replacement byte, so texts that differ only in such characters
		' hash alike.
		Dim StrArray As Byte()
		Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
		Dim ByteHash As Byte(), result As String = "", sMid As String = ""
		StrArray = System.Text.Encoding.ASCII.GetBytes(strString)
		ByteHash = md5Obj.ComputeHash(StrArray)
		For i As Integer = 0 To ByteHash.Length - 1
			' Hex drops leading zeros, so Hex(&H0A) gives "A" and is padded to "0A". The 16 MD5
			' bytes therefore always give 32 characters.
			sMid = Hex(ByteHash(i))
			If Len(sMid) = 1 Then
				sMid = "0" & sMid
			End If
			result &= sMid
		Next
		Return result
	End Function

	' Save the content of all open documents for restoring
	Private Sub BackupBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackupBackgroundWorker.DoWork
		' Creates the Temp folder the first time a backup runs.
		If Not IO.Directory.Exists(IO.Path.Combine(DataPath, "Temp")) Then
			IO.Directory.CreateDirectory(IO.Path.Combine(DataPath, "Temp"))
		End If

		' DoWork runs off the UI thread, so the open contents and each editor's text are read on it.
		For Each i As AdvancedDockableForm In Invoke(New Func(Of List(Of AdvancedDockableForm))(Function() Me.DockPanel.Contents.OfType(Of AdvancedDockableForm)().ToList()))
			' Only contents whose first control is an editor are backed up.
			If TypeOf i.Controls(0) Is Scintilla Then
				Dim con As String = Invoke(New Func(Of String)(Function() DirectCast(i.Controls(0), Scintilla).Text))
				If i Is Nothing Then
					con = Editor.Text
				End If

				' Each backup file is named from the tab text, a dot and the content hash. Changed
				' text produces a new file, while unchanged text overwrites the same file because
				' append is False.
				Dim ausgabedatei As IO.StreamWriter = New IO.StreamWriter(
					IO.Path.Combine(DataPath, "Temp", i.TabText & "." &
					MD5StringHash(con).Replace("."c, "|"c)), False,
					System.Text.Encoding.Default)
				ausgabedatei.Write(con)
				ausgabedatei.Flush()
				ausgabedatei.Dispose()
			End If
		Next
	End Sub

	' Save encrypted file
	Private Sub SaveEncryptedMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles SaveEncryptedMenuItem.Click
		' The password is requested first. The save dialog follows only when a document is open
		' and an editor is active.
		Dim pw As String = AdvancedInputBox.Show(My.Resources.MainFrm_OpenFile_EnterPasswordMessage,
												 My.Resources.MainFrm_OpenFile_EnterPasswordTitle, Me.Icon,
												 My.Resources.MainFrm_OpenFile_EnterPasswordDefault)
		If Me.DockPanel.DocumentsCount > 0 And Me.Editor IsNot Nothing Then
			If Me.Editor IsNot Nothing Then
				Dim save As New SaveFileDialog
				save.Filter = My.Resources.MainFrm_SaveAs_AllFiles & "(*.*)|*.*"
				If save.ShowDialog() = DialogResult.OK Then
					' Encoding.Default writes in the system's default code page.
					Dim outputfile As New IO.StreamWriter(save.FileName, False, System.Text.Encoding.Default)
					' The file format is a "#CyraLor" line followed by the active editor's text
					' encrypted with the entered password.
					outputfile.Write("#CyraLor" & vbNewLine & ShareDocument.EncryptString(Editor.Text, pw))
					outputfile.Flush()
					outputfile.Dispose()
					' Points the active document's Path at the encrypted file just written.
					DirectCast(Me.DockPanel.ActiveDocument, DocumentDockableForm).Path = save.FileName
				End If
			End If
		End If
	End Sub

	' Open BlindTextGenerator
	Private Sub BlindtextGeneratorMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BlindtextGeneratorMenuItem.Click
		BlindtextGenerator.ShowDialog()
	End Sub

	' If updates were found, show the UpdateDialog
	Private Sub UpdateController_updateFound(ByVal sender As Object, ByVal e As updateSystemDotNet.appEventArgs.updateFoundEventArgs) Handles UpdateController.updateFound
		' The update dialog appears only when the check reports available updates, and only its OK
		' continues to the download step.
		If e.Result.UpdatesAvailable Then
			If UpdateController.showUpdateDialog() = DialogResult.OK Then
				If Me.DockPanel.DocumentsCount > 0 Then
					' With documents open, the user answers Yes, No or Cancel, and Cancel is the
					' default button. Cancel abandons the update, while Yes and No both go on to
					' the download.
					Dim result As DialogResult =
							MessageBox.Show(String.Format(My.Resources.MainFrm_CloseDocument_Text, AktuelleForm.Text),
											My.Resources.MainFrm_CloseDocument_Caption, MessageBoxButtons.YesNoCancel,
											MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
					If result = DialogResult.Cancel Then
						Exit Sub
					Else
						If result = DialogResult.Yes Then
							For Each c As Control In Me.DockPanel.Controls(1).Controls(0).Controls
								If TypeOf c Is AdvancedDockableForm Then
								End If
							Next
						End If
					End If
				End If
				' Only a completed download dialog leads to applyUpdate.
				If UpdateController.downloadUpdatesDialog() = DialogResult.OK Then
					UpdateController.applyUpdate()
				End If
			End If
		End If
	End Sub

	' Close the application when the installer has started
	Private Sub UpdateController_updateInstallerStarted(ByVal sender As Object,
														ByVal e As updateSystemDotNet.appEventArgs.updateInstallerStartedEventArgs) _
		Handles UpdateController.updateInstallerStarted
		' Application.Exit closes the forms, so MainFrm_FormClosed still runs and can restart the
		' program if RestartAfterClosed is set.
		Application.Exit()
	End Sub

	' Open the main-ContextMenu
	Private Sub NonClientMenuButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NonClientMenuButton.Click
		' The point is relative to the form, so the menu opens directly under the button.
		MainContextMenu.Show(Me, New Drawing.Point(0, Me.NonClientMenuButton.Height))
	End Sub

	' Allow moving the form by dragging the toolstrip
	Private Sub NonClientToolStrip_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) _
		Handles NonClientToolStrip.MouseMove
		If e.Button = MouseButtons.Left Then
			' Sends WM_NCLBUTTONDOWN (&HA1) with HTCAPTION (2) to the default window procedure.
			' Windows then treats the drag as a title-bar drag and moves the form.
			Dim vMessage As Message = Message.Create(Handle, &HA1, New IntPtr(&H2), IntPtr.Zero)
			DefWndProc(vMessage)
		End If
	End Sub

	' If aero is available change between aero and standart mode
	Private Sub AeroAvailableTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles AeroAvailableTimer.Tick
		' Polling catches Aero being switched on or off while the program runs.
		AeroAvailable()
	End Sub
	Private Sub AeroAvailable()
		' When the transparency setting is off, the XP renderer is used regardless of the system.
		If Not TransparentMenu Then
			Me.NonClientToolStrip.Renderer = New TSB.NCARendererForXP
		Else
			' The glass renderer is chosen only on Windows 7 with Aero enabled; every other case
			' falls back to the XP renderer.
			If Not (IsWin7() AndAlso Glass.IsAeroEnabled) Then
				If Not Me.NonClientToolStrip.Renderer Is New TSB.NCARendererForXP() Then
					Me.NonClientToolStrip.Renderer = New TSB.NCARendererForXP
				End If

			Else
				If Not Me.NonClientToolStrip.Renderer Is New TSB.NCARenderer Then
					Me.NonClientToolStrip.Renderer = New TSB.NCARenderer
					' The first margin value passed is 0 in compact view and the toolstrip height
					' otherwise.
					If Me.CompactViewMenuItem.Checked Then
						Dim g As New Glass()
						g.ar(Me, 0, 0, 0, 0)
					Else
						Dim g As New Glass()
						g.ar(Me, Me.NonClientToolStrip.Height, 0, 0, 0)
					End If
				End If
			End If
		End If
	End Sub

	' Open the contrast analyzer
	Private Sub ContrastAnalysisMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContrastAnalysisMenuItem.Click
		ContrastAnalyzer.ShowDialog(Me)
	End Sub

	' Send the document to pastebin.com
	Private Sub DocumentViaPastebinMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DocumentViaPastebinMenuItem.Click
		' Sends the whole text of the current document along with its tab text.
		Share.SendViaPasteBin(AktuelleForm.Editor.Text, AktuelleForm.TabText)
	End Sub

	' Send selection to pastebin.com
	Private Sub SelectionViaPastebinMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectionViaPastebinMenuItem.Click
		' Sends only the selected text; the tab text goes along as with the full document.
		Share.SendViaPasteBin(AktuelleForm.Editor.Selection.Text, AktuelleForm.TabText)
	End Sub

	' Send selection to github.com (Gists)
	Private Sub SelectionViaGithubMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectionViaGithubMenuItem.Click
		Share.SendViaGist(AktuelleForm.Editor.Selection.Text, AktuelleForm.TabText)
	End Sub

	' Send the document to github.com (Gists)
	Private Sub DocumentViaGithubMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DocumentViaGithubMenuItem.Click
		Share.SendViaGist(AktuelleForm.Editor.Text, AktuelleForm.TabText)
	End Sub

	' Set comment
	Private Sub SetCommentMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetCommentMenuItem.Click
		If editor IsNot Nothing Then
			With editor
				' Taking Min and Max of the selection ends gives start less than end even when the
				' user selected backwards.
				Dim onlyOneLine As Boolean = False, startPosition As Integer = Math.Min(.Selection.Start, .selection.End),
					endPosition As Integer = Math.Max(.Selection.Start, .selection.End), l As Integer
				' Per-line prefixes are added here only when the lexer has a line prefix, has no
				' stream delimiters, and the selection spans several lines. Blank lines are
				' skipped.
				For l = .selection.Range.StartingLine.Number To .selection.range.EndingLine.Number
					onlyOneLine = True
					If Not .Lexing.LineCommentPrefix Is "" AndAlso .Lexing.StreamCommentPrefix Is "" AndAlso .Lexing.StreamCommentSufix Is "" AndAlso
					   .Selection.Range.StartingLine.Number <> .Selection.Range.EndingLine.Number Then
						If .Lines(l).Text.Trim().Length > 0 Then
							.InsertText(editor.Lines(l).StartPosition, .Lexing.LineCommentPrefix)
						End If
					End If
				Next

				' For a single line without a line prefix, the stream delimiters wrap the
				' selection, or the whole line when nothing is selected.
				If .Selection.Range.StartingLine.Number = .Selection.Range.EndingLine.Number Then
					If .Lexing.LineCommentPrefix Is "" Then
						If .Selection.Length > 0 Then
							' BeginUndoAction and EndUndoAction group both insertions, so one undo
							' removes the prefix and suffix together.
							.UndoRedo.BeginUndoAction()
							.InsertText(startPosition, .Lexing.StreamCommentPrefix)
							.InsertText(endPosition + .Lexing.StreamCommentPrefix.Length, .Lexing.StreamCommentSufix)
							.UndoRedo.EndUndoAction()
						Else
							.UndoRedo.BeginUndoAction()
							.InsertText(.Selection.Range.StartingLine.StartPosition, .Lexing.StreamCommentPrefix)
							.InsertText(.Selection.Range.EndingLine.EndPosition, .Lexing.StreamCommentSufix)
							.UndoRedo.EndUndoAction()
						End If
					Else
						' Even when a line prefix exists, a non-empty single-line selection is
						' wrapped in stream delimiters. Without a selection the line prefix goes
						' at the line start.
						If .Selection.Length > 0 Then
							.UndoRedo.BeginUndoAction()
							.InsertText(startPosition, .Lexing.StreamCommentPrefix)
							.InsertText(endPosition + .Lexing.StreamCommentPrefix.Length, .Lexing.StreamCommentSufix)
							.UndoRedo.EndUndoAction()
						Else
							.InsertText(.Selection.Range.StartingLine.StartPosition, .Lexing.LineCommentPrefix)
						End If
					End If
				ElseIf Not .Lexing.StreamCommentPrefix Is "" Then
					.UndoRedo.BeginUndoAction()
					.InsertText(startPosition, .Lexing.StreamCommentPrefix)
					.InsertText(endPosition + .Lexing.StreamCommentPrefix.Length, .Lexing.StreamCommentSufix)
					.UndoRedo.EndUndoAction()
				End If

				If onlyOneLine = False Then
					For l = .Selection.Range.EndingLine.Number To .selection.Range.StartingLine.Number
						If .Lines(l).Text.Trim().Length > 0 Then
							.Lines(l).Text = .Lexing.LineCommentPrefix & .Lines(l).Text
						End If
					Next
				End If
				' Colorize re-lexes the text so the new comment markers get their style, and
				' Invalidate repaints the control.
				.Lexing.Colorize()
				.Invalidate()
			End With
		End If
	End Sub

	' Remove comment, can be used like set-command ;)
	Private Sub removeComment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveCommentMenuItem.Click
		If Me.Editor Is Nothing Then
			Exit Sub
		End If
		Dim onlyOneLine As Boolean = False
		' Walks every line touched by the selection, from the first line to the last.
		For l As Integer = Me.Editor.Selection.Range.StartingLine.Number To Me.Editor.Selection.Range.EndingLine.Number
			onlyOneLine = True
			If Me.Editor.Lines(l).Text.StartsWith(Editor.Lexing.LineCommentPrefix) Then
				' Cuts the line end, then the prefix from the front. Only lines whose prefix sits at
				' column 0 are touched, so indented comments stay.
				Me.Editor.Lines(l).Text = Me.Editor.Lines(l).Text.TrimEnd(ControlChars.Cr, ControlChars.Lf).Remove(0, Me.editor.Lexing.LineCommentPrefix.Length)
			End If
		Next
		If onlyOneLine = False Then
			For l As Integer = Me.Editor.Selection.Range.EndingLine.Number To Me.Editor.Selection.Range.StartingLine.Number
				If Me.Editor.Lines(l).Text.StartsWith(Editor.Lexing.LineCommentPrefix) Then
					Me.Editor.Lines(l).Text =
						Me.Editor.Lines(l).Text.Remove(Me.Editor.Lines(l).Text.Length - 2).Remove(0, Me.editor.Lexing.LineCommentPrefix.Length)
				End If
			Next
		End If
		' Restyles and repaints after the edits, as in SetCommentMenuItem_Click.
		Me.Editor.Lexing.Colorize()
		Me.editor.Invalidate()
	End Sub

	' Accept DragDropEvents
	Public Sub DockPanel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
		Handles DockPanel.DragEnter, NonClientToolStrip.DragEnter
		' Without an effect other than None, Windows shows the no-drop cursor and never raises
		' DragDrop on the panel or the toolstrip.
		e.Effect = DragDropEffects.Copy
	End Sub

	' Get document via InstantPaste
	Private Sub GetDocumentMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GetDocumentMenuItem.Click
		' The ID is trimmed, and blank input ends the handler without any request.
		Dim ID As String = AdvancedInputBox.Show(My.Resources.MainFrm_GetDocumentMenuItem_InsertID_Text,
												 My.Resources.MainFrm_GetDocumentMenuItem_InsertID_Caption, Me.Icon, "").Trim()
		If ID = "" Then
		Else
			Dim client As New WebClient()
			Try
				' The ID is added to the query string exactly as typed.
				Dim s As String = client.DownloadString(New Uri("http://documentshare.example/download/Cyralor/documentshare/download.php?ip=" & ID))
				Dim pw As String = AdvancedInputBox.Show(My.Resources.MainFrm_GetDocumentMenuItem_InsertPassword_Text, "", Me.Icon, "")
				' An empty password stops before anything is decrypted or opened.
				If pw = "" Then
					Exit Sub
				End If
				' The decrypted text opens in a new document tab titled DocumentShareFile.
				Dim output As DocumentDockableForm =
						New DocumentDockableForm(Me.DockPanel, "DocumentShareFile", "", ShareDocument.DecryptString(s, pw), False, "",
												 "")
				output.Show()
			Catch ex As Exception
				' WebClient's message for an HTTP 404 response contains "(404)", which selects the
				' not-available message. Every other failure, decryption errors included, gets the
				' generic message.
				If ex.Message.Contains("404") Then
					MessageBox.Show(
						My.Resources.MainFrm_GetDocumentMenuItem_NotAvailable_Text,
						My.Resources.MainFrm_GetDocumentMenuItem_NotAvailable_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Else
					MessageBox.Show(
						My.Resources.MainFrm_GetDocumentMenuItem_Error_Text,
						My.Resources.MainFrm_ThereWasAnError_Caption,
						MessageBoxButtons.OK, MessageBoxIcon.Warning)
				End If
			End Try

		End If
	End Sub

	' Open dialog for send the actual document via instantpaste
	Private Sub SendDocumentMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SendDocumentMenuItem.Click
		ShareDocument.Show()
	End Sub

	' Export Html-File
	Private Sub ExportHTMLMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportHTMLMenuItem.Click
		If Not Editor Is Nothing Then
			Dim s As New SaveFileDialog
			s.Filter = "HTML|*.html"
			If s.ShowDialog = Windows.Forms.DialogResult.OK Then
				' WriteAllText writes the exported HTML as UTF-8 without a BOM and overwrites an
				' existing file.
				IO.File.WriteAllText(s.FileName, Editor.ExportHtml())
			End If
		End If
	End Sub

	' Open LanguageFileManager
	Private Sub LanguageManagerMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LanguageManagerMenuItem.Click
		Dim languages As New LanguageManager
		languages.ShowDialog()
	End Sub

	''' <summary>
	''' Deleting the file first removes sections of macros that no longer exist. Each macro's keys
	''' go under its own name, then the names list is written as "a;b;" with a trailing semicolon.
	''' </summary>
	Public Sub SaveMacrosInINI()
		Try

			' Lösche Datei, falls vorhanden
			If IO.File.Exists(IO.Path.Combine(DataPath, "macros.ini")) Then
				IO.File.Delete(IO.Path.Combine(DataPath, "macros.ini"))
			End If

			' Speichere die Makros
			Dim names As String = ""
			For Each macroItem As Macro In Me.Macros
				names &= macroItem.Name & ";"

				' Speichere die KeyMessages
				Dim stream As New IO.MemoryStream()
				Dim writer As New IO.BinaryWriter(stream)
				For Each m As Message In macroItem.KeyMessages
					writer.Write(m.Msg)
					' Each key message is stored as three Int32 values (Msg, LParam, WParam), 12
					' bytes per message. Five messages give 60 bytes, or 80 Base64 characters. In
					' a 64-bit process a pointer value outside Int32 range throws, and the Catch
					' below ends the whole save with an error message.
					writer.Write(m.LParam.ToInt32())
					writer.Write(m.WParam.ToInt32())
				Next
				' ToArray still returns the written bytes after Close has closed the MemoryStream.
				writer.Close()
				INI.INI_Speichern(macroItem.Name, "keys", Convert.ToBase64String(stream.ToArray()), IO.Path.Combine(DataPath, "macros.ini"))
			Next

			INI.INI_Speichern("macros", "names", names, IO.Path.Combine(DataPath, "macros.ini"))
		Catch
			MessageBox.Show(My.Resources.MainFrm_ThereWasAnError_Text, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End Try
	End Sub

#Region "Constructor and restart"
	Public Sub New()

		' The UI culture is set before InitializeComponent so that localized resources load in
		' English when ForceEnglish is on.
		Dim ForceEng As Boolean = INI.INI_Abrufen("Programm", "ForceEnglish", "False", INI_Pfad)

		If ForceEng = True Then
			Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-us")
		End If

		InitializeComponent()
		' Assigning the WithEvents field keeps the Handles BackupTimer.Tick binding. The new timer
		' fires every 60000 ms, so a backup starts once a minute.
		BackupTimer = New System.Windows.Forms.Timer With {.Interval = 60000, .Enabled = True}
		' These styles make the form paint double-buffered and by its own code, which reduces
		' flicker.
		SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or _
				 ControlStyles.UserPaint, True)
		' TransparentMenu has to be set before AeroAvailable reads it on the next line.
		TransparentMenu = INI.INI_Abrufen("Programm", "Transparency", "True", INI_Pfad)
		AeroAvailable()
	End Sub


	Private Sub MainFrm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		' Runs after the form has closed, so the restart begins a fresh instance.
		If RestartAfterClosed = True Then
			Application.Restart()
		End If
	End Sub
#End Region


	Private Sub ShowWhitespaceMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowWhitespaceMenuItem.Click
		' If the user checks or unchecks this sub show or hide the whitespace
		ShowWhitespaceMenuItem.Checked = Not ShowWhitespaceMenuItem.Checked
		' Whitespace stores the new state, and every editor in Editors is switched at once.
		If ShowWhitespaceMenuItem.Checked Then
			Whitespace = True

			For Each ed As Scintilla In Editors
				ed.Whitespace.Mode = WhitespaceMode.VisibleAlways
			Next
		Else
			Whitespace = False

			For Each ed As Scintilla In Editors
				ed.Whitespace.Mode = WhitespaceMode.Invisible
			Next
		End If
	End Sub

	Private Sub NewTabContext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewTabContext.Click
		' Add a new tab and open it
		Dim newTab As New DocumentDockableForm(Me.DockPanel, My.Resources.MainFrm_NewFileDefaultTitle, ".txt", "", False, "", "")
		newTab.Show()
	End Sub

	Private Sub CloseCurrentContext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseCurrentContext.Click
		' Close the current tab
		If Editor IsNot Nothing Then
			' The editor's parent is the tab form, so closing it closes the current tab.
			DirectCast(Editor.Parent, AdvancedDockableForm).Close()
		End If
	End Sub

	Private Sub SyntaxDropdownButton_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles SyntaxDropdownButton.DropDownOpening
		' If the syntaxdropdownbutton were clicked, show the syntaxdropdownbuttons-contextmenu
		SyntaxMenu.Show(Me, New Drawing.Point((MousePosition.X - Me.Left), Me.SyntaxDropdownButton.Height))
	End Sub

	Private Sub EncodingButton_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) _
		Handles EncodingButton.DropDownItemClicked
		' Changes the encoding of the active file and the toolbar button - text
		If AktuelleForm IsNot Nothing Then
			' Only the three listed items change anything; any other item leaves the button text
			' and the encoding as they were.
			Dim s As ToolStripMenuItem = DirectCast(e.ClickedItem, ToolStripMenuItem)

			If s Is AnsiToolStripMenuItem Then
				EncodingButton.Text = s.Text
				AktuelleForm.ChoosedEncoding = DocumentDockableForm.TextEncoding.ANSI
			ElseIf s Is UTF8ToolStripMenuItem Then
				EncodingButton.Text = s.Text
				AktuelleForm.ChoosedEncoding = DocumentDockableForm.TextEncoding.UTF8
			ElseIf s Is UTF8WithoutBOMToolStripMenuItem Then
				EncodingButton.Text = s.Text
				AktuelleForm.ChoosedEncoding = DocumentDockableForm.TextEncoding.UTF8withoutBOM
			End If
		End If
	End Sub


	Public Function SetSyntax(ByVal Language As String) As Boolean
		Dim ExtString As String = ""
		For Each l As Lexer In Lexers
			For Each e As String In l.Extensions
				ExtString &= " " & e
			Next
		Next
		ExtString = ExtString.Replace(".", "")
		' Returns the result of the document form's SetSyntax. When the active form is not a
		' DocumentDockableForm, OldForm receives the call.
		If TypeOf (AktuelleForm) Is DocumentDockableForm Then
			Return AktuelleForm.SetSyntax(Language)
		Else
			Return OldForm.SetSyntax(Language)
		End If
	End Function

	Public Sub GetSyntax(Optional ByVal _editor As Scintilla = Nothing)
		' Get the syntax of the file and store it in the syntax-toolstrip item
		If _editor Is Nothing Then _editor = Editor
		If _editor Is Nothing Then Exit Sub

		' The first lexer whose InternalName matches the editor's language sets the button text.
		' When none matches, the text stays unchanged.
		For Each l As Lexer In Lexers
			If l.InternalName = _editor.ConfigurationManager.Language Then
				SyntaxDropdownButton.Text = l.Name
				Exit Sub
			End If
		Next
	End Sub

	Private Sub StartMacroRecordingMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartMacroRecordingMenuItem.Click
		' Macro Recording: Start Recording
		MacroRecorder.ActiveRecorder.StartRecording()
		' Only Stop is enabled while recording, so a recording cannot be started twice.
		StartMacroRecordingMenuItem.Enabled = False
		StopMacroRecordingMenuItem.Enabled = True
	End Sub

	Private Sub StopMacroRecordingMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StopMacroRecordingMenuItem.Click
		MacroRecorder.ActiveRecorder.StopRecording()
		' The finished recording becomes ActiveMacro, which the run and save items then use.
		ActiveMacro = MacroRecorder.ActiveRecorder.RecordedMacro
		StartMacroRecordingMenuItem.Enabled = True
		StopMacroRecordingMenuItem.Enabled = False
		SaveMacroMenuItem.Enabled = True
		RunMacroMenuItem.Enabled = True
		RunMacroMultiTimesMenuItem.Enabled = True
	End Sub

	''' <summary>
	''' Plays the macro taken from the last stopped recording.
	''' </summary>
	Private Sub RunMacroMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunMacroMenuItem.Click
		' Macro Recording: Play the ActiveMacro
		MacroPlayer.PlayMacro(ActiveMacro)
	End Sub

	Private Sub SaveMacroMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveMacroMenuItem.Click
		' Macro Recording: Save the ActiveMacro
		MacroRecorder.ActiveRecorder.SaveRecordedMacro()
	End Sub


End Class
