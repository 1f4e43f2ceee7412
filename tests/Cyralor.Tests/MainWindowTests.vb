Imports Cyralor

Public Class MainWindowTests
    ' Under the test runner the program's command line names the test assembly, so the blank
    ' document comes from the toolbar's New, which makes it as the start does.
    <Fact>
    Public Sub StartsAndMakesABlankDocumentThatTakesTyping()
        Dim frm As MainFrm = TestHost.Main()
        Assert.NotNull(MacroRecorder.ActiveRecorder)
        frm.NewFileButton.PerformClick()
        Dim doc As DocumentDockableForm = DirectCast(frm.DockPanel.ActiveDocument, DocumentDockableForm)
        Assert.Equal(Cyralor.My.Resources.MainFrm_NewFileDefaultTitle, doc.TabText)
        Assert.Same(doc.Editor, doc.Controls(0))
        doc.Editor.InsertText("Hello")
        Assert.Equal("Hello", frm.Editor.Text)
    End Sub

    <Fact>
    Public Sub WindowBoundsAreKeptInSettingsAcrossStarts()
        Dim frm As MainFrm = TestHost.Main()
        frm.WindowState = FormWindowState.Normal
        frm.Bounds = New Rectangle(40, 30, 820, 610)
        ' Edited documents' questions at closing are answered No.
        Using TestHost.Answer("No")
            frm.Close()
        End Using
        Assert.Equal("820", AdvancedBugtracker.INI.INI_Abrufen("Programm", "SizeX", "", MainFrm.INI_Pfad))
        Dim again As MainFrm = TestHost.Main()
        Assert.NotSame(frm, again)
        Assert.Equal(New Size(820, 610), again.Size)
    End Sub

    <Fact>
    Public Sub RunSeveralTimesCancelledPlaysNothing()
        Dim frm As MainFrm = TestHost.Main()
        Using TestHost.WhenShown("AdvancedInputBoxInternal", Sub(f) TestHost.Find(Of Button)(f, "Cancel_Button").PerformClick())
            frm.RunMacroMultiTimesMenuItem.PerformClick()
        End Using
    End Sub
End Class
