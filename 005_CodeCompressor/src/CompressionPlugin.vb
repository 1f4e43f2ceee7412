' Adds two commands to the host's menus that rewrite the current editor's text in place. The
' HTML/XML command strips line-leading whitespace, line breaks and comments with regular
' expressions. The JavaScript command scans the text character by character to drop comments, line
' breaks and surplus spaces. Started must run first so the items reach the host menus; each Click
' handler then reads Editor.Text, transforms it and writes it back, doing nothing when no editor
' is open. The JavaScript scan keeps string and comment state in local flags and shares the text
' and index with RemoveWhitespaceNextToSpecialChar by reference.
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Cyralor
Imports [Interface]

Public Class CompressionPlugin
    Implements IPlugin

    ''' <summary>
    ''' Labels are chosen once, when the plugin object is constructed, so a later change of UI
    ''' culture does not relabel them; WithEvents lets the Handles clauses below attach the Click
    ''' handlers.
    ''' </summary>
    Private WithEvents HTMLMenuItem As New MenuItem(Translate("Compress HTML/XML", "HTML/XML komprimieren"))
    Private WithEvents JavaScriptMenuItem As New MenuItem(Translate("Compress JavaScript", "JavaScript komprimieren"))

    Public Sub Closing() Implements [Interface].IPlugin.Closing

    End Sub

    Public Sub Main() Implements [Interface].IPlugin.Main

    End Sub

    Public ReadOnly Property MetaInformation() As [Interface].Copyright Implements [Interface].IPlugin.MetaInformation
        Get
            Dim ci As New Copyright
            ci.Name = Translate("Compress code", "Code komprimieren")
            ci.Version = "0.1.0.0"
            ci.Creator = "J.Doe"
            ci.Description = Translate("This extension allows you to compress your code with CyraLor.", "Diese Erweiterung ermöglicht es Ihnen mit CyraLor ihre Code-Dateien zu komprimieren.")
            Return ci
        End Get
    End Property

    ''' <summary>
    ''' Picks German when the current thread's UI culture name starts with "de" in any casing, such
    ''' as "de-DE" or "de-CH"; every other culture, including the invariant one, gets English.
    ''' </summary>
    Public Function Translate(ByVal English As String, ByVal German As String) As String
        If Thread.CurrentThread.CurrentUICulture.ToString.ToLower.StartsWith("de") Then
            Return German
        End If
        Return English
    End Function

    Public Sub Started() Implements [Interface].IPlugin.Started
        PluginContainer.AddItemToExtensionContextMenuItem(HTMLMenuItem, Me)
        PluginContainer.AddItemToExtensionContextMenuItem(JavaScriptMenuItem, Me)
        PluginContainer.AddItemToEditorContextMenu(New MenuItem("-"))
        PluginContainer.AddItemToEditorContextMenu(CType(HTMLMenuItem.Parent, MenuItem).CloneMenu())
    End Sub

    Private Sub HTMLMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HTMLMenuItem.Click
        If PluginContainer.MainFrm.Editor IsNot Nothing Then
            Dim s As String = PluginContainer.MainFrm.Editor.Text
            ' With Multiline, ^ matches at every line start and \s also matches line breaks, so
            ' indentation and blank lines vanish; trailing spaces survive, so "<a>  " then a
            ' newline then "  <b>" ends as "<a>  <b>".
            s = Regex.Replace(s, "^\s*", String.Empty, RegexOptions.Multiline Or RegexOptions.Compiled)
            ' The editor here holds LF line breaks, so lone LFs are removed as well as CRLF pairs.
            s = Regex.Replace(s, "\r?\n", String.Empty, RegexOptions.Multiline Or RegexOptions.Compiled)
            ' This runs after line breaks are gone because . does not match a newline without
            ' Singleline, so comments spanning several lines can still be matched; the lazy .*?
            ' stops at the first "-->", so "<!--a-->x<!--b-->" leaves "x".
            s = Regex.Replace(s, "<!--*.*?-->", String.Empty, RegexOptions.Multiline Or RegexOptions.Compiled)
            PluginContainer.MainFrm.Editor.Text = s
        End If
    End Sub

    ''' <summary>
    ''' Comment text is deleted character by character as the scan meets it, since most branches
    ''' remove the current character while a comment flag is set; outside strings, line breaks and
    ''' spaces are trimmed.
    ''' </summary>
    Private Sub JavaScriptMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles JavaScriptMenuItem.Click
        If PluginContainer.MainFrm.Editor IsNot Nothing Then
            Dim s As String = PluginContainer.MainFrm.Editor.Text
            Dim inSingleQuotationmark As Boolean
            Dim inDoubleQuotationmark As Boolean
            Dim inSingleLineComment As Boolean
            Dim inMultiLineComment As Boolean
            ' The loop runs exactly twice (pass 0 and 1) with flags reset each time; the second
            ' pass trims spaces the first left behind, e.g. "x=  y" becomes "x= y" after pass one
            ' and "x=y" after pass two.
            Dim pass As Integer = 0
            Do
                inSingleQuotationmark = False
                inDoubleQuotationmark = False
                inSingleLineComment = False
                inMultiLineComment = False
                ' The upper bound is fixed when the For starts, but removals shrink s, so the
                ' guard on the next line stops the scan once i passes the current end.
                For i = 0 To s.Length - 1
                    If i >= s.Length Then Exit For
                    Select Case s(i)
                        Case "/"c
                            ' A lone "/" at the end of the text, or one inside a string, is kept.
                            If i + 1 >= s.Length Or inSingleQuotationmark Or inDoubleQuotationmark Then Continue For
                            Select Case s(i + 1)
                                Case "/"c
                                    ' A "//" inside a block comment does not start a line comment,
                                    ' but both characters are still removed.
                                    If inSingleQuotationmark = False And inDoubleQuotationmark = False And inMultiLineComment = False Then
                                        inSingleLineComment = True
                                    End If
                                    s = s.Remove(i, 2)
                                    ' Stepping back one lets the For's increment land on the
                                    ' character that slid into position i after the removal, so
                                    ' nothing is skipped.
                                    i = i - 1
                                Case "*"c
                                    If inSingleQuotationmark = False And inDoubleQuotationmark = False And inSingleLineComment = False Then
                                        inMultiLineComment = True
                                    End If
                                    s = s.Remove(i, 2)
                                    i = i - 1
                                Case Else
                                    ' Any other "/" inside a comment is deleted with it.
                                    If inSingleLineComment Or inMultiLineComment Then
                                        s = s.Remove(i, 1)
                                        i = i - 1
                                    End If
                            End Select
                        Case "\"c
                            ' Inside a string the escaped character after a backslash is skipped, so
                            ' an escaped quote does not end the string; in a comment it is deleted.
                            If inSingleQuotationmark Or inDoubleQuotationmark Then
                                i = i + 1
                            ElseIf inSingleLineComment Or inMultiLineComment Then
                                s = s.Remove(i, 1)
                                i = i - 1
                            End If
                        Case """"c
                            ' As with single quotes, a double quote inside a comment is deleted.
                            If inSingleLineComment = False And inMultiLineComment = False Then
                                If inSingleQuotationmark = False Then
                                    inDoubleQuotationmark = Not inDoubleQuotationmark
                                End If
                            Else
                                s = s.Remove(i, 1)
                                i = i - 1
                            End If
                        Case "'"c
                            If inSingleLineComment = False And inMultiLineComment = False Then
                                ' An apostrophe inside a double-quoted string does not toggle the
                                ' single-quote flag, so "it's" stays one string.
                                If inDoubleQuotationmark = False Then
                                    inSingleQuotationmark = Not inSingleQuotationmark
                                End If
                            Else
                                s = s.Remove(i, 1)
                                i = i - 1
                            End If
                        Case vbLf(0)
                            ' Line breaks inside a string are kept; outside one, each break is
                            ' removed and ends any line comment, while a block comment stays open
                            ' across it.
                            If inSingleQuotationmark = False And inDoubleQuotationmark = False Then
                                inSingleLineComment = False
                                s = s.Remove(i, 1)
                                i = i - 1
                            End If
                        Case vbCr(0)
                            ' Same as the LF case, so CRLF pairs lose both characters.
                            If inSingleQuotationmark = False And inDoubleQuotationmark = False Then
                                inSingleLineComment = False
                                s = s.Remove(i, 1)
                                i = i - 1
                            End If
                        Case " "c
                            ' Of a run of spaces only the last is kept, so "a   b" becomes "a b".
                            ' Inside a comment every space is deleted.
                            If inSingleLineComment Or inMultiLineComment Then
                                s = s.Remove(i, 1)
                                i = i - 1
                            ElseIf inSingleQuotationmark = False And inDoubleQuotationmark = False Then
                                If i + 1 < s.Length AndAlso s(i + 1) = " " Then
                                    s = s.Remove(i, 1)
                                    i = i - 1
                                End If
                            End If
                        Case "("c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case ")"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "{"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "}"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case ","c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case ";"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case ":"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "?"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "="c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "+"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "-"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "*"c
                            If i + 1 < s.Length AndAlso s(i + 1) = "/" AndAlso Not inSingleQuotationmark AndAlso Not inDoubleQuotationmark Then
                                inMultiLineComment = False
                                s = s.Remove(i, 2)
                                i = i - 1
                            End If
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "%"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case "&"c
                            RemoveWhitespaceNextToSpecialChar(s, inSingleQuotationmark, inDoubleQuotationmark, inSingleLineComment Or inMultiLineComment, i)
                        Case Else
                            ' Ordinary characters are kept outside comments and removed inside
                            ' them.
                            If inSingleLineComment Or inMultiLineComment Then
                                s = s.Remove(i, 1)
                                i = i - 1
                            End If
                    End Select
                Next
                pass = pass + 1
            Loop Until pass > 1
            PluginContainer.MainFrm.Editor.Text = s
        End If
    End Sub

    ''' <summary>
    ''' The parameter inComment receives the OR of both comment flags. Outside
    ''' strings and comments, one space before and one after the character are removed, so "a = b"
    ''' becomes "a=b". Inside a comment, the character itself is removed.
    ''' </summary>
    Private Sub RemoveWhitespaceNextToSpecialChar(ByRef s As String, ByVal inSingleQuotationMark As Boolean, ByVal inDoubleQuotationmark As Boolean, _
                                                  ByVal inComment As Boolean, ByRef i As Integer)
        ' s and i are ByRef so removals and index shifts carry back into the caller's scan. For
        ' example, "f( x )": at "(" the space after it is removed, giving "f(x )", and at ")" the
        ' space before it is removed, giving "f(x)".
        If inSingleQuotationMark = False And inDoubleQuotationmark = False And inComment = False Then

            ' Removing the preceding space moves the special character one place left, so i is
            ' decremented to keep pointing at it.
            If i > 0 AndAlso s(i - 1) = " " Then
                s = s.Remove(i - 1, 1)
                i = i - 1
            End If

            ' Only one following space is removed here; any further spaces are left for the space
            ' branch or the second pass.
            If i + 1 < s.Length AndAlso s(i + 1) = " " Then
                s = s.Remove(i + 1, 1)
            End If

        ElseIf inComment Then
            ' Inside a comment the special character itself is deleted, and i steps back so the
            ' caller's loop does not skip the next character.
            s = s.Remove(i, 1)
            i = i - 1
        End If
    End Sub

End Class
