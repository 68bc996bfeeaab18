Partial Module ToolBars

  ''' <summary>
  ''' Each modifier is a separate bit (4, 8, 16), so they can be combined with Or into one shortcut
  ''' value.
  ''' </summary>
  Private Const XTB_FSHIFT As Short = &H4S
  Private Const XTB_FCONTROL As Short = &H8S
  Private Const XTB_FALT As Short = &H10S

  ''' <summary>
  ''' These match the Windows virtual-key codes for F1 to F12 (Keys.F1 = &amp;H70) and run
  ''' consecutively.
  ''' </summary>
  Private Const XTB_F1 As Short = &H70S
  Private Const XTB_F2 As Short = &H71S
  Private Const XTB_F3 As Short = &H72S
  Private Const XTB_F4 As Short = &H73S
  Private Const XTB_F5 As Short = &H74S
  Private Const XTB_F6 As Short = &H75S
  Private Const XTB_F7 As Short = &H76S
  Private Const XTB_F8 As Short = &H77S
  Private Const XTB_F9 As Short = &H78S
  Private Const XTB_F10 As Short = &H79S
  Private Const XTB_F11 As Short = &H7AS
  Private Const XTB_F12 As Short = &H7BS

  Private Const XTB_ID_TOOLBARLIST As Integer = &HE800
  Public Const ZOOM_FIT_WIDTH As String = "Pattern Width"
  Public Const ZOOM_FIT_HEIGHT As String = "Pattern Height"
  Public Const ZOOM_FIT_PATTERN As String = "Whole Pattern"
  Private Const CBAR_P_FILE As String = "PCSPcbarstate.dat"
  Private Const CBAR_S_FILE As String = "PCSScbarstate.dat"

End Module
