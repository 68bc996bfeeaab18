Imports XtremeCommandBars
Imports XtremeTaskPanel
Imports PCStitch_Pro_3.userSettings
Imports System.Reflection

Partial Module ToolBars

#Region "Customize Toolbar"

    ''' <summary>
    ''' Fills the list only when it holds no controls at all. A list with even one entry is left
    ''' untouched, so calling this again never adds duplicates, and it never merges in buttons added
    ''' in later builds.
    ''' </summary>
    Public Sub CustomizeToolbar(ByRef theControls As CommandBarControls)

        ' The edition checks below run only at this first fill. A list filled in one mode keeps
        ' that mode's buttons after the mode changes, because it is no longer empty.
        If theControls.Count = 0 Then

            'FILE
            Dim theGroup As String = "File"
            ' Across this whole list no first numeric value repeats, while second values do (203
            ' and 223 are each used twice). Check the first column before adding a new entry.
            AddButton(theControls, 100, 100, "&New", "", "Create a new pattern", theGroup, False, )
            ' In other editions these calls run 110 times, and the professional edition adds its
            ' five Pro-only entries for 115. Only File entries other than Select Underlay Image
            ' pass text in the sixth argument, and every call passes "" as the fifth.
            AddButton(theControls, 101, 101, "&Open", "", "Open an existing pattern", theGroup, False, )
            AddButton(theControls, 103, 102, "&Save", "", "Save the current pattern", theGroup, False, )
            AddButton(theControls, 104, 103, "&Save As", "", "Save the current pattern", theGroup, False, )
            ' The calls run in the order written, not by first value: Print's 113 comes between
            ' Save As's 104 and Import's 110.
            AddButton(theControls, 113, 104, "&Print", "", "Print the current pattern", theGroup, False, )
            AddButton(theControls, 110, 218, "&Import", "", "Convert an image into a pattern", theGroup, False, )
            AddButton(theControls, 98, 220, "&Export to Graphic", "", "Export the current pattern to a graphic image", theGroup, False, )
            ' Only the professional edition gets this export button; other editions skip it and no
            ' placeholder is added.
            If Security.PCStitchMode = Security.PCStitchModeType.PRO Then
                AddButton(theControls, 99, 221, "&Export to PCStitch 7", "", "Exports the current pattern to PCStitch 7 pattern", theGroup, False, )
            End If
            AddButton(theControls, 2486, 223, "&Select Underlay Image", "", "", theGroup, False, )

            'EDIT
            theGroup = "Edit"
            AddButton(theControls, 120, 204, "&Undo", "", "", theGroup, False, )
            ' Cut (123, 201) and Copy (121, 202), like Rotate and Flip below (126/229, 127/230,
            ' 129/232, 130/233), use the same numbers that SelectorPopup passes as command id and
            ' IconId for its Cut, Copy, Rotate and Flip items. Changing one side alone makes the
            ' two differ.
            AddButton(theControls, 123, 201, "&Cut", "", "", theGroup, False, )
            AddButton(theControls, 121, 202, "&Copy", "", "", theGroup, False, )
            AddButton(theControls, 122, 203, "&Paste", "", "", theGroup, False, )
            AddButton(theControls, 137, 227, "&Select All", "", "", theGroup, False, )
            AddButton(theControls, 126, 229, "Rotate Clockwise", "", "", theGroup, False, )
            AddButton(theControls, 127, 230, "Rotate Counter Clockwise", "", "", theGroup, False, )
            AddButton(theControls, 129, 232, "Flip Horizontal", "", "", theGroup, False, )
            AddButton(theControls, 130, 233, "Flip Vertical", "", "", theGroup, False, )
            AddButton(theControls, 135, 234, "&Crop to Edit Box", "", "", theGroup, False, )
            AddButton(theControls, 134, 235, "&Copy To...", "", "", theGroup, False, )
            ' Reuses the second value 203 from Paste.
            AddButton(theControls, 136, 203, "&Paste From...", "", "", theGroup, False, )

            'VIEW
            theGroup = "View"
            ' Second values in View come from the 600s for window commands, from 651 to 655 for
            ' the five stitch display modes and from the 400s for panels. No second value repeats
            ' within this group.
            AddButton(theControls, 140, 601, "&View Pattern...", "", "", theGroup, False, )
            AddButton(theControls, 151, 604, "Zoom to &Fit", "", "", theGroup, False, )
            AddButton(theControls, 152, 602, "Zoom &In", "", "", theGroup, False, )
            AddButton(theControls, 153, 603, "Zoom &Out", "", "", theGroup, False, )
            AddButton(theControls, 156, 611, "Zoom to &Area", "", "", theGroup, False, )
            AddButton(theControls, 155, 612, "Zoom to &Previous", "", "", theGroup, False, )
            AddButton(theControls, 141, 605, "&Refresh", "", "", theGroup, False, )
            ' The first value comes from XTB.VIEW_SDA_SOLIDBLOCKS, the same constant DockRightOf
            ' passes to CommandBars.FindControl. Changing that constant moves both together,
            ' unlike the literal numbers beside it.
            AddButton(theControls, XTB.VIEW_SDA_SOLIDBLOCKS, 651, "View Stitches as Solid &Blocks", "", "", theGroup, False, )
            AddButton(theControls, 2001, 652, "View Stitches as &Symbols", "", "", theGroup, False, )
            AddButton(theControls, 2004, 653, "View Stitches as &Stitches", "", "", theGroup, False, )
            AddButton(theControls, 2005, 654, "View Stitches as &Blocks and Symbols", "", "", theGroup, False, )
            AddButton(theControls, 2003, 655, "View Stitches as &Virtual Stitches", "", "", theGroup, False, )
            AddButton(theControls, 143, 606, "&Status Bar", "", "", theGroup, False, )
            AddButton(theControls, 142, 607, "&Rulers", "", "", theGroup, False, )
            AddButton(theControls, 145, 608, "&Grid Lines", "", "", theGroup, False, )
            ' Note icons are shown only in the professional edition, like the Pattern Notes panel
            ' below.
            If Security.PCStitchMode = Security.PCStitchModeType.PRO Then AddButton(theControls, 146, 609, "&Note Icons", "", "", theGroup, False, )
            AddButton(theControls, 4700, 613, "&Skins...", "", "", theGroup, False, )

            ' The panel toggles are still filed under the View group.
            AddButton(theControls, 182, 401, "View Palette Panel", "", "", theGroup, False, )
            AddButton(theControls, 183, 403, "View Available Colors Panel", "", "", theGroup, False, )
            AddButton(theControls, 184, 404, "View Palette Entry Properties", "", "", theGroup, False, )
            AddButton(theControls, 186, 405, "View Borders", "", "", theGroup, False, )
            ' Library's 406, Specialty Stitches' 407 on the next line and View Instructions' 409
            ' are the IconId values SelectorPopup gives Save to Library, Save as a Specialty
            ' Stitch and Display Instructions.
            AddButton(theControls, 185, 406, "View Library", "", "", theGroup, False, )
            AddButton(theControls, 187, 407, "View Specialty Stitches", "", "", theGroup, False, )
            ' Pattern Notes is limited to the professional edition, matching Note Icons above.
            If Security.PCStitchMode = Security.PCStitchModeType.PRO Then AddButton(theControls, 188, 408, "View Pattern Notes", "", "", theGroup, False, )
            AddButton(theControls, 189, 409, "View Instructions", "", "", theGroup, False, )

            ' theGroup is still "View", so Pattern Browser is filed there. A call written with or
            ' without the trailing comma passes the same arguments: the last optional one, which
            ' LibraryPanelPopup fills with an XTPButtonStyle, is left out either way, as in the
            ' auto backstitch and Nudge Underlay Left calls.
            AddButton(theControls, 193, 411, "Pattern Browser", "", "", theGroup, False)


            'TOOLS
            theGroup = "Tools"
            AddButton(theControls, 211, 208, "&Paint", "", "", theGroup, False, )
            AddButton(theControls, 210, 209, "&Color Picker", "", "", theGroup, False, )

            ' Both auto backstitch commands are professional-edition only. In other editions the
            ' Tools group goes straight from Color Picker to Text.
            If Security.PCStitchMode = Security.PCStitchModeType.PRO Then
                AddButton(theControls, 2121, 270, "&Auto Backstitch Multi Color", "", "", theGroup, False)
                AddButton(theControls, 2122, 271, "&Auto Backstitch Single Color", "", "", theGroup, False)
            End If

            AddButton(theControls, 213, 213, "&Text", "", "", theGroup, False, )
            ' Erase Mode pairs 218 with 214. SelectorPopup's Erase Area item also uses IconId 214,
            ' but under command id 124, which this list does not add.
            AddButton(theControls, 218, 214, "&Erase Mode", "", "", theGroup, False, )
            AddButton(theControls, 221, 211, "Horizontal Mirror Mode", "", "", theGroup, False, )
            AddButton(theControls, 222, 212, "Vertical Mirror Mode", "", "", theGroup, False, )

            AddButton(theControls, 227, 238, "Horizontal Center", "", "", theGroup, False, )
            AddButton(theControls, 226, 239, "Vertical Center", "", "", theGroup, False, )
            AddButton(theControls, 228, 240, "Center", "", "", theGroup, False, )

            ' Second values 242 to 245 follow call order, while first values do not: Columns use
            ' 233 and 234, Rows use 231 and 232.
            AddButton(theControls, 233, 242, "Add Columns", "", "", theGroup, False, )
            AddButton(theControls, 231, 243, "Add Rows", "", "", theGroup, False, )
            AddButton(theControls, 234, 244, "Remove Columns", "", "", theGroup, False, )
            AddButton(theControls, 232, 245, "Remove Rows", "", "", theGroup, False, )

            AddButton(theControls, 80, 105, "Pattern &Properties...", "", "", theGroup, False, )
            AddButton(theControls, 214, 150, "&Options...", "", "", theGroup, False, )

            'Palette tools
            theGroup = "Palette Tools"
            ' The True and False arguments differ within this group; copy the pattern of a
            ' neighbouring entry when adding one.
            AddButton(theControls, 4119, 266, "Change Font for all Symbols", "", "", theGroup, True, )
            ' Palette Tools and Underlay are the only groups here with any True in the eighth
            ' argument. Every call in the other groups passes False.
            AddButton(theControls, 4124, 248, "Clear Unused Entries", "", "", theGroup, False, )
            AddButton(theControls, 4126, 249, "Reduce Entries", "", "", theGroup, False, )
            AddButton(theControls, 4125, 247, "Convert Floss Types", "", "", theGroup, False, )
            AddButton(theControls, 4130, 250, "Floss Usage", "", "", theGroup, True, )
            AddButton(theControls, 4165, 269, "Edit User Defined Sort", "", "", theGroup, False, )
            AddButton(theControls, 4172, 251, "Load Palette", "", "", theGroup, False, )
            AddButton(theControls, 4171, 252, "Save Palette", "", "", theGroup, False, )

            'WINDOWS
            theGroup = "Windows"
            ' Tile Vertically (332) is called before Tile Horizontally (331), while second values
            ' 191 to 194 follow call order.
            AddButton(theControls, 330, 191, "&Cascade", "", "", theGroup, False, )
            AddButton(theControls, 332, 192, "&Tile Vertically", "", "", theGroup, False, )
            AddButton(theControls, 331, 193, "&Tile Horizontally", "", "", theGroup, False, )
            AddButton(theControls, 333, 194, "&Arrange Icons", "", "", theGroup, False, )

            'Underlay
            theGroup = "Underlay"
            ' View, Nudge Left, Reset Nudge and Clear pass True, while the other nudge buttons
            ' pass False.
            AddButton(theControls, 2484, 259, "View Underlay Image", "", "", theGroup, True, )
            AddButton(theControls, 2481, 255, "Nudge Underlay Left", "", "", theGroup, True)
            ' Second values 255 to 258 follow call order for the four nudges, so Left is 2481 and
            ' Right is 2480, not the reverse.
            AddButton(theControls, 2480, 256, "Nudge Underlay Right", "", "", theGroup, False, )
            AddButton(theControls, 2482, 257, "Nudge Underlay Up", "", "", theGroup, False, )
            AddButton(theControls, 2483, 258, "Nudge Underlay Down", "", "", theGroup, False, )
            AddButton(theControls, 2489, 260, "Reset Nudge", "", "", theGroup, True, )
            AddButton(theControls, 2485, 225, "Clear Underlay Image", "", "", theGroup, True, )
            ' Reuses the second value 223 from Select Underlay Image in the File group.
            AddButton(theControls, 2487, 223, "Underlay Image...", "", "", theGroup, False, )

            'Help & Web
            theGroup = ("Help & Web")
            ' The parentheses around "Help & Web" above leave the string unchanged. Second values
            ' run 171 to 178 in call order, skipping 175, and About takes 182.
            AddButton(theControls, 310, 171, "Help Contents...", "", "", theGroup, False, )
            AddButton(theControls, 312, 172, "Help Index...", "", "", theGroup, False, )
            AddButton(theControls, 316, 173, "Tutorials...", "", "", theGroup, False, )
            AddButton(theControls, 313, 174, "Tip of the Day...", "", "", theGroup, False, )
            AddButton(theControls, 321, 176, "PCStitch Home Page", "", "", theGroup, False, )
            AddButton(theControls, 322, 177, "Technical Support", "", "", theGroup, False, )
            AddButton(theControls, 324, 178, "PCStitch User Message Board", "", "", theGroup, False, )
            AddButton(theControls, 315, 182, "&About PCStitch...", "", "", theGroup, False, )

            theGroup = ("Stitch Types")
            ' Only this group's captions pass through Language.CLang. Captions in every other
            ' group are passed exactly as written, including their & markers.
            AddButton(theControls, 600, 323, Language.CLang("Selection Tool"), "", "", theGroup, False, )
            ' CLang runs only during the first fill, so these captions are in the language active
            ' then. Because the list is no longer empty afterwards, this Sub does not apply a
            ' later language change.
            AddButton(theControls, 601, 301, Language.CLang("Full Stitch"), "", "", theGroup, False, )
            ' Each family begins with its Smart entry (606, 611, 616), followed by its four corner
            ' entries, whose first values do not follow caption order: Lower Left 3/4 is 602,
            ' Upper Left 3/4 is 605 and Upper Right 3/4 is 604. Match each caption to its number,
            ' not to its position.
            AddButton(theControls, 606, 302, Language.CLang("Smart Three Quarter"), "", "", theGroup, False, )
            AddButton(theControls, 602, 303, Language.CLang("Lower Left 3/4"), "", "", theGroup, False, )
            AddButton(theControls, 603, 304, Language.CLang("Lower Right 3/4"), "", "", theGroup, False, )
            AddButton(theControls, 605, 305, Language.CLang("Upper Left 3/4"), "", "", theGroup, False, )
            AddButton(theControls, 604, 306, Language.CLang("Upper Right 3/4"), "", "", theGroup, False, )
            AddButton(theControls, 611, 307, Language.CLang("Smart Quarter"), "", "", theGroup, False, )
            AddButton(theControls, 609, 308, Language.CLang("Lower Left 1/4"), "", "", theGroup, False, )
            AddButton(theControls, 610, 309, Language.CLang("Lower Right 1/4"), "", "", theGroup, False, )
            AddButton(theControls, 607, 310, Language.CLang("Upper Left 1/4"), "", "", theGroup, False, )
            AddButton(theControls, 608, 311, Language.CLang("Upper Right 1/4"), "", "", theGroup, False, )
            AddButton(theControls, 616, 312, Language.CLang("Smart Petite"), "", "", theGroup, False, )
            AddButton(theControls, 614, 313, Language.CLang("Lower Left Petite"), "", "", theGroup, False, )
            AddButton(theControls, 615, 314, Language.CLang("Lower Right Petite"), "", "", theGroup, False, )
            AddButton(theControls, 612, 315, Language.CLang("Upper Left Petite"), "", "", theGroup, False, )
            AddButton(theControls, 613, 316, Language.CLang("Upper Right Petite"), "", "", theGroup, False, )
            AddButton(theControls, 617, 317, Language.CLang("Upper Left Half"), "", "", theGroup, False, )
            AddButton(theControls, 618, 318, Language.CLang("Lower Left Half"), "", "", theGroup, False, )
            AddButton(theControls, 619, 319, Language.CLang("French Knot"), "", "", theGroup, False, )
            AddButton(theControls, 620, 320, Language.CLang("Bead"), "", "", theGroup, False, )
            ' French Knot (619, 319) and Bead (620, 320) are followed by Back Stitch (622, 321)
            ' and then Specialty Stitch (621, 322). Second values follow call order, but the last
            ' two first values do not.
            AddButton(theControls, 622, 321, Language.CLang("Back Stitch"), "", "", theGroup, False, )
            AddButton(theControls, 621, 322, Language.CLang("Specialty Stitch"), "", "", theGroup, False, )
        End If
    End Sub
#End Region

End Module
