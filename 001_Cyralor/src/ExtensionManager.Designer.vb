<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExtensionManager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExtensionManager))
        Me.ExtensionsListView = New AdvancedLib.UI.AdvancedListView()
        Me.InstallButton = New System.Windows.Forms.Button()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.NameLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.AutorLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.VersionLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.DescriptionLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.ExtensionsLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.Seperator1 = New AdvancedLib.UI.Seperator()
        Me.SuspendLayout()
        '
        'ExtensionsListView
        '
        Me.ExtensionsListView.AutoResizeLastColumn = False
        Me.ExtensionsListView.FullRowSelect = True
        resources.ApplyResources(Me.ExtensionsListView, "ExtensionsListView")
        Me.ExtensionsListView.MultiSelect = False
        Me.ExtensionsListView.Name = "ExtensionsListView"
        Me.ExtensionsListView.UseCompatibleStateImageBehavior = False
        Me.ExtensionsListView.View = System.Windows.Forms.View.List
        '
        'InstallButton
        '
        resources.ApplyResources(Me.InstallButton, "InstallButton")
        Me.InstallButton.Name = "InstallButton"
        Me.InstallButton.UseVisualStyleBackColor = True
        '
        'DescriptionTextBox
        '
        resources.ApplyResources(Me.DescriptionTextBox, "DescriptionTextBox")
        Me.DescriptionTextBox.BackColor = System.Drawing.Color.White
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.ReadOnly = True
        '
        'NameLabel
        '
        Me.NameLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.NameLabel, "NameLabel")
        Me.NameLabel.Name = "NameLabel"
        '
        'AutorLabel
        '
        Me.AutorLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.AutorLabel, "AutorLabel")
        Me.AutorLabel.Name = "AutorLabel"
        '
        'VersionLabel
        '
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.VersionLabel, "VersionLabel")
        Me.VersionLabel.Name = "VersionLabel"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DescriptionLabel, "DescriptionLabel")
        Me.DescriptionLabel.Name = "DescriptionLabel"
        '
        'ExtensionsLabel
        '
        resources.ApplyResources(Me.ExtensionsLabel, "ExtensionsLabel")
        Me.ExtensionsLabel.BackColor = System.Drawing.Color.Transparent
        Me.ExtensionsLabel.Name = "ExtensionsLabel"
        '
        'RemoveButton
        '
        resources.ApplyResources(Me.RemoveButton, "RemoveButton")
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'Seperator1
        '
        Me.Seperator1.Alignment = AdvancedLib.UI.Seperator.Alignments.Horizontal
        Me.Seperator1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Seperator1, "Seperator1")
        Me.Seperator1.Name = "Seperator1"
        '
        'ExtensionManager
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Seperator1)
        Me.Controls.Add(Me.ExtensionsListView)
        Me.Controls.Add(Me.InstallButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.AutorLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.ExtensionsLabel)
        Me.Controls.Add(Me.RemoveButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "ExtensionManager"
        Me.TabText = "Erweiterungen verwalten"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents ExtensionsLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents DescriptionLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents VersionLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AutorLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents NameLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents InstallButton As System.Windows.Forms.Button
    Friend WithEvents ExtensionsListView As AdvancedLib.UI.AdvancedListView
    Friend WithEvents Seperator1 As AdvancedLib.UI.Seperator
End Class
