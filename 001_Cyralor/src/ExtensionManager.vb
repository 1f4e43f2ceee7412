' Shows the plugins loaded in MainFrm.PluginContainer and lets the user view their metadata, mark
' one for removal or install a new DLL. Each list item carries its Plugin in Tag, which the
' selection and remove handlers cast back to reach the metadata or path. Removal only appends the
' plugin path to MainFrm.ExtensionToDelete and shows a notice. Installing copies the chosen file
' into the plugins folder under the startup path.
Imports System.Windows.Forms
Imports System.IO
Imports [Interface]

Public Class ExtensionManager

#Region " Properties "

#End Region

#Region " Methods "

#End Region

    Private Sub ErweiterungenManager_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub ErweiterungenManager_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Each list item keeps its plugin in Tag, where the selection handlers look it up again;
        ' a plugin whose information cannot be read gets no item.
        For Each plugin As Plugin In MainFrm.PluginContainer.LoadedPlugins
            Try
                ExtensionsListView.Items.Add(plugin.Extension.MetaInformation.Name).Tag = plugin
            Catch
                ' FileInfo.Name drops the directory, so only the DLL file name appears in the
                ' warning.
                MessageBox.Show(
                    String.Format(My.Resources.ExtensionManager_Load_Pluginerror_Text, New FileInfo(plugin.Path).Name),
                    My.Resources.ExtensionManager_Load_Pluginerror_Caption, MessageBoxButtons.OK,
                    MessageBoxIcon.Exclamation)
            End Try

        Next

    End Sub

    Private Sub RemoveButton_Click(sender As System.Object, e As System.EventArgs) Handles RemoveButton.Click
        If ExtensionsListView.SelectedItems.Count > 0 Then
            ' The question quotes NameLabel.Text, which holds "Name: " plus the name set by the
            ' last selection change rather than a value read here.
            If MessageBox.Show(
                String.Format(My.Resources.ExtensionManager_RemoveButton_Ask_Text, NameLabel.Text),
                My.Resources.ExtensionManager_RemoveButton_Ask_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) =
               DialogResult.Yes Then
                ' Only the first selected item's path is recorded, and the plugin stays in the
                ' list.
                MainFrm.ExtensionToDelete.Add(DirectCast(ExtensionsListView.SelectedItems(0).Tag, Plugin).Path)
                MessageBox.Show(
                    My.Resources.ExtensionManager_RemoveButton_Info_Text, My.Resources.ExtensionManager_RemoveButton_Info_Caption,
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub InstallButton_Click(sender As System.Object, e As System.EventArgs) Handles InstallButton.Click
        With New OpenFileDialog
            .Filter = "*.dll|*.dll"
            If .ShowDialog = DialogResult.OK Then
                Try
                    Dim fileinfo As New FileInfo(.FileName)
                    ' File.Copy does not overwrite, so an existing DLL of the same name or a
                    ' missing plugins folder throws and ends in the error message below.
                    File.Copy(.FileName, Path.Combine(Application.StartupPath, "plugins\") & fileinfo.Name)
                    MessageBox.Show(My.Resources.ExtensionManager_InstallButton_Info_Text, My.Resources.ExtensionManager_InstallButton_Info_Caption,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show(My.Resources.ExtensionManager_InstallButton_Error_Text, My.Resources.ExtensionManager_InstallButton_Error_Caption,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        End With




    End Sub

    Private Sub ExtensionsListView_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ExtensionsListView.SelectedIndexChanged
        ' The event also fires when the selection is cleared. Returning here keeps
        ' SelectedItems(0) from failing and leaves the previous plugin's details on screen.
        If ExtensionsListView.SelectedIndices.Count = 0 Then
            Return
        End If
        Dim mi As Copyright = DirectCast(ExtensionsListView.SelectedItems(0).Tag, Plugin).Extension.MetaInformation
        NameLabel.Text = "Name: " & mi.Name
        VersionLabel.Text = "Version: " & mi.Version
        AutorLabel.Text = "Autor: " & mi.Creator
        DescriptionTextBox.Text = mi.Description
    End Sub

    Public Sub New()
        InitializeComponent()

        ' TopMost is copied once, so later changes to the main form's setting do not reach an open
        ' manager.
        TopMost = MainFrm.TopMost
    End Sub
End Class
