Public Class API
    ''' <summary>
    ''' Native calls used by the report dialog's controls.
    ''' </summary>
    ''' The user32, uxtheme and urlmon calls only change Windows' list styles, themes and sounds;
    ''' these managed stand-ins do nothing and report that nothing was done.
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr
        Return IntPtr.Zero
    End Function
    Public Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As Integer) As Integer
        Return 0
    End Function

    Public Shared Function CoInternetSetFeatureEnabled(ByVal FeatureEntry As Integer, ByVal dwFlags As Integer, ByVal fEnable As Boolean) As Integer
        Return 0
    End Function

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
