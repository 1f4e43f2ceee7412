Imports AdvancedLib.IO
Imports AdvancedBugtracker

Public Class LibraryTests
    Private Shared Function NewFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "cyralor-test-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub IniWritesAndReadsBackIgnoringCase()
        Dim file As String = IO.Path.Combine(NewFolder(), "settings.ini")
        Assert.True(INI.INI_Speichern("macros", "names", "A;B;", file))
        Assert.True(INI.INI_Speichern("Programm", "SizeX", "640", file))
        Assert.True(INI.INI_Speichern("MACROS", "Names", "A;B;C;", file))
        Assert.Equal("A;B;C;", INI.INI_Abrufen("Macros", "NAMES", "", file))
        Assert.Equal("640", INI.INI_Abrufen("programm", "sizex", "500", file))
        Assert.Equal("500", INI.INI_Abrufen("Programm", "SizeY", "500", file))
        Assert.Equal("x", INI.INI_Abrufen("Missing", "Key", "x", IO.Path.Combine(NewFolder(), "none.ini")))
    End Sub

    <Fact>
    Public Sub InputBoxReturnsTypedTextAndEmptyOnCancel()
        For Each button As String In {"OK_Button", "Cancel_Button"}
            Dim timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                           If f.GetType().Name = "AdvancedInputBoxInternal" Then
                                               timer.Stop()
                                               f.Controls.Find("TextBox1", True)(0).Text = "typed text"
                                               DirectCast(f.Controls.Find(button, True)(0), Button).PerformClick()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            Dim result As String = AdvancedLib.UI.AdvancedInputBox.Show("Name of the macro", "Save", Nothing, "default")
            Assert.Equal(If(button = "OK_Button", "typed text", ""), result)
        Next
    End Sub

    <Fact>
    Public Sub OfflineIOListsFilesAndFoldersAndFailsQuietly()
        Dim folder As String = NewFolder()
        IO.File.WriteAllText(IO.Path.Combine(folder, "index.html"), "<html></html>")
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "css"))
        Dim files = OfflineIO.GetFiles(folder)
        Assert.Equal({"index.html"}, files.Select(Function(f) f.Name).ToArray())
        Assert.Equal(AdvancedFile.StatusTypes.local, files(0).Status)
        Assert.Equal({"css"}, OfflineIO.GetDirectories(folder).Select(Function(d) d.Name).ToArray())
        Dim missing As String = IO.Path.Combine(folder, "missing")
        Assert.Empty(OfflineIO.GetFiles(missing))
        Assert.Null(OfflineIO.GetDirectories(missing))
    End Sub
End Class
