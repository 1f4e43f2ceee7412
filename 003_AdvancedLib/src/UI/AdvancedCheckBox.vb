' A CheckBox that paints itself double-buffered over a transparent background, with dark gray
' light text and automatic sizing.
Namespace UI
Public Class AdvancedCheckBox
    Inherits CheckBox
    Public Sub New()
        MyBase.New()
        DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor _
                 Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        BackColor = Color.Transparent
        ForeColor = Color.FromArgb(42, 40, 38)
        Font = New System.Drawing.Font("Segoe UI Light", 9)
        AutoSize = True
        InitializeComponent()
    End Sub

End Class
End Namespace
