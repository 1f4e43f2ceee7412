''' <summary>
''' Base type for the byte slices cut by PDF.Open; Load receives each slice.
''' </summary>
Public Class PDFObject
    Public Property Value As Object
    Public Property Index As Integer


    Public Overridable Sub Load(ByVal Buffer() As Byte)
        For a = 0 To Buffer.Length - 1
            If Buffer(a) = 10 Then

            End If
        Next
    End Sub
End Class
