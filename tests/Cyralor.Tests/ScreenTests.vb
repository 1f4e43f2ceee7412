Imports System.Reflection
Imports Cyralor

Public Class ScreenTests
    Private Shared Function ContrastResult(fore As Color, back As Color) As String
        Using frm As New ContrastAnalyzer
            frm.PreviewLabel.ForeColor = fore
            frm.PreviewLabel.BackColor = back
            frm.Show()
            Return frm.ResultLabel.Text
        End Using
    End Function

    <Fact>
    Public Sub ContrastIsEnsuredFromFourAndAHalfToOne()
        Assert.Equal("21.00:1  " & Cyralor.My.Resources.ContrastAnalyzer_CheckColor_Ensured, ContrastResult(Color.Black, Color.White))
        Assert.Equal("4.48:1  " & Cyralor.My.Resources.ContrastAnalyzer_CheckColor_NotEnsured, ContrastResult(Color.FromArgb(119, 119, 119), Color.White))
    End Sub

    <Fact>
    Public Sub ValidatorListsUnclosedAndUnopenedTagsWithTheirLines()
        Dim page As String = HTMLValidator.Check("<html>" & vbCrLf & "<body><div><p>text" & vbCrLf & "<br></div>" & vbCrLf & "</span></body></html>")
        Assert.Contains("Line 2: &lt;p&gt; is opened and not closed.", page)
        Assert.Contains("Line 4: &lt;/span&gt; is closed and was not opened.", page)
        Assert.Equal(2, page.Split({"<li>"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("No unclosed or unopened tags found.", HTMLValidator.Check("<html><body><p>a<br/><img src=""x""></p><!-- <div> --></body></html>"))
    End Sub

    <Fact>
    Public Sub ConsoleRunsTheTypedCommandAndShowsItsOutput()
        Dim frm As MainFrm = TestHost.Main()
        frm.ConsoleMenuItem.PerformClick()
        Dim con As Cyralor.Console = Cyralor.My.MyProject.Forms.Console
        con.InputTextBox.Text = "echo from-the-shell"
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(con.InputTextBox, {New KeyEventArgs(Keys.Enter)})
        TestHost.WaitFor(Function() con.OutputTextBox.Text.Contains(vbNewLine & "from-the-shell"))
        Assert.StartsWith(Cyralor.My.Resources.Console_Load_BassOn, con.OutputTextBox.Text)
        Assert.Contains("> echo from-the-shell" & vbNewLine & "from-the-shell", con.OutputTextBox.Text)
        con.Close()
        ' Opened again, the output box still fills the window above the input line.
        frm.ConsoleMenuItem.PerformClick()
        con = Cyralor.My.MyProject.Forms.Console
        TestHost.WaitFor(Function() False, 0.5)
        Assert.Equal(con.ClientSize.Height - con.InputTextBox.Height, con.OutputTextBox.Height)
        con.Close()
    End Sub

    <Fact>
    Public Sub ShareOfAnEmptyTextSendsNothingAndSaysSo()
        Dim shown As String = Nothing
        TestHost.WhenShown("MessageBoxForm", Sub(f)
                                                 shown = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                                 f.Close()
                                             End Sub)
        Share.SendViaPasteBin("", "title")
        Assert.Equal(Cyralor.My.Resources.Share_EmptySelection_Text, shown)
    End Sub
End Class
