Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class FTP

    ''' <summary>
    ''' Raise this event each time a command is sended through the command socket
    ''' </summary>
    ''' <param name="Message">The command it self</param>
    ''' <remarks>When sending a command through PASV socket, do not call this event</remarks>
    Event CommandSendEvent(ByVal Message As String)

    ''' <summary>
    ''' Called each time a message is read from FTP
    ''' </summary>
    Event AnswerReadEvent(ByVal Message As String)

    Event ConnectedEvent()
    Event DisconnectedEvent()
    Event LoggedInEvent()

    Property LogInAutomatic As Boolean = True
    Property EnterPassiveModeAutomatic As Boolean = True
    Property LoggedIn As Boolean = False

    Property Username As String
    Property Password As String
    Property Server As String

    Private ConnectionTypeValue As Integer
    ' True while Login sends USER and PASS.
    Private LoggingIn As Boolean
    Public FTPSocket As Socket
    Private PassiveSocket As Socket
    Private buffer(8191) As Byte

    Property SupportedCommands As New List(Of String)

    ''' <summary>
    ''' This number is the default number we have received
    ''' This is also the connection state
    ''' </summary>
    ''' <value>The connection type value</value>
    ''' <returns>The default number we have received</returns>
    ''' <remarks>530 = Connected, waiting for login.</remarks>
    Public Property ConnectionType As Integer
        Get
            Return ConnectionTypeValue
        End Get
        Set(value As Integer)
            ConnectionTypeValue = value
            ' Every reply code passes through here, so a 530 read anywhere, even from inside
            ' ReadAnswer, starts a new Login on the spot; a 530 that answers Login's own USER or
            ' PASS is a refused login and starts none.
            If value = 530 AndAlso Not LoggingIn Then
                Login()
            End If
        End Set
    End Property

    ''' <summary>
    ''' True if the connection to the passivesock is fine
    ''' </summary>
    Public ReadOnly Property IsInPassiveMode() As Boolean
        Get
            ' ListFiles, DownloadFile and the uploads close the passive socket, so this is False
            ' after each transfer until EnterPassiveMode runs again.
            Return PassiveSocket IsNot Nothing AndAlso PassiveSocket.Connected
        End Get
    End Property

    ''' <summary>
    ''' True if Sock is connected, false if not.
    ''' </summary>
    Public ReadOnly Property Connected() As Boolean
        Get
            If FTPSocket Is Nothing Then
                Return False
            End If
            Return FTPSocket.Connected
        End Get
    End Property

    ''' <summary>
    ''' Disconnect from server, closing sockets.
    ''' </summary>
    Public Function Disconnect() As Boolean
        ' No DisconnectedEvent is raised here, and the result is always True.
        If FTPSocket.Connected Then
            FTPSocket.Close()
        End If

        If PassiveSocket IsNot Nothing AndAlso PassiveSocket.Connected Then
            PassiveSocket.Close()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Connects to FTP, reading answers.
    ''' </summary>
    ''' <returns>True if connected successfully</returns>
    ''' <remarks>This one, need to this one first before continuing</remarks>
    Public Function Connect() As Boolean

        FTPSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

        Try
            ' Socket timeouts are in milliseconds; a server may take longer than a few to answer PASS.
            FTPSocket.ReceiveTimeout = 2000
            FTPSocket.SendTimeout = 2000

            FTPSocket.Connect(Server, 21)

            If FTPSocket.Connected Then

                Dim Answer As String = ReadAnswer()

                If Answer.StartsWith("220") Then

                    Return True

                End If

            End If

        Catch ex As Exception
            ' After a failed connect, SendCommandReadAnswer stops reconnecting by itself until
            ' LogInAutomatic is set again.
            LogInAutomatic = False
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Log in FTP.
    ''' If connection is refused because server is full, return false.
    ''' </summary>
    ''' <returns>True if logged in</returns>
    Public Function Login() As Boolean

        Dim Answer As String = ""
        LoggingIn = True
        Answer = SendCommandReadAnswer("USER " & NoLineBreaks(Username) & vbNewLine)

        ' PASS is sent only when USER was answered with 331; Login returns True only when the last
        ' code is 230.
        If ConnectionType = 331 Then
            Answer = SendCommandReadAnswer("PASS " & NoLineBreaks(Password) & vbNewLine)
        End If
        LoggingIn = False

        If ConnectionType = 230 Then
            RaiseEvent LoggedInEvent()
            Return True
        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' MaKe new Directory
    ''' </summary>
    ''' <param name="name">The name of the directory</param>
    ''' <returns>True if succeed</returns>
    Public Function MakeDirectory(ByVal name As String) As Boolean

        ' Each operation first sends NOOP; if the server answers 421, it connects and logs in
        ' again so the real command goes over a live session.
        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim Answer As String = SendCommandReadAnswer("MKD " & NoLineBreaks(name) & vbNewLine)

        If ConnectionType = 257 Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Change Working Directory on server
    ''' </summary>
    ''' <param name="name">Directory path</param>
    ''' <returns>True if succeed</returns>
    Public Function ChangeWorkingDirectory(ByVal name As String) As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim Answer As String = SendCommandReadAnswer("CWD " & NoLineBreaks(name) & vbNewLine)

        If ConnectionType = 250 Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' DeLete selected File from server
    ''' </summary>
    ''' <param name="name">Filename</param>
    ''' <returns>True if Delete Succeed</returns>
    ''' <remarks>WARNING: File will be completly DELETED</remarks>
    Public Function DeleteFile(ByVal name As String) As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim Answer As String = SendCommandReadAnswer("DELE " & NoLineBreaks(name) & vbNewLine)

        If ConnectionType = 250 Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Remove selected Directory
    ''' </summary>
    ''' <param name="name">Directory path & name</param>
    ''' <returns>True if succeed</returns>
    ''' <remarks>WARNING: Directory need to be empty.
    ''' WARNING: Directory will be completly removed if empty.</remarks>
    Public Function RemoveDirectory(ByVal name As String) As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim Answer As String = SendCommandReadAnswer("RMD " & NoLineBreaks(name) & vbNewLine)

        If ConnectionType = 250 Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Rename selected file
    ''' </summary>
    ''' <param name="name">Original name</param>
    ''' <param name="newname">New name</param>
    ''' <returns>True if succeed</returns>
    Public Function RenameFile(ByVal name As String, ByVal newname As String) As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim Answer As String = SendCommandReadAnswer("RNFR " & NoLineBreaks(name) & vbNewLine)

        ' RNTO is sent only after RNFR is accepted with 350.
        If ConnectionType = 350 Then

            Answer = SendCommandReadAnswer("RNTO " & NoLineBreaks(newname) & vbNewLine)

            If ConnectionType = 250 Then
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Get a list of files in current working directory.
    ''' If exception occurred, return empty list of IOElement.
    ''' </summary>
    ''' <returns>The List of files</returns>
    ''' <remarks>IMPORTANT: will close passive socket when done reading
    ''' BEWARE: If we have a problem with reading the answer, the function will return empty list</remarks>
    Public Function ListFiles() As List(Of IOElement)

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        If PassiveSocket Is Nothing OrElse PassiveSocket.Connected = False Then
            Throw New Exception("You need to enter passive mode first")
        End If

        Dim Answer As String = SendCommandReadAnswer("LIST" & vbNewLine)

        ' The whole listing is read from the passive socket until the server closes it.
        Dim Listing As String = ReadAnswer(PassiveSocket)

        Dim TempString As String
        Dim returnedList As New List(Of IOElement)()
        Dim newIO As IOElement

        ' Split is given vbNewLine, which converts to its first character, so lines are split
        ' at the carriage return only and each later part starts with a line feed; the Trim on
        ' filetype removes it before the permission characters are indexed.
        For Each s As String In Listing.Trim.Split(vbNewLine)

            ' The Try is inside the loop, so a line that does not parse, such as a summary line,
            ' is skipped and the entries after it are still returned.
            Try

                TempString = s

                newIO = New IOElement()

                Dim filetype As String = TempString.Substring(0, TempString.IndexOf(" ")).Trim
                TempString = TempString.Remove(0, TempString.IndexOf(" ")).Trim

                ' Determine if File or directory
                If filetype.StartsWith("d") = True Then
                    newIO.IsFile = False
                Else
                    newIO.IsFile = True
                End If

                ' Get rights
                Dim ownerind As Integer = 0
                Dim groupind As Integer = 0
                Dim othersind As Integer = 0

                If filetype(1) = "r" Then
                    ownerind += 4
                End If

                If filetype(2) = "w" Then
                    ownerind += 2
                End If

                If filetype(3) = "x" Then
                    ownerind += 1
                End If


                ' Group
                If filetype(4) = "r" Then
                    groupind += 4
                End If

                If filetype(5) = "w" Then
                    groupind += 2
                End If

                If filetype(6) = "x" Then
                    groupind += 1
                End If

                ' Others
                If filetype(7) = "r" Then
                    othersind += 4
                End If

                If filetype(8) = "w" Then
                    othersind += 2
                End If

                If filetype(9) = "x" Then
                    othersind += 1
                End If

                ' The three digits are joined as text and read back as a number; for example
                ' "-rw-r--r--" gives 6, 4 and 4, so Rights = 644.
                newIO.Rights = CInt(ownerind.ToString & groupind.ToString & othersind.ToString)


                ' Get unused stuff
                Dim linkCount = TempString.Substring(0, TempString.IndexOf(" "))
                TempString = TempString.Remove(0, TempString.IndexOf(" ")).Trim

                ' Get owner
                newIO.Owner = TempString.Substring(0, TempString.IndexOf(" "))
                TempString = TempString.Remove(0, TempString.IndexOf(" ")).Trim

                ' Get group
                newIO.Group = TempString.Substring(0, TempString.IndexOf(" "))
                TempString = TempString.Remove(0, TempString.IndexOf(" ")).Trim

                ' Get size
                newIO.Size = CInt(TempString.Substring(0, TempString.IndexOf(" ")))
                TempString = TempString.Remove(0, TempString.IndexOf(" ")).Trim

                ' Get Last edit date
                newIO.LastEdit = TempString.Substring(0, TempString.IndexOf(" "))
                TempString = TempString.Remove(0, TempString.IndexOf(" ")).Trim

                ' The three date columns are joined with dots; for example "Jan", "5" and "12:00"
                ' become "Jan.5.12:00".
                newIO.LastEdit &= "." & TempString.Substring(0, TempString.IndexOf(" "))
                TempString = TempString.Remove(0, TempString.IndexOf(" ")).Trim

                newIO.LastEdit &= "." & TempString.Substring(0, TempString.IndexOf(" "))
                TempString = TempString.Remove(0, TempString.IndexOf(" ")).Trim

                ' Get filename
                newIO.Name = TempString

                ' Whatever is left after the date columns becomes the name, so names that contain
                ' spaces are kept whole.
                returnedList.Add(newIO)

            Catch ex As Exception

            End Try

        Next

        ' The passive socket is closed before the final reply is read from the command socket,
        ' since the server ends the transfer with that reply.
        PassiveSocket.Close()

        Answer = ReadAnswer()

        Return returnedList

    End Function

    ''' <summary>
    ''' Entering passive mode will open a new socket stream
    ''' </summary>
    ''' <returns>True if connected to this new sock</returns>
    ''' <remarks>This is usefull for downloading or uploading files
    ''' and listing files. Need to be closed when not used (automatic)</remarks>
    Public Function EnterPassiveMode() As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim Answer As String = SendCommandReadAnswer("PASV" & vbNewLine)

        If ConnectionType = 227 Then

            ' Get Connection
            Dim TempString As String = Answer.Substring((Answer.IndexOf("(") + 1), ((Answer.LastIndexOf(")") - Answer.IndexOf("(")) - 1)).Trim
            Dim splitted As String() = TempString.Split(",")
            ' The 227 reply carries six numbers h1,h2,h3,h4,p1,p2 and the port is p1*256+p2; for
            ' example (192,168,0,2,19,137) gives 19*256+137 = 5001.
            Dim ConnectionPort As Integer = (CInt(splitted(4)) * 256) + CInt(splitted(5))

            ' The data connection goes to the same host as the command connection
            Dim ConnectionAddress As IPAddress = CType(FTPSocket.RemoteEndPoint, IPEndPoint).Address

            PassiveSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

            PassiveSocket.Connect(ConnectionAddress, ConnectionPort)

            If PassiveSocket.Connected Then
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Enter in Binary commands mode
    ''' </summary>
    ''' <returns>True if done</returns>
    Public Function EnterBinaryMode() As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim Answer As String = SendCommandReadAnswer("TYPE I" & vbNewLine)

        If ConnectionType = 200 Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Enter in ASCII commands mode
    ''' </summary>
    ''' <returns>True if done</returns>
    Public Function EnterASCIIMode() As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim Answer As String = SendCommandReadAnswer("TYPE A" & vbNewLine)

        If ConnectionType = 200 Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Progess percent of file downloading
    ''' </summary>
    ''' <param name="Progress">Current progress in percent</param>
    Event AsyncDownloadProgressChanged(ByVal Progress As Integer)

    ''' <summary>
    ''' Downloading file is finished
    ''' </summary>
    Event AsyncDownloadFinished()

    ''' <summary>
    ''' Download file in background thread
    ''' </summary>
    ''' <param name="Name">Filename to download</param>
    ''' <param name="CallBack">The callback function containing the downloaded bytes</param>
    Public Sub AsyncDownloadFile(ByVal Name As String, ByVal CallBack As AsyncDownloadFileFinished)

        ' The callback runs on the new thread and gets Nothing when DownloadFile fails.
        Dim AsyncDownload As New Thread(Sub() CallBack(DownloadFile(Name)))

        AsyncDownload.Start()

    End Sub

    Public Delegate Sub AsyncDownloadFileFinished(ByVal Buffer As Byte())

    ''' <summary>
    ''' Download file to bytes.
    ''' </summary>
    ''' <param name="Name">File to download (path & filename)</param>
    ''' <returns>Downloaded bytes or nothing if failed to download</returns>
    Public Function DownloadFile(ByVal Name As String) As Byte()

        Try

            SendCommandReadAnswer("NOOP" + vbNewLine)
            If ConnectionType = 421 Then
                Connect()
                Login()
            End If

            ' Binary mode is set before the transfer and is not switched back afterwards.
            EnterBinaryMode()

            If PassiveSocket Is Nothing OrElse PassiveSocket.Connected = False Then

                EnterPassiveMode()

            End If

            Dim sReturnString As String = SendCommandReadAnswer("SIZE " & NoLineBreaks(Name) & vbNewLine).Trim

            ' A 213 reply holds the size in bytes after the code; for example "213 2048" gives
            ' FileSize = 2048.
            If sReturnString.StartsWith("213") = True Then

                ' File size in bytes
                Dim FileSize As Integer = CInt(sReturnString.Split(" ")(1))

                sReturnString = SendCommandReadAnswer("RETR " & NoLineBreaks(Name) & vbNewLine)

                If sReturnString.Trim.StartsWith("150") = False Then

                    Return Nothing

                End If

                Dim FileBuffer As New List(Of Byte)

                ' A VB array bound is the upper index, so this buffer holds ReceiveBufferSize + 1
                ' bytes.
                Dim TempBuff(PassiveSocket.ReceiveBufferSize) As Byte

                Dim read As Integer = 1

                Dim ReadTotal As Integer = 0

                ' The loop ends when Receive returns 0, which happens when the server closes the
                ' data connection after the last byte.
                While read > 0

                    read = PassiveSocket.Receive(TempBuff)

                    For rr As Integer = 0 To read - 1
                        FileBuffer.Add(TempBuff(rr))
                    Next

                    ReadTotal += read

                    ' Progress is the share of the size reported by SIZE; for example 512 of 2048
                    ' bytes gives 25. An empty file is complete at once.
                    RaiseEvent AsyncDownloadProgressChanged(If(FileSize = 0, 100, (ReadTotal / FileSize) * 100))

                End While

                PassiveSocket.Close()

                ' A late read of the 150 reply may already hold the 226 that ends the transfer.
                If sReturnString.Contains(vbLf & "226") = False Then sReturnString = ReadAnswer()

                If sReturnString.Trim.StartsWith("226") = True OrElse sReturnString.Contains(vbLf & "226") Then

                    Return FileBuffer.ToArray()

                End If

            End If

        Catch ex As Exception

        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Upload Binary buffer to file
    ''' </summary>
    ''' <param name="Name">File location on server and filename</param>
    ''' <param name="Buffer">Bytes to send</param>
    ''' <param name="BinaryMode">True if binary file transfer, false if not</param>
    ''' <returns>True if upload success</returns>
    Public Function UploadFile(ByVal Name As String, ByVal Buffer As Byte(), Optional ByVal BinaryMode As Boolean = False) As Boolean

        Try

            SendCommandReadAnswer("NOOP" + vbNewLine)
            If ConnectionType = 421 Then
                Connect()
                Login()
            End If

            If BinaryMode = True Then

                EnterBinaryMode()

            End If

            If PassiveSocket Is Nothing OrElse PassiveSocket.Connected = False Then

                If EnterPassiveModeAutomatic Then
                    EnterPassiveMode()
                End If

            End If

            Dim sReturnString As String = SendCommandReadAnswer("STOR " & NoLineBreaks(Name) & vbNewLine)

            If sReturnString.Trim.StartsWith("150") Then

                Dim lEndPosn As Integer = 0

                ' The buffer is sent in pieces of 1000 bytes; for example 2500 bytes go as 0-1000,
                ' 1000-2000 and 2000-2500, with progress 40, 80 and 100. An empty buffer sends
                ' nothing and raises no progress.
                For lStartPosn As Integer = 0 To Buffer.Length - 1 Step 1000

                    lEndPosn = lStartPosn + 1000

                    If lEndPosn > Buffer.Length Then

                        lEndPosn = Buffer.Length

                    End If

                    PassiveSocket.Send(Buffer, lStartPosn, lEndPosn - lStartPosn, SocketFlags.None)


                    RaiseEvent AsyncUploadProgressChanged((lEndPosn / Buffer.Length) * 100)

                Next

                PassiveSocket.Close()

                sReturnString = ReadAnswer()

                If sReturnString.Trim.StartsWith("226") Then
                    ' ASCII mode is set again after every upload that got a 150 reply, whatever
                    ' BinaryMode was.
                    EnterASCIIMode()
                    Return True
                End If
                EnterASCIIMode()

            End If

        Catch ex As Exception

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Uploads file to server
    ''' </summary>
    ''' <param name="Name">Filename to upload</param>
    ''' <param name="Buffer">Bytes of the file</param>
    ''' <param name="CallBack">The delegate function called when the upload is complete</param>
    ''' <param name="BinaryMode">Is this file a binary file?</param>
    Public Sub AsyncUploadFile(ByVal Name As String,
                               ByVal Buffer As Byte(),
                               ByVal CallBack As AsyncUploadFileFinishedDelegate,
                               Optional ByVal BinaryMode As Boolean = False)

        Dim AsyncThread As New Thread(Sub()

                                          Dim Success As Boolean = UploadFile(Name, Buffer, BinaryMode)

                                          RaiseEvent AsyncUploadFileFinished(Success)

                                          ' The thread takes itself off the list before the
                                          ' callback runs, so CancelAsyncMethods no longer reaches
                                          ' it once the upload is done.
                                          AsyncThreads.Remove(AsyncThread)

                                          CallBack()

                                      End Sub)

        AsyncThreads.Add(AsyncThread)

        AsyncThread.Start()

    End Sub

    Private AsyncThreads As New List(Of Thread)

    Public Delegate Sub AsyncUploadFileFinishedDelegate()

    ''' <summary>
    ''' Only threads started by AsyncUploadFile are in AsyncThreads; download threads from
    ''' AsyncDownloadFile are not aborted here.
    ''' </summary>
    Public Sub CancelAsyncMethods()

        For Each T As Thread In AsyncThreads

            T.Abort()

        Next

    End Sub

    Event AsyncUploadFileFinished(ByVal Success As Boolean)

    Event AsyncUploadProgressChanged(ByVal Progress As Integer)

    ''' <summary>
    ''' Uploads file to server, server will return a filename if filename already exists
    ''' </summary>
    ''' <param name="Name">Desired filename to upload, server will give another if alrealdy exists</param>
    ''' <param name="Buffer">The bytes of the file</param>
    ''' <returns>False if uploads fails</returns>
    Public Function UploadFileWithUniqueName(ByVal Name As String, ByVal Buffer As Byte()) As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        ' This method does not enter passive mode itself; the passive socket has to be connected
        ' before the call or it returns False.
        If PassiveSocket Is Nothing OrElse PassiveSocket.Connected = False Then

            Return False

        End If

        Dim sReturnString As String = SendCommandReadAnswer("STOU " & NoLineBreaks(Name) & vbNewLine)

        If sReturnString.Trim.StartsWith("150") Then

            ' The whole buffer goes out in one Send and no progress event is raised.
            PassiveSocket.Send(Buffer, 0, Buffer.Length, SocketFlags.None)

            PassiveSocket.Close()

            sReturnString = ReadAnswer()

            If sReturnString.Trim.StartsWith("226") Then
                Return True
            End If

        End If

        Return False

    End Function

    Public Function PrintWorkingDirectory() As String

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim WorkingDirectory As String = SendCommandReadAnswer("PWD" & vbNewLine)

        If WorkingDirectory.Trim.StartsWith("257") Then
            ' The reply looks like 257 "/pub" is current directory; five characters are dropped
            ' for the code, space and opening quote, and the length runs up to the last quote, so
            ' LastIndexOf 9 minus 5 gives the four characters of /pub.
            Return WorkingDirectory.Remove(0, 5).Substring(0, (WorkingDirectory.LastIndexOf(""""c) - 5))
        End If

        Return ""

    End Function

    Public Function ChangePermission(ByVal Name As String, ByVal Permissions As String) As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        ' The mode goes before the name, as in SITE CHMOD 755 file.txt; only a 200 reply counts as
        ' success.
        Dim sReturnString As String = SendCommandReadAnswer("SITE CHMOD " & NoLineBreaks(Permissions) & " " & NoLineBreaks(Name) & vbNewLine)

        If sReturnString.Trim.StartsWith("200") = True Then
            Return True
        End If
        Return False

    End Function

    Public Function GetSupportedCommands() As Boolean

        SendCommandReadAnswer("NOOP" + vbNewLine)
        If ConnectionType = 421 Then
            Connect()
            Login()
        End If

        Dim sReturnString As String = SendCommandReadAnswer(Commands.FEAT.ToString & vbNewLine)

        ' Entries are appended to SupportedCommands and the list is never cleared, so a second
        ' call adds the same lines again.
        For Each s As String In sReturnString.Split(vbNewLine)

            If s.Trim.Length > 0 AndAlso
               s.Trim.StartsWith("211") = False Then

                SupportedCommands.Add(s.Trim)

            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Removes line breaks from a value that goes into a command,
    ''' so that it can not add commands of its own.
    ''' </summary>
    ''' <param name="value">The value to clean</param>
    ''' <returns>The value without carriage returns and line feeds</returns>
    Private Function NoLineBreaks(ByVal value As String) As String

        ' Nothing is returned as it is; concatenating Nothing into a command adds no text.
        If value Is Nothing Then
            Return value
        End If

        Return value.Replace(vbCr, "").Replace(vbLf, "")

    End Function

    ''' <summary>
    ''' Read answer from whatever the socket.
    ''' If no Socket is passed, FTPSocket is used.
    ''' </summary>
    ''' <param name="_socket">Socket to read from</param>
    ''' <returns>The answer from the socket</returns>
    Private Function ReadAnswer(Optional ByVal _socket As Socket = Nothing) As String

        If _socket Is Nothing Then

            _socket = FTPSocket

        End If

        If _socket.Connected Then

            Try

                ' Receives into the shared 8192-byte buffer until a reply is whole, that is its
                ' last line starts with the code and a space, or, on another socket such as the
                ' passive one, until the server closes it; replies and listings come in pieces.
                Dim BytesCount As Integer = _socket.Receive(buffer, buffer.Length, SocketFlags.None)

                Dim ReceivedString As String = System.Text.Encoding.ASCII.GetString(buffer, 0, BytesCount)
                While BytesCount > 0 AndAlso (_socket IsNot FTPSocket OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ReceivedString, "(^|\n)\d{3}( [^\r\n]*)?\r?\n\z"))
                    BytesCount = _socket.Receive(buffer, buffer.Length, SocketFlags.None)
                    ReceivedString &= System.Text.Encoding.ASCII.GetString(buffer, 0, BytesCount)
                End While
                ReceivedString = ReceivedString.Trim

                ' Only replies on the command socket change ConnectionType; data read from the
                ' passive socket never does.
                If _socket Is FTPSocket AndAlso ReceivedString.Length >= 3 Then

                    ' Only the code on the last line of a reply is kept, so on a multi-line reply
                    ' ConnectionType holds the closing code and not the first one. The split
                    ' leaves the line feed before that line, which the Trim removes.
                    Dim Number As Integer = Convert.ToInt32(ReceivedString.Split(vbNewLine)(ReceivedString.Split(vbNewLine).Length - 1).Trim.Substring(0, 3))

                    ' If number is not 0, change connectiontype
                    If Number <> 0 Then

                        ConnectionType = Number

                    End If

                    ' If is disconnected by the remote server
                    If Number = 421 Then

                        ' A 421 reply, meaning the server is closing the session, makes this read
                        ' log in again before the answer is returned.
                        Login()

                    End If

                End If

                Dim TempInt As Integer = -1
                Dim splitted() As String = ReceivedString.Split(vbNewLine)

                For Each s As String In splitted

                    ' Invalid length, it will happens some times, the last string cause it's empty
                    If s.Trim.Length < 3 Then
                        ' The loop stops at the first line shorter than three characters, so lines
                        ' after it raise no AnswerReadEvent.
                        Exit For
                    End If

                    ' Raise event.
                    If Integer.TryParse(s.Substring(0, 3), TempInt) AndAlso s.Contains("NOOP") = False Then
                        ' Only lines that start with a three-digit number are raised, and any line
                        ' naming NOOP is left out so keep-alive traffic stays out of the log.
                        RaiseEvent AnswerReadEvent(s)
                    End If

                Next

                Return ReceivedString

            Catch ex As Exception
                ' A reply that could not be read leaves no earlier code standing for it.
                If _socket Is FTPSocket Then ConnectionType = 0
            End Try

        Else

            RaiseEvent DisconnectedEvent()

        End If

        Return ""

    End Function

    ''' <summary>
    ''' Send command to socket
    ''' </summary>
    ''' <param name="command">Raw command, with vbNewLine</param>
    ''' <param name="_socket">Socket to send command to</param>
    ''' <returns>True if upload was success</returns>
    Public Function SendCommand(ByVal command As String, Optional ByVal _socket As Socket = Nothing) As Boolean

        If _socket Is Nothing Then

            _socket = FTPSocket

        End If

        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(command)

        Try

            If 0 < _socket.Send(bytes) Then

                If command.ToLower() <> "noop" Then
                    ' Raise event command sended
                    RaiseEvent CommandSendEvent(command)
                End If

                Return True
            Else
                Return False
            End If

        Catch ex As Exception

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Send raw command to FTP using FTPSocket.
    ''' Calls ReadAnswer() to get the answer.
    ''' Will call logIn() if needed.
    ''' </summary>
    ''' <param name="command">Raw command, with vbNewLine</param>
    ''' <returns>The answer</returns>
    Public Function SendCommandReadAnswer(ByVal command As String, Optional ByVal _socket As Socket = Nothing) As String

        If _socket Is Nothing Then

            _socket = FTPSocket

        End If

        ' Try to See if connected before sending,
        ' If not, try to connect and log in before giving up
        If _socket.Connected = False Then

            RaiseEvent DisconnectedEvent()

            If LogInAutomatic Then
                Connect()
                ' The command goes over the new socket that Connect made.
                _socket = FTPSocket
                ' LogInAutomatic is turned off while Login runs, so the commands Login sends
                ' through this method do not start another reconnect of their own.
                LogInAutomatic = False
                Login()
                LogInAutomatic = True
            End If

        End If

        ' Stop here if still not connected
        If _socket.Connected = False Then
            RaiseEvent DisconnectedEvent()
            Return ""
        End If

        ' Convert command to bytes
        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(command)
        ' Send command, get number of bytes send
        Dim count As Integer = _socket.Send(bytes, bytes.Length, SocketFlags.None)

        If 0 < count Then

            ' The password is masked only in the text given to CommandSendEvent; the bytes already
            ' sent held the real value.
            If command.ToLower.StartsWith("pass ") Then
                command = "PASS *************" & vbNewLine
            End If

            ' This matches the exact "NOOP" & vbNewLine that the methods here send, so their
            ' keep-alive checks never reach CommandSendEvent.
            If command.ToLower <> "noop" & vbNewLine Then
                ' Raise event command sended
                RaiseEvent CommandSendEvent(command)
            End If

            Return ReadAnswer()
        Else
            Return ""
        End If

    End Function

End Class
