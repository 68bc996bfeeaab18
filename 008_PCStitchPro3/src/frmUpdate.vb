''' <summary>
''' Tells the user that updates may be looked for on the web and records the date in the INI file
''' ([Updates] LastUpdate), which CheckForUpdates compares with the UpdateInterval option.
''' </summary>
Public Class frmUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses which message the Load handler shows.
    ''' </summary>
    Public Enum UpdateType
        FirstTime
        Automatic
        Manual
    End Enum

    ''' <summary>
    ''' The caller sets this before showing the form, because the text is chosen at Load; Automatic
    ''' is used if the caller leaves it unset.
    ''' </summary>
    Public UPDATE_CHECK_TYPE As UpdateType = UpdateType.Automatic

    Private lblMessage As New System.Windows.Forms.Label
    Private WithEvents btnOK As New System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Text = "Check for Updates"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 120)
        lblMessage.SetBounds(12, 12, 336, 66)
        btnOK.Text = "OK"
        btnOK.SetBounds(268, 86, 80, 26)
        ' Enter clicks OK, which records the date.
        AcceptButton = btnOK
        Controls.AddRange(New Control() {lblMessage, btnOK})
    End Sub

    Private Sub frmUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any value other than FirstTime or Manual falls through to the Automatic message.
        If UPDATE_CHECK_TYPE = UpdateType.FirstTime Then
            lblMessage.Text = "Updates for PCStitch are published on the web. You can look for them at any time from the Help menu."
        ElseIf UPDATE_CHECK_TYPE = UpdateType.Manual Then
            lblMessage.Text = "Updates for PCStitch are published on the web. PCStitch does not fetch them itself: look there for a newer version."
        Else
            lblMessage.Text = "It has been a while since PCStitch last looked for updates. Use Check for Updates on the Help menu."
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The date is recorded only through OK, as a short date in the current culture's format;
        ' closing the window any other way records nothing.
        PCSRegistry.WriteINIValue("Updates", "LastUpdate", Now.ToShortDateString)
        Close()
    End Sub

End Class
