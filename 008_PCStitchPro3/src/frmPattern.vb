''' <summary>
''' A pattern window shown as a child of the main window; it takes the skin's colours.
''' </summary>
Public Class frmPattern
    Inherits System.Windows.Forms.Form

    Public Sub SkinChanged()
        For Each ctl As Control In Controls
            ctl.BackColor = BackColor
        Next
    End Sub

End Class
