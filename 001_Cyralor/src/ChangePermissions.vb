''' <summary>
''' A permission dialog that keeps nine checkboxes and a three-digit text in step, using read 4,
''' write 2 and execute 1 summed into one digit each for owner, group and public. Ticking a box
''' rebuilds the text through RefreshValues, and editing the text resets the boxes through
''' RefreshCheckboxes. Each of the two sets the shared IgnoreChanges flag while it writes, so the
''' change events it raises do not start the other one. The flag starts True, and only the
''' constructor that takes a value clears it. OK copies the text into Value and closes with
''' DialogResult.OK, while Cancel closes with DialogResult.Cancel.
''' </summary>
Public Class ChangePermissions

#Region "Cateogory: UI"
    ''' <summary>
    ''' Starts True, so the sync methods do nothing during designer setup or while the constructor
    ''' first sets the text.
    ''' </summary>
    Private IgnoreChanges As Boolean = True

    ''' <summary>
    ''' Every checkbox handler sends its change to RefreshValues, which rebuilds all three digits
    ''' from the current boxes rather than adjusting one bit.
    ''' </summary>
    Private Sub OwnerReadCheckbox_CheckedChanged() Handles OwnerReadCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    Private Sub OwnerWriteCheckbox_CheckedChanged() Handles OwnerWriteCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    Private Sub OwnerExecuteCheckbox_CheckedChanged() Handles OwnerExecuteCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    Private Sub GroupReadCheckbox_CheckedChanged() Handles GroupReadCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    Private Sub GroupWriteCheckbox_CheckedChanged() Handles GroupWriteCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    Private Sub GroupExecuteCheckbox_CheckedChanged() Handles GroupExecuteCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    Private Sub PublicReadCheckbox_CheckedChanged() Handles PublicReadCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    Private Sub PublicWriteCheckbox_CheckedChanged() Handles PublicWriteCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    Private Sub PublicExecuteCheckbox_CheckedChanged() Handles PublicExecuteCheckbox.CheckedChanged
        RefreshValues()
    End Sub

    ''' <summary>
    ''' Example: owner read and write, group read and public read give 6, 4 and 4, which makes
    ''' "644".
    ''' </summary>
    Private Sub RefreshValues()

        If IgnoreChanges Then Exit Sub
        ' Writing the text below raises TextChanged, and RefreshCheckboxes returns early while
        ' this flag is set.
        IgnoreChanges = True
        Dim OwnerPermission As Integer = 0
        Dim GroupPermission As Integer = 0
        Dim PublicPermission As Integer = 0

        If OwnerReadCheckbox.Checked Then
            OwnerPermission += 4
        End If
        If OwnerWriteCheckbox.Checked Then
            OwnerPermission += 2
        End If
        If OwnerExecuteCheckbox.Checked Then
            OwnerPermission += 1
        End If
        If GroupReadCheckbox.Checked Then
            GroupPermission += 4
        End If
        If GroupWriteCheckbox.Checked Then
            GroupPermission += 2
        End If
        If GroupExecuteCheckbox.Checked Then
            GroupPermission += 1
        End If
        If PublicReadCheckbox.Checked Then
            PublicPermission += 4
        End If
        If PublicWriteCheckbox.Checked Then
            PublicPermission += 2
        End If
        If PublicExecuteCheckbox.Checked Then
            PublicPermission += 1
        End If

        ' The & operator joins the three integers as text, and each one is between 0 and 7, so the
        ' result is always three characters.
        NumericValueTextbox.Text = OwnerPermission & GroupPermission & PublicPermission

        IgnoreChanges = False
    End Sub

    ''' <summary>
    ''' Only the first three characters are read, and anything typed after them is ignored.
    ''' </summary>
    Private Sub RefreshCheckboxes()

        If IgnoreChanges Then Exit Sub
        ' Returns when the text has fewer than three characters or any of the first three is not a
        ' digit, and the boxes keep their last state.
        If NumericValueTextbox.Text.Length < 3 OrElse Not NumericValueTextbox.Text.Substring(0, 3).All(AddressOf Char.IsDigit) Then Exit Sub
        ' Each Checked assignment below raises CheckedChanged, and this flag makes RefreshValues
        ' return without rewriting the text part-way through.
        IgnoreChanges = True

        ' The digit character is converted to its numeric value, for example "7" becomes 7.
        Dim OwnerPermission As Integer = CInt(CStr(NumericValueTextbox.Text(0)))
        Dim GroupPermission As Integer = CInt(CStr(NumericValueTextbox.Text(1)))
        Dim PublicPermission As Integer = CInt(CStr(NumericValueTextbox.Text(2)))

        '   Set all checkboxes unchecked
        OwnerWriteCheckbox.Checked = False
        OwnerReadCheckbox.Checked = False
        OwnerExecuteCheckbox.Checked = False
        GroupWriteCheckbox.Checked = False
        GroupReadCheckbox.Checked = False
        GroupExecuteCheckbox.Checked = False
        PublicWriteCheckbox.Checked = False
        PublicReadCheckbox.Checked = False
        PublicExecuteCheckbox.Checked = False

        ' Example "754": owner 7 ticks all three boxes, group 5 ticks read and execute, and public
        ' 4 ticks read only. A digit of 8 or 9 matches no Case, so that group is left with every
        ' box cleared.
        Select Case OwnerPermission '   Set Owner checkboxes
            Case 7  '   All permissions
                OwnerWriteCheckbox.Checked = True
                OwnerReadCheckbox.Checked = True
                OwnerExecuteCheckbox.Checked = True
            Case 6  '   Write and Read
                OwnerWriteCheckbox.Checked = True
                OwnerReadCheckbox.Checked = True
            Case 5  '   Read and Execute
                OwnerReadCheckbox.Checked = True
                OwnerExecuteCheckbox.Checked = True
            Case 4  '   Read
                OwnerReadCheckbox.Checked = True
            Case 3  '   Write and Execute
                OwnerWriteCheckbox.Checked = True
                OwnerExecuteCheckbox.Checked = True
            Case 2  '   Write
                OwnerWriteCheckbox.Checked = True
            Case 1  '   Execute
                OwnerExecuteCheckbox.Checked = True
        End Select

        Select Case GroupPermission '   Set Group checkboxes
            Case 7  '   All permissions
                GroupWriteCheckbox.Checked = True
                GroupReadCheckbox.Checked = True
                GroupExecuteCheckbox.Checked = True
            Case 6  '   Write and Read
                GroupWriteCheckbox.Checked = True
                GroupReadCheckbox.Checked = True
            Case 5  '   Read and Execute
                GroupReadCheckbox.Checked = True
                GroupExecuteCheckbox.Checked = True
            Case 4  '   Read
                GroupReadCheckbox.Checked = True
            Case 3  '   Write and Execute
                GroupWriteCheckbox.Checked = True
                GroupExecuteCheckbox.Checked = True
            Case 2  '   Write
                GroupWriteCheckbox.Checked = True
            Case 1  '   Execute
                GroupExecuteCheckbox.Checked = True
        End Select

        Select Case PublicPermission '   Set Public checkboxes
            Case 7  '   All permissions
                PublicWriteCheckbox.Checked = True
                PublicReadCheckbox.Checked = True
                PublicExecuteCheckbox.Checked = True
            Case 6  '   Write and Read
                PublicWriteCheckbox.Checked = True
                PublicReadCheckbox.Checked = True
            Case 5  '   Read and Execute
                PublicReadCheckbox.Checked = True
                PublicExecuteCheckbox.Checked = True
            Case 4  '   Read
                PublicReadCheckbox.Checked = True
            Case 3  '   Write and Execute
                PublicWriteCheckbox.Checked = True
                PublicExecuteCheckbox.Checked = True
            Case 2  '   Write
                PublicWriteCheckbox.Checked = True
            Case 1  '   Execute
                PublicExecuteCheckbox.Checked = True
        End Select

        IgnoreChanges = False
    End Sub

    Private Sub NumericValueTextbox_TextChanged(sender As System.Object, e As System.EventArgs) Handles NumericValueTextbox.TextChanged
        RefreshCheckboxes()
    End Sub

    Private Sub ChangePermissions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Set only by the OK handler, so it stays Nothing when the dialog is cancelled.
    ''' </summary>
    Public Property Value As String

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stores the text as it stands, including any characters after the first three.
        Value = NumericValueTextbox.Text
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Me.New runs InitializeComponent first, so the controls exist before the text is assigned.
    ''' </summary>
    Public Sub New(ByVal value As String)

        Me.New()
        ' This assignment raises TextChanged while IgnoreChanges is still True, so the boxes are
        ' not updated here.
        NumericValueTextbox.Text = value
        IgnoreChanges = False
        ' Called directly once the flag is cleared, so the boxes match the starting value before
        ' the dialog is shown.
        RefreshCheckboxes()
    End Sub
#End Region
End Class
