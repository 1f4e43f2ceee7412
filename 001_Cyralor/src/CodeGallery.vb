' Keeps a gallery of code snippets in a Jet (Access) database file, listing their titles and
' showing the selected entry's code, description and highlighting in a side panel. On load the
' form creates the database if the file is missing and then calls RefreshEntries. RefreshEntries
' reloads the whole Items table into publicdt. The edit, rename, delete and click handlers look up
' the selected list item's ID in publicdt rather than querying the database. Each write opens its
' own connection, runs one command, closes it and then calls RefreshEntries, so the list and
' publicdt match the file again.
Imports System.IO
Imports OleDbSqlite
Public Class CodeGallery
    Inherits AdvancedDockableForm

    ''' <summary>
    ''' Snapshot of the Items table from the last RefreshEntries; because it is filled with select
    ''' *, column positions follow the CREATE TABLE order: 0 ID, 1 Description, 2 Content, 3 Lexer,
    ''' 4 Category, 5 Title.
    ''' </summary>
    Public publicdt As DataTable
    Private oldtext As String = ""

    ''' <summary>
    ''' Built when the form is constructed, from MainFrm.DataPath; every connection string in this
    ''' class is made from this path.
    ''' </summary>
    Public DataBasePath As String = Path.Combine(MainFrm.DataPath, "Codegallery.mdb")

    ''' <summary>
    ''' Enables or disables every control in the right-hand panel; disabling also blanks the title,
    ''' description and code, so no earlier entry stays visible.
    ''' </summary>
    Private Sub ChangeInfoPanelEnabledState(ByVal Enabled As Boolean)
        For Each ctl As Control In SplitContainer1.Panel2.Controls
            ctl.Enabled = Enabled
        Next

        If Not Enabled Then
            TitleLabel.Text = "-"
            Description.Text = ""
            EditorScintilla.Text = ""
        End If

        ' Forced on last, so a new entry can be added whatever the loop above did.
        NewButton.Enabled = True
    End Sub

    ''' <summary>
    ''' The editor is created here and added to CodePanel before anything else, because
    ''' RefreshEntries ends in ChangeInfoPanelEnabledState, which writes to EditorScintilla.Text.
    ''' </summary>
    Private Sub CodeGallery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.EditorScintilla = New ScintillaNET.Scintilla
        Me.EditorScintilla.Dock = DockStyle.Fill
        Me.EditorScintilla.BorderStyle = BorderStyle.FixedSingle
        Me.EditorScintilla.Scrolling.ScrollBars = ScrollBars.Vertical
        Me.CodePanel.Controls.Add(Me.EditorScintilla)
        Me.EditorScintilla.AutoSize = True

        ' An existing file is opened as it is, so its Items table must already have the columns in
        ' the order listed in CreateDatabase.
        If Not File.Exists(DataBasePath) Then
            CreateDatabase()
        End If

        RefreshEntries()
        ChangeInfoPanelEnabledState(False)
    End Sub

    Private Sub CreateDatabase()
        Dim cn As OleDbConnection = New OleDbConnection()

        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + DataBasePath + ";"

        cn.Open()

        ' IDs are stored as text and are passed as strings in the commands below. Description,
        ' content and title are memo fields, as they may be longer than 50 characters.
        Dim oleCmd As New OleDbCommand("CREATE TABLE Items(ID nvarchar(50), Description longtext, Content longtext, Lexer nvarchar(50), Category nvarchar(50), Title longtext)", cn)

        oleCmd.ExecuteNonQuery()
        ' With ID as primary key, inserting a duplicate ID makes the database raise an
        ' OleDbException instead of storing a second row.
        Dim oleCmd2 As New OleDbCommand("ALTER TABLE Items ADD PRIMARY KEY (ID)", cn)

        oleCmd2.ExecuteNonQuery()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch: each item's Tag holds the row's ID, and its text is the
    ''' URL-decoded title, so a stored "Hello+World" is shown as "Hello World".
    ''' </summary>
    Public Sub RefreshEntries()
        EntriesListView.Items.Clear()
        Dim cn As OleDbConnection = New OleDbConnection()
        Dim dt As New DataTable

        dt.Clear()

        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + DataBasePath + ";"

        cn.Open()


        Dim ad As New OleDbDataAdapter("select * from Items", cn)
        ad.Fill(dt)
        ' publicdt is replaced by the new table, so row indices found before a refresh must not be
        ' reused after it.
        publicdt = dt
        For i = 0 To dt.Rows.Count - 1
            Dim item As New ListViewItem
            item.Tag = dt.Rows(i).ItemArray(0)
            item.Text = Web.HttpUtility.UrlDecode(dt.Rows(i).ItemArray(5).ToString)
            EntriesListView.Items.Add(item)
        Next

        ChangeInfoPanelEnabledState(False)
    End Sub

    ''' <summary>
    ''' Handles EditButton. With no selection, SelectedItems(0) throws and the empty Catch skips
    ''' straight to RefreshEntries, which always runs.
    ''' </summary>
    Private Sub EditButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditButton.Click
        Try
            ' Select filters by the text ID taken from the Tag, and (0) takes the first match;
            ' IndexOf then turns that row into its position in publicdt.Rows.
            Dim tmpindex As Integer = publicdt.Rows.IndexOf(publicdt.Select("ID = '" & EntriesListView.SelectedItems(0).Tag & "'")(0))
            Dim ei As New CodeGalleryEditor
            Dim item As New CodeGalleryItem
            item.Description = publicdt.Rows(tmpindex).ItemArray(1).ToString
            item.Code = Web.HttpUtility.UrlDecode(publicdt.Rows(tmpindex).ItemArray(2).ToString)
            item.Title = publicdt.Rows(tmpindex).ItemArray(5).ToString
            item.Language = publicdt.Rows(tmpindex).ItemArray(3)
            item.Category = publicdt.Rows(tmpindex).ItemArray(4)
            item = ei.ShowDialog(item)

            Dim cn As OleDbConnection = New OleDbConnection()
            Dim cmd1 As OleDbCommand = New OleDbCommand()

            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + DataBasePath + ";"
            cmd1.Connection = cn

            cn.Open()

            ' OLE DB binds ? placeholders by position, not by name, so the AddWithValue calls
            ' below must stay in this exact order, with ID last.
            cmd1.CommandText = "UPDATE Items SET Description = ?, Content = ?, Lexer = ?, Category = ?, Title = ? where ID = ?"
            ' A Nothing property is stored as empty text.
            cmd1.Parameters.AddWithValue("@Description", If(item.Description, ""))
            cmd1.Parameters.AddWithValue("@Content", If(item.Code, ""))
            cmd1.Parameters.AddWithValue("@Lexer", If(item.Language, ""))
            cmd1.Parameters.AddWithValue("@Category", If(item.Category, ""))
            cmd1.Parameters.AddWithValue("@Title", If(item.Title, ""))
            ' The ID is read from the located row itself and passed as text, matching the nvarchar
            ' column.
            cmd1.Parameters.AddWithValue("@ID", CStr(publicdt.Rows(tmpindex)(0)))

            cmd1.ExecuteNonQuery()
            cn.Close()

            MessageBox.Show(My.Resources.CodeGallery_SaveButton_Success_Text, My.Resources.CodeGallery_RemoveEntryMenuItem_Success_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As OleDbException
            MessageBox.Show(My.Resources.MainFrm_ThereWasAnError_Text, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch
        End Try
        RefreshEntries()
    End Sub

    ''' <summary>
    ''' Opens the editor with no item; a Nothing result means nothing is saved. Title, language,
    ''' category and code must all be non-empty, but the description may be empty.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Dim ei As New CodeGalleryEditor
        Dim ni As CodeGalleryItem = ei.ShowDialog(Nothing)
        If Not ni Is Nothing Then
            If String.IsNullOrEmpty(ni.Title) Or String.IsNullOrEmpty(ni.Language) Or String.IsNullOrEmpty(ni.Category) Or String.IsNullOrEmpty(ni.Code) Then
                MessageBox.Show(My.Resources.MainFrm_ThereWasAnError_Text, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            Try
                Dim cn As OleDbConnection = New OleDbConnection()
                Dim cmd1 As OleDbCommand = New OleDbCommand()
                Dim dt As New DataTable

                dt.Clear()

                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + DataBasePath + ";"
                cmd1.Connection = cn

                cn.Open()


                ' The table is read again here rather than taken from publicdt, so the new ID is
                ' worked out from what the file holds now.
                Dim ad As New OleDbDataAdapter("select * from Items", cn)
                ad.Fill(dt)

                cmd1.CommandText = "INSERT INTO Items(ID , Description, Content, Lexer, Category, Title) VALUES (?, ?, ?, ?, ?, ?)"
                ' The new ID is one above the highest stored ID, as text, so it stays free after a delete.
                cmd1.Parameters.AddWithValue("@ID", CStr(dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0)) + 1).DefaultIfEmpty(0).Max()))
                cmd1.Parameters.AddWithValue("@Description", If(ni.Description, ""))
                cmd1.Parameters.AddWithValue("@Content", If(ni.Code, ""))
                cmd1.Parameters.AddWithValue("@Lexer", If(ni.Language, ""))
                cmd1.Parameters.AddWithValue("@Category", If(ni.Category, ""))
                cmd1.Parameters.AddWithValue("@Title", If(ni.Title, ""))

                cmd1.ExecuteNonQuery()
                cn.Close()
                ' The list is reloaded only after a successful insert.
                RefreshEntries()
            Catch ex As OleDbException
                MessageBox.Show(My.Resources.MainFrm_ThereWasAnError_Text, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' These handlers have no Handles clause; they call the button handlers directly, passing
    ''' Nothing, since those handlers never read sender or e.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs)
        NewButton_Click(Nothing, Nothing)
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As EventArgs)
        EditButton_Click(Nothing, Nothing)
    End Sub

    Private Sub RefreshMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshEntries()
    End Sub

    ''' <summary>
    ''' Prompts for a new title and updates only the Title column of the selected entry. With no
    ''' selection, SelectedItems(0) throws and the empty Catch ends the method without any message.
    ''' </summary>
    Private Sub RenameMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim cn As OleDbConnection = New OleDbConnection()
            Dim cmd1 As OleDbCommand = New OleDbCommand()

            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + DataBasePath + ";"
            cmd1.Connection = cn

            cn.Open()
            Dim tmpindex As Integer = 0

            For i = 0 To publicdt.Rows.Count - 1
                ' Compares as integers, so the Tag must convert to a number.
                If CInt(publicdt.Rows(i)(0)) = CInt(EntriesListView.SelectedItems(0).Tag) Then
                    tmpindex = CInt(publicdt.Rows(i)(0))
                    Exit For
                End If
            Next


            cmd1.CommandText = "UPDATE Items SET Title = ? where ID = ?;"
            ' If the input box returns Nothing, an empty title is stored.
            cmd1.Parameters.AddWithValue("@Title", If(AdvancedLib.UI.AdvancedInputBox.Show(My.Resources.CodeGallery_RenameMenuItem_Ask_Text, My.Resources.CodeGallery_RenameMenuItem_Ask_Caption, Me.Icon, ""), ""))
            cmd1.Parameters.AddWithValue("@ID", CStr(tmpindex))

            cmd1.ExecuteNonQuery()
            cn.Close()

            MessageBox.Show(My.Resources.CodeGallery_SaveButton_Success_Text, My.Resources.CodeGallery_RemoveEntryMenuItem_Success_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            RefreshEntries()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deletes the row whose ID equals the selected item's Tag and
    ''' reloads the list.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
        If MessageBox.Show(My.Resources.CodeGallery_RemoveEntryMenuItem_Ask_Text, My.Resources.CodeGallery_RemoveEntryMenuItem_Ask_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim cn As OleDbConnection = New OleDbConnection()
                Dim cmd1 As OleDbCommand = New OleDbCommand()

                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + DataBasePath + ";"
                cmd1.Connection = cn

                cn.Open()
                Dim tmpindex As Integer = 0

                For i = 0 To publicdt.Rows.Count - 1
                    If CInt(publicdt.Rows(i)(0)) = EntriesListView.SelectedIndices(0) Then
                        tmpindex = CInt(publicdt.Rows(i)(0))
                        Exit For
                    End If
                Next

                ' The Tag goes through CInt and then CStr, so a non-numeric Tag throws before any
                ' SQL runs and the empty Catch drops it.
                cmd1.CommandText = "delete from Items where ID = '" & CStr(CInt(EntriesListView.SelectedItems(0).Tag)) & "'"

                cmd1.ExecuteNonQuery()
                cn.Close()
                RefreshEntries()

                MessageBox.Show(My.Resources.CodeGallery_RemoveEntryMenuItem_Success_Text, My.Resources.CodeGallery_RemoveEntryMenuItem_Success_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
            End Try
        End If

        ' Runs whether the answer was Yes or No; after a delete the reload has emptied the
        ' selection, so the panel ends up disabled.
        If EntriesListView.SelectedItems.Count = 0 Or EntriesListView.Items.Count = 0 Then
            ChangeInfoPanelEnabledState(False)
        Else
            ChangeInfoPanelEnabledState(True)
        End If
    End Sub

    ''' <summary>
    ''' Shows the clicked entry: the row is found by ID as in EditButton_Click, and the stored code
    ''' is URL-decoded into the editor.
    ''' </summary>
    Private Sub EntriesListView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EntriesListView.Click
        If EntriesListView.SelectedItems.Count = 0 Or EntriesListView.Items.Count = 0 Then
            ChangeInfoPanelEnabledState(False)
            Exit Sub
        Else
            ChangeInfoPanelEnabledState(True)
        End If

        Dim tmp As Integer = publicdt.Rows.IndexOf(publicdt.Select("ID = '" & EntriesListView.SelectedItems(0).Tag & "'")(0))
        EditorScintilla.Text = Web.HttpUtility.UrlDecode(publicdt.Rows(tmp).ItemArray(2).ToString)

        ' The stored Lexer text is matched against MainFrm.Lexers by name and the first match
        ' styles the editor; if no name matches, this method applies no lexer.
        For Each lex In MainFrm.Lexers
            If lex.Name = publicdt.Rows(tmp).ItemArray(3).ToString Then
                DocumentDockableForm.SetEditor(lex, EditorScintilla, True)
                Exit For
            End If
        Next

        For Each lex In MainFrm.Lexers
            If lex.Name = CStr(publicdt.Rows(tmp).ItemArray(3)) Then
            End If
        Next
        EditorScintilla.Refresh()
        ' Title and description are shown as stored, without the URL decoding used for the list
        ' text.
        TitleLabel.Text = publicdt.Rows(tmp).ItemArray(5).ToString
        Description.Text = publicdt.Rows(tmp).ItemArray(1).ToString
    End Sub
End Class
