Public Class ContrastAnalyzer
    Private Sub TextColorButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextColorButton.Click
        ColorDialog1.Color = PreviewLabel.ForeColor
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then PreviewLabel.ForeColor = ColorDialog1.Color
        CheckColor()
    End Sub

    Private Sub BackgroundColorButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackgroundColorButton.Click
        ColorDialog1.Color = PreviewLabel.BackColor
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then PreviewLabel.BackColor = ColorDialog1.Color
        CheckColor()
    End Sub

    ''' <summary>
    ''' WCAG contrast ratio of the preview's colours, (lighter + 0.05) / (darker + 0.05) of their
    ''' relative luminances, from 1:1 to 21:1. Readability is ensured from 4.5:1 on.
    ''' </summary>
    Private Sub CheckColor() Handles MyBase.Load
        Dim l1 As Double = Luminance(PreviewLabel.ForeColor), l2 As Double = Luminance(PreviewLabel.BackColor)
        Dim ratio As Double = (Math.Max(l1, l2) + 0.05) / (Math.Min(l1, l2) + 0.05)
        ResultLabel.Text = ratio.ToString("0.00") & ":1  " & If(ratio >= 4.5, My.Resources.ContrastAnalyzer_CheckColor_Ensured, My.Resources.ContrastAnalyzer_CheckColor_NotEnsured)
    End Sub

    Private Function Luminance(ByVal c As Color) As Double
        Dim linear = Function(v As Double) If(v / 255 <= 0.03928, v / 255 / 12.92, ((v / 255 + 0.055) / 1.055) ^ 2.4)
        Return 0.2126 * linear(c.R) + 0.7152 * linear(c.G) + 0.0722 * linear(c.B)
    End Function
End Class
