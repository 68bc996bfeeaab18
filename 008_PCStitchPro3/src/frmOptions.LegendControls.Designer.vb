Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbLEStrands As System.Windows.Forms.CheckBox
End Class
