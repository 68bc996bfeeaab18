''' <summary>
''' The debug panel that PCStitchDEBUG writes to: a message line, the grid and mouse positions and
''' a picture box for bitmaps under inspection.
''' </summary>
Public Class pnlDebug
    Inherits System.Windows.Forms.UserControl

    Friend lblInfo As New System.Windows.Forms.Label
    Friend lblGP As New System.Windows.Forms.Label
    Friend lblP As New System.Windows.Forms.Label
    Friend picImage As New System.Windows.Forms.PictureBox
    Private lstMessages As New System.Windows.Forms.ListBox

    Public Sub New()
        MyBase.New()
        For Each lbl As Label In New Label() {lblP, lblGP, lblInfo}
            lbl.Dock = DockStyle.Top
            lbl.Height = 18
            Controls.Add(lbl)
        Next
        picImage.Dock = DockStyle.Top
        picImage.Height = 120
        lstMessages.Dock = DockStyle.Fill
        Controls.Add(lstMessages)
        Controls.Add(picImage)
        lstMessages.BringToFront()
    End Sub

    Public Sub SetMessage(ByVal strMsg As String)
        lstMessages.Items.Insert(0, strMsg)
    End Sub

    Public Sub SkinChanged()
    End Sub
End Class
