<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTPClient
    Inherits Cyralor.AdvancedDockableForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FTPClient))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.LocalTreeview = New AdvancedLib.UI.AdvancedTreeView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LocalPathTextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New AdvancedLib.UI.AdvancedLabel()
        Me.LocalListview = New AdvancedLib.UI.AdvancedListView()
        Me.Dateiname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Dateigröße = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Dateityp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Änderungsdatum = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Berechtigungen = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ServerPathTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New AdvancedLib.UI.AdvancedLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.EventsTextbox = New System.Windows.Forms.RichTextBox()
        Me.ServerListview = New AdvancedLib.UI.AdvancedListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.NetworkCommandsQueueListView = New AdvancedLib.UI.AdvancedListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LocalContextmenu = New System.Windows.Forms.ContextMenu()
        Me.LocalMakeDirectoryMenuitem = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.LocalUploadMenuitem = New System.Windows.Forms.MenuItem()
        Me.LocalRenameMenuitem = New System.Windows.Forms.MenuItem()
        Me.LocalDeleteMenuitem = New System.Windows.Forms.MenuItem()
        Me.ServerContextmenu = New System.Windows.Forms.ContextMenu()
        Me.ServerMakeDirectoryMenuitem = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.DownloadFileMenuItem = New System.Windows.Forms.MenuItem()
        Me.ServerEditMenuitem = New System.Windows.Forms.MenuItem()
        Me.ServerRenameMenuitem = New System.Windows.Forms.MenuItem()
        Me.ServerChangePermissionsMenuitem = New System.Windows.Forms.MenuItem()
        Me.ServerDeleteMenuitem = New System.Windows.Forms.MenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ServerTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordTextbox = New System.Windows.Forms.TextBox()
        Me.Label3 = New AdvancedLib.UI.AdvancedLabel()
        Me.UserNameTextbox = New System.Windows.Forms.TextBox()
        Me.Label1 = New AdvancedLib.UI.AdvancedLabel()
        Me.Label2 = New AdvancedLib.UI.AdvancedLabel()
        Me.VistaMenu1 = New wyDay.Controls.VistaMenu(Me.components)
        Me.UploadQueueContextMenu = New System.Windows.Forms.ContextMenu()
        Me.RemoveUploadMenuItem = New System.Windows.Forms.MenuItem()
        Me.SplitContainer1.Panel1.SuspendLayout
        Me.SplitContainer1.Panel2.SuspendLayout
        Me.SplitContainer1.SuspendLayout
        Me.SplitContainer3.Panel1.SuspendLayout
        Me.SplitContainer3.Panel2.SuspendLayout
        Me.SplitContainer3.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.SplitContainer2.Panel1.SuspendLayout
        Me.SplitContainer2.Panel2.SuspendLayout
        Me.SplitContainer2.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.SplitContainer4.Panel1.SuspendLayout
        Me.SplitContainer4.Panel2.SuspendLayout
        Me.SplitContainer4.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.VistaMenu1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(228,Byte),Integer), CType(CType(228,Byte),Integer), CType(CType(228,Byte),Integer))
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(232,Byte),Integer), CType(CType(232,Byte),Integer), CType(CType(232,Byte),Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer3
        '
        resources.ApplyResources(Me.SplitContainer3, "SplitContainer3")
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238,Byte),Integer), CType(CType(238,Byte),Integer), CType(CType(238,Byte),Integer))
        Me.SplitContainer3.Panel1.Controls.Add(Me.LocalTreeview)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.LocalListview)
        '
        'LocalTreeview
        '
        Me.LocalTreeview.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.LocalTreeview, "LocalTreeview")
        Me.LocalTreeview.HideSelection = false
        Me.LocalTreeview.Name = "LocalTreeview"
        Me.LocalTreeview.ShowLines = false
        '
        'Panel3
        '
        Me.Panel3.BackgroundImage = My.Resources.Resources.noise
        Me.Panel3.Controls.Add(Me.LocalPathTextBox)
        Me.Panel3.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'LocalPathTextBox
        '
        resources.ApplyResources(Me.LocalPathTextBox, "LocalPathTextBox")
        Me.LocalPathTextBox.Name = "LocalPathTextBox"
        Me.LocalPathTextBox.TabStop = false
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42,Byte),Integer), CType(CType(40,Byte),Integer), CType(CType(38,Byte),Integer))
        Me.Label5.Name = "Label5"
        '
        'LocalListview
        '
        Me.LocalListview.AllowDrop = true
        Me.LocalListview.AutoResizeLastColumn = false
        Me.LocalListview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LocalListview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Dateiname, Me.Dateigröße, Me.Dateityp, Me.Änderungsdatum, Me.Berechtigungen})
        resources.ApplyResources(Me.LocalListview, "LocalListview")
        Me.LocalListview.FullRowSelect = true
        Me.LocalListview.Name = "LocalListview"
        Me.LocalListview.UseCompatibleStateImageBehavior = false
        Me.LocalListview.View = System.Windows.Forms.View.Details
        '
        'Dateiname
        '
        resources.ApplyResources(Me.Dateiname, "Dateiname")
        '
        'Dateigröße
        '
        resources.ApplyResources(Me.Dateigröße, "Dateigröße")
        '
        'Dateityp
        '
        resources.ApplyResources(Me.Dateityp, "Dateityp")
        '
        'Änderungsdatum
        '
        resources.ApplyResources(Me.Änderungsdatum, "Änderungsdatum")
        '
        'Berechtigungen
        '
        resources.ApplyResources(Me.Berechtigungen, "Berechtigungen")
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238,Byte),Integer), CType(CType(238,Byte),Integer), CType(CType(238,Byte),Integer))
        Me.SplitContainer2.Panel1.BackgroundImage = My.Resources.Resources.noise
        Me.SplitContainer2.Panel1.Controls.Add(Me.ServerPathTextBox)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ServerListview)
        '
        'ServerPathTextBox
        '
        resources.ApplyResources(Me.ServerPathTextBox, "ServerPathTextBox")
        Me.ServerPathTextBox.Name = "ServerPathTextBox"
        Me.ServerPathTextBox.TabStop = false
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42,Byte),Integer), CType(CType(40,Byte),Integer), CType(CType(38,Byte),Integer))
        Me.Label4.Name = "Label4"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.EventsTextbox)
        Me.Panel2.Name = "Panel2"
        '
        'EventsTextbox
        '
        Me.EventsTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.EventsTextbox.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.EventsTextbox, "EventsTextbox")
        Me.EventsTextbox.Name = "EventsTextbox"
        Me.EventsTextbox.ReadOnly = true
        Me.EventsTextbox.TabStop = false
        '
        'ServerListview
        '
        Me.ServerListview.AllowDrop = true
        Me.ServerListview.AutoResizeLastColumn = false
        Me.ServerListview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ServerListview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        resources.ApplyResources(Me.ServerListview, "ServerListview")
        Me.ServerListview.FullRowSelect = true
        Me.ServerListview.Name = "ServerListview"
        Me.ServerListview.UseCompatibleStateImageBehavior = false
        Me.ServerListview.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'SplitContainer4
        '
        resources.ApplyResources(Me.SplitContainer4, "SplitContainer4")
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.NetworkCommandsQueueListView)
        '
        'NetworkCommandsQueueListView
        '
        Me.NetworkCommandsQueueListView.AutoResizeLastColumn = false
        Me.NetworkCommandsQueueListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader10, Me.ColumnHeader9})
        resources.ApplyResources(Me.NetworkCommandsQueueListView, "NetworkCommandsQueueListView")
        Me.NetworkCommandsQueueListView.FullRowSelect = true
        Me.NetworkCommandsQueueListView.Name = "NetworkCommandsQueueListView"
        Me.NetworkCommandsQueueListView.UseCompatibleStateImageBehavior = false
        Me.NetworkCommandsQueueListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        '
        'ColumnHeader7
        '
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        '
        'ColumnHeader8
        '
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        '
        'ColumnHeader10
        '
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        '
        'ColumnHeader9
        '
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        '
        'LocalContextmenu
        '
        Me.LocalContextmenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.LocalMakeDirectoryMenuitem, Me.MenuItem1, Me.LocalUploadMenuitem, Me.LocalRenameMenuitem, Me.LocalDeleteMenuitem})
        '
        'LocalMakeDirectoryMenuitem
        '
        Me.LocalMakeDirectoryMenuitem.Index = 0
        resources.ApplyResources(Me.LocalMakeDirectoryMenuitem, "LocalMakeDirectoryMenuitem")
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        '
        'LocalUploadMenuitem
        '
        Me.LocalUploadMenuitem.Index = 2
        resources.ApplyResources(Me.LocalUploadMenuitem, "LocalUploadMenuitem")
        '
        'LocalRenameMenuitem
        '
        Me.LocalRenameMenuitem.Index = 3
        resources.ApplyResources(Me.LocalRenameMenuitem, "LocalRenameMenuitem")
        '
        'LocalDeleteMenuitem
        '
        Me.LocalDeleteMenuitem.Index = 4
        resources.ApplyResources(Me.LocalDeleteMenuitem, "LocalDeleteMenuitem")
        '
        'ServerContextmenu
        '
        Me.ServerContextmenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ServerMakeDirectoryMenuitem, Me.MenuItem8, Me.DownloadFileMenuItem, Me.ServerEditMenuitem, Me.ServerRenameMenuitem, Me.ServerChangePermissionsMenuitem, Me.ServerDeleteMenuitem})
        '
        'ServerMakeDirectoryMenuitem
        '
        Me.ServerMakeDirectoryMenuitem.Index = 0
        resources.ApplyResources(Me.ServerMakeDirectoryMenuitem, "ServerMakeDirectoryMenuitem")
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        resources.ApplyResources(Me.MenuItem8, "MenuItem8")
        '
        'DownloadFileMenuItem
        '
        Me.DownloadFileMenuItem.Index = 2
        resources.ApplyResources(Me.DownloadFileMenuItem, "DownloadFileMenuItem")
        '
        'ServerEditMenuitem
        '
        Me.ServerEditMenuitem.Index = 3
        resources.ApplyResources(Me.ServerEditMenuitem, "ServerEditMenuitem")
        '
        'ServerRenameMenuitem
        '
        Me.ServerRenameMenuitem.Index = 4
        resources.ApplyResources(Me.ServerRenameMenuitem, "ServerRenameMenuitem")
        '
        'ServerChangePermissionsMenuitem
        '
        Me.ServerChangePermissionsMenuitem.Index = 5
        resources.ApplyResources(Me.ServerChangePermissionsMenuitem, "ServerChangePermissionsMenuitem")
        '
        'ServerDeleteMenuitem
        '
        Me.ServerDeleteMenuitem.Index = 6
        resources.ApplyResources(Me.ServerDeleteMenuitem, "ServerDeleteMenuitem")
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = false
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238,Byte),Integer), CType(CType(238,Byte),Integer), CType(CType(238,Byte),Integer))
        Me.Panel1.BackgroundImage = My.Resources.Resources.noise
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.ServerTextBox)
        Me.Panel1.Controls.Add(Me.PasswordTextbox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.UserNameTextbox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Button1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = false
        '
        'ServerTextBox
        '
        resources.ApplyResources(Me.ServerTextBox, "ServerTextBox")
        Me.ServerTextBox.Name = "ServerTextBox"
        '
        'PasswordTextbox
        '
        resources.ApplyResources(Me.PasswordTextbox, "PasswordTextbox")
        Me.PasswordTextbox.Name = "PasswordTextbox"
        Me.PasswordTextbox.UseSystemPasswordChar = true
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42,Byte),Integer), CType(CType(40,Byte),Integer), CType(CType(38,Byte),Integer))
        Me.Label3.Name = "Label3"
        '
        'UserNameTextbox
        '
        resources.ApplyResources(Me.UserNameTextbox, "UserNameTextbox")
        Me.UserNameTextbox.Name = "UserNameTextbox"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42,Byte),Integer), CType(CType(40,Byte),Integer), CType(CType(38,Byte),Integer))
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42,Byte),Integer), CType(CType(40,Byte),Integer), CType(CType(38,Byte),Integer))
        Me.Label2.Name = "Label2"
        '
        'VistaMenu1
        '
        Me.VistaMenu1.ContainerControl = Me
        '
        'UploadQueueContextMenu
        '
        Me.UploadQueueContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.RemoveUploadMenuItem})
        '
        'RemoveUploadMenuItem
        '
        Me.RemoveUploadMenuItem.Index = 0
        resources.ApplyResources(Me.RemoveUploadMenuItem, "RemoveUploadMenuItem")
        '
        'FTPClient
        '
        Me.AcceptButton = Me.Button1
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer4)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = true
        Me.Name = "FTPClient"
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        Me.SplitContainer1.ResumeLayout(false)
        Me.SplitContainer3.Panel1.ResumeLayout(false)
        Me.SplitContainer3.Panel2.ResumeLayout(false)
        Me.SplitContainer3.ResumeLayout(false)
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        Me.SplitContainer2.Panel1.ResumeLayout(false)
        Me.SplitContainer2.Panel1.PerformLayout
        Me.SplitContainer2.Panel2.ResumeLayout(false)
        Me.SplitContainer2.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.SplitContainer4.Panel1.ResumeLayout(false)
        Me.SplitContainer4.Panel2.ResumeLayout(false)
        Me.SplitContainer4.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.VistaMenu1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ServerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordTextbox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents UserNameTextbox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents Label2 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents LocalPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents LocalListview As AdvancedLib.UI.AdvancedListView
    Friend WithEvents Dateiname As System.Windows.Forms.ColumnHeader
    Friend WithEvents Dateigröße As System.Windows.Forms.ColumnHeader
    Friend WithEvents Dateityp As System.Windows.Forms.ColumnHeader
    Friend WithEvents Änderungsdatum As System.Windows.Forms.ColumnHeader
    Friend WithEvents Berechtigungen As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ServerPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As AdvancedLib.UI.AdvancedLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents EventsTextbox As System.Windows.Forms.RichTextBox
    Friend WithEvents ServerListview As AdvancedLib.UI.AdvancedListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LocalTreeview As AdvancedLib.UI.AdvancedTreeView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LocalContextmenu As System.Windows.Forms.ContextMenu
    Friend WithEvents LocalUploadMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents LocalRenameMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents LocalMakeDirectoryMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents ServerContextmenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ServerMakeDirectoryMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents ServerEditMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents ServerDeleteMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents ServerRenameMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents VistaMenu1 As wyDay.Controls.VistaMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents LocalDeleteMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents ServerChangePermissionsMenuitem As System.Windows.Forms.MenuItem
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents NetworkCommandsQueueListView As AdvancedLib.UI.AdvancedListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents UploadQueueContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents RemoveUploadMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DownloadFileMenuItem As System.Windows.Forms.MenuItem
End Class
