' Builds the right-click popup menus for the library panel, pattern selectors and rulers, docks
' one toolbar beside another, rebuilds the recent-files menu items from saved options, and saves
' or loads the command-bar layout. Each popup method gets the bars from MainCommandBars, adds a
' new bar, fills it with controls and shows it. The numeric ID given to each control is what tells
' the chosen command apart. SaveCommandBarState and GetCommandBarState pick the same file by
' PCStitchMode, so a layout saved in one mode is read back only in that mode. SaveCommandBarState
' puts placeholder captions on the recent-file slots before saving, and SetupMRUFiles writes the
' real captions into those slots.
Partial Module ToolBars

    ''' <summary>
    ''' Shows the popup for the library panel. The menu depends on three things: whether an editable
    ''' pattern is active, whether the current entry has an ID, and whether the library holds
    ''' old-format patterns.
    ''' </summary>
    Public Sub LibraryPanelPopup()
        Dim lCBB As XtremeCommandBars.CommandBar
        Dim lControls As XtremeCommandBars.CommandBarControls
        Dim lCommandBar As XtremeCommandBars.CommandBarControl
        Dim temp As String
        Dim CommandBars As AxXtremeCommandBars.AxCommandBars
        Dim dummy As Boolean
        Dim lLibrary As aLibrary
        Dim lEntry As aLibraryEntry

        CommandBars = MainCommandBars()
        lLibrary = GetLibraryInPanel()
        lEntry = lLibrary.GetEntryInfo
        lCBB = CommandBars.Add("Library Popup", 5)
        lControls = lCBB.Controls
        temp = "Library Popup"

        With lCBB.Controls
            ' Apply (ID 830) needs both an active pattern control and a pattern that is not
            ' read-only. If either is missing, the item is left out rather than greyed.
            If Not GetActivePatternControl() Is Nothing Then
                If gActivePattern.Security.IsReadOnly = False Then
                    lCommandBar = .Add(1, 830, CLang("&Apply"))
                    lCommandBar.IconId = 1
                    dummy = True
                Else
                    dummy = False
                End If
            Else
                dummy = False
            End If
            ' Edit and Remove are always added but are disabled when the entry's ID is empty. This
            ' keeps the menu the same shape whether or not the panel has an entry.
            lCommandBar = AddButton(lControls, 831, 31, "&Edit", "", "Edit existing library entry", temp, True, XtremeCommandBars.XTPButtonStyle.xtpButtonAutomatic)
            If lEntry.ID = "" Then lCommandBar.Enabled = False
            lCommandBar = AddButton(lControls, 832, 20, "&Remove", "", "Remove existing library entry", temp, False, XtremeCommandBars.XTPButtonStyle.xtpButtonAutomatic)
            If lEntry.ID = "" Then lCommandBar.Enabled = False
            ' Update Library (ID 833) appears only when the library reports old patterns that need
            ' converting.
            If lLibrary.HasOldPatterns = True Then
                lCommandBar = AddButton(lControls, 833, 20, "&Update Library", "", "Converts library entries to current version", temp, True, XtremeCommandBars.XTPButtonStyle.xtpButtonAutomatic)
            End If
            ' The close item uses ID 20, the same ID as the close item in RulerPopup.
            lCommandBar = AddButton(lControls, 20, 1, "&Close Popup", "", "", temp, True, XtremeCommandBars.XTPButtonStyle.xtpButtonAutomatic)
        End With

        lCBB.ShowPopup()
    End Sub

    ''' <summary>
    ''' Shows the context menu for a selection on the pattern, with items chosen by the selector's
    ''' type. Nothing is shown while the active pattern is read-only.
    ''' </summary>
    Public Sub SelectorPopup(ByVal s As aPatternSelector)
        Dim lCBB As XtremeCommandBars.CommandBar
        Dim lCommandBar As XtremeCommandBars.CommandBarControl
        Dim lPUP As XtremeCommandBars.CommandBarPopup
        Dim i As Integer
        Dim sMain As String
        Dim CommandBars As AxXtremeCommandBars.AxCommandBars
        Dim lNote As aInstructionNote

        CommandBars = MainCommandBars()
        ' This check runs before any bar is added, so a read-only pattern gets no popup and no new
        ' bar.
        If gActivePattern.Security.IsReadOnly = True Then Exit Sub
        ' The note is fetched once up front. CustomStitch and PatternObject add Display
        ' Instructions (ID 710) only when a note exists for this selector's ID.
        lNote = gActivePattern.GetInstructionNote(s.ID)
        lCBB = CommandBars.Add("Popup", XtremeCommandBars.XTPBarPosition.xtpBarPopup)
        Select Case s.theType
            Case aPatternSelector.SelectorType.Note
                ' Note selectors use NotePopup's own menu, so the bar added above is never filled
                ' or shown.
                NotePopup()
                Exit Sub
            Case aPatternSelector.SelectorType.Line
                With lCBB.Controls
                    lCommandBar = .Add(1, 124, CLang("&Erase Line"))
                    lCommandBar.IconId = 20
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 390, CLang("&Set to Current Color"))
                    lCommandBar.IconId = 1
                    lPUP = .Add(2, 389, CLang("&Line Style"))
                    lPUP.BeginGroup = True
                    lPUP.IconId = 1
                    With lPUP.CommandBar.Controls
                        ' One submenu item is added per entry in gLineStyle, with IDs counting up
                        ' from 380. For example, the style at index 2 gets ID 382.
                        For i = 0 To gLineStyle.Count - 1
                            lCommandBar = .Add(1, 380 + i, CType(gLineStyle.Item(i), aPCSLineStyle).Description)
                            lCommandBar.IconId = 1
                        Next i
                    End With
                End With
            Case aPatternSelector.SelectorType.CustomStitch
                ' An empty title falls back to "Stitch", so the item reads "Erase Stitch". A title
                ' of "Cross" gives "Erase Cross".
                If s.Title = "" Then
                    sMain = "Stitch"
                Else
                    sMain = s.Title
                End If
                With lCBB.Controls
                    lCommandBar = .Add(1, 702, CLang("&Erase ") & sMain)
                    lCommandBar.IconId = 20
                    If Not lNote Is Nothing Then
                        lCommandBar = .Add(1, 710, CLang("&Display Instructions"))
                        lCommandBar.IconId = 409
                    End If
                    ' BeginGroup applies to whichever control was added last. That is Display
                    ' Instructions when a note exists, and otherwise the Erase item.
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 1311, CLang("&Merge to Background"))
                    lCommandBar.IconId = 273
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 126, CLang("&Rotate Clockwise"))
                    lCommandBar.IconId = 229
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 127, CLang("&Rotate Counter-Clockwise"))
                    lCommandBar.IconId = 230
                    lCommandBar = .Add(1, 129, CLang("Flip &Horizontal"))
                    lCommandBar.IconId = 232
                    lCommandBar = .Add(1, 130, CLang("Flip &Vertical"))
                    lCommandBar.IconId = 233
                End With
            Case aPatternSelector.SelectorType.Text
                With lCBB.Controls
                    lCommandBar = .Add(1, 124, CLang("&Erase Text"))
                    lCommandBar.IconId = 20
                    lCommandBar = .Add(1, 1311, CLang("&Merge to Background"))
                    lCommandBar.IconId = 273
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 126, CLang("&Rotate Clockwise"))
                    lCommandBar.BeginGroup = True
                    lCommandBar.IconId = 229
                    lCommandBar = .Add(1, 127, CLang("&Rotate Counter-Clockwise"))
                    lCommandBar.IconId = 230
                    lCommandBar = .Add(1, 129, CLang("Flip &Horizontal"))
                    lCommandBar.IconId = 232
                    lCommandBar = .Add(1, 130, CLang("Flip &Vertical"))
                    lCommandBar.IconId = 233
                End With
            ' Cut, copy, erase, rotate, flip and merge reuse the IDs 121, 123, 124, 126, 127, 129,
            ' 130 and 1311 across selector types. The ID alone therefore does not say which type
            ' of selection the menu was opened on.
            Case aPatternSelector.SelectorType.PatternObject
                With lCBB.Controls
                    If Not lNote Is Nothing Then
                        lCommandBar = .Add(1, 710, CLang("&Display Instructions"))
                        lCommandBar.BeginGroup = True
                    End If
                    lCommandBar = .Add(1, 123, CLang("Cu&t"))
                    lCommandBar.IconId = 201
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 121, CLang("&Copy"))
                    lCommandBar.IconId = 202
                    lCommandBar = .Add(1, 124, CLang("&Erase"))
                    lCommandBar.IconId = 20
                    lCommandBar = .Add(1, 126, CLang("&Rotate Clockwise"))
                    lCommandBar.IconId = 229
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 127, CLang("&Rotate Counter-Clockwise"))
                    lCommandBar.IconId = 230
                    lCommandBar = .Add(1, 129, CLang("Flip &Horizontal"))
                    lCommandBar.IconId = 232
                    lCommandBar = .Add(1, 130, CLang("Flip &Vertical"))
                    lCommandBar.IconId = 233
                    lCommandBar = .Add(1, 1311, CLang("Merge with Background"))
                    lCommandBar.IconId = 273
                End With
            ' Menu for a copied background area. Its erase item is labelled "Erase Area" and uses
            ' icon 214 instead of 20. Make Pattern Object (ID 719) gets no icon in Standard mode.
            Case aPatternSelector.SelectorType.BackgroundCopy
                With lCBB.Controls
                    lCommandBar = .Add(1, 123, CLang("Cu&t"))
                    lCommandBar.IconId = 201
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 121, CLang("&Copy"))
                    lCommandBar.IconId = 202
                    lCommandBar = .Add(1, 124, CLang("&Erase Area"))
                    lCommandBar.IconId = 214
                    lCommandBar = .Add(1, 126, CLang("&Rotate Clockwise"))
                    lCommandBar.IconId = 229
                    lCommandBar.BeginGroup = True
                    lCommandBar = .Add(1, 127, CLang("&Rotate Counter-Clockwise"))
                    lCommandBar.IconId = 230
                    lCommandBar = .Add(1, 129, CLang("Flip &Horizontal"))
                    lCommandBar.IconId = 232
                    lCommandBar = .Add(1, 130, CLang("Flip &Vertical"))
                    lCommandBar.IconId = 233
                    lCommandBar = .Add(1, 719, CLang("Make Pattern Object"))
                    ' Both PRO blocks test the same condition, so in Standard mode neither extra
                    ' item appears. In PRO mode, the first block starts a group at Make Pattern
                    ' Object and adds Save as a Specialty Stitch. The second block starts a group
                    ' at that specialty item and then adds Save to Library.
                    If PCStitchMode() = PCStitchModeType.PRO Then
                        lCommandBar.BeginGroup = True 'PC_STITCH_PRO
                        lCommandBar.IconId = 1 'PC_STITCH_PRO
                        lCommandBar = .Add(1, 711, CLang("&Save as a Specialty Stitch")) 'PC_STITCH_PRO
                        lCommandBar.IconId = 407 'PC_STITCH_PRO
                    End If
                    If PCStitchMode() = PCStitchModeType.PRO Then
                        lCommandBar.BeginGroup = True 'PC_STITCH_PRO
                        lCommandBar = .Add(1, 717, CLang("&Save to Library")) 'PC_STITCH_PRO
                        lCommandBar.IconId = 406 'PC_STITCH_PRO
                    End If
                End With
        End Select
        ' Every type that reaches here gets a close item (ID 139) as its own final group. Its
        ' caption comes from the form-specific CLang lookup.
        lCommandBar = lCBB.Controls.Add(1, 139, CLang(PCSForms.PCS_FRM_MAINFORM, CL_Control_Type.MenuItem, "&Close Pop-up"))
        lCommandBar.BeginGroup = True
        lCommandBar.IconId = 1
        lCBB.ShowPopup()
    End Sub

    ''' <summary>
    ''' Shows the ruler menu with one check item per unit (IDs 450 to 452), followed by Hide Rulers
    ''' and Close.
    ''' </summary>
    Public Sub RulerPopup(ByVal lCurrent As aRuler.UnitsOfMeasure)
        Dim lCBB As XtremeCommandBars.CommandBar
        Dim lCommandBar As XtremeCommandBars.CommandBarControl
        Dim CommandBars As AxXtremeCommandBars.AxCommandBars

        CommandBars = MainCommandBars()
        lCBB = CommandBars.Add("Popup", XtremeCommandBars.XTPBarPosition.xtpBarPopup)
        With lCBB.Controls
            lCommandBar = .Add(1, 450, CLang("&Inches"))
            lCommandBar.IconId = 1
            ' The item whose unit equals lCurrent is checked and the others are cleared. If
            ' lCurrent matches none of the three units, no item is checked.
            If lCurrent = aRuler.UnitsOfMeasure.Inches Then
                lCommandBar.Checked = True
            Else
                lCommandBar.Checked = False
            End If
            lCommandBar = .Add(1, 451, CLang("&Centimeters"))
            lCommandBar.IconId = 1
            If lCurrent = aRuler.UnitsOfMeasure.Centimeters Then
                lCommandBar.Checked = True
            Else
                lCommandBar.Checked = False
            End If
            lCommandBar = .Add(1, 452, CLang("&Stitches"))
            lCommandBar.IconId = 1
            If lCurrent = aRuler.UnitsOfMeasure.Stitches Then
                lCommandBar.Checked = True
            Else
                lCommandBar.Checked = False
            End If
            lCommandBar = .Add(1, 453, CLang("&Hide Rulers"))
            lCommandBar.IconId = 1
            lCommandBar.BeginGroup = True
            lCommandBar = .Add(1, 20, CLang("&Close Popup"))
            lCommandBar.IconId = 1
            lCommandBar.BeginGroup = True
        End With
        lCBB.ShowPopup()
    End Sub

    ''' <summary>
    ''' Docks BarToDock against the right edge of BarOnLeft, on the same side of the window that
    ''' BarOnLeft is docked to.
    ''' </summary>
    Private Sub DockRightOf(ByVal BarToDock As XtremeCommandBars.CommandBar, ByVal BarOnLeft As XtremeCommandBars.CommandBar)
        Dim dummy As Integer
        Dim lRTop As Integer
        Dim lRBottom As Integer
        Dim lRight As Integer
        Dim lSVB As XtremeCommandBars.CommandBarControl
        Dim CommandBars As AxXtremeCommandBars.AxCommandBars

        CommandBars = MainCommandBars()
        ' The layout is recalculated first so that the rectangle read below reflects where
        ' BarOnLeft currently sits. The first output of GetWindowRect goes into dummy and is
        ' ignored.
        CommandBars.RecalcLayout()
        lSVB = CommandBars.FindControl(1, XTB.VIEW_SDA_SOLIDBLOCKS, False, True)
        BarOnLeft.GetWindowRect(dummy, lRTop, lRight, lRBottom)
        BarOnLeft.GetWindowRect(dummy, lRTop, lRight, lRBottom)
        ' The drop point is the left bar's right coordinate at its vertical middle, on the
        ' same dock side. With right 301, top 10 and bottom 35, the point is (301, 22), because
        ' CInt rounds .5 to the even number.
        CommandBars.DockToolBar(BarToDock, lRight, CInt((lRBottom + lRTop) / 2), BarOnLeft.Position)
    End Sub

    ''' <summary>
    ''' Rebuilds the four recent-file menu items (IDs 90 to 93) from the five stored paths. A path
    ''' is kept only if it is non-empty, exists on disk and is not already kept, compared
    ''' case-insensitively. Kept paths are packed into the lowest slots and written back to the
    ''' options in that order, so gaps and stale entries drop out.
    ''' </summary>
    Sub SetupMRUFiles()
        Dim i As Integer
        Dim j As Integer
        Dim found As Boolean
        Dim fn(5) As String
        Dim prev(5) As String
        Dim count As Integer
        Dim temp As String
        Dim s As String

        ' Any error jumps to MRU_New, which hides all four items and empties all five stored
        ' paths.
        On Error GoTo MRU_New
        For i = 0 To 4
            fn(i) = ""
            prev(i) = ""
        Next i
        temp = GetOption(PCSOption.MRUFile1).theString
        ' Paths stored as Nothing are skipped, so fn keeps the empty string set above. prev also
        ' starts as empty strings, so the ToLower comparison below never meets Nothing.
        If temp Is Nothing = False Then fn(0) = temp
        temp = GetOption(PCSOption.MRUFile2).theString
        If temp Is Nothing = False Then fn(1) = temp
        temp = GetOption(PCSOption.MRUFile3).theString
        If temp Is Nothing = False Then fn(2) = temp
        temp = GetOption(PCSOption.MRUFile4).theString
        If temp Is Nothing = False Then fn(3) = temp
        temp = GetOption(PCSOption.MRUFile5).theString
        If temp Is Nothing = False Then fn(4) = temp
        count = 0
        For i = 0 To 4
            s = ""
            temp = ""
            If fn(i) Is Nothing = False Then temp = fn(i)
            temp = fn(i)
            If temp <> "" Then
                If IO.File.Exists(temp) = True Then
                    found = False
                    ' All five prev entries are compared, including unused empty ones. These never
                    ' match because temp is non-empty. "C:\A.pcs" and "c:\a.PCS" count as the same
                    ' file.
                    For j = 0 To 4
                        If temp.ToLower = prev(j).ToLower Then
                            found = True
                        End If
                    Next j
                    If found = False Then
                        prev(count) = temp
                        count += 1
                        ' The caption shows the slot number as the access key and only the file
                        ' name, for example "&2 Rose.pcs".
                        s = "&" & count.ToString & " " & IO.Path.GetFileName(temp)
                        ' Only counts 1 to 4 have a case. A fifth kept path still raises count but
                        ' gets no menu item and is not written back.
                        Select Case count
                            Case 1
                                SetTBItemCapVis(90, s, True)
                                SetOption(PCSOption.MRUFile1, temp)
                            Case 2
                                SetTBItemCapVis(91, s, True)
                                SetOption(PCSOption.MRUFile2, temp)
                            Case 3
                                SetTBItemCapVis(92, s, True)
                                SetOption(PCSOption.MRUFile3, temp)
                            Case 4
                                SetTBItemCapVis(93, s, True)
                                SetOption(PCSOption.MRUFile4, temp)
                        End Select
                    End If
                End If
            End If
        Next i
        ' count now names the first unused slot, and each pass clears that slot. For example, with
        ' two kept files count becomes 3: items 92 and 93 are hidden and MRUFile3, MRUFile4 and
        ' MRUFile5 are emptied. With no kept files, all five are cleared. Slot 5 has no menu item,
        ' so only its option is cleared.
        count += 1
        For j = count To 5
            Select Case count
                Case 1
                    SetTBItemVisible(90, False)
                    SetOption(PCSOption.MRUFile1, "")
                Case 2
                    SetTBItemVisible(91, False)
                    SetOption(PCSOption.MRUFile2, "")
                Case 3
                    SetTBItemVisible(92, False)
                    SetOption(PCSOption.MRUFile3, "")
                Case 4
                    SetTBItemVisible(93, False)
                    SetOption(PCSOption.MRUFile4, "")
                Case 5
                    SetOption(PCSOption.MRUFile5, "")
            End Select
            count += 1
        Next j
        Exit Sub
MRU_New:
        ' Resume Next lets each reset run even if an earlier one fails.
        On Error Resume Next
        SetTBItemCapVis(90, "", False)
        SetOption(PCSOption.MRUFile1, "")
        SetTBItemCapVis(91, "", False)
        SetOption(PCSOption.MRUFile2, "")
        SetTBItemCapVis(92, "", False)
        SetOption(PCSOption.MRUFile3, "")
        SetTBItemCapVis(93, "", False)
        SetOption(PCSOption.MRUFile4, "")
        SetOption(PCSOption.MRUFile5, "")
    End Sub

    ''' <summary>
    ''' Saves the command-bar layout to the user data file for the current mode. The recent-file
    ''' items are given placeholder captions and made visible, and item 94 is hidden, so the saved
    ''' layout holds no real file names.
    ''' </summary>
    Public Sub SaveCommandBarState()
        Dim fnum As Integer
        Dim fBase As String
        Dim s As String
        Dim CommandBars As AxXtremeCommandBars.AxCommandBars

        CommandBars = MainCommandBars()
        SetTBItemCapVis(90, "MRU 1", True)
        SetTBItemCapVis(91, "MRU 2", True)
        SetTBItemCapVis(92, "MRU 3", True)
        SetTBItemCapVis(93, "MRU 4", True)
        SetTBItemVisible(94, False)
        s = CommandBars.SaveStateToString(True, False, True)
        fBase = ""
        ' Standard and PRO modes each have their own file. For any other mode fBase stays empty.
        Select Case PCStitchMode()
            Case PCStitchModeType.Standard
                fBase = PCSRegistry.GetUserDataPath & CBAR_S_FILE
            Case PCStitchModeType.PRO
                fBase = PCSRegistry.GetUserDataPath & CBAR_P_FILE 'PC_STITCH_PRO
        End Select
        ' The old file is deleted first because opening in Binary mode writes over existing bytes
        ' without truncating. Without the delete, a shorter layout would leave stale bytes from
        ' the previous save at the end of the file.
        If FileExists(fBase) = True Then Kill(fBase)
        fnum = FreeFile()
        FileOpen(fnum, fBase, OpenMode.Binary)
        ' GetCommandBarState reads this back with ReadStringBytes, so the two must stay in step.
        WriteStringBytes(fnum, s)
        FileClose(fnum)
    End Sub

    ''' <summary>
    ''' Returns the saved layout string for the current mode. It returns an empty string when that
    ''' mode's file does not exist, for example before the first save.
    ''' </summary>
    Public Function GetCommandBarState() As String
        Dim fnum As Integer
        Dim fBase As String
        Dim s As String

        fBase = ""
        Select Case PCStitchMode()
            Case PCStitchModeType.Standard
                fBase = PCSRegistry.GetUserDataPath & CBAR_S_FILE
            Case PCStitchModeType.PRO
                fBase = PCSRegistry.GetUserDataPath & CBAR_P_FILE 'PC_STITCH_PRO
        End Select
        If FileExists(fBase) = False Then Return ""
        fnum = FreeFile()
        FileOpen(fnum, fBase, OpenMode.Binary)
        s = ReadStringBytes(fnum)
        FileClose(fnum)
        Return s
    End Function

End Module
