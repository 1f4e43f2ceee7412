Partial Class MainFrm
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "
    Friend WithEvents RunMacroMultiTimesMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MacrosSplitItem As System.Windows.Forms.MenuItem
    Public WithEvents MacroMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents CurrentLineStatusLabel As AdvancedLib.UI.AdvancedToolStripStatusLabel
    Friend WithEvents CharactersStatusLabel As AdvancedLib.UI.AdvancedToolStripStatusLabel
    Friend WithEvents LinesStatusLabel As AdvancedLib.UI.AdvancedToolStripStatusLabel
    Friend WithEvents CurrentColumnStatusLabel As AdvancedLib.UI.AdvancedToolStripStatusLabel
    Public WithEvents DockPanel As WeifenLuo.WinFormsUI.Docking.DockPanel
    Friend WithEvents NonClientToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NonClientMenuButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NewFileButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UndoButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RedoButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PasteButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CutButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FindButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColorpickerButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FirebugButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SyntaxDropdownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents HTMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JavaScriptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PHPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PythonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RubyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssemblerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PascalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LuaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BashToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextSonstigesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JavaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MicrosoftINIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LivePreviewButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HTMLTagsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TopMostButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FarbGen_ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AeroAvailableTimer As System.Windows.Forms.Timer
    Friend WithEvents ContrastAnalysisMenuItem As MenuItem
    Friend WithEvents MenuItem52 As MenuItem
    Friend WithEvents ShareMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ShareSelectionMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ShareDocumentMenuItem As System.Windows.Forms.MenuItem

#End Region
End Class
