' A color-choosing dialog that keeps red, green and blue sliders, their numeric boxes, a grayscale
' slider pair, a hex text box and a preview panel in step. Every channel change ends in SetColor,
' which repaints the panel, mirrors equal channels into the grayscale controls and rewrites the
' hex text. Clicking or left-dragging over the picture box samples colors from a bitmap loaded
' from resources. OK copies the panel color into SelectedColor and closes with DialogResult.OK.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Math

Public Class Colorpicker
    ''' <summary>
    ''' Cleared while GrayscaleUpDown pushes its value into the Grayscale slider, so
    ''' Grayscale_Scroll skips writing back to the up-down during that update.
    ''' </summary>
    Dim ChangeValue As Boolean = True
    ''' <summary>
    ''' Mouse coordinates in the picture box are used directly as pixel coordinates in this bitmap.
    ''' </summary>
    Dim bit As New Bitmap(My.Resources.colorbar)
    Public Property SelectedColor As Color

    Private Declare Function CreateDC Lib "gdi32.dll" _
  Alias "CreateDC" _
  (ByVal lpszDriver As String, _
   ByVal lpszDevice As String, _
   ByVal lpszOutput As String, _
   ByVal lpInitData As IntPtr) As IntPtr


    Private Declare Function DeleteDC Lib "gdi32.dll" Alias "DeleteDC" _
(ByVal hdc As IntPtr) As Boolean


    Private Declare Function GetPixel Lib "gdi32.dll" Alias "GetPixel" _
   (ByVal hdc As IntPtr, _
    ByVal nXPos As Integer, _
    ByVal nYPos As Integer) As Integer

    Public Function GetPixelColor(ByVal x As Integer, ByVal y As Integer) As Color

        ' The device context covers the whole display and is released straight after the single
        ' read.
        Dim hdc As IntPtr = CreateDC("Display", Nothing, Nothing, IntPtr.Zero)
        Dim pixel As Integer = GetPixel(hdc, x, y)
        Call DeleteDC(hdc)

        ' GetPixel packs red in the low byte, so 0x00336699 gives R=0x99, G=0x66, B=0x33.
        GetPixelColor = _
            Color.FromArgb(pixel And &HFF, _
                           (pixel And &HFF00) >> 8, _
                           (pixel And &HFF0000) >> 16)

    End Function

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        SelectedColor = ColorPanel.BackColor
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Slider and numeric box each set the other; assigning an unchanged value raises no further
    ''' ValueChanged, so the exchange stops after one round.
    ''' </summary>
    Private Sub R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R.ValueChanged
        RNumericUpDown.Value = R.Value
        Call SetColor()
    End Sub
    Private Sub G_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles G.ValueChanged
        GNumericUpDown.Value = G.Value
        Call SetColor()
    End Sub
    Private Sub B_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B.ValueChanged
        BNumericUpDown.Value = B.Value
        Call SetColor()
    End Sub
    Private Sub RNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RNumericUpDown.ValueChanged
        R.Value = RNumericUpDown.Value
        Call SetColor()
    End Sub
    Private Sub GNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GNumericUpDown.ValueChanged
        G.Value = GNumericUpDown.Value
        Call SetColor()
    End Sub
    Private Sub BNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BNumericUpDown.ValueChanged
        B.Value = BNumericUpDown.Value
        Call SetColor()
    End Sub
    Public Sub SetColor()
        ColorPanel.BackColor = System.Drawing.Color.FromArgb(255, R.Value, G.Value, B.Value)

        ' Grayscale controls follow only when all three channels are equal.
        If R.Value.Equals(G.Value) AndAlso R.Value.Equals(B.Value) Then
            Grayscale.Value = R.Value
            Me.GrayscaleUpDown.Value = R.Value
        End If

        If Not HexTextBox.Focused Then
            ' With alpha fixed at 255, Hex yields eight digits such as FF3366CC; removing the
            ' first two leaves 3366CC. Skipping a focused box keeps the user's typing from being
            ' overwritten.
            HexTextBox.Text = Hex(ColorPanel.BackColor.ToArgb).Remove(0, 2)
        End If
    End Sub
    Private Sub HexTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HexTextBox.TextChanged
        Dim redValue, greenValue, blueValue As Integer
        HexTextBox.Text = HexTextBox.Text.ToUpper
        ' Reassigning Text moves the caret, so it is put back at the end for continued typing.
        HexTextBox.SelectionStart = HexTextBox.Text.Length

        ' Mid past the end returns an empty string, so partial input such as "3F" gives red 63,
        ' green 0, blue 0.
        redValue = Val("&H" + Mid(HexTextBox.Text, 1, 2))
        greenValue = Val("&H" + Mid(HexTextBox.Text, 3, 2))
        blueValue = Val("&H" + Mid(HexTextBox.Text, 5, 2))

        R.Value = redValue
        G.Value = greenValue
        B.Value = blueValue
    End Sub


    Sub New(ByVal OldColor As Color)
        InitializeComponent()

        ' Matches the main form's TopMost so the dialog is not hidden behind it.
        Me.TopMost = MainFrm.TopMost

        ' These assignments raise the channel handlers, which run SetColor and fill the panel and
        ' hex box.
        R.Value = OldColor.R
        G.Value = OldColor.G
        B.Value = OldColor.B

    End Sub

    Private Sub Colorpicker_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub GrayscaleUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrayscaleUpDown.ValueChanged
        ChangeValue = False
        Grayscale.Value = GrayscaleUpDown.Value
        ChangeValue = True

        R.Value = GrayscaleUpDown.Value
        G.Value = GrayscaleUpDown.Value
        B.Value = GrayscaleUpDown.Value
    End Sub

    Private Sub Grayscale_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grayscale.Scroll
        If ChangeValue = True Then
            GrayscaleUpDown.Value = Grayscale.Value
        End If

        R.Value = Grayscale.Value
        G.Value = Grayscale.Value
        B.Value = Grayscale.Value
    End Sub


    Private Sub ColorsPictureBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ColorsPictureBox.MouseDown

        Dim pixelcolor As Color = bit.GetPixel(e.X, e.Y)

        R.Value = pixelcolor.R
        G.Value = pixelcolor.G
        B.Value = pixelcolor.B

    End Sub

    Private Sub ColorsPictureBox_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ColorsPictureBox.MouseMove
        ' Sampling while dragging happens only with the left button held and the pointer inside
        ' the bitmap's bounds.
        If e.Button = Windows.Forms.MouseButtons.Left _
        AndAlso e.X > 0 _
        AndAlso e.X < bit.Width _
        AndAlso e.Y > 0 _
        AndAlso e.Y < bit.Height Then

            Dim pixelcolor As Color = bit.GetPixel(e.X, e.Y)

            R.Value = pixelcolor.R
            G.Value = pixelcolor.G
            B.Value = pixelcolor.B
        End If

    End Sub

End Class
