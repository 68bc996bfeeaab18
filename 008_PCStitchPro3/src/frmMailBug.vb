''' <summary>
''' Offers to e-mail an unexpected error, with its stack trace, to technical support through the
''' default mail program.
''' </summary>
Public Class frmMailBug
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ERROR_MESSAGE and STACK_TRACE must be set before the form is shown, because Load copies them
    ''' into the report box only once.
    ''' </summary>
    Public ERROR_MESSAGE As String = ""
    Public STACK_TRACE As String = ""

    Private txtReport As New System.Windows.Forms.TextBox
    Private WithEvents btnSend As New System.Windows.Forms.Button
    Private WithEvents btnClose As New System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Text = "Send Error Report"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(480, 300)
        txtReport.Multiline = True
        txtReport.ReadOnly = True
        txtReport.ScrollBars = ScrollBars.Both
        txtReport.SetBounds(8, 8, 464, 250)
        btnSend.Text = "&Send"
        btnSend.SetBounds(300, 266, 80, 26)
        btnClose.Text = "&Close"
        btnClose.SetBounds(392, 266, 80, 26)
        ' Pressing Escape clicks btnClose.
        CancelButton = btnClose
        Controls.AddRange(New Control() {txtReport, btnSend, btnClose})
    End Sub

    Private Sub frmMailBug_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtReport.Text = ERROR_MESSAGE & vbCrLf & vbCrLf & STACK_TRACE
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' Both the subject and the body are escaped, so spaces, line breaks and ampersands in the
        ' report cannot break the mailto query.
        Dim strMail As String = "mailto:" & PCSSUPPORT_ADDR & "?subject=" & Uri.EscapeDataString(gstrAppName & " error report") & _
            "&body=" & Uri.EscapeDataString(txtReport.Text)
        Try
            ' The mailto link goes to the shell's default mail program. A failure is passed to
            ' PCStitchError, and the form closes in both cases.
            Process.Start(strMail)
        Catch ex As Exception
            PCStitchError(ex, "")
        End Try
        Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
