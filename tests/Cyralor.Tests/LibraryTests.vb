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
        ' A message too long for one line is wrapped, and its end is shown too.
        Dim message As String = String.Join(" ", Enumerable.Repeat("a message that needs more than one line", 4)) & " END"
        Dim shown As String = Nothing
        TestHost.WhenShown("AdvancedInputBoxInternal", Sub(f)
                                                            shown = f.Controls.Find("AdvancedLabel1", True)(0).Text
                                                            DirectCast(f.Controls.Find("Cancel_Button", True)(0), Button).PerformClick()
                                                        End Sub)
        AdvancedLib.UI.AdvancedInputBox.Show(message, "Save", Nothing)
        Assert.Contains(vbNewLine, shown.TrimEnd())
        Assert.Equal(message, shown.Replace(vbNewLine, ""))
    End Sub

    <Fact>
    Public Sub PdfIsReadWithoutKeepingTheFileLocked()
        Dim file As String = IO.Path.Combine(NewFolder(), "a.pdf")
        Dim body As String = "%PDF-1.4" & vbCrLf & "1 0 obj" & vbCrLf & "<< /Type /Catalog >>" & vbCrLf & "endobj" & vbCrLf
        IO.File.WriteAllText(file, body & "xref" & vbCrLf & "0 2" & vbCrLf & "trailer" & vbCrLf & "<< /Root 1 0 R >>" & vbCrLf & "startxref" & vbCrLf & body.Length & vbCrLf & "%%EOF" & vbCrLf)
        Using pdf As New AdvancedLib.PDF
            pdf.Open(file)
            IO.File.AppendAllText(file, "% written while the reader is still in use")
        End Using
    End Sub

    <Fact>
    Public Sub EmbeddedProgressBarFillsItsCell()
        ' As the FTP client's queue adds its progress bars: column 4 of the new row, docked Fill.
        Dim form As New Form With {.Size = New Size(600, 300)}
        Dim list As New AdvancedLib.UI.AdvancedListView With {.View = View.Details, .Dock = DockStyle.Fill}
        For Each title As String In {"Name", "Path", "Size", "Type", "Progress"}
            list.Columns.Add(title, 100)
        Next
        form.Controls.Add(list)
        form.Show()
        list.Items.Add(New ListViewItem({"a.txt", "/", "1kb", "Upload"}))
        Dim bar As New ProgressBar
        list.AddEmbeddedControl(bar, 4, 0, DockStyle.Fill)
        list.Refresh()
        Dim row As Rectangle = list.Items(0).GetBounds(ItemBoundsPortion.Entire)
        TestHost.WaitFor(Function() bar.Top >= row.Top, 2)
        Assert.Equal(New Rectangle(row.Left + 400, row.Top, 100, row.Height), bar.Bounds)
        form.Close()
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
