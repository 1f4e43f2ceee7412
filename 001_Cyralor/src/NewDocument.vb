''' <summary>
''' A dialog that collects a document name and type and opens a new docked editor tab for it. Load
''' fills the type list with the name of each lexer in MainFrm.Lexers, and Shown preselects "HTML"
''' and focuses the name box. The Create button builds the file name from the typed name plus an
''' extension, shows the tab, resets the inputs and closes the dialog. Enter in the type box
''' restores the last typed text if the box is empty and then clicks Create, and Escape closes the
''' dialog. lastTypedText is written by TextUpdate and read and cleared by the Enter handler.
''' </summary>
Public Class NewDocument

    ''' <summary>
    ''' Holds the type text the user last typed, so Enter on an emptied box can fall back to it.
    ''' </summary>
    Private lastTypedText As String = ""
    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        ' A blank or whitespace-only name, or no selected type, leaves the dialog open and does
        ' nothing.
        If NameTextBox.Text.Trim <> "" AndAlso DocumentTypeComboBox.SelectedItem IsNot Nothing Then
            With Me
                ' Disabled at once so that a repeated click cannot open a second tab before the
                ' dialog closes.
                CreateButton.Enabled = False
                Dim documentTab As DocumentDockableForm
                ' The three built-in types are checked before the lexer list; for example, "index"
                ' with "HTML" gives "index.html".
                If DocumentTypeComboBox.SelectedItem.ToString = "HTML" Then
                    documentTab = New DocumentDockableForm(MainFrm.DockPanel, NameTextBox.Text & ".html", ".html", My.Resources.html, False, "", "")
                ElseIf DocumentTypeComboBox.SelectedItem.ToString = "PHP" Then
                    documentTab = New DocumentDockableForm(MainFrm.DockPanel, NameTextBox.Text & ".php", ".php", My.Resources.php, False, "", "")
                ElseIf DocumentTypeComboBox.SelectedItem.ToString = "Batch" Then
                    documentTab = New DocumentDockableForm(MainFrm.DockPanel, NameTextBox.Text & ".bat", ".bat", "@echo off", False, "", "")
                Else
                    ' Any other type is looked up by matching a lexer's Name to the selected text,
                    ' and the first match wins. Its first extension is both appended and passed
                    ' on, so "style" with a lexer whose Extensions(0) is ".css" becomes
                    ' "style.css".
                    Dim chosen As New Lexer
                    For Each item In MainFrm.Lexers
                        If Not item.Name = DocumentTypeComboBox.SelectedItem.ToString Then Continue For
                        chosen = item : Exit For
                    Next
                    documentTab = New DocumentDockableForm(MainFrm.DockPanel, NameTextBox.Text & chosen.Extensions(0), chosen.Extensions(0), "", False, "", "")
                End If
                documentTab.Show()
                NameTextBox.Text = Nothing
                DocumentTypeComboBox.SelectedItem = Nothing
                ' Closing first ends the dialog opened by Ctrl+Shift+N; Mono leaves the main window
                ' disabled when a modal form is only disposed.
                Me.Close()
                Me.Dispose()
            End With
        Else
            Exit Sub
        End If
    End Sub

    Private Sub neuesDokument_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Setting the selection takes effect only if Load added an item equal to "HTML".
        DocumentTypeComboBox.SelectedItem = "HTML"
        NameTextBox.Focus()
    End Sub

    Private Sub neuesDokument_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub neuesDokument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        DocumentTypeComboBox.Items.Clear()
        For Each item As Lexer In MainFrm.Lexers
            DocumentTypeComboBox.Items.Add(item.Name)
        Next
    End Sub

    Private Sub DocumentTypeComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DocumentTypeComboBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' When Enter finds the box emptied, the last typed text is put back once and then
            ' forgotten.
            If DocumentTypeComboBox.Text = "" Then
                DocumentTypeComboBox.Text = lastTypedText
                lastTypedText = ""
            End If
            ' The key is marked handled before Create is clicked, so the combo box does not
            ' process Enter itself.
            e.Handled = True
            CreateButton.PerformClick()
        End If
    End Sub

    Private Sub DocumentTypeComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DocumentTypeComboBox.KeyPress
    End Sub

    Private Sub DocumentTypeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentTypeComboBox.SelectedIndexChanged
    End Sub

    Private Sub DocumentTypeComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentTypeComboBox.TextChanged
    End Sub

    Private Sub DocumentTypeComboBox_TextUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentTypeComboBox.TextUpdate
        ' TextUpdate fires only on user typing, so lastTypedText keeps the last typed text, not
        ' programmatic changes.
        lastTypedText = DocumentTypeComboBox.Text
    End Sub
End Class
