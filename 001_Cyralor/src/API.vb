' Exposes the Win32 SendMessage call from user32 and SetWindowTheme from uxtheme as shared methods
' taking a raw window handle.
Imports System.Runtime.InteropServices

Public Class API
    <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInt32, ByVal wParam As Int32, ByVal lParam As IntPtr) As IntPtr
    End Function
    Declare Unicode Function SetWindowTheme Lib "uxtheme.dll" (ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As Integer) As Integer
End Class
