<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShareDocument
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShareDocument))
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.CopyPasswordMenuItem = New System.Windows.Forms.MenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.IDTextBox = New System.Windows.Forms.TextBox()
        Me.IDLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.PasswordLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.SendButton = New System.Windows.Forms.Button()
        Me.IntroductionLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.CodePanel = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CopyPasswordMenuItem})
        resources.ApplyResources(Me.ContextMenu1, "ContextMenu1")
        '
        'CopyPasswordMenuItem
        '
        resources.ApplyResources(Me.CopyPasswordMenuItem, "CopyPasswordMenuItem")
        Me.CopyPasswordMenuItem.Index = 0
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.Panel1.Controls.Add(Me.IDTextBox)
        Me.Panel1.Controls.Add(Me.IDLabel)
        Me.Panel1.Controls.Add(Me.PasswordLabel)
        Me.Panel1.Controls.Add(Me.PasswordTextBox)
        Me.Panel1.Controls.Add(Me.SendButton)
        Me.Panel1.Controls.Add(Me.IntroductionLabel)
        Me.Panel1.Name = "Panel1"
        '
        'IDTextBox
        '
        resources.ApplyResources(Me.IDTextBox, "IDTextBox")
        Me.IDTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.IDTextBox.ForeColor = System.Drawing.Color.Black
        Me.IDTextBox.Name = "IDTextBox"
        Me.IDTextBox.ReadOnly = True
        '
        'IDLabel
        '
        resources.ApplyResources(Me.IDLabel, "IDLabel")
        Me.IDLabel.BackColor = System.Drawing.Color.Transparent
        Me.IDLabel.Name = "IDLabel"
        '
        'PasswordLabel
        '
        resources.ApplyResources(Me.PasswordLabel, "PasswordLabel")
        Me.PasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Name = "PasswordLabel"
        '
        'PasswordTextBox
        '
        resources.ApplyResources(Me.PasswordTextBox, "PasswordTextBox")
        Me.PasswordTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.ReadOnly = True
        '
        'SendButton
        '
        resources.ApplyResources(Me.SendButton, "SendButton")
        Me.SendButton.ForeColor = System.Drawing.Color.Black
        Me.SendButton.Name = "SendButton"
        Me.SendButton.UseVisualStyleBackColor = True
        '
        'IntroductionLabel
        '
        resources.ApplyResources(Me.IntroductionLabel, "IntroductionLabel")
        Me.IntroductionLabel.AutoEllipsis = True
        Me.IntroductionLabel.BackColor = System.Drawing.Color.Transparent
        Me.IntroductionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IntroductionLabel.Name = "IntroductionLabel"
        '
        'CodePanel
        '
        resources.ApplyResources(Me.CodePanel, "CodePanel")
        Me.CodePanel.Name = "CodePanel"
        '
        'ShareDocument
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.Controls.Add(Me.CodePanel)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShareDocument"
        Me.TabText = "ShareDocument"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SendButton As System.Windows.Forms.Button
    Friend WithEvents Message As ScintillaNET.Scintilla
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents CopyPasswordMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents IDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IntroductionLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents PasswordLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents IDLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents CodePanel As System.Windows.Forms.Panel
End Class
