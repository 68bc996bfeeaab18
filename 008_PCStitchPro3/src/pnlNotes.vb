Public Class pnlNotes
    Inherits System.Windows.Forms.UserControl

    Public Sub DisplayNote(ByVal theNote As aNote)
    End Sub

    Public Sub SkinChanged()
    End Sub
End Class
