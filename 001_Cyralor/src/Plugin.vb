''' <summary>
''' Holds a loaded IPlugin extension with its path and a Boolean Type flag.
''' </summary>
Public Structure Plugin
    Public Extension As [Interface].IPlugin
    Public Path As String
    Public [Type] As Boolean
End Structure
