''' <summary>
''' Holds a loaded plugin instance, its Path, and a Boolean Type flag.
''' </summary>
Public Structure Plugin
    Public ax As [Interface].IPlugin
    Public Path As String
    Public [Type] As Boolean
End Structure
