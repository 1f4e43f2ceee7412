Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyralor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property _128x128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_128x128", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property anchor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anchor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_ArchitectureText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_ArchitectureText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_CommentText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_CommentText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_ContinueText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_ContinueText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_DateText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_DateText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_DescriptionText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_DescriptionText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_DetailsText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_DetailsText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_EmailCheckboxText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_EmailCheckboxText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_EmailText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_EmailText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_Errormessage() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_Errormessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_ExitText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_ExitText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_GenericText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_GenericText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_MainWelcomeText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_MainWelcomeText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_MessageText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_MessageText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_RestartText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_RestartText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_SendLogCheckboxText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_SendLogCheckboxText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_SubWelcomeText() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_SubWelcomeText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApplicationEvents_WindowTitle() As String
            Get
                Return ResourceManager.GetString("ApplicationEvents_WindowTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property arrow_redo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_redo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property arrow_undo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_undo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ClipboardWatcher_Changed_File() As String
            Get
                Return ResourceManager.GetString("ClipboardWatcher_Changed_File", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ClipboardWatcher_Changed_unkownType() As String
            Get
                Return ResourceManager.GetString("ClipboardWatcher_Changed_unkownType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property clock_play() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clock_play", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_add_Save_FillOutError() As String
            Get
                Return ResourceManager.GetString("CodeGallery_add_Save_FillOutError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_EditItem_Title() As String
            Get
                Return ResourceManager.GetString("CodeGallery_EditItem_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_RemoveEntryMenuItem_Ask_Caption() As String
            Get
                Return ResourceManager.GetString("CodeGallery_RemoveEntryMenuItem_Ask_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_RemoveEntryMenuItem_Ask_Text() As String
            Get
                Return ResourceManager.GetString("CodeGallery_RemoveEntryMenuItem_Ask_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_RemoveEntryMenuItem_Success_Caption() As String
            Get
                Return ResourceManager.GetString("CodeGallery_RemoveEntryMenuItem_Success_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_RemoveEntryMenuItem_Success_Text() As String
            Get
                Return ResourceManager.GetString("CodeGallery_RemoveEntryMenuItem_Success_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_RenameMenuItem_Ask_Caption() As String
            Get
                Return ResourceManager.GetString("CodeGallery_RenameMenuItem_Ask_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_RenameMenuItem_Ask_Text() As String
            Get
                Return ResourceManager.GetString("CodeGallery_RenameMenuItem_Ask_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CodeGallery_SaveButton_Success_Text() As String
            Get
                Return ResourceManager.GetString("CodeGallery_SaveButton_Success_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Color() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Color", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property color_swatch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("color_swatch", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property colorbar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colorbar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property compile() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("compile", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Console_Load_BassOn() As String
            Get
                Return ResourceManager.GetString("Console_Load_BassOn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Console_Load_HowTo() As String
            Get
                Return ResourceManager.GetString("Console_Load_HowTo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ContrastAnalyzer_CheckColor_Ensured() As String
            Get
                Return ResourceManager.GetString("ContrastAnalyzer_CheckColor_Ensured", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ContrastAnalyzer_CheckColor_NotEnsured() As String
            Get
                Return ResourceManager.GetString("ContrastAnalyzer_CheckColor_NotEnsured", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property cross() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cross", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property css() As String
            Get
                Return ResourceManager.GetString("css", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property cut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cut", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property disk() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disk", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property disk_multiple() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disk_multiple", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property drive_network() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("drive_network", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property dropdown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dropdown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property email() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("email", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property EngineLoad_DownloadFileCompleted_Text() As String
            Get
                Return ResourceManager.GetString("EngineLoad_DownloadFileCompleted_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EngineLoad_DownloadFileCompleted_WaitingText() As String
            Get
                Return ResourceManager.GetString("EngineLoad_DownloadFileCompleted_WaitingText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EngineLoad_DownloadProgressChanged_Text() As String
            Get
                Return ResourceManager.GetString("EngineLoad_DownloadProgressChanged_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EngineLoad_Finished_Error_Text() As String
            Get
                Return ResourceManager.GetString("EngineLoad_Finished_Error_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EngineLoad_Finished_Success_Text() As String
            Get
                Return ResourceManager.GetString("EngineLoad_Finished_Success_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_InstallButton_Error_Caption() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_InstallButton_Error_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_InstallButton_Error_Text() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_InstallButton_Error_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_InstallButton_Info_Caption() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_InstallButton_Info_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_InstallButton_Info_Text() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_InstallButton_Info_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_Load_Pluginerror_Caption() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_Load_Pluginerror_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_Load_Pluginerror_Text() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_Load_Pluginerror_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_RemoveButton_Ask_Caption() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_RemoveButton_Ask_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_RemoveButton_Ask_Text() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_RemoveButton_Ask_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_RemoveButton_Info_Caption() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_RemoveButton_Info_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtensionManager_RemoveButton_Info_Text() As String
            Get
                Return ResourceManager.GetString("ExtensionManager_RemoveButton_Info_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property firebug_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("firebug_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_AskEdit_Caption() As String
            Get
                Return ResourceManager.GetString("FTPClient_AskEdit_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_AskEdit_Text() As String
            Get
                Return ResourceManager.GetString("FTPClient_AskEdit_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_Connected() As String
            Get
                Return ResourceManager.GetString("FTPClient_Connected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_Directory() As String
            Get
                Return ResourceManager.GetString("FTPClient_Directory", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_Disconnected() As String
            Get
                Return ResourceManager.GetString("FTPClient_Disconnected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_FileOpened() As String
            Get
                Return ResourceManager.GetString("FTPClient_FileOpened", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_LocalMakeDirectoyMenuitem_Caption() As String
            Get
                Return ResourceManager.GetString("FTPClient_LocalMakeDirectoyMenuitem_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_LocalMakeDirectoyMenuitem_Text() As String
            Get
                Return ResourceManager.GetString("FTPClient_LocalMakeDirectoyMenuitem_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_LocalRenameMenuitem_Caption() As String
            Get
                Return ResourceManager.GetString("FTPClient_LocalRenameMenuitem_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_LocalRenameMenuitem_Text() As String
            Get
                Return ResourceManager.GetString("FTPClient_LocalRenameMenuitem_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_LoggedIn() As String
            Get
                Return ResourceManager.GetString("FTPClient_LoggedIn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_NetworkCommandQueue_Download() As String
            Get
                Return ResourceManager.GetString("FTPClient_NetworkCommandQueue_Download", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_NetworkCommandQueue_Upload() As String
            Get
                Return ResourceManager.GetString("FTPClient_NetworkCommandQueue_Upload", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_ServerDeleteMenuitem_Caption() As String
            Get
                Return ResourceManager.GetString("FTPClient_ServerDeleteMenuitem_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FTPClient_ServerDeleteMenuitem_Text() As String
            Get
                Return ResourceManager.GetString("FTPClient_ServerDeleteMenuitem_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property html() As String
            Get
                Return ResourceManager.GetString("html", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property HTMLValidator_Text() As String
            Get
                Return ResourceManager.GetString("HTMLValidator_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property java() As String
            Get
                Return ResourceManager.GetString("java", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_AddLanguage_Click_Caption() As String
            Get
                Return ResourceManager.GetString("LanguageManager_AddLanguage_Click_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_AddLanguage_Click_Error_Caption() As String
            Get
                Return ResourceManager.GetString("LanguageManager_AddLanguage_Click_Error_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_AddLanguage_Click_Error_Message() As String
            Get
                Return ResourceManager.GetString("LanguageManager_AddLanguage_Click_Error_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_AddLanguage_Click_Message() As String
            Get
                Return ResourceManager.GetString("LanguageManager_AddLanguage_Click_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_AddRule_Error_Caption() As String
            Get
                Return ResourceManager.GetString("LanguageManager_AddRule_Error_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_AddRule_Error_Message() As String
            Get
                Return ResourceManager.GetString("LanguageManager_AddRule_Error_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_Edit_Caption() As String
            Get
                Return ResourceManager.GetString("LanguageManager_Edit_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_Edit_Message() As String
            Get
                Return ResourceManager.GetString("LanguageManager_Edit_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_RemoveLanguage_Caption() As String
            Get
                Return ResourceManager.GetString("LanguageManager_RemoveLanguage_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LanguageManager_RemoveLanguage_Message() As String
            Get
                Return ResourceManager.GetString("LanguageManager_RemoveLanguage_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property link_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("link_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LivePreview_EngineSelectorDropDownButton_Caption() As String
            Get
                Return ResourceManager.GetString("LivePreview_EngineSelectorDropDownButton_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LivePreview_EngineSelectorDropDownButton_Text() As String
            Get
                Return ResourceManager.GetString("LivePreview_EngineSelectorDropDownButton_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LivePreview_SiteTitle() As String
            Get
                Return ResourceManager.GetString("LivePreview_SiteTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_AnchorMenuItem_Name_Message() As String
            Get
                Return ResourceManager.GetString("MainFrm_AnchorMenuItem_Name_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_AnchorMenuItem_Name_Title() As String
            Get
                Return ResourceManager.GetString("MainFrm_AnchorMenuItem_Name_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_AnchorMenuItem_Text_Message() As String
            Get
                Return ResourceManager.GetString("MainFrm_AnchorMenuItem_Text_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_AnchorMenuItem_Text_Title() As String
            Get
                Return ResourceManager.GetString("MainFrm_AnchorMenuItem_Text_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_CheckLinks_BrokenLinks() As String
            Get
                Return ResourceManager.GetString("MainFrm_CheckLinks_BrokenLinks", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_CheckLinks_Done() As String
            Get
                Return ResourceManager.GetString("MainFrm_CheckLinks_Done", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_CheckLinks_NoLinks() As String
            Get
                Return ResourceManager.GetString("MainFrm_CheckLinks_NoLinks", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_CheckLinks_NotReachable() As String
            Get
                Return ResourceManager.GetString("MainFrm_CheckLinks_NotReachable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_CheckLinks_Reachable() As String
            Get
                Return ResourceManager.GetString("MainFrm_CheckLinks_Reachable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_CloseDocument_Caption() As String
            Get
                Return ResourceManager.GetString("MainFrm_CloseDocument_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_CloseDocument_Text() As String
            Get
                Return ResourceManager.GetString("MainFrm_CloseDocument_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_Colorpicker_Copy() As String
            Get
                Return ResourceManager.GetString("MainFrm_Colorpicker_Copy", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_Download_GeckoFX_Caption() As String
            Get
                Return ResourceManager.GetString("MainFrm_Download_GeckoFX_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_Download_GeckoFX_Text() As String
            Get
                Return ResourceManager.GetString("MainFrm_Download_GeckoFX_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_EmailLinkMenuItem_EmailText_Message() As String
            Get
                Return ResourceManager.GetString("MainFrm_EmailLinkMenuItem_EmailText_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_EmailLinkMenuItem_EmailText_Title() As String
            Get
                Return ResourceManager.GetString("MainFrm_EmailLinkMenuItem_EmailText_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_EmailLinkMenuItem_InsertEmail_Message() As String
            Get
                Return ResourceManager.GetString("MainFrm_EmailLinkMenuItem_InsertEmail_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_EmailLinkMenuItem_InsertEmail_Title() As String
            Get
                Return ResourceManager.GetString("MainFrm_EmailLinkMenuItem_InsertEmail_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_GetDocumentMenuItem_Error_Text() As String
            Get
                Return ResourceManager.GetString("MainFrm_GetDocumentMenuItem_Error_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_GetDocumentMenuItem_InsertID_Caption() As String
            Get
                Return ResourceManager.GetString("MainFrm_GetDocumentMenuItem_InsertID_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_GetDocumentMenuItem_InsertID_Text() As String
            Get
                Return ResourceManager.GetString("MainFrm_GetDocumentMenuItem_InsertID_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_GetDocumentMenuItem_InsertPassword_Text() As String
            Get
                Return ResourceManager.GetString("MainFrm_GetDocumentMenuItem_InsertPassword_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_GetDocumentMenuItem_NotAvailable_Caption() As String
            Get
                Return ResourceManager.GetString("MainFrm_GetDocumentMenuItem_NotAvailable_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_GetDocumentMenuItem_NotAvailable_Text() As String
            Get
                Return ResourceManager.GetString("MainFrm_GetDocumentMenuItem_NotAvailable_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_HyperlinkMenuItem_InsertUrl() As String
            Get
                Return ResourceManager.GetString("MainFrm_HyperlinkMenuItem_InsertUrl", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_HyperlinkMenuItem_LinkText_Message() As String
            Get
                Return ResourceManager.GetString("MainFrm_HyperlinkMenuItem_LinkText_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_HyperlinkMenuItem_LinkText_Title() As String
            Get
                Return ResourceManager.GetString("MainFrm_HyperlinkMenuItem_LinkText_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_ImageMenuItem_Adress_Message() As String
            Get
                Return ResourceManager.GetString("MainFrm_ImageMenuItem_Adress_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_ImageMenuItem_Adress_Title() As String
            Get
                Return ResourceManager.GetString("MainFrm_ImageMenuItem_Adress_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_ImageMenuItem_AltText() As String
            Get
                Return ResourceManager.GetString("MainFrm_ImageMenuItem_AltText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_LineMenuItem_Message() As String
            Get
                Return ResourceManager.GetString("MainFrm_LineMenuItem_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_LineMenuItem_Title() As String
            Get
                Return ResourceManager.GetString("MainFrm_LineMenuItem_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_Load_RecentlyUsed() As String
            Get
                Return ResourceManager.GetString("MainFrm_Load_RecentlyUsed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_LoadLexers_FileCorrupted() As String
            Get
                Return ResourceManager.GetString("MainFrm_LoadLexers_FileCorrupted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_LoadLexers_FileCorrupted_Warning() As String
            Get
                Return ResourceManager.GetString("MainFrm_LoadLexers_FileCorrupted_Warning", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_LoadMacrosFromINI_DeleteMacro() As String
            Get
                Return ResourceManager.GetString("MainFrm_LoadMacrosFromINI_DeleteMacro", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_LoadMacrosFromINI_RunMacro() As String
            Get
                Return ResourceManager.GetString("MainFrm_LoadMacrosFromINI_RunMacro", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_LoadMacrosFromINI_RunMacroMulti() As String
            Get
                Return ResourceManager.GetString("MainFrm_LoadMacrosFromINI_RunMacroMulti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_NewFileDefaultTitle() As String
            Get
                Return ResourceManager.GetString("MainFrm_NewFileDefaultTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_OpenFile_EnterPasswordDefault() As String
            Get
                Return ResourceManager.GetString("MainFrm_OpenFile_EnterPasswordDefault", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_OpenFile_EnterPasswordMessage() As String
            Get
                Return ResourceManager.GetString("MainFrm_OpenFile_EnterPasswordMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_OpenFile_EnterPasswordTitle() As String
            Get
                Return ResourceManager.GetString("MainFrm_OpenFile_EnterPasswordTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_RefreshStatusbar_Chars() As String
            Get
                Return ResourceManager.GetString("MainFrm_RefreshStatusbar_Chars", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_RefreshStatusbar_CurrentColumn() As String
            Get
                Return ResourceManager.GetString("MainFrm_RefreshStatusbar_CurrentColumn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_RefreshStatusbar_CurrentLine() As String
            Get
                Return ResourceManager.GetString("MainFrm_RefreshStatusbar_CurrentLine", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_RefreshStatusbar_Lines() As String
            Get
                Return ResourceManager.GetString("MainFrm_RefreshStatusbar_Lines", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_RenameMenuItem_ClickText() As String
            Get
                Return ResourceManager.GetString("MainFrm_RenameMenuItem_ClickText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_RenameMenuItem_ClickTitle() As String
            Get
                Return ResourceManager.GetString("MainFrm_RenameMenuItem_ClickTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_RunMacroMultiTimes_Message() As String
            Get
                Return ResourceManager.GetString("MainFrm_RunMacroMultiTimes_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_RunMacroMultiTimes_Title() As String
            Get
                Return ResourceManager.GetString("MainFrm_RunMacroMultiTimes_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_SaveAs_AllFiles() As String
            Get
                Return ResourceManager.GetString("MainFrm_SaveAs_AllFiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_SaveUploadChanges_Caption() As String
            Get
                Return ResourceManager.GetString("MainFrm_SaveUploadChanges_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_SaveUploadChanges_Text() As String
            Get
                Return ResourceManager.GetString("MainFrm_SaveUploadChanges_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_ShowFirebug() As String
            Get
                Return ResourceManager.GetString("MainFrm_ShowFirebug", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_ThereWasAnError_Caption() As String
            Get
                Return ResourceManager.GetString("MainFrm_ThereWasAnError_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MainFrm_ThereWasAnError_Text() As String
            Get
                Return ResourceManager.GetString("MainFrm_ThereWasAnError_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property noise() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("noise", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property page_copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("page_copy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property page_paste() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("page_paste", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property page_white() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("page_white", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property page_white_code() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("page_white_code", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property page_white_lightning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("page_white_lightning", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property page_white_star() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("page_white_star", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property paypal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paypal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pencil() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pencil", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property php() As String
            Get
                Return ResourceManager.GetString("php", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property picture() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picture", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property plugin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("plugin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property preferences_system() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferences_system", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property printer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("printer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property reload_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("reload_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SaveMacro_Delete() As String
            Get
                Return ResourceManager.GetString("SaveMacro_Delete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SaveMacro_Run() As String
            Get
                Return ResourceManager.GetString("SaveMacro_Run", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property script() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("script", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_AddIntegration_NoSuccess() As String
            Get
                Return ResourceManager.GetString("Settings_AddIntegration_NoSuccess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_AddIntegration_Success() As String
            Get
                Return ResourceManager.GetString("Settings_AddIntegration_Success", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_File() As String
            Get
                Return ResourceManager.GetString("Settings_File", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_NeedToRestart_Caption() As String
            Get
                Return ResourceManager.GetString("Settings_NeedToRestart_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_NeedToRestart_Text() As String
            Get
                Return ResourceManager.GetString("Settings_NeedToRestart_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_OpenInCyraLor() As String
            Get
                Return ResourceManager.GetString("Settings_OpenInCyraLor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_RemoveIntegration_NoSuccess() As String
            Get
                Return ResourceManager.GetString("Settings_RemoveIntegration_NoSuccess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_RemoveIntegration_Success() As String
            Get
                Return ResourceManager.GetString("Settings_RemoveIntegration_Success", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_SaveButton_Error_Text() As String
            Get
                Return ResourceManager.GetString("Settings_SaveButton_Error_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_SaveButton_NoSuccess_Text() As String
            Get
                Return ResourceManager.GetString("Settings_SaveButton_NoSuccess_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_SaveButton_Success_Caption() As String
            Get
                Return ResourceManager.GetString("Settings_SaveButton_Success_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_SaveButton_Success_Text() As String
            Get
                Return ResourceManager.GetString("Settings_SaveButton_Success_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Share_CopyToClipboard_Caption() As String
            Get
                Return ResourceManager.GetString("Share_CopyToClipboard_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Share_CopyToClipboard_Text() As String
            Get
                Return ResourceManager.GetString("Share_CopyToClipboard_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Share_EmptySelection_Text() As String
            Get
                Return ResourceManager.GetString("Share_EmptySelection_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Share_Shared_Caption() As String
            Get
                Return ResourceManager.GetString("Share_Shared_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Share_Shared_Text() As String
            Get
                Return ResourceManager.GetString("Share_Shared_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_DetermineIP() As String
            Get
                Return ResourceManager.GetString("ShareDocument_DetermineIP", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_EncryptString_Error() As String
            Get
                Return ResourceManager.GetString("ShareDocument_EncryptString_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_NoActiveDocument() As String
            Get
                Return ResourceManager.GetString("ShareDocument_NoActiveDocument", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_UploadDocument_AskForReupload_Caption() As String
            Get
                Return ResourceManager.GetString("ShareDocument_UploadDocument_AskForReupload_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_UploadDocument_AskForReupload_Text() As String
            Get
                Return ResourceManager.GetString("ShareDocument_UploadDocument_AskForReupload_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_UploadDocument_Error_Caption() As String
            Get
                Return ResourceManager.GetString("ShareDocument_UploadDocument_Error_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_UploadDocument_Error_Text() As String
            Get
                Return ResourceManager.GetString("ShareDocument_UploadDocument_Error_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_UploadDocument_Success_Caption() As String
            Get
                Return ResourceManager.GetString("ShareDocument_UploadDocument_Success_Caption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ShareDocument_UploadDocument_Success_Text() As String
            Get
                Return ResourceManager.GetString("ShareDocument_UploadDocument_Success_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SourceCodePro_Regular() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SourceCodePro_Regular", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property system_help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("system_help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tag_orange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tag_orange", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property uac() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("uac", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Vorschau() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Vorschau", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property web() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("web", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
