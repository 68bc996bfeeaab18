''' <summary>
''' The start-up window. It stays open (hidden once the main window shows) until the program ends,
''' captioned FIND_ME, so a second copy of the program finds it: WM_MY_ACTIVATE brings the main
''' window forward and WM_COPYDATA carries the path of a file to open.
''' </summary>
Public Class frmSplash
    Inherits System.Windows.Forms.Form

    Private lblTitle As New System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 140)
        lblTitle.Dock = DockStyle.Fill
        lblTitle.TextAlign = ContentAlignment.MiddleCenter
        lblTitle.Font = New Font("Arial", 16, FontStyle.Bold)
        lblTitle.Text = gstrAppName & vbCrLf & "Loading..."
        Controls.Add(lblTitle)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case WM_MY_ACTIVATE
                If gfrmMainForm IsNot Nothing Then
                    If gfrmMainForm.WindowState = FormWindowState.Minimized Then gfrmMainForm.WindowState = FormWindowState.Normal
                    gfrmMainForm.Activate()
                End If
            Case WM_COPYDATA
                ' cbData counts bytes without a terminator (see AlreadyRunning).
                Dim cd As CopyData = CType(Runtime.InteropServices.Marshal.PtrToStructure(m.LParam, GetType(CopyData)), CopyData)
                Dim strFile As String = Runtime.InteropServices.Marshal.PtrToStringAuto(cd.lpData, cd.cbData \ Runtime.InteropServices.Marshal.SystemDefaultCharSize)
                If TypeOf gfrmMainForm Is frmStandardMain Then CType(gfrmMainForm, frmStandardMain).OpenDocument(strFile, True)
        End Select
        MyBase.WndProc(m)
    End Sub

End Class
