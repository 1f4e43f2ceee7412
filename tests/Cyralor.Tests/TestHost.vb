Imports Cyralor

' WinForms tests share one UI: they run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared by the tests: the program's main window as My.Application makes it, and waiting on the
''' message loop.
''' </summary>
Public Module TestHost
    Private ReadOnly DataFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "cyralor-tests-" & Guid.NewGuid().ToString("N"))

    ''' <summary> The program's default MainFrm, shown once and kept for the following tests. </summary>
    Public Function Main() As MainFrm
        ' Under the test runner DataPath would be cut from the runner's own data folder: the tests
        ' keep the program's data (settings, session, backups) in a folder of their own.
        If Not MainFrm.DataPath.StartsWith(DataFolder) Then
            MainFrm.DataPath = DataFolder
            MainFrm.INI_Pfad = IO.Path.Combine(DataFolder, "settings.ini")
            IO.Directory.CreateDirectory(DataFolder)
        End If
        Dim frm As MainFrm = Cyralor.My.MyProject.Forms.MainFrm
        If Not frm.Visible Then
            frm.Show()
            WaitFor(Function() False, 1)
        End If
        Return frm
    End Function

    ''' <summary>
    ''' Does act with the first open form of that type once a dialog's loop shows it, within the
    ''' given seconds; disposing the returned timer (Using) ends the wait with the test.
    ''' </summary>
    Public Function WhenShown(typeName As String, act As Action(Of Form), Optional seconds As Double = 10) As Timer
        Dim timer As New Timer With {.Interval = 200}
        Dim until As Date = Date.Now.AddSeconds(seconds)
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = typeName)
                                   If f IsNot Nothing OrElse Date.Now > until Then timer.Stop()
                                   If f IsNot Nothing Then act(f)
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary> Clicks the named button of every message box until the returned timer is disposed. </summary>
    Public Function Answer(buttonText As String) As Timer
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToArray()
                                       f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = buttonText)?.PerformClick()
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    Public Sub WaitFor(done As Func(Of Boolean), Optional seconds As Double = 10)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not done() AndAlso sw.Elapsed.TotalSeconds < seconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Function Find(Of T As Control)(parent As Control, name As String) As T
        Return DirectCast(parent.Controls.Find(name, True)(0), T)
    End Function
End Module
