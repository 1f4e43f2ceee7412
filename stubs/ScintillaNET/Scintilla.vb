' Stands in for the ScintillaNET 2.x editor control (a wrapper of the native Windows SciLexer.dll).
' This one is built on a RichTextBox and does the text work: text, caret, selection, lines with
' their markers, undo/redo, clipboard, find, zoom, printing, HTML export and the change events.
' Styles, margins, caret looks, folding, indentation and autocomplete keep what is set; there is
' no syntax colouring.
Public Class Scintilla
    Inherits RichTextBox
    ' Mono counts line ends twice in SelectionLength, so lengths are taken from SelectedText.

    Public Delegate Sub WndProcErrorRaisedHandler()
    Public Event WndProcErrorRaised As WndProcErrorRaisedHandler
    ''' <summary>Raised with each key-down and character message, before the control handles it.</summary>
    Public Event SpecialKeyPressEvent(e As Message)
    Public Event TextInserted As EventHandler(Of TextModifiedEventArgs)
    Public Event TextDeleted As EventHandler(Of TextModifiedEventArgs)
    Public Event DocumentChange As EventHandler
    Public Event Scroll As EventHandler
    Public Event MacroRecord As EventHandler(Of MacroRecordEventArgs)
    ''' <summary>Raised once after the selection has changed, when the control next handles its messages.</summary>
    Public Shadows Event SelectionChanged As EventHandler
    Private selectionPending As Boolean
    Private lastSelection As New Point(-1, -1)

    Public ReadOnly Property Selection As New Selection(Me)
    Public Shadows ReadOnly Property Lines As New LineCollection(Me)
    Public ReadOnly Property UndoRedo As New UndoRedo(Me)
    Public ReadOnly Property Markers As New MarkerCollection
    Public ReadOnly Property Margins As New NumberedList(Of Margin)
    Public ReadOnly Property Lexing As New Lexing
    Public ReadOnly Property NativeInterface As New NativeInterface(Me)
    Public ReadOnly Property AutoComplete As New AutoComplete(Me)
    Public ReadOnly Property Caret As New Caret(Me)
    Public ReadOnly Property ConfigurationManager As New Configuration.ConfigurationManager(Me)
    Public ReadOnly Property Clipboard As New EditorClipboard(Me)
    Public ReadOnly Property Scrolling As New Scrolling(Me)
    Public ReadOnly Property LineWrapping As New LineWrapping(Me)
    Public ReadOnly Property Indentation As New Indentation
    Public ReadOnly Property Styles As New Styles
    Public ReadOnly Property Folding As New Folding
    Public ReadOnly Property Whitespace As New Whitespace
    Public ReadOnly Property Printing As New EditorPrinting(Me)
    Public ReadOnly Property Commands As New Commands
    Public ReadOnly Property FindReplace As New FindReplace(Me)
    Public Property IsBraceMatching As Boolean

    Private last As String = ""
    Private _zoom As Integer

    Protected Overrides Sub OnSelectionChanged(e As EventArgs)
        MyBase.OnSelectionChanged(e)
        If selectionPending OrElse Not IsHandleCreated Then Return
        selectionPending = True
        BeginInvoke(New MethodInvoker(Sub()
                                           selectionPending = False
                                           ' Moves that end where they began (as inside an edit) are not reported.
                                           If lastSelection = New Point(Selection.Start, Selection.End) Then Return
                                           lastSelection = New Point(Selection.Start, Selection.End)
                                           RaiseEvent SelectionChanged(Me, EventArgs.Empty)
                                       End Sub))
    End Sub

    Public Sub New()
        Font = New Font(FontFamily.GenericMonospace, 10)
        WordWrap = False
        AcceptsTab = True
        HideSelection = False
    End Sub

    Public Property CurrentPos As Integer
        Get
            Return SelectionStart + SelectedText.Length
        End Get
        Set(value As Integer)
            [Select](Math.Max(0, Math.Min(value, TextLength)), 0)
        End Set
    End Property

    ''' <summary>Points added to the 10 pt font, as in Scintilla (-9 makes a 1 pt overview).</summary>
    Public Property Zoom As Integer
        Get
            Return _zoom
        End Get
        Set(value As Integer)
            _zoom = value
            Font = New Font(Font.FontFamily, Math.Max(1, 10 + value))
        End Set
    End Property

    ''' <summary>
    ''' Pastes the clipboard's plain text: Mono's RTF paste leaves the caret one character short.
    ''' After the program's own copy Mono keeps the string format marked as serialized and would read
    ''' another program's text as a serialized object, which fails: the mark is taken off first.
    ''' </summary>
    Public Shadows Sub Paste()
        GetType(DataFormats.Format).GetField("is_serializable", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.SetValue(DataFormats.GetFormat(DataFormats.StringFormat), False)
        MyBase.Paste(DataFormats.GetFormat(DataFormats.UnicodeText))
    End Sub

    ''' <summary>Inserts at the position; a caret after it moves along with the text.</summary>
    Public Sub InsertText(position As Integer, text As String)
        Dim s = SelectionStart, l = SelectedText.Length
        Replace(position, 0, text)
        [Select](If(s > position, s + text.Length, s), l)
    End Sub

    ''' <summary>Inserts at the caret and puts the caret after the text.</summary>
    Public Function InsertText(text As String) As Range
        Dim p = CurrentPos
        Replace(p, 0, text)
        Return New Range(p, p + text.Length, Me)
    End Function

    Public Function CharAt(position As Integer) As Char
        Return If(position < 0 OrElse position >= TextLength, ChrW(0), Text(position))
    End Function

    Public Function GetWordFromPosition(position As Integer) As String
        Dim t = Text, s = Math.Max(0, Math.Min(position, t.Length)), e = s
        Dim isWord = Function(c As Char) Char.IsLetterOrDigit(c) OrElse c = "_"c
        While s > 0 AndAlso isWord(t(s - 1))
            s -= 1
        End While
        While e < t.Length AndAlso isWord(t(e))
            e += 1
        End While
        Return t.Substring(s, e - s)
    End Function

    Public Function ExportHtml() As String
        Return "<!DOCTYPE html>" & vbCrLf & "<html><head><meta charset=""utf-8""></head><body><pre>" & Net.WebUtility.HtmlEncode(Text) & "</pre></body></html>"
    End Function

    Friend Sub Replace(start As Integer, length As Integer, text As String)
        [Select](start, length)
        SelectedText = text
    End Sub

    ''' <summary>Sets the text by replacing only the part that differs, so the view stays put.</summary>
    Friend Sub ReplaceAll(text As String)
        Dim a = Me.Text, p = 0, s = 0
        Diff(a, text, p, s)
        Replace(p, a.Length - p - s, text.Substring(p, text.Length - p - s))
    End Sub

    ''' <summary>p: length of the common start, s: length of the common end that does not overlap it.</summary>
    Private Shared Sub Diff(a As String, b As String, ByRef p As Integer, ByRef s As Integer)
        Dim m = Math.Min(a.Length, b.Length)
        While p < m AndAlso a(p) = b(p)
            p += 1
        End While
        While s < m - p AndAlso a(a.Length - 1 - s) = b(b.Length - 1 - s)
            s += 1
        End While
    End Sub

    ''' <summary>Every change, typed or set, is reported as one deletion and/or one insertion.</summary>
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        Dim now = Text, p = 0, s = 0
        Diff(last, now, p, s)
        Dim removed = last.Substring(p, last.Length - p - s), added = now.Substring(p, now.Length - p - s)
        If removed.Length + added.Length > 0 Then
            UndoRedo.Record(last)
            Dim newLines = added.Count(Function(c) c = vbLf), goneLines = removed.Count(Function(c) c = vbLf)
            Markers.Shift(now.Substring(0, p).Count(Function(c) c = vbLf), newLines - goneLines)
            last = now
            If removed.Length > 0 Then RaiseEvent TextDeleted(Me, New TextModifiedEventArgs(p, removed, -goneLines))
            If added.Length > 0 Then RaiseEvent TextInserted(Me, New TextModifiedEventArgs(p, added, newLines))
        End If
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>The control gets its document when its window is made, as Scintilla does.</summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        RaiseEvent DocumentChange(Me, EventArgs.Empty)
    End Sub

    Private lastFirstVisible As Integer
    ''' <summary>Raised when the first visible line has changed (Mono also reports range changes).</summary>
    Protected Overrides Sub OnVScroll(e As EventArgs)
        If Lines.FirstVisible.Number <> lastFirstVisible Then
            lastFirstVisible = Lines.FirstVisible.Number
            RaiseEvent Scroll(Me, e)
        End If
        MyBase.OnVScroll(e)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If AutoComplete.Key(keyData) Then
        ElseIf keyData = (Keys.Control Or Keys.Z) Then
            UndoRedo.Undo()
        ElseIf keyData = (Keys.Control Or Keys.Y) Then
            UndoRedo.Redo()
        ElseIf keyData = (Keys.Control Or Keys.V) OrElse keyData = (Keys.Shift Or Keys.Insert) Then
            Paste()
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return True
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' WM_KEYDOWN and WM_CHAR: what a macro needs to replay the typing.
        If m.Msg = &H100 OrElse m.Msg = &H102 Then RaiseEvent SpecialKeyPressEvent(m)
        Try
            MyBase.WndProc(m)
        Catch
            RaiseEvent WndProcErrorRaised()
        End Try
    End Sub
End Class

Public Class TextModifiedEventArgs
    Inherits EventArgs
    Public ReadOnly Property Position As Integer
    Public ReadOnly Property Text As String
    Public ReadOnly Property LinesAddedCount As Integer

    Friend Sub New(position As Integer, text As String, linesAddedCount As Integer)
        Me.Position = position
        Me.Text = text
        Me.LinesAddedCount = linesAddedCount
    End Sub

    Public ReadOnly Property Length As Integer
        Get
            Return Text.Length
        End Get
    End Property
End Class

Public Class MacroRecordEventArgs
    Inherits EventArgs
End Class

Public Class Range
    Private ReadOnly owner As Scintilla
    Public Property Start As Integer
    Public Property [End] As Integer

    Public Sub New(start As Integer, [end] As Integer, owner As Scintilla)
        Me.Start = start
        Me.End = [end]
        Me.owner = owner
    End Sub

    Public ReadOnly Property StartingLine As Line
        Get
            Return owner.Lines.FromPosition(Start)
        End Get
    End Property

    Public ReadOnly Property EndingLine As Line
        Get
            Return owner.Lines.FromPosition([End])
        End Get
    End Property
End Class

Public Class Selection
    Private ReadOnly owner As Scintilla
    Public Property BackColor As Color
    Public Property ForeColor As Color

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    Public Property Start As Integer
        Get
            Return owner.SelectionStart
        End Get
        Set(value As Integer)
            owner.Select(value, Math.Max(0, [End] - value))
        End Set
    End Property

    Public Property [End] As Integer
        Get
            Return owner.SelectionStart + owner.SelectedText.Length
        End Get
        Set(value As Integer)
            owner.Select(Math.Min(owner.SelectionStart, value), Math.Max(0, value - owner.SelectionStart))
        End Set
    End Property

    Public Property Range As Range
        Get
            Return New Range(Start, [End], owner)
        End Get
        Set(value As Range)
            owner.Select(value.Start, value.End - value.Start)
        End Set
    End Property

    Public ReadOnly Property Text As String
        Get
            Return owner.SelectedText
        End Get
    End Property

    Public ReadOnly Property Length As Integer
        Get
            Return owner.SelectedText.Length
        End Get
    End Property

    Public Sub SelectAll()
        owner.SelectAll()
    End Sub

    ''' <summary>Deletes the selected text.</summary>
    Public Sub Clear()
        owner.SelectedText = ""
    End Sub
End Class

''' <summary>Lines are split at LF; a line's text includes its line end.</summary>
Public Class LineCollection
    Private ReadOnly owner As Scintilla

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return owner.Text.Count(Function(c) c = vbLf) + 1
        End Get
    End Property

    ''' <summary>An index before the first or past the last line gives that first or last line.</summary>
    Default Public ReadOnly Property Item(index As Integer) As Line
        Get
            Return New Line(owner, Math.Max(0, Math.Min(index, Count - 1)))
        End Get
    End Property

    Public Function FromPosition(position As Integer) As Line
        Dim t = owner.Text
        Return New Line(owner, t.Substring(0, Math.Max(0, Math.Min(position, t.Length))).Count(Function(c) c = vbLf))
    End Function

    Public ReadOnly Property Current As Line
        Get
            Return FromPosition(owner.CurrentPos)
        End Get
    End Property

    Public ReadOnly Property FirstVisible As Line
        Get
            Return FromPosition(owner.GetCharIndexFromPosition(New Point(1, 1)))
        End Get
    End Property

    Public ReadOnly Property VisibleCount As Integer
        Get
            Return owner.ClientSize.Height \ owner.Font.Height
        End Get
    End Property
End Class

Public Class Line
    Private ReadOnly owner As Scintilla
    Public ReadOnly Property Number As Integer

    Friend Sub New(owner As Scintilla, number As Integer)
        Me.owner = owner
        Me.Number = number
    End Sub

    Public ReadOnly Property StartPosition As Integer
        Get
            Dim t = owner.Text, p = 0
            For i = 1 To Number
                p = t.IndexOf(vbLf, p) + 1
            Next
            Return p
        End Get
    End Property

    ''' <summary>Where the line's text ends, before its CR/LF.</summary>
    Public ReadOnly Property EndPosition As Integer
        Get
            Dim t = owner.Text, s = StartPosition, e = t.IndexOf(vbLf, s)
            If e < 0 Then Return t.Length
            Return If(e > s AndAlso t(e - 1) = vbCr, e - 1, e)
        End Get
    End Property

    ''' <summary>Reads the line with its line end; setting replaces the line's text, not its line end.</summary>
    Public Property Text As String
        Get
            Dim t = owner.Text, s = StartPosition, e = t.IndexOf(vbLf, s)
            Return t.Substring(s, If(e < 0, t.Length, e + 1) - s)
        End Get
        Set(value As String)
            owner.Replace(StartPosition, EndPosition - StartPosition, value)
        End Set
    End Property

    Public Sub [Goto]()
        owner.Select(StartPosition, 0)
        owner.ScrollToCaret()
    End Sub

    Public Sub AddMarker(marker As Marker)
        Dim list As List(Of Marker) = Nothing
        If Not owner.Markers.OnLines.TryGetValue(Number, list) Then
            list = New List(Of Marker)
            owner.Markers.OnLines(Number) = list
        End If
        If Not list.Contains(marker) Then list.Add(marker)
    End Sub

    Public Sub DeleteMarker(markerNumber As Integer)
        If owner.Markers.OnLines.ContainsKey(Number) Then owner.Markers.OnLines(Number).Remove(owner.Markers(markerNumber))
    End Sub

    ''' <summary>The markers are the collection's own objects, so Contains(Markers(n)) finds marker n.</summary>
    Public Function GetMarkers() As List(Of Marker)
        Dim list As List(Of Marker) = Nothing
        owner.Markers.OnLines.TryGetValue(Number, list)
        Return New List(Of Marker)(If(list, New List(Of Marker)))
    End Function
End Class

''' <summary>Hands out one object per number, made when first asked for.</summary>
Public Class NumberedList(Of T As New)
    Private ReadOnly items As New Dictionary(Of Integer, T)

    Default Public ReadOnly Property Item(index As Integer) As T
        Get
            If Not items.ContainsKey(index) Then items(index) = New T
            Return items(index)
        End Get
    End Property
End Class

Public Class MarkerCollection
    Inherits NumberedList(Of Marker)
    ''' <summary>The markers set on each line, by line number.</summary>
    Friend OnLines As New Dictionary(Of Integer, List(Of Marker))

    Public Sub DeleteAll(markerNumber As Integer)
        For Each list In OnLines.Values
            list.Remove(Item(markerNumber))
        Next
    End Sub

    ''' <summary>Lines below a change move with it; lines that a deletion joined lose their markers.</summary>
    Friend Sub Shift(line As Integer, delta As Integer)
        If delta = 0 Then Return
        Dim moved As New Dictionary(Of Integer, List(Of Marker))
        For Each kv In OnLines
            If kv.Key <= line Then
                moved(kv.Key) = kv.Value
            ElseIf kv.Key + delta > line Then
                moved(kv.Key + delta) = kv.Value
            End If
        Next
        OnLines = moved
    End Sub
End Class

Public Class Marker
    Public Property Symbol As MarkerSymbol
    Public Property BackColor As Color
End Class

Public Class Margin
    Public Property Width As Integer
    Public Property IsMarkerMargin As Boolean
    Public Property IsFoldMargin As Boolean
End Class

''' <summary>Undo keeps whole texts; all changes between BeginUndoAction and EndUndoAction are one step.</summary>
Public Class UndoRedo
    Private ReadOnly owner As Scintilla
    Private ReadOnly undos As New Stack(Of String), redos As New Stack(Of String)
    Private depth As Integer, grouped As Boolean, restoring As Boolean

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    Friend Sub Record(before As String)
        If restoring Then Return
        If depth = 0 OrElse Not grouped Then
            undos.Push(before)
            redos.Clear()
        End If
        grouped = depth > 0
    End Sub

    Public ReadOnly Property CanUndo As Boolean
        Get
            Return undos.Count > 0
        End Get
    End Property

    Public ReadOnly Property CanRedo As Boolean
        Get
            Return redos.Count > 0
        End Get
    End Property

    Public Sub Undo()
        Restore(undos, redos)
    End Sub

    Public Sub Redo()
        Restore(redos, undos)
    End Sub

    Private Sub Restore(from As Stack(Of String), [to] As Stack(Of String))
        If from.Count = 0 Then Return
        [to].Push(owner.Text)
        restoring = True
        owner.ReplaceAll(from.Pop())
        restoring = False
    End Sub

    Public Sub EmptyUndoBuffer()
        undos.Clear()
        redos.Clear()
    End Sub

    Public Sub BeginUndoAction()
        If depth = 0 Then grouped = False
        depth += 1
    End Sub

    Public Sub EndUndoAction()
        depth -= 1
    End Sub
End Class

Public Class Lexing
    Public Property LineCommentPrefix As String = ""
    Public Property StreamCommentPrefix As String = ""
    Public Property StreamCommentSufix As String = ""

    ''' <summary>No colouring here.</summary>
    Public Sub Colorize()
    End Sub
End Class

Public Class NativeInterface
    Private ReadOnly owner As Scintilla
    Private multipleSelection As Integer

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    Public Sub UsePopUp(allowPopUp As Boolean)
    End Sub

    Public Sub ReplaceSel(text As String)
        owner.SelectedText = text
    End Sub

    Public Sub SetFoldMarginColour(useSetting As Boolean, colour As Integer)
    End Sub

    Public Sub SetFoldMarginHiColour(useSetting As Boolean, colour As Integer)
    End Sub

    ''' <summary>
    ''' The multiple-selection switch (2563/2564) is kept; a text box has one selection, so an added
    ''' selection (2573) becomes the selection. Other messages do nothing and return 0.
    ''' </summary>
    Public Function SendMessageDirect(msg As Integer, wParam As Integer, lParam As Integer) As Integer
        Select Case msg
            Case 2563
                multipleSelection = wParam
            Case 2564
                Return multipleSelection
            Case 2573
                owner.Select(wParam, lParam - wParam)
        End Select
        Return 0
    End Function
End Class

''' <summary>
''' Keeps its settings. Show puts the List in a small list box under the caret; Up/Down choose, Enter,
''' Tab or a double click put the chosen word in place of the word at the caret, Escape hides it.
''' </summary>
Public Class AutoComplete
    Private ReadOnly owner As Scintilla
    Private ReadOnly box As New ListBox With {.Visible = False, .Size = New Size(160, 100), .IntegralHeight = False}
    Private shownFor As String

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
        owner.Controls.Add(box)
        AddHandler box.DoubleClick, Sub() Key(Keys.Enter)
    End Sub

    ''' <summary>Handles a key while the list shows; True when it took the key.</summary>
    Friend Function Key(keyData As Keys) As Boolean
        If Not box.Visible Then Return False
        Select Case keyData
            Case Keys.Down, Keys.Up
                box.SelectedIndex = Math.Max(0, Math.Min(box.Items.Count - 1, box.SelectedIndex + If(keyData = Keys.Down, 1, -1)))
            Case Keys.Enter, Keys.Tab
                Dim t = owner.Text, s = owner.CurrentPos, e = s
                While s > 0 AndAlso (Char.IsLetterOrDigit(t(s - 1)) OrElse t(s - 1) = "_"c)
                    s -= 1
                End While
                While e < t.Length AndAlso (Char.IsLetterOrDigit(t(e)) OrElse t(e) = "_"c)
                    e += 1
                End While
                If box.SelectedItem IsNot Nothing Then owner.Replace(s, e - s, box.SelectedItem.ToString)
                Cancel()
                owner.Focus()
            Case Keys.Escape
                Cancel()
            Case Else
                Return False
        End Select
        Return True
    End Function
    Public Property List As List(Of String)
    Public Property StopCharacters As String
    Public Property AutoHide As Boolean
    Public Property AutomaticLengthEntered As Boolean
    Public Property DropRestOfWord As Boolean
    Public Property IsCaseSensitive As Boolean

    Public ReadOnly Property ListString As String
        Get
            Return If(List Is Nothing, "", String.Join(" ", List))
        End Get
    End Property

    Public Sub Show()
        Dim word = owner.GetWordFromPosition(owner.CurrentPos)
        If box.Visible AndAlso word = shownFor Then Return
        shownFor = word
        box.Items.Clear()
        box.Items.AddRange(List.ToArray())
        box.SelectedIndex = Math.Max(0, List.FindIndex(Function(w) w.StartsWith(word, Not IsCaseSensitive, Nothing)))
        Dim p = owner.GetPositionFromCharIndex(owner.CurrentPos)
        box.Location = New Point(p.X, p.Y + owner.Font.Height)
        box.Show()
        box.BringToFront()
    End Sub

    Public Sub Cancel()
        box.Hide()
    End Sub
End Class

Public Class Caret
    Private ReadOnly owner As Scintilla
    Public Property HighlightCurrentLine As Boolean
    Public Property CurrentLineBackgroundColor As Color
    Public Property Style As CaretStyle

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    Public ReadOnly Property Position As Integer
        Get
            Return owner.CurrentPos
        End Get
    End Property
End Class

Public Class EditorClipboard
    Private ReadOnly owner As Scintilla

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    Public Sub Copy()
        owner.Copy()
    End Sub

    Public Sub Cut()
        owner.Cut()
    End Sub

    Public Sub Paste()
        owner.Paste()
    End Sub
End Class

Public Class Scrolling
    Private ReadOnly owner As Scintilla
    Public Property HorizontalWidth As Integer

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    Public Property ScrollBars As ScrollBars
        Get
            Return CType(owner.ScrollBars, ScrollBars)
        End Get
        Set(value As ScrollBars)
            owner.ScrollBars = CType(value, RichTextBoxScrollBars)
        End Set
    End Property

    Public Sub SetScrollWidthTracking(tracking As Boolean)
    End Sub

    Public Sub ScrollToCaret()
        owner.ScrollToCaret()
    End Sub
End Class

Public Class LineWrapping
    Private ReadOnly owner As Scintilla

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    Public Property Mode As LineWrappingMode
        Get
            Return If(owner.WordWrap, LineWrappingMode.Word, LineWrappingMode.None)
        End Get
        Set(value As LineWrappingMode)
            owner.WordWrap = value = LineWrappingMode.Word
        End Set
    End Property
End Class

Public Class Indentation
    Public Property ShowGuides As Boolean
    Public Property BackspaceUnindents As Boolean
    Public Property SmartIndentType As SmartIndent
    Public Property TabIndents As Boolean
    Public Property TabWidth As Integer
End Class

Public Class Styles
    Public ReadOnly Property LineNumber As New Style
End Class

Public Class Style
    Public Property BackColor As Color
    Public Property ForeColor As Color
    Public Property IsVisible As Boolean
    Public Property IsChangeable As Boolean
End Class

Public Class Folding
    Public Property IsEnabled As Boolean
End Class

Public Class Whitespace
    Public Property Mode As WhitespaceMode
End Class

''' <summary>Prints the text line by line in the editor's font, as many pages as it takes.</summary>
Public Class EditorPrinting
    Private ReadOnly owner As Scintilla

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    ''' <summary>A new document each time: Mono's print preview leaves its own controller on the document it showed.</summary>
    Public ReadOnly Property PrintDocument As Drawing.Printing.PrintDocument
        Get
            Dim doc As New Drawing.Printing.PrintDocument, nextLine As Integer
            AddHandler doc.BeginPrint, Sub() nextLine = 0
            AddHandler doc.PrintPage,
                Sub(s As Object, e As Drawing.Printing.PrintPageEventArgs)
                    Dim lines = owner.Text.Replace(vbCr, "").Split(ControlChars.Lf)
                    Dim font As New Font(owner.Font.FontFamily, 10), y As Single = e.MarginBounds.Top
                    While nextLine < lines.Length AndAlso y + font.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                        e.Graphics.DrawString(lines(nextLine), font, Brushes.Black, e.MarginBounds.Left, y)
                        y += font.GetHeight(e.Graphics)
                        nextLine += 1
                    End While
                    e.HasMorePages = nextLine < lines.Length
                End Sub
            Return doc
        End Get
    End Property
End Class

Public Class Commands
    Public Sub RemoveBinding(keyCode As Keys, modifiers As Keys, command As BindableCommand)
    End Sub
End Class

Public Class FindReplace
    Private ReadOnly owner As Scintilla

    Friend Sub New(owner As Scintilla)
        Me.owner = owner
    End Sub

    ''' <summary>Finds the text (ignoring case) inside the range; Nothing when it is not there.</summary>
    Public Function FindNext(searchString As String, wrap As Boolean, flags As Integer, searchRange As Range) As Range
        Dim t = owner.Text, e = Math.Min(searchRange.End, t.Length)
        Dim i = If(searchRange.Start <= e, t.IndexOf(searchString, searchRange.Start, e - searchRange.Start, StringComparison.OrdinalIgnoreCase), -1)
        Return If(i < 0, Nothing, New Range(i, i + searchString.Length, owner))
    End Function

    ''' <summary>A small find window: Enter or "Find next" selects the next match after the caret, from the top after the end.</summary>
    Public Sub ShowFind()
        Dim box As New TextBox With {.Dock = DockStyle.Fill, .Text = owner.SelectedText}
        Dim go As New Button With {.Text = "Find next", .Dock = DockStyle.Right}
        Dim f As New Form With {.Text = "Find", .ClientSize = New Size(300, 26), .FormBorderStyle = FormBorderStyle.FixedToolWindow, .AcceptButton = go, .Owner = CType(owner.TopLevelControl, Form), .StartPosition = FormStartPosition.CenterParent}
        f.Controls.Add(box)
        f.Controls.Add(go)
        AddHandler go.Click, Sub()
                                 Dim r = If(FindNext(box.Text, False, 0, New Range(owner.CurrentPos, owner.TextLength, owner)), FindNext(box.Text, False, 0, New Range(0, owner.TextLength, owner)))
                                 If r IsNot Nothing Then owner.Select(r.Start, r.End - r.Start)
                                 owner.ScrollToCaret()
                             End Sub
        f.Show()
    End Sub
End Class

Public Enum LineWrappingMode
    None = 0
    Word = 1
End Enum

Public Enum WhitespaceMode
    Invisible = 0
    VisibleAlways = 1
End Enum

Public Enum MarkerSymbol
    LeftRectangle
    Background
End Enum

Public Enum CaretStyle
    Invisible = 0
End Enum

Public Enum SmartIndent
    CPP = 1
    Simple = 2
End Enum

Public Enum BindableCommand
    DropMarkerDrop = 10007
End Enum
