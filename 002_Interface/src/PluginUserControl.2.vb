Public Class PluginUserControl

    ''' <summary>
    ''' Starts hidden, so adding it to a form shows nothing.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie InitializeComponent() Aufrufanweisungen hinzu.
        Me.Visible = False
    End Sub

End Class
