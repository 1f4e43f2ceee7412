Namespace IO
''' <summary>
''' A file listed locally or on a server: its path, name, rights text and last access.
''' </summary>
Public Class AdvancedFile
    Public Enum StatusTypes
        local
        online
    End Enum

    Public Property Name As String
    Public Property Path As String
    Public Property Status As StatusTypes
    Public Property LastAccess As String
    Public Property Rights As String

    Public Sub New(path As String, status As StatusTypes)
        Me.Path = path
        Me.Name = Global.System.IO.Path.GetFileName(path)
        Me.Status = status
    End Sub
End Class

''' <summary>
''' A folder listed locally or on a server; ".." stands for the parent folder.
''' </summary>
Public Class AdvancedDirectory
    Public Enum StatusTypes
        Local
        Online
    End Enum

    Public Property Name As String
    Public Property Path As String
    Public Property Status As StatusTypes
    Public Property LastAccess As String
    Public Property Rights As String

    Public Sub New(path As String, status As StatusTypes)
        Me.Path = path
        Me.Name = Global.System.IO.Path.GetFileName(path)
        Me.Status = status
    End Sub
End Class
End Namespace
