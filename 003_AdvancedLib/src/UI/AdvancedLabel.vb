' A Label with the same double-buffered, transparent painting, dark gray light font and auto-size
' defaults as AdvancedCheckBox.
Namespace UI
Public Class AdvancedLabel
    Inherits Label

    Public Sub New()
        DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor _
                 Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        BackColor = Color.Transparent
        ForeColor = Color.FromArgb(42, 40, 38)
        Font = New System.Drawing.Font("Segoe UI Light", 9)
        AutoSize = True
    End Sub

End Class
End Namespace
