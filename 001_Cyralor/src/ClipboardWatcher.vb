Public Class ClipboardWatcher
	Inherits NativeWindow


	Public Shared Singleton As ClipboardWatcher = New ClipboardWatcher()
	Public Event Changed As EventHandler
	Private hview As IntPtr

	Private Sub New()
		' An invisible window is enough because it only receives messages.
		MyBase.CreateHandle(New CreateParams With {.Caption = ""})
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
	' The clipboard-viewer chain (user32) does not exist on X11: a timer polls the clipboard text instead,
	' starting with the text there now, as the chain too reports the clipboard to a new viewer.
	Private Shared Function SetClipboardViewer(ByVal hWnd As IntPtr) As IntPtr
		Dim poll As New Timer With {.Interval = 500, .Enabled = True}
		AddHandler poll.Tick, AddressOf DirectCast(FromHandle(hWnd), ClipboardWatcher).Poll
		Return IntPtr.Zero
	End Function
	Private last As String = ""
	''' <summary>
	''' Raises Changed when the clipboard text differs from the text seen last.
	''' </summary>
	Public Sub Poll()
		' After the program's own copy Mono reads another program's text as a serialized object and
		' fails, unless the string format's mark is taken off (as the editor's paste does).
		GetType(DataFormats.Format).GetField("is_serializable", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.SetValue(DataFormats.GetFormat(DataFormats.StringFormat), False)
		' Mono fails to read an image that another program copied; there is no text to record then.
		Try
			If Clipboard.GetText() <> last Then
				last = Clipboard.GetText()
				RaiseEvent Changed(Me, EventArgs.Empty)
			End If
		Catch ex As ExecutionEngineException
		End Try
	End Sub

End Class
