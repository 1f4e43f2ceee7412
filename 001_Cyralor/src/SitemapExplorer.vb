' A docked Windows Forms panel that crawls a web site from an entered start address and saves the
' pages it finds as a sitemap XML document. The create button normalizes the address and stores it
' as the prefix that every found link must start with. It then starts the background worker,
' either at once or on each timer tick. The worker runs startsub, which clears the shared list and
' fills it through the recursive GetLink. WriteListToXml then builds the XML and saves it to a
' chosen file, uploads it, or leaves it in the temp folder. The links list and startlink are
' shared between the form thread and the worker.
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Text
Imports WeifenLuo.WinFormsUI.Docking
Imports System.IO
Public Class SitemapExplorer
    Private WithEvents browser As New System.Windows.Forms.WebBrowser
    Private bool As Boolean = False
    ''' <summary>
    ''' Addresses found in the current crawl, in discovery order; it also serves as the visited set,
    ''' so each address is fetched at most once.
    ''' </summary>
    Private links As New List(Of String)
    ''' <summary>
    ''' Prefix that every collected address must start with, compared ignoring case;
    ''' CreateButton_Click sets it before the worker starts.
    ''' </summary>
    Private startlink As String = ""
    Private WithEvents t As New System.Threading.Thread(AddressOf startsub)

    Private Sub startsub()
        ' Each run, the hourly ones too, crawls the whole site again.
        links.Clear()
        Try
            ' The start page is fetched with firstrun True, so GetLink rethrows a failure there
            ' instead of dropping it; the list is written only after the whole crawl has returned.
            GetLink(UrlTextBox.Text, True)
            WriteListToXml()
        Catch
            ' The worker shows the message on the form's thread.
            Invoke(New MethodInvoker(Sub() MsgBox(My.Resources.MainFrm_ThereWasAnError_Text, MsgBoxStyle.Exclamation, My.Resources.MainFrm_ThereWasAnError_Caption)))
        End Try
    End Sub

    ''' <summary>
    ''' Builds the whole document as one string from links with a single shared timestamp, then
    ''' sends it to one of three places chosen by the radio buttons.
    ''' </summary>
    Private Sub WriteListToXml()
        Dim lastmod As String = ""
        ' Month and day get a leading zero when they have one digit, so month 3 and day 7 become
        ' "03" and "07"; hour, minute and second are appended as plain numbers, so 5 minutes stays
        ' "5".
        lastmod = My.Computer.Clock.LocalTime.Year & "-"
        If My.Computer.Clock.LocalTime.Month.ToString.Length = 1 Then
            lastmod &= 0
        End If
        lastmod &= My.Computer.Clock.LocalTime.Month & "-"
        If My.Computer.Clock.LocalTime.Day.ToString.Length = 1 Then
            lastmod &= 0
        End If

        lastmod &= My.Computer.Clock.LocalTime.Day & "T" & My.Computer.Clock.LocalTime.Hour & ":" & My.Computer.Clock.LocalTime.Minute & ":" & My.Computer.Clock.LocalTime.Second & "+00:00"
        Dim Xml As String = ""
        Xml = "<?xml version=""1.0"" encoding=""UTF-8""?> "
        Xml &= vbNewLine & "<urlset xmlns=""http://www.sitemaps.org/schemas/sitemap/0.9"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:schemaLocation=""http://www.sitemaps.org/schemas/sitemap/0.9 http://www.sitemaps.org/schemas/sitemap/0.9/sitemap.xsd"">"
        Xml &= vbNewLine & "<!-- created with CyraLor2011. Visit software-site.example or news-site.example -->"
        ' Every address gets the same lastmod and a changefreq of always; an empty list yields an
        ' urlset with no url entries.
        For Each fullpfad As String In links
            Xml &= vbNewLine & "<url>"
            ' The address is taken from the HTML source: its entities are decoded, then it is escaped
            ' for XML.
            Xml &= vbNewLine & "<loc>" & System.Security.SecurityElement.Escape(WebUtility.HtmlDecode(fullpfad)) & "</loc>"
            Xml &= vbNewLine & "<lastmod>" & lastmod & "</lastmod>"
            Xml &= vbNewLine & "<changefreq>always</changefreq>"
            Xml &= vbNewLine & "</url>"
        Next
        Xml &= "</urlset>"
        ' RadioButton2 saves to the path in PathTextBox, and RadioButton1 writes a temp copy and
        ' uploads it to ServerTextBox plus SitemapNameTextBox with the entered credentials. With
        ' neither checked, the XML is only written to the temp folder.
        If RadioButton2.Checked Then
            My.Computer.FileSystem.WriteAllText(PathTextBox.Text, Xml, False)
        Else
            If RadioButton1.Checked Then
                Try
                    ' The previous temp copy is removed first, and a missing file is ignored here.
                    My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\sitemap.xml")
                Catch

                End Try
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Temp & "\sitemap.xml", Xml, False)
                My.Computer.Network.UploadFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\sitemap.xml", ServerTextBox.Text & SitemapNameTextBox.Text, UsernameTextBox.Text, PasswordTextBox.Text)
            Else
                ' This delete has no handler of its own, so any exception from it reaches the
                ' catch in startsub and shows the error message.
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\sitemap.xml")
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Temp & "\sitemap.xml", Xml, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Crawls depth-first and recursively. Only addresses ending in php, html, htm, asp or "/" are
    ''' downloaded, except the first one. Any failure below the start page ends just that branch
    ''' without a message; a start page that cannot be read ends the run with a message.
    ''' </summary>
    Private Sub GetLink(ByVal adr As String, Optional ByVal firstrun As Boolean = False)
        Try
            ' Besides the suffix check, firstrun lets the start page through whatever its ending,
            ' such as a bare host address.
            If adr.EndsWith("php") Or adr.EndsWith("html") Or adr.EndsWith("htm") Or adr.EndsWith("asp") Or adr.EndsWith("/") Or firstrun Then
                Dim wc As New WebClient()
                Dim data As Byte() = wc.DownloadData(adr)
                ' Encoding.Default decodes the bytes with the system's ANSI code page, whatever
                ' encoding the page declares.
                Dim enc1252 As Encoding = Encoding.Default
                Dim responseString As String = enc1252.GetString(data)
                ' Only double-quoted href values preceded by a space are matched. Group 2 holds
                ' the raw href value, which is resolved against this page's address without its
                ' fragment; links to other hosts, mail or scripts then fail the check below.
                Dim regex As New Regex("<a([^>]*) href=""([^""]*)([^>]*)>")
                Dim matches As MatchCollection = regex.Matches(responseString)
                Dim fullpath As String
                For Each match As Match In matches
                    ' Values starting with "/", "./" or "../", and any other value not starting
                    ' with startlink, are resolved against adr with the fragment cut off. On a
                    ' page at host/a/b.html, "../c.htm#top" becomes host/c.htm. Only a value that
                    ' already starts with startlink (case-sensitive here) is kept exactly as
                    ' written.
                    If match.Groups(2).Value.StartsWith("/") Then
                        fullpath = New Uri(New Uri(adr), match.Groups(2).Value).GetLeftPart(UriPartial.Query)
                    ElseIf match.Groups(2).Value.StartsWith("./") Then
                        fullpath = New Uri(New Uri(adr), match.Groups(2).Value).GetLeftPart(UriPartial.Query)
                    ElseIf match.Groups(2).Value.StartsWith("../") Then
                        fullpath = New Uri(New Uri(adr), match.Groups(2).Value).GetLeftPart(UriPartial.Query)
                    ElseIf match.Groups(2).Value.StartsWith(startlink) Then
                        fullpath = match.Groups(2).Value
                    Else
                        fullpath = New Uri(New Uri(adr), match.Groups(2).Value).GetLeftPart(UriPartial.Query)
                    End If
                    ' The address is recorded before recursing, so a page linking back to an
                    ' ancestor is not fetched again; this check is case-sensitive while the prefix
                    ' test ignores case.
                    If Not links.Contains(fullpath) Then
                        If fullpath.StartsWith(startlink, StringComparison.OrdinalIgnoreCase) Then
                            links.Add(fullpath)
                            ' Each new link is crawled completely before the next match on this
                            ' page is handled, which gives links its depth-first order.
                            GetLink(fullpath)
                        End If
                    End If
                Next
                ' Image-map areas go through the same resolution and checks as anchors, but only
                ' after every anchor on this page has been followed.
                Dim regex2 As New Regex("<area([^>]*) href=""([^""]*)([^>]*)>")
                Dim matches2 As MatchCollection = regex2.Matches(responseString)
                Dim fullpath2 As String
                For Each match2 As Match In matches2
                    If match2.Groups(2).Value.StartsWith("/") Then
                        fullpath2 = New Uri(New Uri(adr), match2.Groups(2).Value).GetLeftPart(UriPartial.Query)
                    ElseIf match2.Groups(2).Value.StartsWith("./") Then
                        fullpath2 = New Uri(New Uri(adr), match2.Groups(2).Value).GetLeftPart(UriPartial.Query)
                    ElseIf match2.Groups(2).Value.StartsWith("../") Then
                        fullpath2 = New Uri(New Uri(adr), match2.Groups(2).Value).GetLeftPart(UriPartial.Query)
                    ElseIf match2.Groups(2).Value.StartsWith(startlink) Then
                        fullpath2 = match2.Groups(2).Value
                    Else
                        fullpath2 = New Uri(New Uri(adr), match2.Groups(2).Value).GetLeftPart(UriPartial.Query)
                    End If
                    If Not links.Contains(fullpath2) Then
                        If fullpath2.StartsWith(startlink, StringComparison.OrdinalIgnoreCase) Then

                            links.Add(fullpath2)
                            GetLink(fullpath2)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Below the start page every exception is swallowed, so an unreadable page simply
            ' contributes no further links.
            If firstrun Then Throw
        End Try
    End Sub
    ''' <summary>
    ''' Splits path at "/" and joins the parts with nothing between them, so "a/b/c" gives "abc".
    ''' </summary>
    Private Function GetParentPath(ByVal path As String) As String
        Dim Ordner() As String
        Dim ergebnis As String = ""
        Ordner = path.Split("/"c)
        For i As Integer = 0 To Ordner.Length - 1
            ergebnis = ergebnis & Ordner(i)
        Next
        Return ergebnis
    End Function

    ''' <summary>
    ''' Each tick starts another full crawl on the worker.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        BackgroundWorker1.RunWorkerAsync()
    End Sub


    ''' <summary>
    ''' GroupBox1 is usable only while RadioButton1 is checked, and GroupBox2 otherwise.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            GroupBox1.Enabled = True
            GroupBox2.Enabled = False
        Else
            GroupBox1.Enabled = False
            GroupBox2.Enabled = True
        End If

    End Sub

    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        ' A crawl that is still running keeps its address and list.
        If BackgroundWorker1.IsBusy Then Exit Sub
        If UrlTextBox.Text.StartsWith("www.") Then
            UrlTextBox.Text = "http://" & UrlTextBox.Text
        ElseIf UrlTextBox.Text.StartsWith("http://") Or UrlTextBox.Text.StartsWith("https://") Then
            If Not (UrlTextBox.Text.StartsWith("http://www.") Or UrlTextBox.Text.StartsWith("https://www.")) Then
                UrlTextBox.Text = UrlTextBox.Text.Insert(UrlTextBox.Text.IndexOf("://") + 3, "www.")
            End If
        Else
            UrlTextBox.Text = "http://www." & UrlTextBox.Text
        End If

        ProgressBar1.Visible = True
        links.Clear()
        ' startlink is taken after normalization, so the prefix test in GetLink sees the www form.
        startlink = UrlTextBox.Text
        ProgressBar1.Value = 50
        ProgressBar1.MarqueeAnimationSpeed = 100
        ' With automatic creation on, only the timer is started, so the first crawl waits one
        ' interval. Otherwise one trailing "/" is dropped from startlink, so links without it
        ' still pass the prefix check.
        If CheckBox1.Checked Then
            Timer1.Start()
        Else
            If startlink.EndsWith("/") Then
                startlink = startlink.Remove(startlink.Length - 1, 1)
            End If
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            ' 3600000 milliseconds is one hour.
            Timer1.Interval = 3600000
        End If
    End Sub

    Private Sub SitemapExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The worker reads text boxes and changes the progress bar directly, which this setting
        ' lets pass without a cross-thread exception.
        Control.CheckForIllegalCrossThreadCalls = False
        DockState = DockState.DockRightAutoHide
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        startsub()
        ' The bar is hidden only after both the crawl and the write have returned.
        ProgressBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Lets the user pick the target file, and the dialog's filter offers only .xml files.
    ''' </summary>
    Private Sub PathTextBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim sfd As New SaveFileDialog
        sfd.Filter = "XML-Datei|*.xml"
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            PathTextBox.Text = sfd.FileName
        End If
    End Sub

    Private Sub CreateUploadLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateUploadLabel.Click
        ' Clicking the label moves focus to its radio button but does not check it.
        RadioButton1.Focus()
    End Sub

    Private Sub CreateSaveLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateSaveLabel.Click
        RadioButton2.Focus()
    End Sub

    Private Sub AutoCreateLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCreateLabel.Click
        CheckBox1.Focus()
        ' Toggling the check box here also runs CheckBox1_CheckedChanged, which sets the hourly
        ' interval.
        CheckBox1.Checked = Not CheckBox1.Checked
    End Sub

    Private Sub SaveFTPDataLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFTPDataLabel.Click
        CheckBox2.Focus()
        CheckBox2.Checked = Not CheckBox2.Checked
    End Sub
End Class
