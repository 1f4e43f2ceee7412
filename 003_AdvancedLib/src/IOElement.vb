' Holds plain descriptive properties of a file-system entry, with rights stored as an Integer and
' a flag for whether it is a file.
Imports System.IO
Public Class IOElement
    Public Property Name As String
    Public Property LastEdit As String
    Public Property Path As String
    Public Property Size As Integer
    Public Property Rights As Integer
    Public Property Owner As String
    Public Property Group As String
    Public Property IsFile As Boolean
End Class

Public Class FTPObject

End Class
