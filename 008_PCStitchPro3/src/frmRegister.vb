''' <summary>
''' Asks the user to register the product. The details go to the INI file [Registration] and mark
''' the product registered; "Do not ask again" sets [Messages] HideRegistryMessage.
''' </summary>
Public Class frmRegister
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The name and e-mail are stored as typed, including when they are empty.
    ''' </summary>
    Private txtName As New System.Windows.Forms.TextBox
    Private txtEmail As New System.Windows.Forms.TextBox
    Private chkHide As New System.Windows.Forms.CheckBox
    ''' <summary>
    ''' WithEvents lets the Handles clauses below hook these buttons.
    ''' </summary>
    Private WithEvents btnRegister As New System.Windows.Forms.Button
    Private WithEvents btnLater As New System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Text = "Register PCStitch"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(340, 130)
        Dim lbl As New Label
        lbl.Text = "Name:"
        lbl.SetBounds(10, 13, 60, 20)
        txtName.SetBounds(80, 10, 250, 20)
        Dim lbl2 As New Label
        lbl2.Text = "E-mail:"
        lbl2.SetBounds(10, 43, 60, 20)
        txtEmail.SetBounds(80, 40, 250, 20)
        chkHide.Text = "Do not ask again"
        chkHide.SetBounds(80, 68, 250, 20)
        btnRegister.Text = "&Register"
        btnRegister.SetBounds(160, 96, 80, 26)
        btnLater.Text = "&Later"
        btnLater.SetBounds(250, 96, 80, 26)
        ' Esc clicks btnLater, so the "Do not ask again" box is honoured there too; closing with
        ' the title-bar button skips both handlers.
        CancelButton = btnLater
        Controls.AddRange(New Control() {lbl, txtName, lbl2, txtEmail, chkHide, btnRegister, btnLater})
    End Sub

    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        ' The user data is written before SetMeRegistered marks the product registered.
        PCSRegistry.SetRegisteredUserData("Name", txtName.Text)
        PCSRegistry.SetRegisteredUserData("Email", txtEmail.Text)
        PCSRegistry.SetMeRegistered()
        Close()
    End Sub

    Private Sub btnLater_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLater.Click
        ' The hide flag is written only on Later, so ticking the box and then clicking Register
        ' does not set it.
        If chkHide.Checked Then PCSRegistry.SetHideRegistryFlag()
        Close()
    End Sub

End Class
