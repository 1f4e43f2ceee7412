' Stands in for the Jet OLE DB provider (System.Data.OleDb with Microsoft.Jet.OLEDB.4.0), which Mono cannot
' open: the code gallery's SQL runs on a SQLite file (Mono.Data.Sqlite over libsqlite3) at the Data Source
' of the Jet connection string. "?" parameters bind by position, as in OLE DB.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class OleDbConnection
    Friend ReadOnly Sqlite As New SqliteConnection
    Public Property ConnectionString As String

    Public Sub Open()
        Sqlite.ConnectionString = "Data Source=" & Regex.Match(ConnectionString, "Data Source=([^;]*)").Groups(1).Value
        Sqlite.Open()
    End Sub

    Public Sub Close()
        Sqlite.Close()
    End Sub
End Class

Public Class OleDbCommand
    Private ReadOnly Command As New SqliteCommand
    Public Property Connection As OleDbConnection
    Public Property CommandText As String

    Public Sub New()
    End Sub

    Public Sub New(sql As String, cn As OleDbConnection)
        CommandText = sql
        Connection = cn
    End Sub

    ' Object, so that callers bind AddWithValue late and need no reference to Mono.Data.Sqlite.
    Public ReadOnly Property Parameters As Object
        Get
            Return Command.Parameters
        End Get
    End Property

    ' SQLite has no ADD PRIMARY KEY: a unique index keeps the IDs apart as Jet's key did.
    Public Function ExecuteNonQuery() As Integer
        Command.Connection = Connection.Sqlite
        Command.CommandText = Regex.Replace(CommandText, "ALTER TABLE (\w+) ADD PRIMARY KEY \((\w+)\)", "CREATE UNIQUE INDEX $1_$2 ON $1($2)")
        Return Command.ExecuteNonQuery()
    End Function
End Class

Public Class OleDbDataAdapter
    Private ReadOnly Adapter As SqliteDataAdapter

    Public Sub New(sql As String, cn As OleDbConnection)
        Adapter = New SqliteDataAdapter(sql, cn.Sqlite)
    End Sub

    Public Function Fill(dt As DataTable) As Integer
        Return Adapter.Fill(dt)
    End Function
End Class
