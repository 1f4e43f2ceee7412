' Stands in for the DockPanelSuite themes (ThemeVS20xx are not served, and the library's built-in
' default theme refuses to show content). It draws the pane tabs with the program's DockPanelSkin and
' reuses the default theme's other factories. There is no auto-hide strip: an auto-hidden tool window
' is docked on its side instead, so it stays reachable (on Mono the strip would also cover docked windows).
Imports System.Drawing.Drawing2D

Public Class SkinTheme
    Inherits ThemeBase

    Public Sub New(skin As DockPanelSkin)
        Me.Skin = skin
        Dim defaults = DirectCast(Activator.CreateInstance(GetType(DockPanel).Assembly.GetType("WeifenLuo.WinFormsUI.Docking.DefaultTheme"), True), ThemeBase).Extender
        With Extender
            .AutoHideStripFactory = New Factory
            .AutoHideWindowFactory = defaults.AutoHideWindowFactory
            .WindowSplitterControlFactory = defaults.WindowSplitterControlFactory
            .DockWindowFactory = defaults.DockWindowFactory
            .DockPaneSplitterControlFactory = defaults.DockPaneSplitterControlFactory
            .DockPaneCaptionFactory = defaults.DockPaneCaptionFactory
            .DockPaneStripFactory = New Factory
            .DockIndicatorFactory = defaults.DockIndicatorFactory
            .DockOutlineFactory = defaults.DockOutlineFactory
            .PaneIndicatorFactory = defaults.PaneIndicatorFactory
            .PanelIndicatorFactory = defaults.PanelIndicatorFactory
        End With
    End Sub

    Private Class Factory
        Implements DockPanelExtender.IDockPaneStripFactory, DockPanelExtender.IAutoHideStripFactory

        Public Function CreateDockPaneStrip(pane As DockPane) As DockPaneStripBase Implements DockPanelExtender.IDockPaneStripFactory.CreateDockPaneStrip
            Return New SkinStrip(pane)
        End Function

        Public Function CreateAutoHideStrip(panel As DockPanel) As AutoHideStripBase Implements DockPanelExtender.IAutoHideStripFactory.CreateAutoHideStrip
            Return New AutoHideDocker(panel)
        End Function
    End Class

    ' Tabs side by side from the left, painted with the skin's gradients, text colours and font.
    Private Class SkinStrip
        Inherits DockPaneStripBase

        Public Sub New(pane As DockPane)
            MyBase.New(pane)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Private ReadOnly Property StripSkin As DockPaneStripSkin
            Get
                Return DockPane.DockPanel.Theme.Skin.DockPaneStripSkin
            End Get
        End Property

        Protected Overrides Function MeasureHeight() As Integer
            Return StripSkin.TextFont.Height + 8
        End Function

        Protected Overrides Function GetTabBounds(tab As Tab) As Rectangle
            Dim x = 0
            For Each t As Tab In Tabs
                Dim width = TextRenderer.MeasureText(t.Content.DockHandler.TabText, StripSkin.TextFont).Width + 16
                If t Is tab Then Return New Rectangle(x, 0, width, Height)
                x += width
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Function HitTest(point As Point) As Integer
            For i = 0 To Tabs.Count - 1
                If GetTabBounds(Tabs(i)).Contains(point) Then Return i
            Next
            Return -1
        End Function

        Public Overrides Function GetOutline(index As Integer) As GraphicsPath
            Dim path As New GraphicsPath
            path.AddRectangle(RectangleToScreen(GetTabBounds(Tabs(index))))
            Return path
        End Function

        Protected Overrides Sub EnsureTabVisible(content As IDockContent)
        End Sub

        Private followPending As Boolean
        Protected Overrides Sub OnRefreshChanges()
            Invalidate()
            If followPending OrElse Not IsHandleCreated Then Return
            followPending = True
            BeginInvoke(New MethodInvoker(AddressOf FollowActiveTab))
        End Sub

        ' The library finds the active pane and document by following the focus with a Windows
        ' hook, which it leaves out on Mono; once a pane's tab has changed it works them out anew
        ' (and raises ActiveDocumentChanged) from the panes' active tabs.
        Private Sub FollowActiveTab()
            followPending = False
            If DockPane.DockPanel Is Nothing Then Return
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim focus = GetType(DockPanel).GetProperty("FocusManager", flags).GetValue(DockPane.DockPanel, Nothing)
            focus.GetType().GetMethod("RefreshActiveWindow", flags).Invoke(focus, Nothing)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim gradient As DockPaneStripGradient = If(Appearance = DockPane.AppearanceStyle.Document, StripSkin.DocumentGradient, StripSkin.ToolWindowGradient)
            Fill(e.Graphics, ClientRectangle, gradient.DockStripGradient)
            For Each t As Tab In Tabs
                Dim tabGradient = If(t.Content Is DockPane.ActiveContent, gradient.ActiveTabGradient, gradient.InactiveTabGradient)
                Dim bounds = GetTabBounds(t)
                Fill(e.Graphics, bounds, tabGradient)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height)
                TextRenderer.DrawText(e.Graphics, t.Content.DockHandler.TabText, StripSkin.TextFont, bounds, tabGradient.TextColor)
            Next
        End Sub

        Private Shared Sub Fill(g As Graphics, bounds As Rectangle, gradient As DockPanelGradient)
            Using brush As New LinearGradientBrush(bounds, gradient.StartColor, gradient.EndColor, gradient.LinearGradientMode)
                g.FillRectangle(brush, bounds)
            End Using
        End Sub
    End Class

    ' Shows nothing; moves every auto-hidden content to the docked state of the same side once the
    ' library has finished placing it.
    Private Class AutoHideDocker
        Inherits AutoHideStripBase

        Public Sub New(panel As DockPanel)
            MyBase.New(panel)
            Visible = False
        End Sub

        Protected Overrides Function MeasureHeight() As Integer
            Return 0
        End Function

        Protected Overrides Function HitTest(point As Point) As IDockContent
            Return Nothing
        End Function

        Protected Overrides Function GetTabBounds(tab As Tab) As Rectangle
            Return Rectangle.Empty
        End Function

        Protected Overrides Sub OnRefreshChanges()
            AddHandler Application.Idle, AddressOf DockAutoHidden
        End Sub

        Private Sub DockAutoHidden(sender As Object, e As EventArgs)
            RemoveHandler Application.Idle, AddressOf DockAutoHidden
            For Each content In DockPanel.Contents.ToArray()
                Dim state = content.DockHandler.DockState
                If state >= DockState.DockTopAutoHide AndAlso state <= DockState.DockRightAutoHide Then content.DockHandler.DockState = CType(state + 5, DockState)
            Next
        End Sub
    End Class
End Class
