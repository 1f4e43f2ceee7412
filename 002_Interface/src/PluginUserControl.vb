''' <summary> A base control to move the functionality of the plugin to the core </summary>
Public Class PluginUserControl
    Public Sub New()
        InitializeComponent()
        ' Set after InitializeComponent so the control always starts hidden in the host.
        Me.Visible = False
    End Sub
End Class
