Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports Cyralor

''' <summary>
''' The two built plugins, loaded by the main window's PluginContainer from the plugins folder beside
''' the running exe (the test runner's), with a native dll and a library whose base class is missing
''' next to them; each test unloads them again.
''' </summary>
Public Class PluginTests
    Implements IDisposable

    Private Shared Function Load() As MainFrm
        Dim frm As MainFrm = TestHost.Main()
        Dim folder As String = Path.Combine(Application.StartupPath, "plugins")
        Dim built As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "001_Cyralor", "src", "bin", "Release", "plugins")
        Dim files As New List(Of String) From {Path.Combine(folder, "native.dll"), MissingDependency(folder)}
        File.WriteAllText(files(0), "MZ, no .NET assembly")
        For Each dll As String In Directory.GetFiles(built, "*.dll")
            files.Add(Path.Combine(folder, Path.GetFileName(dll)))
            File.Copy(dll, files.Last(), True)
        Next
        frm.PluginContainer.LoadPlugins()
        files.ForEach(AddressOf File.Delete)
        Return frm
    End Function

    ''' <summary> Saves a library into the folder whose one class derives from a class of a library that is not there. </summary>
    Private Shared Function MissingDependency(folder As String) As String
        Dim name As String = "needsbase-" & Guid.NewGuid().ToString("N") & ".dll"
        Dim base As Type = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("MissingBase"), AssemblyBuilderAccess.Save).DefineDynamicModule("MissingBase").DefineType("MissingBase.Base", TypeAttributes.Public).CreateType()
        Dim asm As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("NeedsBase"), AssemblyBuilderAccess.Save, folder)
        asm.DefineDynamicModule("NeedsBase", name).DefineType("NeedsBase.Derived", TypeAttributes.Public, base).CreateType()
        asm.Save(name)
        Return Path.Combine(folder, name)
    End Function

    ''' <summary> Saves a plugin into the folder whose MetaInformation throws. </summary>
    Private Shared Function PluginWithoutInformation(folder As String) As String
        Dim name As String = "noinfo-" & Guid.NewGuid().ToString("N") & ".dll"
        Dim asm As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("NoInfo"), AssemblyBuilderAccess.Save, folder)
        Dim plugin As TypeBuilder = asm.DefineDynamicModule("NoInfo", name).DefineType("NoInfo.Plugin", TypeAttributes.Public, GetType(Object), {GetType([Interface].IPlugin)})
        For Each member As MethodInfo In GetType([Interface].IPlugin).GetMethods()
            Dim body As MethodBuilder = plugin.DefineMethod(member.Name, MethodAttributes.Public Or MethodAttributes.Virtual Or MethodAttributes.Final Or MethodAttributes.HideBySig Or MethodAttributes.NewSlot, member.ReturnType, Type.EmptyTypes)
            If member.ReturnType Is GetType(Void) Then body.GetILGenerator().Emit(OpCodes.Ret) Else body.GetILGenerator().ThrowException(GetType(InvalidOperationException))
            plugin.DefineMethodOverride(body, member)
        Next
        plugin.CreateType()
        asm.Save(name)
        Return Path.Combine(folder, name)
    End Function

    Private Shared Function Entry(frm As MainFrm, name As String) As PlgMenuItem
        Return frm.ExtensionsMenuItem.MenuItems.OfType(Of PlgMenuItem).Single(Function(m) m.Text = name)
    End Function

    Private Shared Function Explorer(frm As MainFrm) As Form
        Entry(frm, "File explorer").PerformClick()
        Return frm.DockPanel.Contents.OfType(Of Form).Last(Function(f) f.GetType().Assembly.GetName().Name = "FileExplorer")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim frm As MainFrm = TestHost.Main()
        frm.PluginContainer.Close()
        frm.PluginContainer.LoadedPlugins.Clear()
        For Each item As PlgMenuItem In frm.ExtensionsMenuItem.MenuItems.OfType(Of PlgMenuItem).ToList()
            frm.ExtensionsMenuItem.MenuItems.Remove(item)
        Next
        ' CodeCompressor's separator and copy of its entry in the editor's context menu.
        frm.Editor_Contextmenu.MenuItems.RemoveAt(frm.Editor_Contextmenu.MenuItems.Count - 1)
        frm.Editor_Contextmenu.MenuItems.RemoveAt(frm.Editor_Contextmenu.MenuItems.Count - 1)
    End Sub

    <Fact>
    Public Sub EachPluginDllGetsAnExtensionsEntryThatRunsIt()
        Dim frm As MainFrm = Load()
        Assert.Equal({"Compress code", "File explorer"}, frm.ExtensionsMenuItem.MenuItems.OfType(Of PlgMenuItem).Select(Function(m) m.Text).OrderBy(Function(t) t))
        ' Started added the compressor's two commands under its entry.
        Assert.Equal(2, Entry(frm, "Compress code").MenuItems.Count)
        Dim panel As Form = Explorer(frm)
        Assert.Equal(WeifenLuo.WinFormsUI.Docking.DockState.DockLeft, DirectCast(panel, WeifenLuo.WinFormsUI.Docking.DockContent).DockState)
        frm.PluginContainer.Close()
        Assert.True(panel.IsDisposed)
    End Sub

    <Fact>
    Public Sub FileExplorerOpensAListedFileInANewDocument()
        Dim frm As MainFrm = Load()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cyralor-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "a.txt"), "hello")
        Dim tree As TreeView = TestHost.Find(Of TreeView)(Explorer(frm), "TreeView1")
        Dim node As TreeNode = tree.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "/")
        For Each part As String In folder.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries).Concat({"a.txt"})
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = part)
        Next
        tree.SelectedNode = node
        tree.GetType().GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, {New KeyEventArgs(Keys.Enter)})
        Dim doc As DocumentDockableForm = frm.DockPanel.Documents.OfType(Of DocumentDockableForm).Single(Function(d) d.Path = Path.Combine(folder, "a.txt"))
        Assert.Equal("hello", doc.Editor.Text)
        doc.Close()
    End Sub

    <Fact>
    Public Sub CodeCompressorRewritesTheActiveDocument()
        Dim frm As MainFrm = Load()
        frm.NewFileButton.PerformClick()
        Dim doc As DocumentDockableForm = DirectCast(frm.DockPanel.ActiveDocument, DocumentDockableForm)
        Dim commands As Menu.MenuItemCollection = Entry(frm, "Compress code").MenuItems
        doc.Editor.Text = "<html>" & vbCrLf & "  <!-- note -->" & vbCrLf & "  <body>" & vbLf & "    <p>Hi</p>" & vbLf & "  </body>" & vbLf & "</html>"
        commands(0).PerformClick()
        Assert.Equal("<html><body><p>Hi</p></body></html>", doc.Editor.Text)
        doc.Editor.Text = "// greet" & vbLf & "var url = ""http://x.org/a"";  /* sum */" & vbLf & "function f ( a , b ) {" & vbLf & "    return a + b;" & vbLf & "}"
        commands(1).PerformClick()
        Assert.Equal("var url=""http://x.org/a"";function f(a,b){return a+b;}", doc.Editor.Text)
        doc.Editor.Text = "x = 1; // say ""hi""" & vbLf & "var s = 'a /* b */ c';"
        commands(1).PerformClick()
        Assert.Equal("x=1;var s='a /* b */ c';", doc.Editor.Text)
        doc.Editor.Text = "var q = ""say \""hi""; // note" & vbLf & "var r = 'it\'s'; /* a // b */ var u = 2; // and/or" & vbLf & "y = 3;"
        commands(1).PerformClick()
        Assert.Equal("var q=""say \""hi"";var r='it\'s';var u=2;y=3;", doc.Editor.Text)
        TestHost.WhenShown("MessageBoxForm", Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "No").PerformClick())
        doc.Close()
    End Sub

    <Fact>
    Public Sub ExtensionManagerShowsAndMarksTheSelectedPlugin()
        Dim frm As MainFrm = TestHost.Main()
        ' Loaded first, a plugin whose information cannot be read gets no list item.
        Dim noInfo As String = PluginWithoutInformation(Path.Combine(Application.StartupPath, "plugins"))
        frm.PluginContainer.LoadPlugins()
        File.Delete(noInfo)
        Load()
        Dim manager As New ExtensionManager
        Using TestHost.Answer("OK")
            manager.Show()
        End Using
        Dim items As ListViewItem() = manager.ExtensionsListView.Items.Cast(Of ListViewItem).ToArray()
        Assert.Equal({"Compress code", "File explorer"}, items.Select(Function(i) i.Text).OrderBy(Function(t) t))
        For Each item As ListViewItem In items
            item.Selected = True
            Assert.Equal("Name: " & item.Text, manager.NameLabel.Text)
            item.Selected = False
        Next
        items.Single(Function(i) i.Text = "File explorer").Selected = True
        Using yes As Timer = TestHost.Answer("Yes"), ok As Timer = TestHost.Answer("OK")
            manager.RemoveButton.PerformClick()
        End Using
        Assert.EndsWith("FileExplorer.dll", frm.ExtensionToDelete.Single())
        frm.ExtensionToDelete.Clear()
        manager.Close()
    End Sub

    <Fact>
    Public Sub UseInterfaceCallsAPluginsMembersByName()
        Dim frm As MainFrm = Load()
        Dim asm As Assembly = frm.PluginContainer.LoadedPlugins.Single(Function(p) p.Extension.MetaInformation.Name = "Compress code").Extension.GetType().Assembly
        Assert.True([Interface].useInterface.CallSub(asm, "Main", "CodeCompressor.CompressionPlugin"))
        Assert.Equal("Compress code", DirectCast([Interface].useInterface.CallFunction(asm, "get_MetaInformation", "CodeCompressor.CompressionPlugin"), [Interface].Copyright).Name)
        Assert.False([Interface].useInterface.CallSub(asm, "Main", "CodeCompressor.Missing"))
        Assert.Null([Interface].useInterface.CallFunction(asm, "Missing", "CodeCompressor.CompressionPlugin"))
    End Sub
End Class
