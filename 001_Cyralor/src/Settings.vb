' A settings dialog. On load it lists each lexer from MainFrm.Lexers with a check mark showing
' whether its file type looks registered, and it fills five option check boxes through INI_Abrufen
' from the file at MainFrm.INI_Pfad. Save passes the same five keys under section "Programm" back
' through INI_Speichern and closes the form. Other buttons register or deregister each listed
' lexer's extensions and add or remove an Explorer context-menu entry for all files.
' MainFrm.Lexers and MainFrm.INI_Pfad must be set before the form opens.
Imports AdvancedLib

Public Class Settings

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' If any write throws, the form stays open and an error box is shown. Keys written before
        ' the failure keep their new values.
        Try
            INI_Speichern("Programm", "ContinueSession", ContinueSessionCheckBox.Checked, MainFrm.INI_Pfad)
            INI_Speichern("Programm", "TaskbarFunctions", UseWin7FeaturesCheckBox.Checked, MainFrm.INI_Pfad)
            INI_Speichern("Programm", "BetaCheck", BetaCheckCheckBox.Checked, MainFrm.INI_Pfad)

            INI_Speichern("Programm", "ForceEnglish", ForceEnglishCheckBox.Checked, MainFrm.INI_Pfad)
            INI_Speichern("Programm", "Transparency", Transparency.Checked, MainFrm.INI_Pfad)

            Me.Close()
        Catch
            MsgBox(My.Resources.Settings_SaveButton_Error_Text, MsgBoxStyle.Exclamation, My.Resources.MainFrm_ThereWasAnError_Caption)
        End Try
    End Sub

    Private Sub IntegrateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntegrateButton.Click
        ' "*" targets every file type. Explorer puts the clicked file's path in place of %1, which
        ' is quoted here so paths with spaces arrive as one argument.
        If RegistryFunctions.AddToExplorerContextMenu("*", My.Resources.Settings_OpenInCyraLor, Application.StartupPath & "\Cyralor.exe ""%1""") Then
            MessageBox.Show(My.Resources.Settings_AddIntegration_Success, My.Resources.Settings_SaveButton_Success_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(My.Resources.Settings_AddIntegration_NoSuccess, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub RemoveIntegrationButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveIntegrationButton.Click
        ' The entry is found by the same resource label used when adding it. If that label changed
        ' between add and remove, the entry would not be found.
        If RegistryFunctions.RemoveFromExplorerContextMenu("*", My.Resources.Settings_OpenInCyraLor) Then
            MessageBox.Show(My.Resources.Settings_RemoveIntegration_Success, My.Resources.Settings_SaveButton_Success_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(My.Resources.Settings_RemoveIntegration_NoSuccess, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub Settings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        For Each lex As Lexer In MainFrm.Lexers
            Try
                Dim itm As New ListViewItem
                itm.Text = lex.Name

                ' Only the first space-separated token of the first extension is checked. For
                ' example, ".cs .csx" gives ".cs". An empty Extensions list throws, and the Catch
                ' below then skips that lexer, so it never appears in the list.
                Dim klasse_a As String = lex.Extensions(0).Split(" "c)(0)
                Dim klasse As String = lex.Name & " " & My.Resources.Settings_File


                Dim dateiendung As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey(klasse_a) 'open the extension key
                ' The file-type class name is the lexer name plus the localized Settings_File
                ' text. It must match the name used by Registerfile further down, or the check
                ' mark will not reflect the registration.
                Dim subkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey(klasse & "\shell\open\command") 'open a subkey
                ' A lexer is shown as registered only when both the extension key and the class's
                ' open command exist.
                If dateiendung IsNot Nothing AndAlso subkey IsNot Nothing Then
                    itm.Checked = True
                Else
                    itm.Checked = False
                End If

                LanguagesListview.Items.Add(itm)
            Catch ex As Exception

            End Try

        Next

        ' The value is still read from the INI when the box is disabled, so a saved True carries
        ' over unchanged.
        UseWin7FeaturesCheckBox.Enabled = MainFrm.IsWin7

        UseWin7FeaturesCheckBox.Checked = INI_Abrufen("Programm", "TaskbarFunctions", False, MainFrm.INI_Pfad)
        ' ContinueSession and Transparency default to True when missing. The other three options
        ' default to False.
        ContinueSessionCheckBox.Checked = INI_Abrufen("Programm", "ContinueSession", True, MainFrm.INI_Pfad)
        BetaCheckCheckBox.Checked = INI_Abrufen("Programm", "BetaCheck", False, MainFrm.INI_Pfad)

        ForceEnglishCheckBox.Checked = INI_Abrufen("Programm", "ForceEnglish", False, MainFrm.INI_Pfad)
        Transparency.Checked = INI_Abrufen("Programm", "Transparency", True, MainFrm.INI_Pfad)
    End Sub

    Private Sub AdvancedLabel11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ContinueSessionCheckBox.Focus()
        ContinueSessionCheckBox.Checked = True
    End Sub

    Private Sub SaveExtensionRegistrationsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveExtensionRegistrationsButton.Click


        Try
            Dim success As Boolean = True
            For Each itm As ListViewItem In LanguagesListview.Items
                Dim lex As New Lexer
                ' List items are matched to lexers by display name, and the first lexer with that
                ' name wins.
                For Each lexerin As Lexer In MainFrm.Lexers
                    If lexerin.Name = itm.Text Then
                        lex = lexerin
                        Exit For
                    End If
                Next

                If lex IsNot Nothing Then
                    For Each itm2 As String In lex.Extensions
                        ' Every extension of the lexer is registered or deregistered, not just the
                        ' first one checked at load.
                        If itm.Checked Then
                            ' A single failed registration makes the whole save report NoSuccess.
                            ' DeRegisterfile results are ignored, so unchecking never causes a
                            ' failure message.
                            If Not RegistryFunctions.Registerfile(itm2, lex.Name & " " & My.Resources.Settings_File, Application.StartupPath & "\Cyralor.exe", Application.StartupPath & "\Cyralor.exe") Then success = False
                        Else
                            Call RegistryFunctions.DeRegisterfile(itm2, lex.Name & " " & My.Resources.Settings_File, Application.StartupPath & "\Cyralor.exe", Application.StartupPath & "\Cyralor.exe")
                        End If
                    Next
                End If
            Next
            If success = False Then
                MsgBox(My.Resources.Settings_SaveButton_NoSuccess_Text, MsgBoxStyle.Exclamation, My.Resources.MainFrm_ThereWasAnError_Caption)
            Else
                MsgBox(My.Resources.Settings_SaveButton_Success_Text, MsgBoxStyle.Information, My.Resources.Settings_SaveButton_Success_Caption)
            End If
        Catch ex As Exception
            MsgBox(My.Resources.Settings_SaveButton_Error_Text, MsgBoxStyle.Exclamation, My.Resources.MainFrm_ThereWasAnError_Caption)
        End Try
    End Sub

    Private Sub ForceEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only shows a notice that a restart is needed. Nothing is saved here.
        MessageBox.Show(My.Resources.Settings_NeedToRestart_Text, My.Resources.Settings_NeedToRestart_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
