''' <summary>
''' The empty panel hosted by a docking pane that has no panel of its own.
''' </summary>
Public Class frmPane
    Inherits System.Windows.Forms.UserControl
End Class
