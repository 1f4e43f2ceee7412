Imports Cyralor

Public Class DocumentTests
    <Fact>
    Public Sub Probe()
        Dim frm As MainFrm = TestHost.Main()
        frm.NewFileButton.PerformClick()
        TestHost.WaitFor(Function() False, 1)
        System.Console.Error.WriteLine("AC1 " & (frm.DockPanel.ActiveContent Is Nothing) & " AD " & (frm.DockPanel.ActiveDocument Is Nothing))
        DirectCast(frm.DockPanel.ActiveDocument, DocumentDockableForm).Editor.Focus()
        TestHost.WaitFor(Function() False, 1)
        System.Console.Error.WriteLine("AC2 " & (frm.DockPanel.ActiveContent Is Nothing) & " AD " & (frm.DockPanel.ActiveDocument Is Nothing))
        frm.NonClientToolStrip.Focus()
        TestHost.WaitFor(Function() False, 1)
        System.Console.Error.WriteLine("AC3 " & (frm.DockPanel.ActiveContent Is Nothing) & " AD " & (frm.DockPanel.ActiveDocument Is Nothing))
    End Sub
End Class
