' Shows drives and their contents as a lazily filled tree. Each non-empty drive or folder gets a
' blank placeholder child so it can be expanded, and expanding swaps that placeholder for the real
' entries. Node.Tag is True for files and False for drives and folders, and double-click or Enter
' opens only file nodes in a new document form. Icons are cached in IconImageList, keyed by drive
' name, file extension or folder path.
Imports System.IO
Imports Cyralor
Public Class MainFrm

    Private Sub MainFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On Linux the paths are joined with "/", and the root "/" gives "//" that is collapsed
        ' where FullPath is read.
        TreeView1.PathSeparator = Path.DirectorySeparatorChar
        Dim Drives As DriveInfo() = DriveInfo.GetDrives()
        For Each Drive As DriveInfo In Drives
            ' The drive name, such as "C:\", becomes the node text, so FullPath for its
            ' descendants starts with it.
            Dim Node As New TreeNode(Drive.Name)
            Node.ImageKey = Drive.Name
            Node.SelectedImageKey = Drive.Name
            IconImageList.Images.Add(Drive.Name, Shell32.GetFileIcon(Drive.Name, False))
            TreeView1.Nodes.Add(Node)
            Node.Tag = False
            ' A drive that cannot be read, such as one that is not ready, throws here and is left
            ' without a placeholder, so it cannot be expanded.
            Try
                If IsDirectoryEmpty(Drive.Name) = False Then
                    Node.Nodes.Add("")
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub

    Public Function IsDirectoryEmpty(ByVal path As String) As Boolean
        ' Or does not short-circuit, so both listings are always fetched in full, even when files
        ' alone would settle the answer.
        Return Not ((Directory.GetFiles(path).Length > 0) Or (Directory.GetDirectories(path).Length > 0))
    End Function

    ''' <summary>
    ''' Called on each expansion. Files are added before folders, and a failure on a single entry
    ''' skips only that entry.
    ''' </summary>
    Private Sub LoadFiles(ByRef Node As TreeNode)
        For Each file As String In Directory.GetFiles(Node.FullPath.Replace("//", "/"))
            Try
                Dim fi As New FileInfo(file)
                Dim ext As String = fi.Extension
                Dim _Node As New TreeNode(fi.Name)
                _Node.ImageKey = ext

                Node.Nodes.Add(_Node)
                ' Files that share an extension reuse one cached icon.
                If IconImageList.Images.ContainsKey(ext) = False Then
                    IconImageList.Images.Add(ext, Shell32.GetFileIcon(ext, False))
                End If
                _Node.SelectedImageIndex = IconImageList.Images.IndexOfKey(ext)
                _Node.Tag = True

            Catch ex As Exception

            End Try
        Next

        For Each dir As String In Directory.GetDirectories(Node.FullPath.Replace("//", "/"))
            Try
                Dim _Node As New TreeNode(New DirectoryInfo(dir).Name)
                ' Folder icons are keyed by full path, so every folder gets its own cache entry.
                _Node.ImageKey = dir
                _Node.SelectedImageKey = dir
                If IconImageList.Images.ContainsKey(dir) = False Then
                    ' Any doubled backslash in the path is collapsed before the icon lookup.
                    IconImageList.Images.Add(dir, Shell32.GetFolderIcon(dir.Replace("\\", "\")))
                End If
                Node.Nodes.Add(_Node)
                If IsDirectoryEmpty(dir) = False Then
                    _Node.Nodes.Add("")
                End If
                _Node.Tag = False
            Catch ex As Exception

            End Try

        Next
    End Sub

    Private Sub TreeView1_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterExpand
        ' Clearing drops the placeholder and any children loaded earlier, so each expansion
        ' reloads the folder from disk.
        e.Node.Nodes.Clear()
        Call LoadFiles(e.Node)
    End Sub

    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        If TreeView1.SelectedNode IsNot Nothing Then
            ' Folder nodes whose setup threw before Tag was set still hold Nothing, and CBool
            ' turns that into False, so they are ignored here.
            If CBool(TreeView1.SelectedNode.Tag) = True Then
                Dim fp As String = TreeView1.SelectedNode.FullPath.Replace("//", "/")
                Dim doc As New DocumentDockableForm
                doc.OpenFile(fp)
            End If
        End If
    End Sub

    Private Sub TreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyDown
        ' Enter opens the selected file the same way a double-click does.
        If e.KeyCode = Keys.Enter Then
            If TreeView1.SelectedNode IsNot Nothing Then
                If CBool(TreeView1.SelectedNode.Tag) = True Then
                    Dim fp As String = TreeView1.SelectedNode.FullPath.Replace("//", "/")
                    Dim doc As New DocumentDockableForm
                    doc.OpenFile(fp)
                End If
            End If
        End If
    End Sub
End Class
