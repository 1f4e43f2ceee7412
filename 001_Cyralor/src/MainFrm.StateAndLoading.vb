' Handles the main editor window's shared state, its startup sequence and several menu and window
' events. Loading reads settings from the INI file into shared fields and menu check marks,
' reloads backups when the last run did not record a clean close, loads plugins and clears the
' Temp folder. Editor, AktuelleForm and AktuellerTab find the active document, and the status bar,
' context menu and wrap toggle work through them. The toolbar colour follows window activation and
' depends on the Windows version and the Aero state.
Imports System.Resources
Imports WeifenLuo.WinFormsUI.Docking
Imports AdvancedBugtracker
Imports System.IO
Imports Microsoft.CSharp
Imports System.CodeDom.Compiler
Imports Cyralor.TSB
Imports AdvancedLib
Imports System.Net

Partial Public Class MainFrm
    Inherits System.Windows.Forms.Form

    Private WithEvents VistaMenu1 As wyDay.Controls.VistaMenu
    Public WithEvents MainContextMenu As System.Windows.Forms.ContextMenu
    Public WithEvents FileMenuItem As System.Windows.Forms.MenuItem

    Public Shared Version As String = Application.ProductVersion
    'Globale variablen
    Public Shared ProgrammExit As Boolean = False 'Speichert, ob das Programm geschlossen wird, als sich der User im Ausgangsbildschirm befand.
    ''' <summary>
    ''' The data path is the per-user application data path with its last seven characters cut off,
    ''' and settings.ini sits directly inside it.
    ''' </summary>
    Public Shared DataPath As String = Application.UserAppDataPath.Remove(Application.UserAppDataPath.Length - 7)
    Public Shared INI_Pfad As String = Path.Combine(DataPath, "settings.ini") 'Pfad zur .ini

    ''' <summary>
    ''' Editor falls back to the first control of this form when no document tab is active.
    ''' </summary>
    Public Shared OldForm As DocumentDockableForm = Nothing


    Public Shared KeywordLists As New List(Of List(Of String))

    Public Shared _Activated As Boolean = False
    Public Shared GeckoInstalled As Boolean = False

    Public Property Lexers As List(Of Lexer)

    Friend Property TabToSelect As AdvancedDockableForm

    Public Sub DockPanel_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles DockPanel.DragDrop, NonClientToolStrip.DragDrop
        ' Passing True lets the data convert to a file list; drops that are not files give Nothing
        ' and are ignored.
        Dim Files As String() = e.Data.GetData(DataFormats.FileDrop, True)

        If Files IsNot Nothing Then
            ' Each dropped file opens in its own new document tab, in drop order.
            For i = 0 To Files.Length - 1
                Dim f As New DocumentDockableForm(DockPanel)
                f.OpenFile(Files(i))
            Next
        End If
    End Sub


    Private Sub LinebreakMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LinebreakMenuItem.Click
        'Zeilenumbruch umschalten
        If Linewrap = True Then
            LinebreakMenuItem.Checked = False
            Linewrap = False
        Else
            LinebreakMenuItem.Checked = True
            Linewrap = True
        End If
        For Each cont As IDockContent In DockPanel.Documents
            ' Each entry in DockPanel.Documents is cast to DocumentDockableForm, and documents
            ' without an editor are skipped; the preview editor always gets the same mode as the
            ' main editor.
            If DirectCast(cont, DocumentDockableForm).Editor IsNot Nothing Then
                If Linewrap = False Then
                    DirectCast(cont, DocumentDockableForm).Editor.LineWrapping.Mode = ScintillaNET.LineWrappingMode.None
                    DirectCast(cont, DocumentDockableForm).PreviewEditor.LineWrapping.Mode = ScintillaNET.LineWrappingMode.None
                Else
                    DirectCast(cont, DocumentDockableForm).Editor.LineWrapping.Mode = ScintillaNET.LineWrappingMode.Word
                    DirectCast(cont, DocumentDockableForm).PreviewEditor.LineWrapping.Mode = ScintillaNET.LineWrappingMode.Word
                End If
            End If
        Next
    End Sub

    Private Sub HTMLValidatorMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HTMLValidatorMenuItem.Click
        ' The first click docks the validator at the bottom, and later clicks while it is visible
        ' only reload its browser.
        If HTMLValidator.Visible = False Then
            HTMLValidator.Show(DockPanel, DockState.DockBottom)
        Else
            HTMLValidator.WebBrowser1.Refresh()
        End If
    End Sub

    Private Sub MainContextMenu_Popup(sender As Object, e As EventArgs) Handles MainContextMenu.Popup
        ' When no editor is found, the menu item keeps whatever enabled state it had before.
        If Editor() IsNot Nothing Then
            If Editor.ConfigurationManager.Language = "html" Then
                HTMLValidatorMenuItem.Enabled = True
            Else
                HTMLValidatorMenuItem.Enabled = False
            End If
        End If
    End Sub

    Private Sub MainFrm_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' TabToSelect is used once: it is cleared after activation so that later activations do
        ' not pull that tab forward again.
        If TabToSelect IsNot Nothing Then
            TabToSelect.Activate()
            TabToSelect = Nothing
        End If

        ' Or does not short-circuit, so Glass.IsAeroEnabled is read even when IsWin7 is False.
        ' With glass on, a fixed light grey is used in place of the caption colours.
        If Not IsWin7() Or Not Glass.IsAeroEnabled Then
            NonClientToolStrip.BackColor = Color.FromKnownColor(KnownColor.GradientActiveCaption)
        Else
            NonClientToolStrip.BackColor = Color.FromArgb(238, 238, 238)
        End If
    End Sub

    Private Sub MainFrm_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        If Not IsWin7() Or Not Glass.IsAeroEnabled Then
            NonClientToolStrip.BackColor = Color.FromKnownColor(KnownColor.GradientInactiveCaption)
        Else
            NonClientToolStrip.BackColor = Color.FromArgb(238, 238, 238)
        End If
    End Sub

    Private Sub MainFrm_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        ' On gaining focus the toolbar takes the inactive caption colour, just as it does in
        ' Deactivate.
        If Not IsWin7() Or Not Glass.IsAeroEnabled Then
            NonClientToolStrip.BackColor = Color.FromKnownColor(KnownColor.GradientInactiveCaption)

        Else
            NonClientToolStrip.BackColor = Color.FromArgb(238, 238, 238)
        End If
    End Sub

    Private Sub ConsoleMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConsoleMenuItem.Click
        Console.Show(DockPanel, DockState.DockBottom)
    End Sub

    Function IsWin7() As Boolean
        ' Both parts must hold: version 6.1 gives True and 6.0 gives False.
        If Environment.OSVersion.Version.Major >= 6 And Environment.OSVersion.Version.Minor >= 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Function Editor() As ScintillaNET.Scintilla
        ' With no active document, AktuelleForm is Nothing and reading .Editor throws, which falls
        ' through to OldForm. If OldForm is Nothing or its first control cannot be converted to
        ' Scintilla, the result is Nothing.
        Try
            Return AktuelleForm.Editor
        Catch
            Try
                Return OldForm.Controls(0)
            Catch ex As Exception
                Return Nothing
            End Try
        End Try
    End Function
    Public ReadOnly Property AktuellerTab As Form
        Get
            ' Under Mono the dock panel does not follow the focus (its ActiveContent stays Nothing),
            ' so the active document stands in.
            Dim content As IDockContent = If(DockPanel.ActiveContent, DockPanel.ActiveDocument)
            If content IsNot Nothing Then
                Return content
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property AktuelleForm As DocumentDockableForm
        Get
            Dim i As Integer
            ' i is 1 only when the active content is a document tab. Tool windows such as the
            ' console give Nothing. As in AktuellerTab, the active document stands in under Mono.
            Dim content As IDockContent = If(DockPanel.ActiveContent, DockPanel.ActiveDocument)
            If content IsNot Nothing AndAlso TypeOf (content) Is DocumentDockableForm Then
                i = 1
            Else : i = 0
            End If


            If i <> 0 Then
                Return content
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Spaces always pass, and any other character must occur in AllowedChars. For example, "a b"
    ''' against "ab" gives True, "a-b" gives False, and empty text gives True.
    ''' </summary>
    Public Shared Function ValidateString(ByVal Text As String, ByVal AllowedChars As String) As Boolean
        For CounT = 0 To Text.Length - 1
            If Not Text.Chars(CounT) = Chr(32) Then
                If Not AllowedChars.Contains(Text.Chars(CounT)) Then Return False
            End If
        Next
        Return True
    End Function

    Public Sub RefreshStatusbar(ByVal _editor As ScintillaNET.Scintilla)
        LinesStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_Lines & " " & _editor.Lines.Count
        CharactersStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_Chars & " " & _editor.TextLength
        ' Line and column are shown counting from 1. With the caret at position 15 on a line that
        ' starts at 10, the column is 15 - 10 + 1 = 6.
        CurrentLineStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_CurrentLine & " " & (_editor.Lines.Current.Number + 1).ToString
        CurrentColumnStatusLabel.Text = My.Resources.MainFrm_RefreshStatusbar_CurrentColumn & " " & (_editor.CurrentPos - _editor.Lines.Current.StartPosition + 1).ToString
        RefreshUnRedo(_editor)
    End Sub

    Public Sub RefreshUnRedo(ByVal _editor As ScintillaNET.Scintilla)
        UndoButton.Enabled = _editor.UndoRedo.CanUndo
        RedoButton.Enabled = _editor.UndoRedo.CanRedo
    End Sub

    Private Sub Loading()
        ' A fresh recorder replaces any earlier one on every load.
        MacroRecorder.ActiveRecorder = New MacroRecorder

        ' The INI string is converted implicitly to the Boolean Checked value, so the stored text
        ' must be "True" or "False".
        IntelliSenseMenuItem.Checked = INI_Abrufen("IntelliSense", "Active", "false", INI_Pfad)
        Hexcode = INI_Abrufen("Farbe", "Hex", "#FFFFFF", INI_Pfad)
        RGB2 = INI_Abrufen("Farbe", "Rgb", "255, 255, 255", INI_Pfad)
        If Linewrap = True Then
            LinebreakMenuItem.Checked = True
        Else
            LinebreakMenuItem.Checked = False
        End If
        CheckForIllegalCrossThreadCalls = False
        hex2.Text = Hexcode + " kopieren"
        HexColorEnter.Text = Hexcode
        RGB.Text = RGB2 + " kopieren"

        Macros = LoadMacrosFromINI()
        ' The flag is read before it is overwritten: a "False" left by the previous run triggers
        ' the backup reload. Writing first would make every start reload backups.
        If INI_Abrufen("Programm", "SuccessClosed", "True", INI_Pfad) = "False" Then
            ReloadBackups()
        End If
        ' From here on, the file says the session has not closed cleanly until something writes
        ' the flag again.
        INI_Speichern("Programm", "SuccessClosed", "False", INI_Pfad)

        PluginContainer.LoadPlugins()

        ' Only files directly inside Temp are deleted, so the non-recursive Directory.Delete
        ' succeeds only when Temp has no subfolders.
        If Directory.Exists(Path.Combine(DataPath, "Temp")) Then

            For Each foundFile As String In Directory.GetFiles(Path.Combine(DataPath, "Temp"))
                File.Delete(foundFile)
            Next
            Directory.Delete(Path.Combine(DataPath, "Temp"))
        End If

        UpdateController.releaseFilter.checkForBeta = INI_Abrufen("Programm", "BetaCheck", "False", INI_Pfad)
        DockPanel.Refresh()

        ' Version 6 and above gets the NCARenderer. Older systems get the XP renderer along with
        ' the active caption colour.
        If Environment.OSVersion.Version.Major >= 6 AndAlso Environment.OSVersion.Version.Minor >= 0 Then
            NonClientToolStrip.Renderer = New NCARenderer
        Else
            NonClientToolStrip.BackColor = Color.FromKnownColor(KnownColor.GradientActiveCaption)
            NonClientToolStrip.Renderer = New NCARendererForXP
        End If

        UpdateController.releaseFilter.checkForBeta = CBool(INI.INI_Abrufen("Programm", "BetaCheck", "False", INI_Pfad))

        ' The stored LineWrap value replaces whatever Linewrap held at the earlier check, and the
        ' menu check mark is synced to it again.
        Linewrap = CBool(INI_Abrufen("Programm", "LineWrap", "False", INI_Pfad))
        LinebreakMenuItem.Checked = Linewrap


        Whitespace = CBool(INI_Abrufen("Programm", "Whitespace", "False", INI_Pfad))
        ShowWhitespaceMenuItem.Checked = Whitespace
    End Sub
End Class
