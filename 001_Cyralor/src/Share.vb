Imports System.Collections.Specialized
Imports System.Net
Imports System.Text
Imports System.Web

Public Class Share
    ''' <summary>
    ''' Posts the text as a paste named title; the service answers with the paste's link.
    ''' </summary>
    Public Shared Sub SendViaPasteBin(ByVal text As String, ByVal title As String)
        Send(text, Function() Encoding.UTF8.GetString(New WebClient().UploadValues("http://pastebin.example/api/api_post.php", New NameValueCollection From {{"api_paste_code", text}, {"api_paste_name", title}})))
    End Sub

    ''' <summary>
    ''' Posts the text as a public gist with one file named title; the service answers with the gist's link.
    ''' </summary>
    Public Shared Sub SendViaGist(ByVal text As String, ByVal title As String)
        Dim client As New WebClient With {.Encoding = Encoding.UTF8}
        client.Headers(HttpRequestHeader.ContentType) = "application/json"
        Send(text, Function() client.UploadString("http://gist.example/gists", "{""description"":" & HttpUtility.JavaScriptStringEncode(title, True) & ",""public"":true,""files"":{" &
            HttpUtility.JavaScriptStringEncode(title, True) & ":{""content"":" & HttpUtility.JavaScriptStringEncode(text, True) & "}}}"))
    End Sub

    ''' <summary>
    ''' Sends nothing for an empty text. Otherwise uploads, copies the returned link to the
    ''' clipboard and shows it.
    ''' </summary>
    Private Shared Sub Send(ByVal text As String, ByVal upload As Func(Of String))
        If text = "" Then
            MessageBox.Show(My.Resources.Share_EmptySelection_Text, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim link As String
        Try
            link = upload().Trim
        Catch
            MessageBox.Show(My.Resources.MainFrm_ThereWasAnError_Text, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        My.Computer.Clipboard.SetText(link)
        MessageBox.Show(String.Format(My.Resources.Share_Shared_Text, link) & vbNewLine & My.Resources.Share_CopyToClipboard_Text, My.Resources.Share_Shared_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
