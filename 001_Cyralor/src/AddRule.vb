Public Class AddRule

    Private _Result As Rule
    Public Sub New()
        _Result = New Rule
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Selects the item whose text equals Input.Name; otherwise the selection is left unchanged.
    ''' </summary>
    Public Shadows Function ShowDialog(Optional ByVal Input As Rule = Nothing) As DialogResult
        If Input IsNot Nothing Then
            For i As Integer = 0 To NamesComboBox.Items.Count - 1
                If NamesComboBox.Items(i).ToString = Input.Name Then
                    NamesComboBox.SelectedIndex = i
                End If
            Next
        End If
        Return MyBase.ShowDialog()
    End Function
    Public ReadOnly Property Result() As Rule
        Get
            Return _Result
        End Get
    End Property

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Without a chosen name, Result is left untouched and the dialog cancels.
        If NamesComboBox.SelectedItem IsNot Nothing Then
            ' Empty pieces are kept: "a,,b" gives "a", "", "b".
            For Each keyword As String In KeywordsTextBox.Text.Split(",")
                _Result.Keywords.Add(keyword.Trim())
            Next
            _Result.Name = NamesComboBox.SelectedItem.ToString
            _Result.Index = NamesComboBox.SelectedIndex
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub
End Class
