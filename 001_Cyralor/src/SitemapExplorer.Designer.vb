<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SitemapExplorer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SitemapExplorer))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.UrlTextBox = New System.Windows.Forms.TextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CreateButton = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me.SavingDetailsLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.PathLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.SitemapNameTextBox = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ServerTextBox = New System.Windows.Forms.TextBox()
        Me.FTPInformationLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.PasswordLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.SitemapNameLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.UsernameLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.ServerLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.SaveFTPDataLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.AutoCreateLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.CreateSaveLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.CreateUploadLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.UrlLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.Label7 = New AdvancedLib.UI.AdvancedLabel()
        Me.Panel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.Panel5.Controls.Add(Me.UrlTextBox)
        Me.Panel5.Name = "Panel5"
        '
        'UrlTextBox
        '
        resources.ApplyResources(Me.UrlTextBox, "UrlTextBox")
        Me.UrlTextBox.Name = "UrlTextBox"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.MarqueeAnimationSpeed = 0
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'CreateButton
        '
        resources.ApplyResources(Me.CreateButton, "CreateButton")
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Panel6)
        Me.GroupBox2.Controls.Add(Me.SavingDetailsLabel)
        Me.GroupBox2.Controls.Add(Me.PathLabel)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel6.Controls.Add(Me.PathTextBox)
        Me.Panel6.Name = "Panel6"
        '
        'PathTextBox
        '
        resources.ApplyResources(Me.PathTextBox, "PathTextBox")
        Me.PathTextBox.Name = "PathTextBox"
        '
        'SavingDetailsLabel
        '
        resources.ApplyResources(Me.SavingDetailsLabel, "SavingDetailsLabel")
        Me.SavingDetailsLabel.BackColor = System.Drawing.Color.Transparent
        Me.SavingDetailsLabel.Name = "SavingDetailsLabel"
        '
        'PathLabel
        '
        resources.ApplyResources(Me.PathLabel, "PathLabel")
        Me.PathLabel.BackColor = System.Drawing.Color.Transparent
        Me.PathLabel.Name = "PathLabel"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.FTPInformationLabel)
        Me.GroupBox1.Controls.Add(Me.PasswordLabel)
        Me.GroupBox1.Controls.Add(Me.SitemapNameLabel)
        Me.GroupBox1.Controls.Add(Me.UsernameLabel)
        Me.GroupBox1.Controls.Add(Me.ServerLabel)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.LightGray
        Me.Panel4.Controls.Add(Me.SitemapNameTextBox)
        Me.Panel4.Name = "Panel4"
        '
        'SitemapNameTextBox
        '
        resources.ApplyResources(Me.SitemapNameTextBox, "SitemapNameTextBox")
        Me.SitemapNameTextBox.Name = "SitemapNameTextBox"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.LightGray
        Me.Panel3.Controls.Add(Me.PasswordTextBox)
        Me.Panel3.Name = "Panel3"
        '
        'PasswordTextBox
        '
        resources.ApplyResources(Me.PasswordTextBox, "PasswordTextBox")
        Me.PasswordTextBox.Name = "PasswordTextBox"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.Panel2.Controls.Add(Me.UsernameTextBox)
        Me.Panel2.Name = "Panel2"
        '
        'UsernameTextBox
        '
        resources.ApplyResources(Me.UsernameTextBox, "UsernameTextBox")
        Me.UsernameTextBox.Name = "UsernameTextBox"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Controls.Add(Me.ServerTextBox)
        Me.Panel1.Name = "Panel1"
        '
        'ServerTextBox
        '
        resources.ApplyResources(Me.ServerTextBox, "ServerTextBox")
        Me.ServerTextBox.Name = "ServerTextBox"
        '
        'FTPInformationLabel
        '
        resources.ApplyResources(Me.FTPInformationLabel, "FTPInformationLabel")
        Me.FTPInformationLabel.BackColor = System.Drawing.Color.Transparent
        Me.FTPInformationLabel.Name = "FTPInformationLabel"
        '
        'PasswordLabel
        '
        resources.ApplyResources(Me.PasswordLabel, "PasswordLabel")
        Me.PasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.PasswordLabel.Name = "PasswordLabel"
        '
        'SitemapNameLabel
        '
        resources.ApplyResources(Me.SitemapNameLabel, "SitemapNameLabel")
        Me.SitemapNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.SitemapNameLabel.Name = "SitemapNameLabel"
        '
        'UsernameLabel
        '
        resources.ApplyResources(Me.UsernameLabel, "UsernameLabel")
        Me.UsernameLabel.BackColor = System.Drawing.Color.Transparent
        Me.UsernameLabel.Name = "UsernameLabel"
        '
        'ServerLabel
        '
        resources.ApplyResources(Me.ServerLabel, "ServerLabel")
        Me.ServerLabel.BackColor = System.Drawing.Color.Transparent
        Me.ServerLabel.Name = "ServerLabel"
        '
        'SaveFTPDataLabel
        '
        resources.ApplyResources(Me.SaveFTPDataLabel, "SaveFTPDataLabel")
        Me.SaveFTPDataLabel.BackColor = System.Drawing.Color.Transparent
        Me.SaveFTPDataLabel.Name = "SaveFTPDataLabel"
        '
        'AutoCreateLabel
        '
        resources.ApplyResources(Me.AutoCreateLabel, "AutoCreateLabel")
        Me.AutoCreateLabel.BackColor = System.Drawing.Color.Transparent
        Me.AutoCreateLabel.Name = "AutoCreateLabel"
        '
        'CreateSaveLabel
        '
        resources.ApplyResources(Me.CreateSaveLabel, "CreateSaveLabel")
        Me.CreateSaveLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.CreateSaveLabel.Name = "CreateSaveLabel"
        '
        'CreateUploadLabel
        '
        resources.ApplyResources(Me.CreateUploadLabel, "CreateUploadLabel")
        Me.CreateUploadLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CreateUploadLabel.Name = "CreateUploadLabel"
        '
        'UrlLabel
        '
        resources.ApplyResources(Me.UrlLabel, "UrlLabel")
        Me.UrlLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.UrlLabel.Name = "UrlLabel"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'SitemapExplorer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.SaveFTPDataLabel)
        Me.Controls.Add(Me.AutoCreateLabel)
        Me.Controls.Add(Me.CreateSaveLabel)
        Me.Controls.Add(Me.CreateUploadLabel)
        Me.Controls.Add(Me.UrlLabel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CreateButton)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "SitemapExplorer"
        Me.TabText = "SitemapExplorer"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ServerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents CreateUploadLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents CreateSaveLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents FTPInformationLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents SavingDetailsLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AutoCreateLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents SaveFTPDataLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents UrlLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents SitemapNameLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents UsernameLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents ServerLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents PathLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents PasswordLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents Label7 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents SitemapNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents UrlTextBox As System.Windows.Forms.TextBox

End Class
