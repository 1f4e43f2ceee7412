''' <summary>
''' Direction of a network command: Upload is 0, Download is 1.
''' </summary>
Public Enum NetworkCommandType
    [Upload]
    [Download]
End Enum

''' <summary>
''' One entry of the FTP client's transfer queue.
''' </summary>
Public Class NetworkCommand
    Public CommandType As NetworkCommandType
    Public LocalName As String
    Public LocalPath As String
    Public ServerName As String
    Public ServerPath As String
    Public Content As Byte()
    Public BinaryMode As Boolean
End Class
