Imports System.Collections.Specialized
Imports System.Net

Public Class Report
    ''' <summary>
    ''' Posts the message as the comment of a report in the fields that the bug tracker's own
    ''' reports use, to the server set in MyApplication.vb, and says whether it arrived.
    ''' </summary>
    Private Sub SendButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SendButton.Click
        Dim postData As New NameValueCollection From {{"id", "0"}, {"line", "-1"}, {"exception", ""}, {"stacktrace", ""},
            {"date", DateTime.Now.Day & "." & DateTime.Now.Month & "." & DateTime.Now.Year},
            {"version", My.Application.Info.Version.ToString}, {"os", My.Computer.Info.OSFullName},
            {"architecture", Environment.GetEnvironmentVariable("PROCESSOR_ARCHITEW6432")},
            {"comment", MessageTextBox.Text.Trim}, {"loadedassemblies", ""}, {"email", EmailTextBox.Text.Trim}}
        Dim client As New WebClient
        Try
            client.UploadValues("http://bravaro.example/bugtracker/reportbug.php", postData)
        Catch
            MessageBox.Show(My.Resources.MainFrm_ThereWasAnError_Text, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        MessageBox.Show(New System.ComponentModel.ComponentResourceManager(GetType(Report)).GetString("Sent"), Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Close()
    End Sub
End Class
