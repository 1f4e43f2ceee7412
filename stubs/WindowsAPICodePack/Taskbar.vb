' Stands in for Microsoft.WindowsAPICodePack.Taskbar (Windows 7 taskbar thumbnails and jump lists).
' This host has no such taskbar: calls have no effect; added thumbnails are kept so read-backs agree.
Namespace Taskbar

    Public Class TaskbarManager
        Public Shared ReadOnly Property Instance As New TaskbarManager
        Public Property ApplicationId As String
        Public ReadOnly Property TabbedThumbnail As New TabbedThumbnailManager
    End Class

    Public Class TabbedThumbnailManager
        Private ReadOnly previews As New Dictionary(Of IntPtr, TabbedThumbnail)

        Public Sub AddThumbnailPreview(preview As TabbedThumbnail)
            previews(preview.WindowHandle) = preview
        End Sub

        Public Sub RemoveThumbnailPreview(windowHandle As IntPtr)
            previews.Remove(windowHandle)
        End Sub

        Public Function GetThumbnailPreview(windowHandle As IntPtr) As TabbedThumbnail
            Dim preview As TabbedThumbnail = Nothing
            previews.TryGetValue(windowHandle, preview)
            Return preview
        End Function

        Public Function GetThumbnailPreview(control As Control) As TabbedThumbnail
            Return GetThumbnailPreview(control.Handle)
        End Function

        Public Function IsThumbnailPreviewAdded(windowHandle As IntPtr) As Boolean
            Return previews.ContainsKey(windowHandle)
        End Function

        Public Sub SetActiveTab(control As Control)
        End Sub
    End Class

    Public Class TabbedThumbnail
        Public ReadOnly Property WindowHandle As IntPtr
        Public Property Title As String
        Public Event TabbedThumbnailActivated As EventHandler(Of TabbedThumbnailEventArgs)
        Public Event TabbedThumbnailClosed As EventHandler(Of TabbedThumbnailEventArgs)
        Public Event TabbedThumbnailBitmapRequested As EventHandler(Of TabbedThumbnailBitmapRequestedEventArgs)

        Public Sub New(parentWindowHandle As IntPtr, windowHandle As IntPtr)
            Me.WindowHandle = windowHandle
        End Sub

        Public Sub New(parentWindowHandle As IntPtr, control As Control)
            Me.New(parentWindowHandle, control.Handle)
        End Sub

        Public Sub SetWindowIcon(icon As Icon)
        End Sub

        Public Sub SetImage(bitmap As Bitmap)
        End Sub
    End Class

    Public Class TabbedThumbnailEventArgs
        Inherits EventArgs
        Public ReadOnly Property WindowHandle As IntPtr
    End Class

    Public Class TabbedThumbnailBitmapRequestedEventArgs
        Inherits TabbedThumbnailEventArgs
    End Class

    Public Class TabbedThumbnailScreenCapture
        Public Shared Function GrabWindowBitmap(windowHandle As IntPtr, bitmapSize As Size) As Bitmap
            Return New Bitmap(bitmapSize.Width, bitmapSize.Height)
        End Function
    End Class

    Public Class JumpList
        Public Shared Function CreateJumpListForIndividualWindow(appId As String, windowHandle As IntPtr) As JumpList
            Return New JumpList
        End Function

        Public Sub AddCustomCategories(ParamArray customCategories As JumpListCustomCategory())
        End Sub

        Public Sub ClearAllUserTasks()
        End Sub

        Public Sub Refresh()
        End Sub
    End Class

    Public Class JumpListCustomCategory
        Public Sub New(categoryName As String)
        End Sub

        Public Sub AddJumpListItems(ParamArray items As JumpListLink())
        End Sub
    End Class

    Public Class JumpListLink
        Public Property Arguments As String

        Public Sub New(pathValue As String, title As String)
        End Sub
    End Class

End Namespace
