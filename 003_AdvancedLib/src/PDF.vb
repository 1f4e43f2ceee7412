' Loads a PDF file into memory and cuts it into object slices. Open reads every byte, finds the
' last "startxref" keyword and parses the offset after it, then walks each line feed to pair an
' object's start line with the end marker that follows it. Each slice goes to PDFObject.Load and
' is stored in Objects. Dispose releases the object list and the metadata.
Imports System.IO
Imports System.Text
Public Class PDF
    Implements IDisposable

    Public Property File As String
    Dim RawBytes() As Byte
    Public Property MetaData As New MetaData
    Dim Objects As New List(Of PDFObject)
    Public Property PDFVersion As Long
    Public Property XRefTable As New XRefTable

    Public Sub Open(Path As String)
        Dim Endobjpos As Integer
        Dim Objbegpos As Integer = Nothing
        Dim filestream As FileStream
        Dim binaryreader As BinaryReader
        Try
            filestream = New FileStream(Path, FileMode.Open, FileAccess.Read)
            binaryreader = New BinaryReader(filestream)
        Catch ex As Exception
            Throw New FileNotFoundException("Either the declared file was not found or the access was denied.", Path, ex)
        End Try
        ' The whole file is held in RawBytes; CInt on the stream length limits this to files under
        ' 2 GB.
        RawBytes = binaryreader.ReadBytes(CInt(filestream.Length))
        binaryreader.Close()
        Dim XrefOffsetposition() As Byte = Encoding.UTF8.GetBytes("startxref")
        Dim matcher As Boolean = False
        ' Scanning backward makes the last occurrence of the keyword win, and the start index
        ' leaves room for the whole keyword before the end of the array.
        For t = RawBytes.Length - XrefOffsetposition.Length - 1 To 0 Step -1
            matcher = True
            For s = 0 To XrefOffsetposition.Length - 1
                If RawBytes(t + s) <> XrefOffsetposition(s) Then
                    matcher = False
                    Exit For
                End If
            Next
            If matcher = True Then
                ' The digits are expected 11 bytes after the keyword: its 9 letters plus a
                ' two-byte line ending. For "startxref\r\n1234\r\n", x stops on the LF after
                ' "4\r", so 4 bytes ("1234") are copied and the CR is dropped.
                For x = t + 11 To RawBytes.Length - 1
                    If RawBytes(x) = 10 Then
                        ReDim XrefOffsetposition(x - (t + 11) - 2)
                        Array.Copy(RawBytes, t + 11, XrefOffsetposition, 0, (x - (t + 11)) - 1)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
        Dim linefeedarray As New List(Of Integer)
        ' If the keyword was never found, the buffer still holds the keyword itself and CInt
        ' throws here.
        Dim XrefOffset As Integer = CInt(Encoding.UTF8.GetString(XrefOffsetposition))
        For a As Integer = XrefOffset To RawBytes.Length - 2
            If RawBytes(a) = 10 AndAlso (RawBytes(a + 1) >= 48 And RawBytes(a + 1) <= 57) Then linefeedarray.Add(a)
        Next
        Dim linefeedarray2 As New List(Of Integer)
        For a = 0 To RawBytes.Length - 1
            If RawBytes(a) = 10 Then linefeedarray2.Add(a)
        Next
        ' Each line feed is tested twice. The bytes before it are checked for the three-byte start
        ' marker, which moves Objbegpos to the start of that line. The six bytes after it are
        ' checked for the end marker, which closes the current object.
        For b = 0 To linefeedarray2.Count - 1
            Dim Crnt As Integer = linefeedarray2(b)
            Dim Buf() As Byte = New Byte(2) {}
            If Crnt - 3 > 0 Then
                ' Copies Crnt-4 to Crnt-2, skipping the CR before the LF, so the marker must end a
                ' CRLF line.
                Array.Copy(RawBytes, Crnt - 4, Buf, 0, 3)
                If CompareArray(Buf, {&H6F, &H62, &H6A}) Then Objbegpos = linefeedarray2(b - 1) + 1
                Array.Resize(Buf, 6)
                If Crnt + 6 < RawBytes.Length Then
                    Array.Copy(RawBytes, Crnt + 1, Buf, 0, 6)
                    If CompareArray(Buf, {&H65, &H6E, &H64, &H6F, &H62, &H6A}) Then
                        Endobjpos = Crnt
                        Dim obj As New PDFObject()
                        ' The slice runs from Objbegpos through the LF before the end marker, so
                        ' Objbegpos 100 and Endobjpos 140 give 41 bytes.
                        Buf = New Byte(Endobjpos - Objbegpos) {}
                        Array.Copy(RawBytes, Objbegpos, Buf, 0, Buf.Length)
                        obj.Load(Buf)
                        Objects.Add(obj)
                    End If
                End If

            End If
        Next

    End Sub
    Private Function CompareArray(ByVal arg1() As Byte, ByVal arg2() As Byte) As Boolean
        If arg1.Length <> arg2.Length Then Return False
        For a = 0 To arg1.Length - 1
            If arg1(a) <> arg2(a) Then Return False
        Next
        Return True
    End Function

    Private disposedValue As Boolean ' Zur Erkennung überflüssiger Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Me.Objects.Clear()
                Me.Objects = Nothing
                Me.MetaData = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Plazieren Sie Bereinigungscode in Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
