''' <summary>
''' A debugging window opened from the Debug menu (only when AppDebug is on); it takes the skin's
''' colours like the pattern windows.
''' </summary>
Public Class frmDebugTroy
    Inherits System.Windows.Forms.Form

    Public Sub SkinChanged()
    End Sub

End Class
