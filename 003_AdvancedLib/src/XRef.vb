Public Class XRefItem
    Public Property Offset As Integer
    Public Property GenerationNumber As Integer
    Public Property Status As XRefItemStatus
End Class
''' <summary>
''' Maps an integer key to its cross-reference entry.
''' </summary>
Public Class XRefTable
    Inherits Dictionary(Of Integer, XRefItem)

End Class
''' <summary>
''' State of a cross-reference entry: "f" (free) or "n" (in use).
''' </summary>
Public Enum XRefItemStatus
    Free
    InUse
End Enum
