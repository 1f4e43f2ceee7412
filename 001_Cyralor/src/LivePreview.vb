' Renders the active editor's text as a page inside a dockable form, using either the built-in
' WebBrowser (Trident) or a GeckoWebBrowser created at runtime. Load, the refresh button and the
' Updater timer all go through UpdateView, which calls the routine for the current engine. Each
' routine takes text and path from the current editor, or else from MainFrm.OldForm, clears that
' form's TextModifiedForLivePreview flag, and adds a base href for the document's folder so
' relative links resolve. Trident receives the text directly, while Gecko gets it through a temp
' file whose name is picked once in Load.
Imports Gecko

Partial Public Class LivePreview
    Inherits AdvancedDockableForm
#Region "Variables"
    ''' <summary>
    ''' Shared by both update routines, which reset it first and then turn the document path into a
    ''' folder URL; it only holds a useful value during one update.
    ''' </summary>
    Private path As String = "" 'Temporary variable for the document root path
    Private _ActiveEngine As EngineLoad.Engine
    ''' <summary>
    ''' If this property got changed, everything changes...
    ''' </summary>
    Public Property ActiveEngine() As EngineLoad.Engine
        Get
            Return _ActiveEngine
        End Get
        Set(ByVal value As EngineLoad.Engine)
            ' Assigning GeckoFX creates, adds and docks a new GeckoWebBrowser every time, then
            ' brings it in front; any other value only brings PreviewBrowser forward.
            _ActiveEngine = value
            If value = EngineLoad.Engine.GeckoFX Then
                Gecko = New GeckoWebBrowser
                Controls.Add(Gecko)
                Gecko.Dock = DockStyle.Fill
                Gecko.BringToFront()

            Else
                PreviewBrowser.BringToFront()
            End If
        End Set
    End Property
    ''' <summary>
    ''' A 50 ms timer that starts disabled; each tick gives focus back to the editor, stops the
    ''' timer and refreshes the title label.
    ''' </summary>
    Private WithEvents GetFocusBack As New System.Windows.Forms.Timer
    ''' <summary>
    ''' If this is set as true, the form will display the document
    ''' with firefox.
    ''' </summary>
    Public UseFirebug As Boolean = False
#End Region
#Region "Functions"
    Private Sub PreviewBrowser_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles PreviewBrowser.DocumentCompleted
        ' Navigation is turned off after each load so the preview stays on the rendered text.
        PreviewBrowser.AllowNavigation = False
        SiteTitleLabel.Text = My.Resources.LivePreview_SiteTitle
        ' With Gecko active the label keeps only its prefix here, and Gecko_DocumentCompleted
        ' appends the title instead.
        If ActiveEngine = EngineLoad.Engine.GeckoFX Then Exit Sub
        SiteTitleLabel.Text &= PreviewBrowser.DocumentTitle
    End Sub
    Private Sub LivePreview_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing IsShown stops Updater_Tick from redrawing a form that is closing.
        IsShown = False
        MainFrm.LivePreviewButton.Checked = False
        PreviewBrowser.Dispose()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' This is the load event of the form. Must be used to initialize the values of the form.
    ''' </summary>
    Private Sub LivePreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The Gecko browser is created but PreviewBrowser stays in front, so Trident remains
        ' visible until the engine is switched.
        If MainFrm.GeckoInstalled Then
            Gecko = New GeckoWebBrowser
            Controls.Add(Gecko)
            Gecko.Dock = DockStyle.Fill
            PreviewBrowser.BringToFront()
        End If
        Dim R As New Random
        ' Next excludes its upper bound, so this gives an 8-digit name such as "cyralor12345678".
        ' It names the temp file Gecko loads.
        DocumentName = "cyralor" & R.Next(10000000, 99999999)
        GetFocusBack.Interval = 50
        GetFocusBack.Enabled = False
        ' Mutes the navigation click for the whole process, because each Trident update navigates
        ' twice.
        AdvancedLib.API.CoInternetSetFeatureEnabled(AdvancedLib.API.FEATURE_DISABLE_NAVIGATION_SOUNDS, AdvancedLib.API.SET_FEATURE_ON_PROCESS, True)
        ' textModified defaults to True, so the first render happens even when the editor's flag
        ' is clear.
        UpdateView()
    End Sub
    Private Sub LivePreview_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        IsShown = True
        ' The second drop-down item is treated as the Gecko entry; setting ActiveEngine afterwards
        ' creates and shows the Gecko browser.
        If (UseFirebug) Then
            EngineSelectorDropDownButton.DropDownItems( _
                1).Select()
            EngineSelectorDropDownButton.Text = EngineSelectorDropDownButton.DropDownItems(1).Text
            ActiveEngine = EngineLoad.Engine.GeckoFX
        End If
    End Sub
    Private Sub LivePreview_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            MainFrm.LivePreviewButton.Checked = True
        Else
            MainFrm.LivePreviewButton.Checked = False
        End If
    End Sub
#End Region
#Region "Updater"
    Public Property ModifyDate() As DateTime
    Private DocumentName As String = ""
    Public Property IsShown() As Boolean
    ''' <summary>
    ''' True forces a redraw; False redraws only when the source form's flag is set. Any engine
    ''' value other than Trident goes to the Gecko route.
    ''' </summary>
    Private Sub UpdateView(Optional ByVal textModified As Boolean = True)
        If ActiveEngine = EngineLoad.Engine.Trident Then TridentUpdateView(textModified) Else GeckoUpdateView(textModified)
    End Sub
    Private Sub RefreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        UpdateView()
    End Sub
    Private Sub Updater_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Updater.Tick
        ' Timer refreshes pass False, so text that has not changed is not reloaded.
        If Me.Visible AndAlso Me.IsShown Then
            UpdateView(False)
        End If
    End Sub
    ''' <summary>
    ''' This procedure is responsible for updating the livepreview via Internet Explorer 8 control.
    ''' </summary>
    Private Sub TridentUpdateView(Optional ByVal _TextModifiedForLivePreview As Boolean = True)
        Dim _text As String = ""
        path = ""
        ' The editor's parent form has priority and OldForm is the fallback; if neither is flagged
        ' and no redraw is forced, nothing happens.
        If (MainFrm.Editor() IsNot Nothing AndAlso _
            (DirectCast(MainFrm.Editor().Parent, DocumentDockableForm).TextModifiedForLivePreview Or _TextModifiedForLivePreview)) Then
            _text = MainFrm.Editor().Text
            path = DirectCast(MainFrm.Editor().Parent, DocumentDockableForm).Path
            ' Clearing the flag marks this text as consumed, so the next timer tick skips it.
            DirectCast(MainFrm.Editor().Parent, DocumentDockableForm).TextModifiedForLivePreview = False
        ElseIf (MainFrm.OldForm IsNot Nothing AndAlso _
            (MainFrm.OldForm.TextModifiedForLivePreview Or _TextModifiedForLivePreview)) Then
            _text = DirectCast(MainFrm.OldForm.Controls(0), ScintillaNET.Scintilla).Text
            path = MainFrm.OldForm.Path
            MainFrm.OldForm.TextModifiedForLivePreview = False
        Else
            Exit Sub
        End If
        ' Empty text leaves the page that was shown before.
        If _text = "" Then Exit Sub
        If path <> "" Then
            path = path.Replace("\", "/")
            If path.EndsWith("/") Then
                path = path.Remove(path.Length - 1)
            End If
            Do Until path.EndsWith("/")
                path = path.Remove(path.Length - 1)
            Loop
            path = "file://" & path
        End If
        ' The match is case-sensitive. For "<html><head>" IndexOf gives 6, so the base goes in at
        ' 12, just after the tag; if the tag is missing it goes at 0.
        Dim pos As Integer = _text.IndexOf("<head>")
        If pos = -1 Then 'is not there.
            pos = 0
        ElseIf pos > -1 Then
            pos += 6
        End If
        _text = _text.Insert(pos, vbCrLf & "<base href=""" & path & """ />" & vbCrLf)
        ' Loading about:blank and refreshing completely gives a fresh document before the new text
        ' is assigned.
        PreviewBrowser.Navigate("about:blank")
        PreviewBrowser.Refresh(WebBrowserRefreshOption.Completely)
        ' The text is handed to the browser as its document rather than loaded from a file.
        PreviewBrowser.DocumentText = _text
        ' Repaints the control and its children.
        PreviewBrowser.Invalidate(True)
    End Sub
    ''' <summary>
    ''' This procedure is responsible for updating the livepreview via GeckoFX control.
    ''' </summary>
    Private Sub GeckoUpdateView(Optional ByVal _textmodified As Boolean = True)
        Dim _text As String = ""
        Dim firebug As String 'console
        path = ""
        If (MainFrm.Editor() IsNot Nothing AndAlso _
            (DirectCast(MainFrm.Editor().Parent, DocumentDockableForm).TextModifiedForLivePreview Or _textmodified)) Then
            _text = MainFrm.Editor().Text
            path = DirectCast(MainFrm.Editor().Parent, DocumentDockableForm).Path
            DirectCast(MainFrm.Editor().Parent, DocumentDockableForm).TextModifiedForLivePreview = False
        ElseIf (MainFrm.OldForm IsNot Nothing AndAlso _
            (MainFrm.OldForm.TextModifiedForLivePreview Or _textmodified)) Then
            _text = DirectCast(MainFrm.OldForm.Controls(0), ScintillaNET.Scintilla).Text
            path = MainFrm.OldForm.Path
            MainFrm.OldForm.TextModifiedForLivePreview = False
        Else
            Exit Sub
        End If
        If _text = "" Then Exit Sub
        If path <> "" Then
            path = path.Replace("\", "/")
            If path.EndsWith("/") Then
                path = path.Remove(path.Length - 1)
            End If
            Do Until path.EndsWith("/")
                path = path.Remove(path.Length - 1)
            Loop
            path = "file://" & path
        End If
        ' Here the base tag goes in at the index of "<head>", in front of that tag, and only when
        ' a lowercase "<head>" is present.
        If _text.Contains("<head>") Then
            Dim pos As Integer = _text.IndexOf("<head>")
            _text = _text.Insert(pos, vbCrLf & "<base href=""" & path & """ />" & vbCrLf)
        End If
        ' Loads firebug-lite.js from the application folder, using forward slashes; with
        ' UseFirebug set it is appended as a second html block after the text.
        firebug = "<html><head>" & vbCrLf & _
        "<script type=""text/javascript"" src=""file://" & Application.StartupPath.Replace("\", "/") & "/firebug-lite.js""></script></head></html>"
        If UseFirebug Then _text = _text.Insert(_text.Length, vbCrLf & firebug)
        ' Each update overwrites the same temp file, named once per form in Load, and Gecko
        ' navigates to it.
        IO.File.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Temp & "\" & DocumentName & ".html", _text)
        Gecko.Navigate(My.Computer.FileSystem.SpecialDirectories.Temp & "\" & DocumentName & ".html")
    End Sub
    ''' <summary>
    ''' This event is being used to focus again the main editor.
    ''' </summary>
    Private Sub GetFocusBack_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetFocusBack.Tick
        ' The fallback casts OldForm's first control to Scintilla; any exception from that is
        ' ignored.
        If MainFrm.Editor() IsNot Nothing Then
            MainFrm.Editor().Focus()
        Else
            Try
                If MainFrm.OldForm IsNot Nothing Then
                    DirectCast(MainFrm.OldForm.Controls(0), ScintillaNET.Scintilla).Focus()
                End If
            Catch : End Try
        End If
        ' Stopping in the tick handler makes the timer fire once each time it is enabled.
        GetFocusBack.Stop()
        SiteTitleLabel.Text = My.Resources.LivePreview_SiteTitle
        If ActiveEngine = EngineLoad.Engine.GeckoFX Then
            SiteTitleLabel.Text &= Gecko.DocumentTitle
        Else
            SiteTitleLabel.Text &= PreviewBrowser.DocumentTitle
        End If
    End Sub

    Private Sub EngineSelectorDropDownButton_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles EngineSelectorDropDownButton.DropDownItemClicked
        ' The engine is chosen by the clicked item's text, and any other item counts as a Gecko
        ' request; choosing Trident also turns off UseFirebug.
        If (e.ClickedItem.Text = "Trident (Internet Explorer)") Then
            UseFirebug = False
            Me.Text = "LivePreview"
            ActiveEngine = EngineLoad.Engine.Trident
            UpdateView()
            EngineSelectorDropDownButton.Text = "Engine: Trident (Internet Explorer)"
        Else
            If MainFrm.GeckoInstalled Then
                ActiveEngine = EngineLoad.Engine.GeckoFX
                UpdateView()
                EngineSelectorDropDownButton.Text = "Engine: Gecko (Firefox)"
            Else
                ' Without Gecko, the user is asked to download it; Cancel leaves the engine and
                ' label as they were.
                If MessageBox.Show(My.Resources.LivePreview_EngineSelectorDropDownButton_Text, My.Resources.LivePreview_EngineSelectorDropDownButton_Caption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                    'Download Gecko
                    Dim D As New EngineLoad
                    ' The dialog is modal, so Download is only called after it closes.
                    D.ShowDialog()
                    D.Download(EngineLoad.Engine.GeckoFX)
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub
    Private Sub Gecko_DocumentCompleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gecko.DocumentCompleted
        SiteTitleLabel.Text = My.Resources.LivePreview_SiteTitle
        If ActiveEngine = EngineLoad.Engine.GeckoFX Then SiteTitleLabel.Text &= Gecko.DocumentTitle Else SiteTitleLabel.Text &= PreviewBrowser.DocumentTitle
    End Sub
#End Region
End Class
