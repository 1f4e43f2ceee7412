Imports Cyralor
Imports System.IO

''' <summary> File, Edit and View jobs on documents, run through MainFrm's own menu items and handlers. </summary>
Public Class DocumentTests
    Private Shared ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "cyralor-doc-tests")).FullName

    ''' <summary> Documents left from earlier runs (restored backups) would take the active place. </summary>
    Private Shared Function Clean() As MainFrm
        Dim frm As MainFrm = TestHost.Main()
        For Each d In frm.DockPanel.Documents.OfType(Of DocumentDockableForm).ToList()
            d.Dispose()
        Next
        Return frm
    End Function

    Private Shared Function Doc(frm As MainFrm) As DocumentDockableForm
        Return DirectCast(frm.DockPanel.ActiveDocument, DocumentDockableForm)
    End Function

    ''' <summary> Opens a new file with this text through the program's own open path. </summary>
    Private Shared Function Opened(frm As MainFrm, name As String, text As String) As DocumentDockableForm
        Dim file As String = Path.Combine(Dir, name)
        IO.File.WriteAllText(file, text)
        Dim d As New DocumentDockableForm(frm.DockPanel)
        d.OpenFile(file)
        Return d
    End Function

    ''' <summary> The first change only starts the change tracking, so the edit is typed in two steps. </summary>
    Private Shared Sub Edit(d As DocumentDockableForm, text As String)
        d.Editor.InsertText(text.Substring(0, 1))
        d.Editor.InsertText(text.Substring(1))
    End Sub

    Private Shared Sub Click(f As Control, text As String)
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then DirectCast(c, Button).PerformClick() : Return
            Click(c, text)
        Next
    End Sub

    Private Shared Sub Answer(text As String)
        TestHost.WhenShown("MessageBoxForm", Sub(f) Click(f, text))
    End Sub

    <Fact>
    Public Sub NewMakesBlankAndTemplateDocuments()
        Dim frm As MainFrm = Clean()
        frm.NewFileButton.PerformClick()
        Assert.Equal("", Doc(frm).Editor.Text)
        Doc(frm).Close()
        Dim template As NewDocument = Cyralor.My.MyProject.Forms.NewDocument
        template.Show()
        template.NameTextBox.Text = "site"
        template.DocumentTypeComboBox.SelectedItem = "HTML"
        template.CreateButton.PerformClick()
        Assert.Equal("site.html", Doc(frm).TabText)
        Assert.Equal(Cyralor.My.Resources.html, Doc(frm).Editor.Text)
        Assert.Equal("html", Doc(frm).Editor.ConfigurationManager.Language)
        Doc(frm).Close()
    End Sub

    <Fact>
    Public Sub TemplateDialogOfCtrlShiftNGivesTheMainWindowBackItsInput()
        Dim frm As MainFrm = Clean()
        Using TestHost.WhenShown("NewDocument", Sub(f)
                                                   DirectCast(f, NewDocument).NameTextBox.Text = "tool"
                                                   DirectCast(f, NewDocument).DocumentTypeComboBox.SelectedItem = "PHP"
                                                   DirectCast(f, NewDocument).CreateButton.PerformClick()
                                               End Sub)
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.N)})
        End Using
        Assert.Equal("tool.php", Doc(frm).TabText)
        Assert.True(frm.Enabled)
        Doc(frm).Close()
    End Sub

    <Fact>
    Public Sub BackupsOfAKilledRunComeBackUnderTheirOwnNamesAndAskWhereToSave()
        Dim frm As MainFrm = Clean()
        frm.NewFileButton.PerformClick()
        Dim blank As String = Doc(frm).Text
        Dim temp As String = Directory.CreateDirectory(Path.Combine(MainFrm.DataPath, "Temp")).FullName
        File.WriteAllText(Path.Combine(temp, "c.js.0A1B"), "var c;")
        File.WriteAllText(Path.Combine(temp, blank & ".2C3D"), "new text")
        GetType(MainFrm).GetMethod("ReloadBackups", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
        Directory.Delete(temp, True)
        Dim docs = frm.DockPanel.Documents.OfType(Of DocumentDockableForm).ToList()
        Assert.Equal({"c.js:var c;:", blank & ":new text:"}.OrderBy(Function(x) x), docs.Select(Function(x) x.TabText & ":" & x.Editor.Text & ":" & x.Path).OrderBy(Function(x) x))
        Using TestHost.Answer("No")
            frm.CloseWindowsMenuItem.PerformClick()
        End Using
        ' A start after a clean close leaves backups alone; after a killed run (its start left the flag False) they come back.
        For Each killed As Boolean In {False, True}
            Using TestHost.Answer("No")
                frm.Close()
            End Using
            If killed Then AdvancedBugtracker.INI.INI_Speichern("Programm", "SuccessClosed", "False", MainFrm.INI_Pfad)
            File.WriteAllText(Path.Combine(Directory.CreateDirectory(temp).FullName, "b.css.4E5F"), "b{}")
            frm = TestHost.Main()
            Assert.Equal(killed, frm.DockPanel.Documents.OfType(Of DocumentDockableForm).Any(Function(x) x.TabText = "b.css"))
        Next
        Using TestHost.Answer("No")
            frm.CloseWindowsMenuItem.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub OpenPicksTheLexerBringsAnOpenFileToFrontAndTakesDrops()
        Dim frm As MainFrm = Clean()
        Dim page = Opened(frm, "page.html", "<p>x</p>")
        Assert.Equal("html", page.Editor.ConfigurationManager.Language)
        Dim notes = Opened(frm, "notes.txt", "a")
        Dim count As Integer = frm.DockPanel.DocumentsCount
        Assert.False(New DocumentDockableForm(frm.DockPanel).OpenFile(page.Path))
        Assert.Same(page, Doc(frm))
        Assert.Equal(count, frm.DockPanel.DocumentsCount)
        notes.Close()
        Dim data As New DataObject(DataFormats.FileDrop, New String() {notes.Path})
        frm.DockPanel_DragDrop(frm.DockPanel, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Dim dropped = frm.DockPanel.Documents.OfType(Of DocumentDockableForm).Single(Function(x) x.Path = notes.Path)
        dropped.Close()
        ' OpenFileAsync returns at once and makes the tab on the dock panel's thread (its title is set there).
        Dim later As New DocumentDockableForm(frm.DockPanel), threads As New List(Of Integer)
        AddHandler later.TextChanged, Sub() threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
        later.OpenFileAsync(notes.Path)
        TestHost.WaitFor(Function() frm.DockPanel.Documents.Contains(later))
        Assert.Equal("a", later.Editor.Text)
        Assert.Equal({Threading.Thread.CurrentThread.ManagedThreadId}, threads.Distinct())
        later.Close()
        page.Close()
    End Sub

    <Fact>
    Public Sub SaveAsCancelledKeepsTheDocumentChanged()
        Dim frm As MainFrm = Clean()
        frm.NewFileButton.PerformClick()
        Dim d = Doc(frm)
        Edit(d, "text")
        TestHost.WhenShown("DialogForm", Sub(f) Click(f, "Cancel"))
        frm.SaveAsMenuItem.PerformClick()
        Assert.True(d.TextEdited)
        Answer("No")
        d.Close()
        ' With no document open, Ctrl+Shift+S does nothing.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.S)})
        Assert.Equal(0, frm.DockPanel.DocumentsCount)
    End Sub

    <Theory>
    <InlineData(DocumentDockableForm.TextEncoding.UTF8, "EF-BB-BF-C3-A4")>
    <InlineData(DocumentDockableForm.TextEncoding.UTF8withoutBOM, "C3-A4")>
    <InlineData(DocumentDockableForm.TextEncoding.ANSI, "E4")>
    Public Sub SaveWritesTheChosenEncodingAndReadsItBack(encoding As DocumentDockableForm.TextEncoding, bytes As String)
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "enc.txt", "")
        d.Editor.Text = "ä"
        d.ChoosedEncoding = encoding
        frm.SaveFileMenuItem.PerformClick()
        Assert.Equal(bytes, BitConverter.ToString(File.ReadAllBytes(d.Path)))
        Assert.False(d.TextEdited)
        d.Close()
        If encoding <> DocumentDockableForm.TextEncoding.ANSI Then Assert.Equal("ä", Opened(frm, "enc.txt", IO.File.ReadAllText(d.Path)).Editor.Text) : Doc(frm).Close()
    End Sub

    ''' <summary> The file is written in SaveEncryptedMenuItem's format: a "#CyraLor" line, then the encrypted text. </summary>
    <Theory>
    <InlineData("4711", "secret text")>
    <InlineData("1234", "")>
    Public Sub EncryptedFileOpensOnlyWithItsPassword(password As String, expected As String)
        Dim frm As MainFrm = Clean()
        Dim file As String = Path.Combine(Dir, "secret.txt")
        IO.File.WriteAllText(file, "#CyraLor" & vbNewLine & Cyralor.My.MyProject.Forms.ShareDocument.EncryptString("secret text", "4711"))
        TestHost.WhenShown("AdvancedInputBoxInternal", Sub(f)
                                                          f.Controls.Find("TextBox1", True)(0).Text = password
                                                          Click(f, "OK")
                                                      End Sub)
        Dim d As New DocumentDockableForm(frm.DockPanel)
        d.OpenFile(file)
        Assert.Equal(expected = "", d.Editor Is Nothing OrElse d.Editor.Text <> "secret text")
        If frm.DockPanel.Documents.Contains(d) Then d.Close()
    End Sub

    <Fact>
    Public Sub RenameMovesTheFile()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "old.txt", "x")
        File.Delete(Path.Combine(Dir, "new.txt"))
        TestHost.WhenShown("AdvancedInputBoxInternal", Sub(f)
                                                          f.Controls.Find("TextBox1", True)(0).Text = "new.txt"
                                                          Click(f, "OK")
                                                      End Sub)
        frm.RenameMenuItem.PerformClick()
        Assert.True(File.Exists(Path.Combine(Dir, "new.txt")))
        Assert.False(File.Exists(Path.Combine(Dir, "old.txt")))
        Assert.Equal("new.txt", d.TabText)
        Edit(d, "y")
        frm.SaveFileMenuItem.PerformClick()
        Assert.Equal("yx", File.ReadAllText(Path.Combine(Dir, "new.txt")))
        Assert.False(File.Exists(Path.Combine(Dir, "old.txt")))
        d.Close()
    End Sub

    <Fact>
    Public Sub ClosingAChangedDocumentAsksAndYesSavesIt()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "close.txt", "")
        Dim other = Opened(frm, "other.txt", "o")
        Edit(d, "kept")
        Answer("Cancel")
        frm.CloseDocumentMenuItem.PerformClick()
        Assert.False(d.IsDisposed)
        Answer("Yes")
        d.Close()
        Assert.True(d.IsDisposed)
        Assert.Equal("kept", File.ReadAllText(Path.Combine(Dir, "close.txt")))
        Assert.Equal("o", File.ReadAllText(Path.Combine(Dir, "other.txt")))
        Opened(frm, "third.txt", "")
        frm.CloseWindowsToCurrentMenuItem.PerformClick()
        Assert.Equal(New Object() {other}, frm.DockPanel.Documents.ToArray())
        frm.CloseWindowsMenuItem.PerformClick()
        Assert.Equal(0, frm.DockPanel.DocumentsCount)
        ' Yes, then a cancelled Save as, keeps a new document open with its text.
        frm.NewFileButton.PerformClick()
        Dim fresh = Doc(frm)
        Edit(fresh, "unsaved")
        Answer("Yes")
        TestHost.WhenShown("DialogForm", Sub(f) Click(f, "Cancel"))
        fresh.Close()
        Assert.False(fresh.IsDisposed)
        Assert.Equal("unsaved", fresh.Editor.Text)
        ' The same at the program's closing keeps the program open.
        Answer("Yes")
        TestHost.WhenShown("DialogForm", Sub(f) Click(f, "Cancel"))
        frm.Close()
        Assert.False(frm.IsDisposed)
        Assert.False(fresh.IsDisposed)
        Answer("No")
        fresh.Close()
    End Sub

    <Fact>
    Public Sub TabMenuOfAnOpenedDocumentClosesAllOthers()
        Dim frm As MainFrm = Clean()
        Dim tab = Opened(frm, "tab.txt", "t")
        Opened(frm, "next.txt", "n")
        tab.Activate()
        Assert.Same(frm.TabContext, tab.TabPageContextMenu)
        tab.TabPageContextMenu.MenuItems(3).PerformClick()
        Assert.Equal(New Object() {tab}, frm.DockPanel.Documents.ToArray())
        tab.Close()
    End Sub

    ''' <summary> .ci/run makes cups-pdf the default printer, writing each job as a PDF into this folder. </summary>
    Private Const PrintedFolder As String = "/var/spool/cups-pdf/cyralor"

    <Fact>
    Public Sub PrintAfterAPreviewSendsTheTextToThePrinterAndExportHtmlEncodesIt()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "print.txt", String.Join(vbCrLf, Enumerable.Range(1, 120)))
        Dim before As Integer = If(Directory.Exists(PrintedFolder), Directory.GetFiles(PrintedFolder).Length, 0)
        Using TestHost.WhenShown("PrintPreviewDialog", Sub(f) f.Close())
            frm.PrintPreviewMenuItem.PerformClick()
        End Using
        Using TestHost.WhenShown("DialogForm", Sub(f) CType(f.AcceptButton, Button).PerformClick())
            frm.PrintDialogMenuItem.PerformClick()
        End Using
        ' The PDF is read again until the printer has written all of it.
        Dim text As String = ""
        TestHost.WaitFor(Function()
                             If Not Directory.Exists(PrintedFolder) OrElse Directory.GetFiles(PrintedFolder).Length = before Then Return False
                             Dim pdf As String = Directory.GetFiles(PrintedFolder).OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
                             text = Process.Start(New ProcessStartInfo("pdftotext", pdf & " -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}).StandardOutput.ReadToEnd()
                             Return text.Contains("120")
                         End Function, 60)
        Assert.Contains("120", text)
        ' pdftotext ends each page with a form feed.
        Assert.InRange(text.Count(Function(c) c = ControlChars.FormFeed), 2, 4)
        d.Editor.Text = "<b>&"
        Assert.Contains("&lt;b&gt;&amp;", d.Editor.ExportHtml())
        Answer("No")
        d.Close()
    End Sub

    <Fact>
    Public Sub EditMenuUndoesCutsPastesSelectsAndInserts()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "edit.html", "")
        Edit(d, "ab")
        frm.UndoMenuItem.PerformClick()
        Assert.Equal("a", d.Editor.Text)
        frm.RedoMenuItem.PerformClick()
        Assert.Equal("ab", d.Editor.Text)
        frm.MarkAllMenuItem.PerformClick()
        frm.CutMenuItem.PerformClick()
        Assert.Equal("", d.Editor.Text)
        frm.PasteMenuItem.PerformClick()
        Assert.Equal("ab", d.Editor.Text)
        d.Editor.Selection.Range = New ScintillaNET.Range(1, 2, d.Editor)
        frm.EditorDeleteMenuItem.PerformClick()
        Assert.Equal("a", d.Editor.Text)
        d.Editor.CurrentPos = 0
        frm.AndMenuItem.PerformClick()
        Assert.Equal("&amp;a", d.Editor.Text)
        Answer("No")
        d.Close()
    End Sub

    <Fact>
    Public Sub PasteAfterUndoAndRedoPutsTheCaretAfterThePastedText()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "paste.txt", "")
        For Each c As Char In "one two"
            d.Editor.InsertText(c)
        Next
        For i As Integer = 1 To 3
            frm.UndoMenuItem.PerformClick()
        Next
        frm.RedoMenuItem.PerformClick()
        frm.MarkAllMenuItem.PerformClick()
        frm.CopyMenuItem.PerformClick()
        d.Editor.CurrentPos = d.Editor.TextLength
        d.Editor.InsertText("|")
        frm.PasteMenuItem.PerformClick()
        frm.MarkAllMenuItem.PerformClick()
        frm.CutMenuItem.PerformClick()
        d.Editor.InsertText("[")
        frm.PasteMenuItem.PerformClick()
        d.Editor.InsertText("]")
        Assert.Equal("[one t|one t]", d.Editor.Text)
        Answer("No")
        d.Close()
    End Sub

    <Fact>
    Public Sub CommentAndUncommentUseTheLexersPrefixesOnEveryLine()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "run.bat", "echo a" & vbLf & "echo b")
        frm.MarkAllMenuItem.PerformClick()
        frm.SetCommentMenuItem.PerformClick()
        Assert.Equal("REM echo a" & vbLf & "REM echo b", d.Editor.Text)
        frm.MarkAllMenuItem.PerformClick()
        frm.RemoveCommentMenuItem.PerformClick()
        Assert.Equal("echo a" & vbLf & "echo b", d.Editor.Text)
        frm.SetSyntax("HTML")
        frm.MarkAllMenuItem.PerformClick()
        frm.SetCommentMenuItem.PerformClick()
        Assert.Equal("<!--echo a" & vbLf & "echo b-->", d.Editor.Text)
        Answer("No")
        d.Close()
    End Sub

    ''' <summary> In html the opening bracket key adds its closing bracket; the closing bracket key after a tag name adds the closing tag and takes that bracket out again before the key types its own. </summary>
    <Fact>
    Public Sub ClosingTagHelperKeepsTheTagWithUmlautsAfterTheCaret()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "tag.html", "ä")
        Dim keyDown = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        d.Editor.CurrentPos = 0
        keyDown.Invoke(d.Editor, {New KeyEventArgs(Keys.OemBackslash)})
        d.Editor.InsertText("<p")
        keyDown.Invoke(d.Editor, {New KeyEventArgs(Keys.Shift Or Keys.OemBackslash)})
        d.Editor.InsertText(">")
        Assert.Equal("<p></p>ä", d.Editor.Text)
        Answer("No")
        d.Close()
    End Sub

    <Fact>
    Public Sub FindButtonShowsAFindWindowThatSelectsTheNextMatch()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "find.txt", "one two one")
        d.Editor.CurrentPos = 1
        frm.FindButton.PerformClick()
        Dim find As Form = Application.OpenForms.Cast(Of Form).Last()
        Assert.Equal("Find", find.Text)
        find.Controls.OfType(Of TextBox).First().Text = "ONE"
        Click(find, "Find next")
        Assert.Equal(8, d.Editor.Selection.Start)
        Click(find, "Find next")
        Assert.Equal(0, d.Editor.Selection.Start)
        find.Close()
        d.Close()
    End Sub

    <Fact>
    Public Sub ViewJobsFollowTheActiveDocument()
        Dim frm As MainFrm = Clean()
        Dim d = Opened(frm, "view.txt", "ab" & vbCrLf & "cd")
        Assert.Equal("text", d.Editor.ConfigurationManager.Language)
        frm.SyntaxMenu.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = "CSS").PerformClick()
        Assert.Equal("css", d.Editor.ConfigurationManager.Language)
        d.Editor.CurrentPos = 5
        frm.RefreshStatusbar(d.Editor)
        Assert.EndsWith(" 2", frm.CurrentLineStatusLabel.Text)
        Assert.EndsWith(" 2", frm.CurrentColumnStatusLabel.Text)
        Assert.EndsWith(" 2", frm.LinesStatusLabel.Text)
        Dim wrap As Boolean = frm.Linewrap
        frm.LinebreakMenuItem.PerformClick()
        Assert.Equal(Not wrap, d.Editor.WordWrap)
        frm.LinebreakMenuItem.PerformClick()
        frm.ShowWhitespaceMenuItem.PerformClick()
        Assert.Equal(If(frm.Whitespace, ScintillaNET.WhitespaceMode.VisibleAlways, ScintillaNET.WhitespaceMode.Invisible), d.Editor.Whitespace.Mode)
        frm.ShowWhitespaceMenuItem.PerformClick()
        frm.CompactViewMenuItem.PerformClick()
        Assert.False(frm.StatusStrip1.Visible)
        frm.CompactViewMenuItem.PerformClick()
        Assert.True(frm.StatusStrip1.Visible)
        d.Close()
    End Sub

    <Fact>
    Public Sub LastSessionReopensAsDocumentsAndRecentFiles()
        Dim frm As MainFrm = Clean()
        Dim a As String = Path.Combine(Dir, "s1.html"), b As String = Path.Combine(Dir, "s2.txt")
        File.WriteAllText(a, "1")
        File.WriteAllText(b, "2")
        File.WriteAllText(Path.Combine(MainFrm.DataPath, "last.dat"), a & vbCrLf & b)
        AdvancedBugtracker.INI.INI_Speichern("Programm", "ContinueSession", "True", MainFrm.INI_Pfad)
        Assert.Equal(2, frm.LoadLastDat())
        Assert.Equal({a, b}, frm.DockPanel.Documents.OfType(Of DocumentDockableForm).Select(Function(x) x.Path))
        Assert.Contains(frm.FileMenuItem.MenuItems.Cast(Of MenuItem), Function(m) m.Text = a)
        frm.CloseWindowsMenuItem.PerformClick()
        File.Delete(Path.Combine(MainFrm.DataPath, "last.dat"))
    End Sub
End Class
