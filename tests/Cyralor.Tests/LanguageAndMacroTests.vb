Imports Cyralor
Imports System.IO

''' <summary> Language manager, IntelliSense, the Settings dialog and macros, run through the program's own forms. </summary>
Public Class LanguageAndMacroTests
    Private Shared Function Doc(frm As MainFrm) As DocumentDockableForm
        Return DirectCast(frm.DockPanel.ActiveDocument, DocumentDockableForm)
    End Function

    ''' <summary> Answers the next modal dialog of that type: sets the text box, then clicks the button. </summary>
    Private Shared Sub Answer(form As String, box As String, text As String, button As String)
        TestHost.WhenShown(form, Sub(f)
                                     TestHost.Find(Of TextBox)(f, box).Text = text
                                     TestHost.Find(Of Button)(f, button).PerformClick()
                                 End Sub)
    End Sub

    ''' <summary> Closes the next message box and returns its text. </summary>
    Private Shared Function MessageText() As Func(Of String)
        Dim said As String = Nothing
        TestHost.WhenShown("MessageBoxForm", Sub(f)
                                                 said = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                                 f.Close()
                                             End Sub)
        Return Function() said
    End Function

    ''' <summary> Closes the document, answering No to the question to save it. </summary>
    Private Shared Sub Close(d As DocumentDockableForm)
        If d.TextEdited Then TestHost.WhenShown("MessageBoxForm", Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "No").PerformClick())
        d.Close()
    End Sub

    ''' <summary> Types the text as the keyboard would: a key-down and a character message per key. </summary>
    Private Shared Sub Type(editor As Control, text As String)
        For Each c As Char In text
            MacroPlayer.SendMessage(editor.Handle, &H100, AscW(Char.ToUpper(c)), "1")
            MacroPlayer.SendMessage(editor.Handle, &H102, AscW(c), "1")
        Next
    End Sub

    <Fact>
    Public Sub LanguageAddedInTheManagerIsLoadedByTheLexers()
        Dim frm As MainFrm = TestHost.Main()
        ' A file in the folder that is no language is named in a message and left out.
        Dim broken As String = Path.Combine(Application.StartupPath, "languages", "Broken.xml")
        Directory.CreateDirectory(Path.GetDirectoryName(broken))
        File.WriteAllText(broken, "no language")
        Dim said As Func(Of String) = MessageText()
        Dim lm As New LanguageManager
        lm.Show()
        File.Delete(broken)
        Assert.Equal(String.Format(Cyralor.My.Resources.MainFrm_LoadLexers_FileCorrupted, "Broken.xml"), said())
        Answer("AdvancedInputBoxInternal", "TextBox1", "Zeta", "OK_Button")
        lm.AddLanguageButton.PerformClick()
        lm.AdvancedListView1.Items(lm.AdvancedListView1.Items.Count - 1).Selected = True
        lm.NameTextbox.Text = "Zeta Lang"
        lm.FileextensionsTextbox.Text = ".zt,.zeta"
        lm.AutoCompleteTextBox.Text = "zone zebra"
        lm.LexerComboBox.Text = "HYPERTEXT"
        TestHost.WhenShown("AddRule", Sub(f)
                                          Dim r = DirectCast(f, AddRule)
                                          r.NamesComboBox.SelectedIndex = 1
                                          r.KeywordsTextBox.Text = "zebra, zone"
                                          r.OkButton.PerformClick()
                                      End Sub)
        lm.AddRuleButton.PerformClick()
        Assert.Equal("Keywords2", lm.AdvancedListView2.Items(0).Text)
        ' A save that fails is reported; the next one writes the file.
        Using locked As New FileStream(Path.Combine(Application.StartupPath, "languages", "Zeta.xml"), FileMode.Open, FileAccess.Read, FileShare.None)
            said = MessageText()
            lm.ApplyChangesButton.PerformClick()
            Assert.Equal(Cyralor.My.Resources.LanguageManager_AddLanguage_Click_Error_Message, said())
        End Using
        lm.ApplyChangesButton.PerformClick()

        Lexer.LoadLexers(frm)
        Dim zeta As Lexer = frm.Lexers.Find(Function(l) l.Name = "Zeta Lang")
        Assert.Equal({".zt", ".zeta"}, zeta.Extensions)
        Assert.Equal({"zebra", "zone"}, zeta.Keywords)
        Assert.Contains(frm.SyntaxMenu.MenuItems.Cast(Of MenuItem), Function(m) m.Text = "Zeta Lang")

        lm.RemoveLanguageButton.PerformClick()
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "languages", "Zeta.xml")))
        lm.Close()
        Lexer.LoadLexers(frm)
    End Sub

    ''' <summary> Turns IntelliSense on and opens a new empty file with this extension. </summary>
    Private Shared Function OpenedWithIntelliSense(frm As MainFrm, extension As String) As DocumentDockableForm
        frm.IntelliSenseMenuItem.Checked = True
        Dim file As String = Path.Combine(Path.GetTempPath(), "intellisense" & extension)
        IO.File.WriteAllText(file, "")
        Dim d As New DocumentDockableForm(frm.DockPanel)
        d.OpenFile(file)
        Return d
    End Function

    <Fact>
    Public Sub IntelliSenseListsTheLexerKeywordsAndPutsTheChosenOneIn()
        Dim frm As MainFrm = TestHost.Main()
        Dim d = OpenedWithIntelliSense(frm, ".css")
        d.Editor.InsertText("colo")
        d.Editor.GetType().GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d.Editor, {New KeyEventArgs(Keys.O)})
        Dim list As ListBox = d.Editor.Controls.OfType(Of ListBox).Single()
        Assert.True(list.Visible)
        Assert.Equal(frm.Lexers.Find(Function(l) l.Extensions.Contains(".css")).Keywords, list.Items.Cast(Of String))
        Assert.Equal("color", list.SelectedItem)
        Dim enter As Message = Message.Create(d.Editor.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
        d.Editor.PreProcessMessage(enter)
        Assert.Equal("color", d.Editor.Text)
        frm.IntelliSenseMenuItem.Checked = False
        Close(d)
    End Sub

    <Fact>
    Public Sub IntelliSenseOffersTheFirstKeywordOfTheList()
        Dim frm As MainFrm = TestHost.Main()
        Dim d = OpenedWithIntelliSense(frm, ".js")
        Dim first As String = d.Editor.AutoComplete.List(0)
        d.Editor.InsertText(first.Substring(0, 2))
        d.Editor.GetType().GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d.Editor, {New KeyEventArgs(Keys.R)})
        Assert.Equal(first, d.Editor.Controls.OfType(Of ListBox).Single(Function(l) l.Visible).SelectedItem)
        frm.IntelliSenseMenuItem.Checked = False
        Close(d)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndReadAtTheNextStart()
        Dim frm As MainFrm = TestHost.Main()
        AdvancedBugtracker.INI.INI_Speichern("Programm", "BetaCheck", "True", MainFrm.INI_Pfad)
        Dim s As New Settings
        s.Show()
        Assert.True(s.BetaCheckCheckBox.Checked)
        s.ForceEnglishCheckBox.Checked = True
        s.ContinueSessionCheckBox.Checked = False
        s.SaveButton.PerformClick()
        Assert.Equal("True", AdvancedBugtracker.INI.INI_Abrufen("Programm", "ForceEnglish", "", MainFrm.INI_Pfad))
        Assert.Equal("False", AdvancedBugtracker.INI.INI_Abrufen("Programm", "ContinueSession", "", MainFrm.INI_Pfad))
        Dim culture = Threading.Thread.CurrentThread.CurrentUICulture
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("de-DE")
        ' Documents that earlier tests left edited are not saved.
        Using TestHost.Answer("No")
            frm.Close()
        End Using
        Dim again As MainFrm = TestHost.Main()
        Assert.Equal("en-US", Threading.Thread.CurrentThread.CurrentUICulture.Name)
        ' The new start opens its command line, here the test assembly, as a document.
        For Each d In again.DockPanel.Documents.OfType(Of DocumentDockableForm).ToArray()
            Close(d)
        Next
        Threading.Thread.CurrentThread.CurrentUICulture = culture
        AdvancedBugtracker.INI.INI_Speichern("Programm", "ForceEnglish", "False", MainFrm.INI_Pfad)
        AdvancedBugtracker.INI.INI_Speichern("Programm", "ContinueSession", "True", MainFrm.INI_Pfad)
        AdvancedBugtracker.INI.INI_Speichern("Programm", "BetaCheck", "False", MainFrm.INI_Pfad)
    End Sub

    <Fact>
    Public Sub ExplorerIntegrationIsWrittenAndRemovedInTheRegistry()
        TestHost.Main()
        Dim s As New Settings
        s.Show()
        Dim said As String = Nothing
        TestHost.WhenShown("MessageBoxForm", Sub(f)
                                                 said = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                                 f.Close()
                                             End Sub)
        s.IntegrateButton.PerformClick()
        Assert.Equal(Cyralor.My.Resources.Settings_AddIntegration_Success, said)
        Assert.NotNull(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Classes\*\shell\cyralor\command"))
        TestHost.WhenShown("MessageBoxForm", Sub(f) f.Close())
        s.RemoveIntegrationButton.PerformClick()
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Classes\*\shell\cyralor"))
        s.Close()
    End Sub

    <Fact>
    Public Sub RecordedMacroIsSavedLoadedAgainAndPlayed()
        Dim frm As MainFrm = TestHost.Main()
        frm.NewFileButton.PerformClick()
        ' The dock panel takes the new tab as its active document, where a macro plays.
        TestHost.WaitFor(Function() frm.DockPanel.ActiveDocument Is frm.DockPanel.Documents.Last())
        Dim first = Doc(frm)
        first.Editor.Text = ""
        ' Longer than 32 keys: the recorded keys then take more than 1024 characters in macros.ini.
        Dim text As String = "a recorded macro types this line again", name As String = "t7-" & Now.Ticks
        frm.StartMacroRecordingMenuItem.PerformClick()
        Type(first.Editor, text)
        frm.StopMacroRecordingMenuItem.PerformClick()
        Answer("SaveMacro", "MacroName", name, "Save")
        frm.SaveMacroMenuItem.PerformClick()
        Assert.Equal(text, first.Editor.Text)

        Dim loaded As Macro = frm.Macros.Single(Function(m) m.Name = name)
        Assert.Equal(MacroRecorder.ActiveRecorder.RecordedMacro.KeyMessages.Select(Function(m) {m.Msg, m.WParam.ToInt32, m.LParam.ToInt32}),
                     loaded.KeyMessages.Select(Function(m) {m.Msg, m.WParam.ToInt32, m.LParam.ToInt32}))
        first.Editor.Text = ""
        Dim item As MenuItem = frm.MacroMenuItem.MenuItems.Cast(Of MenuItem).Single(Function(m) m.Text = name)
        item.MenuItems(1).PerformClick()
        Assert.Equal(text, first.Editor.Text)
        Assert.False(MacroPlayer.MacroIsPlaying)

        item.MenuItems(0).PerformClick()
        Assert.DoesNotContain(frm.Macros, Function(m) m.Name = name)
        frm.SaveMacrosInINI()
        Close(first)
    End Sub

    ''' <summary> A language's rules are named from its own lexer, whatever lexer the manager showed before. </summary>
    <Fact>
    Public Sub RulesAreNamedFromTheSelectedLanguagesLexer()
        Dim file As String = Path.Combine(Application.StartupPath, "languages", "Rules.xml")
        Dim lang As New ScintillaNET.Configuration.Configuration With {.PublicName = "Rules", .Lexing_Language = "HYPERTEXT"}
        lang.Lexing_Keywords.Add(New ScintillaNET.Configuration.KeyWordConfig(4, "x", Nothing))
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using fs As New FileStream(file, FileMode.Create)
            Call New Xml.Serialization.XmlSerializer(GetType(ScintillaNET.Configuration.Configuration)).Serialize(fs, lang)
        End Using
        Dim lm As New LanguageManager
        ' A language file that another program holds open for reading is read all the same.
        Using reader As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read)
            lm.Show()
        End Using
        Assert.Equal("CPP", lm.LexerComboBox.Text)
        lm.AdvancedListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Rules").Selected = True
        Assert.Equal("Keywords5", lm.AdvancedListView2.Items(0).Text)
        lm.Close()
        IO.File.Delete(file)
    End Sub
End Class
