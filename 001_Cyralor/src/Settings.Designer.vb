<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Settings
    Inherits Global.Cyralor.AdvancedDockableForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Me.AdvancedLabel5 = New AdvancedLib.UI.AdvancedLabel()
        Me.AdvancedLabel4 = New AdvancedLib.UI.AdvancedLabel()
        Me.AdvancedLabel3 = New AdvancedLib.UI.AdvancedLabel()
        Me.AdvancedLabel2 = New AdvancedLib.UI.AdvancedLabel()
        Me.ForceEnglishCheckBox = New AdvancedLib.UI.AdvancedCheckBox()
        Me.UseWin7FeaturesCheckBox = New AdvancedLib.UI.AdvancedCheckBox()
        Me.BetaCheckCheckBox = New AdvancedLib.UI.AdvancedCheckBox()
        Me.ContinueSessionCheckBox = New AdvancedLib.UI.AdvancedCheckBox()
        Me.AdvancedLabel1 = New AdvancedLib.UI.AdvancedLabel()
        Me.SaveExtensionRegistrationsButton = New System.Windows.Forms.Button()
        Me.LanguagesListview = New AdvancedLib.UI.AdvancedListView()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.RemoveIntegrationButton = New System.Windows.Forms.Button()
        Me.IntegrateButton = New System.Windows.Forms.Button()
        Me.VistaWarningLabel = New AdvancedLib.UI.AdvancedLabel()
        Me.AdvancedLabel6 = New AdvancedLib.UI.AdvancedLabel()
        Me.Transparency = New AdvancedLib.UI.AdvancedCheckBox()
        Me.SuspendLayout()
        '
        'AdvancedLabel5
        '
        resources.ApplyResources(Me.AdvancedLabel5, "AdvancedLabel5")
        Me.AdvancedLabel5.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel5.Name = "AdvancedLabel5"
        '
        'AdvancedLabel4
        '
        resources.ApplyResources(Me.AdvancedLabel4, "AdvancedLabel4")
        Me.AdvancedLabel4.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel4.Name = "AdvancedLabel4"
        '
        'AdvancedLabel3
        '
        resources.ApplyResources(Me.AdvancedLabel3, "AdvancedLabel3")
        Me.AdvancedLabel3.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel3.Name = "AdvancedLabel3"
        '
        'AdvancedLabel2
        '
        resources.ApplyResources(Me.AdvancedLabel2, "AdvancedLabel2")
        Me.AdvancedLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel2.Name = "AdvancedLabel2"
        '
        'ForceEnglishCheckBox
        '
        resources.ApplyResources(Me.ForceEnglishCheckBox, "ForceEnglishCheckBox")
        Me.ForceEnglishCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ForceEnglishCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.ForceEnglishCheckBox.Name = "ForceEnglishCheckBox"
        Me.ForceEnglishCheckBox.UseVisualStyleBackColor = False
        '
        'UseWin7FeaturesCheckBox
        '
        resources.ApplyResources(Me.UseWin7FeaturesCheckBox, "UseWin7FeaturesCheckBox")
        Me.UseWin7FeaturesCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.UseWin7FeaturesCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.UseWin7FeaturesCheckBox.Name = "UseWin7FeaturesCheckBox"
        Me.UseWin7FeaturesCheckBox.UseVisualStyleBackColor = False
        '
        'BetaCheckCheckBox
        '
        resources.ApplyResources(Me.BetaCheckCheckBox, "BetaCheckCheckBox")
        Me.BetaCheckCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.BetaCheckCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.BetaCheckCheckBox.Name = "BetaCheckCheckBox"
        Me.BetaCheckCheckBox.UseVisualStyleBackColor = False
        '
        'ContinueSessionCheckBox
        '
        resources.ApplyResources(Me.ContinueSessionCheckBox, "ContinueSessionCheckBox")
        Me.ContinueSessionCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ContinueSessionCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.ContinueSessionCheckBox.Name = "ContinueSessionCheckBox"
        Me.ContinueSessionCheckBox.UseVisualStyleBackColor = False
        '
        'AdvancedLabel1
        '
        resources.ApplyResources(Me.AdvancedLabel1, "AdvancedLabel1")
        Me.AdvancedLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel1.Name = "AdvancedLabel1"
        '
        'SaveExtensionRegistrationsButton
        '
        resources.ApplyResources(Me.SaveExtensionRegistrationsButton, "SaveExtensionRegistrationsButton")
        Me.SaveExtensionRegistrationsButton.Image = My.Resources.Resources.uac
        Me.SaveExtensionRegistrationsButton.Name = "SaveExtensionRegistrationsButton"
        Me.SaveExtensionRegistrationsButton.UseVisualStyleBackColor = True
        '
        'LanguagesListview
        '
        resources.ApplyResources(Me.LanguagesListview, "LanguagesListview")
        Me.LanguagesListview.AutoResizeLastColumn = False
        Me.LanguagesListview.CheckBoxes = True
        Me.LanguagesListview.FullRowSelect = True
        Me.LanguagesListview.Name = "LanguagesListview"
        Me.LanguagesListview.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LanguagesListview.UseCompatibleStateImageBehavior = False
        Me.LanguagesListview.View = System.Windows.Forms.View.List
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, "SaveButton")
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'RemoveIntegrationButton
        '
        resources.ApplyResources(Me.RemoveIntegrationButton, "RemoveIntegrationButton")
        Me.RemoveIntegrationButton.BackColor = System.Drawing.Color.Transparent
        Me.RemoveIntegrationButton.Name = "RemoveIntegrationButton"
        Me.RemoveIntegrationButton.UseVisualStyleBackColor = False
        '
        'IntegrateButton
        '
        resources.ApplyResources(Me.IntegrateButton, "IntegrateButton")
        Me.IntegrateButton.BackColor = System.Drawing.Color.Transparent
        Me.IntegrateButton.Name = "IntegrateButton"
        Me.IntegrateButton.UseVisualStyleBackColor = False
        '
        'VistaWarningLabel
        '
        resources.ApplyResources(Me.VistaWarningLabel, "VistaWarningLabel")
        Me.VistaWarningLabel.BackColor = System.Drawing.Color.Transparent
        Me.VistaWarningLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.VistaWarningLabel.Name = "VistaWarningLabel"
        '
        'AdvancedLabel6
        '
        resources.ApplyResources(Me.AdvancedLabel6, "AdvancedLabel6")
        Me.AdvancedLabel6.BackColor = System.Drawing.Color.Transparent
        Me.AdvancedLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.AdvancedLabel6.Name = "AdvancedLabel6"
        '
        'Transparency
        '
        resources.ApplyResources(Me.Transparency, "Transparency")
        Me.Transparency.BackColor = System.Drawing.Color.Transparent
        Me.Transparency.Checked = True
        Me.Transparency.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Transparency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Transparency.Name = "Transparency"
        Me.Transparency.UseVisualStyleBackColor = False
        '
        'Settings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AdvancedLabel6)
        Me.Controls.Add(Me.AdvancedLabel5)
        Me.Controls.Add(Me.AdvancedLabel4)
        Me.Controls.Add(Me.AdvancedLabel3)
        Me.Controls.Add(Me.AdvancedLabel2)
        Me.Controls.Add(Me.Transparency)
        Me.Controls.Add(Me.ForceEnglishCheckBox)
        Me.Controls.Add(Me.UseWin7FeaturesCheckBox)
        Me.Controls.Add(Me.BetaCheckCheckBox)
        Me.Controls.Add(Me.ContinueSessionCheckBox)
        Me.Controls.Add(Me.AdvancedLabel1)
        Me.Controls.Add(Me.SaveExtensionRegistrationsButton)
        Me.Controls.Add(Me.LanguagesListview)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.RemoveIntegrationButton)
        Me.Controls.Add(Me.IntegrateButton)
        Me.Controls.Add(Me.VistaWarningLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.TabText = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents IntegrateButton As System.Windows.Forms.Button
    Friend WithEvents RemoveIntegrationButton As System.Windows.Forms.Button
    Friend WithEvents LanguagesListview As AdvancedLib.UI.AdvancedListView
    Friend WithEvents SaveExtensionRegistrationsButton As System.Windows.Forms.Button
    Friend WithEvents VistaWarningLabel As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedLabel1 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents ContinueSessionCheckBox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents BetaCheckCheckBox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents UseWin7FeaturesCheckBox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents ForceEnglishCheckBox As AdvancedLib.UI.AdvancedCheckBox
    Friend WithEvents AdvancedLabel2 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedLabel3 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedLabel4 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedLabel5 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents AdvancedLabel6 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents Transparency As AdvancedLib.UI.AdvancedCheckBox
End Class
