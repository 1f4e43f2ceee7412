Public Class ClipboardWatcherform

	Private WithEvents watcher As ClipboardWatcher = ClipboardWatcher.Singleton
	''' <summary>
	''' clipboard and clipboard_formats grow and shrink together, so one index addresses both an
	''' entry's data and its format.
	''' </summary>
	Private clipboard As New List(Of Object)
	Private clipboard_formats As New List(Of String)
	''' <summary>
	''' Changed does nothing while this is True. The double-click handlers set it around their own
	''' clipboard write so a restored entry is not recorded again.
	''' </summary>
	Private ignorier_change As Boolean = False
	Private number As Integer = 0
	Private oldclipboard As Object = New Object()
	Private Sub Changed() Handles watcher.Changed
		If ignorier_change = False Then
			' Only the first format reported decides how the entry is handled.
			Dim formats() As String = My.Computer.Clipboard.GetDataObject.GetFormats(True)
			If formats Is Nothing OrElse formats.Length = 0 Then
				Exit Sub
			End If
			Dim format As String = formats(0)
			' Shell file copies are handled like a file drop list.
			If format = "Shell IDList Array" Then
				format = "FileDrop"
			End If
			Dim m As Object = My.Computer.Clipboard.GetData(format)
			Dim info As String = ""
			Dim title As String = ""
			Dim i As New System.Windows.Forms.ListViewItem
			Select Case format
				Case "System.String"
					info = My.Computer.Clipboard.GetText
					title = My.Computer.Clipboard.GetText
					i.Text = My.Computer.Clipboard.GetText
				Case "FileDrop"
					info = My.Resources.ClipboardWatcher_Changed_File
					For Each s As String In My.Computer.Clipboard.GetFileDropList()
						info &= s & "|"
					Next
				Case Else
					If format.ToLower.Contains("text") Then
						info = My.Computer.Clipboard.GetText
						title = My.Computer.Clipboard.GetText
						i.Text = My.Computer.Clipboard.GetText
					ElseIf format = "Embed Source" Or format.ToLower.Contains("bitmap") Or format.ToLower.Contains("image") Then
						Try
							Dim image As Bitmap
							image = CType(My.Computer.Clipboard.GetImage, Bitmap)
							' number is the image key, so each image gets its own key: the first
							' is 0, the next 1.
							ImageList1.Images.Add(number, image)
							i.ImageKey = number
							number += 1
							info = ""
						Catch ex As Exception
						End Try
					Else
						info = My.Resources.ClipboardWatcher_Changed_unkownType
					End If
			End Select
			' On an empty list the item is added here. The check below then compares it with
			' itself and adds nothing. Each row's data and format are stored with it.
			If ItemsListView.Items.Count = 0 Then
				i.SubItems.Add(My.Computer.Clock.LocalTime)
				ItemsListView.Items.Add(i)
				clipboard_formats.Add(format)
				clipboard.Add(m)
			End If
			' A row is added only when its text or image key differs from the last row.
			If ItemsListView.Items(ItemsListView.Items.Count - 1).Text <> i.Text Or ItemsListView.Items(ItemsListView.Items.Count - 1).ImageKey <> i.ImageKey Then
				i.SubItems.Add(My.Computer.Clock.LocalTime)
				ItemsListView.Items.Add(i)
				clipboard_formats.Add(format)
				clipboard.Add(m)
			End If
		End If
	End Sub

	Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox1.DoubleClick
		ignorier_change = True
		Dim index As Integer = ListBox1.SelectedIndex
		Dim format As String = clipboard_formats.Item(index)
		My.Computer.Clipboard.SetData(format, clipboard.Item(index))
		ListBox1.Items.RemoveAt(index)
		clipboard.RemoveAt(index)
		clipboard_formats.RemoveAt(index)
		ignorier_change = False
	End Sub

	Private Sub ClipboardWatcherform_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

	End Sub

	Private Sub ItemsListView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ItemsListView.DoubleClick
		ignorier_change = True
		Dim index As Integer = ItemsListView.SelectedIndices.Item(0)
		Dim format As String = clipboard_formats.Item(index)
		My.Computer.Clipboard.SetData(format, clipboard.Item(index))
		ItemsListView.Items.RemoveAt(index)
		clipboard.RemoveAt(index)
		clipboard_formats.RemoveAt(index)
		watcher.Poll()
		ignorier_change = False
	End Sub

	Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearButton.Click
		My.Computer.Clipboard.Clear()
	End Sub

	Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
		Do While ItemsListView.SelectedIndices.Count > 0
			Dim index As Integer = ItemsListView.SelectedIndices.Item(0)
			clipboard.RemoveAt(index)
			ItemsListView.Items.RemoveAt(index)
			clipboard_formats.RemoveAt(index)
		Loop
	End Sub
End Class
