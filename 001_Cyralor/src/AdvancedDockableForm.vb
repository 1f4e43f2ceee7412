' Dockable document window that copies its caption into the hosting form's title and, on Windows
' 7, rebuilds its taskbar tab thumbnail whenever the text changes. The rebuild removes the old
' preview, wraps this form in a new AdvancedTabbedThumbnail, wires its activate, close and bitmap
' events to Windows7Features handlers, adds it and marks this tab active. Painting lays a tiled
' noise texture over a grey vertical gradient, with double buffering set up in the constructor.
Imports WeifenLuo.WinFormsUI.Docking
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports System.ComponentModel

Public Class AdvancedDockableForm
    Inherits DockContent
    Public Property ClosedThumbWithClick As Boolean = False
    Public Property TabTooltip As ToolTip
    ''' <summary>
    ''' Any exception from the title or thumbnail work is swallowed by the outer Catch, so the base
    ''' call at the end still runs and TextChanged is still raised.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        Try
            If Not ParentForm Is Nothing Then
                ' With the text "Notes" the host's title becomes "Notes - CyraLor".
                ParentForm.Text = MyBase.Text & " - CyraLor"
            End If
            ' The thumbnail is rebuilt only when a preview for this handle already exists and the
            ' dock panel holds at least one document; otherwise only the title changes.
            If MainFrm.IsWin7() AndAlso
                TaskbarManager.Instance.TabbedThumbnail.IsThumbnailPreviewAdded(Handle) AndAlso
                MainFrm.DockPanel.Documents.Count > 0 Then
                'Thumb aktuallisieren
                TaskbarManager.Instance.TabbedThumbnail.RemoveThumbnailPreview(Handle)
                Dim _wrapper As New AdvancedTabbedThumbnail(MainFrm.Handle, Handle)
                _wrapper.Form = Me

                _wrapper.SetWindowIcon(Icon.FromHandle(My.Resources.icon.GetHicon))

                AddHandler _wrapper.TabbedThumbnailActivated, AddressOf Windows7Features.Thumb_Activated
                AddHandler _wrapper.TabbedThumbnailClosed, AddressOf Windows7Features.Thumb_Closed
                AddHandler _wrapper.TabbedThumbnailBitmapRequested, AddressOf Windows7Features.thumb_bitmaprequest

                ' If the first add fails it is tried once more; a second failure reaches the outer
                ' Catch and the thumbnail is left out.
                Try
                    TaskbarManager.Instance.TabbedThumbnail.AddThumbnailPreview(_wrapper)
                Catch ex As Exception
                    TaskbarManager.Instance.TabbedThumbnail.AddThumbnailPreview(_wrapper)
                End Try
                TaskbarManager.Instance.TabbedThumbnail.SetActiveTab(Me)
                Windows7Features.UpdateThumb(Controls(0).Parent)
            End If
        Catch
        End Try
        MyBase.OnTextChanged(e)
    End Sub
    Public Property IsOnline As Boolean = False
    Public Property OnlinePath As String = ""
    Public Property FirstActionInDocument As Boolean = True
    Public Property ThumbnailCreated As Boolean = False
    ''' <summary>
    ''' Double buffering with AllPaintingInWmPaint draws into an off-screen buffer and skips
    ''' separate background erasing, so the two fills in OnPaint reach the screen together.
    ''' </summary>
    Public Sub New()
        Me.DoubleBuffered = True
        MyBase.DoubleBuffered = True
        MyBase.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics

        'Diese Zeilen zeichne ich gerade
        g.FillRectangle(New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Height), Color.FromArgb(238, 238, 238), Color.FromArgb(222, 222, 222)), New Rectangle(New Point(0, 0), New Size(Width, Height)))
        ' The noise bitmap is tiled across the whole client area on top of the gradient, which
        ' runs from grey 238 at the top to 222 at the bottom.
        Dim MyTextureBrush As New TextureBrush(My.Resources.noise)
        MyTextureBrush.WrapMode = Drawing2D.WrapMode.Tile
        g.FillRectangle(MyTextureBrush, New Rectangle(0, 0, Width, Height))
    End Sub
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvancedDockableForm))
        Me.SuspendLayout()
        '
        'AdvancedDockableForm
        '
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AdvancedDockableForm"
        Me.ResumeLayout(False)

    End Sub
End Class

''' <summary>
''' Taskbar thumbnail wrapper that carries a Form reference next to the base TabbedThumbnail;
''' OnTextChanged sets it right after construction.
''' </summary>
Public Class AdvancedTabbedThumbnail
    Inherits TabbedThumbnail
    Public Property Form As DocumentDockableForm

    Public Sub New(ByVal parentWindow As IntPtr, ByVal windowHandle As IntPtr)
        MyBase.New(parentWindow, windowHandle)
    End Sub


    Public Sub New(ByVal parentWindow As IntPtr, ByVal control As Control)
        MyBase.New(parentWindow, control)
    End Sub
End Class
