' Hosts the file explorer as a plugin. Main creates the explorer form, sets its title and docks it
' on the left through PluginContainer, and Closing disposes that form. Captions and metadata text
' are chosen by the current UI culture.
Imports [Interface]
Imports Cyralor
Public Class FileExplorerPlugin
    Implements IPlugin

    Dim mainForm As MainFrm

    Public Sub Closing() Implements [Interface].IPlugin.Closing
        ' If the host calls Closing before Main, mainForm is still Nothing and Dispose is skipped.
        If Not mainForm Is Nothing Then mainForm.Dispose()
    End Sub

    Public Sub Main() Implements [Interface].IPlugin.Main
        mainForm = New MainFrm
        mainForm.Text = Translate("File explorer", "Datei Explorer")
        PluginContainer.AddTab(mainForm, WeifenLuo.WinFormsUI.Docking.DockState.DockLeft)
    End Sub

    Function Translate(ByVal English As String, ByVal German As String) As String
        ' A culture name such as "de-DE" lowercases to "de-de" and starts with "de", so German is
        ' returned, while "en-US" gives English.
        If Threading.Thread.CurrentThread.CurrentUICulture.ToString.ToLower.StartsWith("de") Then Return German Else Return English
    End Function

    Public ReadOnly Property MetaInformation() As [Interface].Copyright Implements [Interface].IPlugin.MetaInformation
        Get
            Return New Copyright With {.Name = Translate("File explorer", "Datei Explorer"), _
                                       .Version = "0.1.0.0", _
                                       .Creator = "J.Smith", _
                                       .Description = Translate("This extension allows you to explore your files in CyraLor.", "Diese Erweiterung ermöglicht es Ihnen in CyraLor ihre Dateien zu durchsuchen.")}
        End Get
    End Property

    Public Sub Started() Implements [Interface].IPlugin.Started

    End Sub
End Class
