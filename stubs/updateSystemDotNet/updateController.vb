' Stands in for updateSystem.NET's updateController component. The update check is real: updateUrl
' serves the newest version as plain text (e.g. "1.0.0.1"), compared with releaseInfo.Version (the
' program's own version when empty). showUpdateDialog asks with a message box naming the found
' version. There is no download or installer here: downloadUpdatesDialog answers Cancel without
' downloading, so applyUpdate (which does nothing) is not reached.
Imports System.ComponentModel
Imports System.Net
Imports System.Threading

Public Enum Languages
    EN
End Enum

Public Enum Interval
    Weekly
End Enum

Public Class releaseFilterSettings
    Public Property checkForAlpha As Boolean
    Public Property checkForBeta As Boolean
    Public Property checkForFinal As Boolean
End Class

Public Class releaseInfoSettings
    Public Property Version As String
End Class

Namespace appEventArgs
    Public Class updateResult
        Public Property UpdatesAvailable As Boolean
    End Class

    Public Class updateFoundEventArgs
        Inherits EventArgs
        Public Property Result As New updateResult
    End Class

    Public Class updateInstallerStartedEventArgs
        Inherits EventArgs
    End Class
End Namespace

Public Class updateController
    Inherits Component

    Public Property applicationLocation As String
    Public Property autoCloseHostApplication As Boolean
    Public Property autoCloseUpdateInstaller As Boolean
    Public Property disableCancel As Boolean
    Public Property enableLogging As Boolean
    Public Property Language As Languages
    Public Property projectId As String
    Public Property proxyPassword As String
    Public Property proxyPort As Integer
    Public Property proxyUrl As String
    Public Property proxyUsername As String
    Public Property publicKey As String
    Public ReadOnly Property releaseFilter As New releaseFilterSettings
    Public ReadOnly Property releaseInfo As New releaseInfoSettings
    Public Property requestElevation As Boolean
    Public Property restartApplication As Boolean
    Public Property updateCheckInterval As Interval
    Public Property updateUrl As String

    Public Event updateFound As EventHandler(Of appEventArgs.updateFoundEventArgs)
    Public Event updateInstallerStarted As EventHandler(Of appEventArgs.updateInstallerStartedEventArgs)
    Private current, found As String

    ' Fetches updateUrl on a background thread and raises updateFound on the caller's thread.
    Public Sub checkForUpdatesAsync()
        Dim context = If(SynchronizationContext.Current, New SynchronizationContext())
        current = If(String.IsNullOrEmpty(releaseInfo.Version), Application.ProductVersion, releaseInfo.Version)
        Dim url = updateUrl
        ThreadPool.QueueUserWorkItem(
            Sub()
                Dim args As New appEventArgs.updateFoundEventArgs
                Try
                    Using client As New WebClient
                        found = client.DownloadString(url).Trim()
                        args.Result.UpdatesAvailable = New Version(found) > New Version(current)
                    End Using
                Catch
                End Try
                context.Post(Sub() RaiseEvent updateFound(Me, args), Nothing)
            End Sub)
    End Sub

    Public Sub updateInteractive()
        checkForUpdatesAsync()
    End Sub

    Public Function showUpdateDialog() As DialogResult
        Return MessageBox.Show("Version " & found & " is available (installed: " & current & "). Update now?", "Update", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
    End Function

    Public Function downloadUpdatesDialog() As DialogResult
        Return DialogResult.Cancel
    End Function

    Public Sub applyUpdate()
    End Sub
End Class
