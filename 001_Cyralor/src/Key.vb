Public Class Key

    Public Property ShiftPressed As Boolean = False
    Public Property KeyCode As Integer
    ''' <summary>
    ''' Shift counts as not pressed when only a key code is given.
    ''' </summary>
    Public Sub New(ByVal _code As Integer, Optional ByVal _shift As Boolean = False)
        ShiftPressed = _shift
        KeyCode = _code
    End Sub
End Class
