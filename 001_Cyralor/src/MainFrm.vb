' Declares the fields of the main editor window: designer-created menu items, context menus,
' timers, a background worker and an update controller, followed by runtime state for editors,
' macros, live preview, taskbar jump lists and window size. Fields declared WithEvents can be
' bound to handlers through Handles clauses. No field is assigned here except Editors and
' PluginContainer, which are created with the form; every other field keeps its type's default
' until assigned.
Imports System.Threading
Imports System.Net
Imports WeifenLuo.WinFormsUI.Docking
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports AdvancedLib.UI
Imports ScintillaNET
Imports AdvancedLib
Imports System.Security.Cryptography
Imports Ionic.Zip
Imports updateSystemDotNet
Imports System.Net.Sockets

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainFrm

#Region "Designer Code"
    Inherits System.Windows.Forms.Form
    Private components As System.ComponentModel.IContainer
    Private WithEvents hex2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents RGB As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HexColorEnter As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' These entries use the older System.Windows.Forms.MenuItem type, which belongs to MainMenu
    ''' and ContextMenu, whereas hex2, RGB and the encoding entries are ToolStripMenuItem; the two
    ''' kinds cannot be placed in the same menu.
    ''' </summary>
    Friend WithEvents EditorPasteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditorDeleteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditorMarkMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditorCutMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem47 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem49 As MenuItem
    Friend WithEvents MenuItem50 As MenuItem
    Friend WithEvents FeedbackMenuItem As MenuItem
    Friend WithEvents FTPClientMenuItem As MenuItem
    Friend WithEvents IntelliSenseMenuItem As MenuItem
    Friend WithEvents MenuItem56 As MenuItem
    Friend WithEvents Inserter As ContextMenu
    Friend WithEvents HyperlinkMenuItem As MenuItem
    Friend WithEvents EmailLinkMenuItem As MenuItem
    Friend WithEvents MenuItem57 As MenuItem
    Friend WithEvents AnchorMenuItem As MenuItem
    Friend WithEvents LineMenuItem As MenuItem
    Friend WithEvents ImageMenuItem As MenuItem
    Friend WithEvents MenuItem62 As MenuItem
    Friend WithEvents SpecialCharactersMenuItem As MenuItem
    Friend WithEvents InchMenuItem As MenuItem
    Friend WithEvents AndMenuItem As MenuItem
    Friend WithEvents LessThanMenuItem As MenuItem
    Friend WithEvents MoreThanMenuItem As MenuItem
    Friend WithEvents LessThanEqualMenuItem As MenuItem
    Friend WithEvents MoreThanEqualMenuItem As MenuItem
    Friend WithEvents ParagraphMenuItem As MenuItem
    Friend WithEvents QuotationMark1MenuItem As MenuItem
    Friend WithEvents QuotationMark2MenuItem As MenuItem
    Friend WithEvents EuroMenuItem As MenuItem
    Friend WithEvents CopyrightMenuItem As MenuItem
    Friend WithEvents RegisteredMenuItem As MenuItem
    Friend WithEvents TradeMarkMenuItem As MenuItem
    ''' <summary>
    ''' BackgroundWorker raises DoWork on a thread-pool thread, so its handler cannot touch controls
    ''' directly; ProgressChanged and RunWorkerCompleted return to the thread that called
    ''' RunWorkerAsync when that thread has a synchronization context.
    ''' </summary>
    Friend WithEvents BackupBackgroundWorker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly.
    ''' </summary>
    Friend WithEvents BackupTimer As System.Windows.Forms.Timer
    Friend WithEvents SaveEncryptedMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents BlindtextGeneratorMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents UpdateController As updateSystemDotNet.updateController
    Friend WithEvents LinebreakMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem84 As System.Windows.Forms.MenuItem
    Friend WithEvents HTMLValidatorMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ConsoleMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents StartMacroRecordingMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents StopMacroRecordingMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents RunMacroMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents SaveMacroMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents DocumentViaPastebinMenuItem As MenuItem
    Friend WithEvents DocumentViaGithubMenuItem As MenuItem
    Friend WithEvents SelectionViaPastebinMenuItem As MenuItem
    Friend WithEvents SelectionViaGithubMenuItem As MenuItem
    Friend WithEvents MenuItem25 As MenuItem
    Friend WithEvents CommentMenuItem As MenuItem
    Friend WithEvents SetCommentMenuItem As MenuItem
    Friend WithEvents RemoveCommentMenuItem As MenuItem
    Friend WithEvents DocumentSharingMenuItem As MenuItem
    Friend WithEvents SendDocumentMenuItem As MenuItem
    Friend WithEvents GetDocumentMenuItem As MenuItem
    Friend WithEvents MenuItem77 As MenuItem
    Friend WithEvents ExportHTMLMenuItem As MenuItem
    Friend WithEvents FireBugMenuitem As MenuItem
    Friend WithEvents LanguageManagerMenuItem As MenuItem
    Friend WithEvents MenuItem78 As MenuItem
    Friend WithEvents ShowWhitespaceMenuItem As MenuItem
    Friend WithEvents TabContext As ContextMenu
    Friend WithEvents NewTabContext As MenuItem
    Friend WithEvents MenuItem2 As MenuItem
    Friend WithEvents CloseOthersContext As MenuItem
    Friend WithEvents CloseAll As MenuItem
    Friend WithEvents CloseCurrentContext As MenuItem
    Friend WithEvents SyntaxMenu As ContextMenu
    Friend WithEvents EncodingButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents UTF8WithoutBOMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UTF8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnsiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region

    'Declare all necessary variables
    Public LastWindowState As FormWindowState
    ''' <summary>
    ''' Dim at class level makes these fields Private.
    ''' </summary>
    Dim UseAero As Boolean
    ''' <summary>
    ''' Declared WithEvents so completion events of asynchronous WebClient calls can be handled
    ''' through Handles clauses.
    ''' </summary>
    Dim WithEvents updateclient As System.Net.WebClient
    Private NonClientButtonBool As Boolean
    Private ColorDialog1 As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' The single As clause applies to both names, so RGB2 and Hexcode are both String and both
    ''' Nothing until assigned.
    ''' </summary>
    Dim RGB2, Hexcode As String
    Public RecentFiles As JumpListCustomCategory
    Public jmplist As JumpList
    Public FormSize As Size
    Public Linewrap As Boolean
    Public Whitespace As Boolean
    Dim LoadingThread As Thread
    Dim ActiveMacro As Macro
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Dim MacroIsPlaying As Boolean
    ''' <summary>
    ''' Macros and Lexers are declared without New, so they are Nothing until Loading and
    ''' Lexer.LoadLexers assign them.
    ''' </summary>
    Public Macros As List(Of Macro)
    ''' <summary>
    ''' Created with the form, so it is an empty list rather than Nothing before any editor is
    ''' added, unlike Macros.
    ''' </summary>
    Public Editors As New List(Of Scintilla)
    ''' <summary>
    ''' Color is a structure, so these start as Color.Empty rather than Nothing.
    ''' </summary>
    Dim OldSelectionColor As Color
    Dim OldSelectionForeColor As Color
    Public UseTaskbarFunctions As Boolean
    Dim Recorder As MacroRecorder
    Dim ActiveLivePreview As LivePreview
    Dim TransparentMenu As Boolean
    Public RestartAfterClosed As Boolean
    Public PluginContainer As New PluginContainer
    ''' <summary>
    ''' Unlike BackupTimer, a System.Timers.Timer raises Elapsed on a thread-pool thread unless
    ''' SynchronizingObject is set. It is not declared WithEvents, so handlers must be attached with
    ''' AddHandler.
    ''' </summary>
    Dim LivePreviewTimer As System.Timers.Timer

End Class
