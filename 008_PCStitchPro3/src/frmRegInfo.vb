''' <summary>
''' Register and Unlock: shows this installation's unlock key and takes the unlock code sent for
''' it. The code is checked by Security.blnCodeChecksOut and only a code that checks out is written
''' to the licence file.
''' </summary>
Public Class frmRegInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read-only (set in the constructor) and filled at Load from the installation ID, so the key
    ''' the code is checked against is never typed by the user.
    ''' </summary>
    Private txtKey As New System.Windows.Forms.TextBox
    Private txtFirstName As New System.Windows.Forms.TextBox
    Private txtLastName As New System.Windows.Forms.TextBox
    Private txtCode As New System.Windows.Forms.TextBox
    ''' <summary>
    ''' WithEvents is required for the Handles clauses on btnUnlock_Click and btnClose_Click to hook
    ''' these buttons.
    ''' </summary>
    Private WithEvents btnUnlock As New System.Windows.Forms.Button
    Private WithEvents btnClose As New System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Text = "Register && Unlock " & gstrAppName
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(340, 170)
        ' Rows sit 30 pixels apart; each label is drawn 3 pixels lower than its box so the text
        ' lines up with the box's text.
        AddRow("Unlock Key:", txtKey, 10)
        AddRow("First Name:", txtFirstName, 40)
        AddRow("Last Name:", txtLastName, 70)
        ' Each AddRow call adds both the label and the box to Controls, so the constructor only
        ' adds the two buttons itself.
        AddRow("Unlock Code:", txtCode, 100)
        txtKey.ReadOnly = True
        btnUnlock.Text = "&Unlock"
        btnUnlock.SetBounds(160, 134, 80, 26)
        btnClose.Text = "&Close"
        btnClose.SetBounds(250, 134, 80, 26)
        ' Esc clicks btnClose, which closes the form without writing anything.
        CancelButton = btnClose
        Controls.AddRange(New Control() {btnUnlock, btnClose})
    End Sub

    ''' <summary>
    ''' Puts a label at x 10 and its box at x 100 on one row; for example, y 40 places the label at
    ''' 43 and the box at 40.
    ''' </summary>
    Private Sub AddRow(ByVal strLabel As String, ByVal txt As TextBox, ByVal y As Integer)
        Dim lbl As New Label
        lbl.Text = strLabel
        lbl.SetBounds(10, y + 3, 90, 20)
        txt.SetBounds(100, y, 230, 20)
        Controls.Add(lbl)
        Controls.Add(txt)
    End Sub

    Private Sub frmRegInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The key is the last ten digits of the installation ID.
        txtKey.Text = Strings.Right(Security.strMakeNumeric(Security.GetInstallationID()), 10)
        ' The name boxes start from the names Security already holds, so an earlier registration
        ' shows again.
        txtFirstName.Text = Security.mstrRegFirstName
        txtLastName.Text = Security.mstrRegLastName
    End Sub

    Private Sub btnUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnlock.Click
        ' Surrounding spaces and letter case are ignored: " ab12cd34ef " becomes "AB12CD34EF",
        ' which has 10 characters.
        Dim strCode As String = UCase(Trim(txtCode.Text))
        ' Strings.Right returns the whole string when it is shorter than 10, so fewer than ten
        ' digits from the installation ID also gives this message.
        If Len(strCode) <> 10 Or Len(txtKey.Text) <> 10 Then
            MessageBox.Show("The unlock code has ten characters.", Text)
            Exit Sub
        End If
        ' Both strings go in as ASCII bytes, where any non-ASCII character becomes '?'.
        If Not Security.blnCodeChecksOut(System.Text.Encoding.ASCII.GetBytes(txtKey.Text), System.Text.Encoding.ASCII.GetBytes(strCode)) Then
            MessageBox.Show("This unlock code does not match the unlock key.", Text)
            Exit Sub
        End If
        ' The form stays open if writing the licence file fails.
        If Security.blnWriteLicenseFile(txtFirstName.Text, txtLastName.Text, txtKey.Text, strCode, False) Then Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
