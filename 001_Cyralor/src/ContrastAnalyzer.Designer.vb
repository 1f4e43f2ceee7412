<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContrastAnalyzer
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ContrastAnalyzer))
        Me.TextColorButton = New System.Windows.Forms.Button()
        Me.BackgroundColorButton = New System.Windows.Forms.Button()
        Me.PreviewLabel = New System.Windows.Forms.Label()
        Me.ResultLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextColorButton
        '
        resources.ApplyResources(Me.TextColorButton, "TextColorButton")
        Me.TextColorButton.Name = "TextColorButton"
        Me.TextColorButton.UseVisualStyleBackColor = True
        '
        'BackgroundColorButton
        '
        resources.ApplyResources(Me.BackgroundColorButton, "BackgroundColorButton")
        Me.BackgroundColorButton.Name = "BackgroundColorButton"
        Me.BackgroundColorButton.UseVisualStyleBackColor = True
        '
        'PreviewLabel
        '
        resources.ApplyResources(Me.PreviewLabel, "PreviewLabel")
        Me.PreviewLabel.BackColor = System.Drawing.Color.White
        Me.PreviewLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PreviewLabel.ForeColor = System.Drawing.Color.Black
        Me.PreviewLabel.Name = "PreviewLabel"
        '
        'ResultLabel
        '
        resources.ApplyResources(Me.ResultLabel, "ResultLabel")
        Me.ResultLabel.Name = "ResultLabel"
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, "CloseButton")
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ContrastAnalyzer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.PreviewLabel)
        Me.Controls.Add(Me.BackgroundColorButton)
        Me.Controls.Add(Me.TextColorButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ContrastAnalyzer"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextColorButton As System.Windows.Forms.Button
    Friend WithEvents BackgroundColorButton As System.Windows.Forms.Button
    Friend WithEvents PreviewLabel As System.Windows.Forms.Label
    Friend WithEvents ResultLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
