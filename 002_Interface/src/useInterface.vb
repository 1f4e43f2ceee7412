Public Class useInterface
    Public Shared InterfaceControl As New PluginUserControl

    Public Shared Function CallSub(ByVal file As System.Reflection.Assembly, ByVal subname As String, ByVal klassenname As String) As Boolean

        Dim assembly As System.Reflection.Assembly = file
        ' Class name matches case-insensitively; an unknown name gives Nothing, returning False
        ' below.
        Dim instance As Object = assembly.CreateInstance(klassenname, True)

        Try
            Dim parameters() As Object = Nothing
            ' Needs a public method taking no arguments.
            instance.GetType().GetMethod(subname).Invoke(instance, parameters)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
