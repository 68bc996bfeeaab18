''' <summary>
''' Lists the pattern libraries (CDs) that a licensed pattern needs and this computer has not
''' registered.
''' </summary>
Public Class frmNoPatternCDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form never sets this box's text; it is Friend so that other code in the assembly can
    ''' fill it with the library list.
    ''' </summary>
    Friend txtPatternLibraries As New System.Windows.Forms.TextBox
    Private WithEvents btnOK As New System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Text = "Pattern Libraries Needed"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 200)
        Dim lbl As New Label
        lbl.Text = "This pattern needs these pattern libraries:"
        lbl.SetBounds(12, 8, 336, 20)
        txtPatternLibraries.Multiline = True
        txtPatternLibraries.ReadOnly = True
        txtPatternLibraries.ScrollBars = ScrollBars.Vertical
        ' The layout stacks down the 200-pixel client area: label 8–28, text box 30–154, OK button
        ' 164–190.
        txtPatternLibraries.SetBounds(12, 30, 336, 124)
        btnOK.Text = "OK"
        btnOK.SetBounds(268, 164, 80, 26)
        ' With AcceptButton set, pressing Enter clicks OK, which just closes the form.
        AcceptButton = btnOK
        Controls.AddRange(New Control() {lbl, txtPatternLibraries, btnOK})
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub

End Class
