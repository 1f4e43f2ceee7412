<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewDocument
    Inherits Cyralor.AdvancedDockableForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewDocument))
        Me.CreateButton = New System.Windows.Forms.Button
        Me.Seperator2 = New AdvancedLib.UI.Seperator
        Me.DocumentTypeComboBox = New System.Windows.Forms.ComboBox
        Me.DocumentTypeLabel = New AdvancedLib.UI.AdvancedLabel
        Me.NameLabel = New AdvancedLib.UI.AdvancedLabel
        Me.NameTextBox = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'CreateButton
        '
        resources.ApplyResources(Me.CreateButton, "CreateButton")
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.UseVisualStyleBackColor = True
        '
        'Seperator2
        '
        Me.Seperator2.Alignment = AdvancedLib.UI.Seperator.Alignments.Vertical
        Me.Seperator2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Seperator2, "Seperator2")
        Me.Seperator2.Name = "Seperator2"
        '
        'DocumentTypeComboBox
        '
        Me.DocumentTypeComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DocumentTypeComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        resources.ApplyResources(Me.DocumentTypeComboBox, "DocumentTypeComboBox")
        Me.DocumentTypeComboBox.Name = "DocumentTypeComboBox"
        Me.DocumentTypeComboBox.Sorted = True
        '
        'DocumentTypeLabel
        '
        resources.ApplyResources(Me.DocumentTypeLabel, "DocumentTypeLabel")
        Me.DocumentTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.DocumentTypeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.DocumentTypeLabel.Name = "DocumentTypeLabel"
        '
        'NameLabel
        '
        resources.ApplyResources(Me.NameLabel, "NameLabel")
        Me.NameLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.NameLabel.Name = "NameLabel"
        '
        'NameTextBox
        '
        resources.ApplyResources(Me.NameTextBox, "NameTextBox")
        Me.NameTextBox.Name = "NameTextBox"
        '
        'NewDocument
        '
        Me.AcceptButton = Me.CreateButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Controls.Add(Me.Seperator2)
        Me.Controls.Add(Me.DocumentTypeComboBox)
        Me.Controls.Add(Me.DocumentTypeLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.CreateButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewDocument"
        Me.ShowInTaskbar = False
        Me.TabText = "Create new document"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents DocumentTypeLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents DocumentTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Seperator2 As AdvancedLib.UI.Seperator
End Class
