' Dialog that names and saves the active recorder's macro. Save updates MainFrm's macro list, INI
' file and menu, then closes. Cancel or Escape closes without saving.
Partial Public Class SaveMacro

  Public Sub New()
    InitializeComponent()
    AddHandler Save.Click, AddressOf Save_Click
  End Sub

  ''' <summary>
  ''' Names the recorded macro, keeps it in macros.ini and lists the saved macros anew in the macro menu.
  ''' </summary>
  Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    MacroRecorder.ActiveRecorder.RecordedMacro.Name = MacroName.Text
    MainFrm.Macros.Add(MacroRecorder.ActiveRecorder.RecordedMacro)
    MainFrm.SaveMacrosInINI()
    ' Removes every menu item after MacrosSplitItem; for example, with the split at index 4 and 7
    ' items, indices 5 and 6 go until only 5 items remain, before the list is reloaded.
    While MainFrm.MacroMenuItem.MenuItems.Count > MainFrm.MacrosSplitItem.Index + 1
      MainFrm.MacroMenuItem.MenuItems.RemoveAt(MainFrm.MacrosSplitItem.Index + 1)
    End While
    MainFrm.Macros = MainFrm.LoadMacrosFromINI()
    Me.Close()
  End Sub

  Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
    Me.Close()
    Dispose()
  End Sub

  Private Sub SaveMacro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    If e.KeyCode = Keys.Escape Then
      Me.Close()
    End If
  End Sub

End Class
