<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Report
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Report))
        Me.MessageLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.MessageTextBox = New System.Windows.Forms.TextBox()
        Me.EmailLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.SendButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        resources.ApplyResources(Me.MessageLabel, "MessageLabel")
        Me.MessageLabel.Name = "MessageLabel"
        '
        'MessageTextBox
        '
        resources.ApplyResources(Me.MessageTextBox, "MessageTextBox")
        Me.MessageTextBox.Name = "MessageTextBox"
        '
        'EmailLabel
        '
        resources.ApplyResources(Me.EmailLabel, "EmailLabel")
        Me.EmailLabel.Name = "EmailLabel"
        '
        'EmailTextBox
        '
        resources.ApplyResources(Me.EmailTextBox, "EmailTextBox")
        Me.EmailTextBox.Name = "EmailTextBox"
        '
        'SendButton
        '
        resources.ApplyResources(Me.SendButton, "SendButton")
        Me.SendButton.Name = "SendButton"
        Me.SendButton.UseVisualStyleBackColor = True
        '
        'Report
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SendButton)
        Me.Controls.Add(Me.EmailTextBox)
        Me.Controls.Add(Me.EmailLabel)
        Me.Controls.Add(Me.MessageTextBox)
        Me.Controls.Add(Me.MessageLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MessageLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents MessageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SendButton As System.Windows.Forms.Button
End Class
