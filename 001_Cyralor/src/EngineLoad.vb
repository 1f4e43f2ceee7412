Imports System.ComponentModel
Imports System.Net
Imports System.Threading
Imports Ionic.Zip

Public Class EngineLoad

    Public Enum Engine
        Trident
        GeckoFX
        WebKit
    End Enum

    Dim WithEvents client As New WebClient
    ''' <summary>
    ''' Holds the Engine value of the download in progress; 0 (Trident) means none has started yet,
    ''' so Download accepts only one GeckoFX or WebKit request per dialog.
    ''' </summary>
    Dim LoadingEngine As Integer
    ''' <summary>
    ''' Filled by each progress event and read by the timer to compute the average speed.
    ''' </summary>
    Dim current As Long
    Dim maximum As Long
    ''' <summary>
    ''' Counts timer ticks and starts at 1, so the first speed calculation never divides by zero.
    ''' </summary>
    Dim Time As Integer = 1

    ''' <summary>
    ''' Copies the main form's TopMost setting, so the dialog stays level with its owner.
    ''' </summary>
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        TopMost = MainFrm.TopMost
    End Sub

    Sub Download(ByVal Engine As Engine)
        ' The callers call this again after the dialog, which has downloaded on Shown already.
        If LoadingEngine <> 0 Then Exit Sub
        Try
            If Engine = Engine.GeckoFX Then
                LoadingEngine = Engine.GeckoFX
                client.DownloadFileAsync(New Uri("http://downloads.example/download/Cyralor/Gecko.zip"), My.Computer.FileSystem.SpecialDirectories.Temp & "\Gecko.zip")
            ElseIf Engine = Engine.WebKit Then
                LoadingEngine = Engine.WebKit
                client.DownloadFileAsync(New Uri("http://downloads.example/download/Cyralor/Webkit.zip"), My.Computer.FileSystem.SpecialDirectories.Temp & "\Webkit.zip")
            End If
            ' Starts the speed display; it keeps ticking until the download completes without
            ' error.
            Timer1.Start()
        Catch
            MsgBox(My.Resources.MainFrm_ThereWasAnError_Text, MsgBoxStyle.Exclamation, My.Resources.MainFrm_ThereWasAnError_Caption)
        End Try
    End Sub

    ''' <summary>
    ''' WebClient raises this on the UI thread that started the download, so it can update controls
    ''' directly.
    ''' </summary>
    Private Sub client_DownloadFileCompleted(sender As Object, e As AsyncCompletedEventArgs) Handles client.DownloadFileCompleted
        If e.Cancelled = False Then
            Try
                ' A failed download shows the error and leaves the dialog to be cancelled.
                If e.Error IsNot Nothing Then Throw e.Error
                ' Detaching the handler keeps a later completion from starting a second
                ' extraction.
                RemoveHandler client.DownloadFileCompleted, AddressOf client_DownloadFileCompleted
                ProgressBar1.Value = 0
                Text = My.Resources.EngineLoad_DownloadFileCompleted_Text
                CancelBttn.Text = My.Resources.EngineLoad_DownloadFileCompleted_WaitingText
                CancelBttn.Enabled = False
                SpeedLabel.Hide()
                Timer1.Stop()
                ' Extraction runs on its own thread so the dialog keeps painting, which is why
                ' UnZip goes through Invoke to touch the form.
                Dim ZipThread As New Thread(AddressOf UnZip)
                ZipThread.Start()
            Catch
                MsgBox(My.Resources.MainFrm_ThereWasAnError_Text, MsgBoxStyle.Exclamation, My.Resources.MainFrm_ThereWasAnError_Caption)
            End Try
        End If
    End Sub

    Sub UnZip()
        Try
            If Not IO.Directory.Exists(Application.StartupPath & "\Gecko\") Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\Gecko\")
            End If
            Using zipFile As ZipFile = ZipFile.Read(My.Computer.FileSystem.SpecialDirectories.Temp & "\Gecko.zip")
                Dim e As ZipEntry
                For Each e In zipFile
                    ' Files already in the Gecko folder from an earlier install are replaced
                    ' without prompting.
                    e.Extract(Application.StartupPath & "\Gecko\", ExtractExistingFileAction.OverwriteSilently)
                Next
                zipFile.Dispose()
            End Using
            ' The dialog is closed, and an error shown, on the thread that owns it; after an error
            ' its Cancel button is back to remove the folder and close it.
            Invoke(New MethodInvoker(AddressOf Finished))
        Catch ex As Exception
            Invoke(New MethodInvoker(Sub()
                                         MsgBox(My.Resources.EngineLoad_Finished_Error_Text, MsgBoxStyle.Exclamation, My.Resources.MainFrm_ThereWasAnError_Caption)
                                         ' Reapplies the designer resources to restore the
                                         ' button's original caption after it was set to the
                                         ' waiting text.
                                         Call New ComponentResourceManager(GetType(EngineLoad)).ApplyResources(CancelBttn, "CancelBttn")
                                         CancelBttn.Enabled = True
                                     End Sub))
        End Try
    End Sub

    Private Sub client_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs) Handles client.DownloadProgressChanged
        ' The bar animates until the first progress report, then switches to showing real
        ' percentages.
        If ProgressBar1.Style = ProgressBarStyle.Marquee Then
            ProgressBar1.Style = ProgressBarStyle.Blocks
        End If
        ProgressBar1.Value = e.ProgressPercentage
        current = e.BytesReceived
        maximum = e.TotalBytesToReceive
        Text = String.Format("Lade Engine herunter ({0}%)", e.ProgressPercentage)
    End Sub

    ''' <summary>
    ''' Marks the engine as installed, then on OK closes the dialog and starts a new instance with
    ''' "-gecko"; on Cancel the dialog stays open.
    ''' </summary>
    Sub Finished()
        MainFrm.GeckoInstalled = True
        If MessageBox.Show(String.Format(My.Resources.EngineLoad_Finished_Success_Text, CType(LoadingEngine, Engine).ToString), My.Resources.CodeGallery_RemoveEntryMenuItem_Success_Caption, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
            Close()
            Process.Start(Application.ExecutablePath, "-gecko")
        End If
    End Sub

    Private Sub CancelBttn_Click(sender As Object, e As EventArgs) Handles CancelBttn.Click
        Try
            ' Errors from cancelling, disposing or deleting a missing folder are swallowed, so the
            ' dialog always closes.
            client.CancelAsync()
            client.Dispose()
            ' Removes the folder of the engine that was being loaded, discarding any partial
            ' extraction.
            If LoadingEngine = Engine.GeckoFX Then
                IO.Directory.Delete(Application.StartupPath & "\Gecko\", True)
            ElseIf LoadingEngine = Engine.WebKit Then
                IO.Directory.Delete(Application.StartupPath & "\Webkit\", True)
            End If
        Catch
        End Try
        Close()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Average bytes per tick in kilobytes: 2,048,000 bytes after 10 ticks gives Round(2048000
        ' / 10 / 1024) = 200.
        SpeedLabel.Text = Math.Round(current / Time / 1024, 0) & " kb/s"
        Time += 1
    End Sub

    ''' <summary>
    ''' The download starts as soon as the dialog appears, always for GeckoFX.
    ''' </summary>
    Private Sub EngineLoad_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Download(Engine.GeckoFX)
    End Sub
End Class
