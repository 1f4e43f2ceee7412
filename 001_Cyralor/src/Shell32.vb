''' <summary>
''' Icons for files and folders, as the FTP client and the file explorer plugin show them. Shell
''' icons come from Windows' shell32, which this host lacks: folders, drives and roots get the
''' folder image, files the page image.
''' </summary>
Public Class Shell32
    Public Shared Function GetFileIcon(nameOrExtension As String, large As Boolean) As Image
        If IO.Directory.Exists(nameOrExtension) Then Return My.Resources.folder
        Return My.Resources.page_white
    End Function

    Public Shared Function GetFolderIcon(path As String) As Image
        Return My.Resources.folder
    End Function
End Class
