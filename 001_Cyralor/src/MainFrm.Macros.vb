' Loads the keyboard macros stored in macros.ini under DataPath and decodes the window messages
' recorded for each one. It also builds a menu entry per macro under MacroMenuItem, each with
' delete, run and run-several-times subitems. Each macro entry's Tag holds its Macro, and the
' subitem handlers find it through the clicked item's Parent, so the menu tree is what links a
' click to a macro. Running a macro several times goes through the shared ActiveMacro field, which
' must be set before the count prompt fires.
Imports AdvancedLib
Imports AdvancedLib.UI
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.IO
Imports System.Web.HttpUtility
Imports System.Windows.Forms.DockStyle
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class MainFrm
    Inherits Form

    Public Function LoadMacrosFromINI() As List(Of Macro)
        Dim list_of_macros As String = INI_Abrufen("Macros", "Names", "", Path.Combine(DataPath, "macros.ini")) 'Lade alle Keyboard Macros aus dem Macro ini
        Dim loaded_macros As New List(Of Macro)
        'Überprüfen, ob die Liste leer ist
        If Not list_of_macros = "" Then
            'Aufteilung nach Semikola
            Dim macro_names As String() = list_of_macros.Split(";")
            ' The loop stops one element short of the split array, so the Names value is expected
            ' to end with a semicolon: "A;B;" splits into "A", "B" and an empty last part, and
            ' only A and B are loaded.
            For i As Integer = 0 To macro_names.Length - 2
                Dim current_macro As New Macro(New List(Of Message), macro_names(i))
                Dim encoded_macro As String = INI_Abrufen(macro_names(i), "keys", "", Path.Combine(DataPath, "macros.ini")) 'Laden des Macros (Macroname)
                'Decodiere macro von Base64 in An Array
                Dim stream As New System.IO.MemoryStream(Convert.FromBase64String(encoded_macro))
                Dim read As New System.IO.BinaryReader(stream)
                ' Each record is 12 bytes, read as three Int32 values in the order Msg, LParam,
                ' WParam, so a 24-byte blob yields two messages; reading ends once the position
                ' reaches the stream length.
                Do Until (stream.Position >= stream.Length)
                    Dim msg As New Message
                    msg.Msg = read.ReadInt32
                    msg.LParam = read.ReadInt32
                    msg.WParam = read.ReadInt32
                    current_macro.KeyMessages.Add(msg)
                Loop
                stream.Dispose()
                'Laden der Hotkeys
                Dim hotkeys As String = INI_Abrufen(macro_names(i), "hotkeys", "false;false;false;0", Path.Combine(DataPath, "macros.ini")) 'Lade den Key Code der Hotkeys
                'Add to lists and menus
                loaded_macros.Add(current_macro)
                'Menüitem erstellen
                Dim macro_menu_item As New MenuItem(current_macro.Name)
                ' Entries are appended in the order the names appear in the ini, so the menu order
                ' matches the Names list.
                MacroMenuItem.MenuItems.Add(macro_menu_item)
                'Event
                AddHandler macro_menu_item.Click, AddressOf MacroMenuItemClicked
                'Submenu
                'Macro löschen
                Dim delete_macro_menu_item As New MenuItem(My.Resources.MainFrm_LoadMacrosFromINI_DeleteMacro)
                macro_menu_item.MenuItems.Add(delete_macro_menu_item)
                'Event
                AddHandler delete_macro_menu_item.Click, AddressOf DeleteMacroMenuItemClicked
                'Menüpunkt erstellen
                'Macro ausführen
                Dim run_macro_menu_item As New MenuItem(My.Resources.MainFrm_LoadMacrosFromINI_RunMacro)
                macro_menu_item.MenuItems.Add(run_macro_menu_item)
                'Event
                AddHandler run_macro_menu_item.Click, AddressOf MacroMenuItemClicked
                'Macro x mal ausführen
                Dim run_macro_multiple_times_menu_item As New MenuItem(My.Resources.MainFrm_LoadMacrosFromINI_RunMacroMulti)
                'Event
                AddHandler run_macro_multiple_times_menu_item.Click, AddressOf RunMacroMultiTimesMenuItemClicked
                'Add to Menüs
                macro_menu_item.MenuItems.Add(run_macro_multiple_times_menu_item)
                ' The subitem handlers read this Tag back through their Parent to learn which
                ' macro was clicked, so every subitem must stay directly under this entry.
                macro_menu_item.Tag = current_macro
            Next
        End If
        Return loaded_macros
    End Function


    Private Sub RunMacroMultiTimesMenuItemClicked(sender As Object, e As EventArgs)
        ' ActiveMacro is set before PerformClick because the count handler it triggers plays
        ' whatever ActiveMacro holds at that moment.
        ActiveMacro = DirectCast(DirectCast(sender, MenuItem).Parent, MenuItem).Tag
        RunMacroMultiTimesMenuItem.PerformClick()
    End Sub
    Private Sub RunMacroMultiTimesMenuItem_Click(sender As Object, e As EventArgs) Handles RunMacroMultiTimesMenuItem.Click
        Dim times As Integer
        ' A cancelled prompt gives "", which, like any answer that is not a whole number, plays nothing.
        If Not Integer.TryParse(AdvancedInputBox.Show(My.Resources.MainFrm_RunMacroMultiTimes_Message, My.Resources.MainFrm_RunMacroMultiTimes_Title, Icon, "1"), times) Then Exit Sub
        ' The parsed count goes to the player unchanged, including zero or negative values.
        MacroPlayer.PlayMacroMultipleTimes(ActiveMacro, times)
    End Sub
    Public Sub MacroMenuItemClicked(sender As Object, e As EventArgs)
        ActiveMacro = DirectCast(DirectCast(sender, MenuItem).Parent, MenuItem).Tag
        ' MacroIsPlaying is true only for the duration of the PlayMacro call made here.
        MacroIsPlaying = True
        MacroPlayer.PlayMacro(ActiveMacro)
        MacroIsPlaying = False

    End Sub
    Public Sub DeleteMacroMenuItemClicked(sender As Object, e As EventArgs)
        Dim parent As MenuItem = DirectCast(sender, MenuItem).Parent
        Dim macromenuitem As MenuItem = DirectCast(parent.Parent, MenuItem)
        ' Removes the macro from the in-memory Macros list and drops its entry from the menu; this
        ' method writes nothing back to macros.ini.
        Macros.Remove(parent.Tag)
        macromenuitem.MenuItems.Remove(parent)
    End Sub

    'Delegates
    Private Delegate Sub ReloadBackupsDelegate()
    Public Delegate Sub _CheckLinks()
    Public Delegate Sub _InitializeGecko()
    Private Delegate Sub _LoadLastData()

End Class
