Imports System.IO
Imports System.Reflection
Imports Cyralor

''' <summary>
''' Code gallery, clipboard watcher, colour picker, blind text generator and live preview, driven
''' through their own buttons; every message box is answered Yes while a test runs.
''' </summary>
Public Class ToolWindowTests
    Implements IDisposable
    Private ReadOnly answer As New Timer With {.Interval = 100}

    Public Sub New()
        AddHandler answer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToArray()
                                        f.DialogResult = DialogResult.Yes
                                    Next
                                End Sub
        answer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answer.Dispose()
    End Sub





    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Private Shared Function Friendly(owner As Object, name As String) As Object
        Return owner.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

#Region "Code gallery"
    Private Shared Function NewGallery() As CodeGallery
        Dim frm As MainFrm = Main()
        If frm.Lexers Is Nothing Then Lexer.LoadLexers(frm)
        Dim gallery As New CodeGallery
        gallery.DataBasePath = Path.Combine(Path.GetTempPath(), "cyralor-gallery-" & Guid.NewGuid().ToString("N") & ".mdb")
        gallery.Show()
        Assert.True(File.Exists(gallery.DataBasePath))
        Return gallery
    End Function

    ' Fills the CodeGalleryEditor dialog when it opens and saves it.
    Private Shared Sub WhenEditorShown(title As String, code As String, Optional language As String = "HTML", Optional category As Integer = 1)
        WhenShown("CodeGalleryEditor", Sub(f)
                                           Find(Of TextBox)(f, "TitleTextBox").Text = title
                                           Find(Of TextBox)(f, "DescriptionTextBox").Text = "about " & title
                                           Find(Of ComboBox)(f, "LanguageComboBox").SelectedItem = language
                                           Find(Of ComboBox)(f, "CategoryComboBox").SelectedIndex = category
                                           Find(Of Panel)(f, "CodePanel").Controls(0).Text = code
                                           Find(Of Button)(f, "SaveButton").PerformClick()
                                           If f.Visible Then f.Close()
                                       End Sub)
    End Sub

    Private Shared Sub AddSnippet(gallery As CodeGallery, title As String, code As String)
        WhenEditorShown(title, code)
        Find(Of Button)(gallery, "NewButton").PerformClick()
    End Sub

    Private Shared Function Titles(gallery As CodeGallery) As String()
        Return Find(Of ListView)(gallery, "EntriesListView").Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    Private Shared Sub SelectEntry(gallery As CodeGallery, title As String)
        Dim list As ListView = Find(Of ListView)(gallery, "EntriesListView")
        list.SelectedItems.Clear()
        list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = title).Selected = True
        Raise(list, "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Function ShownCode(gallery As CodeGallery) As String
        Return Find(Of Panel)(gallery, "CodePanel").Controls(0).Text
    End Function

    Private Shared Function Row(gallery As CodeGallery, title As String) As DataRow
        Return gallery.publicdt.Rows.Cast(Of DataRow).Single(Function(r) CStr(r(5)) = title)
    End Function

    <Fact>
    Public Sub GalleryAddsListsShowsEditsAndDeletesASnippet()
        Dim gallery As CodeGallery = NewGallery()
        Assert.Empty(Titles(gallery))
        AddSnippet(gallery, "Page skeleton", "<html><body></body></html>")
        Assert.Equal({"Page skeleton"}, Titles(gallery))
        Assert.Equal({"Page skeleton", "about Page skeleton", "<html><body></body></html>", "HTML"}, {"Title", "Description", "Content", "Lexer"}.Select(Function(c) CStr(Row(gallery, "Page skeleton")(c))).ToArray())

        SelectEntry(gallery, "Page skeleton")
        Assert.Equal("Page skeleton", Find(Of Control)(gallery, "TitleLabel").Text)
        Assert.Equal("about Page skeleton", Find(Of TextBox)(gallery, "Description").Text)
        Assert.Equal("<html><body></body></html>", ShownCode(gallery))

        WhenEditorShown("Page skeleton", "<html><head></head><body></body></html>", "CSS", 2)
        Find(Of Button)(gallery, "EditButton").PerformClick()
        Assert.Equal("<html><head></head><body></body></html>", CStr(Row(gallery, "Page skeleton")("Content")))
        Assert.Equal("CSS", CStr(Row(gallery, "Page skeleton")("Lexer")))
        SelectEntry(gallery, "Page skeleton")
        Assert.Equal("<html><head></head><body></body></html>", ShownCode(gallery))

        SelectEntry(gallery, "Page skeleton")
        Find(Of Button)(gallery, "DeleteButton").PerformClick()
        Assert.Empty(Titles(gallery))
        Assert.Equal(0, gallery.publicdt.Rows.Count)

        ' Title, description and code longer than 50 characters are kept whole.
        Dim longTitle As String = "A page with four paragraphs, each with the same text"
        Dim longCode As String = String.Join(vbLf, Enumerable.Repeat("<p>a paragraph of the page</p>", 4))
        AddSnippet(gallery, longTitle, longCode)
        Assert.Equal({longTitle, "about " & longTitle, longCode}, {"Title", "Description", "Content"}.Select(Function(c) CStr(Row(gallery, longTitle)(c))).ToArray())
        gallery.Close()

        ' A gallery made before, whose text columns hold 50 characters: an edit too long for them
        ' is not saved, and the user is told.
        Dim oldPath As String = Path.Combine(Path.GetTempPath(), "cyralor-gallery-" & Guid.NewGuid().ToString("N") & ".mdb")
        Dim cn As New OleDbSqlite.OleDbConnection With {.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & oldPath & ";"}
        cn.Open()
        Call New OleDbSqlite.OleDbCommand("CREATE TABLE Items(ID nvarchar(50), Description nvarchar(50), Content nvarchar(50), Lexer nvarchar(50), Category nvarchar(50), Title nvarchar(50))", cn).ExecuteNonQuery()
        cn.Close()
        Dim old As New CodeGallery With {.DataBasePath = oldPath}
        old.Show()
        AddSnippet(old, "Short", "<p></p>")
        SelectEntry(old, "Short")
        answer.Stop()
        Dim said As String = Nothing
        WhenShown("MessageBoxForm", Sub(f)
                                        said = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                        f.Close()
                                    End Sub)
        WhenEditorShown("Short", longCode)
        Find(Of Button)(old, "EditButton").PerformClick()
        answer.Start()
        Assert.Equal(Cyralor.My.Resources.MainFrm_ThereWasAnError_Text, said)
        Assert.Equal("<p></p>", CStr(Row(old, "Short")("Content")))
        old.Close()
    End Sub

    <Fact>
    Public Sub GalleryGivesANewSnippetAFreeIdAfterADelete()
        Dim gallery As CodeGallery = NewGallery()
        AddSnippet(gallery, "A", "a")
        AddSnippet(gallery, "B", "b")
        SelectEntry(gallery, "A")
        Find(Of Button)(gallery, "DeleteButton").PerformClick()
        AddSnippet(gallery, "C", "c")
        Assert.Equal({"B", "C"}, Titles(gallery))
        Assert.Equal(2, gallery.publicdt.Rows.Cast(Of DataRow).Select(Function(r) r(0)).Distinct().Count())

        ' Renaming B, whose ID is no longer its place in the list, renames B.
        SelectEntry(gallery, "B")
        WhenShown("AdvancedInputBoxInternal", Sub(f)
                                                  Find(Of TextBox)(f, "TextBox1").Text = "B2"
                                                  Find(Of Button)(f, "OK_Button").PerformClick()
                                              End Sub)
        gallery.GetType().GetMethod("RenameMenuItem_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(gallery, {Nothing, EventArgs.Empty})
        Assert.Equal({"B2", "C"}, Titles(gallery))
        gallery.Close()
    End Sub

    <Fact>
    Public Sub GalleryShowsAndEditsTheSelectedSnippetOfTheSortedList()
        Dim gallery As CodeGallery = NewGallery()
        AddSnippet(gallery, "Zeta", "zeta code")
        AddSnippet(gallery, "Alpha", "alpha code")
        Assert.Equal({"Alpha", "Zeta"}, Titles(gallery))
        SelectEntry(gallery, "Alpha")
        Assert.Equal("alpha code", ShownCode(gallery))
        WhenEditorShown("Alpha", "alpha code 2")
        Find(Of Button)(gallery, "EditButton").PerformClick()
        Assert.Equal("alpha code 2", CStr(Row(gallery, "Alpha")("Content")))
        Assert.Equal("zeta code", CStr(Row(gallery, "Zeta")("Content")))
        gallery.Close()
    End Sub

    <Fact>
    Public Sub CategoryIsAddedToTheLanguagesCategoriesWideningTheirColumn()
        Main()
        Dim cn As New OleDbSqlite.OleDbConnection With {.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Cyralor.My.MyProject.Forms.CodeGallery.DataBasePath & ";"}
        cn.Open()
        Call New OleDbSqlite.OleDbCommand("CREATE TABLE Rubriken2(ID nvarchar(50), Sprache nvarchar(50), Kategorie varchar(4))", cn).ExecuteNonQuery()
        Dim insert As New OleDbSqlite.OleDbCommand("INSERT INTO Rubriken2(ID, Sprache, Kategorie) VALUES (?, ?, ?)", cn)
        For Each value As String In {"1", "HTML", "A|"}
            insert.Parameters.AddWithValue("@" & value, value)
        Next
        insert.ExecuteNonQuery()
        cn.Close()
        ' "A|BC|" is too long for the column: the first click widens it, the second saves.
        WhenShown("CodeGallery_addCategorie", Sub(f)
                                                  Find(Of TextBox)(f, "TextBox1").Text = "BC"
                                                  Find(Of Button)(f, "Button1").PerformClick()
                                                  Find(Of Button)(f, "Button1").PerformClick()
                                                  If f.Visible Then f.Close()
                                              End Sub)
        Call New CodeGallery_addCategorie().showMe("HTML", "1")
        Dim dt As New DataTable
        cn.Open()
        Call New OleDbSqlite.OleDbDataAdapter("select Kategorie from Rubriken2", cn).Fill(dt)
        cn.Close()
        Assert.Equal("A|BC|", CStr(dt.Rows(0)(0)))
    End Sub
#End Region

    <Fact>
    Public Sub WatcherRecordsCopiedTextsRestoresAndDeletesThem()
        Dim watcher As New ClipboardWatcherform
        watcher.Show()
        Dim list As ListView = Find(Of ListView)(watcher, "ItemsListView")
        WaitFor(Function() False, 1.5)
        Dim rows As Func(Of String()) = Function() list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
        Dim before As String() = rows()
        For Each text As String In {"first copy", "second copy", "third copy"}
            Clipboard.SetText(text)
            WaitFor(Function() rows().LastOrDefault() = text)
        Next
        Assert.Equal(before.Concat({"first copy", "second copy", "third copy"}), rows())

        list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "second copy").Selected = True
        Find(Of Button)(watcher, "DeleteButton").PerformClick()
        Assert.Equal(before.Concat({"first copy", "third copy"}), rows())

        list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "third copy").Selected = True
        Raise(list, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("third copy", Clipboard.GetText())
        WaitFor(Function() False, 1.5)
        Assert.Equal(before.Concat({"first copy"}), rows())

        ' A file copy gets a row; the text copied after it is restored from its own row.
        Clipboard.SetFileDropList(New Specialized.StringCollection From {Path.Combine(Path.GetTempPath(), "copied.txt")})
        WaitFor(Function() rows().Length = before.Length + 2)
        Clipboard.SetText("after the file")
        WaitFor(Function() rows().LastOrDefault() = "after the file")
        list.Items(list.Items.Count - 1).Selected = True
        Raise(list, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("after the file", Clipboard.GetText())
        watcher.Close()
    End Sub

    <Fact>
    Public Sub TextCopiedInAnotherProgramAfterTheEditorsCopyIsRecordedAndPasted()
        Dim frm As MainFrm = Main()
        Dim watcher As New ClipboardWatcherform
        watcher.Show()
        frm.NewFileButton.PerformClick()
        Dim d = DirectCast(frm.DockPanel.ActiveDocument, DocumentDockableForm)
        d.Editor.InsertText("mine")
        frm.MarkAllMenuItem.PerformClick()
        frm.CopyMenuItem.PerformClick()
        ClipboardWatcher.Singleton.Poll()
        Process.Start("sh", "-c ""printf other | xclip -selection clipboard""").WaitForExit()
        ClipboardWatcher.Singleton.Poll()
        Assert.Equal("other", Find(Of ListView)(watcher, "ItemsListView").Items.Cast(Of ListViewItem).Last().Text)
        frm.PasteMenuItem.PerformClick()
        Assert.Equal("other", d.Editor.Text)

        ' An image copied in another program holds no text to record; text copied next is recorded.
        Dim image As String = Path.Combine(Path.GetTempPath(), "cyralor-copied.png")
        Using b As New Bitmap(4, 4)
            b.Save(image, Imaging.ImageFormat.Png)
        End Using
        Process.Start("xclip", "-selection clipboard -t image/png -i " & image).WaitForExit()
        ClipboardWatcher.Singleton.Poll()
        Process.Start("sh", "-c ""printf again | xclip -selection clipboard""").WaitForExit()
        ClipboardWatcher.Singleton.Poll()
        Assert.Equal("again", Find(Of ListView)(watcher, "ItemsListView").Items.Cast(Of ListViewItem).Last().Text)
        watcher.Close()
        ' Disposed without the save question, which this class answers Yes.
        d.Dispose()
    End Sub

    <Fact>
    Public Sub PickedColourReachesTheMainWindowAsHexAndRgb()
        Dim frm As MainFrm = Main()
        Dim button As ToolStripButton = Friendly(frm, "ColorpickerButton")
        Dim picks As New Dictionary(Of String, Action(Of Form)) From {
            {"#1A2B3C", Sub(f) Find(Of TextBox)(f, "HexTextBox").Text = "1A2B3C"},
            {"#0A141E", Sub(f)
                            Find(Of TrackBar)(f, "R").Value = 10
                            Find(Of TrackBar)(f, "G").Value = 20
                            Find(Of TrackBar)(f, "B").Value = 30
                        End Sub}}
        Dim fromBar As Color
        picks.Add("bar", Sub(f)
                             fromBar = DirectCast(f.GetType().GetField("bit", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Bitmap).GetPixel(200, 20)
                             Raise(Find(Of PictureBox)(f, "ColorsPictureBox"), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 200, 20, 0))
                         End Sub)
        For Each pick In picks
            WhenShown("Colorpicker", Sub(f)
                                         pick.Value.Invoke(f)
                                         Find(Of Button)(f, "OkButton").PerformClick()
                                     End Sub)
            button.PerformClick()
            Dim c As Color = button.BackColor
            Dim hex As String = If(pick.Key = "bar", String.Format("#{0:X2}{1:X2}{2:X2}", fromBar.R, fromBar.G, fromBar.B), pick.Key)
            Assert.Equal(hex, String.Format("#{0:X2}{1:X2}{2:X2}", c.R, c.G, c.B))
            DirectCast(Friendly(frm, "hex2"), ToolStripItem).PerformClick()
            Assert.Equal(hex, Clipboard.GetText())
            DirectCast(Friendly(frm, "RGB"), ToolStripItem).PerformClick()
            Assert.Equal(c.R & ", " & c.G & ", " & c.B, Clipboard.GetText())
        Next
        Assert.NotEqual(Color.Black.ToArgb(), fromBar.ToArgb())
    End Sub

    <Fact>
    Public Sub BlindTextHasTheAskedNumberOfWords()
        For Each count As Integer In {1, 3, 4, 10, 250}
            Dim generator As New BlindtextGenerator
            generator.Show()
            Find(Of NumericUpDown)(generator, "NumericUpDown1").Value = count
            Find(Of Button)(generator, "CopyButton").PerformClick()
            Assert.Equal(count, Clipboard.GetText().Split(" "c).Length)
            generator.Close()
        Next
    End Sub

    <Fact>
    Public Sub PreviewShowsTheTitleOfTheDocumentAndFollowsEdits()
        Dim gecko As Boolean = MainFrm.GeckoInstalled
        MainFrm.GeckoInstalled = True
        Dim frm As MainFrm = TestHost.Main()
        frm.NewFileButton.PerformClick()
        WaitFor(Function() frm.DockPanel.ActiveDocument Is frm.DockPanel.Documents.Last())
        Dim doc As DocumentDockableForm = frm.AktuelleForm
        Dim editor As ScintillaNET.Scintilla = doc.Editor
        editor.Text = "<html><head><title>First page</title></head><body>one</body></html>"
        Dim preview As New LivePreview
        preview.Show()
        Dim strip As StatusStrip = Find(Of StatusStrip)(preview, "StatusStrip1")
        Dim engines As ToolStripSplitButton = strip.Items("EngineSelectorDropDownButton")
        Assert.Equal("Gecko (Firefox)", engines.DropDownItems(1).Text)
        engines.DropDownItems(1).PerformClick()
        Dim title As ToolStripItem = strip.Items("SiteTitleLabel")
        WaitFor(Function() title.Text.EndsWith("First page"))
        Assert.EndsWith("First page", title.Text)

        editor.Text = "<html><head><title>Second page</title></head><body>two</body></html>"
        doc.TextModifiedForLivePreview = True
        WaitFor(Function() title.Text.EndsWith("Second page"))
        Assert.EndsWith("Second page", title.Text)
        preview.Close()
        MainFrm.GeckoInstalled = gecko
        answer.Stop()
        Using TestHost.Answer("No")
            doc.Close()
        End Using
        answer.Start()
    End Sub
End Class
