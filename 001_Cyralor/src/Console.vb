Public Class Console
    Private WithEvents Interpreter As Process

    ''' <summary>
    ''' Starts the system's command interpreter (cmd.exe on Windows, /bin/sh elsewhere) with its
    ''' input and output redirected to this window.
    ''' </summary>
    Private Sub Console_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        OutputTextBox.Text = My.Resources.Console_Load_BassOn & vbNewLine & My.Resources.Console_Load_HowTo & vbNewLine
        Interpreter = New Process
        Interpreter.StartInfo = New ProcessStartInfo(If(Environment.OSVersion.Platform = PlatformID.Win32NT, "cmd.exe", "/bin/sh")) With {
            .UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Interpreter.Start()
        Interpreter.BeginOutputReadLine()
        Interpreter.BeginErrorReadLine()
    End Sub

    ''' <summary>
    ''' Under Mono a console opened again in the dock keeps its output box one line tall until it is
    ''' laid out once more.
    ''' </summary>
    Private Sub Console_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        PerformLayout()
    End Sub

    Private Sub Interpreter_DataReceived(ByVal sender As Object, ByVal e As DataReceivedEventArgs) Handles Interpreter.OutputDataReceived, Interpreter.ErrorDataReceived
        ' Nothing marks the end of the stream.
        If e.Data IsNot Nothing AndAlso Not IsDisposed Then BeginInvoke(Sub() OutputTextBox.AppendText(e.Data & vbNewLine))
    End Sub

    Private Sub InputTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles InputTextBox.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        ' Once the interpreter has ended (after "exit"), Enter closes the window.
        If Interpreter.HasExited Then
            Close()
            Exit Sub
        End If
        OutputTextBox.AppendText("> " & InputTextBox.Text & vbNewLine)
        Interpreter.StandardInput.WriteLine(InputTextBox.Text)
        InputTextBox.Clear()
    End Sub

    ''' <summary>
    ''' Ends the interpreter. Also called at exit on a console that was never opened.
    ''' </summary>
    Public Sub CloseConsole() Handles Me.FormClosed
        If Interpreter IsNot Nothing AndAlso Not Interpreter.HasExited Then Interpreter.Kill()
    End Sub
End Class
