' Stands in for ScintillaNET 2.x's ScintillaNET.Configuration: the language settings kept in the
' "languages" folder (XmlSerializer) and the editor's ConfigurationManager, which takes the comment
' markers of the chosen language from the built-in resource or from <CustomLocation>/<Language>.xml.
Namespace Configuration

    Public Class Configuration
        Public Property PublicName As String
        Public Property Language As String
        Public Property Extensions As String
        Public Property AutoComplete_List As String
        Public Property Lexing_Language As String
        Public Property Lexing_LineCommentPrefix As String
        Public Property Lexing_StreamCommentPrefix As String
        Public Property Lexing_StreamCommentSuffix As String
        Public Property Indentation_TabWidth As Integer?
        Public Property Indentation_SmartIndentType As SmartIndent?
        Public Property Lexing_Keywords As New KeyWordConfigList
    End Class

    Public Class KeyWordConfig
        Public Property List As Integer
        Public Property Value As String

        Public Sub New()
        End Sub

        Public Sub New(list As Integer, value As String, inherit As Boolean?)
            Me.List = list
            Me.Value = value
        End Sub
    End Class

    Public Class KeyWordConfigList
        Inherits List(Of KeyWordConfig)

        ''' <summary>Looks a keyword set up by its List number.</summary>
        Default Public Overloads ReadOnly Property Item(list As String) As KeyWordConfig
            Get
                Return Find(Function(k) k.List = CInt(list))
            End Get
        End Property
    End Class

    Public Class ConfigurationManager
        Private ReadOnly owner As Scintilla
        Private _language As String

        Friend Sub New(owner As Scintilla)
            Me.owner = owner
        End Sub

        Public Property CustomLocation As String

        Public Property Language As String
            Get
                Return _language
            End Get
            Set(value As String)
                _language = value
                Dim line As String = Nothing, start As String = Nothing, [end] As String = Nothing
                Dim s = GetType(Scintilla).Assembly.GetManifestResourceStream("ScintillaNET.Configuration.Builtin." & value & ".xml")
                If s IsNot Nothing Then
                    Dim d As New Xml.XmlDocument
                    d.Load(s)
                    Dim n = d.SelectSingleNode("//Language/Lexing")
                    line = n?.Attributes("LineCommentPrefix")?.Value
                    start = n?.Attributes("StreamCommentPrefix")?.Value
                    [end] = n?.Attributes("StreamCommentSuffix")?.Value
                End If
                Dim file = IO.Path.Combine(If(CustomLocation, ""), value & ".xml")
                If CustomLocation IsNot Nothing AndAlso IO.File.Exists(file) Then
                    Using f = IO.File.OpenRead(file)
                        Dim c = CType(New Xml.Serialization.XmlSerializer(GetType(Configuration)).Deserialize(f), Configuration)
                        line = c.Lexing_LineCommentPrefix
                        start = c.Lexing_StreamCommentPrefix
                        [end] = c.Lexing_StreamCommentSuffix
                    End Using
                End If
                ' Interned, so an empty marker is the very "" callers compare with Is.
                owner.Lexing.LineCommentPrefix = String.Intern(If(line, ""))
                owner.Lexing.StreamCommentPrefix = String.Intern(If(start, ""))
                owner.Lexing.StreamCommentSufix = String.Intern(If([end], ""))
            End Set
        End Property
    End Class

End Namespace
