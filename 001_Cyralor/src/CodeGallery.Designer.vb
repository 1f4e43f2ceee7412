<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeGallery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CodeGallery))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.EntriesListView = New AdvancedLib.UI.AdvancedListView()
        Me.EntriesColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.Description = New System.Windows.Forms.TextBox()
        Me.CodePanel = New System.Windows.Forms.Panel()
        Me.CodeLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.EntriesListView)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackgroundImage = My.Resources.noise
        Me.SplitContainer1.Panel2.Controls.Add(Me.Description)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CodePanel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CodeLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DeleteButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TitleLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.EditButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NewButton)
        '
        'EntriesListView
        '
        Me.EntriesListView.AutoArrange = False
        Me.EntriesListView.AutoResizeLastColumn = False
        Me.EntriesListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EntriesListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.EntriesColumnHeader})
        resources.ApplyResources(Me.EntriesListView, "EntriesListView")
        Me.EntriesListView.FullRowSelect = True
        Me.EntriesListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.EntriesListView.Name = "EntriesListView"
        Me.EntriesListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.EntriesListView.UseCompatibleStateImageBehavior = False
        Me.EntriesListView.View = System.Windows.Forms.View.Details
        '
        'EntriesColumnHeader
        '
        resources.ApplyResources(Me.EntriesColumnHeader, "EntriesColumnHeader")
        '
        'Description
        '
        resources.ApplyResources(Me.Description, "Description")
        Me.Description.BackColor = System.Drawing.SystemColors.Window
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        '
        'CodePanel
        '
        resources.ApplyResources(Me.CodePanel, "CodePanel")
        Me.CodePanel.Name = "CodePanel"
        '
        'CodeLabel
        '
        resources.ApplyResources(Me.CodeLabel, "CodeLabel")
        Me.CodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.CodeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.CodeLabel.Name = "CodeLabel"
        '
        'DeleteButton
        '
        Me.DeleteButton.Image = My.Resources.delete
        resources.ApplyResources(Me.DeleteButton, "DeleteButton")
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.TitleLabel.Name = "TitleLabel"
        '
        'EditButton
        '
        resources.ApplyResources(Me.EditButton, "EditButton")
        Me.EditButton.Image = My.Resources.pencil
        Me.EditButton.Name = "EditButton"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'NewButton
        '
        Me.NewButton.Image = My.Resources.folder
        resources.ApplyResources(Me.NewButton, "NewButton")
        Me.NewButton.Name = "NewButton"
        Me.NewButton.UseVisualStyleBackColor = True
        '
        'CodeGallery
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "CodeGallery"
        Me.TabText = "CodeGallery"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents EditorScintilla As ScintillaNET.Scintilla
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents CodeLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents TitleLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents CodePanel As System.Windows.Forms.Panel
    Friend WithEvents EntriesListView As AdvancedLib.UI.AdvancedListView
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents EntriesColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Description As System.Windows.Forms.TextBox
End Class
