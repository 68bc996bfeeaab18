''' <summary>
''' Sets up and updates the main window's status bar. BuildStatusBar creates six panes: a stretching
''' message pane, a licence pane, and label/value pairs for column and row. The other routines fetch
''' the same status bar from PCStitchExecute on each call and change pane text or width by the ids
''' declared below. UpdateLocation, NoPattern and OffPattern fill or blank the location values,
''' while DisplayMessage and ClearMessage manage the message pane.
''' </summary>
Module StatusBar
 ''' <summary>
 ''' Pane ids, added in this order by BuildStatusBar and used by every other routine to address a
 ''' pane.
 ''' </summary>
 Private Const PNL_MESSAGE As Integer = 0&
 Private Const PNL_LICENSED As Integer = 1&
 Private Const PNL_LOCATION_C1 As Integer = 2&
 Private Const PNL_LOCATION_C2 As Integer = 3&
 Private Const PNL_LOCATION_R1 As Integer = 4&
 Private Const PNL_LOCATION_R2 As Integer = 5&

 Sub BuildStatusBar()
  Dim theStatusBar As XtremeCommandBars.IStatusBar
  theStatusBar = PCStitchExecute.MainStatusBar
  ' Visibility follows the saved toolbar option, so the panes are built even when the bar starts
  ' hidden.
  theStatusBar.Visible = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowStatusBar).theBoolean

  theStatusBar.AddPane(PNL_MESSAGE)
  theStatusBar.SetPaneStyle(PNL_MESSAGE, XtremeCommandBars.XTPStatusPaneStyle.xtpStatusPaneStretch)
  theStatusBar.IdleText = ""
  theStatusBar.SetPaneText(PNL_MESSAGE, "")
  theStatusBar.SetPaneWidth(PNL_MESSAGE, 75)

  theStatusBar.AddPane(PNL_LICENSED)
  theStatusBar.SetPaneText(PNL_LICENSED, "")
  ' The licence pane starts narrow and is widened only by LicensedTo.
  theStatusBar.SetPaneWidth(PNL_LICENSED, 25)

  theStatusBar.AddPane(PNL_LOCATION_C1)
  ' C1 and R1 hold fixed labels, while C2 and R2 hold the values written by UpdateLocation.
  theStatusBar.SetPaneText(PNL_LOCATION_C1, "Col:")
  theStatusBar.SetPaneStyle(PNL_LOCATION_C1, XtremeCommandBars.XTPStatusPaneStyle.xtpStatusPaneNoBorders)
  theStatusBar.SetPaneWidth(PNL_LOCATION_C1, 30)

  theStatusBar.AddPane(PNL_LOCATION_C2)
  theStatusBar.SetPaneText(PNL_LOCATION_C2, "")
  theStatusBar.SetPaneStyle(PNL_LOCATION_C2, XtremeCommandBars.XTPStatusPaneStyle.xtpStatusPaneNoBorders)
  theStatusBar.SetPaneWidth(PNL_LOCATION_C2, 25)

  theStatusBar.AddPane(PNL_LOCATION_R1)
  theStatusBar.SetPaneText(PNL_LOCATION_R1, "Row:")
  theStatusBar.SetPaneStyle(PNL_LOCATION_R1, XtremeCommandBars.XTPStatusPaneStyle.xtpStatusPaneNoBorders)
  theStatusBar.SetPaneWidth(PNL_LOCATION_R1, 30)

  theStatusBar.AddPane(PNL_LOCATION_R2)
  theStatusBar.SetPaneText(PNL_LOCATION_R2, "")
  theStatusBar.SetPaneStyle(PNL_LOCATION_R2, XtremeCommandBars.XTPStatusPaneStyle.xtpStatusPaneNoBorders)
  theStatusBar.SetPaneWidth(PNL_LOCATION_R2, 25)
 End Sub

 Sub UpdateLocation(ByVal x As Integer, ByVal y As Integer)
  Dim theStatusBar As XtremeCommandBars.IStatusBar
  theStatusBar = PCStitchExecute.MainStatusBar()
  ' Coordinates arrive zero-based and are shown one-based, so x = 0 displays "1".
  theStatusBar.SetPaneText(PNL_LOCATION_C2, CStr(x + 1))
  theStatusBar.SetPaneText(PNL_LOCATION_R2, CStr(y + 1))
 End Sub

 Sub LicensedTo(ByVal thePerson As String)
  Dim theStatusBar As XtremeCommandBars.IStatusBar
  theStatusBar = PCStitchExecute.MainStatusBar()
  If theStatusBar Is Nothing Then Exit Sub
  ' An empty name blanks the pane and restores the starting width of 25. Any other name widens it
  ' to 200 to fit the prefix plus the name.
  If thePerson = "" Then
   theStatusBar.SetPaneText(PNL_LICENSED, "")
   theStatusBar.SetPaneWidth(PNL_LICENSED, 25)
  Else
   theStatusBar.SetPaneText(PNL_LICENSED, "Licensed To: " + thePerson)
   theStatusBar.SetPaneWidth(PNL_LICENSED, 200)
  End If
 End Sub

 Sub NoPattern()
  Try
   Dim theStatusBar As XtremeCommandBars.IStatusBar
   theStatusBar = PCStitchExecute.MainStatusBar()
   ' Restores the licence pane to its empty starting state and blanks both location values. Any
   ' error is passed to PCStitchError.
   theStatusBar.SetPaneText(PNL_LICENSED, "")
   theStatusBar.SetPaneWidth(PNL_LICENSED, 25)
   theStatusBar.SetPaneText(PNL_LOCATION_C2, "")
   theStatusBar.SetPaneText(PNL_LOCATION_R2, "")
  Catch ex As Exception
   PCStitchError(Err, "")
  End Try
 End Sub

 Sub OffPattern()
  Try
   Dim theStatusBar As XtremeCommandBars.IStatusBar
   theStatusBar = PCStitchExecute.MainStatusBar()
   ' Blanks only the location values and leaves the licence pane alone. Errors are swallowed.
   theStatusBar.SetPaneText(PNL_LOCATION_C2, "")
   theStatusBar.SetPaneText(PNL_LOCATION_R2, "")
  Catch ex As Exception

  End Try
 End Sub

 Sub DisplayMessage(ByVal strMessage As String)
  Dim pane As XtremeCommandBars.StatusBarPane
  Dim theMsg As String

  Dim theStatusBar As XtremeCommandBars.IStatusBar
  theStatusBar = PCStitchExecute.MainStatusBar
  pane = theStatusBar.FindPane(PNL_MESSAGE)
  ' The update is skipped when the pane already shows this text, so repeated calls with one
  ' message do nothing. If the pane is not found, the text is set anyway.
  If Not (pane Is Nothing) Then
   theMsg = pane.Text
   If theMsg = strMessage Then Exit Sub
  End If
  theStatusBar.SetPaneText(PNL_MESSAGE, strMessage)
 End Sub

 Sub ClearMessage()
  Dim theStatusBar As XtremeCommandBars.IStatusBar
  theStatusBar = PCStitchExecute.MainStatusBar()
  ' Unlike DisplayMessage, this returns quietly when there is no status bar.
  If theStatusBar Is Nothing Then Exit Sub
  theStatusBar.SetPaneText(PNL_MESSAGE, "")
 End Sub
End Module
