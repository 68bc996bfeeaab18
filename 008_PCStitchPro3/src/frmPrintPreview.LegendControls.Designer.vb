Partial Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbInfoPrintNotes As System.Windows.Forms.CheckBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lblLEFields As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cbLEStrands As System.Windows.Forms.CheckBox
End Class
