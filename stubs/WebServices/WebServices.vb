' Stands in for the program's web services: document share (ip.php, upload.php, remove_file.php,
' download.php), bug tracker (reportbug.php), paste and gist services, update feed and engine
' download. One HttpListener server keeps what it is sent in a data folder; routes go by path
' alone, so every host name the program uses may point here.
' Start: mono WebServices.exe [port, default 80] [data folder, default the current folder]
' Data folder: share/<id>.txt uploaded documents, paste/<n>.txt pastes and gists, reports.txt one
' form-encoded report per line, version.txt the version the update feed serves, Gecko.zip.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web
Imports System.Web.Script.Serialization

Module WebServices
    Private data As String

    Sub Main(args As String())
        data = Path.GetFullPath(If(args.Length > 1, args(1), "."))
        Directory.CreateDirectory(Path.Combine(data, "share"))
        Directory.CreateDirectory(Path.Combine(data, "paste"))
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://+:" & If(args.Length > 0, args(0), "80") & "/")
        listener.Start()
        Do
            Dim c As HttpListenerContext = listener.GetContext()
            Try
                Serve(c.Request, c.Response)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
                c.Response.StatusCode = 500
            End Try
            c.Response.Close()
        Loop
    End Sub

    Private Sub Serve(req As HttpListenerRequest, res As HttpListenerResponse)
        Dim ip As String = req.RemoteEndPoint.Address.ToString()
        Dim mine As String = Path.Combine(data, "share", ip.Replace(":", "_") & ".txt")
        Dim body As String = New StreamReader(req.InputStream, Encoding.UTF8).ReadToEnd()
        Select Case req.Url.AbsolutePath
            Case "/download/Cyralor/ip.php"
                Answer(res, ip)
            Case "/download/Cyralor/documentshare/upload.php"
                ' One document per sender: the client removes the old one and sends again.
                If File.Exists(mine) Then
                    Answer(res, "<error message=""a document is already shared from " & ip & """ />")
                Else
                    Dim start As Integer = body.IndexOf(vbCrLf & vbCrLf, body.IndexOf("name=""file""")) + 4
                    File.WriteAllText(mine, body.Substring(start, body.IndexOf(vbCrLf & "--", start) - start))
                    Answer(res, "<success id=""" & ip & """ />")
                End If
            Case "/download/Cyralor/documentshare/remove_file.php"
                File.Delete(mine)
                Answer(res, "<success />")
            Case "/download/Cyralor/documentshare/download.php"
                SendFile(res, Path.Combine(data, "share", Path.GetFileName(req.QueryString("ip").Replace(":", "_")) & ".txt"))
            Case "/bugtracker/reportbug.php"
                File.AppendAllText(Path.Combine(data, "reports.txt"), body & vbLf)
                Answer(res, "<success />")
            Case "/api/api_post.php"
                Answer(res, Paste(req, HttpUtility.ParseQueryString(body)("api_paste_code")))
            Case "/gists"
                Dim files As Dictionary(Of String, Object) = New JavaScriptSerializer().DeserializeObject(body)("files")
                Answer(res, Paste(req, files.Values.First()("content")))
            Case "/download/Cyralor/update"
                SendFile(res, Path.Combine(data, "version.txt"))
            Case "/download/Cyralor/Gecko.zip"
                SendFile(res, Path.Combine(data, "Gecko.zip"))
            Case Else
                SendFile(res, Path.Combine(data, "paste", Path.GetFileName(req.Url.AbsolutePath) & ".txt"))
        End Select
    End Sub

    ' Keeps the text as the next paste and returns the link that serves it.
    Private Function Paste(req As HttpListenerRequest, text As String) As String
        Dim n As Integer = Directory.GetFiles(Path.Combine(data, "paste")).Length + 1
        File.WriteAllText(Path.Combine(data, "paste", n & ".txt"), text)
        Return "http://" & req.Url.Authority & "/paste/" & n
    End Function

    Private Sub Answer(res As HttpListenerResponse, text As String)
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(text)
        res.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    Private Sub SendFile(res As HttpListenerResponse, file As String)
        If Not IO.File.Exists(file) Then
            res.StatusCode = 404
            Return
        End If
        Dim bytes As Byte() = IO.File.ReadAllBytes(file)
        res.ContentLength64 = bytes.Length
        res.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub
End Module
