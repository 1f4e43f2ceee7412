Namespace UI
Public Class AdvancedInputBox
    ''' <summary>
    ''' Shows the AdvancedInputBox modally and returns the Output
    ''' </summary>
    ''' <param name="message">The Message displayed above the text field</param>
    ''' <param name="title">The title shown in the upper bar of the Msgbox</param>
    ''' <param name="icon">The form icon</param>
    ''' <param name="defaultanswer">The default content of the text field</param>
    ''' <returns>The entered text, or an empty string when the dialog is cancelled</returns>
    Public Shared Function Show(message As String, title As String, icon As System.Drawing.Icon, Optional defaultanswer As String = "") As String
        Dim am As New AdvancedInputBoxInternal(message, title, icon, defaultanswer)
        am.ShowDialog()
        ' Output stays Nothing unless OK was clicked, so cancelling and confirming an empty box
        ' both return "".
        Return If(am.Output, "")
    End Function
End Class
Friend Class AdvancedInputBoxInternal
#Region "Controls"
    Public Property Output As String
    Public Property Title As String
    Public Property Message As String
    Public Property DefaultAnswer As String
#End Region
#Region "Methods"
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Output = TextBox1.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub AdvancedInputBoxInternal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Title
        TextBox1.Text = DefaultAnswer
    End Sub
#End Region
    ''' <summary>
    ''' Wraps the message by measuring ever longer substrings in Segoe UI 8.25 and breaking once one
    ''' exceeds Width-40 pixels. Breaks fall at characters, not at words.
    ''' </summary>
    Public Sub New(message As String, title_ As String, icon As System.Drawing.Icon, Optional defaultanswer_ As String = "")
        InitializeComponent()
        Me.Icon = icon
        Title = title_
        DefaultAnswer = defaultanswer_
        TextBox1.Text = DefaultAnswer
        Dim b As Integer = 0
        Dim messageLines As New List(Of String)
        For a As Integer = 0 To message.Length - 1
            Dim siz As SizeF = CreateGraphics().MeasureString(message.Substring(b, a - b), New System.Drawing.Font("Segoe UI", 8.25!))
            If siz.Width > Width - 40 Then
                messageLines.Add(message.Substring(b, a - b))
                b = a
            End If

        Next
        ' The rest after the last break (or a message that never exceeds the width) is the last line.
        If b < message.Length Then messageLines.Add(message.Substring(b))
        message = ""
        For Each s In messageLines
            message &= s & vbNewLine
        Next
        AdvancedLabel1.Text = message
        Dim messageSize As SizeF = CreateGraphics().MeasureString(message, New System.Drawing.Font("Segoe UI", 8.25!))
        ' The text box moves down and the form grows by the measured height minus 13. A height of
        ' 39 moves them 26 pixels.
        TextBox1.Location = New System.Drawing.Point(TextBox1.Location.X, TextBox1.Location.Y + CInt(messageSize.Height) - 13)
        Me.Size = New System.Drawing.Size(Width, Height + CInt(messageSize.Height) - 13)
    End Sub


    Private Sub AdvancedInputBoxInternal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Focus is set in Shown because the form must be visible for focus to take.
        TextBox1.Focus()
    End Sub
End Class
End Namespace
