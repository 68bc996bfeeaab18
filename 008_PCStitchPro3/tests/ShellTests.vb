''' <summary>
''' Drives the main window the way a user would. OpenMain sets the globals, the edition and a new
''' clipboard, then shows a frmMain whose blank pattern becomes gActivePattern, and tests that open
''' the window close it with CloseMain. Commands run through RunCommand with numeric IDs and clicks
''' go through ClickOn. Modal dialogs that would block a command are answered from inside their own
''' message loops by Answering, AnswerNextDialog, WhenShown or an inline timer, each of which has to
''' be set up before the command runs. Options written by one window are read by the next OpenMain,
''' which the ruler and status-bar tests rely on.
''' </summary>
Public Class ShellTests

    ''' <summary>
    ''' The Pro main window, shown as the program's main window with its blank pattern.
    ''' </summary>
    Private Function OpenMain() As frmMain
        ' The globals are set up only once for each process, or again when the list of line styles
        ' is empty.
        If gFlossLists Is Nothing OrElse gLineStyle.Count = 0 Then InitializePCStitch()
        ' An edition already chosen for the evaluation, so no dialog asks for one.
        SetOption(PCSOption.PCSEvaluationMode, Security.PCStitchModeType.PRO)
        gstrAppName = "PCStitch Pro"
        ' A new clipboard keeps copies made by earlier tests out of this one.
        gClipBoard = New PCSClipBoard
        Dim frm As New frmMain
        ' The global is set before Show, so code that runs while the window loads can find the
        ' main form.
        gfrmMainForm = frm
        frm.Show()
        ' Pending messages are handled so that the window's layout is done before the test uses
        ' it.
        Application.DoEvents()
        Return frm
    End Function

    Private Sub CloseMain(ByVal frm As frmMain)
        ' The command bars resize the window's parts once its layout is done, which must not come after Dispose.
        Application.DoEvents()
        frm.Dispose()
        gfrmMainForm = Nothing
    End Sub

    ''' <summary>
    ''' A left click on the middle of a grid square of the editor.
    ''' </summary>
    Private Sub ClickOn(ByVal uc As ucPattern, ByVal x As Integer, ByVal y As Integer)
        ' The centre of the square is turned into a pixel of the image; subtracting the scroll
        ' offset gives coordinates inside picPattern.
        Dim p As Point = uc.PatImage.GridPointToPoint(New aGridPoint(x, y, aGridPoint.subPoint.Center))
        p.Offset(-uc.thePattern.DisplayOffset.X, -uc.thePattern.DisplayOffset.Y)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
        ' OnMouseDown and OnMouseUp are protected, so they are reached through reflection; the
        ' editor handles them as a real left click without the cursor moving.
        Dim onDown As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim onUp As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onDown.Invoke(uc.picPattern, New Object() {e})
        onUp.Invoke(uc.picPattern, New Object() {e})
    End Sub

    ''' <summary>
    ''' Runs work, giving the message boxes it shows the answers in turn and the scan form an
    ''' Acquire click; returns how many message boxes were shown.
    ''' </summary>
    Private Function Answering(ByVal answers() As DialogResult, ByVal work As Action) As Integer
        Dim seen As New List(Of Form)
        ' A Windows Forms timer ticks on the UI thread, also while a modal message box runs its
        ' loop, so work can block and still be answered. Each tick handles one form at most.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If TypeOf f Is frmScanFile AndAlso f.Visible Then CType(f, frmScanFile).cmdAcquire.PerformClick() : Exit For
                                   ' Message boxes are matched by type name. Answers are picked by
                                   ' how many boxes have been seen so far, so answers needs at
                                   ' least one entry for each box. Setting DialogResult closes the
                                   ' modal box.
                                   If f.GetType.Name = "MessageBoxForm" AndAlso Not seen.Contains(f) Then f.DialogResult = answers(seen.Count) : seen.Add(f) : Exit For
                               Next
                           End Sub
        t.Start()
        work()
        ' The timer is disposed once work returns, so dialogs shown later are not answered.
        t.Dispose()
        Return seen.Count
    End Function

    Private lAnswered As Form

    ''' <summary>
    ''' The next dialog the program shows is answered OK, with strAnswer in its text box; it is
    ''' kept in lAnswered.
    ''' </summary>
    Private Sub AnswerNextDialog(ByVal strAnswer As String)
        ' The handler is declared first so that the lambda can remove itself, which makes it
        ' answer one dialog only.
        Dim onIdle As EventHandler = Nothing
        onIdle = Sub(sender As Object, e As EventArgs)
                     For Each f As Form In Application.OpenForms
                         ' Application.Idle is also raised while a modal dialog's loop is idle.
                         If f.Modal Then
                             RemoveHandler Application.Idle, onIdle
                             lAnswered = f
                             For Each c As Control In f.Controls
                                 ' Only text boxes that are direct children of the dialog receive
                                 ' the answer.
                                 If TypeOf c Is TextBox Then c.Text = strAnswer
                             Next
                             f.DialogResult = DialogResult.OK
                             Exit For
                         End If
                     Next
                 End Sub
        AddHandler Application.Idle, onIdle
    End Sub

    <Fact>
    Public Sub ToolAndDisplayCommandsChangeTheActivePattern()
        Dim frm As frmMain = OpenMain()
        Dim first As aPattern = gActivePattern
        ' Each assertion checks the effect of the command before it on the pattern captured above;
        ' the last command must replace the active pattern, and the editor must show the new one.
        RunCommand(619)
        Assert.Equal(aStitch.stitchType.FrenchKnot, first.CurrentStitchType)
        RunCommand(2004)
        Assert.Equal(aPattern.StitchesRenderAs.Stitches, first.DisplayStitchesAs)
        RunCommand(100)
        Assert.NotSame(first, gActivePattern)
        Assert.Same(gActivePattern, frm.UcPattern.thePattern)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub PaintToolSetsTheChosenColourAndEraseModeTakesItAway()
        Dim frm As frmMain = OpenMain()
        Dim p As aPattern = gActivePattern
        Dim pnl As New pnlPalette
        ' Choosing an entry in a new palette panel is expected to change the active pattern's
        ' selected palette entry.
        pnl.lstPalette.SelectedIndex = 2
        Assert.Equal(2, p.thePalette.SelectedIndex)
        RunCommand(601)
        ClickOn(frm.UcPattern, 3, 4)
        Dim loc As aLocation = p.GetAllStitchesAt(New aGridPoint(3, 4))
        ' The painted stitch uses the selected index, 2.
        Assert.Equal(2, CType(loc.theStitches(0), aStitch).PaletteIndex)
        RunCommand(218)
        ClickOn(frm.UcPattern, 3, 4)
        Assert.True(p.GetAllStitchesAt(New aGridPoint(3, 4)).IsEmpty)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub SelectAllCopyAndPasteDropTheCopyBackOnThePattern()
        Dim frm As frmMain = OpenMain()
        Dim p As aPattern = gActivePattern
        p.SetStitch(New aGridPoint(0, 0), aStitch.stitchType.Full, 1)
        RunCommand(137)
        RunCommand(121)
        ' After selecting everything, the copy is as wide as the whole pattern.
        Assert.Equal(p.Width, gClipBoard.thePattern.Width)
        RunCommand(122)
        Assert.NotNull(frm.UcPattern.Selector)
        ' The stitch copied from (0, 0) ends up at (2, 3), so the move is counted from the pasted
        ' position at the origin.
        frm.UcPattern.Selector.MoveSelector(2, 3)
        frm.UcPattern.FinalizeSelector()
        Assert.Equal(1, CType(p.GetAllStitchesAt(New aGridPoint(2, 3)).theStitches(0), aStitch).PaletteIndex)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub NoteFormatCommandMakesTheEditedNoteBold()
        Dim frm As frmMain = OpenMain()
        Dim n As New aNote
        n.theText = "Start in the middle"
        Dim pnl As New pnlNotes
        pnl.DisplayNote(n)
        Dim rtb As RichTextBox = CType(pnl.Controls(0), RichTextBox)
        rtb.SelectAll()
        frm.FormatRTFToolbar(rtb)
        RunCommand(342)
        ' Leaving the note writes its RTF back into n.theText; parsing that text in a new box
        ' checks the stored note and not only what the editor shows.
        pnl.DisplayNote(Nothing)
        Dim check As New RichTextBox
        check.Rtf = n.theText
        check.SelectAll()
        Assert.True(check.SelectionFont.Bold)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub NoteTextEditedInTheNotesPaneIsAskedToBeSavedOnClose()
        Dim frm As frmMain = OpenMain()
        Dim n As New aNote
        gActivePattern.CreateNewNote(n)
        ' Resetting the flag leaves the edit in the pane as the only thing that can cause the save
        ' question.
        gActivePattern.ResetModified()
        RunCommand(188)
        Application.DoEvents()
        frm.DisplayNote(n)
        CType(frm.ThePanels.OfType(Of pnlNotes)().First.Controls(0), RichTextBox).Text = "Start in the middle"
        ' Exactly one message box must appear; it is answered Cancel.
        Assert.Equal(1, Answering(New DialogResult() {DialogResult.Cancel}, Sub() frm.CloseCurrentPattern()))
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub FirstClickOnANoteIconShowsThatNote()
        Dim frm As frmMain = OpenMain()
        For Each strTitle As String In New String() {"First", "Second"}
            Dim n As New aNote
            n.Title = strTitle
            ' The notes land at (1, 1) and (5, 1), so the click on square (1, 1) hits only the
            ' first one.
            n.ChangePatternLocationTo(New aGridPoint(gActivePattern.theNotes.Count * 4 + 1, 1, aGridPoint.subPoint.UpperLeft))
            gActivePattern.CreateNewNote(n)
        Next
        ClickOn(frm.UcPattern, 1, 1)
        Application.DoEvents()
        Assert.Equal("First", frm.ThePanels.OfType(Of pnlNotes)().First.Controls(1).Text)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub DisplayInstructionsListsANoteAddedWhileThePaneIsOpen()
        Dim frm As frmMain = OpenMain()
        ' The pane is opened before the note exists, so its list has to pick up the note added
        ' afterwards.
        RunCommand(189)
        Application.DoEvents()
        gActivePattern.AddInstructionNote(New aInstructionNote(New aNote, "star"))
        RunCommand(710)
        Assert.Equal(1, CType(frm.ThePanels.OfType(Of pnlInstructions)().First.Controls(1), ListBox).Items.Count)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub ClearUnusedEntriesLeavesTheUsedColoursOnTheirStitches()
        Dim frm As frmMain = OpenMain()
        Dim p As aPattern = gActivePattern
        ' A blank pattern starts with 16 palette entries.
        Assert.Equal(16, p.thePalette.EntryCount)
        p.SetStitch(New aGridPoint(1, 1), aStitch.stitchType.Full, 3)
        p.SetStitch(New aGridPoint(4, 4, aGridPoint.subPoint.Center), aStitch.stitchType.FrenchKnot, 9)
        Dim l As New aLine(New aGridPoint(0, 0, aGridPoint.subPoint.UpperLeft), New aGridPoint(5, 5, aGridPoint.subPoint.UpperLeft))
        l.thepaletteindex = 14
        p.SetLine(l)
        ' The colours are kept because clearing entries renumbers the indexes.
        Dim colours As Color() = {p.thePalette.Entry(3).Color, p.thePalette.Entry(9).Color, p.thePalette.Entry(14).Color}
        RunCommand(4124)
        ' Only the full stitch, the French knot and the line use colours, which leaves 3 entries.
        Assert.Equal(3, p.thePalette.EntryCount)
        Dim st As aStitch = CType(p.GetAllStitchesAt(New aGridPoint(1, 1)).theStitches(0), aStitch)
        Assert.Equal(colours(0), p.thePalette.Entry(st.PaletteIndex).Color)
        Assert.Equal(colours(1), p.thePalette.Entry(CType(p.GetAllFrenchKnots()(0), aFrenchKnot).thepaletteindex).Color)
        Assert.Equal(colours(2), p.thePalette.Entry(CType(p.GetAllLines()(0), aLine).thepaletteindex).Color)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub SavedPatternOpensAgainAndJoinsTheRecentFiles()
        Dim frm As frmMain = OpenMain()
        ' The clock ticks make the file name unique.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "shelltest" & DateTime.Now.Ticks & ".pat")
        gActivePattern.SetStitch(New aGridPoint(5, 6), aStitch.stitchType.Full, 3)
        gActivePattern.lPath = path
        ' lPath is set first, so the save goes to the temporary file that OpenDocument reads next.
        Assert.False(SavePattern(frm))
        frm.OpenDocument(path, True)
        Assert.Equal(path, gActivePattern.lPath)
        Assert.Equal(3, CType(gActivePattern.GetAllStitchesAt(New aGridPoint(5, 6)).theStitches(0), aStitch).PaletteIndex)
        ' The opened file becomes the first entry of the recent-files list.
        Assert.Equal(path, GetOption(PCSOption.MRUFile1).theString)
        CloseMain(frm)
    End Sub

    ''' <summary>
    ''' In evaluation mode Copy To offers registration and no file dialog; Paste From pastes a file
    ''' of the program's own save code.
    ''' </summary>
    <Fact>
    Public Sub CopyToOffersRegistrationAndPasteFromPastesASavedPattern()
        Dim frm As frmMain = OpenMain()
        Dim shown As New List(Of String)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' OpenForms is copied because Close changes it during the loop;
                               ' every modal form other than the main window is recorded and then
                               ' closed.
                               For Each f As Form In New ArrayList(Application.OpenForms)
                                   If f IsNot frm AndAlso f.Modal Then
                                       shown.Add(f.GetType.Name)
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        RunCommand(134)
        t.Dispose()
        ' The only modal form shown must be the registration form.
        Assert.Equal(New String() {"frmRegInfo"}, shown.ToArray)

        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "shellpaste" & DateTime.Now.Ticks & ".pat")
        gActivePattern.SetStitch(New aGridPoint(1, 2), aStitch.stitchType.Full, 3)
        ' The floss ID is compared because the pasted stitch may get a different palette index in
        ' the new pattern.
        Dim strFloss As String = gActivePattern.thePalette.Entry(3).ID
        gActivePattern.Save(path)
        frm.NewPattern()
        frm.UcPattern.PasteFile(path)
        frm.UcPattern.FinalizeSelector()
        Dim s As aStitch = gActivePattern.GetAllStitchesAt(New aGridPoint(1, 2)).theStitches(0)
        Assert.Equal(strFloss, gActivePattern.thePalette.Entry(s.PaletteIndex).ID)
        IO.File.Delete(path)
        CloseMain(frm)
    End Sub

    ''' <summary>
    ''' A second copy of the program hands its file to the splash window with WM_COPYDATA.
    ''' </summary>
    <Fact>
    Public Sub SplashWindowOpensTheFileASecondCopySends()
        Dim frm As frmMain = OpenMain()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "shellsend" & DateTime.Now.Ticks & ".pat")
        gActivePattern.Save(path)
        frm.NewPattern()
        Dim cd As New CopyData
        ' The path is copied into unmanaged memory; cbData is its length in bytes, characters ×
        ' system character size, without the terminator.
        cd.lpData = Runtime.InteropServices.Marshal.StringToHGlobalAuto(path)
        cd.cbData = path.Length * Runtime.InteropServices.Marshal.SystemDefaultCharSize
        ' The structure gets its own unmanaged block, whose pointer is passed as the message's
        ' LParam, as WM_COPYDATA expects.
        Dim ptr As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(cd))
        Runtime.InteropServices.Marshal.StructureToPtr(cd, ptr, False)
        Dim m As Message = Message.Create(IntPtr.Zero, WM_COPYDATA, IntPtr.Zero, ptr)
        Dim splash As New SplashProbe
        ' WndProc is called directly through the subclass, so no window handle or second process
        ' is needed.
        splash.Send(m)
        Assert.Equal(path, gActivePattern.lPath)
        Runtime.InteropServices.Marshal.FreeHGlobal(cd.lpData)
        Runtime.InteropServices.Marshal.FreeHGlobal(ptr)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub AFileThatDoesNotLoadIsReportedOnceAndTheShownPatternStays()
        Dim frm As frmMain = OpenMain()
        Dim shown As aPattern = gActivePattern
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "notes" & DateTime.Now.Ticks & ".pat")
        ' The file holds plain text, not a pattern.
        IO.File.WriteAllText(path, "Some notes, not a pattern.")
        ' Exactly one message box must appear; it is answered OK.
        Assert.Equal(1, Answering(New DialogResult() {DialogResult.OK}, Sub() frm.OpenDocument(path, True)))
        Assert.Same(shown, gActivePattern)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub SelectionToolClickSelectsALineForTheLineCommands()
        Dim frm As frmMain = OpenMain()
        Dim p As aPattern = gActivePattern
        ' The line runs along row 5 from the centre of (1, 5) to the centre of (8, 5), so a click
        ' on the centre of (4, 5) falls on it.
        p.SetLine(New aLine(1, 5, aGridPoint.subPoint.Center, 8, 5, aGridPoint.subPoint.Center, 0, aLine.LineStyle.Solid))
        ' The line is taken from the background grid so that the test can compare identity.
        Dim theLine As aLine = CType(p.theBackgroundGrid.theLines(0), aLine)
        RunCommand(600)
        ClickOn(frm.UcPattern, 4, 5)
        Assert.Same(theLine, frm.UcPattern.Selector.SelectedLine)
        RunCommand(381)
        Assert.Equal(aLine.LineStyle.Dashed, theLine.theStyle)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub ImportOverAnUnsavedStitchAsksToSaveAndCancelKeepsThePattern()
        Dim frm As frmMain = OpenMain()
        Dim shown As aPattern = gActivePattern
        shown.SetStitch(New aGridPoint(1, 1), aStitch.stitchType.Full, 1)
        Dim path As String = IO.Path.GetTempFileName()
        Using bmp As New Bitmap(3, 2)
            bmp.Save(path, Imaging.ImageFormat.Bmp)
        End Using
        ' The bitmap's path is set in PCS_SCANNER_IMAGE, and Answering clicks Acquire whenever the
        ' scan form is visible.
        Environment.SetEnvironmentVariable("PCS_SCANNER_IMAGE", path)
        ' Two message boxes must appear, the first answered Yes and the second Cancel, and the
        ' shown pattern must stay in place.
        Assert.Equal(2, Answering(New DialogResult() {DialogResult.Yes, DialogResult.Cancel}, AddressOf ImportPicture))
        Assert.Same(shown, gActivePattern)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub LiftedSelectionIsSavedAsASpecialtyStitch()
        Dim frm As frmMain = OpenMain()
        gActivePattern.SetStitch(New aGridPoint(2, 3), aStitch.stitchType.Full, 1)
        RunCommand(137)
        frm.UcPattern.Selector.SelectIt()
        ' The count is read beforehand, so the new entry is expected at index n.
        Dim n As Integer = CustomStitches().EntryCount
        Dim strName As String = "Lifted" & DateTime.Now.Ticks
        ' The answer is set up before the command, whose name dialog is then filled in and
        ' confirmed while the program is idle.
        AnswerNextDialog(strName)
        RunCommand(711)
        Assert.Equal(strName, CustomStitches().GetEntryName(n))
        ' The saved stitch file is removed so that runs don't leave entries behind.
        IO.File.Delete(IO.Path.Combine(GetCustomStitchPath(), strName & ".CXS"))
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub StrokesAndADroppedSelectionAreUndoneOneAtATime()
        Dim frm As frmMain = OpenMain()
        Dim p As aPattern = gActivePattern
        ClickOn(frm.UcPattern, 1, 1)
        RunCommand(137)
        ' Two presses of Down move the selection two rows and Return drops it, so the stitch
        ' painted at (1, 1) moves to (1, 3).
        frm.UcPattern.ProcessSpecialKey(Keys.Down)
        frm.UcPattern.ProcessSpecialKey(Keys.Down)
        frm.UcPattern.ProcessSpecialKey(Keys.Return)
        ClickOn(frm.UcPattern, 5, 5)
        ' Each undo takes back one step: first the stroke at (5, 5), then the drop, then the first
        ' stroke.
        RunCommand(120)
        Assert.True(p.GetAllStitchesAt(New aGridPoint(5, 5)).IsEmpty)
        Assert.False(p.GetAllStitchesAt(New aGridPoint(1, 3)).IsEmpty)
        RunCommand(120)
        Assert.True(p.GetAllStitchesAt(New aGridPoint(1, 3)).IsEmpty)
        Assert.False(p.GetAllStitchesAt(New aGridPoint(1, 1)).IsEmpty)
        RunCommand(120)
        Assert.True(p.GetAllStitchesAt(New aGridPoint(1, 1)).IsEmpty)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub SaveToLibraryInEvaluationModeOffersRegistrationAndWritesNothing()
        Dim frm As frmMain = OpenMain()
        gActivePattern.SetStitch(New aGridPoint(2, 3), aStitch.stitchType.Full, 1)
        gLibrary = New aLibrary
        gLibrary.DefaultPath = IO.Path.GetTempPath()
        gLibrary.Title = "shelllib" & DateTime.Now.Ticks
        gLibrary.Description = ""
        ' The new library is saved once so that its file length can serve as the baseline.
        gLibrary.Save()
        Dim size As Long = New IO.FileInfo(gLibrary.thePath).Length
        RunCommand(137)
        AnswerNextDialog("")
        RunCommand(717)
        ' The dialog that was answered must be the registration form.
        Assert.IsType(Of frmRegInfo)(lAnswered)
        Assert.Equal(0, gLibrary.EntryCount)
        Assert.Equal(size, New IO.FileInfo(gLibrary.thePath).Length)
        ' The global is cleared so that later tests don't use this library.
        gLibrary = Nothing
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub ZoomToAreaWithAClickStopsAtTheLargestZoomAndTheImageCap()
        ' A blank pattern of 100 x 100 stitches (other tests change the width).
        SetOption(PCSOption.DefPatWidth, 100)
        SetOption(PCSOption.DefPatHeight, 100)
        Dim frm As frmMain = OpenMain()
        Dim theMode As aPattern.PatternMode = gActivePattern.Mode
        RunCommand(156)
        ClickOn(frm.UcPattern, 10, 10)
        Assert.Equal(800, gActivePattern.DisplayZoom)
        ' 16777216 is 4096 squared, the largest pixel count the image may have.
        Assert.InRange(frm.UcPattern.PatImage.PatImage.Width * frm.UcPattern.PatImage.PatImage.Height, 1, 16777216)
        Assert.Equal(theMode, gActivePattern.Mode)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub WithoutALicenceTheProgramIsInEvaluationMode()
        Assert.True(DemoFuncs.CheckForDemo())
    End Sub

    ''' <summary>
    ''' Runs answer on the window titled theTitle once it shows, as a modal dialog is waiting.
    ''' </summary>
    Friend Shared Sub WhenShown(ByVal theTitle As String, ByVal answer As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The open windows are polled by title every 200 ms.
                               Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = theTitle)
                               If dlg Is Nothing Then Exit Sub
                               ' The timer is disposed before answer runs, so it fires only once
                               ' even if answer blocks.
                               t.Dispose()
                               answer(dlg)
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub RulerUnitsComeBackAtTheNextStart()
        Dim frm As frmMain = OpenMain()
        RunCommand(451)
        CloseMain(frm)
        frm = OpenMain()
        ' The ruler unit is written when the window closes and read when the next one opens.
        Assert.Equal(aRuler.UnitsOfMeasure.Centimeters, frm.UcPattern.RulerUnitOfMeasure)
        RunCommand(450)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub HiddenStatusBarStaysHiddenAtTheNextStart()
        Dim frm As frmMain = OpenMain()
        ' The command runs only when the bar is visible, so the bar is known to be hidden
        ' afterwards.
        If frm.cbMainBars.StatusBar.Visible Then RunCommand(143)
        CloseMain(frm)
        frm = OpenMain()
        Assert.False(frm.cbMainBars.StatusBar.Visible)
        ' The same command shows the bar again, so later windows start with it visible.
        RunCommand(143)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub ToolbarResetShowsTheZoomAndTheViewChecksAgain()
        Dim frm As frmMain = OpenMain()
        RunCommand(2004)
        RunCommand(167)
        Dim zoom As XtremeCommandBars.CommandBarComboBox = frm.cbMainBars.FindControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 154, False, True)
        ' The zoom combo box, found by ID 154, must show the current zoom followed by a percent
        ' sign.
        Assert.Equal(gActivePattern.DisplayZoom & "%", zoom.Text)
        Assert.True(frm.cbMainBars.FindControl(0, 2004, False, True).Checked)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub ManualUpdateCheckSaysWhereUpdatesAreAndRecordsTheDate()
        Dim frm As frmMain = OpenMain()
        Dim message As String = ""
        ' Any earlier date is replaced first, so the date written by the check can be seen.
        PCSRegistry.WriteINIValue("Updates", "LastUpdate", "NEVER")
        ' The answer is registered before RunCommand, which waits inside the modal dialog.
        WhenShown("Check for Updates", Sub(f)
                                           message = f.Controls(0).Text
                                           f.AcceptButton.PerformClick()
                                       End Sub)
        RunCommand(314)
        Assert.StartsWith("Updates for PCStitch are published on the web.", message)
        Assert.DoesNotContain("look for them at any time", message)
        ' The check records today's date in short date form.
        Assert.Equal(Now.ToShortDateString, PCSRegistry.GetINIValue("Updates", "LastUpdate", ""))
        CloseMain(frm)
    End Sub

    ''' <summary>
    ''' Subclasses the splash window only to make its protected WndProc callable.
    ''' </summary>
    Private Class SplashProbe
        Inherits frmSplash
        Public Sub Send(ByVal m As Message)
            WndProc(m)
        End Sub
    End Class

End Class
