' Edits the Windows registry in two ways. One pair of methods adds and removes an Explorer
' context-menu entry for all files under the current user. The other pair registers and
' unregisters a file extension, its file type, the open command and the icon under
' HKEY_CLASSES_ROOT. Every method reports success as True and turns any exception into False.
Imports System.Windows.Forms
Imports Microsoft.Win32
Public Class RegistryFunctions

    ''' <summary>
    ''' Writes under HKCU, so the entry applies to all file types for the current user only. The
    ''' shell key is made when missing; any failure returns False.
    ''' </summary>
    Public Shared Function AddToExplorerContextMenu(ByVal [extension] As String, ByVal text As String, ByVal command As String) As Boolean
        Try
            Dim currentUser As RegistryKey = Registry.CurrentUser
            ' CreateSubKey opens the key when it already exists, so a repeated call overwrites the
            ' same entry instead of adding a second one.
            Dim allFilesShell As RegistryKey = currentUser.CreateSubKey("Software\Classes\*\shell\")
            Dim shell As RegistryKey = allFilesShell.CreateSubKey("cyralor", RegistryKeyPermissionCheck.ReadWriteSubTree)
            ' The empty value name sets the key's default value, which Explorer shows as the menu
            ' text.
            shell.SetValue("", text)
            ' The icon path always points at Cyralor.exe in the running application's startup
            ' folder, whatever command is given.
            shell.SetValue("Icon", Application.StartupPath & "\Cyralor.exe")
            Dim commandKey As RegistryKey = shell.CreateSubKey("command", RegistryKeyPermissionCheck.ReadWriteSubTree)
            ' The default value of the command subkey is the command line Explorer runs when the
            ' entry is chosen.
            commandKey.SetValue("", command)
            commandKey.Close()
            shell.Close()
            allFilesShell.Close()
            currentUser.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function RemoveFromExplorerContextMenu(ByVal [extension] As String, ByVal text As String) As Boolean
        Try
            Dim currentUser As RegistryKey = Registry.CurrentUser
            Dim allFilesShell As RegistryKey = currentUser.OpenSubKey("Software\Classes\*\shell\", True)
            ' DeleteSubKeyTree throws when the subkey is absent, and OpenSubKey returns Nothing
            ' when the shell key is missing. Both cases end in False, so removing an entry that
            ' was never added reports failure.
            allFilesShell.DeleteSubKeyTree("cyralor")
            allFilesShell.Close()
            currentUser.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes under HKEY_CLASSES_ROOT, which can need elevated rights. A refused write lands in the
    ''' Catch and returns False, and keys written before the failure stay in place.
    ''' </summary>
    Public Shared Function Registerfile(ByVal endung As String, ByVal namedesdateityps As String, ByVal pfadzuprogramm As String, ByVal pfadzuicon As String) _
                        As Boolean
        Try

            Dim Typ As String

            Typ = namedesdateityps
            'REGISTRIERUNG F?R ZU ?NDERNDEN DATEITYP

            Dim Dateiendung, ContentType, NullFile As String

            Dim RegistryDateiEndung As RegistryKey
            Dim RegistryNullFile As RegistryKey


            Dim RegistryProg, RegistryProgIcon, RegistryProgCommand As RegistryKey
            Dim Programm, Prog_Command, Prog_DefaultIcon As String

            Dateiendung = endung
            'REGISTRIERUNG  F?R CONTENT TYPE:
            ContentType = endung & "\ShellNew"
            'VORGELEGTE STRING VARIABLEN F?R ONTENT CONTENT; MIME-TYPEN.XML:
            Dim mimetype_1, Content_type, perceivedtype, TextFile As String
            mimetype_1 = "Content Type"
            Content_type = "text/plain"
            perceivedtype = "PerceivedType"
            TextFile = "text"
            NullFile = "Nullfile"
            'REGISTRIEREN DER ENDUNG
            RegistryDateiEndung = My.Computer.Registry.ClassesRoot.CreateSubKey(Dateiendung)
            RegistryDateiEndung.SetValue("", Typ)
            RegistryDateiEndung.SetValue(mimetype_1, Content_type)
            RegistryDateiEndung.SetValue(perceivedtype, TextFile)
            'REGISTRIEREN DES NULLFILE
            RegistryNullFile = My.Computer.Registry.ClassesRoot.CreateSubKey(ContentType)
            RegistryNullFile.SetValue(NullFile, "")
            'REGISTRIERUNG PROGRAMM:
            Programm = namedesdateityps
            Prog_Command = namedesdateityps & "\shell\open\command"
            Prog_DefaultIcon = namedesdateityps & "\DefaultIcon"
            'VORGESCHRIEBENE MANIPULATION VON PFADNAMEN ETC:

            Dim Program_Path As String = pfadzuprogramm
            ' The shell replaces %1 with the opened file's path. For C:\App\a.exe the value
            ' becomes "C:\App\a.exe" %1; the quotes keep paths with spaces intact.
            Dim App As String = """" & Program_Path & """" & " %1"

            'ELABORIERUNG DES PROGRAMMS
            Dim Icon_Path As String = """" & pfadzuicon & """"

            RegistryProg = My.Computer.Registry.ClassesRoot.CreateSubKey(Programm)
            RegistryProg.SetValue("", Typ)
            RegistryProgCommand = My.Computer.Registry.ClassesRoot.CreateSubKey(Prog_Command)
            RegistryProgCommand.SetValue("", App)
            RegistryProgIcon = My.Computer.Registry.ClassesRoot.CreateSubKey(Prog_DefaultIcon)
            RegistryProgIcon.SetValue("", Icon_Path)
            'ERGEBNIS:
            Return True
        Catch ex As Exception
            Return False

        End Try

    End Function

    Public Shared Function DeRegisterfile(ByVal endung As String, ByVal namedesdateityps As String, ByVal pfadzuprogramm As String, ByVal pfadzuicon As String) _
                        As Boolean
        Try

            Dim Typ As String

            Typ = namedesdateityps
            'REGISTRIERUNG F?R ZU ?NDERNDEN DATEITYP

            Dim Dateiendung, ContentType, NullFile As String

            Dim Programm, Prog_Command, Prog_DefaultIcon As String

            Dateiendung = endung
            'REGISTRIERUNG  F?R CONTENT TYPE:
            ContentType = endung & "\ShellNew"
            'VORGELEGTE STRING VARIABLEN F?R ONTENT CONTENT; MIME-TYPEN.XML:
            Dim mimetype_1, Content_type, perceivedtype, TextFile As String
            mimetype_1 = "Content Type"
            Content_type = "text/plain"
            perceivedtype = "PerceivedType"
            TextFile = "text"
            NullFile = "Nullfile"
            'ENTFERNEN DER ENDUNG

            If My.Computer.Registry.ClassesRoot.OpenSubKey(Dateiendung) IsNot Nothing Then
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(Dateiendung)
            End If

            'ENTFERNEN DES NULLFILE
            If My.Computer.Registry.ClassesRoot.OpenSubKey(ContentType) IsNot Nothing Then
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(ContentType)
            End If

            'REGISTRIERUNG PROGRAMM:
            Programm = namedesdateityps
            Prog_Command = namedesdateityps & "\shell\open\command"
            Prog_DefaultIcon = namedesdateityps & "\DefaultIcon"

            'ELABORIERUNG DES PROGRAMMS
            If My.Computer.Registry.ClassesRoot.OpenSubKey(Programm) IsNot Nothing Then
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(Programm)
            End If
            If My.Computer.Registry.ClassesRoot.OpenSubKey(Prog_Command) IsNot Nothing Then
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(Prog_Command)

            End If
            If My.Computer.Registry.ClassesRoot.OpenSubKey(Prog_DefaultIcon) IsNot Nothing Then
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(Prog_DefaultIcon)

            End If

            'ERGEBNIS:
            Return True
        Catch
            Return False

        End Try

    End Function
End Class
