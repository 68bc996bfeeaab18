''' <summary>
''' Shown when a pattern is licensed to another customer than this computer's: it names the
''' pattern's customer and pattern, which must be registered to this computer by the pattern's
''' seller.
''' </summary>
Public Class frmPolRegister
    Inherits System.Windows.Forms.Form

    Public PatCustomerID As Integer
    Public PatCustomerName As String = ""
    Public PatPatternID As Integer

    Private lblMessage As New System.Windows.Forms.Label
    Private WithEvents btnOK As New System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Text = "Pattern Registration"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 130)
        lblMessage.SetBounds(12, 12, 336, 76)
        btnOK.Text = "OK"
        btnOK.SetBounds(268, 96, 80, 26)
        AcceptButton = btnOK
        Controls.AddRange(New Control() {lblMessage, btnOK})
    End Sub

    Private Sub frmPolRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMessage.Text = "This pattern (" & PatPatternID & ") is licensed to " & PatCustomerName & _
            " (customer " & PatCustomerID & "), not to this computer's customer. Register it with the seller of the pattern to open it here."
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub

End Class
