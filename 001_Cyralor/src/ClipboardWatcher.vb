Public Class ClipboardWatcher
	Inherits NativeWindow


	Public Shared Singleton As ClipboardWatcher = New ClipboardWatcher()
	Public Event Changed As EventHandler
	Private hview As IntPtr

	Private Sub New()
		' An invisible window is enough because it only receives messages.
		MyBase.CreateHandle(New CreateParams)
		' SetClipboardViewer puts this window in the clipboard viewer chain and returns the next
		' viewer's handle.
		hview = SetClipboardViewer(Handle)
	End Sub
	Protected Overrides Sub WndProc(ByRef m As Message)
		Const WM_DRAWCLIPBOARD As Integer = 776
		Select Case m.Msg
			Case WM_DRAWCLIPBOARD
				RaiseEvent Changed(Me, EventArgs.Empty)
		End Select

		MyBase.WndProc(m)
	End Sub
	<System.Runtime.InteropServices.DllImport("user32")> Private Shared Function SetClipboardViewer(ByVal hWnd As IntPtr) As IntPtr
	End Function

End Class
