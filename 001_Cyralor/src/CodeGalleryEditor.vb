' A modal form for creating or editing one code gallery entry. ShowDialog fills the fields from
' the given item, or from a new one set to the first language and category, shows the form, and on
' OK writes the fields back into that same item and returns it; otherwise it returns Nothing. The
' constructor fills the language list from MainFrm.Lexers and builds the Scintilla editor that the
' other methods rely on. Picking a language reapplies that lexer to the editor.
Option Strict On
Option Explicit On

Imports ScintillaNET
Imports System.Windows.Forms

Public Class CodeGalleryEditor
    Private Sub LanguageComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LanguageComboBox.SelectedIndexChanged
        ' The first lexer whose name equals the selected text is applied; if none matches, the
        ' editor keeps its current setup.
        For Each currentLexer As Lexer In MainFrm.Lexers
            If currentLexer.Name = LanguageComboBox.Text Then
                DocumentDockableForm.SetEditor(currentLexer, Me.CodeScintilla, True)
                Me.CodeScintilla.Refresh()
                Exit For
            End If
        Next
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Title and code are trimmed, so whitespace alone counts as empty, but the description is
        ' not, so a single space passes.
        If String.IsNullOrEmpty(TitleTextBox.Text.Trim) Or
            String.IsNullOrEmpty(LanguageComboBox.SelectedItem.ToString) Or
            String.IsNullOrEmpty(CategoryComboBox.SelectedItem.ToString) Or
            String.IsNullOrEmpty(DescriptionTextBox.Text) Or
            String.IsNullOrEmpty(CodeScintilla.Text.Trim) Then
            MessageBox.Show(My.Resources.CodeGallery_add_Save_FillOutError, My.Resources.MainFrm_ThereWasAnError_Caption) : Return
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelBttn.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Shadows Function ShowDialog(Optional Item As CodeGalleryItem = Nothing) As CodeGalleryItem
        If Item Is Nothing Then
            Item = New CodeGalleryItem
            ' New items need at least one entry in each combo box, since the defaults come from
            ' index 0.
            Item.Language = LanguageComboBox.Items(0).ToString
            Item.Category = CategoryComboBox.Items(0).ToString
        Else : Me.Text = My.Resources.CodeGallery_EditItem_Title
        End If

        TitleTextBox.Text = Item.Title
        ' If no entry matches the item's language, the previous selection stays.
        For Each _item In LanguageComboBox.Items
            If _item.ToString = Item.Language Then
                LanguageComboBox.SelectedItem = _item
                Exit For
            End If
        Next

        For Each _item In CategoryComboBox.Items
            If _item.ToString = Item.Category Then
                CategoryComboBox.SelectedItem = _item
                Exit For
            End If
        Next

        CodeScintilla.Text = Item.Code
        DescriptionTextBox.Text = Item.Description
        ' Blocks until Save or Cancel sets DialogResult and closes the form.
        Dim Result As System.Windows.Forms.DialogResult = MyBase.ShowDialog()

        ' A cancelled dialog leaves an item passed in for editing as it was.
        If Result <> System.Windows.Forms.DialogResult.OK Then Return Nothing
        ' The passed-in item is changed in place, so the caller's own reference sees the edits.
        Item.Title = TitleTextBox.Text
        Item.Language = LanguageComboBox.SelectedItem.ToString
        Item.Category = CategoryComboBox.SelectedItem.ToString
        Item.Description = DescriptionTextBox.Text
        Item.Code = CodeScintilla.Text

        If Result = System.Windows.Forms.DialogResult.OK Then
            Return Item
        Else : Return Nothing
        End If
    End Function

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        For Each currentLexer As Lexer In MainFrm.Lexers
            LanguageComboBox.Items.Add(currentLexer.Name)
        Next

        ' The editor is created here, not by the designer, so it exists before ShowDialog sets its
        ' text.
        Me.CodeScintilla = New Scintilla With {.Dock = DockStyle.Fill}
        CodePanel.Controls.Add(Me.CodeScintilla)
        Me.CodeScintilla.Dock = DockStyle.Fill
        Me.CodeScintilla.BorderStyle = BorderStyle.FixedSingle
    End Sub
End Class
