''' <summary>
''' Pattern Properties, the basic pattern information (HELP_PATTERN_PROPS): the title, author and
''' copyright the information sheet and the header codes print, and the cloth count and colour.
''' OK stores them in the pattern and marks it modified; Cancel leaves the pattern as it was.
''' </summary>
Public Class frmPatternProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The pattern being edited; only btnOK_Click writes back to it, so a cancelled dialog leaves
    ''' it untouched.
    ''' </summary>
    Private thePattern As aPattern
    Private txtTitle As New System.Windows.Forms.TextBox
    Private txtAuthor As New System.Windows.Forms.TextBox
    Private txtCopyright As New System.Windows.Forms.TextBox
    Private txtCCX As New NumericTextBox
    Private txtCCY As New NumericTextBox
    Private WithEvents btnClothColor As New System.Windows.Forms.Button
    Private WithEvents btnOK As New System.Windows.Forms.Button
    Private btnCancel As New System.Windows.Forms.Button

    Public Sub New(ByVal p As aPattern)
        MyBase.New()
        thePattern = p
        Text = "Pattern Properties"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 230)
        ' Rows are 30 pixels apart from y 10, so the last row ends at 160 + 20 = 180 and the
        ' buttons at y 194 sit below it.
        AddRow("Title:", txtTitle, 10)
        AddRow("Author:", txtAuthor, 40)
        AddRow("Copyright:", txtCopyright, 70)
        AddRow("Cloth count across:", txtCCX, 100)
        AddRow("Cloth count down:", txtCCY, 130)
        AddRow("Cloth colour:", btnClothColor, 160)
        txtTitle.Text = p.Title
        txtAuthor.Text = p.Author
        txtCopyright.Text = p.Copyright
        txtCCX.Value = p.ClothCountX
        txtCCY.Value = p.ClothCountY
        btnClothColor.BackColor = p.ClothColor
        btnOK.Text = "OK"
        ' btnOK has no DialogResult of its own, so the dialog stays open until its Click handler
        ' has stored the values and set DialogResult.
        btnOK.SetBounds(180, 194, 80, 26)
        btnCancel.Text = "Cancel"
        ' Cancel closes the dialog through its DialogResult alone, with no handler.
        btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        btnCancel.SetBounds(270, 194, 80, 26)
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {btnOK, btnCancel})
    End Sub

    ''' <summary>
    ''' Each label is placed 3 pixels lower than its control so the text lines up. The control spans
    ''' x 130 to 350, ending 10 inside the 360-wide client area.
    ''' </summary>
    Private Sub AddRow(ByVal strLabel As String, ByVal ctl As Control, ByVal y As Integer)
        Dim lbl As New Label
        lbl.Text = strLabel
        lbl.SetBounds(10, y + 3, 120, 20)
        ctl.SetBounds(130, y, 220, 20)
        Controls.Add(lbl)
        Controls.Add(ctl)
    End Sub

    Private Sub btnClothColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClothColor.Click
        Dim theDlg As New MRColorDialog
        theDlg.Color = btnClothColor.BackColor
        ' The colour dialog opens on the current colour, and the button's BackColor holds the
        ' choice until OK reads it.
        If ShowPCSDialog(theDlg) = System.Windows.Forms.DialogResult.OK Then btnClothColor.BackColor = theDlg.Color
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        thePattern.Title = txtTitle.Text
        thePattern.Author = txtAuthor.Text
        thePattern.Copyright = txtCopyright.Text
        ' A count of zero keeps the pattern's count, as the Options dialog does with its default.
        If txtCCX.Value > 0 Then thePattern.ClothCountX = CInt(txtCCX.Value)
        If txtCCY.Value > 0 Then thePattern.ClothCountY = CInt(txtCCY.Value)
        thePattern.ClothColor = btnClothColor.BackColor
        ' Every field is stored before the event is raised, so its handlers see the complete new
        ' values.
        thePattern.Modified = True
        thePattern.RaiseAPatternEvent(New PatternEventArgs(PatternEventArgs.PatternEventType.MajorChange))
        ' Setting DialogResult closes the modal dialog with OK.
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
