''' <summary>
''' Plain holder for one gallery entry's title, description, language, category and code.
''' </summary>
Public Class CodeGalleryItem
    Public Property Title As String
    Public Property Description As String
    Public Property Language As String
    Public Property Category As String
    Public Property Code As String
End Class
