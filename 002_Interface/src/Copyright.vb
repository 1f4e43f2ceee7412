''' <summary>
''' Plain metadata holder; unset properties stay Nothing, and Year stays zero.
''' </summary>
Public Class Copyright
    Public Property Year() As Integer
    Public Property Creator() As String
    Public Property Company() As String
    Public Property Name() As String
    Public Property Version() As String
    Public Property Description() As String
End Class
