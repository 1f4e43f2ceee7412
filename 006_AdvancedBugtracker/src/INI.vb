Public Class INI
    ''' <summary>
    ''' Managed stand-in for kernel32's GetPrivateProfileStringA: copies the value of Keyname in
    ''' [lpApplicationName] (names match ignoring case) or lpDefault into lpReturnedString, cut to
    ''' nSize - 1 characters, and returns the number of characters copied.
    ''' </summary>
    Private Shared Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = If(lpDefault, "")
        Dim section As String = Nothing
        If IO.File.Exists(lpFileName) Then
            For Each line As String In IO.File.ReadAllLines(lpFileName)
                Dim t As String = line.Trim()
                If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                    section = t.Substring(1, t.Length - 2).Trim()
                ElseIf t.Contains("=") AndAlso String.Equals(section, lpApplicationName, StringComparison.OrdinalIgnoreCase) _
                    AndAlso String.Equals(t.Substring(0, t.IndexOf("=")).Trim(), lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                    value = t.Substring(t.IndexOf("=") + 1).Trim()
                    Exit For
                End If
            Next
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        lpReturnedString = value & lpReturnedString.Substring(Math.Min(value.Length, lpReturnedString.Length))
        Return value.Length
    End Function

    ''' <summary>
    ''' Managed stand-in for kernel32's WritePrivateProfileStringA: sets Keyname=lpString in
    ''' [lpApplicationName] (names match ignoring case), adding the section, the key or the file
    ''' where missing. Returns 0 when the file can't be written.
    ''' </summary>
    Private Shared Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Try
            Dim lines As New List(Of String)
            If IO.File.Exists(lpFileName) Then lines.AddRange(IO.File.ReadAllLines(lpFileName))
            Dim section As String = Nothing
            Dim sectionEnd As Integer = -1
            For i As Integer = 0 To lines.Count - 1
                Dim t As String = lines(i).Trim()
                If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                    section = t.Substring(1, t.Length - 2).Trim()
                    If String.Equals(section, lpApplicationName, StringComparison.OrdinalIgnoreCase) Then sectionEnd = i + 1
                ElseIf String.Equals(section, lpApplicationName, StringComparison.OrdinalIgnoreCase) Then
                    If t.Contains("=") AndAlso String.Equals(t.Substring(0, t.IndexOf("=")).Trim(), lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                        lines(i) = lpKeyName & "=" & lpString
                        IO.File.WriteAllLines(lpFileName, lines)
                        Return 1
                    End If
                    If t <> "" Then sectionEnd = i + 1
                End If
            Next
            If sectionEnd = -1 Then
                lines.Add("[" & lpApplicationName & "]")
                sectionEnd = lines.Count
            End If
            lines.Insert(sectionEnd, lpKeyName & "=" & lpString)
            IO.File.WriteAllLines(lpFileName, lines)
            Return 1
        Catch
            Return 0
        End Try
    End Function

    Public Shared Function INI_Abrufen(ByVal Sectionname As String, ByVal Keyname As String, ByVal Standard As String, ByVal Speicherort As String) As String
        Dim n As Integer
        Dim Puffer As String

        ' The buffer holds 65536 characters (a recorded macro takes 32 per typed key), so longer values come back cut to fit.
        Puffer = Space$(65536)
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
