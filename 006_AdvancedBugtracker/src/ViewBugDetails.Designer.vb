<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewBugDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewBugDetails))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.GenericTable = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.architectureTextBox = New System.Windows.Forms.TextBox
        Me.ArchitectureLabel = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.OSTextBox = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.EmailTextBox = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.CommentTextBox = New System.Windows.Forms.TextBox
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.DateTextBox = New System.Windows.Forms.TextBox
        Me.VersionTextBox = New System.Windows.Forms.TextBox
        Me.ProgramNameTextBox = New System.Windows.Forms.TextBox
        Me.DateLabel = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.StacktraceTextBox = New System.Windows.Forms.TextBox
        Me.ExceptionTextBox = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.MessageLabel = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.AssembliesListView = New Global.AdvancedBugtracker.UI.AdvancedListView
        Me._Name = New System.Windows.Forms.ColumnHeader
        Me.Version_ = New System.Windows.Forms.ColumnHeader
        Me.TabControl1.SuspendLayout()
        Me.GenericTable.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.GenericTable)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'GenericTable
        '
        Me.GenericTable.Controls.Add(Me.GroupBox1)
        Me.GenericTable.Controls.Add(Me.EmailTextBox)
        Me.GenericTable.Controls.Add(Me.Label7)
        Me.GenericTable.Controls.Add(Me.PictureBox1)
        Me.GenericTable.Controls.Add(Me.CommentTextBox)
        Me.GenericTable.Controls.Add(Me.DescriptionLabel)
        Me.GenericTable.Controls.Add(Me.DateTextBox)
        Me.GenericTable.Controls.Add(Me.VersionTextBox)
        Me.GenericTable.Controls.Add(Me.ProgramNameTextBox)
        Me.GenericTable.Controls.Add(Me.DateLabel)
        Me.GenericTable.Controls.Add(Me.Label2)
        Me.GenericTable.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GenericTable, "GenericTable")
        Me.GenericTable.Name = "GenericTable"
        Me.GenericTable.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.architectureTextBox)
        Me.GroupBox1.Controls.Add(Me.ArchitectureLabel)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.OSTextBox)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'architectureTextBox
        '
        Me.architectureTextBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.architectureTextBox, "architectureTextBox")
        Me.architectureTextBox.Name = "architectureTextBox"
        Me.architectureTextBox.ReadOnly = True
        '
        'ArchitectureLabel
        '
        resources.ApplyResources(Me.ArchitectureLabel, "ArchitectureLabel")
        Me.ArchitectureLabel.Name = "ArchitectureLabel"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'OSTextBox
        '
        Me.OSTextBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OSTextBox, "OSTextBox")
        Me.OSTextBox.Name = "OSTextBox"
        Me.OSTextBox.ReadOnly = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'EmailTextBox
        '
        resources.ApplyResources(Me.EmailTextBox, "EmailTextBox")
        Me.EmailTextBox.BackColor = System.Drawing.Color.White
        Me.EmailTextBox.Name = "EmailTextBox"
        Me.EmailTextBox.ReadOnly = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.bug_100x1001
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'CommentTextBox
        '
        resources.ApplyResources(Me.CommentTextBox, "CommentTextBox")
        Me.CommentTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CommentTextBox.Name = "CommentTextBox"
        Me.CommentTextBox.ReadOnly = True
        '
        'DescriptionLabel
        '
        resources.ApplyResources(Me.DescriptionLabel, "DescriptionLabel")
        Me.DescriptionLabel.Name = "DescriptionLabel"
        '
        'DateTextBox
        '
        Me.DateTextBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DateTextBox, "DateTextBox")
        Me.DateTextBox.Name = "DateTextBox"
        Me.DateTextBox.ReadOnly = True
        '
        'VersionTextBox
        '
        Me.VersionTextBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.VersionTextBox, "VersionTextBox")
        Me.VersionTextBox.Name = "VersionTextBox"
        Me.VersionTextBox.ReadOnly = True
        '
        'ProgramNameTextBox
        '
        resources.ApplyResources(Me.ProgramNameTextBox, "ProgramNameTextBox")
        Me.ProgramNameTextBox.BackColor = System.Drawing.Color.White
        Me.ProgramNameTextBox.Name = "ProgramNameTextBox"
        Me.ProgramNameTextBox.ReadOnly = True
        '
        'DateLabel
        '
        resources.ApplyResources(Me.DateLabel, "DateLabel")
        Me.DateLabel.Name = "DateLabel"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.StacktraceTextBox)
        Me.TabPage2.Controls.Add(Me.ExceptionTextBox)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.MessageLabel)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'StacktraceTextBox
        '
        resources.ApplyResources(Me.StacktraceTextBox, "StacktraceTextBox")
        Me.StacktraceTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.StacktraceTextBox.Name = "StacktraceTextBox"
        Me.StacktraceTextBox.ReadOnly = True
        '
        'ExceptionTextBox
        '
        resources.ApplyResources(Me.ExceptionTextBox, "ExceptionTextBox")
        Me.ExceptionTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ExceptionTextBox.Name = "ExceptionTextBox"
        Me.ExceptionTextBox.ReadOnly = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'MessageLabel
        '
        resources.ApplyResources(Me.MessageLabel, "MessageLabel")
        Me.MessageLabel.Name = "MessageLabel"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.AssembliesListView)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'AssembliesListView
        '
        Me.AssembliesListView.AutoResizeLastColumn = False
        Me.AssembliesListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Name, Me.Version_})
        resources.ApplyResources(Me.AssembliesListView, "AssembliesListView")
        Me.AssembliesListView.FullRowSelect = True
        Me.AssembliesListView.Name = "AssembliesListView"
        Me.AssembliesListView.UseCompatibleStateImageBehavior = False
        Me.AssembliesListView.View = System.Windows.Forms.View.Details
        '
        '_Name
        '
        resources.ApplyResources(Me._Name, "_Name")
        '
        'Version_
        '
        resources.ApplyResources(Me.Version_, "Version_")
        '
        'ViewBugDetails
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ViewBugDetails"
        Me.TabControl1.ResumeLayout(False)
        Me.GenericTable.ResumeLayout(False)
        Me.GenericTable.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GenericTable As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CommentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents DateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VersionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProgramNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents architectureTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ArchitectureLabel As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents OSTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents StacktraceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExceptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents AssembliesListView As Global.AdvancedBugtracker.UI.AdvancedListView
    Friend WithEvents _Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents Version_ As System.Windows.Forms.ColumnHeader
End Class
