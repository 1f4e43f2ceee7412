<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangePermissions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangePermissions))
        Me.AdvancedLabel1 = New AdvancedLib.UI.AdvancedLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.OwnerExecuteCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.OwnerWriteCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.OwnerReadCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupExecuteCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.GroupWriteCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.GroupReadCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PublicExecuteCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.PublicReadCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.PublicWriteCheckbox = New AdvancedLib.UI.AdvancedCheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.AdvancedLabel2 = New AdvancedLib.UI.AdvancedLabel
        Me.NumericValueTextbox = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'AdvancedLabel1
        '
        resources.ApplyResources(Me.AdvancedLabel1, "AdvancedLabel1")
        Me.AdvancedLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel1.Name = "AdvancedLabel1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.OwnerExecuteCheckbox)
        Me.GroupBox1.Controls.Add(Me.OwnerWriteCheckbox)
        Me.GroupBox1.Controls.Add(Me.OwnerReadCheckbox)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'OwnerExecuteCheckbox
        '
        resources.ApplyResources(Me.OwnerExecuteCheckbox, "OwnerExecuteCheckbox")
        Me.OwnerExecuteCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.OwnerExecuteCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.OwnerExecuteCheckbox.Name = "OwnerExecuteCheckbox"
        Me.OwnerExecuteCheckbox.UseVisualStyleBackColor = False
        '
        'OwnerWriteCheckbox
        '
        resources.ApplyResources(Me.OwnerWriteCheckbox, "OwnerWriteCheckbox")
        Me.OwnerWriteCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.OwnerWriteCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.OwnerWriteCheckbox.Name = "OwnerWriteCheckbox"
        Me.OwnerWriteCheckbox.UseVisualStyleBackColor = False
        '
        'OwnerReadCheckbox
        '
        resources.ApplyResources(Me.OwnerReadCheckbox, "OwnerReadCheckbox")
        Me.OwnerReadCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.OwnerReadCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.OwnerReadCheckbox.Name = "OwnerReadCheckbox"
        Me.OwnerReadCheckbox.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.GroupExecuteCheckbox)
        Me.GroupBox2.Controls.Add(Me.GroupWriteCheckbox)
        Me.GroupBox2.Controls.Add(Me.GroupReadCheckbox)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupExecuteCheckbox
        '
        resources.ApplyResources(Me.GroupExecuteCheckbox, "GroupExecuteCheckbox")
        Me.GroupExecuteCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.GroupExecuteCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.GroupExecuteCheckbox.Name = "GroupExecuteCheckbox"
        Me.GroupExecuteCheckbox.UseVisualStyleBackColor = False
        '
        'GroupWriteCheckbox
        '
        resources.ApplyResources(Me.GroupWriteCheckbox, "GroupWriteCheckbox")
        Me.GroupWriteCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.GroupWriteCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.GroupWriteCheckbox.Name = "GroupWriteCheckbox"
        Me.GroupWriteCheckbox.UseVisualStyleBackColor = False
        '
        'GroupReadCheckbox
        '
        resources.ApplyResources(Me.GroupReadCheckbox, "GroupReadCheckbox")
        Me.GroupReadCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.GroupReadCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.GroupReadCheckbox.Name = "GroupReadCheckbox"
        Me.GroupReadCheckbox.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.PublicExecuteCheckbox)
        Me.GroupBox3.Controls.Add(Me.PublicReadCheckbox)
        Me.GroupBox3.Controls.Add(Me.PublicWriteCheckbox)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'PublicExecuteCheckbox
        '
        resources.ApplyResources(Me.PublicExecuteCheckbox, "PublicExecuteCheckbox")
        Me.PublicExecuteCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.PublicExecuteCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.PublicExecuteCheckbox.Name = "PublicExecuteCheckbox"
        Me.PublicExecuteCheckbox.UseVisualStyleBackColor = False
        '
        'PublicReadCheckbox
        '
        resources.ApplyResources(Me.PublicReadCheckbox, "PublicReadCheckbox")
        Me.PublicReadCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.PublicReadCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.PublicReadCheckbox.Name = "PublicReadCheckbox"
        Me.PublicReadCheckbox.UseVisualStyleBackColor = False
        '
        'PublicWriteCheckbox
        '
        resources.ApplyResources(Me.PublicWriteCheckbox, "PublicWriteCheckbox")
        Me.PublicWriteCheckbox.BackColor = System.Drawing.Color.Transparent
        Me.PublicWriteCheckbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.PublicWriteCheckbox.Name = "PublicWriteCheckbox"
        Me.PublicWriteCheckbox.UseVisualStyleBackColor = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'AdvancedLabel2
        '
        resources.ApplyResources(Me.AdvancedLabel2, "AdvancedLabel2")
        Me.AdvancedLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel2.Name = "AdvancedLabel2"
        '
        'NumericValueTextbox
        '
        resources.ApplyResources(Me.NumericValueTextbox, "NumericValueTextbox")
        Me.NumericValueTextbox.Name = "NumericValueTextbox"
        '
        'ChangePermissions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.NumericValueTextbox)
        Me.Controls.Add(Me.AdvancedLabel2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.AdvancedLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChangePermissions"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AdvancedLabel1 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OwnerExecuteCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents OwnerWriteCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents OwnerReadCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupExecuteCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents GroupWriteCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents GroupReadCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PublicExecuteCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents PublicReadCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents PublicWriteCheckbox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents AdvancedLabel2 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents NumericValueTextbox As System.Windows.Forms.TextBox
End Class
