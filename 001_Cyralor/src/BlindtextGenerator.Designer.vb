<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BlindtextGenerator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BlindtextGenerator))
        Me.CopyButton = New System.Windows.Forms.Button
        Me.NumberLabel = New AdvancedLib.UI.AdvancedLabel
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.AdvancedLabel1 = New AdvancedLib.UI.AdvancedLabel
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CopyButton
        '
        resources.ApplyResources(Me.CopyButton, "CopyButton")
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.UseVisualStyleBackColor = True
        '
        'NumberLabel
        '
        resources.ApplyResources(Me.NumberLabel, "NumberLabel")
        Me.NumberLabel.BackColor = System.Drawing.Color.Transparent
        Me.NumberLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.NumberLabel.Name = "NumberLabel"
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'AdvancedLabel1
        '
        resources.ApplyResources(Me.AdvancedLabel1, "AdvancedLabel1")
        Me.AdvancedLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel1.Name = "AdvancedLabel1"
        '
        'BlindtextGenerator
        '
        Me.AcceptButton = Me.CopyButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AdvancedLabel1)
        Me.Controls.Add(Me.NumberLabel)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.CopyButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BlindtextGenerator"
        Me.TabText = "Blindtext Generator"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedLabel1 As AdvancedLib.UI.AdvancedLabel
End Class
