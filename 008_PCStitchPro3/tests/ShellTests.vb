Public Class ShellTests

    ''' <summary>
    ''' The Pro main window, shown as the program's main window with its blank pattern.
    ''' </summary>
    Private Function OpenMain() As frmMain
        If gFlossLists Is Nothing Then InitializePCStitch()
        ' An edition already chosen for the evaluation, so no dialog asks for one.
        SetOption(PCSOption.PCSEvaluationMode, Security.PCStitchModeType.PRO)
        gstrAppName = "PCStitch Pro"
        gClipBoard = New PCSClipBoard
        Dim frm As New frmMain
        gfrmMainForm = frm
        frm.Show()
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
        Dim p As Point = uc.PatImage.GridPointToPoint(New aGridPoint(x, y, aGridPoint.subPoint.Center))
        p.Offset(-uc.thePattern.DisplayOffset.X, -uc.thePattern.DisplayOffset.Y)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
        Dim onDown As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim onUp As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onDown.Invoke(uc.picPattern, New Object() {e})
        onUp.Invoke(uc.picPattern, New Object() {e})
    End Sub

    <Fact>
    Public Sub ToolAndDisplayCommandsChangeTheActivePattern()
        Dim frm As frmMain = OpenMain()
        Dim first As aPattern = gActivePattern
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
        pnl.lstPalette.SelectedIndex = 2
        Assert.Equal(2, p.thePalette.SelectedIndex)
        RunCommand(601)
        ClickOn(frm.UcPattern, 3, 4)
        Dim loc As aLocation = p.GetAllStitchesAt(New aGridPoint(3, 4))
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
        Assert.Equal(p.Width, gClipBoard.thePattern.Width)
        RunCommand(122)
        Assert.NotNull(frm.UcPattern.Selector)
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
        pnl.DisplayNote(Nothing)
        Dim check As New RichTextBox
        check.Rtf = n.theText
        check.SelectAll()
        Assert.True(check.SelectionFont.Bold)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub SavedPatternOpensAgainAndJoinsTheRecentFiles()
        Dim frm As frmMain = OpenMain()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "shelltest" & DateTime.Now.Ticks & ".pat")
        gActivePattern.SetStitch(New aGridPoint(5, 6), aStitch.stitchType.Full, 3)
        gActivePattern.lPath = path
        Assert.False(SavePattern(frm))
        frm.OpenDocument(path, True)
        Assert.Equal(path, gActivePattern.lPath)
        Assert.Equal(3, CType(gActivePattern.GetAllStitchesAt(New aGridPoint(5, 6)).theStitches(0), aStitch).PaletteIndex)
        Assert.Equal(path, GetOption(PCSOption.MRUFile1).theString)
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
        cd.lpData = Runtime.InteropServices.Marshal.StringToHGlobalAuto(path)
        cd.cbData = path.Length * Runtime.InteropServices.Marshal.SystemDefaultCharSize
        Dim ptr As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(cd))
        Runtime.InteropServices.Marshal.StructureToPtr(cd, ptr, False)
        Dim m As Message = Message.Create(IntPtr.Zero, WM_COPYDATA, IntPtr.Zero, ptr)
        Dim splash As New SplashProbe
        splash.Send(m)
        Assert.Equal(path, gActivePattern.lPath)
        Runtime.InteropServices.Marshal.FreeHGlobal(cd.lpData)
        Runtime.InteropServices.Marshal.FreeHGlobal(ptr)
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
                               Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = theTitle)
                               If dlg Is Nothing Then Exit Sub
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
        Assert.Equal(aRuler.UnitsOfMeasure.Centimeters, frm.UcPattern.RulerUnitOfMeasure)
        RunCommand(450)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub HiddenStatusBarStaysHiddenAtTheNextStart()
        Dim frm As frmMain = OpenMain()
        If frm.cbMainBars.StatusBar.Visible Then RunCommand(143)
        CloseMain(frm)
        frm = OpenMain()
        Assert.False(frm.cbMainBars.StatusBar.Visible)
        RunCommand(143)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub ToolbarResetShowsTheZoomAndTheViewChecksAgain()
        Dim frm As frmMain = OpenMain()
        RunCommand(2004)
        RunCommand(167)
        Dim zoom As XtremeCommandBars.CommandBarComboBox = frm.cbMainBars.FindControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 154, False, True)
        Assert.Equal(gActivePattern.DisplayZoom & "%", zoom.Text)
        Assert.True(frm.cbMainBars.FindControl(0, 2004, False, True).Checked)
        CloseMain(frm)
    End Sub

    <Fact>
    Public Sub ManualUpdateCheckSaysWhereUpdatesAreAndRecordsTheDate()
        Dim frm As frmMain = OpenMain()
        Dim message As String = ""
        PCSRegistry.WriteINIValue("Updates", "LastUpdate", "NEVER")
        WhenShown("Check for Updates", Sub(f)
                                           message = f.Controls(0).Text
                                           f.AcceptButton.PerformClick()
                                       End Sub)
        RunCommand(314)
        Assert.StartsWith("Updates for PCStitch are published on the web.", message)
        Assert.DoesNotContain("look for them at any time", message)
        Assert.Equal(Now.ToShortDateString, PCSRegistry.GetINIValue("Updates", "LastUpdate", ""))
        CloseMain(frm)
    End Sub

    Private Class SplashProbe
        Inherits frmSplash
        Public Sub Send(ByVal m As Message)
            WndProc(m)
        End Sub
    End Class

End Class
