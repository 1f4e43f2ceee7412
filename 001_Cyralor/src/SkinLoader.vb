Imports WeifenLuo.WinFormsUI.Docking
Imports System.Drawing.Drawing2D

''' <summary>
''' Builds the whole skin in code each time it is called. Only the theme file's existence is
''' checked; its contents are not read. A missing file returns False and leaves the panel untouched.
''' </summary>
Public Class SkinLoader

    ''' <summary>
    ''' Applies a theme (skin) to a dockpanel.
    ''' </summary>
    ''' <param name="Path">The path.</param>
    ''' <param name="DockPanel">The dock panel.</param>
    Public Shared Function LoadSkin(ByVal Path As String, ByVal DockPanel As DockPanel) As Boolean
        'Complement the path to the themes (skins) folder.
        Path = System.IO.Path.Combine(System.IO.Path.Combine(Application.StartupPath, "Themes"), Path & ".theme")

        'If the given file does not exists, exit the method and return false.
        If Not System.IO.File.Exists(Path) Then Return False

        'Init some needed variables.
        Dim Skin As New DockPanelSkin
        Dim Autohide As New AutoHideStripSkin
        Dim Dock1 As New DockPanelGradient
        Dim TAB2 As New TabGradient
        Dim DPANEL As New DockPaneStripSkin
        Dim TO3 As New DockPaneStripGradient
        Dim TAB3 As New TabGradient
        Dim Dock2 As New DockPanelGradient
        Dim TAB4 As New TabGradient
        Dim TWINDOW As New DockPaneStripToolWindowGradient
        Dim TAB5 As New TabGradient
        Dim TAB6 As New TabGradient
        Dim Dock3 As New DockPanelGradient
        Dim TAB1 As New TabGradient
        Dim TAB7 As New TabGradient

        'Reset the background color.
        DockPanel.BackColor = Color.FromArgb(238, 238, 238)

        'The first part of defining a skin.
        Autohide.DockStripGradient = Dock1
        TAB2.EndColor = Color.White
        'Set the text color of the tab.
        TAB2.TextColor = SystemColors.ControlDarkDark

        'Set the text font of the tab.'
        Dim tf As New Font("Segoe UI", 12)

        ' Start and end colours differ, so auto-hide tabs shade from this grey-blue to white.
        TAB2.StartColor = Color.FromArgb(220, 225, 231)
        Autohide.TabGradient = TAB2
        Autohide.TextFont = tf
        Skin.AutoHideStripSkin = Autohide

        'The second part of defining a skin.
        TAB3.EndColor = Color.White
        TAB3.StartColor = Color.White

        'Set the text color.
        TAB3.TextColor = SystemColors.ControlText
        ' Both ends are white, so the active document tab is drawn as a flat white fill.
        TO3.ActiveTabGradient = TAB3

        'Set the background color.
        'When we use ControlText instead of Color.Black, the foreground color of the tab-strip won't be messed.
        With Dock2
            .StartColor = Color.White
            .EndColor = Color.FromArgb(220, 224, 231)
            .LinearGradientMode = LinearGradientMode.Vertical
        End With
        TO3.DockStripGradient = Dock2

        'Set the text color of the document tab.
        TAB1.TextColor = SystemColors.ControlText

        With TAB1
            .StartColor = Color.White
            .EndColor = Color.FromArgb(221, 226, 232)
            .LinearGradientMode = LinearGradientMode.Vertical
        End With
        TO3.InactiveTabGradient = TAB1
        DPANEL.DocumentGradient = TO3

        'Set the text font of the document tab.
        DPANEL.TextFont = New Font(tf.Name, tf.Size, FontStyle.Bold)

        'The third part of defining a skin.
        With TAB4
            .StartColor = Color.White
            .EndColor = Color.FromArgb(220, 224, 231)
            .LinearGradientMode = LinearGradientMode.Vertical
            'Set the text color.
            .TextColor = SystemColors.ActiveCaptionText
        End With

        With TWINDOW
            .ActiveCaptionGradient = TAB4

            With TAB7
                ' Equal start and end colours give the active tool-window tab a flat fill.
                .StartColor = SystemColors.Control
                .EndColor = SystemColors.Control

                'Set the text color.
                .TextColor = SystemColors.ControlText
            End With
            .ActiveTabGradient = TAB7

            'Set the background color.
            Dock3.EndColor = SystemColors.ControlLight
            ' Equal colours here also make the tool-window strip background flat.
            Dock3.StartColor = SystemColors.ControlLight
            .DockStripGradient = Dock3
        End With

        With TAB5
            .StartColor = Color.White
            .EndColor = Color.FromArgb(211, 218, 228)
            .LinearGradientMode = LinearGradientMode.Vertical
            'Set the text color.
            .TextColor = SystemColors.InactiveCaptionText
        End With

        With TAB6
            ' Fully transparent ends mean inactive tool-window tabs paint no fill, only their
            ' text.
            .StartColor = Color.Transparent
            .EndColor = Color.Transparent

            'Set the text color.
            .TextColor = SystemColors.ControlDarkDark
        End With
        TWINDOW.InactiveCaptionGradient = TAB5
        TWINDOW.InactiveTabGradient = TAB6
        DPANEL.ToolWindowGradient = TWINDOW


        Skin.DockPaneStripSkin = DPANEL
        ' The skin is assigned only after every part has been filled in, so the panel never gets a
        ' half-built skin.
        DockPanel.Theme = New SkinTheme(Skin)

        ' True only when the theme file exists.
        Return True
    End Function


End Class
