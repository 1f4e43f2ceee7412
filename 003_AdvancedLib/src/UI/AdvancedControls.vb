Namespace UI
''' <summary>
''' Tree view in the library's look (the FTP client's local folder tree).
''' </summary>
Public Class AdvancedTreeView
    Inherits TreeView
End Class

''' <summary>
''' Status bar label in the library's look.
''' </summary>
Public Class AdvancedToolStripStatusLabel
    Inherits ToolStripStatusLabel
End Class

''' <summary>
''' A one-pixel line in its BackColor, across (Horizontal) or down (Vertical) the middle of its bounds.
''' </summary>
Public Class Seperator
    Inherits Control

    Public Enum Alignments
        Horizontal
        Vertical
    End Enum

    Private _alignment As Alignments
    Public Property Alignment As Alignments
        Get
            Return _alignment
        End Get
        Set(value As Alignments)
            _alignment = value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        If Parent IsNot Nothing Then e.Graphics.Clear(Parent.BackColor)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Using p As New Pen(BackColor)
            If _alignment = Alignments.Horizontal Then
                e.Graphics.DrawLine(p, 0, Height \ 2, Width, Height \ 2)
            Else
                e.Graphics.DrawLine(p, Width \ 2, 0, Width \ 2, Height)
            End If
        End Using
    End Sub
End Class
End Namespace

