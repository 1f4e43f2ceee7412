<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LivePreview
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LivePreview))
        Me.Updater = New System.Windows.Forms.Timer(Me.components)
        Me.PreviewBrowser = New System.Windows.Forms.WebBrowser()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.SiteTitleLabel = New AdvancedLib.UI.AdvancedToolStripStatusLabel()
        Me.ActiveEngineStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.EngineSelectorDropDownButton = New System.Windows.Forms.ToolStripSplitButton()
        Me.InternetExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeckoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Updater
        '
        Me.Updater.Enabled = True
        Me.Updater.Interval = 400
        '
        'PreviewBrowser
        '
        Me.PreviewBrowser.AllowNavigation = False
        Me.PreviewBrowser.AllowWebBrowserDrop = False
        Me.PreviewBrowser.CausesValidation = False
        resources.ApplyResources(Me.PreviewBrowser, "PreviewBrowser")
        Me.PreviewBrowser.IsWebBrowserContextMenuEnabled = False
        Me.PreviewBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.PreviewBrowser.Name = "PreviewBrowser"
        Me.PreviewBrowser.ScriptErrorsSuppressed = True
        Me.PreviewBrowser.WebBrowserShortcutsEnabled = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SiteTitleLabel, Me.ActiveEngineStatusLabel, Me.EngineSelectorDropDownButton, Me.RefreshButton})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.SizingGrip = False
        '
        'SiteTitleLabel
        '
        Me.SiteTitleLabel.ForeColor = System.Drawing.Color.White
        Me.SiteTitleLabel.Name = "SiteTitleLabel"
        resources.ApplyResources(Me.SiteTitleLabel, "SiteTitleLabel")
        Me.SiteTitleLabel.Spring = True
        '
        'ActiveEngineStatusLabel
        '
        Me.ActiveEngineStatusLabel.Name = "ActiveEngineStatusLabel"
        resources.ApplyResources(Me.ActiveEngineStatusLabel, "ActiveEngineStatusLabel")
        '
        'EngineSelectorDropDownButton
        '
        Me.EngineSelectorDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.EngineSelectorDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InternetExplorerToolStripMenuItem, Me.GeckoToolStripMenuItem})
        Me.EngineSelectorDropDownButton.Name = "EngineSelectorDropDownButton"
        resources.ApplyResources(Me.EngineSelectorDropDownButton, "EngineSelectorDropDownButton")
        '
        'InternetExplorerToolStripMenuItem
        '
        Me.InternetExplorerToolStripMenuItem.Name = "InternetExplorerToolStripMenuItem"
        resources.ApplyResources(Me.InternetExplorerToolStripMenuItem, "InternetExplorerToolStripMenuItem")
        '
        'GeckoToolStripMenuItem
        '
        Me.GeckoToolStripMenuItem.Name = "GeckoToolStripMenuItem"
        resources.ApplyResources(Me.GeckoToolStripMenuItem, "GeckoToolStripMenuItem")
        '
        'RefreshButton
        '
        Me.RefreshButton.BackColor = System.Drawing.Color.Transparent
        Me.RefreshButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshButton.Image = My.Resources.reload_16
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.ShowDropDownArrow = False
        resources.ApplyResources(Me.RefreshButton, "RefreshButton")
        '
        'LivePreview
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PreviewBrowser)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "LivePreview"
        Me.ShowIcon = False
        Me.TabText = "LivePreview"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PreviewBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents RefreshButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SiteTitleLabel As AdvancedLib.UI.AdvancedToolStripStatusLabel
    Friend WithEvents Updater As System.Windows.Forms.Timer
    Friend WithEvents ActiveEngineStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents EngineSelectorDropDownButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents InternetExplorerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeckoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Gecko As Gecko.GeckoWebBrowser

End Class
