''' <summary>
''' The main window's documents, its answers to pattern actions, and the parts the Pro window
''' (frmMain) replaces: its toolbars, its panels and the key its panel layout is saved under.
''' </summary>
Partial Class frmStandardMain

    Protected Friend Overridable Sub SetupToolbars(ByVal blnForceReset As Boolean)
        SetupStandardToolbars(blnForceReset)
    End Sub

    Protected Friend Overridable Sub BuildPanels(ByVal blnForceReset As Boolean)
        BuildStandardPanels(blnForceReset)
    End Sub

    Protected Overridable ReadOnly Property PanelStateKey() As String
        Get
            Return "TheStandardPanelState"
        End Get
    End Property

#Region "Documents"
    ''' <summary>
    ''' Opens a pattern, or a pattern viewer file (.pvf), in place of the one shown, after the shown
    ''' one is closed (which may be cancelled). A file that does not load is reported here
    ''' (ReportLoadProblem) and the shown one stays.
    ''' </summary>
    Public Sub OpenDocument(ByVal FileName As String, ByVal blnAddToMRU As Boolean)
        Dim lRet As Integer
        If LCase(IO.Path.GetExtension(FileName)) = ".pvf" Then
            Dim thePVF As New aPVFFile
            lRet = thePVF.Load(FileName)
            If lRet <> 0 Then ReportLoadProblem(FileName, lRet) : Exit Sub
            If Not CloseCurrentPattern() Then Exit Sub
            thePVFFile = thePVF
        Else
            Dim thePat As New aPattern
            SetDefaultProperties(thePat)
            lRet = thePat.Load(FileName, 0, -1)
            If lRet <> aPattern.LoadStatus.Success Then ReportLoadProblem(FileName, lRet) : Exit Sub
            If Not CloseCurrentPattern() Then Exit Sub
            thePattern = thePat
        End If
        If blnAddToMRU Then AddToMRU(FileName)
    End Sub

    ''' <summary>
    ''' Tells why FileName did not load. lRet is an aPattern.LoadStatus or what aPVFFile.Load
    ''' returned (-1: not a .pvf file). MissingPatternCDs has shown its own form, and aPVFFile.Load
    ''' has already shown the VB errors whose numbers it returns.
    ''' </summary>
    Friend Sub ReportLoadProblem(ByVal FileName As String, ByVal lRet As Integer)
        Dim theID As aPCSMessage.PCSMessageID
        Select Case lRet
            Case aPattern.LoadStatus.FileNotFound : theID = aPCSMessage.PCSMessageID.PAT_NOTFOUND
            Case aPattern.LoadStatus.InvalidFileFormat, -1 : theID = aPCSMessage.PCSMessageID.PAT_INVALIDFORMAT
            Case aPattern.LoadStatus.BadCRC, MiscError.EndUserBrokenFile : theID = aPCSMessage.PCSMessageID.PAT_BADCRC
            Case aPattern.LoadStatus.WrongCustomer, MiscError.MRSecurityNotRegistered : theID = aPCSMessage.PCSMessageID.PAT_WRONGCUSTOMER
            Case aPattern.LoadStatus.NeedMinorUpdate, aPattern.LoadStatus.NeedMajorUpdate : theID = aPCSMessage.PCSMessageID.PAT_NEEDUPDATE
            Case Else : Exit Sub
        End Select
        PCSMessage(theID, IO.Path.GetFileName(FileName), "")
    End Sub

    ''' <summary>
    ''' A pattern file (.pat or .pvf) dragged onto the window, or onto its pattern, opens as with
    ''' File > Open.
    ''' </summary>
    Private Sub frmStandardMain_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles MyBase.DragEnter, UcPattern.DragEnter
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
        Select Case LCase(IO.Path.GetExtension(CType(e.Data.GetData(DataFormats.FileDrop), String())(0)))
            Case ".pat", ".pvf" : e.Effect = DragDropEffects.Copy
        End Select
    End Sub

    Private Sub frmStandardMain_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles MyBase.DragDrop, UcPattern.DragDrop
        OpenDocument(CType(e.Data.GetData(DataFormats.FileDrop), String())(0), True)
    End Sub

    ''' <summary>
    ''' A new pattern of the default size with the sixteen starting DMC colours.
    ''' </summary>
    Public Sub NewPattern()
        If Not CloseCurrentPattern() Then Exit Sub
        Dim thePat As New aPattern
        thePat.Initialize()
        thePat.ResetModified()
        thePattern = thePat
    End Sub

    ''' <summary>
    ''' Puts FileName first in the recent files and shows the list again.
    ''' </summary>
    Public Sub AddToMRU(ByVal FileName As String)
        SetOption(PCSOption.MRUFile5, GetOption(PCSOption.MRUFile4).theString)
        SetOption(PCSOption.MRUFile4, GetOption(PCSOption.MRUFile3).theString)
        SetOption(PCSOption.MRUFile3, GetOption(PCSOption.MRUFile2).theString)
        SetOption(PCSOption.MRUFile2, GetOption(PCSOption.MRUFile1).theString)
        SetOption(PCSOption.MRUFile1, FileName)
        SetupMRUFiles()
    End Sub
#End Region

#Region "Pattern actions"
    ''' <summary>
    ''' Brings the window, its toolbars and its panels up to date after something happened to the
    ''' active pattern.
    ''' </summary>
    Public Sub FormChangeOnPatternAction(ByVal theAction As PCSPatternAction)
        Select Case theAction
            Case PCSPatternAction.Busy
                GoBusy()
                Exit Sub
            Case PCSPatternAction.NotBusy
                GoNotBusy()
                Exit Sub
            Case PCSPatternAction.ActivePatternChange, PCSPatternAction.ActivePatternClosed
                Me.Text = gstrAppName
                If gActivePattern IsNot Nothing Then
                    If gActivePattern.lPath <> "" Then Me.Text = gstrAppName & " - " & IO.Path.GetFileName(gActivePattern.lPath)
                    If gActivePattern.Security.IsLicensed Then
                        LicensedTo(gActivePattern.Security.LicensedTo)
                    Else
                        LicensedTo("")
                    End If
                ElseIf gActivePVFFile IsNot Nothing Then
                    Me.Text = gstrAppName & " - " & IO.Path.GetFileName(gActivePVFFile.thePath)
                    LicensedTo(gActivePVFFile.LicensedTo)
                Else
                    NoPattern()
                End If
        End Select
        UpdateToolStates()
        PanelsPatternAction(ThePanels, theAction)
    End Sub

    ''' <summary>
    ''' Checks the buttons of the active tool, stitch type and display, and shows the zoom.
    ''' </summary>
    Private Sub UpdateToolStates()
        If cbMainBars.Count = 0 Then Exit Sub
        Dim p As aPattern = gActivePattern
        Dim blnPat As Boolean = p IsNot Nothing
        Dim lMode As aPattern.PatternMode = aPattern.PatternMode.NONE
        Dim lType As aStitch.stitchType = aStitch.stitchType.UNKNOWN
        Dim lSDA As aPattern.StitchesRenderAs = aPattern.StitchesRenderAs.Unknown
        If blnPat Then
            lMode = p.Mode
            lType = p.CurrentStitchType
            lSDA = p.DisplayStitchesAs
            SetTBItemChecked(145, p.DisplayGridLines)
            SetTBItemChecked(144, p.DisplayGridLines)
            Dim cb As XtremeCommandBars.CommandBarComboBox = cbMainBars.FindControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 154, False, True)
            If cb IsNot Nothing Then cb.Text = p.DisplayZoom & "%"
        End If
        SetTBItemChecked(600, lMode = aPattern.PatternMode.Selector)
        SetTBItemChecked(210, lMode = aPattern.PatternMode.ColorPicker)
        SetTBItemChecked(213, lMode = aPattern.PatternMode.Text)
        ' The Text toolbar shows while the Text tool is in use, as the note toolbar does for the note panes.
        If cbMainBars.Item(gTextToolBarIndex).Visible <> (lMode = aPattern.PatternMode.Text) Then cbMainBars.Item(gTextToolBarIndex).Visible = (lMode = aPattern.PatternMode.Text)
        SetTBItemChecked(218, UcPattern.EraseMode)
        SetTBItemChecked(211, (lMode = aPattern.PatternMode.Paint Or lMode = aPattern.PatternMode.Stitches) And Not UcPattern.EraseMode)
        For Each kv As Integer() In StitchTypeCommands
            SetTBItemChecked(kv(0), lType = kv(1) And lMode <> aPattern.PatternMode.Selector)
        Next
        SetTBItemChecked(XTB.VIEW_SDA_SOLIDBLOCKS, lSDA = aPattern.StitchesRenderAs.SolidBlocks)
        SetTBItemChecked(2001, lSDA = aPattern.StitchesRenderAs.Symbols)
        SetTBItemChecked(2005, lSDA = aPattern.StitchesRenderAs.ScreenBlocksAndSymbols)
        SetTBItemChecked(2004, lSDA = aPattern.StitchesRenderAs.Stitches)
        SetTBItemChecked(2003, lSDA = aPattern.StitchesRenderAs.Virtual)
        SetTBItemChecked(142, UcPattern.RulerDisplay)
        SetTBItemChecked(143, cbMainBars.StatusBar.Visible)
    End Sub

    ''' <summary>
    ''' Shows a note in the Notes panel.
    ''' </summary>
    Public Sub DisplayNote(ByVal theNote As aNote)
        For Each ctl As UserControl In ThePanels
            If TypeOf ctl Is pnlNotes Then DirectCast(ctl, pnlNotes).DisplayNote(theNote)
        Next
    End Sub

    ''' <summary>
    ''' The Notes panel is closing: it lets go of the note it shows.
    ''' </summary>
    Public Sub NotifyCurrentNoteClosure()
        DisplayNote(Nothing)
    End Sub

    Public Sub BrowserClosed()
        If cbMainBars.Item(gBrowserBarIndex).Visible Then cbMainBars.Item(gBrowserBarIndex).Visible = False
    End Sub

    Public Sub BorderPanelActivated()
        FormChangeOnPatternAction(PCSPatternAction.BorderStatusChange)
    End Sub

    Public Sub CustomStitchPanelActivated()
        FormChangeOnPatternAction(PCSPatternAction.EnvironmentChange)
    End Sub
#End Region

End Class
