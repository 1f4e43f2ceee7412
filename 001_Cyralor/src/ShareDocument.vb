Imports System.Net
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports System.Web
Imports System.Threading
Imports System.Drawing
Imports AdvancedLib.UI

Public Class ShareDocument
#Region "Veriables"
    Private WithEvents browser As New WebBrowser
    Private WithEvents client As New WebClient
#End Region

#Region "Functions"
    Private Sub SendButton_Click(sender As Object, e As EventArgs) Handles SendButton.Click
        Dim thread As New Thread(AddressOf UploadDocument)
        thread.Start()
    End Sub

    Private Sub UploadDocument()
        Try
            Dim cli As New WebClient
            Dim filename As String = My.Computer.FileSystem.SpecialDirectories.Temp + "\send.txt"
            Dim rndnumber As New RNGCryptoServiceProvider
            Dim rndbytes(3) As Byte
            rndnumber.GetBytes(rndbytes)
            Dim pw As String = CStr(1000 + CInt(BitConverter.ToUInt32(rndbytes, 0) Mod 8999UI))
            PasswordTextBox.Text = pw
            File.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Temp + "\send.txt", EncryptString(Message.Text, pw))
            Dim responseByte As Byte()
            Try
                responseByte = cli.UploadFile(New Uri("http://docshare.example/download/Cyralor/documentshare/upload.php"), filename)
            Catch ex As Exception
                MessageBox.Show(My.Resources.ShareDocument_UploadDocument_Error_Text, My.Resources.ShareDocument_UploadDocument_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            If Encoding.Default.GetString(responseByte).StartsWith("<success") Then
                MessageBox.Show(String.Format(My.Resources.ShareDocument_UploadDocument_Success_Text, Encoding.Default.GetString(responseByte).Split(""""c)(1), pw), My.Resources.ShareDocument_UploadDocument_Success_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim result As DialogResult = MessageBox.Show(My.Resources.ShareDocument_UploadDocument_AskForReupload_Text, My.Resources.ShareDocument_UploadDocument_AskForReupload_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                If result = DialogResult.Yes Then
                    cli.OpenRead("http://docshare.example/download/Cyralor/documentshare/remove_file.php")
                    File.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Temp + "\send.txt", EncryptString(Message.Text, pw))
                    responseByte = cli.UploadFile("http://docshare.example/download/Cyralor/documentshare/upload.php", filename)
                    If Encoding.Default.GetString(responseByte).StartsWith("<success") Then
                        MessageBox.Show(String.Format(My.Resources.ShareDocument_UploadDocument_Success_Text, Encoding.Default.GetString(responseByte).Split(""""c)(1), pw), My.Resources.ShareDocument_UploadDocument_Success_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(My.Resources.ShareDocument_UploadDocument_Error_Text, My.Resources.ShareDocument_UploadDocument_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch ex As Exception
            Dim sr As New StreamReader(DirectCast(ex, WebException).Response.GetResponseStream())
        End Try
    End Sub

    Public Function EncryptString(ByVal input As String, ByVal mykey As String) As String
        ' Ein RijndaelManaged Objekt und ein CryptoStream Objekt erzeugen
        Dim rm As New RijndaelManaged()
        Dim cs As CryptoStream

        ' MD5 Hash aus dem übergebenen Passwort erstellen
        Dim md5 As New MD5CryptoServiceProvider()
        Dim passwordKeyArray As Byte() = md5.ComputeHash(ASCIIEncoding.UTF8.GetBytes(mykey))
        md5.Clear()

        ' Das Passwort als Schlüssel setzen
        rm.Key = passwordKeyArray
        rm.GenerateIV()

        ' Den Initialisierungsvektor holen
        Dim IV As Byte() = rm.IV

        ' Einen Strom erzeugen, in welchen der Initialisierungsvektor geschrieben wird
        Dim ms2 As New MemoryStream()
        ms2.Write(IV, 0, IV.Length)

        ' CryptoStream an den eben erzeugten Stream binden
        cs = New CryptoStream(ms2, rm.CreateEncryptor(), CryptoStreamMode.Write)

        ' Den übergebenen String als Byte Array setzen
        Dim inputByteArray As Byte() = ASCIIEncoding.UTF8.GetBytes(input)

        ' Die Daten in den Strom via CryptoStream schreiben
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()

        ' Einen Byte-Array mit dem Inhalt des verschlüsselten Streams erstellen
        Dim outputByteArray As Byte() = ms2.ToArray()

        ' Den verschlüsselten String erstellen
        EncryptString = Convert.ToBase64String(outputByteArray)

        ' Wenig wichtiges aufräumen
        cs.Close()
        rm.Clear()
    End Function

    Public Function DecryptString(ByVal input As String, ByVal mykey As String) As String
        Try
            ' Ein RijndaelManaged Objekt und ein CryptoStream Objekt erzeugen
            Dim rm As New RijndaelManaged()
            Dim cs As CryptoStream

            ' Die Größe des Initialisierungsvektors angeben
            Dim IVLength As Integer = 16

            ' MD5 Hash aus dem übergebenen Passwort erstellen
            Dim md5 As New MD5CryptoServiceProvider()
            Dim passwordKeyArray As Byte() = md5.ComputeHash(ASCIIEncoding.UTF8.GetBytes(mykey))
            md5.Clear()

            ' String in das Byte Arrayformat umwandeln
            Dim inputByteArray As Byte() = Convert.FromBase64String(input)

            ' Den Inhalt des zu entschlüsselten Strings in einen Strom schreiben
            Dim ms As New MemoryStream(inputByteArray)

            ' Den Initialisierungsvektor aus dem Strom lesen
            Dim IV As Byte() = New Byte(15) {}
            ms.Read(IV, 0, IVLength)

            ' Das Passwort als Schlüssel und den Vektor als IV setzen
            rm.IV = IV
            rm.Key = passwordKeyArray

            ' CryptoStream an den Strom binden und Lesen Modus einstellen
            cs = New CryptoStream(ms, rm.CreateDecryptor(), CryptoStreamMode.Read)

            ' Platz für den zu entschlüsselten Inhalt erstellen
            Dim outputByteArray As Byte() = New Byte(CInt(ms.Length - IVLength)) {}

            ' Den Inhalt entschlüsseln
            Dim pos As Integer = cs.Read(outputByteArray, 0, outputByteArray.Length)
            Dim result As String = Encoding.UTF8.GetString(outputByteArray, 0, pos)

            ' Wenig wichtiges aufräumen
            cs.Close()
            rm.Clear()

            Return result
        Catch
            Return My.Resources.ShareDocument_EncryptString_Error
        End Try
    End Function

    Private Sub CopyPasswordMenuItem_Click(sender As Object, e As EventArgs) Handles CopyPasswordMenuItem.Click
        If Not PasswordTextBox.Text.Trim = Nothing Then
            My.Computer.Clipboard.SetText(PasswordTextBox.Text)
        End If
    End Sub

    Private Sub PasswordTextBox_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PasswordTextBox.MouseClick
        ContextMenu1.Show(Me, PasswordTextBox.Location)
    End Sub

    Private Sub ShareDocument_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Message = New ScintillaNET.Scintilla
        If MainFrm.Editor IsNot Nothing Then
            If MainFrm.Editor IsNot Nothing AndAlso MainFrm.Editor.ConfigurationManager.Language IsNot Nothing Then
                Message.ConfigurationManager.Language = MainFrm.Editor.ConfigurationManager.Language
            End If
        End If
        CodePanel.Controls.Add(Message)
        Message.Dock = DockStyle.Fill
        If Not MainFrm.Editor Is Nothing Then
            Message.Text = MainFrm.Editor.Text
        Else
            MessageBox.Show(My.Resources.ShareDocument_NoActiveDocument, My.Resources.MainFrm_ThereWasAnError_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub ShareDocument_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        IDTextBox.Text = My.Resources.ShareDocument_DetermineIP
        Dim thread As New Thread(Sub()
                                     client = New WebClient
                                     IDTextBox.Text = client.DownloadString(New Uri("http://docshare.example/download/Cyralor/ip.php"))
                                 End Sub)
        thread.Start()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        Dim gr As Graphics = e.Graphics
        gr.FillRectangle(New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Panel1.Height), Color.FromArgb(238, 238, 238), Color.FromArgb(221, 221, 221)), New Rectangle(New Point(0, 0), New Size(Panel1.Width, Panel1.Height)))
    End Sub
#End Region

End Class
