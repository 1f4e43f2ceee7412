' Builds the list of syntax lexers the main form offers from three sources: a plain-text entry,
' XML files in a languages folder beside the executable, and XML configurations embedded in the
' ScintillaNET assembly. User files are deserialized into ScintillaNET's Configuration type.
' Embedded ones are parsed with XPath into a partly prepared Lexer. The finished list is sorted by
' display name, and each entry becomes a menu item whose click asks the main form to switch
' syntax.
Imports System.IO

Public Class Rule
    Public Name As String
    Public Index As Integer
    Public Keywords As New List(Of String)
End Class

Public Class Style
    Public Name As String
    Public Value As String
End Class

Public Class Lexer

    Public Property Name As String = ""
    Public Property InternalName As String

    Public Property Extensions As New List(Of String)

    Public Property Keywords As New List(Of String)

    ''' <summary>
    ''' Replaces the form's lexer list each call, so earlier entries are discarded. The returned
    ''' count leaves out the plain-text entry.
    ''' </summary>
    Public Shared Function LoadLexers(ByRef _MainFrm As MainFrm) As Integer
        _MainFrm.Lexers = New List(Of Lexer)

        ' Add the Default TXT lexer
        _MainFrm.Lexers.Add(New Lexer With {.Extensions = New List(Of String)(New String() {".txt"}), .InternalName = "text", .Keywords = Nothing, .Name = "Text"})

        ' Counts loaded lexers. For example, two readable files plus ten embedded configurations
        ' return 12.
        Dim i As Integer = 0
        Dim d As String

        If Directory.Exists(Application.StartupPath & "\languages") Then
            For Each d In Directory.GetFiles(Application.StartupPath & "\languages\")
                If d.EndsWith(".xml") Then
                    ' A file that cannot be read or deserialized shows a message naming it and is
                    ' skipped, and loading goes on with the next file.
                    Try
                        Dim _l As Lexer = LoadFromFile(d)
                        _MainFrm.Lexers.Add(_l)
                        i += 1
                    Catch ex As Exception
                        MessageBox.Show(String.Format(Global.Cyralor.My.Resources.Resources.MainFrm_LoadLexers_FileCorrupted, New FileInfo(d).Name))
                    End Try
                End If
            Next
        End If

        ' Add all built-in Lexers
        Dim reps = GetType(ScintillaNET.Scintilla).Assembly.GetManifestResourceNames()
        For Each rep In reps
            ' The embedded default configuration never becomes a selectable entry.
            If rep = "ScintillaNET.Configuration.Builtin.default.xml" Then Continue For

            If rep.StartsWith("ScintillaNET.Configuration.Builtin.") AndAlso rep.EndsWith(".xml") Then
                ' The preset InternalName is the resource name without its prefix, such as
                ' "cs.xml". FillingLexer then overwrites it with the Language element's Name
                ' attribute.
                _MainFrm.Lexers.Add(LoadFromResource(New Lexer With {.InternalName = rep.Replace("ScintillaNET.Configuration.Builtin.", "")},
                        GetType(ScintillaNET.Scintilla).Assembly.GetManifestResourceStream(rep)))
                i += 1
            End If
        Next

        ' Update the SyntaxMenu - the _MainFrm control of MenuItems 
        _MainFrm.SyntaxDropdownButton.DropDownItems.Clear()
        ' Names default to "", so lexers with no public name sort to the top.
        _MainFrm.Lexers.Sort(Function(x, y) x.Name.CompareTo(y.Name))
        For Each l As Lexer In _MainFrm.Lexers
            Dim newSyntaxDropdownItem As New MenuItem(l.Name)
            AddHandler newSyntaxDropdownItem.Click,
                Sub(s, _e)
                    ' The item's text, which is the lexer's display name, is the key passed to
                    ' SetSyntax. The button label changes only when SetSyntax returns True, but
                    ' the dropdown closes either way.
                    Dim mi As MenuItem = DirectCast(s, MenuItem)
                    If MainFrm.SetSyntax(mi.Text) Then
                        MainFrm.SyntaxDropdownButton.Text = mi.Text
                        MainFrm.SyntaxDropdownButton.ToolTipText = mi.Text
                    End If
                    MainFrm.SyntaxDropdownButton.HideDropDown()
                End Sub
            _MainFrm.SyntaxMenu.MenuItems.Add(newSyntaxDropdownItem)

        Next
        Return i
    End Function

    ''' <summary>
    ''' Any field missing from the file keeps its default: Name "", an empty Extensions list, an
    ''' empty Keywords list and InternalName Nothing.
    ''' </summary>
    Public Shared Function LoadFromFile(_path As String) As Lexer
        Dim _ConfigFile As New Xml.Serialization.XmlSerializer(GetType(ScintillaNET.Configuration.Configuration))
        Dim _XmlObj As ScintillaNET.Configuration.Configuration
        ' The file is closed also when it is no configuration and Deserialize throws.
        Using _Stream = File.Open(_path, FileMode.Open)
            _XmlObj = _ConfigFile.Deserialize(_Stream)
        End Using

        Dim l As New Lexer

        If _XmlObj.AutoComplete_List IsNot Nothing Then
            l.Keywords = _XmlObj.AutoComplete_List.Split(" "c).ToList
            l.Keywords.Sort()
        End If
        ' User files separate extensions with commas, while embedded configurations use spaces.
        If _XmlObj.Extensions IsNot Nothing Then l.Extensions = _XmlObj.Extensions.Split(","c).ToList
        If _XmlObj.Language IsNot Nothing Then l.InternalName = _XmlObj.Language
        If _XmlObj.PublicName IsNot Nothing Then l.Name = _XmlObj.PublicName

        Return l
    End Function

    Public Shared Function LoadFromResource(_input As Lexer, _stream As IO.Stream) As Lexer
        Return FillingLexer(_input, _stream)
    End Function

    Private Shared Function FillingLexer(_input As Lexer, _stream As IO.Stream) As Lexer
        Dim _Dom As New Xml.XmlDocument()
        ' With no resolver, external DTDs and entities referenced by the document are not fetched.
        _Dom.XmlResolver = Nothing
        _Dom.Load(_stream)

        Dim node As Xml.XmlNode = _Dom.SelectSingleNode("//Language")
        ' Takes the first Language element anywhere in the document and expects it to carry a Name
        ' attribute.
        _input.InternalName = node.Attributes("Name").Value
        If node.Attributes("PublicName") IsNot Nothing Then _input.Name = node.Attributes("PublicName").Value

        If node.SelectSingleNode("Extensions/text()") IsNot Nothing Then _input.Extensions = node.SelectSingleNode("Extensions/text()").Value.Trim.Split(" "c).ToList

        If node.SelectSingleNode("AutoComplete//List/text()") IsNot Nothing Then
            Dim autoCompleteList As String = node.SelectSingleNode("AutoComplete//List/text()").Value.Trim.Replace(vbNewLine, "")
            ' A single pass is not enough: "a    b" becomes "a  b" after one pass and "a b" after
            ' the second.
            Do While autoCompleteList.Contains("  ")
                autoCompleteList = autoCompleteList.Replace("  ", " ")
            Loop
            _input.Keywords = autoCompleteList.Split(" "c).ToList
            _input.Keywords.Sort()
        End If
        Return _input
    End Function

End Class
