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

  ''' <summary>
  ''' Command ids that are looked up by name.
  ''' </summary>
  Public Enum XTB
    VIEW_SDA_SOLIDBLOCKS = 2002
  End Enum

  ''' <summary>
  ''' Adds a button to ctls. An empty caption takes strGroup's text; strNote is its tooltip.
  ''' strCategory names its group in the customize list, which the bars keep themselves.
  ''' </summary>
  Public Function AddButton(ByVal ctls As XtremeCommandBars.CommandBarControls, ByVal lngID As Integer, ByVal lngIcon As Integer, _
      ByVal strCaption As String, ByVal strGroup As String, ByVal strNote As String, ByVal strCategory As String, ByVal blnBeginGroup As Boolean, _
      Optional ByVal theStyle As XtremeCommandBars.XTPButtonStyle = XtremeCommandBars.XTPButtonStyle.xtpButtonAutomatic) As XtremeCommandBars.CommandBarControl
    Dim ctl As XtremeCommandBars.CommandBarControl
    If strCaption = "" Then strCaption = strGroup
    ctl = AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlButton, lngID, lngIcon, strCaption, strGroup, strNote, strCategory, blnBeginGroup)
    ctl.Style = theStyle
    Return ctl
  End Function

  Public Function AddSubMenu(ByVal ctls As XtremeCommandBars.CommandBarControls, ByVal lngID As Integer, ByVal lngIcon As Integer, _
      ByVal strCaption As String, ByVal strGroup As String, ByVal strNote As String, ByVal strCategory As String, ByVal blnBeginGroup As Boolean) As XtremeCommandBars.CommandBarPopup
    Return CType(AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlPopup, lngID, lngIcon, strCaption, strGroup, strNote, strCategory, blnBeginGroup), XtremeCommandBars.CommandBarPopup)
  End Function

  Public Function AddControl(ByVal ctls As XtremeCommandBars.CommandBarControls, ByVal theType As XtremeCommandBars.XTPControlType, ByVal lngID As Integer, ByVal lngIcon As Integer, _
      ByVal strCaption As String, ByVal strGroup As String, ByVal strNote As String, ByVal strCategory As String, ByVal blnBeginGroup As Boolean) As XtremeCommandBars.CommandBarControl
    Dim ctl As XtremeCommandBars.CommandBarControl
    ctl = ctls.Add(theType, lngID, Language.CLang(strCaption))
    ctl.IconId = lngIcon
    If strNote <> "" Then ctl.TooltipText = strNote
    ctl.BeginGroup = blnBeginGroup
    Return ctl
  End Function

  ''' <summary>
  ''' These change the first control with this id, searching the bars in the order they were
  ''' added and the pop-ups inside them.
  ''' </summary>
  Public Sub SetTBItemVisible(ByVal lngID As Integer, ByVal blnVisible As Boolean)
    Dim ctl As XtremeCommandBars.CommandBarControl = FindTBItem(lngID)
    If ctl IsNot Nothing Then ctl.Visible = blnVisible
  End Sub

  Public Sub SetTBItemCapVis(ByVal lngID As Integer, ByVal strCaption As String, ByVal blnVisible As Boolean)
    Dim ctl As XtremeCommandBars.CommandBarControl = FindTBItem(lngID)
    If ctl Is Nothing Then Exit Sub
    ctl.Caption = strCaption
    ctl.Visible = blnVisible
  End Sub

  Public Sub SetTBItemEnabled(ByVal lngID As Integer, ByVal blnEnabled As Boolean, ByVal blnVisible As Boolean)
    Dim ctl As XtremeCommandBars.CommandBarControl = FindTBItem(lngID)
    If ctl IsNot Nothing Then ctl.Enabled = blnEnabled
  End Sub

  Public Sub SetTBItemChecked(ByVal lngID As Integer, ByVal blnChecked As Boolean)
    Dim ctl As XtremeCommandBars.CommandBarControl = FindTBItem(lngID)
    If ctl IsNot Nothing Then ctl.Checked = blnChecked
  End Sub

  Private Function FindTBItem(ByVal lngID As Integer) As XtremeCommandBars.CommandBarControl
    Dim CommandBars As AxXtremeCommandBars.AxCommandBars = PCStitchExecute.MainCommandBars()
    If CommandBars Is Nothing Then Return Nothing
    Return CommandBars.FindControl(0, lngID, False, True)
  End Function

  ''' <summary>
  ''' The library shown in the Library panel, or Nothing when the panel has none.
  ''' </summary>
  Public Function GetLibraryInPanel() As aLibrary
    For Each ctl As UserControl In CType(gfrmMainForm, frmStandardMain).ThePanels
      If TypeOf ctl Is pnlLibrary Then Return CType(ctl, pnlLibrary).theLibrary
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' The editor showing the active pattern, or Nothing when a pattern viewer file is shown.
  ''' </summary>
  Public Function GetActivePatternControl() As ucPattern
    Dim frm As frmStandardMain = CType(gfrmMainForm, frmStandardMain)
    If frm Is Nothing OrElse frm.thePattern Is Nothing Then Return Nothing
    Return frm.UcPattern
  End Function

  ''' <summary>
  ''' The pop-up of a selected note: open it in the Notes panel, erase it, or close the pop-up.
  ''' </summary>
  Public Sub NotePopup()
    Dim lCBB As XtremeCommandBars.CommandBar
    Dim lCommandBar As XtremeCommandBars.CommandBarControl
    lCBB = MainCommandBars().Add("Popup", XtremeCommandBars.XTPBarPosition.xtpBarPopup)
    With lCBB.Controls
      lCommandBar = .Add(1, 188, CLang("&Edit Note"))
      lCommandBar.IconId = 408
      lCommandBar = .Add(1, 124, CLang("&Erase Note"))
      lCommandBar.IconId = 20
      lCommandBar = .Add(1, 139, CLang("&Close Pop-up"))
      lCommandBar.BeginGroup = True
      lCommandBar.IconId = 1
    End With
    lCBB.ShowPopup()
  End Sub

End Module
