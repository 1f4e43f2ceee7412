' Stands in for GeckoFX (Gecko browser engine for WinForms). There is no engine here: the browser
' control reads the page, takes its <title> and reports it loaded, but renders nothing.
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Public Class GeckoWebBrowser
    Inherits Control

    Public Property DocumentTitle As String = ""

    Public Event DocumentCompleted As EventHandler

    Public Sub Navigate(url As String)
        Dim html As String
        If url.Contains("://") Then
            Using client As New WebClient
                html = client.DownloadString(url)
            End Using
        Else
            html = File.ReadAllText(url)
        End If
        DocumentTitle = Regex.Match(html, "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Groups(1).Value.Trim()
        RaiseEvent DocumentCompleted(Me, EventArgs.Empty)
    End Sub
End Class

Public Class Xpcom
    Public Shared Sub Initialize(binDirectory As String)
    End Sub
End Class

Public Class GeckoPreferences
    Private ReadOnly values As New Dictionary(Of String, Object)

    Public Shared ReadOnly Property User As New GeckoPreferences

    Default Public WriteOnly Property Item(name As String) As Object
        Set(value As Object)
            values(name) = value
        End Set
    End Property
End Class
