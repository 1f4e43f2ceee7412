' Extends ListView so other controls can sit in Details-view cells, the last column can stretch,
' and the native list draws through a double-buffered paint path. Each embedded control is stored
' with its column, row and item. On every WM_PAINT, WndProc gets each cell's rectangle from
' GetSubItemBounds, which walks the display order from GetColumnOrder, and moves the control there
' by its dock style. Clicks on a control select its row, and changing View shows or hides all
' controls.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Namespace UI
	Public Class AdvancedListView : Inherits ListView
		<StructLayout(LayoutKind.Sequential, Pack:=8, CharSet:=CharSet.Auto)> _
		Public Structure LVGROUP
			Public cbSize As Integer
			Public mask As Integer
			<MarshalAs(UnmanagedType.LPWStr)> _
			Public pszHeader As String
			Public cchHeader As Integer
			<MarshalAs(UnmanagedType.LPWStr)> _
			Public pszFooter As String
			Public cchFooter As Integer
			Public iGroupId As Integer
			Public stateMask As Integer
			Public state As Integer
			Public uAlign As Integer
		End Structure
		Private Const LVM_FIRST As Integer = &H1000
		Private Const LVM_GETCOLUMNORDERARRAY As Integer = (LVM_FIRST + 59)
		Private Const WM_PAINT As Integer = &HF
		' Managed stand-ins for the user32 and uxtheme calls: the column order that
		' LVM_GETCOLUMNORDERARRAY wrote into the buffer comes from the columns' DisplayIndex;
		' the other messages and the theme only change Windows' looks and do nothing.
		Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wPar As IntPtr, ByVal lPar As IntPtr) As IntPtr
			' Only the column-order request on a ListView handle is answered; anything else
			' returns zero, so GetColumnOrder gives up. Indexes are sorted by DisplayIndex and cut
			' to wPar entries: columns 0, 1, 2 with DisplayIndex 2, 0, 1 give {1, 2, 0}.
			Dim lv As ListView = TryCast(Control.FromHandle(hWnd), ListView)
			If msg <> LVM_GETCOLUMNORDERARRAY OrElse lv Is Nothing Then Return IntPtr.Zero
			Dim order As Integer() = lv.Columns.Cast(Of ColumnHeader)().OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Index).Take(wPar.ToInt32()).ToArray()
			Marshal.Copy(order, 0, lPar, order.Length)
			Return New IntPtr(1)
		End Function

		''' <summary>
		''' This overload takes msg as UInteger and wParam as Integer, and returns zero for every
		''' message.
		''' </summary>
		Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr
			Return IntPtr.Zero
		End Function

		Public Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As Integer) As Integer
			Return 0
		End Function
		''' <summary>
		''' With UserPaint set, the default window procedure prints its client area into this
		''' Graphics' device context, so the native list lands in the buffered frame.
		''' </summary>
		Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
			Const WM_PRINTCLIENT As Integer = &H318
			Const PRF_CLIENT As Integer = &H4
			Dim msg As Message
			If Me.GetStyle(ControlStyles.UserPaint) Then
				msg = New Message()
				msg.HWnd = Me.Handle
				msg.Msg = WM_PRINTCLIENT
				msg.WParam = e.Graphics.GetHdc()
				msg.LParam = CType(PRF_CLIENT, IntPtr)
				Me.DefWndProc(msg)
				' The HDC is released before the base call because a Graphics can't be drawn on
				' while its HDC is held.
				e.Graphics.ReleaseHdc(msg.WParam)
			End If
			MyBase.OnPaint(e)
		End Sub
		''' <summary>
		''' One unmanaged integer per column is filled through SendMessage and copied out; the
		''' buffer is freed on both paths, and Nothing means no order was read.
		''' </summary>
		Protected Function GetColumnOrder() As Integer()
			Dim Rtn As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(Integer)) * Me.Columns.Count)
			If SendMessage(Me.Handle, LVM_GETCOLUMNORDERARRAY, New IntPtr(Me.Columns.Count), Rtn).ToInt32() = 0 Then
				Marshal.FreeHGlobal(Rtn)
				Return Nothing
			End If
			Dim iRtn As Integer() = New Integer(Me.Columns.Count - 1) {}
			Marshal.Copy(Rtn, iRtn, 0, Me.Columns.Count)
			Marshal.FreeHGlobal(Rtn)
			Return iRtn
		End Function

        Public Property AutoResizeLastColumn() As Boolean
            Get
                Return m_AutoResizeLastColumn
            End Get
            Set(ByVal value As Boolean)
                m_AutoResizeLastColumn = value
            End Set
        End Property
        Private m_AutoResizeLastColumn As Boolean

        ''' <summary>
        ''' Adds the widths of the columns displayed before SubItem to the item's left edge and
        ''' keeps the item's top and height. With widths 100, 50, 80 and order {1, 2, 0}, SubItem 0
        ''' starts at left + 130 and is 100 wide.
        ''' </summary>
        Protected Function GetSubItemBounds(ByVal Item As ListViewItem, ByVal SubItem As Integer) As Rectangle
			Dim Results As Rectangle = Rectangle.Empty

			If Item Is Nothing Then
				Throw New ArgumentNullException("Item")
			End If

			Dim Order As Integer() = Me.GetColumnOrder()

			If Order Is Nothing Then
				Return Results
			End If

			If SubItem >= Order.Length Then
				Throw New IndexOutOfRangeException("SubItem " & SubItem.ToString() & " out of range")
			End If

			Dim Bounds As Rectangle = Item.GetBounds(ItemBoundsPortion.Entire)
			Dim ColPos As Integer = Bounds.Left
			Dim i As Integer

			For i = 0 To Order.Length - 1
				Dim Column As ColumnHeader = Me.Columns(Order(i))

				If Column.Index = SubItem Then
					Exit For
				End If

				ColPos += Column.Width
			Next

			Results = New Rectangle(ColPos, Bounds.Top, Me.Columns(Order(i)).Width, Bounds.Height)

			Return Results
		End Function
        ''' <summary>
        ''' Holds EmbeddedControl structures; loops get copies, but their Control field still points
        ''' at the real control, so setting Visible or Bounds takes effect.
        ''' </summary>
        Public _embeddedControls As ArrayList = New ArrayList()
		Public Structure EmbeddedControl
			Public Control As Control
			Public Column As Integer
			Public Row As Integer
			Public Dock As DockStyle
			Public Item As ListViewItem
		End Structure

		Private Delegate Sub _AddEmbeddedControl(ByVal c As Control, ByVal col As Integer, ByVal row As Integer, ByVal dock As DockStyle)

        ''' <summary>
        ''' Runs the four-argument overload on the control's thread through Invoke, docking the
        ''' control to fill its cell.
        ''' </summary>
        Public Sub AddEmbeddedControl(ByVal c As Control, ByVal col As Integer, ByVal row As Integer)
            Dim d As _AddEmbeddedControl = New _AddEmbeddedControl(AddressOf AddEmbeddedControl)
            Me.Invoke(d, New Object() {c, col, row, DockStyle.Fill})
        End Sub

        ''' <summary>
        ''' After the range checks, the row's ListViewItem is kept, since WndProc positions by item
        ''' rather than row number; Click is hooked so the row gets selected.
        ''' </summary>
        Public Sub AddEmbeddedControl(ByVal c As Control, ByVal col As Integer, ByVal row As Integer, ByVal dock As DockStyle)
			If c Is Nothing Then
				Throw New ArgumentNullException()
			End If

			If (col >= Me.Columns.Count) OrElse (row >= Me.Items.Count) Then
				Throw New ArgumentOutOfRangeException()
			End If

			Dim ec As New EmbeddedControl()

			ec.Control = c
			ec.Column = col
			ec.Row = row
			ec.Dock = dock
			ec.Item = Me.Items(row)

			Me._embeddedControls.Add(ec)
			AddHandler c.Click, AddressOf Me._embeddedControl_Click
			Me.Controls.Add(c)
		End Sub

		''' <summary>
		''' Removes the first entry holding this exact control, undoing the Click hook and child
		''' addition; an unregistered control throws.
		''' </summary>
		Public Sub RemoveEmbeddedControl(ByVal c As Control)
			If c Is Nothing Then
				Throw New ArgumentNullException()
			End If

			For i As Integer = 0 To Me._embeddedControls.Count - 1
				Dim ec As EmbeddedControl = CType(Me._embeddedControls(i), EmbeddedControl)

				If ec.Control Is c Then
					RemoveHandler c.Click, AddressOf Me._embeddedControl_Click
					Me.Controls.Remove(c)
					Me._embeddedControls.RemoveAt(i)
					Return
				End If
			Next
			Throw New Exception("Control not found!")
		End Sub

		''' <summary>
		''' Returns the first entry at that cell; with no match the function ends without Return,
		''' giving a default EmbeddedControl whose Control is Nothing.
		''' </summary>
		Public Function GetEmbeddedControl(ByVal col As Integer, ByVal row As Integer) As EmbeddedControl
			For Each e As EmbeddedControl In Me._embeddedControls
				If e.Row = row AndAlso e.Column = col Then
					Return e
				End If
			Next
		End Function

		''' <summary>
		''' Embedded controls are visible only in Details view, so they are switched before the base
		''' View changes.
		''' </summary>
		<DefaultValue(Windows.Forms.View.LargeIcon)> Public Shadows Property View() As System.Windows.Forms.View
			Get
				Return MyBase.View
			End Get
			Set(ByVal value As System.Windows.Forms.View)
				For Each ec As EmbeddedControl In Me._embeddedControls
					ec.Control.Visible = (value = View.Details)
				Next
				MyBase.View = value
			End Set
		End Property

		Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
			Select Case m.Msg
				Case WM_PAINT
					' A width of -2 makes WinForms size the column to its header, which for the
					' last column fills the remaining width.
					If Me.AutoResizeLastColumn AndAlso Me.View = View.Details AndAlso Me.Columns.Count > 0 Then
						Me.Columns(Me.Columns.Count - 1).Width = -2
					End If
					If Me.View <> View.Details Then Exit Select

					For Each ec As EmbeddedControl In Me._embeddedControls
						Dim bounds As Rectangle = Me.GetSubItemBounds(ec.Item, ec.Column)

						' A cell whose top lies within one font height of the client top is
						' treated as under the header, and its control is hidden.
						If Me.HeaderStyle <> ColumnHeaderStyle.None AndAlso bounds.Top < Me.Font.Height Then
							ec.Control.Visible = False
						Else
							ec.Control.Visible = True

							' Fill keeps the whole cell; Top, Left, Bottom and Right keep the
							' control's own height or width against that edge; None insets one
							' pixel per side. A cell at x 100, 80 wide, with a 30-wide control
							' docked Right gives x 150, width 30.
							Select Case ec.Dock
								Case DockStyle.Fill
								Case DockStyle.Top
									bounds.Height = ec.Control.Height
								Case DockStyle.Left
									bounds.Width = ec.Control.Width
								Case DockStyle.Bottom
									bounds.Offset(0, bounds.Height - ec.Control.Height)
									bounds.Height = ec.Control.Height
								Case DockStyle.Right
									bounds.Offset(bounds.Width - ec.Control.Width, 0)
									bounds.Width = ec.Control.Width
								Case DockStyle.None
                                    bounds.Size = New Size(bounds.Size.Width - 2, bounds.Size.Height - 2)
                                    bounds.Location = New Point(bounds.Location.X + 1, bounds.Location.Y + 1)
                                    Exit Select
							End Select

							ec.Control.Bounds = bounds
						End If
					Next

					Exit Select
			End Select
			Try
				MyBase.WndProc(m)
			Catch e As Exception
				' Do not let UI exceptions crasch application...
			End Try
		End Sub

        ''' <summary>
        ''' Clicking an embedded control makes its row the only selected item.
        ''' </summary>
        Private Sub _embeddedControl_Click(ByVal sender As Object, ByVal e As EventArgs)
            For Each ec As EmbeddedControl In Me._embeddedControls
                If ec.Control Is sender Then
                    Me.SelectedItems.Clear()
                    ec.Item.Selected = True
                End If
            Next
        End Sub
        ''' <summary>
        ''' UserPaint sends drawing through OnPaint; FullRowSelect lets a click anywhere in a row
        ''' select it.
        ''' </summary>
        Public Sub New()
            Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            Me.FullRowSelect = True
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)

            ' Apply an Explorer Theme for the ListView if Windows Vista or newer
            If AdvancedListView.DWMSSupport Then
                ' Reads a value with message &H112D, adds bits &H20 and &H40 and writes it back
                ' with &H112C; this needs the created handle.
                Dim p As IntPtr = API.SendMessage(Me.Handle, &H112D, 0, IntPtr.Zero)
                p = New IntPtr(p.ToInt32() Or &H20 Or &H40)
                API.SendMessage(Me.Handle, &H112C, 0, p)

                ' Apply an Explorer Theme for the ListView
                SetWindowTheme(Me.Handle, "explorer", 0)
            End If
        End Sub

        ''' <summary>
        ''' Adds style bit &amp;H8000 when the version check passes and Scrollable is off.
        ''' </summary>
        Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
            Get
                Dim _createParams As CreateParams = MyBase.CreateParams

                If AdvancedListView.DWMSSupport AndAlso Not Me.Scrollable Then
                    _createParams.Style = _createParams.Style Or &H8000
                End If

                Return _createParams
            End Get
        End Property

        ''' <summary>
        ''' Returns whether DWM Support (Windows Vista or newer) is available
        ''' </summary>
        Public Shared ReadOnly Property DWMSSupport() As Boolean
            Get
                ' True when the OS major version is 6 or higher.
                Return System.Environment.OSVersion.Version.Major >= 6
            End Get
        End Property
    End Class
End Namespace
