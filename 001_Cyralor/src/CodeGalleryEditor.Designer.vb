<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeGalleryEditor
    Inherits AdvancedDockableForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CodeGalleryEditor))
        Me.CodePanel = New System.Windows.Forms.Panel()
        Me.TitleLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.DescriptionLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CancelBttn = New System.Windows.Forms.Button()
        Me.LanguageLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.TitleTextBox = New System.Windows.Forms.TextBox()
        Me.CategoryLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.CategoryComboBox = New System.Windows.Forms.ComboBox()
        Me.LanguageComboBox = New System.Windows.Forms.ComboBox()
        Me.CodeLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.SuspendLayout()
        '
        'CodePanel
        '
        resources.ApplyResources(Me.CodePanel, "CodePanel")
        Me.CodePanel.Name = "CodePanel"
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.TitleLabel.Name = "TitleLabel"
        '
        'DescriptionLabel
        '
        resources.ApplyResources(Me.DescriptionLabel, "DescriptionLabel")
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.DescriptionLabel.Name = "DescriptionLabel"
        '
        'DescriptionTextBox
        '
        resources.ApplyResources(Me.DescriptionTextBox, "DescriptionTextBox")
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, "SaveButton")
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CancelBttn
        '
        resources.ApplyResources(Me.CancelBttn, "CancelBttn")
        Me.CancelBttn.Name = "CancelBttn"
        Me.CancelBttn.UseVisualStyleBackColor = True
        '
        'LanguageLabel
        '
        resources.ApplyResources(Me.LanguageLabel, "LanguageLabel")
        Me.LanguageLabel.BackColor = System.Drawing.Color.Transparent
        Me.LanguageLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LanguageLabel.Name = "LanguageLabel"
        '
        'TitleTextBox
        '
        resources.ApplyResources(Me.TitleTextBox, "TitleTextBox")
        Me.TitleTextBox.Name = "TitleTextBox"
        '
        'CategoryLabel
        '
        resources.ApplyResources(Me.CategoryLabel, "CategoryLabel")
        Me.CategoryLabel.BackColor = System.Drawing.Color.Transparent
        Me.CategoryLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.CategoryLabel.Name = "CategoryLabel"
        '
        'CategoryComboBox
        '
        Me.CategoryComboBox.FormattingEnabled = True
        Me.CategoryComboBox.Items.AddRange(New Object() {resources.GetString("CategoryComboBox.Items"), resources.GetString("CategoryComboBox.Items1"), resources.GetString("CategoryComboBox.Items2"), resources.GetString("CategoryComboBox.Items3"), resources.GetString("CategoryComboBox.Items4")})
        resources.ApplyResources(Me.CategoryComboBox, "CategoryComboBox")
        Me.CategoryComboBox.Name = "CategoryComboBox"
        Me.CategoryComboBox.Sorted = True
        '
        'LanguageComboBox
        '
        Me.LanguageComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.LanguageComboBox, "LanguageComboBox")
        Me.LanguageComboBox.Name = "LanguageComboBox"
        Me.LanguageComboBox.Sorted = True
        '
        'CodeLabel
        '
        resources.ApplyResources(Me.CodeLabel, "CodeLabel")
        Me.CodeLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.CodeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.CodeLabel.Name = "CodeLabel"
        '
        'CodeGalleryEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.CancelBttn)
        Me.Controls.Add(Me.CodePanel)
        Me.Controls.Add(Me.LanguageLabel)
        Me.Controls.Add(Me.TitleTextBox)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.CategoryComboBox)
        Me.Controls.Add(Me.LanguageComboBox)
        Me.Name = "CodeGalleryEditor"
        Me.TabText = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CancelBttn As System.Windows.Forms.Button
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CategoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeScintilla As ScintillaNET.Scintilla
    Friend WithEvents CodePanel As System.Windows.Forms.Panel
    Friend WithEvents DescriptionLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents TitleLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents LanguageLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents CategoryLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents CodeLabel As AdvancedLib.UI.AdvancedLabel
End Class
