' Two toolstrip renderers give top-level strips a bare look and leave dropdowns to the system
' renderer: each override tests IsDropDown first and defers to the base class for dropdowns.
' Top-level strips get no border, and their item text is drawn as a filled black outline.
' NCARenderer also clears the background to transparent and draws its own overflow arrow.
Imports System.Drawing.Drawing2D

''' <summary>
''' TSB: Toolstrip Renderers
''' </summary>
''' <remarks>Contains renderers for toolstrips to reach a transparent look.</remarks>
Public Class TSB

    Public Class NCARenderer
        Inherits ToolStripSystemRenderer

        Protected Overrides Sub OnRenderToolStripBackground(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)

            If e.ToolStrip.IsDropDown Then
                MyBase.OnRenderToolStripBackground(e)
                Exit Sub
            End If

            ' Fills the strip's drawing surface with transparent colour in place of the system
            ' background.
            e.Graphics.Clear(Color.Transparent)

        End Sub
        Protected Overrides Sub OnRenderToolStripBorder(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)

            If e.ToolStrip.IsDropDown Then MyBase.OnRenderToolStripBorder(e)

        End Sub
        Protected Overrides Sub OnRenderItemText(ByVal e As System.Windows.Forms.ToolStripItemTextRenderEventArgs)

            If e.ToolStrip.IsDropDown Then
                MyBase.OnRenderItemText(e)
                Exit Sub
            End If

            Dim t1 As New GraphicsPath
            ' The size is the font size plus two, so 9 becomes 11, and the text is anchored at the
            ' text rectangle's top-left, so item alignment and fore colour are ignored.
            t1.AddString(e.Text, e.TextFont.FontFamily, (e.TextFont.Style), e.TextFont.Size + 2, e.TextRectangle.Location, New StringFormat)

            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.FillPath(Brushes.Black, t1)
            t1.Dispose()
        End Sub
        Protected Overrides Sub OnRenderOverflowButtonBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
            ' A selected overflow button is tinted Navy at alpha 20.
            If e.Item.Selected Then
                e.Graphics.Clear(Color.FromArgb(20, Color.Navy))
            End If

            Dim t As Rectangle = Rectangle.Empty

            If e.Item.RightToLeft = RightToLeft.Yes Then
                t = New Rectangle(0, e.Item.Height - 8, 9, 5)
            Else
                ' The arrow box is 9 by 5, so a 16 by 25 button gives (4, 9); right-to-left moves
                ' it to the left edge.
                t = New Rectangle(e.Item.Width - 12, e.Item.Height - 16, 9, 5)
            End If

            Me.DrawArrow(New ToolStripArrowRenderEventArgs(e.Graphics, e.Item, t, SystemColors.ControlText, ArrowDirection.Down))
            ' Draws a short bar above the arrow; for the box above, x runs from 6 to 10 at y 7.
            e.Graphics.DrawLine(SystemPens.ControlText, t.Right - 7, t.Y - 2, t.Right - 3, t.Y - 2)
        End Sub
    End Class

    Public Class NCARendererForXP
        Inherits ToolStripSystemRenderer

        Protected Overrides Sub OnRenderToolStripBackground(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)

            ' Top-level strips get no background painting at all.
            If e.ToolStrip.IsDropDown Then
                MyBase.OnRenderToolStripBackground(e)
                Exit Sub
            End If

        End Sub
        Protected Overrides Sub OnRenderToolStripBorder(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)

            If e.ToolStrip.IsDropDown Then MyBase.OnRenderToolStripBorder(e)

        End Sub
        Protected Overrides Sub OnRenderItemText(ByVal e As System.Windows.Forms.ToolStripItemTextRenderEventArgs)

            If e.ToolStrip.IsDropDown Then
                MyBase.OnRenderItemText(e)
                Exit Sub
            End If

            Dim t1 As New GraphicsPath
            t1.AddString(e.Text, e.TextFont.FontFamily, (e.TextFont.Style), e.TextFont.Size + 2, e.TextRectangle.Location, New StringFormat)

            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.FillPath(Brushes.Black, t1)
            t1.Dispose()
        End Sub
    End Class

End Class
