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

    ' SQLite has no ADD PRIMARY KEY: a unique index keeps the IDs apart as Jet's key did. SQLite keeps no
    ' text width: a CHECK refuses a longer value with Jet's error 3163, and ALTER COLUMN copies the table
    ' into one of the new width (without its indexes).
    Public Function ExecuteNonQuery() As Integer
        Command.Connection = Connection.Sqlite
        Command.CommandText = Regex.Replace(CommandText, "ALTER TABLE (\w+) ADD PRIMARY KEY \((\w+)\)", "CREATE UNIQUE INDEX $1_$2 ON $1($2)")
        If CommandText.StartsWith("CREATE TABLE") Then Command.CommandText = Regex.Replace(CommandText, "(\w+) (n?varchar)\((\d+)\)", "$1 $2($3) CHECK(length($1) <= $3)")
        Dim alter As Match = Regex.Match(CommandText, "ALTER TABLE (\w+) ALTER COLUMN (\w+) (n?varchar)\((\d+)\)")
        If alter.Success Then
            Dim t As String = alter.Groups(1).Value, c As String = alter.Groups(2).Value
            Dim find As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @t", Connection.Sqlite)
            find.Parameters.AddWithValue("@t", t)
            Dim create As String = CStr(find.ExecuteScalar())
            create = Regex.Replace(create, "\b" & c & " \w+(\(\d+\))?( CHECK\(length\(\w+\) <= \d+\))?", c & " " & alter.Groups(3).Value & "(" & alter.Groups(4).Value & ") CHECK(length(" & c & ") <= " & alter.Groups(4).Value & ")")
            Command.CommandText = "CREATE TABLE " & t & "_altered" & create.Substring(create.IndexOf("(")) & "; INSERT INTO " & t & "_altered SELECT * FROM " & t & "; DROP TABLE " & t & "; ALTER TABLE " & t & "_altered RENAME TO " & t
        End If
        Try
            Return Command.ExecuteNonQuery()
        Catch ex As SqliteException When ex.Message.Contains("CHECK constraint failed")
            Throw New OleDbException("The field is too small to accept the amount of data you attempted to add. Try inserting or pasting less data.", "3163")
        Catch ex As SqliteException
            Throw New OleDbException(ex.Message, "")
        End Try
    End Function

    Public Function ExecuteScalar() As Object
        Command.Connection = Connection.Sqlite
        Command.CommandText = CommandText
        Try
            Return Command.ExecuteScalar()
        Catch ex As SqliteException
            Throw New OleDbException(ex.Message, "")
        End Try
    End Function
End Class

' Jet's errors: the Jet error number is the SQLState of the first entry of Errors.
Public Class OleDbException
    Inherits Exception
    Public ReadOnly Errors As OleDbError()

    Public Sub New(message As String, sqlState As String)
        MyBase.New(message)
        Errors = {New OleDbError With {.Message = message, .SQLState = sqlState}}
    End Sub
End Class

Public Class OleDbError
    Public Property Message As String
    Public Property SQLState As String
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
