Public Class About
    Private Sub About_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        NameLabel.Text = My.Application.Info.ProductName
        ' A second showing finds "{0}" already replaced, and Format leaves the text as it is.
        VersionLabel.Text = String.Format(VersionLabel.Text, My.Application.Info.Version)
    End Sub
End Class
