<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LanguageManager
    Inherits AdvancedDockableForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LanguageManager))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.AdvancedLabel13 = New AdvancedLib.UI.AdvancedLabel()
        Me.NameTextbox = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.AdvancedListView2 = New AdvancedLib.UI.AdvancedListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.AddRuleButton = New System.Windows.Forms.Button()
        Me.AdvancedLabel2 = New AdvancedLib.UI.AdvancedLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.GeneralTabPage = New System.Windows.Forms.TabPage()
        Me.LexerComboBox = New System.Windows.Forms.ComboBox()
        Me.LexerLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.AdvancedLabel14 = New AdvancedLib.UI.AdvancedLabel()
        Me.IndentionComboBox = New System.Windows.Forms.ComboBox()
        Me.TypeLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.IndentionSizeLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.IndentionSizeNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.AdvancedLabel12 = New AdvancedLib.UI.AdvancedLabel()
        Me.CommentsTabPage = New System.Windows.Forms.TabPage()
        Me.AdvancedLabel8 = New AdvancedLib.UI.AdvancedLabel()
        Me.AdvancedLabel7 = New AdvancedLib.UI.AdvancedLabel()
        Me.MlCommentEndTextbox = New System.Windows.Forms.TextBox()
        Me.AdvancedLabel6 = New AdvancedLib.UI.AdvancedLabel()
        Me.MlCommentStartTextbox = New System.Windows.Forms.TextBox()
        Me.AdvancedLabel5 = New AdvancedLib.UI.AdvancedLabel()
        Me.SgLineCommentTextbox = New System.Windows.Forms.TextBox()
        Me.AdvancedLabel4 = New AdvancedLib.UI.AdvancedLabel()
        Me.ExtensionsTabPage = New System.Windows.Forms.TabPage()
        Me.AdvancedLabel9 = New AdvancedLib.UI.AdvancedLabel()
        Me.FileextensionsTextbox = New System.Windows.Forms.TextBox()
        Me.AutoCompleteTabPage = New System.Windows.Forms.TabPage()
        Me.AutoCompleteTextBox = New System.Windows.Forms.TextBox()
        Me.AutoCompleteLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.ApplyChangesButton = New System.Windows.Forms.Button()
        Me.AdvancedListView1 = New AdvancedLib.UI.AdvancedListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.AdvancedLabel1 = New AdvancedLib.UI.AdvancedLabel()
        Me.AddLanguageButton = New System.Windows.Forms.Button()
        Me.RemoveLanguageButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.GeneralTabPage.SuspendLayout()
        CType(Me.IndentionSizeNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommentsTabPage.SuspendLayout()
        Me.ExtensionsTabPage.SuspendLayout()
        Me.AutoCompleteTabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.EditButton)
        Me.Panel1.Controls.Add(Me.AdvancedLabel13)
        Me.Panel1.Controls.Add(Me.NameTextbox)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.AdvancedListView2)
        Me.Panel1.Controls.Add(Me.AddRuleButton)
        Me.Panel1.Controls.Add(Me.AdvancedLabel2)
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Controls.Add(Me.ApplyChangesButton)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'EditButton
        '
        resources.ApplyResources(Me.EditButton, "EditButton")
        Me.EditButton.Image = My.Resources.Resources.pencil
        Me.EditButton.Name = "EditButton"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'AdvancedLabel13
        '
        resources.ApplyResources(Me.AdvancedLabel13, "AdvancedLabel13")
        Me.AdvancedLabel13.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel13.Name = "AdvancedLabel13"
        '
        'NameTextbox
        '
        resources.ApplyResources(Me.NameTextbox, "NameTextbox")
        Me.NameTextbox.Name = "NameTextbox"
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Image = My.Resources.Resources.delete
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'AdvancedListView2
        '
        Me.AdvancedListView2.AutoResizeLastColumn = False
        Me.AdvancedListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.AdvancedListView2.FullRowSelect = True
        resources.ApplyResources(Me.AdvancedListView2, "AdvancedListView2")
        Me.AdvancedListView2.MultiSelect = False
        Me.AdvancedListView2.Name = "AdvancedListView2"
        Me.AdvancedListView2.UseCompatibleStateImageBehavior = False
        Me.AdvancedListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'AddRuleButton
        '
        resources.ApplyResources(Me.AddRuleButton, "AddRuleButton")
        Me.AddRuleButton.Image = My.Resources.Resources.add
        Me.AddRuleButton.Name = "AddRuleButton"
        Me.AddRuleButton.UseVisualStyleBackColor = True
        '
        'AdvancedLabel2
        '
        resources.ApplyResources(Me.AdvancedLabel2, "AdvancedLabel2")
        Me.AdvancedLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel2.Name = "AdvancedLabel2"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.GeneralTabPage)
        Me.TabControl1.Controls.Add(Me.CommentsTabPage)
        Me.TabControl1.Controls.Add(Me.ExtensionsTabPage)
        Me.TabControl1.Controls.Add(Me.AutoCompleteTabPage)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'GeneralTabPage
        '
        Me.GeneralTabPage.Controls.Add(Me.LexerComboBox)
        Me.GeneralTabPage.Controls.Add(Me.LexerLabel)
        Me.GeneralTabPage.Controls.Add(Me.AdvancedLabel14)
        Me.GeneralTabPage.Controls.Add(Me.IndentionComboBox)
        Me.GeneralTabPage.Controls.Add(Me.TypeLabel)
        Me.GeneralTabPage.Controls.Add(Me.IndentionSizeLabel)
        Me.GeneralTabPage.Controls.Add(Me.IndentionSizeNumericUpDown)
        Me.GeneralTabPage.Controls.Add(Me.AdvancedLabel12)
        resources.ApplyResources(Me.GeneralTabPage, "GeneralTabPage")
        Me.GeneralTabPage.Name = "GeneralTabPage"
        Me.GeneralTabPage.UseVisualStyleBackColor = True
        '
        'LexerComboBox
        '
        Me.LexerComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LexerComboBox.FormattingEnabled = True
        Me.LexerComboBox.Items.AddRange(New Object() {resources.GetString("LexerComboBox.Items")})
        resources.ApplyResources(Me.LexerComboBox, "LexerComboBox")
        Me.LexerComboBox.Name = "LexerComboBox"
        '
        'LexerLabel
        '
        resources.ApplyResources(Me.LexerLabel, "LexerLabel")
        Me.LexerLabel.BackColor = System.Drawing.Color.Transparent
        Me.LexerLabel.Name = "LexerLabel"
        '
        'AdvancedLabel14
        '
        resources.ApplyResources(Me.AdvancedLabel14, "AdvancedLabel14")
        Me.AdvancedLabel14.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel14.Name = "AdvancedLabel14"
        '
        'IndentionComboBox
        '
        Me.IndentionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IndentionComboBox.FormattingEnabled = True
        Me.IndentionComboBox.Items.AddRange(New Object() {resources.GetString("IndentionComboBox.Items"), resources.GetString("IndentionComboBox.Items1")})
        resources.ApplyResources(Me.IndentionComboBox, "IndentionComboBox")
        Me.IndentionComboBox.Name = "IndentionComboBox"
        '
        'TypeLabel
        '
        resources.ApplyResources(Me.TypeLabel, "TypeLabel")
        Me.TypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.TypeLabel.Name = "TypeLabel"
        '
        'IndentionSizeLabel
        '
        resources.ApplyResources(Me.IndentionSizeLabel, "IndentionSizeLabel")
        Me.IndentionSizeLabel.BackColor = System.Drawing.Color.Transparent
        Me.IndentionSizeLabel.Name = "IndentionSizeLabel"
        '
        'IndentionSizeNumericUpDown
        '
        resources.ApplyResources(Me.IndentionSizeNumericUpDown, "IndentionSizeNumericUpDown")
        Me.IndentionSizeNumericUpDown.Name = "IndentionSizeNumericUpDown"
        Me.IndentionSizeNumericUpDown.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'AdvancedLabel12
        '
        resources.ApplyResources(Me.AdvancedLabel12, "AdvancedLabel12")
        Me.AdvancedLabel12.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel12.Name = "AdvancedLabel12"
        '
        'CommentsTabPage
        '
        Me.CommentsTabPage.Controls.Add(Me.AdvancedLabel8)
        Me.CommentsTabPage.Controls.Add(Me.AdvancedLabel7)
        Me.CommentsTabPage.Controls.Add(Me.MlCommentEndTextbox)
        Me.CommentsTabPage.Controls.Add(Me.AdvancedLabel6)
        Me.CommentsTabPage.Controls.Add(Me.MlCommentStartTextbox)
        Me.CommentsTabPage.Controls.Add(Me.AdvancedLabel5)
        Me.CommentsTabPage.Controls.Add(Me.SgLineCommentTextbox)
        Me.CommentsTabPage.Controls.Add(Me.AdvancedLabel4)
        resources.ApplyResources(Me.CommentsTabPage, "CommentsTabPage")
        Me.CommentsTabPage.Name = "CommentsTabPage"
        Me.CommentsTabPage.UseVisualStyleBackColor = True
        '
        'AdvancedLabel8
        '
        resources.ApplyResources(Me.AdvancedLabel8, "AdvancedLabel8")
        Me.AdvancedLabel8.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel8.Name = "AdvancedLabel8"
        '
        'AdvancedLabel7
        '
        resources.ApplyResources(Me.AdvancedLabel7, "AdvancedLabel7")
        Me.AdvancedLabel7.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel7.Name = "AdvancedLabel7"
        '
        'MlCommentEndTextbox
        '
        resources.ApplyResources(Me.MlCommentEndTextbox, "MlCommentEndTextbox")
        Me.MlCommentEndTextbox.Name = "MlCommentEndTextbox"
        '
        'AdvancedLabel6
        '
        resources.ApplyResources(Me.AdvancedLabel6, "AdvancedLabel6")
        Me.AdvancedLabel6.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel6.Name = "AdvancedLabel6"
        '
        'MlCommentStartTextbox
        '
        resources.ApplyResources(Me.MlCommentStartTextbox, "MlCommentStartTextbox")
        Me.MlCommentStartTextbox.Name = "MlCommentStartTextbox"
        '
        'AdvancedLabel5
        '
        resources.ApplyResources(Me.AdvancedLabel5, "AdvancedLabel5")
        Me.AdvancedLabel5.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel5.Name = "AdvancedLabel5"
        '
        'SgLineCommentTextbox
        '
        resources.ApplyResources(Me.SgLineCommentTextbox, "SgLineCommentTextbox")
        Me.SgLineCommentTextbox.Name = "SgLineCommentTextbox"
        '
        'AdvancedLabel4
        '
        resources.ApplyResources(Me.AdvancedLabel4, "AdvancedLabel4")
        Me.AdvancedLabel4.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel4.Name = "AdvancedLabel4"
        '
        'ExtensionsTabPage
        '
        Me.ExtensionsTabPage.Controls.Add(Me.AdvancedLabel9)
        Me.ExtensionsTabPage.Controls.Add(Me.FileextensionsTextbox)
        resources.ApplyResources(Me.ExtensionsTabPage, "ExtensionsTabPage")
        Me.ExtensionsTabPage.Name = "ExtensionsTabPage"
        Me.ExtensionsTabPage.UseVisualStyleBackColor = True
        '
        'AdvancedLabel9
        '
        resources.ApplyResources(Me.AdvancedLabel9, "AdvancedLabel9")
        Me.AdvancedLabel9.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel9.Name = "AdvancedLabel9"
        '
        'FileextensionsTextbox
        '
        resources.ApplyResources(Me.FileextensionsTextbox, "FileextensionsTextbox")
        Me.FileextensionsTextbox.Name = "FileextensionsTextbox"
        '
        'AutoCompleteTabPage
        '
        Me.AutoCompleteTabPage.Controls.Add(Me.AutoCompleteTextBox)
        Me.AutoCompleteTabPage.Controls.Add(Me.AutoCompleteLabel)
        resources.ApplyResources(Me.AutoCompleteTabPage, "AutoCompleteTabPage")
        Me.AutoCompleteTabPage.Name = "AutoCompleteTabPage"
        Me.AutoCompleteTabPage.UseVisualStyleBackColor = True
        '
        'AutoCompleteTextBox
        '
        resources.ApplyResources(Me.AutoCompleteTextBox, "AutoCompleteTextBox")
        Me.AutoCompleteTextBox.Name = "AutoCompleteTextBox"
        '
        'AutoCompleteLabel
        '
        resources.ApplyResources(Me.AutoCompleteLabel, "AutoCompleteLabel")
        Me.AutoCompleteLabel.BackColor = System.Drawing.Color.Transparent
        Me.AutoCompleteLabel.Name = "AutoCompleteLabel"
        '
        'ApplyChangesButton
        '
        resources.ApplyResources(Me.ApplyChangesButton, "ApplyChangesButton")
        Me.ApplyChangesButton.Name = "ApplyChangesButton"
        Me.ApplyChangesButton.UseVisualStyleBackColor = True
        '
        'AdvancedListView1
        '
        resources.ApplyResources(Me.AdvancedListView1, "AdvancedListView1")
        Me.AdvancedListView1.AutoResizeLastColumn = False
        Me.AdvancedListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.AdvancedListView1.FullRowSelect = True
        Me.AdvancedListView1.Name = "AdvancedListView1"
        Me.AdvancedListView1.UseCompatibleStateImageBehavior = False
        Me.AdvancedListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'AdvancedLabel1
        '
        resources.ApplyResources(Me.AdvancedLabel1, "AdvancedLabel1")
        Me.AdvancedLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel1.Name = "AdvancedLabel1"
        '
        'AddLanguageButton
        '
        resources.ApplyResources(Me.AddLanguageButton, "AddLanguageButton")
        Me.AddLanguageButton.Name = "AddLanguageButton"
        Me.AddLanguageButton.UseVisualStyleBackColor = True
        '
        'RemoveLanguageButton
        '
        resources.ApplyResources(Me.RemoveLanguageButton, "RemoveLanguageButton")
        Me.RemoveLanguageButton.Name = "RemoveLanguageButton"
        Me.RemoveLanguageButton.UseVisualStyleBackColor = True
        '
        'LanguageManager
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RemoveLanguageButton)
        Me.Controls.Add(Me.AddLanguageButton)
        Me.Controls.Add(Me.AdvancedLabel1)
        Me.Controls.Add(Me.AdvancedListView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LanguageManager"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.GeneralTabPage.ResumeLayout(False)
        Me.GeneralTabPage.PerformLayout()
        CType(Me.IndentionSizeNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommentsTabPage.ResumeLayout(False)
        Me.CommentsTabPage.PerformLayout()
        Me.ExtensionsTabPage.ResumeLayout(False)
        Me.ExtensionsTabPage.PerformLayout()
        Me.AutoCompleteTabPage.ResumeLayout(False)
        Me.AutoCompleteTabPage.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AdvancedListView1 As AdvancedLib.UI.AdvancedListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents AdvancedLabel1 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AddLanguageButton As System.Windows.Forms.Button
    Friend WithEvents RemoveLanguageButton As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents AddRuleButton As System.Windows.Forms.Button
    Friend WithEvents AdvancedLabel2 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedListView2 As AdvancedLib.UI.AdvancedListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents FileextensionsTextbox As System.Windows.Forms.TextBox
    Friend WithEvents AdvancedLabel9 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents ApplyChangesButton As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents CommentsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AdvancedLabel8 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedLabel7 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents MlCommentEndTextbox As System.Windows.Forms.TextBox
    Friend WithEvents AdvancedLabel6 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents MlCommentStartTextbox As System.Windows.Forms.TextBox
    Friend WithEvents AdvancedLabel5 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents SgLineCommentTextbox As System.Windows.Forms.TextBox
    Friend WithEvents AdvancedLabel4 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents ExtensionsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AdvancedLabel13 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents NameTextbox As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GeneralTabPage As System.Windows.Forms.TabPage
    Friend WithEvents IndentionSizeLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents IndentionSizeNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents AdvancedLabel12 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedLabel14 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents IndentionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents LexerComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LexerLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AutoCompleteTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AutoCompleteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AutoCompleteLabel As AdvancedLib.UI.AdvancedLabel
End Class
