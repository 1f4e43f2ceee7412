Public Class INI
    Private Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Shared Function INI_Abrufen(ByVal Sectionname As String, ByVal Keyname As String, ByVal Standard As String, ByVal Speicherort As String) As String
        Dim n As Integer
        Dim Puffer As String

        ' The buffer holds 1024 characters, so longer values come back cut to fit.
        Puffer = Space$(1024)
        n = GetPrivateProfileString(Sectionname, Keyname, Standard, Puffer, Puffer.Length, Speicherort)

        ' n counts the characters copied without the terminating null, so the substring drops the
        ' unused padding.
        Return Puffer.Substring(0, n)
    End Function

    Public Shared Function INI_Speichern(ByVal Sectionname As String, ByVal Keyname As String, ByVal Inhalt As String, ByVal Speicherort As String) As Boolean
        INI_Speichern = (WritePrivateProfileString(Sectionname, Keyname, Inhalt, Speicherort) <> 0)
    End Function

    Public Function INI_Löschen(ByVal Speicherort As String) As Boolean
        Try
            ' File.Delete does not throw for a missing file, so that case also returns True.
            IO.File.Delete(Speicherort)
        Catch
            Return False
        End Try

        Return True
    End Function
End Class
