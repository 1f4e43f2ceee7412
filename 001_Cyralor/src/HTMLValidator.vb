Imports System.Net
Imports System.Text.RegularExpressions

Public Class HTMLValidator
    Private Shared ReadOnly VoidElements As String() = {"area", "base", "br", "col", "embed", "hr", "img", "input", "link", "meta", "param", "source", "track", "wbr"}

    Private Sub HTMLValidator_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        WebBrowser1.Refresh()
    End Sub

    ''' <summary>
    ''' Lists as an HTML page, each with its line, the tags opened and not closed and the tags
    ''' closed and not opened. A closing tag also closes the tags opened after its own; comments,
    ''' self-closing tags, void elements and what stands inside script and style are skipped.
    ''' </summary>
    Public Shared Function Check(ByVal html As String) As String
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(HTMLValidator))
        Dim open As New List(Of KeyValuePair(Of String, Integer))
        Dim findings As String = ""
        Dim line As Integer = 1, pos As Integer = 0
        Dim add = Sub(key As String, tag As KeyValuePair(Of String, Integer)) findings &= "<li>" & WebUtility.HtmlEncode(String.Format(resources.GetString(key), tag.Value, tag.Key)) & "</li>"
        For Each m As Match In Regex.Matches(html, "<!--[\s\S]*?-->|<(script|style)\b[^>]*>[\s\S]*?</\1\s*>|<(/?)([a-z][\w:-]*)[^>]*?(/?)>", RegexOptions.IgnoreCase)
            line += html.Substring(pos, m.Index - pos).Count(Function(c) c = ControlChars.Lf)
            pos = m.Index
            Dim tag As New KeyValuePair(Of String, Integer)(m.Groups(3).Value.ToLower, line)
            If tag.Key = "" OrElse m.Groups(4).Value = "/" OrElse VoidElements.Contains(tag.Key) Then Continue For
            If m.Groups(2).Value = "" Then
                open.Add(tag)
            Else
                Dim i As Integer = open.FindLastIndex(Function(t) t.Key = tag.Key)
                If i < 0 Then
                    add("NotOpened", tag)
                Else
                    open.Skip(i + 1).ToList.ForEach(Sub(t) add("NotClosed", t))
                    open.RemoveRange(i, open.Count - i)
                End If
            End If
        Next
        open.ForEach(Sub(t) add("NotClosed", t))
        If findings = "" Then findings = "<li>" & WebUtility.HtmlEncode(resources.GetString("NoFindings")) & "</li>"
        Return "<html><body><h3>" & My.Resources.HTMLValidator_Text & "</h3><ul>" & findings & "</ul></body></html>"
    End Function
End Class

''' <summary>
''' The validator's browser: Refresh checks the active document anew and shows the findings.
''' Page keeps the findings page, because DocumentText does not give it back without an engine.
''' </summary>
Public Class ValidatorBrowser
    Inherits WebBrowser
    Public Property Page As String

    Public Overrides Sub Refresh()
        Page = HTMLValidator.Check(If(MainFrm.Editor?.Text, ""))
        DocumentText = Page
    End Sub
End Class
