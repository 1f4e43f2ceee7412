Class API
    ''' <summary>
    ''' Native calls used by the report dialog's controls.
    ''' </summary>
    Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr
    Declare Unicode Function SetWindowTheme Lib "uxtheme.dll" (ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As Integer) As Integer

    Declare Ansi Function CoInternetSetFeatureEnabled Lib "urlmon.dll" (ByVal FeatureEntry As Integer, ByVal dwFlags As Integer, ByVal fEnable As Boolean) As Integer

    ''' <summary>
    ''' Flags are single bits and may be OR-ed together for dwFlags.
    ''' </summary>
    Public Shared FEATURE_DISABLE_NAVIGATION_SOUNDS As Integer = 21
    Public Shared SET_FEATURE_ON_THREAD As Integer = &H1
    Public Shared SET_FEATURE_ON_PROCESS As Integer = &H2
    Public Shared SET_FEATURE_IN_REGISTRY As Integer = &H4
    Public Shared SET_FEATURE_ON_THREAD_LOCALMACHINE As Integer = &H8
    Public Shared SET_FEATURE_ON_THREAD_INTRANET As Integer = &H10
    Public Shared SET_FEATURE_ON_THREAD_TRUSTED As Integer = &H20
    Public Shared SET_FEATURE_ON_THREAD_INTERNET As Integer = &H40
    Public Shared SET_FEATURE_ON_THREAD_RESTRICTED As Integer = &H80

End Class
