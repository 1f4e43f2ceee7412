<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Colorpicker
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Colorpicker))
        Me.ColorsPictureBox = New System.Windows.Forms.PictureBox()
        Me.ColorPanel = New System.Windows.Forms.Panel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.GNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.RNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.BNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.R = New System.Windows.Forms.TrackBar()
        Me.G = New System.Windows.Forms.TrackBar()
        Me.B = New System.Windows.Forms.TrackBar()
        Me.HexTextBox = New System.Windows.Forms.TextBox()
        Me.HexLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.BLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.GLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.RLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.GrayScaleLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.GrayscaleUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Grayscale = New System.Windows.Forms.TrackBar()
        CType(Me.ColorsPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrayscaleUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grayscale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColorsPictureBox
        '
        Me.ColorsPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.ColorsPictureBox.BackgroundImage = Global.Cyralor.My.Resources.Resources.colorbar
        resources.ApplyResources(Me.ColorsPictureBox, "ColorsPictureBox")
        Me.ColorsPictureBox.Cursor = System.Windows.Forms.Cursors.Cross
        Me.ColorsPictureBox.Name = "ColorsPictureBox"
        Me.ColorsPictureBox.TabStop = False
        '
        'ColorPanel
        '
        Me.ColorPanel.BackColor = System.Drawing.Color.White
        Me.ColorPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ColorPanel, "ColorPanel")
        Me.ColorPanel.Name = "ColorPanel"
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "OkButton")
        Me.OkButton.Name = "OkButton"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'GNumericUpDown
        '
        resources.ApplyResources(Me.GNumericUpDown, "GNumericUpDown")
        Me.GNumericUpDown.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.GNumericUpDown.Name = "GNumericUpDown"
        '
        'RNumericUpDown
        '
        resources.ApplyResources(Me.RNumericUpDown, "RNumericUpDown")
        Me.RNumericUpDown.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RNumericUpDown.Name = "RNumericUpDown"
        '
        'BNumericUpDown
        '
        resources.ApplyResources(Me.BNumericUpDown, "BNumericUpDown")
        Me.BNumericUpDown.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.BNumericUpDown.Name = "BNumericUpDown"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.OkButton)
        Me.Panel1.Controls.Add(Me.ColorsPictureBox)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'R
        '
        resources.ApplyResources(Me.R, "R")
        Me.R.Maximum = 255
        Me.R.Name = "R"
        Me.R.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'G
        '
        resources.ApplyResources(Me.G, "G")
        Me.G.Maximum = 255
        Me.G.Name = "G"
        Me.G.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'B
        '
        resources.ApplyResources(Me.B, "B")
        Me.B.Maximum = 255
        Me.B.Name = "B"
        Me.B.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'HexTextBox
        '
        resources.ApplyResources(Me.HexTextBox, "HexTextBox")
        Me.HexTextBox.Name = "HexTextBox"
        '
        'HexLabel
        '
        resources.ApplyResources(Me.HexLabel, "HexLabel")
        Me.HexLabel.BackColor = System.Drawing.Color.Transparent
        Me.HexLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.HexLabel.Name = "HexLabel"
        '
        'BLabel
        '
        resources.ApplyResources(Me.BLabel, "BLabel")
        Me.BLabel.BackColor = System.Drawing.Color.Transparent
        Me.BLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.BLabel.Name = "BLabel"
        '
        'GLabel
        '
        resources.ApplyResources(Me.GLabel, "GLabel")
        Me.GLabel.BackColor = System.Drawing.Color.Transparent
        Me.GLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.GLabel.Name = "GLabel"
        '
        'RLabel
        '
        resources.ApplyResources(Me.RLabel, "RLabel")
        Me.RLabel.BackColor = System.Drawing.Color.Transparent
        Me.RLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.RLabel.Name = "RLabel"
        '
        'GrayScaleLabel
        '
        resources.ApplyResources(Me.GrayScaleLabel, "GrayScaleLabel")
        Me.GrayScaleLabel.BackColor = System.Drawing.Color.Transparent
        Me.GrayScaleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.GrayScaleLabel.Name = "GrayScaleLabel"
        '
        'GrayscaleUpDown
        '
        resources.ApplyResources(Me.GrayscaleUpDown, "GrayscaleUpDown")
        Me.GrayscaleUpDown.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.GrayscaleUpDown.Name = "GrayscaleUpDown"
        '
        'Grayscale
        '
        resources.ApplyResources(Me.Grayscale, "Grayscale")
        Me.Grayscale.Maximum = 255
        Me.Grayscale.Name = "Grayscale"
        Me.Grayscale.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Colorpicker
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.HexTextBox)
        Me.Controls.Add(Me.HexLabel)
        Me.Controls.Add(Me.Grayscale)
        Me.Controls.Add(Me.B)
        Me.Controls.Add(Me.G)
        Me.Controls.Add(Me.R)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RNumericUpDown)
        Me.Controls.Add(Me.GrayscaleUpDown)
        Me.Controls.Add(Me.BNumericUpDown)
        Me.Controls.Add(Me.GrayScaleLabel)
        Me.Controls.Add(Me.GNumericUpDown)
        Me.Controls.Add(Me.BLabel)
        Me.Controls.Add(Me.GLabel)
        Me.Controls.Add(Me.RLabel)
        Me.Controls.Add(Me.ColorPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Colorpicker"
        CType(Me.ColorsPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrayscaleUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grayscale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ColorsPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ColorPanel As System.Windows.Forms.Panel
    Friend WithEvents RLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents GLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents BLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents GNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents RNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents BNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents R As System.Windows.Forms.TrackBar
    Friend WithEvents G As System.Windows.Forms.TrackBar
    Friend WithEvents B As System.Windows.Forms.TrackBar
    Friend WithEvents HexLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents HexTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GrayScaleLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents GrayscaleUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Grayscale As System.Windows.Forms.TrackBar

End Class
