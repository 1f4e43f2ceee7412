''' <summary>
''' Aero glass behind the window frame. Glass exists only with Windows' desktop window manager
''' (dwmapi), which this host lacks: IsAeroEnabled is False and ar does nothing.
''' </summary>
Public Class Glass
    Public Shared ReadOnly Property IsAeroEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary> Extends the glass frame into the client area by the given margins. </summary>
    Public Sub ar(form As Form, top As Integer, left As Integer, right As Integer, bottom As Integer)
    End Sub
End Class
