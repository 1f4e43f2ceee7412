' Appends a category name typed by the user to a pipe-terminated list stored in one Rubriken2 row.
' showMe must run first: it stores the language and row ID, then shows the form modally for the
' button handler to use. On success the dialog closes; on failure an error label appears.
Imports OleDb = OleDbSqlite
Public Class CodeGallery_addCategorie
    Dim sprache As String = ""
    Dim ID As String = ""
    Dim aktkategorien As String = ""
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim success As Boolean = False
        Try
            Dim connectionA As New OleDb.OleDbConnection
            Dim commandA As New OleDb.OleDbCommand
            connectionA.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + CodeGallery.DataBasePath + ";"
            commandA.Connection = connectionA
            connectionA.Open()
            ' The language's stored categories, to which the new one is appended.
            commandA.CommandText = "select Kategorie from Rubriken2 where ID = ?"
            commandA.Parameters.AddWithValue("@ID", ID)
            aktkategorien = commandA.ExecuteScalar()
            ' Parameters bind to the ? markers by position, not by name, so the ID must be cleared
            ' before the three update values are added in marker order.
            commandA.Parameters.Clear()
            commandA.CommandText = "Update Rubriken2 SET Sprache = ?, Kategorie = ? where ID = ?"
            commandA.Parameters.AddWithValue("@Sprache", sprache)
            ' Each entry ends with "|": stored "VB|C#|" plus "SQL" becomes "VB|C#|SQL|".
            commandA.Parameters.AddWithValue("@Kategorie", aktkategorien & TextBox1.Text & "|")
            commandA.Parameters.AddWithValue("@ID", ID)
            commandA.ExecuteNonQuery()
            connectionA.Close()
            success = True
        Catch ex As Exception
            ' Only Jet's error 3163 (the field is too small for the data), in any language, triggers
            ' widening; any other error just shows the label.
            If TryCast(ex, OleDb.OleDbException)?.Errors(0).SQLState = "3163" Then
                Dim connectionB As New OleDb.OleDbConnection
                Dim commandB As New OleDb.OleDbCommand
                connectionB.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + CodeGallery.DataBasePath + ";"
                commandB.Connection = connectionB
                connectionB.Open()
                ' The width equals the length the update tried to write: 6 + 1 + 3 = 10 in the
                ' example above.
                commandB.CommandText = "ALTER TABLE Rubriken2 ALTER COLUMN Kategorie varchar(" & (aktkategorien + "|" + TextBox1.Text).Length & ")"
                commandB.ExecuteNonQuery()
                connectionB.Close()
            End If
        End Try
        ' After widening, success is still false, so the dialog stays open and a second click
        ' repeats the update.
        If success Then
            Me.Close()
        Else
            Label2.Text = My.Resources.MainFrm_ThereWasAnError_Text
        End If
    End Sub
    Public Sub showMe(ByVal sprache_ As String, ByVal id_ As String)
        ID = id_
        sprache = sprache_

        Me.ShowDialog()
    End Sub
End Class
