Imports [Interface]
Imports System.IO
Imports System.Windows.Forms
Public Class PluginContainer
    ''' <summary>
    ''' The list order defines the indexes stored in each PlgMenuItem.number.
    ''' </summary>
    Public LoadedPlugins As New List(Of Plugin)
    Friend Shared MainFrmValue As MainFrm
    Public Sub LoadPlugins()
        If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\plugins\") = False Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\plugins\")
        End If
        For Each item As String In My.Computer.FileSystem.GetFiles(Application.StartupPath & "\plugins\", FileIO.SearchOption.SearchAllSubDirectories)
            ' EndsWith here is case-sensitive, so a file ending in ".PLG" or ".DLL" is skipped.
            If item.EndsWith(".plg") Or item.EndsWith(".dll") Then

            Else
                Continue For
            End If
            Dim pasm As Reflection.Assembly = Nothing
            If item.EndsWith(".plg") Then
                Dim compiler As New Microsoft.VisualBasic.VBCodeProvider()


                Dim params As New System.CodeDom.Compiler.CompilerParameters()

                ' Every assembly loaded from a file so far is referenced, so plugin source can use
                ' the host's types such as IPlugin; one made in memory (an earlier .plg) has none.
                For Each asm As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies
                    If Not asm.IsDynamic AndAlso asm.Location <> "" Then params.ReferencedAssemblies.Add(asm.Location)
                Next

                params.GenerateExecutable = False
                params.GenerateInMemory = True
                ' Reads with the system default encoding unless the file starts with a byte order
                ' mark.
                Dim sr As New StreamReader(item, System.Text.Encoding.Default, True)
                Dim compres As System.CodeDom.Compiler.CompilerResults = compiler.CompileAssemblyFromSource(params, sr.ReadToEnd())
                sr.Dispose()

                ' Errors also holds warnings; only a real error stops the plugin loading, and
                ' then each entry shows its own message box.
                If compres.Errors.HasErrors Then
                    For Each _err As System.CodeDom.Compiler.CompilerError In compres.Errors
                        MsgBox("Ein Fehler im Plugin trat auf:" & vbNewLine & "Zeilennummer " & _err.Line & ", Fehlernummer: " & _err.ErrorNumber & "," & " '" & _err.ErrorText & ";" & Environment.NewLine & Environment.NewLine)
                    Next
                Else
                    pasm = compres.CompiledAssembly
                End If
            ElseIf item.EndsWith(".dll") Then
                Try
                    pasm = Reflection.Assembly.LoadFile(item)
                    ' A library that cannot be loaded, or whose types cannot (a missing
                    ' dependency), is skipped like a dll that is no .NET assembly.
                    pasm.GetTypes()
                Catch ex As Exception
                    pasm = Nothing
                End Try
            End If
            ' pasm stays Nothing after compile errors or a failed load, so such a file adds no
            ' plugins.
            If Not pasm Is Nothing Then

                ' Every type in the assembly is tried. A type that cannot be created or is not an
                ' IPlugin throws, and the empty Catch skips it, so helper classes in a plugin are
                ' ignored.
                For Each pluginType As Type In pasm.GetTypes()
                    Try
                        Dim pluginInstance As IPlugin = DirectCast(pasm.CreateInstance(pluginType.FullName, True), IPlugin)
                        Dim PluginToAdd As New Plugin
                        PluginToAdd.Extension = pluginInstance
                        PluginToAdd.Path = item
                        PluginToAdd.Type = True
                        LoadedPlugins.Add(PluginToAdd)
                        Dim itm As New PlgMenuItem
                        ' The index is taken right after Add, so it is the position of PluginToAdd
                        ' in LoadedPlugins.
                        itm.number = LoadedPlugins.Count - 1
                        itm.PlugIn = pluginInstance
                        itm.Text = itm.PlugIn.MetaInformation.Name
                        MainFrm.ExtensionsMenuItem.MenuItems.Add(itm)
                        AddHandler itm.Click, AddressOf PluginItemClick
                        ' Started runs only after the plugin's menu item exists, so a plugin can
                        ' attach sub-items to it during Started.
                        itm.PlugIn.Started()
                    Catch ex As Exception

                    End Try
                Next

            End If


        Next
    End Sub

    Public Shared Sub AddItemToExtensionContextMenuItem(ByVal _item As MenuItem, PluginClass As IPlugin)
        ' The plugin is found by reference identity with the calling instance. An instance that is
        ' not in LoadedPlugins makes the call do nothing.
        Dim pluginIndex As Integer = -1
        For Each item As Plugin In MainFrm.PluginContainer.LoadedPlugins
            If item.Extension Is PluginClass Then
                pluginIndex = MainFrm.PluginContainer.LoadedPlugins.IndexOf(item)
                Exit For
            End If
        Next
        If pluginIndex = -1 Then Exit Sub

        ' The item is added under the PlgMenuItem whose number equals the plugin's index. Other
        ' kinds of menu items in the Extensions menu are passed over.
        For Each MenuEintrag As MenuItem In MainFrm.ExtensionsMenuItem.MenuItems
            If TypeOf MenuEintrag Is PlgMenuItem Then
                If DirectCast(MenuEintrag, PlgMenuItem).number = pluginIndex Then
                    MenuEintrag.MenuItems.Add(_item)
                End If
            End If
        Next
    End Sub

    Public Shared Sub addControl(ByVal cont As Control)
        MainFrm.Controls.Add(cont)
    End Sub

    Public Shared Sub AddItemToEditorContextMenu(ByVal _item As MenuItem)
        MainFrm.Editor_Contextmenu.MenuItems.Add(_item)
    End Sub

    Public Shared Sub AddItemToMainContextMenu(ByVal _item As MenuItem)
        MainFrm.MainContextMenu.MenuItems.Add(_item)
    End Sub

    Public Shared Sub AddItemToExtrasContextMenu(ByVal _item As MenuItem)
        MainFrm.ExtrasMenuItem.MenuItems.Add(_item)
    End Sub

    Public Shared Sub AddItemToViewContextMenu(ByVal _item As MenuItem)
        MainFrm.ViewMenuItem.MenuItems.Add(_item)
    End Sub

    Public Shared Sub AddItemToFileContextMenu(ByVal _item As MenuItem)
        MainFrm.FileMenuItem.MenuItems.Add(_item)
    End Sub

    Public Shared Sub AddButtonToToolStrip(ByVal _item As ToolStripButton)
        MainFrm.NonClientToolStrip.Items.Add(_item)
    End Sub

    Public Shared Sub AddButtonToToolStrip(ByVal _item As ToolStripLabel)
        MainFrm.NonClientToolStrip.Items.Add(_item)
    End Sub

    Public Shared Sub AddButtonToToolStrip(ByVal _item As ToolStripDropDownButton)
        MainFrm.NonClientToolStrip.Items.Add(_item)
    End Sub

    Public Shared Sub AddComboBoxToToolStrip(ByVal _item As ToolStripComboBox)
        MainFrm.NonClientToolStrip.Items.Add(_item)
    End Sub

    Public Shared Sub AddSeperatorToToolStrip()
        Dim newseperator As New ToolStripSeparator()
        MainFrm.NonClientToolStrip.Items.Add(newseperator)
    End Sub

    ''' <summary>
    ''' Gives plugins the main form's current document tab.
    ''' </summary>
    Public Shared ReadOnly Property PluginActiveTab As DocumentDockableForm
        Get
            Return MainFrm.AktuelleForm
        End Get
    End Property

    Sub PluginItemClick(ByVal sender As Object, ByVal e As EventArgs)
        DirectCast(sender, PlgMenuItem).PlugIn.Main()
    End Sub
    Public Shared ReadOnly Property MainFrm As MainFrm
        Get
            Return MainFrmValue
        End Get
    End Property

    ''' <summary>
    ''' Docks the form on the right unless the caller passes another state.
    ''' </summary>
    Public Shared Sub AddTab(ByVal Form As AdvancedDockableForm, Optional ByVal State As WeifenLuo.WinFormsUI.Docking.DockState = WeifenLuo.WinFormsUI.Docking.DockState.DockRight)
        Form.Show(MainFrm.DockPanel, State)
    End Sub
    ''' <summary>
    ''' Plugins are told in load order. An exception from one Closing call stops the loop, and the
    ''' later plugins are not called.
    ''' </summary>
    Public Sub Close()
        For cp As Integer = 0 To LoadedPlugins.Count - 1
            LoadedPlugins(cp).Extension.Closing()
        Next
    End Sub
End Class
