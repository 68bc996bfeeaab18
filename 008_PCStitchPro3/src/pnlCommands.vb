''' <summary>
''' A side panel that follows what happens to the active pattern and to the collections it shows.
''' </summary>
Public Interface IPatternPanel
    Sub PatternAction(ByVal theAction As PCSPatternAction)
End Interface

''' <summary>
''' The document collections the side panels show (the open library, the borders and specialty
''' stitches of their folders) and the commands of the library, border and stitched font menus.
''' A command changes a collection, then tells the panels through the main window's pattern
''' actions: LibraryStatusChange, BorderStatusChange or EnvironmentChange.
''' </summary>
Module PanelCommands

    Public gLibrary As aLibrary
    Private lBorders As aBorderCollection
    Private lCustomStitches As aCustomStitchCollection

    Private Function MainForm() As frmStandardMain
        Return CType(gfrmMainForm, frmStandardMain)
    End Function

    ''' <summary>
    ''' The borders of the Borders folder, read the first time they are asked for.
    ''' </summary>
    Public Function Borders() As aBorderCollection
        If lBorders Is Nothing Then
            lBorders = New aBorderCollection
            lBorders.theBasePath = GetBorderPath()
            lBorders.Load()
        End If
        Return lBorders
    End Function

    ''' <summary>
    ''' The specialty stitches of the Custom Stitches folder, read the first time they are asked for.
    ''' </summary>
    Public Function CustomStitches() As aCustomStitchCollection
        If lCustomStitches Is Nothing Then
            lCustomStitches = New aCustomStitchCollection
            lCustomStitches.theBasePath = GetCustomStitchPath()
            lCustomStitches.Load()
        End If
        Return lCustomStitches
    End Function

    ''' <summary>
    ''' The stitch the Specialty Stitch tool drops, or Nothing.
    ''' </summary>
    Public Function CurrentCustomStitch() As aCustomStitch
        Return CustomStitches().CurrentStitch()
    End Function

    Public Sub PanelsPatternAction(ByVal thePanels As ArrayList, ByVal theAction As PCSPatternAction)
        For Each ctl As UserControl In thePanels
            If TypeOf ctl Is IPatternPanel Then DirectCast(ctl, IPatternPanel).PatternAction(theAction)
        Next
    End Sub

    ''' <summary>
    ''' The library, border and stitched font commands of the menus and the library pop-up.
    ''' </summary>
    Public Sub PanelCommand(ByVal theID As Integer)
        Dim frm As frmStandardMain = MainForm()
        Dim strName As String
        Select Case theID
            Case 260
                Dim dlg As New OpenFileDialog
                dlg.Filter = "Libraries (*.plb)|*.plb;*.PLB|All files (*.*)|*.*"
                dlg.InitialDirectory = GetLibraryPath()
                If ShowPCSDialog(dlg) <> DialogResult.OK Then Exit Sub
                Dim theLib As New aLibrary
                theLib.DefaultPath = GetLibraryPath()
                If theLib.Load(dlg.FileName) <> 0 Then Exit Sub
                gLibrary = theLib
                ShowPanel(PCSPanels.Library)
            Case 262
                strName = InputBox("Name of the new library:", gstrAppName)
                If strName = "" Then Exit Sub
                Dim theLib As New aLibrary
                theLib.DefaultPath = GetLibraryPath()
                theLib.Title = strName
                theLib.Description = ""
                theLib.Save()
                gLibrary = theLib
                ShowPanel(PCSPanels.Library)
            Case 834
                If gLibrary Is Nothing Then Exit Sub
                strName = InputBox("Library name:", gstrAppName, gLibrary.Title)
                If strName = "" Then Exit Sub
                gLibrary.Title = strName
                gLibrary.Description = InputBox("Library description:", gstrAppName, gLibrary.Description)
                gLibrary.Save()
            Case 832
                If gLibrary Is Nothing OrElse gLibrary.EntryCount = 0 Then Exit Sub
                If MsgBox("Remove " & gLibrary.GetEntryInfo.Title & " from the library?", MsgBoxStyle.YesNo, gstrAppName) <> MsgBoxResult.Yes Then Exit Sub
                gLibrary.RemoveEntry()
            Case 833
                If gLibrary Is Nothing Then Exit Sub
                For i As Integer = 0 To gLibrary.EntryCount - 1
                    gLibrary.UpdateLibraryPattern(i)
                Next
            Case 830
                ' Apply: the entry is laid on the active pattern as a selector to be placed.
                If gLibrary Is Nothing OrElse gActivePattern Is Nothing Then Exit Sub
                frm.UcPattern.PastePattern(gLibrary.GetEntry())
            Case 831
                ' Edit: the entry is opened as the shown pattern; saving puts it back in the library.
                If gLibrary Is Nothing OrElse gLibrary.EntryCount = 0 Then Exit Sub
                Dim thePat As aPattern = gLibrary.GetEntry()
                If thePat Is Nothing OrElse Not frm.CloseCurrentPattern() Then Exit Sub
                frm.SetLibraryPatternData(gLibrary.thePath, gLibrary.SelectedIndex, gLibrary.GetEntryInfo.ID)
                frm.theLibraryPattern = thePat
            Case 272
                strName = InputBox("Name of the new border:", gstrAppName)
                If strName = "" OrElse Not frm.CloseCurrentPattern() Then Exit Sub
                Dim theBorder As New aBorder
                theBorder.Initialize()
                theBorder.DefaultPath = GetBorderPath()
                theBorder.Title = strName
                theBorder.Adjust(10, 10, 10, 10, 10, 10)
                frm.theBorder = theBorder
                ShowPanel(PCSPanels.Border)
            Case 821
                Dim theBorder As aBorder = Borders().GetCurrentBorder()
                If theBorder Is Nothing OrElse Not frm.CloseCurrentPattern() Then Exit Sub
                frm.theBorder = theBorder
            Case 822
                Dim theEntry As aBorderEntry = Borders().GetCurrentBorderEntry()
                If theEntry Is Nothing Then Exit Sub
                If MsgBox("Delete the border " & theEntry.Title & "?", MsgBoxStyle.YesNo, gstrAppName) <> MsgBoxResult.Yes Then Exit Sub
                Borders().RemoveEntry()
            Case 823
                For i As Integer = 0 To Borders().EntryCount - 1
                    Borders().UpdateOldBorder(i)
                Next
            Case 281
                strName = InputBox("Name of the new stitched font:", gstrAppName)
                If strName = "" OrElse Not frm.CloseCurrentPattern() Then Exit Sub
                Dim theFont As New aStitchedFont
                theFont.Initialize(CType(Nothing, Graphics))
                theFont.DefaultPath = GetStitchedFontPath()
                theFont.FontName = strName
                theFont.SetValues(10, 15, 4, True, False, True, "")
                frm.theStitchedFont = theFont
            Case 282
                Dim dlg As New OpenFileDialog
                dlg.Filter = "Stitched fonts (*.stf)|*.stf;*.STF"
                dlg.InitialDirectory = GetStitchedFontPath()
                If ShowPCSDialog(dlg) <> DialogResult.OK Then Exit Sub
                Dim theFont As New aStitchedFont
                theFont.DefaultPath = GetStitchedFontPath()
                If theFont.Initialize(dlg.FileName) <> 0 OrElse Not frm.CloseCurrentPattern() Then Exit Sub
                frm.theStitchedFont = theFont
        End Select
        Select Case theID
            Case 260, 262, 834, 832, 833 : frm.FormChangeOnPatternAction(PCSPatternAction.LibraryStatusChange)
            Case 822, 823 : frm.FormChangeOnPatternAction(PCSPatternAction.BorderStatusChange)
        End Select
    End Sub

    ''' <summary>
    ''' Saves the shown pattern when it is a border, a stitched font or a library entry, into its
    ''' own file. Returns True when it was not saved, as SavePattern does.
    ''' </summary>
    Public Function SaveCollectionDocument(ByVal frm As frmStandardMain) As Boolean
        Dim thePat As aPattern = frm.thePattern
        Select Case thePat.thePatternType
            Case aPattern.PatternType.Border
                If frm.theBorder.Save() <> 0 Then Return True
                Borders().UpdateEntry(frm.theBorder)
                frm.FormChangeOnPatternAction(PCSPatternAction.BorderStatusChange)
            Case aPattern.PatternType.StitchedFont
                If frm.theStitchedFont.Save() <> 0 Then Return True
                PatTools_Text_InitType()
            Case aPattern.PatternType.LibraryPattern
                Dim strPath As String = ""
                Dim strID As String = ""
                Dim i As Integer
                frm.GetLibraryPatternData(strPath, i, strID)
                If gLibrary Is Nothing OrElse gLibrary.thePath <> strPath Then
                    gLibrary = New aLibrary
                    gLibrary.DefaultPath = GetLibraryPath()
                    gLibrary.Load(strPath)
                End If
                gLibrary.ReplacePattern(thePat, i, strID)
                frm.FormChangeOnPatternAction(PCSPatternAction.LibraryStatusChange)
            Case Else
                Return True
        End Select
        thePat.ResetModified()
        Return False
    End Function

    ''' <summary>
    ''' Makes a specialty stitch of the selected area of the active pattern.
    ''' </summary>
    Public Sub AddCustomStitchFromSelection()
        Dim uc As ucPattern = MainForm().UcPattern
        If uc.Selector Is Nothing OrElse Not uc.Selector.HoldsContent Then
            MsgBox("Select an area of the pattern first.", MsgBoxStyle.Information, gstrAppName)
            Exit Sub
        End If
        Dim strName As String = InputBox("Name of the specialty stitch:", gstrAppName)
        If strName = "" Then Exit Sub
        uc.Selector.SelectIt()
        Dim cs As New aCustomStitch(uc.Selector.theContentPattern.Clone())
        cs.DefaultPath = GetCustomStitchPath()
        cs.Name = strName
        ' The new stitch is whole in memory, so choosing it reads nothing back from its file.
        cs.NeedsLoaded = False
        CustomStitches().Add(cs)
        ' It takes an instruction note, given to the pattern it is placed on.
        cs.CreateNewInstructionNote()
        MainForm().FormChangeOnPatternAction(PCSPatternAction.EnvironmentChange)
    End Sub

End Module
