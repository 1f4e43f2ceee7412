' Sets up a check box with double-buffered user painting, a transparent background, dark text in
' Segoe UI Light 9, and automatic sizing.
Namespace UI
	Class AdvancedCheckBox : Inherits CheckBox
		Public Sub New()
			MyBase.New()
			DoubleBuffered = True
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
			BackColor = Color.Transparent
			ForeColor = Color.FromArgb(42, 40, 38)
			Font = New Font("Segoe UI Light", 9)
			AutoSize = True
			InitializeComponent()
		End Sub
	End Class
End Namespace
