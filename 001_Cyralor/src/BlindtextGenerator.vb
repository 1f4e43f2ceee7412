' Dialog that builds pseudo-Latin filler text of a chosen word count and copies it to the
' clipboard. Words are drawn at random from a fixed list, with periods and commas now and then; a
' word after a period is capitalized and the others are lowercased. Escape closes the dialog, and
' its topmost state is taken from the main window when it is created.
Imports System.Windows.Forms

Public Class BlindtextGenerator
    ''' <summary>
    ''' Entries repeat, so common words are picked more often, and capitalized entries are recased
    ''' when they are used.
    ''' </summary>
    Private latinwords As String() = {"lorem", "ipsum", "dolor", "sit", "amet", "consectetuer", "adipiscing", "elit", "aenean", "commodo", "ligula", "eget", "dolor", "Aenean", "massa", "cum", "ut", "sociis", "natoque", "penatibus", "et", "magnis", "dis", "parturient", "montes", "nascetur", "ridiculus", "mus", "Donec", "quam", "felis", "ultricies", "nec", "pellentesque", "eu", "pretium", "quis", "sem", "Nulla", "consequat", "massa", "quis", "enim", "Donec", "pede", "justo", "fringilla", "vel", "aliquet", "nec", "vulputate", "eget", "arcu", "In", "enim", "justo", "rhoncus", "ut", "imperdiet", "a", "venenatis", "vitae", "justo", "Nullam", "dictum", "felis", "eu", "pede", "mollis", "pretium", "Integer", "tincidunt", "Cras", "dapibus", "Vivamus", "elementum", "semper", "nisi", "Aenean", "vulputate", "eleifend", "tellus", "Aenean", "leo", "ligula", "porttitor", "eu", "consequat", "vitae", "eleifend", "ac", "enim", "Aliquam", "lorem", "ante", "dapibus", "in", "viverra", "quis", "feugiat", "a", "tellus", "Phasellus", "viverra", "nulla", "ut", "metus", "varius", "laoreet", "Quisque", "rutrum", "Aenean", "imperdiet", "Etiam", "ultricies", "nisi", "vel", "augue", "Curabitur", "ullamcorper", "ultricies", "nisi", "Nam", "eget", "dui", "Etiam", "rhoncus", "Maecenas", "tempus", "tellus", "eget", "condimentum", "rhoncus", "sem", "quam", "semper", "libero", "sit", "amet", "adipiscing", "sem", "neque", "sed", "ipsum", "Nam", "quam", "nunc", "blandit", "vel", "luctus", "pulvinar", "hendrerit", "id", "lorem", "Maecenas", "nec", "odio", "et", "ante", "tincidunt", "tempus", "Donec", "vitae", "sapien", "ut", "libero", "venenatis", "faucibus", "Nullam", "quis", "ante", "Etiam", "sit", "amet", "orci", "eget", "eros", "faucibus", "tincidunt", "Duis", "leo", "Sed", "fringilla", "mauris", "sit", "amet", "nibh", "Donec", "sodales", "sagittis", "magna", "Sed", "consequat", "leo", "eget", "bibendum", "sodales", "augue", "velit", "cursus", "nunc"}

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Dim i As Integer
        Dim words As String = ""
        Dim rnd As New Random()

        ' The fixed opening is used only when the count is above 3, so a count of 3 or less gives
        ' that many random words with no fixed start.
        i = Convert.ToInt32(NumericUpDown1.Value)

        ' The fixed opening counts as three words. With a value of 10, i becomes 7 and the loop
        ' adds seven words after it.
        If i > 3 Then
            i -= 3
            words = "Lorem ipsum dolor"
        End If

        ' Each pass adds one word or one punctuation mark; the branch without a leading space runs
        ' only on the first pass, and only when no opening was set.
        For x As Integer = 1 To i
            If words.Length > 0 Then
                ' About one pass in 15 adds a period or a comma, evenly split, and is not counted as a word.
                If rnd.Next(15) <> 9 Then
                    Dim randnumber As Integer = rnd.Next(latinwords.Length - 1)

                    ' Only a trailing period causes capitalization; after a comma or a word the
                    ' pick is lowercased, so "Aenean" becomes "aenean".
                    If words.Substring(words.Length - 1, 1) = "." Then
                        words &= " " & latinwords(randnumber).Substring(0, 1).ToUpper & latinwords(randnumber).Substring(1)
                    Else
                        words &= " " & latinwords(randnumber).ToLower
                    End If
                Else
                    If rnd.Next(2) = 0 Then
                        words &= "."
                    Else
                        words &= ","
                    End If
                    ' Stepping the loop variable back makes For repeat this count, so with i = 7
                    ' the loop ends only after seven words, however many marks were added.
                    x -= 1
                End If
            Else
                Dim randnumber As Integer = rnd.Next(latinwords.Length - 1)
                ' First word of a text with no opening: only its first letter is forced to upper
                ' case, and the rest is kept as listed.
                words &= latinwords(randnumber).Substring(0, 1).ToUpper & latinwords(randnumber).Substring(1)
            End If
        Next

        ' The text is put on the clipboard as Unicode before the German success message is shown.
        My.Computer.Clipboard.SetText(words, TextDataFormat.UnicodeText)
        MessageBox.Show("Der Text wurde erfolgreich generiert und kopiert!", "Erfolg", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BlindtextGenerator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the dialog without generating or copying anything.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Copied once at creation; a later change to the main window's TopMost setting is not
        ' picked up.
        TopMost = MainFrm.TopMost
    End Sub
End Class
