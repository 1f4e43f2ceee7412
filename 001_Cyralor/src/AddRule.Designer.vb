<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddRule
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddRule))
        Me.OkButton = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.KeywordsTextBox = New System.Windows.Forms.TextBox
        Me.AdvancedLabel2 = New AdvancedLib.UI.AdvancedLabel
        Me.IntroductionLabel = New AdvancedLib.UI.AdvancedLabel
        Me.NameLabel = New AdvancedLib.UI.AdvancedLabel
        Me.NamesComboBox = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "OkButton")
        Me.OkButton.Name = "OkButton"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.KeywordsTextBox)
        Me.GroupBox1.Controls.Add(Me.AdvancedLabel2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'KeywordsTextBox
        '
        resources.ApplyResources(Me.KeywordsTextBox, "KeywordsTextBox")
        Me.KeywordsTextBox.Name = "KeywordsTextBox"
        '
        'AdvancedLabel2
        '
        resources.ApplyResources(Me.AdvancedLabel2, "AdvancedLabel2")
        Me.AdvancedLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel2.Name = "AdvancedLabel2"
        '
        'IntroductionLabel
        '
        resources.ApplyResources(Me.IntroductionLabel, "IntroductionLabel")
        Me.IntroductionLabel.BackColor = System.Drawing.Color.Transparent
        Me.IntroductionLabel.Name = "IntroductionLabel"
        '
        'NameLabel
        '
        resources.ApplyResources(Me.NameLabel, "NameLabel")
        Me.NameLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameLabel.Name = "NameLabel"
        '
        'NamesComboBox
        '
        resources.ApplyResources(Me.NamesComboBox, "NamesComboBox")
        Me.NamesComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NamesComboBox.FormattingEnabled = True
        Me.NamesComboBox.Name = "NamesComboBox"
        '
        'AddRule
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.NamesComboBox)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.IntroductionLabel)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "AddRule"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IntroductionLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents NameLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents NamesComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents KeywordsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AdvancedLabel2 As AdvancedLib.UI.AdvancedLabel
End Class
