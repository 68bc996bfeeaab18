''' <summary>
''' Pattern tools used by the main window's commands: saving, the text toolbar and the end of the
''' program.
''' </summary>
Module PCStitchTools

    ''' <summary>
    ''' The options were changed: the active pattern is drawn again with them.
    ''' </summary>
    Public Sub PatTools_UpdateAfterSysOptions()
        If gActivePattern IsNot Nothing Then gActivePattern.RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Fills the Text toolbar's font box with the fonts of the chosen type, True Type (the
    ''' default) or stitched fonts, and its size box with character sizes in stitches.
    ''' </summary>
    Public Sub PatTools_Text_InitType()
        Dim cbFont As XtremeCommandBars.CommandBarComboBox = TextBarControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 3703)
        Dim cbSize As XtremeCommandBars.CommandBarComboBox = TextBarControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 3704)
        If cbFont Is Nothing Or cbSize Is Nothing Then Exit Sub
        cbFont.Clear()
        If TextBarChecked(3702) Then
            For Each strFile As String In IO.Directory.GetFiles(GetStitchedFontPath(), "*.STF")
                cbFont.AddItem(IO.Path.GetFileNameWithoutExtension(strFile))
                ' The first font is chosen; with none the list stays empty.
                cbFont.ListIndex = 1
            Next
        Else
            SetTBItemChecked(3701, True)
            For Each fFam As System.Drawing.FontFamily In New System.Drawing.Text.InstalledFontCollection().Families
                cbFont.AddItem(fFam.Name)
            Next
            ' The font the options name for text, or the system's sans serif where it isn't there.
            cbFont.Text = GetSymbolFontFamily(GetOption(PCSOption.InfoSheetFontName).theString).Name
        End If
        If cbSize.Text = "" Then
            For i As Integer = 6 To 40 Step 2
                cbSize.AddItem(i.ToString)
            Next
            cbSize.ListIndex = 4
        End If
    End Sub

    ''' <summary>
    ''' Gives a text run the font, size, style and alignment chosen on the Text toolbar.
    ''' </summary>
    Public Sub PatTools_Text_Apply(ByVal theRun As PCSText)
        Dim cbFont As XtremeCommandBars.CommandBarComboBox = TextBarControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 3703)
        Dim cbSize As XtremeCommandBars.CommandBarComboBox = TextBarControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 3704)
        Dim strFont As String = cbFont.Text
        Dim iSize As Integer = CInt(Val(cbSize.Text))
        Dim theAlign As PCSText.aFontAlingment = PCSText.aFontAlingment.Left
        If TextBarChecked(3711) Then theAlign = PCSText.aFontAlingment.Center
        If TextBarChecked(3712) Then theAlign = PCSText.aFontAlingment.Right
        If TextBarChecked(3702) Then
            theRun.theFontType = PCSText.aFontType.StitchedFont
            theRun.InitSettings(strFont, "Arial", False, False, False, False, iSize, theAlign)
        Else
            theRun.theFontType = PCSText.aFontType.TrueType
            If strFont = "" Then strFont = "Arial"
            theRun.InitSettings("", strFont, TextBarChecked(3713), TextBarChecked(3714), False, False, iSize, theAlign)
        End If
    End Sub

    Private Function TextBarControl(ByVal theType As XtremeCommandBars.XTPControlType, ByVal lngID As Integer) As XtremeCommandBars.CommandBarControl
        Return MainCommandBars().FindControl(theType, lngID, False, True)
    End Function

    Private Function TextBarChecked(ByVal lngID As Integer) As Boolean
        Dim ctl As XtremeCommandBars.CommandBarControl = TextBarControl(XtremeCommandBars.XTPControlType.xtpControlButton, lngID)
        If ctl Is Nothing Then ctl = TextBarControl(XtremeCommandBars.XTPControlType.xtpControlRadioButton, lngID)
        Return ctl IsNot Nothing AndAlso ctl.Checked
    End Function

    ''' <summary>
    ''' Saves the window's pattern, asking for a file name when it has none, when it came from the
    ''' Internet or when blnAskName is set. Returns True when the pattern was not saved.
    ''' </summary>
    Public Function SavePattern(ByVal frm As frmStandardMain, Optional ByVal blnAskName As Boolean = False) As Boolean
        Dim thePat As aPattern = frm.thePattern
        If thePat Is Nothing Then Return True
        frm.UcPattern.FinalizeSelector()
        If thePat.thePatternType <> aPattern.PatternType.Pattern Then Return SaveCollectionDocument(frm)
        Dim strFile As String = thePat.lPath
        If blnAskName Or strFile = "" Or LoadedFromInternet(strFile) Then
            Dim dlg As New SaveFileDialog
            dlg.Filter = "Patterns (*.pat)|*.pat"
            dlg.FileName = FixBrowserName(IO.Path.GetFileName(strFile))
            If ShowPCSDialog(dlg) <> DialogResult.OK Then Return True
            strFile = dlg.FileName
        End If
        If Not DocumentFileCheck(strFile, True) Then Return True
        If thePat.Save(strFile, 0) <> 0 Then Return True
        thePat.lPath = strFile
        thePat.ResetModified()
        frm.SavedTime = Now
        frm.AddToMRU(strFile)
        frm.FormChangeOnPatternAction(PCSPatternAction.ActivePatternChange)
        Return False
    End Function

    ''' <summary>
    ''' A file opened from a web page lies in the browser's cache folder.
    ''' </summary>
    Public Function LoadedFromInternet(ByVal strPath As String) As Boolean
        Return InStr(strPath, "Temporary Internet Files", CompareMethod.Text) > 0
    End Function

    ''' <summary>
    ''' The browser's cache adds "[1]" to a file's name: "rose[1].pat" is "rose.pat".
    ''' </summary>
    Public Function FixBrowserName(ByVal strName As String) As String
        Dim i As Integer = InStrRev(strName, "[")
        Dim j As Integer = InStrRev(strName, "]")
        If i > 0 And j > i Then strName = Left(strName, i - 1) & Mid(strName, j + 1)
        Return strName
    End Function

    ''' <summary>
    ''' Closes the main window, which asks to save and then ends the program (or restarts it when
    ''' RESTART_FLAG is set).
    ''' </summary>
    Public Sub ExitProgram()
        If gfrmMainForm IsNot Nothing Then gfrmMainForm.Close()
    End Sub

End Module
