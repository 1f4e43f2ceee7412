' Lets the user create, edit and delete language configuration XML files kept in a "languages"
' folder next to the application. Loading the form reads ScintillaNET's embedded keyword-list and
' style-name resources, one lexer at a time, into PossibleRules and PossibleStyles, whose
' positions match the LexerComboBox items. RefreshLanguages fills Languages from the folder, and
' its positions match the AdvancedListView1 rows, so the selected row index is used directly as a
' Languages index. Rule additions, edits and removals change only the in-memory Lexing_Keywords,
' while ApplyChangesButton serializes the whole configuration back to its file. Any
' RefreshLanguages call reloads from disk, so it drops unsaved edits.
Imports ScintillaNET.Configuration
Public Class LanguageManager
    ''' <summary>
    ''' Holds one entry per file that deserialized, in the same order as the AdvancedListView1 rows.
    ''' </summary>
    Private Languages As New List(Of ConfigurationFile)
    ''' <summary>
    ''' Holds one rule-name list per embedded lexer, in LexerComboBox item order, and is indexed
    ''' with LexerComboBox.SelectedIndex.
    ''' </summary>
    Private PossibleRules As New List(Of List(Of Rule))
    Private PossibleStyles As New List(Of List(Of Style))

    ''' <summary>
    ''' Set just before LexerComboBox_TextChanged changes the combo text itself, so that the
    ''' TextChanged event raised by that change is skipped once.
    ''' </summary>
    Private IgnoreTextChanged As Boolean

    ''' <summary>
    ''' Pairs a loaded configuration with the file it came from, so saves and deletes go back to
    ''' that same path.
    ''' </summary>
    Public Structure ConfigurationFile
        Dim File As ScintillaNET.Configuration.Configuration
        Dim Path As String
    End Structure

    Private Sub LanguageManager_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Reset things:
        IndentionComboBox.SelectedIndex = 0
        ' The combo is emptied before filling so that item positions line up with the
        ' PossibleRules and PossibleStyles entries added below.
        LexerComboBox.Items.Clear()

        'Loop the embedded lexers..
        For Each res As String In GetType(ScintillaNET.Scintilla).Assembly.GetManifestResourceNames
            ' Each keyword-list resource stands for one lexer, and its paired style-name resource
            ' is found further down by swapping the prefix.
            If res.StartsWith("ScintillaNET.Configuration.Builtin.LexerKeywordListNames.") Then
                Dim NewRules As New List(Of Rule)
                Dim NewStyles As New List(Of Style)
                ' A read failure is swallowed, but the possibly empty lists are still added below,
                ' which keeps the lists aligned with the combo items.
                Try
                    'Add all Rule names..
                    Using st As System.IO.Stream = GetType(ScintillaNET.Scintilla).Assembly.GetManifestResourceStream(res)
                        Using rd As New System.IO.StreamReader(st)
                            Dim number As Integer = 0
                            ' Line feeds become CR+LF, so splitting on CR alone handles both line
                            ' endings, and the leftover LF is removed when the name is trimmed.
                            Dim ln As String = rd.ReadToEnd.Replace(vbLf, vbNewLine)
                            For Each line As String In ln.Split(vbCr)
                                If line.Length > 0 Then
                                    'Create new Rule
                                    Dim rule As New Rule
                                    ' The rule name is the text before "=", and indexes count from
                                    ' 1 in line order, so the third non-empty line gets Index 3.
                                    rule.Name = line.Split("=")(0).Trim
                                    number += 1
                                    rule.Index = number
                                    NewRules.Add(rule)
                                End If
                            Next
                        End Using
                    End Using

                    Using st As System.IO.Stream = GetType(ScintillaNET.Scintilla).Assembly.GetManifestResourceStream(res.Replace("ScintillaNET.Configuration.Builtin.LexerKeywordListNames", "ScintillaNET.Configuration.Builtin.LexerStyleNames"))
                        Using rd As New System.IO.StreamReader(st)
                            Dim number As Integer = 0
                            ' Only CR is split on here, and removing every space and then trimming
                            ' also strips any leftover LF before the name is taken.
                            For Each line As String In rd.ReadToEnd.Split(vbCr)
                                line = line.Replace(" ", "").Trim
                                If line.Length > 0 Then
                                    'Create new Style
                                    Dim Style As New Style
                                    Style.Name = line.Split("=")(0).Trim
                                    NewStyles.Add(Style)
                                End If
                            Next
                        End Using
                    End Using

                Catch
                End Try
                ' These are added even when reading failed, because a skipped add would shift
                ' every later lexer's index.
                PossibleRules.Add(NewRules)
                PossibleStyles.Add(NewStyles)
                'Get the name of the lexer:
                Dim sts As String = res.Remove(0, "ScintillaNET.Configuration.Builtin.LexerKeywordListNames.".Length)
                sts = sts.Remove(sts.Length - 4).ToUpper()
                'Add this name to the LexerComboBox:
                LexerComboBox.Items.Add(sts)
                ' CPP becomes the default lexer whenever it is present.
                If sts = "CPP" Then LexerComboBox.SelectedIndex = LexerComboBox.Items.Count - 1
            End If
        Next

        'Refresh languages:
        RefreshLanguages()
    End Sub

    Private Sub RefreshLanguages()
        'Clear the languages:
        AdvancedListView1.Items.Clear()
        ' Both are cleared together so that list rows and Languages entries stay index-aligned.
        Languages.Clear()
        'Check if directory is existing:
        If Not System.IO.Directory.Exists(IO.Path.Combine(Application.StartupPath, "languages")) Then
            ' Creating the folder on first run keeps GetFiles below from throwing.
            IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "languages"))
        End If
        'Load the languages:
        For Each language As String In System.IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "languages"))
            Dim obj As New Xml.Serialization.XmlSerializer(GetType(ScintillaNET.Configuration.Configuration))
            Dim fs As New System.IO.FileStream(language, IO.FileMode.Open, IO.FileAccess.Read)
            Try
                Languages.Add(New ConfigurationFile With {.File = CType(obj.Deserialize(fs), ScintillaNET.Configuration.Configuration), .Path = language})
            Catch ex As Exception
                ' A file that is no language configuration is closed and left out, as the lexers do.
                fs.Close()
                MessageBox.Show(String.Format(My.Resources.MainFrm_LoadLexers_FileCorrupted, New IO.FileInfo(language).Name))
                Continue For
            End Try
            fs.Close()
            fs.Dispose()
            ' The row is added only after a successful Add, and it reads the newest entry, so the
            ' row order follows Languages.
            AdvancedListView1.Items.Add(Languages.Item(Languages.Count - 1).File.PublicName)
        Next
    End Sub

    Private Sub AddRuleButton_Click(sender As System.Object, e As System.EventArgs) Handles AddRuleButton.Click
        ' A lexer must be selected because the offered rule names come from that lexer's
        ' PossibleRules entry.
        If LexerComboBox.SelectedIndex = -1 Then Exit Sub
        Dim frm As New AddRule
        frm.NamesComboBox.Items.Clear()
        For Each item In PossibleRules.Item(LexerComboBox.SelectedIndex)
            frm.NamesComboBox.Items.Add(item.Name)
        Next

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                'Add the rule to the languages..
                Dim LangStruct As ConfigurationFile = Languages.Item(AdvancedListView1.SelectedIndices(0))
                ' The chosen rule's Index, as text, identifies the keyword list, and the keywords
                ' are joined with single spaces.
                LangStruct.File.Lexing_Keywords.Add(New KeyWordConfig(frm.Result.Index.ToString, String.Join(" ", frm.Result.Keywords.ToArray), Nothing))
            Catch ex As Exception
                MessageBox.Show(My.Resources.LanguageManager_AddRule_Error_Message, My.Resources.LanguageManager_AddRule_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

        ' This runs even after a cancelled dialog, so the rule list always reflects
        ' Lexing_Keywords.
        RefreshRules()
    End Sub

    Private Sub ApplyChangesButton_Click(sender As System.Object, e As System.EventArgs) Handles ApplyChangesButton.Click
        'Apply changes:
        Dim LangStruct As ConfigurationFile = Languages.Item(AdvancedListView1.SelectedIndices(0))
        Dim Lang As ScintillaNET.Configuration.Configuration = LangStruct.File

        'Indention:
        Lang.Lexing_LineCommentPrefix = SgLineCommentTextbox.Text
        Lang.Lexing_StreamCommentPrefix = MlCommentStartTextbox.Text
        Lang.Lexing_StreamCommentSuffix = MlCommentEndTextbox.Text
        Lang.Indentation_TabWidth = Convert.ToInt32(IndentionSizeNumericUpDown.Value)
        ' The combo text must be an exact SmartIndent member name, or Enum.Parse throws.
        Lang.Indentation_SmartIndentType = CType(System.Enum.Parse(GetType(ScintillaNET.SmartIndent), IndentionComboBox.Text), ScintillaNET.SmartIndent)

        'Lexer:
        Lang.Lexing_Language = LexerComboBox.Text

        'Name & Extensions:
        Lang.PublicName = NameTextbox.Text
        ' The form's values overwrite the configuration in memory before the save is attempted.
        Lang.Extensions = FileextensionsTextbox.Text

        'AutoComplete:
        Lang.AutoComplete_List = AutoCompleteTextBox.Text

        'Save:
        Try
            Dim obj As New Xml.Serialization.XmlSerializer(GetType(ScintillaNET.Configuration.Configuration))
            ' FileMode.Create overwrites the file. A failed save is reported, and the edits then
            ' exist in memory only.
            Dim fs As New System.IO.FileStream(LangStruct.Path, IO.FileMode.Create)
            obj.Serialize(fs, LangStruct.File)
            fs.Close()
            fs.Dispose()
        Catch ex As Exception
            MessageBox.Show(My.Resources.LanguageManager_AddLanguage_Click_Error_Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub AddLanguageButton_Click(sender As System.Object, e As System.EventArgs) Handles AddLanguageButton.Click
        Try
            Dim newname As String = AdvancedLib.UI.AdvancedInputBox.Show(My.Resources.LanguageManager_AddLanguage_Click_Message, My.Resources.LanguageManager_AddLanguage_Click_Caption, Icon, "")
            ' A blank name, or one whose file already exists, is skipped silently, and the list is
            ' still reloaded below.
            If newname.Trim.Length > 0 AndAlso Not System.IO.File.Exists(System.IO.Path.Combine(System.IO.Path.Combine(Application.StartupPath, "languages"), newname & ".xml")) Then
                ' This in-memory entry only lasts until RefreshLanguages at the end reloads
                ' everything from disk.
                Languages.Add(New ConfigurationFile With {.File = New ScintillaNET.Configuration.Configuration(), .Path = System.IO.Path.Combine(System.IO.Path.Combine(Application.StartupPath, "languages"), newname & ".xml")})
                Dim obj As New Xml.Serialization.XmlSerializer(GetType(ScintillaNET.Configuration.Configuration))
                Languages.Item(Languages.Count - 1).File.PublicName = newname
                ' Language is the file's name, which the editor looks up as <Language>.xml in the folder.
                Languages.Item(Languages.Count - 1).File.Language = newname
                Dim fs As New System.IO.FileStream(System.IO.Path.Combine(System.IO.Path.Combine(Application.StartupPath, "languages"), newname & ".xml"), IO.FileMode.Create)
                obj.Serialize(fs, Languages.Item(Languages.Count - 1).File)
                fs.Close()
                fs.Dispose()
            End If
        Catch ex As UnauthorizedAccessException
            ' Only access-denied errors are caught here, and other exceptions leave this handler.
            MessageBox.Show(My.Resources.LanguageManager_AddLanguage_Click_Error_Message, My.Resources.LanguageManager_AddLanguage_Click_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        RefreshLanguages()
    End Sub

    Private Sub AdvancedListView1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AdvancedListView1.SelectedIndexChanged
        ' Controls that edit a language are enabled only while a language row is selected.
        If AdvancedListView1.SelectedIndices.Count > 0 Then
            'Enable all controls:
            AddRuleButton.Enabled = True
            RemoveLanguageButton.Enabled = True
            AdvancedListView2.Enabled = True
            TabControl1.Enabled = True
            ApplyChangesButton.Enabled = True

            'Fill the Indention-Tab with data:
            If Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Indentation_SmartIndentType.HasValue = True Then
                ' Combo item positions are the enum value minus one, so SmartIndent value 2
                ' selects item 1.
                IndentionComboBox.SelectedIndex = CType(Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Indentation_SmartIndentType, Int32) - 1
            End If
            If Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Indentation_TabWidth.HasValue = True Then
                IndentionSizeNumericUpDown.Value = CType(Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Indentation_TabWidth, Int32)
            End If

            'Name:
            NameTextbox.Text = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.PublicName

            'Fill the Comments-Tab with data:
            SgLineCommentTextbox.Text = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_LineCommentPrefix
            MlCommentStartTextbox.Text = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_StreamCommentPrefix
            MlCommentEndTextbox.Text = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_StreamCommentSuffix

            'Fill the Extensions-Tab with data:
            FileextensionsTextbox.Text = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Extensions

            'Fill the AutoComplete-Tab with data:
            AutoCompleteTextBox.Text = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.AutoComplete_List

            'Fill the Lexer-Combobox:
            'Find the language:
            For i As Integer = 0 To LexerComboBox.Items.Count - 1
                ' The stored lexer name is compared without regard to case against the uppercase
                ' combo names, and if nothing matches, the previous selection stays.
                If LexerComboBox.Items.Item(i).ToString.ToLower = LCase(Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Language) Then
                    LexerComboBox.SelectedIndex = i
                    Exit For
                End If
            Next

            'Fill the rules list with data:
            RefreshRules()
        Else
            'Disable all controls:
            TabControl1.Enabled = False
            AddRuleButton.Enabled = False
            RemoveLanguageButton.Enabled = False
            AdvancedListView2.Enabled = False
            ApplyChangesButton.Enabled = False
            'Clear data:
            AdvancedListView2.Items.Clear()
        End If
    End Sub

    Private Sub RefreshRules()
        AdvancedListView2.Items.Clear()
        If AdvancedListView1.SelectedIndices.Count = 0 Then Exit Sub
        ' Rows are added in Lexing_Keywords order, so row positions match keyword-collection
        ' positions.
        For Each Item As KeyWordConfig In Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Keywords
            ' Each entry's List text is parsed as a position in the current lexer's rule list:
            ' List "2" shows the name at position 2, the third rule.
            AdvancedListView2.Items.Add(PossibleRules.Item(LexerComboBox.SelectedIndex).Item(CInt(Item.List)).Name)
        Next
    End Sub

    ''' <summary>
    ''' Removes the keyword entry at the selected row's position, which relies on the row order
    ''' matching the collection that RefreshRules builds.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        'Remove keyword:
        Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Keywords.RemoveAt(AdvancedListView2.SelectedIndices(0))
        'Refresh:
        RefreshRules()
    End Sub

    Private Sub EditButton_Click(sender As System.Object, e As System.EventArgs) Handles EditButton.Click
        ' The value stays 0 when no entry matches the selected rule below.
        Dim SelectedKeyword As Integer
        Dim frm As New AddRule
        frm.NamesComboBox.Items.Clear()
        For Each item In PossibleRules.Item(LexerComboBox.SelectedIndex)
            frm.NamesComboBox.Items.Add(item.Name)
        Next

        'Select the right index and get keywords:
        For i As Integer = 0 To PossibleRules.Item(LexerComboBox.SelectedIndex).Count - 1
            ' The selected row's name is matched against the lexer's rule names, and the first
            ' match gives the position i.
            If PossibleRules.Item(LexerComboBox.SelectedIndex).Item(i).Name = AdvancedListView2.SelectedItems(0).Text Then
                frm.NamesComboBox.SelectedIndex = i

                'Find keyword index:
                For Each key As KeyWordConfig In Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Keywords
                    ' Keyword entries are matched by comparing their List text with the rule
                    ' position written as a string.
                    If key.List = CStr(i) Then
                        SelectedKeyword = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Keywords.IndexOf(key)
                        Exit For
                    End If
                Next

                'Add keywords:
                frm.KeywordsTextBox.Text = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Keywords.Item(CStr(i)).Value.Replace(" ", ", ")
                Exit For
            End If
        Next

        'Show dialog:
        frm.ShowDialog()

        ' On OK, the old entry is removed and the new one is appended, so the edited rule moves to
        ' the end of the list.
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            'Remove old keyword:
            Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Keywords.RemoveAt(SelectedKeyword)
            Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Keywords.Add(New KeyWordConfig(frm.Result.Index.ToString, String.Join(" ", frm.Result.Keywords.ToArray), Nothing))
            RefreshRules()
        Else
            MessageBox.Show(My.Resources.LanguageManager_Edit_Message, My.Resources.LanguageManager_Edit_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Edit and remove need a selected rule row because both read SelectedIndices(0) or
    ''' SelectedItems(0).
    ''' </summary>
    Private Sub AdvancedListView2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AdvancedListView2.SelectedIndexChanged
        'Check selection:
        If AdvancedListView2.SelectedIndices.Count > 0 Then
            EditButton.Enabled = True
            Button4.Enabled = True
        Else
            EditButton.Enabled = False
            Button4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Deletion errors and reload errors are both reported through the same message.
    ''' </summary>
    Private Sub RemoveLanguageButton_Click(sender As System.Object, e As System.EventArgs) Handles RemoveLanguageButton.Click
        Try
            'Remove the selected file:
            System.IO.File.Delete(Languages.Item(AdvancedListView1.SelectedIndices(0)).Path)
            'Reload the list:
            RefreshLanguages()
        Catch ex As Exception
            MessageBox.Show(My.Resources.LanguageManager_RemoveLanguage_Message, My.Resources.LanguageManager_RemoveLanguage_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LexerComboBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles LexerComboBox.TextChanged
        ' The flag is cleared on the skipped event, so only the one change made below is ignored.
        If IgnoreTextChanged = True Then
            IgnoreTextChanged = False
            Exit Sub
        End If

        ' When no lexer or language is selected, the indexing below throws and the change is
        ' accepted without a check.
        Try
            'If the lexer does not have enough keyword sets, keep the lexer of the selected language:
            Dim KeywordSetsAvailable As Integer = 0
            ' Keyword sets are the lexer's rules whose names begin with "keyword", ignoring case.
            For Each rule As Rule In PossibleRules.Item(LexerComboBox.SelectedIndex)
                If rule.Name.ToLower.StartsWith("keyword") Then KeywordSetsAvailable += 1
            Next

            ' If the listed rules outnumber the new lexer's keyword sets (for example 3 rules but
            ' 2 sets), the combo is set back to the language's stored lexer.
            If KeywordSetsAvailable < AdvancedListView2.Items.Count Then
                IgnoreTextChanged = True
                LexerComboBox.Text = Languages.Item(AdvancedListView1.SelectedIndices(0)).File.Lexing_Language
            End If

        Catch

        End Try
    End Sub
End Class
