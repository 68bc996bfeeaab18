Public Class pnlLibrary
    Inherits System.Windows.Forms.UserControl

    Public theLibrary As aLibrary

    Public Sub SkinChanged()
    End Sub
End Class
