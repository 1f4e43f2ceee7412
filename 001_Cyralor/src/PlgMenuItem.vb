''' <summary>
''' Menu item that carries a plugin reference and a number alongside the standard MenuItem.
''' </summary>
Public Class PlgMenuItem
    Inherits MenuItem

    Public Property number As Integer
    Property PlugIn As [Interface].IPlugin
End Class
