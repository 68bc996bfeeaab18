''' <summary>
''' What happened to the active pattern, as the main window and its panels are told of it.
''' </summary>
Public Enum PCSPatternAction
    ''' <summary>
    ''' Members take the default values 0 to 16 in the order written, ActivePatternChange being 0,
    ''' so a member inserted anywhere but at the end renumbers every member after it.
    ''' </summary>
    ActivePatternChange
    ActivePatternClosed
    PaletteMajorChange
    SelectorCreated
    SelectorDestroyed
    Busy
    NotBusy
    ActivePatternPropertyChange
    BorderStatusChange
    ChangePaletteIndex
    PaletteEntryCountChange
    PaletteEntryChange
    ActivePatternObjectSelected
    ActivePatternTextRunChange
    UndoSet
    LibraryStatusChange
    EnvironmentChange
End Enum

''' <summary>
''' The main window's command bars, images, panes, status bar and skin, and the dispatch of every
''' command of its menus, toolbars and pop-ups to the code that does the work.
''' </summary>
Module PCStitchExecute

    ''' <summary>
    ''' The commands of the Stitch Selection toolbar and the stitch type each one draws.
    ''' </summary>
    Public ReadOnly StitchTypeCommands As Integer()() = { _
        New Integer() {601, aStitch.stitchType.Full}, New Integer() {606, aStitch.stitchType.SmartThreeQuarter}, _
        New Integer() {602, aStitch.stitchType.LLThreeQuarter}, New Integer() {603, aStitch.stitchType.LRThreeQuarter}, _
        New Integer() {605, aStitch.stitchType.ULThreeQuarter}, New Integer() {604, aStitch.stitchType.URThreeQuarter}, _
        New Integer() {611, aStitch.stitchType.SmartQuarter}, New Integer() {609, aStitch.stitchType.LLQuarter}, _
        New Integer() {610, aStitch.stitchType.LRQuarter}, New Integer() {607, aStitch.stitchType.ULQuarter}, _
        New Integer() {608, aStitch.stitchType.URQuarter}, New Integer() {616, aStitch.stitchType.SmartPetite}, _
        New Integer() {614, aStitch.stitchType.LLPetite}, New Integer() {615, aStitch.stitchType.LRPetite}, _
        New Integer() {612, aStitch.stitchType.ULPetite}, New Integer() {613, aStitch.stitchType.URPetite}, _
        New Integer() {617, aStitch.stitchType.ULHalf}, New Integer() {618, aStitch.stitchType.LLHalf}, _
        New Integer() {619, aStitch.stitchType.FrenchKnot}, New Integer() {620, aStitch.stitchType.Bead}, _
        New Integer() {622, aStitch.stitchType.Straight}, New Integer() {621, aStitch.stitchType.Custom}}

    ''' <summary>
    ''' TryCast gives Nothing both when gfrmMainForm is unset and when it holds a form of another
    ''' type, so each accessor below returns Nothing in either case instead of throwing.
    ''' </summary>
    Private Function MainForm() As frmStandardMain
        Return TryCast(gfrmMainForm, frmStandardMain)
    End Function

    Public Function MainCommandBars() As AxXtremeCommandBars.AxCommandBars
        If MainForm() Is Nothing Then Return Nothing
        Return MainForm().cbMainBars
    End Function

    Public Function MainImages() As AxXtremeCommandBars.AxImageManager
        If MainForm() Is Nothing Then Return Nothing
        Return MainForm().imMainImages
    End Function

    Public Function MainPanels() As AxXtremeDockingPane.AxDockingPane
        If MainForm() Is Nothing Then Return Nothing
        Return MainForm().dpMainPanels
    End Function

    Public Function MainStatusBar() As XtremeCommandBars.IStatusBar
        If MainForm() Is Nothing Then Return Nothing
        ' The status bar belongs to the command bars control, not to the form, so it is reached
        ' through cbMainBars.
        Return MainForm().cbMainBars.StatusBar
    End Function

    Public Function MainSkinFrameWork() As AxXtremeSkinFramework.AxSkinFramework
        If MainForm() Is Nothing Then Return Nothing
        Return MainForm().SkinFramework
    End Function

    ''' <summary>
    ''' Closes the pane, so IsPaneVisible reports it as not visible.
    ''' </summary>
    Public Sub HidePanel(ByVal thePanel As PCStitchDefines.PCSPanels)
        ' The panel enum value is the pane's id; when FindPane gives Nothing the call does
        ' nothing.
        Dim thePane As XtremeDockingPane.Pane = MainPanels().FindPane(thePanel)
        If thePane IsNot Nothing Then thePane.Close()
    End Sub

    ''' <summary>
    ''' Opens the pane, also a closed one, as the active tab of its group.
    ''' </summary>
    Public Sub ShowPanel(ByVal thePanel As PCStitchDefines.PCSPanels)
        ' Select both reopens a closed pane and brings it to the front of its tab group, so
        ' ShowPanel needs no separate check for a closed pane.
        Dim thePane As XtremeDockingPane.Pane = MainPanels().FindPane(thePanel)
        If thePane IsNot Nothing Then thePane.Select()
    End Sub

    Private Sub TogglePanel(ByVal thePanel As PCStitchDefines.PCSPanels)
        ' A hidden pane is shown, as a closed one is.
        If IsPaneVisible(thePanel) AndAlso Not MainPanels().FindPane(thePanel).Hidden Then
            HidePanel(thePanel)
        Else
            ShowPanel(thePanel)
        End If
    End Sub

    ''' <summary>
    ''' Runs the command of the menu item, button or pop-up item that was clicked.
    ''' </summary>
    Public Sub PCSExecute(ByVal sender As Object, ByVal e As AxXtremeCommandBars._DCommandBarsEvents_ExecuteEvent)
        ' Every exception a command raises is caught here and shown through PCStitchError with no
        ' location, so a failing command never escapes the command bars' Execute event.
        Try
            ' The clicked control is passed on because some commands read its Text, Color or
            ' Checked value: the zoom box, the note font and size boxes, the colour selector and
            ' the text toggles.
            RunCommand(e.control.Id, e.control)
        Catch ex As Exception
            PCStitchError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The work of command theID; theControl is the control clicked, read for the zoom box.
    ''' </summary>
    Public Sub RunCommand(ByVal theID As Integer, Optional ByVal theControl As XtremeCommandBars.CommandBarControl = Nothing)
        ' uc and p are read once, before any command runs, so cases that change the pattern work
        ' on the pattern that was active when the click arrived.
        Dim frm As frmStandardMain = MainForm()
        Dim uc As ucPattern = frm.UcPattern
        Dim p As aPattern = gActivePattern
        Dim i As Integer

        ' The id is recorded before any work starts, so it is kept even when the command then
        ' fails.
        Main.gLastMenuOption = theID.ToString

        ' Commands that need no pattern.
        Select Case theID
            Case 100 : frm.NewPattern() : Exit Sub
            Case 101
                Dim dlg As New OpenFileDialog
                dlg.Filter = "Patterns (*.pat;*.pvf)|*.pat;*.pvf|All files (*.*)|*.*"
                If ShowPCSDialog(dlg) = DialogResult.OK Then frm.OpenDocument(dlg.FileName, True)
                Exit Sub
            ' Each MRU command maps onto consecutive options: 92 reads PCSOption.MRUFile1 + 2; an
            ' empty entry opens nothing.
            Case 90 To 93
                Dim strFile As String = GetOption(PCSOption.MRUFile1 + theID - 90).theString
                If strFile <> "" Then frm.OpenDocument(strFile, True)
                Exit Sub
            Case 110 : ImportPicture() : Exit Sub
            ' DemoMode's return value is not used here; only its side effect is wanted.
            Case 94, 334 : DemoMode(True) : Exit Sub
            Case 119 : ExitProgram() : Exit Sub
            Case 143
                ' The new visibility is also saved as an option, so it is the value the option
                ' holds afterwards.
                frm.cbMainBars.StatusBar.Visible = Not frm.cbMainBars.StatusBar.Visible
                SetOption(PCSOption.TOOLBAR_ShowStatusBar, frm.cbMainBars.StatusBar.Visible)
            Case 4700 : frm.SelectSkin() : Exit Sub
            Case 182 : TogglePanel(PCSPanels.PaletteList)
            Case 181 : TogglePanel(PCSPanels.Symbols)
            Case 183 : TogglePanel(PCSPanels.AvailList)
            Case 184 : TogglePanel(PCSPanels.FlossProperties)
            Case 185 : ShowPanel(PCSPanels.Library)
            ' These ids are handled by PanelCommand, which receives the id unchanged.
            Case 260, 262, 272, 281, 282, 821 To 823, 830 To 834 : PanelCommand(theID) : Exit Sub
            Case 186 : TogglePanel(PCSPanels.Border)
            Case 187 : TogglePanel(PCSPanels.CustomStitch)
            Case 188 : ShowPanel(PCSPanels.Notes)
            Case 189 : ShowPanel(PCSPanels.Instructions)
            Case 190 : TogglePanel(PCSPanels.DEBUG)
            Case 193 : ShowPanel(PCSPanels.Librarian)
            Case 199 : frm.BuildPanels(True) : Exit Sub
            Case 167 : frm.SetupToolbars(True)
            Case 214
                Dim fOptions As New frmOptions
                fOptions.ShowDialog()
                Exit Sub
            Case 1326
                Dim fSupplies As New frmBuySupplies
                fSupplies.ShowDialog()
                Exit Sub
            Case 310 : frm.ShowHelpFile() : Exit Sub
            Case 312 : frm.ShowHelpIndex() : Exit Sub
            Case 315
                ' Any mode other than Standard is shown as Pro.
                MsgBox(gstrAppName & vbCrLf & "Edition: " & If(Security.PCStitchMode() = Security.PCStitchModeType.Standard, "Standard", "Pro") & vbCrLf & "Version " & My.Application.Info.Version.ToString, MsgBoxStyle.Information, "About " & gstrAppName)
                Exit Sub
            Case 314
                Dim fUpdate As New frmUpdate
                fUpdate.UPDATE_CHECK_TYPE = frmUpdate.UpdateType.Manual
                ShowPCSDialog(fUpdate)
                Exit Sub
            Case 326
                Dim fRegister As New frmRegister
                ShowPCSDialog(fRegister)
                Exit Sub
            Case 328 : EvaluatePro() : Exit Sub
            Case 329 : EvaluateStandard() : Exit Sub
            Case 330 : frm.LayoutMdi(MdiLayout.Cascade) : Exit Sub
            Case 331 : frm.LayoutMdi(MdiLayout.TileHorizontal) : Exit Sub
            Case 332 : frm.LayoutMdi(MdiLayout.TileVertical) : Exit Sub
            Case 333 : frm.LayoutMdi(MdiLayout.ArrangeIcons) : Exit Sub
            Case 453
                ' Hiding the rulers also stores False, while 142 stores whatever state the toggle
                ' leaves.
                uc.RulerDisplay = False
                SetOption(PCSOption.pctl_DisplayRulers, False)
            Case 142
                uc.RulerDisplay = Not uc.RulerDisplay
                SetOption(PCSOption.pctl_DisplayRulers, uc.RulerDisplay)
            Case 450 : uc.RulerUnitOfMeasure = aRuler.UnitsOfMeasure.Inches : SetOption(PCSOption.pctl_RulerUofM, uc.RulerUnitOfMeasure)
            Case 451 : uc.RulerUnitOfMeasure = aRuler.UnitsOfMeasure.Centimeters : SetOption(PCSOption.pctl_RulerUofM, uc.RulerUnitOfMeasure)
            Case 452 : uc.RulerUnitOfMeasure = aRuler.UnitsOfMeasure.Stitches : SetOption(PCSOption.pctl_RulerUofM, uc.RulerUnitOfMeasure)
            ' Note formatting is dispatched before the pattern check, so it works on the note
            ' editor even when no pattern is open.
            Case 340 To 351, 360 : FormatNote(frm.NoteRTF, theID, theControl) : Exit Sub
        End Select

        ' With no active pattern, every pattern command does nothing, but the notification at the
        ' end is still sent.
        If p IsNot Nothing Then
            Select Case theID
                ' File
                Case 102 : frm.NewPattern()
                Case 103, 104
                    ' Saving happens only when DemoMode(True) gives False; SavePattern's flag is
                    ' True only for 104.
                    If Not DemoMode(True) Then SavePattern(frm, theID = 104)
                Case 98 : PCSPatternExport.ExportPattern(p)
                Case 134, 99
                    ' Copy To: the selection, or the whole pattern, to a pattern file; Export (99): the
                    ' pattern in the release 7 format. Both write stitches, so registration comes first.
                    If Not DemoMode(True) Then
                        Dim thePat As aPattern = p
                        ' Only Export finalizes the selector, so the whole pattern it writes
                        ' includes the selection's stitches.
                        If theID = 99 Then uc.FinalizeSelector()
                        ' Copy To writes the selection's content pattern only when the selector
                        ' holds content; otherwise it writes the whole pattern.
                        If theID = 134 AndAlso uc.Selector IsNot Nothing AndAlso uc.Selector.HoldsContent Then
                            uc.Selector.SelectIt()
                            thePat = uc.Selector.theContentPattern
                        End If
                        Dim dlg As New SaveFileDialog
                        dlg.Filter = "Patterns (*.pat)|*.pat"
                        If ShowPCSDialog(dlg) = DialogResult.OK Then
                            ' Copy To saves a clone rather than thePat itself, while Export writes
                            ' p in the release 7 format whatever is selected; cancelling the
                            ' dialog writes nothing.
                            If theID = 99 Then p.SaveRel7Pattern(dlg.FileName) Else thePat.Clone().Save(dlg.FileName)
                        End If
                    End If
                Case 136
                    Dim dlg As New OpenFileDialog
                    dlg.Filter = "Patterns (*.pat)|*.pat|All files (*.*)|*.*"
                    If ShowPCSDialog(dlg) = DialogResult.OK Then uc.PasteFile(dlg.FileName)
                Case 113
                    Dim fPrint As New frmPrintPreview(p)
                    fPrint.ShowDialog()
                Case 80 : ShowPCSDialog(New frmPatternProperties(p))

                ' Edit
                Case 120 : p.Undo()
                Case 121, 123
                    ' Copy and Cut do nothing without a selector that holds content, so the
                    ' clipboard is left as it was; SelectIt runs first so theContentPattern is
                    ' filled before it is read.
                    If uc.Selector IsNot Nothing AndAlso uc.Selector.HoldsContent Then
                        uc.Selector.SelectIt()
                        gClipBoard.SetPattern(uc.Selector.theContentPattern)
                        ' Cut is Copy followed by erasing the selection, in that order, so the
                        ' content is on the clipboard before it is removed.
                        If theID = 123 Then uc.EraseSelector()
                    End If
                Case 122
                    If gClipBoard.HasPattern Then uc.PastePattern(gClipBoard.thePattern)
                Case 137 : uc.SelectAll()
                ' 124 and 702 are two controls for the same erase.
                Case 124, 702 : uc.EraseSelector()
                Case 711 : AddCustomStitchFromSelection()
                Case 717
                    ' Writing into a library is saving, refused in evaluation mode as Save is.
                    If gLibrary IsNot Nothing AndAlso uc.Selector IsNot Nothing AndAlso Not DemoMode(True) Then
                        uc.Selector.SelectIt()
                        If uc.Selector.theContentPattern IsNot Nothing Then gLibrary.AddPatternToLibrary(uc.Selector.theContentPattern)
                        ' The library status notification is sent even when the selector yields no
                        ' content pattern.
                        frm.FormChangeOnPatternAction(PCSPatternAction.LibraryStatusChange)
                    End If
                Case 710
                    ShowPanel(PCSPanels.Instructions)
                    ' An open pane lists the instruction notes added since it was filled.
                    For Each ctl As UserControl In frm.ThePanels
                        ' Each pnlInstructions among the window's panels is refilled, not only the
                        ' one just shown.
                        If TypeOf ctl Is pnlInstructions Then DirectCast(ctl, pnlInstructions).FillList()
                    Next
                Case 126 : If uc.Selector IsNot Nothing Then uc.Selector.RotateClockwise()
                Case 127 : If uc.Selector IsNot Nothing Then uc.Selector.RotateCounterClockwise()
                Case 129 : If uc.Selector IsNot Nothing Then uc.Selector.FlipHorizontally()
                Case 130 : If uc.Selector IsNot Nothing Then uc.Selector.FlipVertically()
                Case 719 : If uc.Selector IsNot Nothing Then uc.Selector.SaveAsObject()
                Case 1311
                    If uc.Selector IsNot Nothing Then
                        ' Aborting after finalizing removes the selector once its stitches are
                        ' part of the background.
                        uc.Selector.FinalizeToBackground()
                        uc.AbortSelector()
                    End If
                Case 1312 : p.MergeAllObjectsToBackground()
                Case 135
                    ' Crop: the columns and rows outside the selection are taken away.
                    If uc.Selector IsNot Nothing Then
                        ' The position is read before FinalizeSelector, in case finalizing
                        ' replaces or clears uc.Selector.
                        Dim r As Rectangle = uc.Selector.Position
                        uc.FinalizeSelector()
                        ' Calls read as count then first column. The right side goes first so
                        ' r.Right still indexes the original columns. Width 100 and selection
                        ' X=10, Width=30 (Right=40): 60 columns go at 40, then 10 at 0, leaving
                        ' 30.
                        p.RemoveColumns(p.Width - r.Right, r.Right)
                        p.RemoveColumns(r.X, 0)
                        ' Rows follow the same order as the columns: those below the selection go
                        ' first, then those above it, starting at row 0.
                        p.RemoveRows(p.Height - r.Bottom, r.Bottom)
                        p.RemoveRows(r.Y, 0)
                    End If
                Case 139, 20
                    ' Close the pop-up: nothing to do.

                ' View
                Case 141 : p.RefreshDisplay()
                Case 151 : uc.ZoomToFit(True, True)
                Case 152 : uc.ZoomStep(True)
                Case 153 : uc.ZoomStep(False)
                Case 155 : uc.ZoomToPrevious()
                Case 156
                    uc.FinalizeSelector()
                    ' The earlier mode is saved only when not already zooming, so a second click
                    ' cannot overwrite it with ZoomToArea itself.
                    If p.Mode <> aPattern.PatternMode.ZoomToArea Then uc.ModeBeforeZoom = p.Mode
                    p.Mode = aPattern.PatternMode.ZoomToArea
                Case 154
                    ' Val reads the leading number of the box's text: "150%" gives 150, and text
                    ' with no leading number gives 0.
                    Dim strZoom As String = CType(theControl, XtremeCommandBars.CommandBarComboBox).Text
                    Select Case strZoom
                        ' ZoomToFit's flags are width then height, as the three named choices
                        ' show.
                        Case ZOOM_FIT_PATTERN : uc.ZoomToFit(True, True)
                        Case ZOOM_FIT_WIDTH : uc.ZoomToFit(True, False)
                        Case ZOOM_FIT_HEIGHT : uc.ZoomToFit(False, True)
                        Case Else : uc.SetZoom(CInt(Val(strZoom)))
                    End Select
                Case XTB.VIEW_SDA_SOLIDBLOCKS : p.SetStitchesDisplayAs(aPattern.StitchesRenderAs.SolidBlocks)
                Case 2001 : p.SetStitchesDisplayAs(aPattern.StitchesRenderAs.Symbols)
                Case 2005 : p.SetStitchesDisplayAs(aPattern.StitchesRenderAs.ScreenBlocksAndSymbols)
                Case 2004 : p.SetStitchesDisplayAs(aPattern.StitchesRenderAs.Stitches)
                Case 2003 : p.SetStitchesDisplayAs(aPattern.StitchesRenderAs.Virtual)
                ' 144 and 145 both toggle the same grid line setting.
                Case 144, 145 : p.DisplayGridLines = Not p.DisplayGridLines

                ' Tools
                Case 211
                    ' Each tool change first finalizes the selector, so a floating selection is
                    ' set down before the mode changes.
                    uc.FinalizeSelector()
                    uc.EraseMode = False
                    p.Mode = aPattern.PatternMode.Paint
                Case 218
                    uc.FinalizeSelector()
                    uc.EraseMode = Not uc.EraseMode
                    p.Mode = aPattern.PatternMode.Paint
                Case 210
                    uc.FinalizeSelector()
                    p.Mode = aPattern.PatternMode.ColorPicker
                Case 213
                    uc.FinalizeSelector()
                    p.Mode = aPattern.PatternMode.Text
                Case 217
                    uc.FinalizeSelector()
                    p.Mode = aPattern.PatternMode.DropANote
                Case 600
                    ' Choosing the selector tool does not finalize the selector.
                    p.Mode = aPattern.PatternMode.Selector
                Case 601 To 622
                    uc.FinalizeSelector()
                    ' Every id from 601 to 622 has exactly one row in the table, so the loop sets
                    ' one stitch type: 606 gives SmartThreeQuarter.
                    For Each kv As Integer() In StitchTypeCommands
                        If kv(0) = theID Then p.CurrentStitchType = kv(1)
                    Next
                    ' The stitch type is set first, then the pattern is put in Paint mode if it is
                    ' not already.
                    If p.Mode <> aPattern.PatternMode.Paint Then p.Mode = aPattern.PatternMode.Paint
                    ' 621 is the Custom stitch, whose choices are in the custom stitch pane.
                    If theID = 621 Then ShowPanel(PCSPanels.CustomStitch)
                Case 221 : p.MirrorHorizontal = Not p.MirrorHorizontal
                Case 222 : p.MirrorVertical = Not p.MirrorVertical
                Case 718 : p.ResetMirrorLocation()
                Case 275, 276
                    ' Remove the border, or keep its stitches as part of the background.
                    If p.HasBorder Then
                        ' The border is kept in a local before the pattern lets go of it, so 276
                        ' can still add it back as an object.
                        Dim theBorder As aPatternObject = p.theBorderObject
                        p.HasBorder = False
                        p.theBorderObject = Nothing
                        If theID = 276 Then
                            p.AddObject(theBorder)
                            ' The object's index is taken as ObjectCount - 1, the position the
                            ' code treats as the object just added, and that object is merged into
                            ' the background.
                            p.MergeObjectToBackground(p.ObjectCount - 1)
                        End If
                        p.RefreshArea()
                        frm.FormChangeOnPatternAction(PCSPatternAction.BorderStatusChange)
                    End If
                ' 227 centres across, 226 down and 228 both.
                Case 227 : CenterDesign(p, True, False)
                Case 226 : CenterDesign(p, False, True)
                Case 228 : CenterDesign(p, True, True)
                Case 285 : frm.CenterStitchedCharacters()
                Case 233, 231, 234, 232
                    uc.FinalizeSelector()
                    ' Val of a cancelled or non-numeric answer is 0, so nothing is done; CInt
                    ' rounds "2.6" to 3.
                    i = CInt(Val(InputBox("How many?", gstrAppName, "1")))
                    If i > 0 Then
                        Select Case theID
                            Case 233 : p.AddColumns(i)
                            Case 231 : p.AddRows(i)
                            ' Removal needs a count below the current size, so at least one column
                            ' or row is kept: width 10 refuses 10.
                            Case 234 : If i < p.Width Then p.RemoveColumns(i)
                            Case 232 : If i < p.Height Then p.RemoveRows(i)
                        End Select
                    End If
                Case 380 To 388
                    ' A line style of the selected line's pop-up.
                    If uc.Selector IsNot Nothing AndAlso uc.Selector.SelectedLine IsNot Nothing Then
                        ' The style index is theID - 380: 382 selects gLineStyle(2).
                        uc.Selector.SelectedLine.theStyle = CType(gLineStyle(theID - 380), aPCSLineStyle).theStyle
                        p.RefreshArea()
                    End If
                Case 390
                    If uc.Selector IsNot Nothing AndAlso uc.Selector.SelectedLine IsNot Nothing Then
                        ' The selected line takes the palette's selected entry as its colour
                        ' index.
                        uc.Selector.SelectedLine.thepaletteindex = p.thePalette.SelectedIndex
                        p.RefreshArea()
                    End If

                ' Text toolbar: the run being edited takes the new settings.
                Case 3701, 3702
                    ' 3701 and 3702 act as an option pair: the clicked one is checked and the
                    ' other cleared, then the text type is set up again before the run is updated.
                    SetTBItemChecked(3701, theID = 3701)
                    SetTBItemChecked(3702, theID = 3702)
                    PatTools_Text_InitType()
                    If p.ActiveTextRun IsNot Nothing Then PatTools_Text_Apply(p.ActiveTextRun)
                Case 3713, 3714
                    ' The new state is the opposite of the control's Checked value as it was read.
                    SetTBItemChecked(theID, Not theControl.Checked)
                    If p.ActiveTextRun IsNot Nothing Then PatTools_Text_Apply(p.ActiveTextRun)
                Case 3710, 3711, 3712
                    ' 3710 to 3712 form a group of three: only the clicked id stays checked.
                    For i = 3710 To 3712
                        SetTBItemChecked(i, i = theID)
                    Next
                    If p.ActiveTextRun IsNot Nothing Then PatTools_Text_Apply(p.ActiveTextRun)
                Case 3703, 3704
                    If p.ActiveTextRun IsNot Nothing Then PatTools_Text_Apply(p.ActiveTextRun)

                ' Palette tools
                Case 4119
                    Dim fd As New FontDialog
                    If ShowPCSDialog(fd) = DialogResult.OK Then
                        ' Every symbol font the palette uses is changed to the chosen font's name
                        ' and style, so all symbols end up in one font.
                        For Each strFont As String In p.thePalette.GetSymbolFonts()
                            p.thePalette.ChangeSymbolFontForAll(strFont, fd.Font.Name, fd.Font.Style)
                        Next
                    End If
                Case 4172
                    Dim dlg As New OpenFileDialog
                    dlg.Filter = "Palettes (*.pal)|*.pal|All files (*.*)|*.*"
                    If ShowPCSDialog(dlg) = DialogResult.OK Then p.thePalette.Load(dlg.FileName)
                Case 4171
                    Dim dlg As New SaveFileDialog
                    dlg.Filter = "Palettes (*.pal)|*.pal"
                    If ShowPCSDialog(dlg) = DialogResult.OK Then p.thePalette.Save(dlg.FileName)
                Case 4124
                    ' The selector is finalized first, so the colours of a floating selection are
                    ' counted as used before unused entries are cleared.
                    uc.FinalizeSelector()
                    p.ClearUnusedEntries()
                Case 4130
                    ' Floss and skeins of each palette entry, as the Buy Supplies dialog counts them.
                    p.CountStitches()
                    Dim strUsage As String = ""
                    For i = 0 To p.thePalette.EntryCount - 1
                        With p.thePalette.Entry(i)
                            ' An entry with no floss usage and no stitches reports 0 skeins
                            ' without calling SkeinsFor; each entry gives one line of the report.
                            strUsage &= .Manufacturer.Trim() & " " & .theFloss.ManufacturerID.Trim() & " " & .theFloss.Description.Trim() & ": " & .StitchCount & " stitches, " & .LineCount & " lines, " & If(.FlossUsage <> 0 Or .StitchCount <> 0, frmBuySupplies.SkeinsFor(.FlossUsage), 0) & " skeins" & vbCrLf
                        End With
                    Next
                    MsgBox(strUsage, MsgBoxStyle.Information, "Floss Usage")

            End Select
            ' Each command is one undo step.
            p.StopUndo()
        End If

        ' Every command that did not end early sends this notification, whether or not a pattern
        ' is open.
        frm.FormChangeOnPatternAction(PCSPatternAction.ActivePatternPropertyChange)
    End Sub

    ''' <summary>
    ''' A Note Format command on the selection of the note text being edited.
    ''' </summary>
    Private Sub FormatNote(ByVal rtb As RichTextBox, ByVal theID As Integer, ByVal theControl As XtremeCommandBars.CommandBarControl)
        ' When no note is being edited, or its editor has been disposed, nothing is done.
        If rtb Is Nothing OrElse rtb.IsDisposed Then Exit Sub
        ' SelectionFont is Nothing when the selection mixes fonts; the box's own font is then the
        ' base the new font is built from.
        Dim f As Font = If(rtb.SelectionFont, rtb.Font)
        Select Case theID
            ' The name comes from the font box, while size and style are kept from the base font.
            Case 340 : rtb.SelectionFont = New Font(CType(theControl, XtremeCommandBars.CommandBarComboBox).Text, f.Size, f.Style)
            ' Val reads the leading number of the size box's text: "12 pt" gives 12.
            Case 341 : rtb.SelectionFont = New Font(f.FontFamily, CSng(Val(CType(theControl, XtremeCommandBars.CommandBarComboBox).Text)), f.Style)
            ' Xor turns only the one style over: Bold plus Italic Xor Bold gives Italic.
            Case 342 : rtb.SelectionFont = New Font(f, f.Style Xor FontStyle.Bold)
            Case 343 : rtb.SelectionFont = New Font(f, f.Style Xor FontStyle.Italic)
            Case 344 : rtb.SelectionFont = New Font(f, f.Style Xor FontStyle.Underline)
            Case 345 : rtb.SelectionAlignment = HorizontalAlignment.Left
            Case 346 : rtb.SelectionAlignment = HorizontalAlignment.Center
            Case 347 : rtb.SelectionAlignment = HorizontalAlignment.Right
            ' Indent steps are 20 pixels, and the indent never goes below zero: an indent of 10
            ' becomes 0.
            Case 348 : rtb.SelectionIndent = Math.Max(rtb.SelectionIndent - 20, 0)
            Case 349 : rtb.SelectionIndent += 20
            Case 360 : rtb.SelectionBullet = Not rtb.SelectionBullet
            Case 350 : rtb.SelectionBackColor = CType(theControl, XtremeCommandBars.CommandBarControlColorSelector).Color
            Case 351
                Dim dlg As New MRColorDialog
                ' The back colour changes only when the dialog is confirmed.
                If ShowPCSDialog(dlg) = DialogResult.OK Then rtb.SelectionBackColor = dlg.Color
        End Select
        ' A change of format is an edit of the note, given to it when the panel is left.
        rtb.Modified = True
        ' Focus goes back to the note so typing continues there, and the toolbar is then set from
        ' the note's new selection format.
        rtb.Focus()
        MainForm().FormatRTFToolbar(rtb)
    End Sub

    ''' <summary>
    ''' Moves the stitched part of the pattern to the middle, across, down or both, by adding blank
    ''' columns or rows on one side and taking as many away on the other.
    ''' </summary>
    Public Sub CenterDesign(ByVal p As aPattern, ByVal blnAcross As Boolean, ByVal blnDown As Boolean)
        ' The trim rectangle of the background grid is the area that gets centred; when its width
        ' or height is zero nothing moves.
        Dim r As Rectangle = p.theBackgroundGrid.GetTrimRect()
        If r.Width = 0 Or r.Height = 0 Then Exit Sub
        ' The offset is where the area's left side should be minus where it is. Width 100, X=10,
        ' Width=30: (100-30)\2 = 35, so dx = 25. Integer division leaves an odd spare column on
        ' the right.
        Dim dx As Integer = (p.Width - r.Width) \ 2 - r.X
        Dim dy As Integer = (p.Height - r.Height) \ 2 - r.Y
        If blnAcross And dx > 0 Then
            ' Adding at 0 and then removing as many keeps the width unchanged: for dx = 25, 25
            ' blank columns go on the left and 25 come off the other side.
            p.AddColumns(dx, 0)
            p.RemoveColumns(dx)
        ElseIf blnAcross And dx < 0 Then
            ' For a negative offset the order is reversed: columns come off the left first, then
            ' as many are added back, so the width again stays the same.
            p.RemoveColumns(-dx, 0)
            p.AddColumns(-dx)
        End If
        If blnDown And dy > 0 Then
            ' Rows work as columns do: dy is the distance from the area's top to where the top
            ' should be, with blank rows added at row 0.
            p.AddRows(dy, 0)
            p.RemoveRows(dy)
        ElseIf blnDown And dy < 0 Then
            p.RemoveRows(-dy, 0)
            p.AddRows(-dy)
        End If
    End Sub

End Module
