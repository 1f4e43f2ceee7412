' Performs FTP operations through FtpWebRequest, each built from a URL and a NetworkCredential.
' Listing takes two round trips: GetDirectories asks for the bare name list, then calls listdetail
' for the long listing. It pairs each name with its detail line to get a rights string and a date,
' and sorts the results into directories and files by the first character of the rights. The other
' methods each send one command (rename, delete, remove or make directory, download, upload) and
' turn any exception raised during the exchange into False or Nothing.
Imports System.IO
Imports System.Net

Namespace IO
Public Class OnlineIO

    ''' <summary>
    ''' Returns a List(Of AdvancedDirectory) when FileOrDirectory is 0 and a List(Of AdvancedFile)
    ''' for any other value, so 1 and -1 both give files. With no As clause the declared type is
    ''' Object, so callers must cast. Both lists are filled in one pass, so either result costs both
    ''' requests, and errors from those requests are not caught here.
    ''' </summary>
    Public Shared Function GetDirectories(path As String, credential As NetworkCredential, FileOrDirectory As Integer)
        If Not path.EndsWith("/") Then
            path += "/"
        End If
        Dim listResult As String()
        Dim listDetailResult As String()
        Dim listDirectories As List(Of AdvancedDirectory) = New List(Of AdvancedDirectory)
        Dim listFiles As List(Of AdvancedFile) = New List(Of AdvancedFile)
        Dim result As String
        Dim hasParent As Boolean = False
        For index = 0 To listDirectories.Count - 4
            If listDirectories(index).Name = ".." Then
                hasParent = True
                Exit For
            End If
        Next
        ' listDirectories is still empty here, so the check above finds nothing, and a ".." entry
        ' with an empty path is always the first directory returned.
        If Not hasParent Then
            Dim parentDir As AdvancedDirectory = New AdvancedDirectory("", AdvancedDirectory.StatusTypes.Local)
            parentDir.Name = ".."
            listDirectories.Add(parentDir)
        End If
        Dim requestDirs As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(path), System.Net.FtpWebRequest)
        requestDirs.Credentials = credential
        requestDirs.Method = WebRequestMethods.Ftp.ListDirectory
        Using response As System.Net.FtpWebResponse = DirectCast(requestDirs.GetResponse(), System.Net.FtpWebResponse)
            Using responseStream = response.GetResponseStream()
                Using reader = New StreamReader(responseStream)
                    result = reader.ReadToEnd()
                End Using
                responseStream.Close()
            End Using
            response.Close()
        End Using
        ' With CR LF line ends, splitting on CR alone leaves LF at the start of every later entry,
        ' which is stripped below, and the final line break yields an empty last entry. For
        ' example, "a\r\nb\r\n" gives "a", "\nb", "\n", cleaned to "a", "b", "".
        listResult = result.Split(ControlChars.Cr)
        For i = 0 To listResult.Length - 1
            If listResult(i).StartsWith(Chr(10)) Then
                listResult(i) = listResult(i).Remove(0, 1)
            End If
        Next
        ' A second request fetches the long listing; each short name is matched to the first
        ' detail line that ends with a space and the name, so "a.txt" does not take the line of
        ' "data.txt".
        listDetailResult = listdetail(path, credential).Split(ControlChars.Cr)
        ' The Try wraps both loops, so one exception, such as Substring on a detail line shorter
        ' than ten characters, stops matching for every remaining name and keeps only the entries
        ' built so far.
        Try
            For Each item In listResult
                For Each lineDetail In listDetailResult
                    If lineDetail.EndsWith(" " & item) Then
                        Dim CurrentDetail = lineDetail
                        ' Detail lines carry the same leading LF from the CR split, so it is
                        ' trimmed before the first ten characters are read as the rights.
                        While CurrentDetail.StartsWith(Chr(10))
                            CurrentDetail = CurrentDetail.Remove(0, 1)
                        End While
                        ' The empty entry left by the trailing line break is never turned into an
                        ' element.
                        If Not item = "" Then
                            ' In a Unix-style long listing the rights field starts with "d" for a
                            ' directory, as in "drwxr-xr-x"; any other first character, such as
                            ' "-" or "l", is treated as a file.
                            If CurrentDetail.Substring(0, 10).StartsWith("d") Then
                                Dim objdir As AdvancedDirectory = New AdvancedDirectory(item, AdvancedDirectory.StatusTypes.Online)
                                ' Removing the name leaves a trailing space, so the last split
                                ' token is empty and the three before it hold the date. Example:
                                ' "... 4096 Jan 5 12:00 docs" gives "Jan 5 12:00". Double spaces,
                                ' as in "Jan  5" or "Jan 05  2020", are made single first.
                                Dim temp As String = lineDetail.Remove(lineDetail.LastIndexOf(item), item.Length)
                                Dim values = temp.Replace("  ", " ").Split(New Char() {" "c})
                                objdir.Rights = CurrentDetail.Substring(0, 10)
                                ' LastAccess receives the listing's date and time columns as raw
                                ' text in the server's own format, not a parsed date.
                                objdir.LastAccess = values(values.Length - 3 - 1) & " " & values(values.Length - 2 - 1) & " " & values(values.Length - 1 - 1)
                                listDirectories.Add(objdir)
                                ' Only the first matching detail line is used for each name, so a
                                ' name yields at most one element.
                                Exit For
                            Else
                                Dim objFile As AdvancedFile = New AdvancedFile(item, AdvancedFile.StatusTypes.online)
                                Dim temp As String = lineDetail.Remove(lineDetail.LastIndexOf(item), item.Length)
                                Dim values = temp.Replace("  ", " ").Split(New Char() {" "c})
                                objFile.Rights = CurrentDetail.Substring(0, 10)
                                objFile.LastAccess = values(values.Length - 3 - 1) & " " & values(values.Length - 2 - 1) & " " & values(values.Length - 1 - 1)
                                listFiles.Add(objFile)
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next
        Catch
        End Try
        If FileOrDirectory = 0 Then
            Return listDirectories
        Else
            Return listFiles
        End If
    End Function

    ''' <summary>
    ''' Sends LIST (ListDirectoryDetails) and returns the whole reply as one string with its line
    ''' breaks intact, which GetDirectories splits on CR itself. Nothing is caught here, so
    ''' connection or login errors throw to the caller.
    ''' </summary>
    Public Shared Function listdetail(path As String, credential As NetworkCredential) As String
        Dim request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(path), System.Net.FtpWebRequest)
        request.Credentials = credential
        request.Method = WebRequestMethods.Ftp.ListDirectoryDetails
        Dim adetail As String = ""
        Using response As System.Net.FtpWebResponse = DirectCast(request.GetResponse(), System.Net.FtpWebResponse)
            Using responseStream = response.GetResponseStream
                Using listReader As StreamReader = New StreamReader(responseStream)
                    adetail = listReader.ReadToEnd
                End Using
                responseStream.Close()
            End Using
            response.Close()
        End Using
        Return adetail
    End Function

    ''' <summary>
    ''' Returns the reply body text on success, possibly an empty string, and Nothing on failure, so
    ''' an empty result still means the rename succeeded.
    ''' </summary>
    Public Shared Function Rename(path As String, credential As NetworkCredential, NewName As String) As String
        While path.EndsWith("/")
            path = path.Substring(0, path.Length - 1)
        End While
        Dim renamerequest As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(path), System.Net.FtpWebRequest)
        renamerequest.Credentials = credential
        renamerequest.Method = WebRequestMethods.Ftp.Rename
        renamerequest.RenameTo = NewName
        Dim result As String = ""
        Try
            Using response As System.Net.FtpWebResponse = DirectCast(renamerequest.GetResponse(), System.Net.FtpWebResponse)
                Using responseStream = response.GetResponseStream
                    Using reader As StreamReader = New StreamReader(responseStream)
                        result = reader.ReadToEnd()
                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
            Return result
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the server accepts DELE for the URL, and False if the exchange throws, as
    ''' FtpWebRequest does for an error reply. WebRequest.Create sits outside the Try, so a
    ''' malformed URL still throws.
    ''' </summary>
    Public Shared Function DeleteFile(path As String, credential As NetworkCredential) As Boolean
        Dim Request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(path), System.Net.FtpWebRequest)
        Request.Credentials = credential
        Request.Method = WebRequestMethods.Ftp.DeleteFile
        Dim result As String = ""
        Try
            Using response As System.Net.FtpWebResponse = DirectCast(Request.GetResponse(), System.Net.FtpWebResponse)
                Using responseStream = response.GetResponseStream
                    Using reader As StreamReader = New StreamReader(responseStream)
                        result = reader.ReadToEnd()
                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Shared Function DeleteFile(item As AdvancedFile, server As String, credential As NetworkCredential) As Boolean
        Dim Request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(server & "/" & item.Path), System.Net.FtpWebRequest)
        Request.Credentials = credential
        Request.Method = WebRequestMethods.Ftp.DeleteFile
        Dim result As String = ""
        Try
            Using response As System.Net.FtpWebResponse = DirectCast(Request.GetResponse(), System.Net.FtpWebResponse)
                Using responseStream = response.GetResponseStream
                    Using reader As StreamReader = New StreamReader(responseStream)
                        result = reader.ReadToEnd()
                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends RMD for the URL and returns True if it completes, or False on any thrown error,
    ''' including a refusal reply.
    ''' </summary>
    Public Shared Function RemoveDirectory(path As String, credential As NetworkCredential) As Boolean
        Dim Request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(path), System.Net.FtpWebRequest)
        Request.Credentials = credential
        Request.Method = WebRequestMethods.Ftp.RemoveDirectory
        Dim result As String = ""
        Try
            Using response As System.Net.FtpWebResponse = DirectCast(Request.GetResponse(), System.Net.FtpWebResponse)
                Using responseStream = response.GetResponseStream
                    Using reader As StreamReader = New StreamReader(responseStream)
                        result = reader.ReadToEnd()
                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds its URL the same way as the AdvancedFile DeleteFile overload, then sends RMD.
    ''' </summary>
    Public Shared Function RemoveDirectory(item As AdvancedDirectory, server As String, credential As NetworkCredential) As Boolean
        Dim Request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(server & "/" & item.Path), System.Net.FtpWebRequest)
        Request.Credentials = credential
        Request.Method = WebRequestMethods.Ftp.RemoveDirectory
        Dim result As String = ""
        Try
            Using response As System.Net.FtpWebResponse = DirectCast(Request.GetResponse(), System.Net.FtpWebResponse)
                Using responseStream = response.GetResponseStream
                    Using reader As StreamReader = New StreamReader(responseStream)
                        result = reader.ReadToEnd()
                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends MKD; a refusal by the server, for example because the directory already exists,
    ''' surfaces as False.
    ''' </summary>
    Public Shared Function CreateDirectory(path As String, credential As NetworkCredential) As Boolean
        Dim Request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(path), System.Net.FtpWebRequest)
        Request.Credentials = credential
        Request.Method = WebRequestMethods.Ftp.MakeDirectory
        Dim result As String = ""
        Try
            Using response As System.Net.FtpWebResponse = DirectCast(Request.GetResponse(), System.Net.FtpWebResponse)
                Using responseStream = response.GetResponseStream
                    Using reader As StreamReader = New StreamReader(responseStream)
                        result = reader.ReadToEnd()
                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole file into memory as text through a StreamReader, which decodes it as UTF-8
    ''' unless a byte-order mark says otherwise, so binary content does not come back byte for byte.
    ''' Failure returns Nothing, so it can be told apart from an empty file ("").
    ''' </summary>
    Public Shared Function DownloadFile(path As String, credential As NetworkCredential) As String
        Dim Request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(path), System.Net.FtpWebRequest)
        Request.Credentials = credential
        Request.Method = WebRequestMethods.Ftp.DownloadFile
        Dim result As String = ""
        Try
            Using response As System.Net.FtpWebResponse = DirectCast(Request.GetResponse(), System.Net.FtpWebResponse)
                Using responseStream = response.GetResponseStream
                    Using reader As StreamReader = New StreamReader(responseStream)
                        result = reader.ReadToEnd()
                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
            Return result
        Catch
            Return Nothing
        End Try
    End Function

    Public Shared Function UploadFile(path As String, content As Byte(), credential As NetworkCredential, Optional UseBinary As Boolean = False) As Boolean
        Dim request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(path), System.Net.FtpWebRequest)
        request.Credentials = credential
        request.Method = WebRequestMethods.Ftp.UploadFile
        ' UseBinary defaults to False here, which selects ASCII transfer mode, where line endings
        ' may be converted; pass True so binary bytes arrive unchanged.
        If Not UseBinary Then
            request.UseBinary = False
        Else
            request.UseBinary = True
        End If
        Try
            ' The request stream must be written and closed before GetResponse, which completes
            ' the upload and reports the server's verdict.
            Using RequestStream = request.GetRequestStream
                RequestStream.Write(content, 0, content.Length)
            End Using
            Using response As System.Net.FtpWebResponse = DirectCast(request.GetResponse(), System.Net.FtpWebResponse)
                response.Close()
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

End Class


End Namespace
