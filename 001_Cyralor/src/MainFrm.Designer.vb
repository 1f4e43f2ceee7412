Partial Class MainFrm
    Inherits System.Windows.Forms.Form

#Region " Code für den Windows Form-Designer "
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrm))
        Dim DockPanelGradient2 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim TabGradient1 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim AutoHideStripSkin1 As WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin = New WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin
        Dim DockPaneStripSkin1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin = New WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin
        Dim DockPanelGradient3 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim TabGradient2 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim DockPaneStripGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient
        Dim TabGradient3 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim TabGradient4 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim TabGradient5 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim DockPaneStripToolWindowGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient
        Dim TabGradient6 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim TabGradient7 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim DockPanelGradient10 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim DockPanelSkin1 As WeifenLuo.WinFormsUI.Docking.DockPanelSkin = New WeifenLuo.WinFormsUI.Docking.DockPanelSkin
        Me.MainContextMenu = New System.Windows.Forms.ContextMenu
        Me.FileMenuItem = New System.Windows.Forms.MenuItem
        Me.NewFileMenuItem = New System.Windows.Forms.MenuItem
        Me.OpenFileMenuItem = New System.Windows.Forms.MenuItem
        Me.SaveFileMenuItem = New System.Windows.Forms.MenuItem
        Me.SaveAsMenuItem = New System.Windows.Forms.MenuItem
        Me.SaveEncryptedMenuItem = New System.Windows.Forms.MenuItem
        Me.SaveAllMenuItem = New System.Windows.Forms.MenuItem
        Me.ExportHTMLMenuItem = New System.Windows.Forms.MenuItem
        Me.RenameMenuItem = New System.Windows.Forms.MenuItem
        Me.CloseDocumentMenuItem = New System.Windows.Forms.MenuItem
        Me.CloseWindowsToCurrentMenuItem = New System.Windows.Forms.MenuItem
        Me.CloseWindowsMenuItem = New System.Windows.Forms.MenuItem
        Me.EditMenuItem = New System.Windows.Forms.MenuItem
        Me.UndoMenuItem = New System.Windows.Forms.MenuItem
        Me.RedoMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.CutMenuItem = New System.Windows.Forms.MenuItem
        Me.CopyMenuItem = New System.Windows.Forms.MenuItem
        Me.PasteMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.MarkAllMenuItem = New System.Windows.Forms.MenuItem
        Me.UnselectMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.CommentMenuItem = New System.Windows.Forms.MenuItem
        Me.SetCommentMenuItem = New System.Windows.Forms.MenuItem
        Me.RemoveCommentMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem49 = New System.Windows.Forms.MenuItem
        Me.ViewMenuItem = New System.Windows.Forms.MenuItem
        Me.IntelliSenseMenuItem = New System.Windows.Forms.MenuItem
        Me.LinebreakMenuItem = New System.Windows.Forms.MenuItem
        Me.ShowWhitespaceMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem56 = New System.Windows.Forms.MenuItem
        Me.LivePreviewMenuItem = New System.Windows.Forms.MenuItem
        Me.FireBugMenuitem = New System.Windows.Forms.MenuItem
        Me.MenuItem40 = New System.Windows.Forms.MenuItem
        Me.CompactViewMenuItem = New System.Windows.Forms.MenuItem
        Me.ExtrasMenuItem = New System.Windows.Forms.MenuItem
        Me.CodeGalleryMenuItem = New System.Windows.Forms.MenuItem
        Me.SitemapExplorerMenuItem = New System.Windows.Forms.MenuItem
        Me.LinkcheckerMenuItem = New System.Windows.Forms.MenuItem
        Me.ClipboardwatcherMenuItem = New System.Windows.Forms.MenuItem
        Me.FTPClientMenuItem = New System.Windows.Forms.MenuItem
        Me.BlindtextGeneratorMenuItem = New System.Windows.Forms.MenuItem
        Me.ConsoleMenuItem = New System.Windows.Forms.MenuItem
        Me.ContrastAnalysisMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem84 = New System.Windows.Forms.MenuItem
        Me.HTMLValidatorMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.LanguageManagerMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem78 = New System.Windows.Forms.MenuItem
        Me.SettingsMenuItem = New System.Windows.Forms.MenuItem
        Me.MacroMenuItem = New System.Windows.Forms.MenuItem
        Me.StartMacroRecordingMenuItem = New System.Windows.Forms.MenuItem
        Me.StopMacroRecordingMenuItem = New System.Windows.Forms.MenuItem
        Me.RunMacroMenuItem = New System.Windows.Forms.MenuItem
        Me.SaveMacroMenuItem = New System.Windows.Forms.MenuItem
        Me.RunMacroMultiTimesMenuItem = New System.Windows.Forms.MenuItem
        Me.MacrosSplitItem = New System.Windows.Forms.MenuItem
        Me.ExtensionsMenuItem = New System.Windows.Forms.MenuItem
        Me.ExtensionManagerMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.MenuItem50 = New System.Windows.Forms.MenuItem
        Me.PrintMenuItem = New System.Windows.Forms.MenuItem
        Me.PrintDialogMenuItem = New System.Windows.Forms.MenuItem
        Me.PrintPreviewMenuItem = New System.Windows.Forms.MenuItem
        Me.HelpMenuItem = New System.Windows.Forms.MenuItem
        Me.UpdatesMenuItem = New System.Windows.Forms.MenuItem
        Me.FeedbackMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.AboutMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.ExitMenuItem = New System.Windows.Forms.MenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.DockPanel = New WeifenLuo.WinFormsUI.Docking.DockPanel
        Me.NonClientToolStrip = New System.Windows.Forms.ToolStrip
        Me.NonClientMenuButton = New System.Windows.Forms.ToolStripButton
        Me.NewFileButton = New System.Windows.Forms.ToolStripButton
        Me.OpenFileButton = New System.Windows.Forms.ToolStripButton
        Me.SaveFileButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.UndoButton = New System.Windows.Forms.ToolStripButton
        Me.RedoButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.CutButton = New System.Windows.Forms.ToolStripButton
        Me.CopyButton = New System.Windows.Forms.ToolStripButton
        Me.PasteButton = New System.Windows.Forms.ToolStripButton
        Me.FindButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ColorpickerButton = New System.Windows.Forms.ToolStripButton
        Me.FirebugButton = New System.Windows.Forms.ToolStripButton
        Me.SyntaxDropdownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.AssemblerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BashToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CSSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HTMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JavaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JavaScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LuaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MicrosoftINIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PascalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PerlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PHPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PythonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RubyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TextSonstigesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.XMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LivePreviewButton = New System.Windows.Forms.ToolStripButton
        Me.HTMLTagsButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.TopMostButton = New System.Windows.Forms.ToolStripButton
        Me.PrintButton = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.CurrentLineStatusLabel = New AdvancedLib.UI.AdvancedToolStripStatusLabel
        Me.CurrentColumnStatusLabel = New AdvancedLib.UI.AdvancedToolStripStatusLabel
        Me.CharactersStatusLabel = New AdvancedLib.UI.AdvancedToolStripStatusLabel
        Me.LinesStatusLabel = New AdvancedLib.UI.AdvancedToolStripStatusLabel
        Me.EncodingButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.AnsiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UTF8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UTF8WithoutBOMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HyperlinkMenuItem = New System.Windows.Forms.MenuItem
        Me.EmailLinkMenuItem = New System.Windows.Forms.MenuItem
        Me.AnchorMenuItem = New System.Windows.Forms.MenuItem
        Me.ImageMenuItem = New System.Windows.Forms.MenuItem
        Me.hex2 = New System.Windows.Forms.ToolStripMenuItem
        Me.RGB = New System.Windows.Forms.ToolStripMenuItem
        Me.HexColorEnter = New System.Windows.Forms.ToolStripTextBox
        Me.Editor_Contextmenu = New System.Windows.Forms.ContextMenu
        Me.EditorUndoMenuItem = New System.Windows.Forms.MenuItem
        Me.EditorRedoMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem47 = New System.Windows.Forms.MenuItem
        Me.EditorCutMenuItem = New System.Windows.Forms.MenuItem
        Me.EditorCopyMenuItem = New System.Windows.Forms.MenuItem
        Me.EditorPasteMenuItem = New System.Windows.Forms.MenuItem
        Me.EditorDeleteMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem77 = New System.Windows.Forms.MenuItem
        Me.EditorMarkMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem52 = New System.Windows.Forms.MenuItem
        Me.ShareMenuItem = New System.Windows.Forms.MenuItem
        Me.ShareSelectionMenuItem = New System.Windows.Forms.MenuItem
        Me.SelectionViaPastebinMenuItem = New System.Windows.Forms.MenuItem
        Me.SelectionViaGithubMenuItem = New System.Windows.Forms.MenuItem
        Me.ShareDocumentMenuItem = New System.Windows.Forms.MenuItem
        Me.DocumentViaPastebinMenuItem = New System.Windows.Forms.MenuItem
        Me.DocumentViaGithubMenuItem = New System.Windows.Forms.MenuItem
        Me.DocumentSharingMenuItem = New System.Windows.Forms.MenuItem
        Me.SendDocumentMenuItem = New System.Windows.Forms.MenuItem
        Me.GetDocumentMenuItem = New System.Windows.Forms.MenuItem
        Me.Inserter = New System.Windows.Forms.ContextMenu
        Me.MenuItem57 = New System.Windows.Forms.MenuItem
        Me.LineMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem62 = New System.Windows.Forms.MenuItem
        Me.SpecialCharactersMenuItem = New System.Windows.Forms.MenuItem
        Me.InchMenuItem = New System.Windows.Forms.MenuItem
        Me.AndMenuItem = New System.Windows.Forms.MenuItem
        Me.LessThanMenuItem = New System.Windows.Forms.MenuItem
        Me.MoreThanMenuItem = New System.Windows.Forms.MenuItem
        Me.LessThanEqualMenuItem = New System.Windows.Forms.MenuItem
        Me.MoreThanEqualMenuItem = New System.Windows.Forms.MenuItem
        Me.ParagraphMenuItem = New System.Windows.Forms.MenuItem
        Me.QuotationMark1MenuItem = New System.Windows.Forms.MenuItem
        Me.QuotationMark2MenuItem = New System.Windows.Forms.MenuItem
        Me.EuroMenuItem = New System.Windows.Forms.MenuItem
        Me.CopyrightMenuItem = New System.Windows.Forms.MenuItem
        Me.RegisteredMenuItem = New System.Windows.Forms.MenuItem
        Me.TradeMarkMenuItem = New System.Windows.Forms.MenuItem
        Me.BackupBackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.UpdateController = New updateSystemDotNet.updateController
        Me.VistaMenu1 = New wyDay.Controls.VistaMenu(Me.components)
        Me.FarbGen_ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AeroAvailableTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabContext = New System.Windows.Forms.ContextMenu
        Me.NewTabContext = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.CloseCurrentContext = New System.Windows.Forms.MenuItem
        Me.CloseOthersContext = New System.Windows.Forms.MenuItem
        Me.CloseAll = New System.Windows.Forms.MenuItem
        Me.SyntaxMenu = New System.Windows.Forms.ContextMenu
        Me.Panel1.SuspendLayout()
        Me.NonClientToolStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.VistaMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FarbGen_ContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainContextMenu
        '
        Me.MainContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenuItem, Me.EditMenuItem, Me.MenuItem49, Me.ViewMenuItem, Me.ExtrasMenuItem, Me.MacroMenuItem, Me.ExtensionsMenuItem, Me.MenuItem50, Me.PrintMenuItem, Me.HelpMenuItem, Me.MenuItem35, Me.ExitMenuItem})
        Me.VistaMenu1.SetImage(Me.FileMenuItem, My.Resources.Resources.script)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.Index = 0
        Me.FileMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.NewFileMenuItem, Me.OpenFileMenuItem, Me.SaveFileMenuItem, Me.SaveAsMenuItem, Me.SaveEncryptedMenuItem, Me.SaveAllMenuItem, Me.ExportHTMLMenuItem, Me.RenameMenuItem, Me.CloseDocumentMenuItem, Me.CloseWindowsToCurrentMenuItem, Me.CloseWindowsMenuItem})
        resources.ApplyResources(Me.FileMenuItem, "FileMenuItem")
        '
        'NewFileMenuItem
        '
        Me.NewFileMenuItem.Index = 0
        resources.ApplyResources(Me.NewFileMenuItem, "NewFileMenuItem")
        '
        'OpenFileMenuItem
        '
        Me.OpenFileMenuItem.Index = 1
        resources.ApplyResources(Me.OpenFileMenuItem, "OpenFileMenuItem")
        '
        'SaveFileMenuItem
        '
        Me.SaveFileMenuItem.Index = 2
        resources.ApplyResources(Me.SaveFileMenuItem, "SaveFileMenuItem")
        '
        'SaveAsMenuItem
        '
        Me.SaveAsMenuItem.Index = 3
        resources.ApplyResources(Me.SaveAsMenuItem, "SaveAsMenuItem")
        '
        'SaveEncryptedMenuItem
        '
        Me.SaveEncryptedMenuItem.Index = 4
        resources.ApplyResources(Me.SaveEncryptedMenuItem, "SaveEncryptedMenuItem")
        '
        'SaveAllMenuItem
        '
        Me.SaveAllMenuItem.Index = 5
        resources.ApplyResources(Me.SaveAllMenuItem, "SaveAllMenuItem")
        '
        'ExportHTMLMenuItem
        '
        Me.ExportHTMLMenuItem.Index = 6
        resources.ApplyResources(Me.ExportHTMLMenuItem, "ExportHTMLMenuItem")
        '
        'RenameMenuItem
        '
        Me.RenameMenuItem.Index = 7
        resources.ApplyResources(Me.RenameMenuItem, "RenameMenuItem")
        '
        'CloseDocumentMenuItem
        '
        Me.CloseDocumentMenuItem.Index = 8
        resources.ApplyResources(Me.CloseDocumentMenuItem, "CloseDocumentMenuItem")
        '
        'CloseWindowsToCurrentMenuItem
        '
        Me.CloseWindowsToCurrentMenuItem.Index = 9
        resources.ApplyResources(Me.CloseWindowsToCurrentMenuItem, "CloseWindowsToCurrentMenuItem")
        '
        'CloseWindowsMenuItem
        '
        Me.CloseWindowsMenuItem.Index = 10
        resources.ApplyResources(Me.CloseWindowsMenuItem, "CloseWindowsMenuItem")
        '
        'EditMenuItem
        '
        Me.VistaMenu1.SetImage(Me.EditMenuItem, My.Resources.Resources.pencil)
        Me.EditMenuItem.Index = 1
        Me.EditMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.UndoMenuItem, Me.RedoMenuItem, Me.MenuItem31, Me.CutMenuItem, Me.CopyMenuItem, Me.PasteMenuItem, Me.MenuItem29, Me.MarkAllMenuItem, Me.UnselectMenuItem, Me.MenuItem25, Me.CommentMenuItem})
        resources.ApplyResources(Me.EditMenuItem, "EditMenuItem")
        '
        'UndoMenuItem
        '
        Me.UndoMenuItem.Index = 0
        resources.ApplyResources(Me.UndoMenuItem, "UndoMenuItem")
        '
        'RedoMenuItem
        '
        Me.RedoMenuItem.Index = 1
        resources.ApplyResources(Me.RedoMenuItem, "RedoMenuItem")
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 2
        resources.ApplyResources(Me.MenuItem31, "MenuItem31")
        '
        'CutMenuItem
        '
        Me.CutMenuItem.Index = 3
        resources.ApplyResources(Me.CutMenuItem, "CutMenuItem")
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Index = 4
        resources.ApplyResources(Me.CopyMenuItem, "CopyMenuItem")
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Index = 5
        resources.ApplyResources(Me.PasteMenuItem, "PasteMenuItem")
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 6
        resources.ApplyResources(Me.MenuItem29, "MenuItem29")
        '
        'MarkAllMenuItem
        '
        Me.MarkAllMenuItem.Index = 7
        resources.ApplyResources(Me.MarkAllMenuItem, "MarkAllMenuItem")
        '
        'UnselectMenuItem
        '
        Me.UnselectMenuItem.Index = 8
        resources.ApplyResources(Me.UnselectMenuItem, "UnselectMenuItem")
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 9
        resources.ApplyResources(Me.MenuItem25, "MenuItem25")
        '
        'CommentMenuItem
        '
        Me.CommentMenuItem.Index = 10
        Me.CommentMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SetCommentMenuItem, Me.RemoveCommentMenuItem})
        resources.ApplyResources(Me.CommentMenuItem, "CommentMenuItem")
        '
        'SetCommentMenuItem
        '
        Me.SetCommentMenuItem.Index = 0
        resources.ApplyResources(Me.SetCommentMenuItem, "SetCommentMenuItem")
        '
        'RemoveCommentMenuItem
        '
        Me.RemoveCommentMenuItem.Index = 1
        resources.ApplyResources(Me.RemoveCommentMenuItem, "RemoveCommentMenuItem")
        '
        'MenuItem49
        '
        Me.MenuItem49.Index = 2
        resources.ApplyResources(Me.MenuItem49, "MenuItem49")
        '
        'ViewMenuItem
        '
        Me.VistaMenu1.SetImage(Me.ViewMenuItem, My.Resources.Resources.Vorschau)
        Me.ViewMenuItem.Index = 3
        Me.ViewMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.IntelliSenseMenuItem, Me.LinebreakMenuItem, Me.ShowWhitespaceMenuItem, Me.MenuItem56, Me.LivePreviewMenuItem, Me.FireBugMenuitem, Me.MenuItem40, Me.CompactViewMenuItem})
        resources.ApplyResources(Me.ViewMenuItem, "ViewMenuItem")
        '
        'IntelliSenseMenuItem
        '
        Me.IntelliSenseMenuItem.Index = 0
        resources.ApplyResources(Me.IntelliSenseMenuItem, "IntelliSenseMenuItem")
        '
        'LinebreakMenuItem
        '
        Me.LinebreakMenuItem.Index = 1
        resources.ApplyResources(Me.LinebreakMenuItem, "LinebreakMenuItem")
        '
        'ShowWhitespaceMenuItem
        '
        Me.ShowWhitespaceMenuItem.Index = 2
        resources.ApplyResources(Me.ShowWhitespaceMenuItem, "ShowWhitespaceMenuItem")
        '
        'MenuItem56
        '
        Me.MenuItem56.Index = 3
        resources.ApplyResources(Me.MenuItem56, "MenuItem56")
        '
        'LivePreviewMenuItem
        '
        Me.LivePreviewMenuItem.Checked = True
        Me.LivePreviewMenuItem.Index = 4
        resources.ApplyResources(Me.LivePreviewMenuItem, "LivePreviewMenuItem")
        '
        'FireBugMenuitem
        '
        Me.FireBugMenuitem.Index = 5
        Me.FireBugMenuitem.Tag = "False"
        resources.ApplyResources(Me.FireBugMenuitem, "FireBugMenuitem")
        '
        'MenuItem40
        '
        Me.MenuItem40.Index = 6
        resources.ApplyResources(Me.MenuItem40, "MenuItem40")
        '
        'CompactViewMenuItem
        '
        Me.CompactViewMenuItem.Index = 7
        resources.ApplyResources(Me.CompactViewMenuItem, "CompactViewMenuItem")
        '
        'ExtrasMenuItem
        '
        Me.VistaMenu1.SetImage(Me.ExtrasMenuItem, My.Resources.Resources.compile)
        Me.ExtrasMenuItem.Index = 4
        Me.ExtrasMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CodeGalleryMenuItem, Me.SitemapExplorerMenuItem, Me.LinkcheckerMenuItem, Me.ClipboardwatcherMenuItem, Me.FTPClientMenuItem, Me.BlindtextGeneratorMenuItem, Me.ConsoleMenuItem, Me.ContrastAnalysisMenuItem, Me.MenuItem84, Me.HTMLValidatorMenuItem, Me.MenuItem34, Me.LanguageManagerMenuItem, Me.MenuItem78, Me.SettingsMenuItem})
        resources.ApplyResources(Me.ExtrasMenuItem, "ExtrasMenuItem")
        '
        'CodeGalleryMenuItem
        '
        Me.CodeGalleryMenuItem.Index = 0
        resources.ApplyResources(Me.CodeGalleryMenuItem, "CodeGalleryMenuItem")
        '
        'SitemapExplorerMenuItem
        '
        Me.SitemapExplorerMenuItem.Index = 1
        resources.ApplyResources(Me.SitemapExplorerMenuItem, "SitemapExplorerMenuItem")
        '
        'LinkcheckerMenuItem
        '
        Me.LinkcheckerMenuItem.Index = 2
        resources.ApplyResources(Me.LinkcheckerMenuItem, "LinkcheckerMenuItem")
        '
        'ClipboardwatcherMenuItem
        '
        Me.ClipboardwatcherMenuItem.Index = 3
        resources.ApplyResources(Me.ClipboardwatcherMenuItem, "ClipboardwatcherMenuItem")
        '
        'FTPClientMenuItem
        '
        Me.FTPClientMenuItem.Index = 4
        resources.ApplyResources(Me.FTPClientMenuItem, "FTPClientMenuItem")
        '
        'BlindtextGeneratorMenuItem
        '
        Me.BlindtextGeneratorMenuItem.Index = 5
        resources.ApplyResources(Me.BlindtextGeneratorMenuItem, "BlindtextGeneratorMenuItem")
        '
        'ConsoleMenuItem
        '
        Me.ConsoleMenuItem.Index = 6
        resources.ApplyResources(Me.ConsoleMenuItem, "ConsoleMenuItem")
        '
        'ContrastAnalysisMenuItem
        '
        Me.ContrastAnalysisMenuItem.Index = 7
        resources.ApplyResources(Me.ContrastAnalysisMenuItem, "ContrastAnalysisMenuItem")
        '
        'MenuItem84
        '
        Me.MenuItem84.Index = 8
        resources.ApplyResources(Me.MenuItem84, "MenuItem84")
        '
        'HTMLValidatorMenuItem
        '
        Me.HTMLValidatorMenuItem.Index = 9
        resources.ApplyResources(Me.HTMLValidatorMenuItem, "HTMLValidatorMenuItem")
        '
        'MenuItem34
        '
        Me.MenuItem34.Index = 10
        resources.ApplyResources(Me.MenuItem34, "MenuItem34")
        '
        'LanguageManagerMenuItem
        '
        Me.LanguageManagerMenuItem.Index = 11
        resources.ApplyResources(Me.LanguageManagerMenuItem, "LanguageManagerMenuItem")
        '
        'MenuItem78
        '
        Me.MenuItem78.Index = 12
        resources.ApplyResources(Me.MenuItem78, "MenuItem78")
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Index = 13
        resources.ApplyResources(Me.SettingsMenuItem, "SettingsMenuItem")
        '
        'MacroMenuItem
        '
        Me.VistaMenu1.SetImage(Me.MacroMenuItem, My.Resources.Resources.clock_play)
        Me.MacroMenuItem.Index = 5
        Me.MacroMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.StartMacroRecordingMenuItem, Me.StopMacroRecordingMenuItem, Me.RunMacroMenuItem, Me.SaveMacroMenuItem, Me.RunMacroMultiTimesMenuItem, Me.MacrosSplitItem})
        resources.ApplyResources(Me.MacroMenuItem, "MacroMenuItem")
        '
        'StartMacroRecordingMenuItem
        '
        Me.StartMacroRecordingMenuItem.Index = 0
        resources.ApplyResources(Me.StartMacroRecordingMenuItem, "StartMacroRecordingMenuItem")
        '
        'StopMacroRecordingMenuItem
        '
        resources.ApplyResources(Me.StopMacroRecordingMenuItem, "StopMacroRecordingMenuItem")
        Me.StopMacroRecordingMenuItem.Index = 1
        '
        'RunMacroMenuItem
        '
        resources.ApplyResources(Me.RunMacroMenuItem, "RunMacroMenuItem")
        Me.RunMacroMenuItem.Index = 2
        '
        'SaveMacroMenuItem
        '
        resources.ApplyResources(Me.SaveMacroMenuItem, "SaveMacroMenuItem")
        Me.SaveMacroMenuItem.Index = 3
        '
        'RunMacroMultiTimesMenuItem
        '
        resources.ApplyResources(Me.RunMacroMultiTimesMenuItem, "RunMacroMultiTimesMenuItem")
        Me.RunMacroMultiTimesMenuItem.Index = 4
        '
        'MacrosSplitItem
        '
        Me.MacrosSplitItem.Index = 5
        resources.ApplyResources(Me.MacrosSplitItem, "MacrosSplitItem")
        '
        'ExtensionsMenuItem
        '
        Me.VistaMenu1.SetImage(Me.ExtensionsMenuItem, My.Resources.Resources.plugin)
        Me.ExtensionsMenuItem.Index = 6
        Me.ExtensionsMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ExtensionManagerMenuItem, Me.MenuItem32})
        resources.ApplyResources(Me.ExtensionsMenuItem, "ExtensionsMenuItem")
        '
        'ExtensionManagerMenuItem
        '
        Me.ExtensionManagerMenuItem.Index = 0
        resources.ApplyResources(Me.ExtensionManagerMenuItem, "ExtensionManagerMenuItem")
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 1
        resources.ApplyResources(Me.MenuItem32, "MenuItem32")
        '
        'MenuItem50
        '
        Me.MenuItem50.Index = 7
        resources.ApplyResources(Me.MenuItem50, "MenuItem50")
        '
        'PrintMenuItem
        '
        Me.VistaMenu1.SetImage(Me.PrintMenuItem, My.Resources.Resources.printer)
        Me.PrintMenuItem.Index = 8
        Me.PrintMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.PrintDialogMenuItem, Me.PrintPreviewMenuItem})
        resources.ApplyResources(Me.PrintMenuItem, "PrintMenuItem")
        '
        'PrintDialogMenuItem
        '
        Me.PrintDialogMenuItem.Index = 0
        resources.ApplyResources(Me.PrintDialogMenuItem, "PrintDialogMenuItem")
        '
        'PrintPreviewMenuItem
        '
        Me.PrintPreviewMenuItem.Index = 1
        resources.ApplyResources(Me.PrintPreviewMenuItem, "PrintPreviewMenuItem")
        '
        'HelpMenuItem
        '
        Me.VistaMenu1.SetImage(Me.HelpMenuItem, My.Resources.Resources.system_help)
        Me.HelpMenuItem.Index = 9
        Me.HelpMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.UpdatesMenuItem, Me.FeedbackMenuItem, Me.MenuItem33, Me.AboutMenuItem})
        resources.ApplyResources(Me.HelpMenuItem, "HelpMenuItem")
        '
        'UpdatesMenuItem
        '
        Me.UpdatesMenuItem.Index = 0
        resources.ApplyResources(Me.UpdatesMenuItem, "UpdatesMenuItem")
        '
        'FeedbackMenuItem
        '
        Me.FeedbackMenuItem.Index = 1
        resources.ApplyResources(Me.FeedbackMenuItem, "FeedbackMenuItem")
        '
        'MenuItem33
        '
        Me.MenuItem33.Index = 2
        resources.ApplyResources(Me.MenuItem33, "MenuItem33")
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.Index = 3
        resources.ApplyResources(Me.AboutMenuItem, "AboutMenuItem")
        '
        'MenuItem35
        '
        Me.MenuItem35.Index = 10
        resources.ApplyResources(Me.MenuItem35, "MenuItem35")
        '
        'ExitMenuItem
        '
        Me.VistaMenu1.SetImage(Me.ExitMenuItem, My.Resources.Resources.cross)
        Me.ExitMenuItem.Index = 11
        resources.ApplyResources(Me.ExitMenuItem, "ExitMenuItem")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.Panel1.Controls.Add(Me.DockPanel)
        Me.Panel1.Controls.Add(Me.NonClientToolStrip)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'DockPanel
        '
        Me.DockPanel.ActiveAutoHideContent = Nothing
        Me.DockPanel.AllowDrop = True
        Me.DockPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.DockPanel.BackgroundImage = My.Resources.Resources.noise
        resources.ApplyResources(Me.DockPanel, "DockPanel")
        Me.DockPanel.DockBackColor = System.Drawing.Color.White
        Me.DockPanel.DockBottomPortion = 0.5
        Me.DockPanel.DockLeftPortion = 0.5
        Me.DockPanel.DockRightPortion = 0.5
        Me.DockPanel.DockTopPortion = 0.5
        Me.DockPanel.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingWindow
        Me.DockPanel.Name = "DockPanel"
        DockPanelGradient2.EndColor = System.Drawing.Color.Transparent
        DockPanelGradient2.StartColor = System.Drawing.Color.Transparent
        AutoHideStripSkin1.DockStripGradient = DockPanelGradient2
        TabGradient1.EndColor = System.Drawing.Color.White
        TabGradient1.StartColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(231, Byte), Integer))
        TabGradient1.TextColor = System.Drawing.SystemColors.ControlDarkDark
        AutoHideStripSkin1.TabGradient = TabGradient1
        AutoHideStripSkin1.TextFont = New System.Drawing.Font("Segoe UI", 8.0!)
        DockPanelSkin1.AutoHideStripSkin = AutoHideStripSkin1
        TabGradient2.EndColor = System.Drawing.Color.White
        TabGradient2.StartColor = System.Drawing.Color.White
        TabGradient2.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.ActiveTabGradient = TabGradient2
        DockPanelGradient3.EndColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(231, Byte), Integer))
        DockPanelGradient3.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        DockPanelGradient3.StartColor = System.Drawing.Color.White
        DockPaneStripGradient1.DockStripGradient = DockPanelGradient3
        TabGradient3.EndColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer))
        TabGradient3.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient3.StartColor = System.Drawing.Color.White
        TabGradient3.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.InactiveTabGradient = TabGradient3
        DockPaneStripSkin1.DocumentGradient = DockPaneStripGradient1
        DockPaneStripSkin1.TextFont = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        TabGradient4.EndColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(208, Byte), Integer))
        TabGradient4.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient4.StartColor = System.Drawing.Color.White
        TabGradient4.TextColor = System.Drawing.SystemColors.ActiveCaptionText
        DockPaneStripToolWindowGradient1.ActiveCaptionGradient = TabGradient4
        TabGradient5.EndColor = System.Drawing.SystemColors.Control
        TabGradient5.StartColor = System.Drawing.SystemColors.Control
        TabGradient5.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient1.ActiveTabGradient = TabGradient5
        DockPanelGradient10.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient10.StartColor = System.Drawing.SystemColors.ControlLight
        DockPaneStripToolWindowGradient1.DockStripGradient = DockPanelGradient10
        TabGradient6.EndColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(228, Byte), Integer))
        TabGradient6.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient6.StartColor = System.Drawing.Color.White
        TabGradient6.TextColor = System.Drawing.SystemColors.InactiveCaptionText
        DockPaneStripToolWindowGradient1.InactiveCaptionGradient = TabGradient6
        TabGradient7.EndColor = System.Drawing.Color.Transparent
        TabGradient7.StartColor = System.Drawing.Color.Transparent
        TabGradient7.TextColor = System.Drawing.SystemColors.ControlDarkDark
        DockPaneStripToolWindowGradient1.InactiveTabGradient = TabGradient7
        DockPaneStripSkin1.ToolWindowGradient = DockPaneStripToolWindowGradient1
        DockPanelSkin1.DockPaneStripSkin = DockPaneStripSkin1
        Me.DockPanel.Theme = New WeifenLuo.WinFormsUI.Docking.SkinTheme(DockPanelSkin1)
        Me.DockPanel.TabStop = True
        '
        'NonClientToolStrip
        '
        Me.NonClientToolStrip.AllowDrop = True
        resources.ApplyResources(Me.NonClientToolStrip, "NonClientToolStrip")
        Me.NonClientToolStrip.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.NonClientToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.NonClientToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NonClientMenuButton, Me.NewFileButton, Me.OpenFileButton, Me.SaveFileButton, Me.ToolStripSeparator2, Me.UndoButton, Me.RedoButton, Me.ToolStripSeparator3, Me.CutButton, Me.CopyButton, Me.PasteButton, Me.FindButton, Me.ToolStripSeparator1, Me.ColorpickerButton, Me.FirebugButton, Me.SyntaxDropdownButton, Me.LivePreviewButton, Me.HTMLTagsButton, Me.ToolStripSeparator4, Me.TopMostButton, Me.PrintButton})
        Me.NonClientToolStrip.Name = "NonClientToolStrip"
        Me.NonClientToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'NonClientMenuButton
        '
        Me.NonClientMenuButton.Image = My.Resources.Resources.dropdown
        resources.ApplyResources(Me.NonClientMenuButton, "NonClientMenuButton")
        Me.NonClientMenuButton.Name = "NonClientMenuButton"
        '
        'NewFileButton
        '
        Me.NewFileButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewFileButton.Image = My.Resources.Resources.page_white
        resources.ApplyResources(Me.NewFileButton, "NewFileButton")
        Me.NewFileButton.Name = "NewFileButton"
        '
        'OpenFileButton
        '
        Me.OpenFileButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenFileButton.Image = My.Resources.Resources.folder
        resources.ApplyResources(Me.OpenFileButton, "OpenFileButton")
        Me.OpenFileButton.Name = "OpenFileButton"
        '
        'SaveFileButton
        '
        Me.SaveFileButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SaveFileButton, "SaveFileButton")
        Me.SaveFileButton.Image = My.Resources.Resources.disk
        Me.SaveFileButton.Name = "SaveFileButton"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'UndoButton
        '
        Me.UndoButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.UndoButton, "UndoButton")
        Me.UndoButton.Image = My.Resources.Resources.arrow_undo
        Me.UndoButton.Name = "UndoButton"
        '
        'RedoButton
        '
        Me.RedoButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.RedoButton, "RedoButton")
        Me.RedoButton.Image = My.Resources.Resources.arrow_redo
        Me.RedoButton.Name = "RedoButton"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'CutButton
        '
        Me.CutButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CutButton.Image = My.Resources.Resources.cut
        resources.ApplyResources(Me.CutButton, "CutButton")
        Me.CutButton.Name = "CutButton"
        '
        'CopyButton
        '
        Me.CopyButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyButton.Image = My.Resources.Resources.page_copy
        resources.ApplyResources(Me.CopyButton, "CopyButton")
        Me.CopyButton.Name = "CopyButton"
        '
        'PasteButton
        '
        Me.PasteButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PasteButton.Image = My.Resources.Resources.page_paste
        resources.ApplyResources(Me.PasteButton, "PasteButton")
        Me.PasteButton.Name = "PasteButton"
        '
        'FindButton
        '
        Me.FindButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FindButton.Image = My.Resources.Resources.find
        resources.ApplyResources(Me.FindButton, "FindButton")
        Me.FindButton.Name = "FindButton"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ColorpickerButton
        '
        Me.ColorpickerButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ColorpickerButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColorpickerButton.Image = My.Resources.Resources.color_swatch
        resources.ApplyResources(Me.ColorpickerButton, "ColorpickerButton")
        Me.ColorpickerButton.Name = "ColorpickerButton"
        '
        'FirebugButton
        '
        Me.FirebugButton.BackColor = System.Drawing.Color.Transparent
        Me.FirebugButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.FirebugButton, "FirebugButton")
        Me.FirebugButton.Image = My.Resources.Resources.firebug_icon
        Me.FirebugButton.Name = "FirebugButton"
        '
        'SyntaxDropdownButton
        '
        Me.SyntaxDropdownButton.BackColor = System.Drawing.Color.Transparent
        Me.SyntaxDropdownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SyntaxDropdownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AssemblerToolStripMenuItem, Me.BashToolStripMenuItem, Me.BatchToolStripMenuItem, Me.CToolStripMenuItem, Me.CToolStripMenuItem1, Me.CSSToolStripMenuItem, Me.HTMLToolStripMenuItem, Me.JavaToolStripMenuItem, Me.JavaScriptToolStripMenuItem, Me.LuaToolStripMenuItem, Me.MicrosoftINIToolStripMenuItem, Me.PascalToolStripMenuItem, Me.PerlToolStripMenuItem, Me.PHPToolStripMenuItem, Me.PythonToolStripMenuItem, Me.RubyToolStripMenuItem, Me.TextSonstigesToolStripMenuItem, Me.VBToolStripMenuItem, Me.XMLToolStripMenuItem})
        resources.ApplyResources(Me.SyntaxDropdownButton, "SyntaxDropdownButton")
        Me.SyntaxDropdownButton.Name = "SyntaxDropdownButton"
        '
        'AssemblerToolStripMenuItem
        '
        Me.AssemblerToolStripMenuItem.Name = "AssemblerToolStripMenuItem"
        resources.ApplyResources(Me.AssemblerToolStripMenuItem, "AssemblerToolStripMenuItem")
        '
        'BashToolStripMenuItem
        '
        Me.BashToolStripMenuItem.Name = "BashToolStripMenuItem"
        resources.ApplyResources(Me.BashToolStripMenuItem, "BashToolStripMenuItem")
        '
        'BatchToolStripMenuItem
        '
        Me.BatchToolStripMenuItem.Name = "BatchToolStripMenuItem"
        resources.ApplyResources(Me.BatchToolStripMenuItem, "BatchToolStripMenuItem")
        '
        'CToolStripMenuItem
        '
        Me.CToolStripMenuItem.Name = "CToolStripMenuItem"
        resources.ApplyResources(Me.CToolStripMenuItem, "CToolStripMenuItem")
        '
        'CToolStripMenuItem1
        '
        Me.CToolStripMenuItem1.Name = "CToolStripMenuItem1"
        resources.ApplyResources(Me.CToolStripMenuItem1, "CToolStripMenuItem1")
        '
        'CSSToolStripMenuItem
        '
        Me.CSSToolStripMenuItem.Name = "CSSToolStripMenuItem"
        resources.ApplyResources(Me.CSSToolStripMenuItem, "CSSToolStripMenuItem")
        '
        'HTMLToolStripMenuItem
        '
        Me.HTMLToolStripMenuItem.Name = "HTMLToolStripMenuItem"
        resources.ApplyResources(Me.HTMLToolStripMenuItem, "HTMLToolStripMenuItem")
        '
        'JavaToolStripMenuItem
        '
        Me.JavaToolStripMenuItem.Name = "JavaToolStripMenuItem"
        resources.ApplyResources(Me.JavaToolStripMenuItem, "JavaToolStripMenuItem")
        '
        'JavaScriptToolStripMenuItem
        '
        Me.JavaScriptToolStripMenuItem.Name = "JavaScriptToolStripMenuItem"
        resources.ApplyResources(Me.JavaScriptToolStripMenuItem, "JavaScriptToolStripMenuItem")
        '
        'LuaToolStripMenuItem
        '
        Me.LuaToolStripMenuItem.Name = "LuaToolStripMenuItem"
        resources.ApplyResources(Me.LuaToolStripMenuItem, "LuaToolStripMenuItem")
        '
        'MicrosoftINIToolStripMenuItem
        '
        Me.MicrosoftINIToolStripMenuItem.Name = "MicrosoftINIToolStripMenuItem"
        resources.ApplyResources(Me.MicrosoftINIToolStripMenuItem, "MicrosoftINIToolStripMenuItem")
        '
        'PascalToolStripMenuItem
        '
        Me.PascalToolStripMenuItem.Name = "PascalToolStripMenuItem"
        resources.ApplyResources(Me.PascalToolStripMenuItem, "PascalToolStripMenuItem")
        '
        'PerlToolStripMenuItem
        '
        Me.PerlToolStripMenuItem.Name = "PerlToolStripMenuItem"
        resources.ApplyResources(Me.PerlToolStripMenuItem, "PerlToolStripMenuItem")
        '
        'PHPToolStripMenuItem
        '
        Me.PHPToolStripMenuItem.Name = "PHPToolStripMenuItem"
        resources.ApplyResources(Me.PHPToolStripMenuItem, "PHPToolStripMenuItem")
        '
        'PythonToolStripMenuItem
        '
        Me.PythonToolStripMenuItem.Name = "PythonToolStripMenuItem"
        resources.ApplyResources(Me.PythonToolStripMenuItem, "PythonToolStripMenuItem")
        '
        'RubyToolStripMenuItem
        '
        Me.RubyToolStripMenuItem.Name = "RubyToolStripMenuItem"
        resources.ApplyResources(Me.RubyToolStripMenuItem, "RubyToolStripMenuItem")
        '
        'TextSonstigesToolStripMenuItem
        '
        Me.TextSonstigesToolStripMenuItem.Name = "TextSonstigesToolStripMenuItem"
        resources.ApplyResources(Me.TextSonstigesToolStripMenuItem, "TextSonstigesToolStripMenuItem")
        '
        'VBToolStripMenuItem
        '
        Me.VBToolStripMenuItem.Name = "VBToolStripMenuItem"
        resources.ApplyResources(Me.VBToolStripMenuItem, "VBToolStripMenuItem")
        '
        'XMLToolStripMenuItem
        '
        Me.XMLToolStripMenuItem.Name = "XMLToolStripMenuItem"
        resources.ApplyResources(Me.XMLToolStripMenuItem, "XMLToolStripMenuItem")
        '
        'LivePreviewButton
        '
        Me.LivePreviewButton.BackColor = System.Drawing.Color.Transparent
        Me.LivePreviewButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LivePreviewButton.Image = My.Resources.Resources.Vorschau
        resources.ApplyResources(Me.LivePreviewButton, "LivePreviewButton")
        Me.LivePreviewButton.Name = "LivePreviewButton"
        '
        'HTMLTagsButton
        '
        Me.HTMLTagsButton.BackColor = System.Drawing.Color.Transparent
        Me.HTMLTagsButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HTMLTagsButton.Image = My.Resources.Resources.tag_orange
        resources.ApplyResources(Me.HTMLTagsButton, "HTMLTagsButton")
        Me.HTMLTagsButton.Name = "HTMLTagsButton"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'TopMostButton
        '
        Me.TopMostButton.BackColor = System.Drawing.Color.Transparent
        Me.TopMostButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TopMostButton.Image = My.Resources.Resources.page_white_star
        resources.ApplyResources(Me.TopMostButton, "TopMostButton")
        Me.TopMostButton.Name = "TopMostButton"
        '
        'PrintButton
        '
        Me.PrintButton.BackColor = System.Drawing.Color.Transparent
        Me.PrintButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintButton.Image = My.Resources.Resources.printer
        resources.ApplyResources(Me.PrintButton, "PrintButton")
        Me.PrintButton.Name = "PrintButton"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.StatusStrip1.BackgroundImage = My.Resources.Resources.noise
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrentLineStatusLabel, Me.CurrentColumnStatusLabel, Me.CharactersStatusLabel, Me.LinesStatusLabel, Me.EncodingButton})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.SizingGrip = False
        '
        'CurrentLineStatusLabel
        '
        Me.CurrentLineStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.CurrentLineStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.CurrentLineStatusLabel.ForeColor = System.Drawing.Color.White
        Me.CurrentLineStatusLabel.Name = "CurrentLineStatusLabel"
        resources.ApplyResources(Me.CurrentLineStatusLabel, "CurrentLineStatusLabel")
        '
        'CurrentColumnStatusLabel
        '
        Me.CurrentColumnStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.CurrentColumnStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.CurrentColumnStatusLabel.ForeColor = System.Drawing.Color.White
        Me.CurrentColumnStatusLabel.Name = "CurrentColumnStatusLabel"
        resources.ApplyResources(Me.CurrentColumnStatusLabel, "CurrentColumnStatusLabel")
        '
        'CharactersStatusLabel
        '
        Me.CharactersStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.CharactersStatusLabel.ForeColor = System.Drawing.Color.White
        Me.CharactersStatusLabel.Name = "CharactersStatusLabel"
        resources.ApplyResources(Me.CharactersStatusLabel, "CharactersStatusLabel")
        '
        'LinesStatusLabel
        '
        Me.LinesStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.LinesStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.LinesStatusLabel.ForeColor = System.Drawing.Color.White
        Me.LinesStatusLabel.Name = "LinesStatusLabel"
        resources.ApplyResources(Me.LinesStatusLabel, "LinesStatusLabel")
        Me.LinesStatusLabel.Spring = True
        '
        'EncodingButton
        '
        Me.EncodingButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.EncodingButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnsiToolStripMenuItem, Me.UTF8ToolStripMenuItem, Me.UTF8WithoutBOMToolStripMenuItem})
        resources.ApplyResources(Me.EncodingButton, "EncodingButton")
        Me.EncodingButton.Name = "EncodingButton"
        '
        'AnsiToolStripMenuItem
        '
        Me.AnsiToolStripMenuItem.Name = "AnsiToolStripMenuItem"
        resources.ApplyResources(Me.AnsiToolStripMenuItem, "AnsiToolStripMenuItem")
        '
        'UTF8ToolStripMenuItem
        '
        Me.UTF8ToolStripMenuItem.Name = "UTF8ToolStripMenuItem"
        resources.ApplyResources(Me.UTF8ToolStripMenuItem, "UTF8ToolStripMenuItem")
        '
        'UTF8WithoutBOMToolStripMenuItem
        '
        Me.UTF8WithoutBOMToolStripMenuItem.Name = "UTF8WithoutBOMToolStripMenuItem"
        resources.ApplyResources(Me.UTF8WithoutBOMToolStripMenuItem, "UTF8WithoutBOMToolStripMenuItem")
        '
        'HyperlinkMenuItem
        '
        Me.HyperlinkMenuItem.Index = 0
        resources.ApplyResources(Me.HyperlinkMenuItem, "HyperlinkMenuItem")
        '
        'EmailLinkMenuItem
        '
        Me.EmailLinkMenuItem.Index = 1
        resources.ApplyResources(Me.EmailLinkMenuItem, "EmailLinkMenuItem")
        '
        'AnchorMenuItem
        '
        Me.AnchorMenuItem.Index = 3
        resources.ApplyResources(Me.AnchorMenuItem, "AnchorMenuItem")
        '
        'ImageMenuItem
        '
        Me.ImageMenuItem.Index = 5
        resources.ApplyResources(Me.ImageMenuItem, "ImageMenuItem")
        '
        'hex2
        '
        Me.hex2.Name = "hex2"
        resources.ApplyResources(Me.hex2, "hex2")
        '
        'RGB
        '
        Me.RGB.Name = "RGB"
        resources.ApplyResources(Me.RGB, "RGB")
        '
        'HexColorEnter
        '
        resources.ApplyResources(Me.HexColorEnter, "HexColorEnter")
        Me.HexColorEnter.Name = "HexColorEnter"
        '
        'Editor_Contextmenu
        '
        Me.Editor_Contextmenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.EditorUndoMenuItem, Me.EditorRedoMenuItem, Me.MenuItem47, Me.EditorCutMenuItem, Me.EditorCopyMenuItem, Me.EditorPasteMenuItem, Me.EditorDeleteMenuItem, Me.MenuItem77, Me.EditorMarkMenuItem, Me.MenuItem52, Me.ShareMenuItem})
        '
        'EditorUndoMenuItem
        '
        Me.EditorUndoMenuItem.Index = 0
        resources.ApplyResources(Me.EditorUndoMenuItem, "EditorUndoMenuItem")
        '
        'EditorRedoMenuItem
        '
        Me.EditorRedoMenuItem.Index = 1
        resources.ApplyResources(Me.EditorRedoMenuItem, "EditorRedoMenuItem")
        '
        'MenuItem47
        '
        Me.MenuItem47.Index = 2
        resources.ApplyResources(Me.MenuItem47, "MenuItem47")
        '
        'EditorCutMenuItem
        '
        Me.EditorCutMenuItem.Index = 3
        resources.ApplyResources(Me.EditorCutMenuItem, "EditorCutMenuItem")
        '
        'EditorCopyMenuItem
        '
        Me.EditorCopyMenuItem.Index = 4
        resources.ApplyResources(Me.EditorCopyMenuItem, "EditorCopyMenuItem")
        '
        'EditorPasteMenuItem
        '
        Me.EditorPasteMenuItem.Index = 5
        resources.ApplyResources(Me.EditorPasteMenuItem, "EditorPasteMenuItem")
        '
        'EditorDeleteMenuItem
        '
        Me.EditorDeleteMenuItem.Index = 6
        resources.ApplyResources(Me.EditorDeleteMenuItem, "EditorDeleteMenuItem")
        '
        'MenuItem77
        '
        Me.MenuItem77.Index = 7
        resources.ApplyResources(Me.MenuItem77, "MenuItem77")
        '
        'EditorMarkMenuItem
        '
        Me.EditorMarkMenuItem.Index = 8
        resources.ApplyResources(Me.EditorMarkMenuItem, "EditorMarkMenuItem")
        '
        'MenuItem52
        '
        Me.MenuItem52.Index = 9
        resources.ApplyResources(Me.MenuItem52, "MenuItem52")
        '
        'ShareMenuItem
        '
        Me.ShareMenuItem.Index = 10
        Me.ShareMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ShareSelectionMenuItem, Me.ShareDocumentMenuItem, Me.DocumentSharingMenuItem})
        resources.ApplyResources(Me.ShareMenuItem, "ShareMenuItem")
        '
        'ShareSelectionMenuItem
        '
        Me.ShareSelectionMenuItem.Index = 0
        Me.ShareSelectionMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SelectionViaPastebinMenuItem, Me.SelectionViaGithubMenuItem})
        resources.ApplyResources(Me.ShareSelectionMenuItem, "ShareSelectionMenuItem")
        '
        'SelectionViaPastebinMenuItem
        '
        Me.SelectionViaPastebinMenuItem.Index = 0
        resources.ApplyResources(Me.SelectionViaPastebinMenuItem, "SelectionViaPastebinMenuItem")
        '
        'SelectionViaGithubMenuItem
        '
        Me.SelectionViaGithubMenuItem.Index = 1
        resources.ApplyResources(Me.SelectionViaGithubMenuItem, "SelectionViaGithubMenuItem")
        '
        'ShareDocumentMenuItem
        '
        Me.ShareDocumentMenuItem.Index = 1
        Me.ShareDocumentMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.DocumentViaPastebinMenuItem, Me.DocumentViaGithubMenuItem})
        resources.ApplyResources(Me.ShareDocumentMenuItem, "ShareDocumentMenuItem")
        '
        'DocumentViaPastebinMenuItem
        '
        Me.DocumentViaPastebinMenuItem.Index = 0
        resources.ApplyResources(Me.DocumentViaPastebinMenuItem, "DocumentViaPastebinMenuItem")
        '
        'DocumentViaGithubMenuItem
        '
        Me.DocumentViaGithubMenuItem.Index = 1
        resources.ApplyResources(Me.DocumentViaGithubMenuItem, "DocumentViaGithubMenuItem")
        '
        'DocumentSharingMenuItem
        '
        Me.VistaMenu1.SetImage(Me.DocumentSharingMenuItem, My.Resources.Resources.drive_network)
        Me.DocumentSharingMenuItem.Index = 2
        Me.DocumentSharingMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SendDocumentMenuItem, Me.GetDocumentMenuItem})
        resources.ApplyResources(Me.DocumentSharingMenuItem, "DocumentSharingMenuItem")
        '
        'SendDocumentMenuItem
        '
        Me.SendDocumentMenuItem.Index = 0
        resources.ApplyResources(Me.SendDocumentMenuItem, "SendDocumentMenuItem")
        '
        'GetDocumentMenuItem
        '
        Me.GetDocumentMenuItem.Index = 1
        resources.ApplyResources(Me.GetDocumentMenuItem, "GetDocumentMenuItem")
        '
        'Inserter
        '
        Me.Inserter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.HyperlinkMenuItem, Me.EmailLinkMenuItem, Me.MenuItem57, Me.AnchorMenuItem, Me.LineMenuItem, Me.ImageMenuItem, Me.MenuItem62, Me.SpecialCharactersMenuItem})
        '
        'MenuItem57
        '
        Me.MenuItem57.Index = 2
        resources.ApplyResources(Me.MenuItem57, "MenuItem57")
        '
        'LineMenuItem
        '
        Me.LineMenuItem.Index = 4
        resources.ApplyResources(Me.LineMenuItem, "LineMenuItem")
        '
        'MenuItem62
        '
        Me.MenuItem62.Index = 6
        resources.ApplyResources(Me.MenuItem62, "MenuItem62")
        '
        'SpecialCharactersMenuItem
        '
        Me.SpecialCharactersMenuItem.Index = 7
        Me.SpecialCharactersMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.InchMenuItem, Me.AndMenuItem, Me.LessThanMenuItem, Me.MoreThanMenuItem, Me.LessThanEqualMenuItem, Me.MoreThanEqualMenuItem, Me.ParagraphMenuItem, Me.QuotationMark1MenuItem, Me.QuotationMark2MenuItem, Me.EuroMenuItem, Me.CopyrightMenuItem, Me.RegisteredMenuItem, Me.TradeMarkMenuItem})
        resources.ApplyResources(Me.SpecialCharactersMenuItem, "SpecialCharactersMenuItem")
        '
        'InchMenuItem
        '
        Me.InchMenuItem.Index = 0
        resources.ApplyResources(Me.InchMenuItem, "InchMenuItem")
        '
        'AndMenuItem
        '
        Me.AndMenuItem.Index = 1
        resources.ApplyResources(Me.AndMenuItem, "AndMenuItem")
        '
        'LessThanMenuItem
        '
        Me.LessThanMenuItem.Index = 2
        resources.ApplyResources(Me.LessThanMenuItem, "LessThanMenuItem")
        '
        'MoreThanMenuItem
        '
        Me.MoreThanMenuItem.Index = 3
        resources.ApplyResources(Me.MoreThanMenuItem, "MoreThanMenuItem")
        '
        'LessThanEqualMenuItem
        '
        Me.LessThanEqualMenuItem.Index = 4
        resources.ApplyResources(Me.LessThanEqualMenuItem, "LessThanEqualMenuItem")
        '
        'MoreThanEqualMenuItem
        '
        Me.MoreThanEqualMenuItem.Index = 5
        resources.ApplyResources(Me.MoreThanEqualMenuItem, "MoreThanEqualMenuItem")
        '
        'ParagraphMenuItem
        '
        Me.ParagraphMenuItem.Index = 6
        resources.ApplyResources(Me.ParagraphMenuItem, "ParagraphMenuItem")
        '
        'QuotationMark1MenuItem
        '
        Me.QuotationMark1MenuItem.Index = 7
        resources.ApplyResources(Me.QuotationMark1MenuItem, "QuotationMark1MenuItem")
        '
        'QuotationMark2MenuItem
        '
        Me.QuotationMark2MenuItem.Index = 8
        resources.ApplyResources(Me.QuotationMark2MenuItem, "QuotationMark2MenuItem")
        '
        'EuroMenuItem
        '
        Me.EuroMenuItem.Index = 9
        resources.ApplyResources(Me.EuroMenuItem, "EuroMenuItem")
        '
        'CopyrightMenuItem
        '
        Me.CopyrightMenuItem.Index = 10
        resources.ApplyResources(Me.CopyrightMenuItem, "CopyrightMenuItem")
        '
        'RegisteredMenuItem
        '
        Me.RegisteredMenuItem.Index = 11
        resources.ApplyResources(Me.RegisteredMenuItem, "RegisteredMenuItem")
        '
        'TradeMarkMenuItem
        '
        Me.TradeMarkMenuItem.Index = 12
        resources.ApplyResources(Me.TradeMarkMenuItem, "TradeMarkMenuItem")
        '
        'BackupBackgroundWorker
        '
        Me.BackupBackgroundWorker.WorkerReportsProgress = True
        Me.BackupBackgroundWorker.WorkerSupportsCancellation = True
        '
        'UpdateController
        '
        Me.UpdateController.applicationLocation = ""
        Me.UpdateController.autoCloseHostApplication = True
        Me.UpdateController.autoCloseUpdateInstaller = True
        Me.UpdateController.disableCancel = True
        Me.UpdateController.enableLogging = True
        Me.UpdateController.Language = updateSystemDotNet.Languages.EN
        Me.UpdateController.projectId = "YOUR_UPDATE_PROJECT_ID"
        Me.UpdateController.proxyPassword = Nothing
        Me.UpdateController.proxyPort = 0
        Me.UpdateController.proxyUrl = Nothing
        Me.UpdateController.proxyUsername = Nothing
        Me.UpdateController.publicKey = resources.GetString("UpdateController.publicKey")
        Me.UpdateController.releaseFilter.checkForAlpha = False
        Me.UpdateController.releaseFilter.checkForBeta = False
        Me.UpdateController.releaseFilter.checkForFinal = True
        Me.UpdateController.releaseInfo.Version = ""
        Me.UpdateController.requestElevation = True
        Me.UpdateController.restartApplication = True
        Me.UpdateController.updateCheckInterval = updateSystemDotNet.Interval.Weekly
        Me.UpdateController.updateUrl = "http://updates.example/download/Cyralor/update"
        '
        'VistaMenu1
        '
        Me.VistaMenu1.ContainerControl = Me
        '
        'FarbGen_ContextMenu
        '
        Me.FarbGen_ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.hex2, Me.RGB, Me.HexColorEnter})
        Me.FarbGen_ContextMenu.Name = "FarbGen_ContextMenu"
        Me.FarbGen_ContextMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.FarbGen_ContextMenu.ShowImageMargin = False
        resources.ApplyResources(Me.FarbGen_ContextMenu, "FarbGen_ContextMenu")
        '
        'AeroAvailableTimer
        '
        Me.AeroAvailableTimer.Enabled = True
        Me.AeroAvailableTimer.Interval = 1000
        '
        'TabContext
        '
        Me.TabContext.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.NewTabContext, Me.MenuItem2, Me.CloseCurrentContext, Me.CloseOthersContext, Me.CloseAll})
        '
        'NewTabContext
        '
        Me.NewTabContext.Index = 0
        resources.ApplyResources(Me.NewTabContext, "NewTabContext")
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        resources.ApplyResources(Me.MenuItem2, "MenuItem2")
        '
        'CloseCurrentContext
        '
        Me.CloseCurrentContext.Index = 2
        resources.ApplyResources(Me.CloseCurrentContext, "CloseCurrentContext")
        '
        'CloseOthersContext
        '
        Me.CloseOthersContext.Index = 3
        resources.ApplyResources(Me.CloseOthersContext, "CloseOthersContext")
        '
        'CloseAll
        '
        Me.CloseAll.Index = 4
        resources.ApplyResources(Me.CloseAll, "CloseAll")
        '
        'MainFrm
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "MainFrm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.NonClientToolStrip.ResumeLayout(False)
        Me.NonClientToolStrip.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.VistaMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FarbGen_ContextMenu.ResumeLayout(False)
        Me.FarbGen_ContextMenu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
