''' <summary>
''' A debugging window opened from the Debug menu (only when AppDebug is on).
''' </summary>
Public Class frmDebugMark
    Inherits System.Windows.Forms.Form
End Class
