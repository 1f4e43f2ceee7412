' Lists the direct children of a local folder and wraps each file or subdirectory in an
' AdvancedFile or AdvancedDirectory marked local, with its last-access time stored as text. Each
' listing has two overloads: one takes a path string, and one takes an AdvancedDirectory and reads
' its Path, so the results of one directory listing can be passed back in.
Imports System.IO

Namespace IO
Public Class OfflineIO

    Public Shared Function GetFiles(path As String) As List(Of AdvancedFile)
        Dim returnlist As List(Of AdvancedFile) = New List(Of AdvancedFile)
        ' Any exception ends the listing without an error, returning the files added before the
        ' failure, or an empty list if the path itself cannot be read.
        Try
            For Each filePath As String In Directory.GetFiles(path)
                Dim objfile As AdvancedFile = New AdvancedFile(filePath, AdvancedFile.StatusTypes.local)
                objfile.Status = AdvancedFile.StatusTypes.local
                ' The time becomes a string in the current culture's format, so the text depends
                ' on the machine's regional settings.
                objfile.LastAccess = File.GetLastAccessTime(filePath).ToString()
                returnlist.Add(objfile)
            Next
        Catch
        End Try
        Return returnlist
    End Function

    Public Shared Function GetFiles(parent As AdvancedDirectory) As List(Of AdvancedFile)
        Dim returnlist As List(Of AdvancedFile) = New List(Of AdvancedFile)
        Try
            For Each filePath As String In Directory.GetFiles(parent.Path)
                Dim objfile As AdvancedFile = New AdvancedFile(filePath, AdvancedFile.StatusTypes.local)
                objfile.Status = AdvancedFile.StatusTypes.local
                objfile.LastAccess = File.GetLastAccessTime(filePath).ToString()
                returnlist.Add(objfile)
            Next
        Catch
        End Try
        Return returnlist
    End Function

    Public Shared Function GetDirectories(path As String) As List(Of AdvancedDirectory)
        Try
            Dim returnlist As List(Of AdvancedDirectory) = New List(Of AdvancedDirectory)
            For Each dir As String In Directory.GetDirectories(path)
                Dim objdir As AdvancedDirectory = New AdvancedDirectory(dir, AdvancedDirectory.StatusTypes.Local)
                objdir.Status = AdvancedDirectory.StatusTypes.Local
                objdir.LastAccess = Directory.GetLastAccessTime(dir).ToString()
                returnlist.Add(objdir)
            Next
            Return returnlist
        Catch
            ' Unlike GetFiles, a failure here returns Nothing rather than an empty list, so
            ' callers must check for Nothing.
            Return Nothing
        End Try
    End Function

    Public Shared Function GetDirectories(parent As AdvancedDirectory) As List(Of AdvancedDirectory)
        Dim returnlist As List(Of AdvancedDirectory) = New List(Of AdvancedDirectory)
        ' This overload has no Try, so a missing or unreadable parent.Path throws to the caller.
        For Each dir As String In Directory.GetDirectories(parent.Path)
            Dim objdir As AdvancedDirectory = New AdvancedDirectory(dir, AdvancedDirectory.StatusTypes.Local)
            objdir.Status = AdvancedDirectory.StatusTypes.Local
            objdir.LastAccess = Directory.GetLastAccessTime(dir).ToString()
            returnlist.Add(objdir)
        Next
        Return returnlist
    End Function
End Class

End Namespace
