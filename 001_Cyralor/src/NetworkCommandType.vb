''' <summary>
''' Direction of a network command: Upload is 0, Download is 1.
''' </summary>
Public Enum NetworkCommandType
    [Upload]
    [Download]
End Enum
