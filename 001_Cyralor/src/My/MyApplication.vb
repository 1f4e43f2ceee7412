' Sets up the application's error-reporting object when the program first starts, and handles
' files passed to later launches of the single-instance program. At startup every text and setting
' is copied onto the tracker from resources and fixed values, and only then is handling switched
' on. When another instance starts, its command-line paths are opened as dock documents in the
' running main window. Paths already listed in the saved session file are skipped, and each opened
' file is added to the taskbar jump list when that is enabled.
Imports System.IO

Namespace My
    Partial Class MyApplication
        ''' <summary>
        ''' Lives as long as the application object, so the configured tracker stays reachable after
        ''' Startup returns.
        ''' </summary>
        Private exc As New AdvancedBugtracker.AdvancedBugTracker

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            exc.EmailCheckboxText = My.Resources.ApplicationEvents_EmailCheckboxText
            exc.EmailText = My.Resources.ApplicationEvents_EmailText
            exc.ErrorMessageText = My.Resources.ApplicationEvents_Errormessage
            exc.ExitText = My.Resources.ApplicationEvents_ExitText
            exc.MainWelcomeText = My.Resources.ApplicationEvents_MainWelcomeText
            exc.RestartText = My.Resources.ApplicationEvents_RestartText
            exc.SendLogCheckboxText = My.Resources.ApplicationEvents_SendLogCheckboxText
            exc.SubWelcomeText = My.Resources.ApplicationEvents_SubWelcomeText

            exc.DetailsText = My.Resources.ApplicationEvents_DetailsText
            exc.CommentText = My.Resources.ApplicationEvents_CommentText
            exc.DateText = My.Resources.ApplicationEvents_DateText
            exc.MessageText = My.Resources.ApplicationEvents_MessageText
            exc.DescriptionText = My.Resources.ApplicationEvents_DescriptionText
            exc.GenericText = My.Resources.ApplicationEvents_GenericText
            exc.ArchitectureText = My.Resources.ApplicationEvents_ArchitectureText

            exc.Company = "bravaRo & Welsalio Quadelix"
            exc.ID = 0
            exc.Version = My.Application.Info.Version.ToString()
            exc.Program = "CyraLor"
            exc.Server = "http://bravaro.example/bugtracker/"
            exc.Errormessage = My.Resources.ApplicationEvents_Errormessage
            exc.WindowTitle = My.Resources.ApplicationEvents_WindowTitle
            exc.ContinueText = My.Resources.ApplicationEvents_ContinueText
            ' Drops the last seven characters of the per-user application data path and uses the
            ' rest as the log folder; a path of seven characters or fewer makes Substring throw.
            exc.LogSavePath = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData.Substring(0, My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData.Length - 7)
            ' Called last so every text and setting above is already in place when handling
            ' begins.
            exc.ActivateExceptionHandling()
        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            ' With no arguments the handler only brings the main window forward.
            If e.CommandLine.Count > 0 Then
                Dim i As Integer = 0
                ' A leading -gecko switch is consumed here: the loop then starts at index 1, and
                ' InitializeGecko runs only when the main form really is a MainFrm.
                If e.CommandLine(0) = "-gecko" Then
                    i = 1
                    If TypeOf MainForm Is MainFrm Then
                        CType(MainForm, MainFrm).InitializeGecko()
                    End If
                End If
                For n As Integer = i To e.CommandLine.Count - 1
                    Dim sFile As String = e.CommandLine(n)
                    ' When ContinueSession reads true, a path found anywhere in the text of
                    ' last.dat is skipped. This is a substring search, so C:\a.txt is also skipped
                    ' when only C:\a.txt.bak is listed.
                    If CBool(INI.INI_Abrufen("Programm", "ContinueSession", "True", MainFrm.INI_Pfad)) AndAlso File.Exists(Path.Combine(MainFrm.DataPath, "last.dat")) AndAlso File.ReadAllText(Path.Combine(MainFrm.DataPath, "last.dat")).Contains(sFile) Then Continue For
                    ' Paths that don't exist are ignored without any message.
                    If File.Exists(sFile) Then
                        Dim frmDoc As New DocumentDockableForm(MainFrm.DockPanel)
                        frmDoc.OpenFile(sFile)
                        If MainFrm.UseTaskbarFunctions AndAlso MainFrm.IsWin7 Then
                            Dim jmplink As New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(My.Application.Info.DirectoryPath & "\Cyralor.exe", My.Computer.FileSystem.GetFileInfo(sFile).Name)
                            ' The full path in quotes is the one argument, so picking the item
                            ' launches the program again and the file arrives through this handler.
                            jmplink.Arguments = """" & sFile & """"
                            ' The document is already open here; jump list errors are swallowed so
                            ' a taskbar failure never stops the remaining arguments from being
                            ' processed.
                            Try
                                MainFrm.RecentFiles.AddJumpListItems(jmplink)
                                MainFrm.jmplist.ClearAllUserTasks()
                                MainFrm.jmplist.Refresh()
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            End If
            ' Runs for every later launch, with or without files.
            MainFrm.Activate()
        End Sub
    End Class

End Namespace
