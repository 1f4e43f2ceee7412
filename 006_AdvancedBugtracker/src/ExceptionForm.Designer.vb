<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExceptionForm
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExceptionForm))
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.RestartButton = New System.Windows.Forms.Button()
        Me.DetailsButton = New System.Windows.Forms.Button()
        Me.CommentTextBox = New System.Windows.Forms.TextBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContinueButton = New System.Windows.Forms.Button()
        Me.EmailCheckBox = New Global.AdvancedBugtracker.UI.AdvancedCheckBox()
        Me.SendLogCheckBox = New Global.AdvancedBugtracker.UI.AdvancedCheckBox()
        Me.ErrorMessageLabel = New Global.AdvancedBugtracker.UI.AdvancedLabel()
        Me.WelcomeLabel = New Global.AdvancedBugtracker.UI.AdvancedLabel()
        Me.MainWelcomeLabel = New Global.AdvancedBugtracker.UI.AdvancedLabel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExitButton
        '
        resources.ApplyResources(Me.ExitButton, "ExitButton")
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'RestartButton
        '
        resources.ApplyResources(Me.RestartButton, "RestartButton")
        Me.RestartButton.Name = "RestartButton"
        Me.RestartButton.UseVisualStyleBackColor = True
        '
        'DetailsButton
        '
        resources.ApplyResources(Me.DetailsButton, "DetailsButton")
        Me.DetailsButton.Name = "DetailsButton"
        Me.DetailsButton.UseVisualStyleBackColor = True
        '
        'CommentTextBox
        '
        Me.CommentTextBox.ForeColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.CommentTextBox, "CommentTextBox")
        Me.CommentTextBox.Name = "CommentTextBox"
        '
        'EmailTextBox
        '
        resources.ApplyResources(Me.EmailTextBox, "EmailTextBox")
        Me.EmailTextBox.ForeColor = System.Drawing.Color.Gray
        Me.EmailTextBox.Name = "EmailTextBox"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.bug_100x1001
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ContinueButton
        '
        resources.ApplyResources(Me.ContinueButton, "ContinueButton")
        Me.ContinueButton.Name = "ContinueButton"
        Me.ContinueButton.UseVisualStyleBackColor = True
        '
        'EmailCheckBox
        '
        Me.EmailCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.EmailCheckBox.Checked = False
        resources.ApplyResources(Me.EmailCheckBox, "EmailCheckBox")
        Me.EmailCheckBox.Name = "EmailCheckBox"
        '
        'SendLogCheckBox
        '
        Me.SendLogCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.SendLogCheckBox.Checked = False
        resources.ApplyResources(Me.SendLogCheckBox, "SendLogCheckBox")
        Me.SendLogCheckBox.Name = "SendLogCheckBox"
        '
        'ErrorMessageLabel
        '
        Me.ErrorMessageLabel.AutoEllipsis = True
        resources.ApplyResources(Me.ErrorMessageLabel, "ErrorMessageLabel")
        Me.ErrorMessageLabel.BackColor = System.Drawing.Color.Transparent
        Me.ErrorMessageLabel.MaximumSize = New System.Drawing.Size(418, 50)
        Me.ErrorMessageLabel.Name = "ErrorMessageLabel"
        '
        'WelcomeLabel
        '
        resources.ApplyResources(Me.WelcomeLabel, "WelcomeLabel")
        Me.WelcomeLabel.BackColor = System.Drawing.Color.Transparent
        Me.WelcomeLabel.Name = "WelcomeLabel"
        '
        'MainWelcomeLabel
        '
        resources.ApplyResources(Me.MainWelcomeLabel, "MainWelcomeLabel")
        Me.MainWelcomeLabel.BackColor = System.Drawing.Color.Transparent
        Me.MainWelcomeLabel.Name = "MainWelcomeLabel"
        '
        'ExceptionForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ContinueButton)
        Me.Controls.Add(Me.EmailTextBox)
        Me.Controls.Add(Me.EmailCheckBox)
        Me.Controls.Add(Me.CommentTextBox)
        Me.Controls.Add(Me.DetailsButton)
        Me.Controls.Add(Me.RestartButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.SendLogCheckBox)
        Me.Controls.Add(Me.ErrorMessageLabel)
        Me.Controls.Add(Me.WelcomeLabel)
        Me.Controls.Add(Me.MainWelcomeLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExceptionForm"
        Me.ShowIcon = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainWelcomeLabel As Global.AdvancedBugtracker.UI.AdvancedLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents WelcomeLabel As Global.AdvancedBugtracker.UI.AdvancedLabel
    Friend WithEvents ErrorMessageLabel As Global.AdvancedBugtracker.UI.AdvancedLabel
    Friend WithEvents SendLogCheckBox As Global.AdvancedBugtracker.UI.AdvancedCheckBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents RestartButton As System.Windows.Forms.Button
    Friend WithEvents DetailsButton As System.Windows.Forms.Button
    Friend WithEvents CommentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailCheckBox As Global.AdvancedBugtracker.UI.AdvancedCheckBox
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContinueButton As System.Windows.Forms.Button
End Class
