' Shared handlers tie document tabs to Windows taskbar tabbed thumbnails through the Windows API
' Code Pack. Thumbnail events find the document whose Handle equals the event's WindowHandle, then
' close it or bring it forward through MainFrm. UpdateThumb grabs the tab's window as a bitmap for
' its preview. All handlers but Thumb_Closed act only when UseTaskbarFunctions and IsWin7 are both
' true.
Imports WeifenLuo.WinFormsUI.Docking
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class Windows7Features


    Public Shared Sub thumb_bitmaprequest(ByVal sender As Object, ByVal e As Microsoft.WindowsAPICodePack.Taskbar.TabbedThumbnailBitmapRequestedEventArgs)

        If MainFrm.UseTaskbarFunctions AndAlso MainFrm.IsWin7 Then
            ' The thumbnail's form is kept in MainFrm.OldForm before it is activated and its
            ' Editor focused.
            MainFrm.OldForm = DirectCast(sender, AdvancedTabbedThumbnail).Form
            DirectCast(sender, AdvancedTabbedThumbnail).Form.Activate()
            MainFrm.OldForm.Activate()
            MainFrm.OldForm.Editor.Focus()
        End If

    End Sub
    Public Shared Sub Thumb_Closed(ByVal sender As Object, ByVal e As Microsoft.WindowsAPICodePack.Taskbar.TabbedThumbnailEventArgs)

        Try

            For Each item As DocumentDockableForm In MainFrm.DockPanel.Documents
                If item.Handle = e.WindowHandle Then
                    ' The flag is set before Close so it already holds while the form closes; any
                    ' exception in the loop is swallowed.
                    item.ClosedThumbWithClick = True
                    item.Close()
                End If
            Next
        Catch : End Try
    End Sub
    Public Shared Sub Thumb_Activated(ByVal sender As Object, ByVal e As Microsoft.WindowsAPICodePack.Taskbar.TabbedThumbnailEventArgs)

        If MainFrm.UseTaskbarFunctions AndAlso MainFrm.IsWin7 Then
            For Each item As AdvancedDockableForm In MainFrm.DockPanel.Documents
                If item.Handle = e.WindowHandle Then
                    ' The first matching tab is handed over through TabToSelect while the main
                    ' window is shown and restored.
                    MainFrm.TabToSelect = item
                    MainFrm.Show()
                    MainFrm.Activate()
                    MainFrm.WindowState = FormWindowState.Normal
                    Exit For
                End If
            Next
        End If

    End Sub

    Public Shared Sub UpdateThumb(ByVal tab As DockContent)
        If MainFrm.UseTaskbarFunctions AndAlso MainFrm.IsWin7 Then
            ' Pending messages are processed before the capture so the tab can repaint first.
            Application.DoEvents()
            Try


                Dim thumb As AdvancedTabbedThumbnail = Nothing

                thumb = TaskbarManager.Instance.TabbedThumbnail.GetThumbnailPreview(tab)
                thumb.Form = tab
                If thumb IsNot Nothing Then
                    Dim bmp As Bitmap = TabbedThumbnailScreenCapture.GrabWindowBitmap(tab.Handle, tab.Size)
                    thumb.SetImage(bmp)
                End If

            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
