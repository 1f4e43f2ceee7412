' Pairs a name with a list of Message values; the constructor stores both, and both properties
' stay writable.
Imports System.Windows.Forms

''' <summary>
''' Contains Macro Information.
''' </summary>
Public Class Macro
    Public Property KeyMessages() As List(Of Message)
    Public Property Name() As String
    Public Sub New(ByVal _keymessages As List(Of Message), ByVal _name As String)
        KeyMessages = _keymessages
        Name = _name
    End Sub
End Class
