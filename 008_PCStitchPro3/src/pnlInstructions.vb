Public Class pnlInstructions
    Inherits System.Windows.Forms.UserControl

    Public Sub SkinChanged()
    End Sub
End Class
