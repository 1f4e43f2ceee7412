''' <summary>
''' A PDFObject subtype whose Load override leaves the buffer untouched.
''' </summary>
Public Class PDFPage
    Inherits PDFObject

    Public Overrides Sub Load(ByVal Buffer() As Byte)

    End Sub
End Class
