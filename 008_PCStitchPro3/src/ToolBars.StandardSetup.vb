' Builds the application's whole command-bar layout on the Codejock command bars host: the main
' menu's popups, then the Standard, Pattern Tools, Stitch Selection, Text, Browser, Notes Format
' and Underlay toolbars, then keyboard accelerators and display options. Every item goes through
' AddButton or AddControl with a numeric command id. The same id is reused wherever one command
' appears in several places, such as a menu, a toolbar and a key binding, so they all raise the
' same command. Four toolbars have their position in the host's collection saved in module-level
' indexes so they can be hidden now and found again later. When no reset is forced, a saved layout
' string may be loaded over the freshly built defaults, guarded by a stored layout version number.
Imports AxXtremeCommandBars
Imports XtremeCommandBars

Partial Module ToolBars

    '-------------------------------------------------------------------------
    'Code related to setting up the standard toolbars for PCStitch Pro
    '-------------------------------------------------------------------------

    Public Sub SetupStandardToolbars(ByVal blnForceReset As Boolean)

        ' Each toolbar gets its own variable because later steps need more than one bar at once,
        ' such as DockRightOf taking a bar and its anchor bar.
        Dim tbCommandBar As CommandBar
        Dim tbPatternTools As CommandBar
        Dim tbStitchSelection As CommandBar

        Dim ctlCommandBarControl As CommandBarControl
        Dim ctlColorSelector As CommandBarControlColorSelector
        Dim cboCommandBarControl As CommandBarComboBox

        Dim cpbHighlightColor As CommandBarPopupColor

        Dim pbtnFile As CommandBarPopup
        Dim pbtnEdit As CommandBarPopup
        Dim pbtnUndoLog As CommandBarPopup
        Dim pbtnHelp As CommandBarPopup

        Dim cbrHighlightPopup As CommandBar

        Dim psubSubMenu As CommandBarPopup
        Dim psubRotate As CommandBarPopup
        Dim psubFlip As CommandBarPopup

        Dim ctlControls As CommandBarControls
        Dim ctlSubControls As CommandBarControls

        Dim imgIcons As AxImageManager
        Dim theOptions As AxCommandBars
        Dim insCollection As System.Drawing.Text.InstalledFontCollection
        Dim cffTypeFaces() As System.Drawing.FontFamily
        Dim cffFontFamily As System.Drawing.FontFamily

        Dim pbtnDebug As CommandBarPopup

        Dim strMenuName As String

        Dim tbNoteToolBar As CommandBar
        Dim tbUnderlay As CommandBar
        Dim tbText As CommandBar
        Dim tbBrowser As CommandBar

        ' The host and the image manager are both fetched before anything is built; only the host
        ' is checked for Nothing below.
        theOptions = PCStitchExecute.MainCommandBars()

        imgIcons = PCStitchExecute.MainImages()

        ' Returning early leaves every menu and toolbar unbuilt, so the caller has to call this
        ' again once the host exists.
        If theOptions Is Nothing Then
            'Its too early to setup, so don't.
            Exit Sub
        End If

        ' A forced reset clears every bar and creates a fresh menu bar. Without it, the popups
        ' below are appended to whatever ActiveMenuBar the host already holds.
        If blnForceReset Then
            theOptions.DeleteAll()
            theOptions.AddMenuBar("Main Menu Bar")
        End If

        ' The ProductVersion value is replaced by "File" before any AddButton call reads
        ' strMenuName.
        strMenuName = theOptions.ProductVersion

        '---------------------------------------------------------------------------------
        '-- File Menu
        '---------------------------------------------------------------------------------
        pbtnFile = CType(theOptions.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, Language.CLang("&File"), System.Reflection.Missing.Value, System.Reflection.Missing.Value), CommandBarPopup)

        '-- Get a reference to the popup commandbar and fill in all the controls
        ctlControls = pbtnFile.CommandBar.Controls
        ' strMenuName is passed to every AddButton and AddControl call and is only changed at each
        ' menu header. Each menu's items are therefore tagged with that menu's name until the next
        ' header sets a new one.
        strMenuName = "File"

        ' Arguments as used here: target collection, command id, icon id, caption, a second text,
        ' description, menu name, a Boolean flag and button style. Id 100 is reused on the
        ' Standard toolbar and by the Ctrl+N binding, so all three trigger one command.
        AddButton(ctlControls, 100, 100, "&New", "", "Create a new pattern", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 101, 101, "&Open...", "", "Open an existing pattern", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ' This entry leaves the first caption argument empty and puts its text in the next
        ' argument instead. Id 193 also appears as Pattern Browser in the View > Panels submenu.
        AddButton(ctlControls, 193, 411, "", "&Browse...", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 103, 102, "&Save...", "", "Saves current pattern", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 104, 103, "Save &As...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 110, 218, "&Import...", "", "Create a pattern from a graphic image", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 98, 220, "Export...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2487, 223, "Underlay...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 113, 104, "&Print/Preview", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        ' The returned control is kept but not used afterward. Item 94 is then hidden by id and
        ' only made visible again near the end, when DemoMode reports True.
        ctlCommandBarControl = AddButton(ctlControls, 94, 226, "&Register && Unlock...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        SetTBItemVisible(94, False)
        AddButton(ctlControls, 119, 1, "&E&xit", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        ' Ids 90 to 93 hold placeholder captions, and SetupMRUFiles runs only after the whole
        ' layout, including any loaded state, is in place. These are the most-recently-used slots;
        ' all four pass icon 1.
        AddButton(ctlControls, 90, 1, "MRU 1", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 91, 1, "MRU 2", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 92, 1, "MRU 3", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 93, 1, "MRU 4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        '---------------------------------------------------------------------------------
        '-- Edit Menu
        '---------------------------------------------------------------------------------
        pbtnEdit = CType(theOptions.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 118, Language.CLang("&Edit"), System.Reflection.Missing.Value, System.Reflection.Missing.Value), CommandBarPopup)

        '-- Get a reference to the popup commandbar and fill in all the controls
        ctlControls = pbtnEdit.CommandBar.Controls
        strMenuName = "Edit"

        ' Undo id 120 is shared with the Standard toolbar and with Ctrl+Z.
        AddButton(ctlControls, 120, 204, "&Undo", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 123, 201, "&Cut", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 121, 202, "&Copy", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 122, 203, "&Paste", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 137, 227, "&Select All", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        ' AddSubMenu returns a popup, and its CommandBar.Controls becomes the target for the
        ' nested items. The outer ctlControls still points at the Edit menu, so items added after
        ' the submenu go back onto Edit.
        psubRotate = AddSubMenu(ctlControls, 125, 228, "&Rotate", "", "", "", True)
        ctlSubControls = psubRotate.CommandBar.Controls
        AddButton(ctlSubControls, 126, 229, "Rotate Clockwise", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubRotate.CommandBar.Controls
        AddButton(ctlSubControls, 127, 230, "Rotate Counter Clockwise", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' Reading psubFlip.CommandBar.Controls again before each AddButton returns that same
        ' submenu collection each time, so the repeated assignment has no effect on where items
        ' land.
        psubFlip = AddSubMenu(ctlControls, 128, 231, "&Flip", "", "", "", False)
        ctlSubControls = psubFlip.CommandBar.Controls
        AddButton(ctlSubControls, 129, 232, "Flip Horizontal", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubFlip.CommandBar.Controls
        AddButton(ctlSubControls, 130, 233, "Flip Vertical", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        AddButton(ctlControls, 135, 234, "&Crop to Edit Box", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 134, 235, "&Copy To...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 136, 203, "&Paste From...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        '---------------------------------------------------------------------------------
        '-- View Menu
        '---------------------------------------------------------------------------------

        pbtnUndoLog = CType(theOptions.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, Language.CLang(PCSForms.PCS_FRM_MAINFORM, CL_Control_Type.MenuItem, "&View"), System.Reflection.Missing.Value, System.Reflection.Missing.Value), CommandBarPopup)

        '-- Get a reference to the popup commandbar and fill in all the controls
        ctlControls = pbtnUndoLog.CommandBar.Controls
        strMenuName = "View"

        AddButton(ctlControls, 140, 601, "&View Pattern...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        AddButton(ctlControls, 141, 605, "&Refresh", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 151, 604, "Zoom to &Fit", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 152, 602, "Zoom &In", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 153, 603, "Zoom &Out", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 156, 611, "Zoom to &Area", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 155, 612, "Zoom to &Previous", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' Ids 2000 to 2005 and XTB.VIEW_SDA_SOLIDBLOCKS are repeated with the same icons on the
        ' Standard toolbar. Each display mode therefore has a menu entry and a toolbar button
        ' bound to one id.
        psubSubMenu = AddSubMenu(ctlControls, 2000, 650, "&Stitches Display As", "", "", "", True)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, XTB.VIEW_SDA_SOLIDBLOCKS, 651, "Solid &Blocks", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 2001, 652, "&Symbols", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 2005, 654, "&Blocks and Symbols", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 2004, 653, "&Stitches", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 2003, 655, "&Virtual Stitches", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        AddButton(ctlControls, 142, 607, "&Rulers", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 145, 608, "&Grid Lines", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 143, 606, "&Status Bar", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        AddButton(ctlControls, 4700, 613, "&Skins...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' Each Panels entry's id also appears elsewhere: 186 as View Borders in Tools and on
        ' Pattern Tools, 183 on the Standard toolbar, and 189 on Pattern Tools.
        psubSubMenu = AddSubMenu(ctlControls, 180, 400, "&Panels", "", "", "", True)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 182, 401, "Palette", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 181, 402, "Symbols", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 183, 403, "Available Colors", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 184, 404, "Palette Entry Properties", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 186, 405, "Borders", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 185, 406, "Library", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 187, 407, "Specialty Stitches", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 189, 409, "Instructions", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 193, 411, "Pattern Browser", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' The Debug Panel entry exists only when AppDebug returns True at build time. Turning
        ' debug on later does not add it until this routine runs again.
        If PCStitchDEBUG.AppDebug() = True Then
            ctlSubControls = psubSubMenu.CommandBar.Controls
            AddButton(ctlSubControls, 190, 10, "Debug Panel", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        End If

        ' Both reset commands use icon 1, the same icon id given to Exit and the MRU slots.
        AddButton(ctlControls, 199, 1, "&Reset Panel Positions", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 167, 1, "Reset &Toolbar to Defaults", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        '---------------------------------------------------------------------------------
        '-- Tools Menu
        '---------------------------------------------------------------------------------

        pbtnUndoLog = CType(theOptions.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, Language.CLang("&Tools"), System.Reflection.Missing.Value, System.Reflection.Missing.Value), CommandBarPopup)

        '-- Get a reference to the popup commandbar and fill in all the controls
        ctlControls = pbtnUndoLog.CommandBar.Controls
        strMenuName = "Tools"

        ' These four tool ids and icons recur in the same order on the Pattern Tools toolbar,
        ' except that Erase Mode is captioned Erase there.
        AddButton(ctlControls, 211, 208, "&Paint", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 210, 209, "&Color Picker", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 218, 214, "&Erase Mode", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 213, 213, "&Text", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        AddButton(ctlControls, 260, 406, "&Open a Library...", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 834, 503, "&Library Properties", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 832, 504, "&Remove Selected Entry", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 833, 505, "&Update Library", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ' Id 186 is added a second time here under a different caption; an id shared with the
        ' Panels submenu makes both entries one command.
        AddButton(ctlControls, 186, 405, "View Borders", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 275, 512, "Remove Border", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 276, 274, "Merge Border to Background", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 823, 516, "&Update Borders", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)


        ' The Mirror Mode items 221, 222 and 718 are repeated as direct buttons on Pattern Tools,
        ' without the submenu.
        psubSubMenu = AddSubMenu(ctlControls, 220, 210, "&Mirror Mode", "", "", "", True)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 221, 211, "Horizontal", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 222, 212, "Vertical", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 718, 268, "Reset Mirror Location", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)


        '-Center menu
        psubSubMenu = AddSubMenu(ctlControls, 225, 237, "&Center", "", "", "", True)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 227, 238, "Horizontal", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 226, 239, "Vertical", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 228, 240, "Both", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ' This item is added to ctlControls, not the Center submenu, so it sits on the Tools menu
        ' itself. It is hidden by SetTBItemVisible(285, False) further down.
        AddButton(ctlControls, 285, 237, "Center Characters", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        psubSubMenu = AddSubMenu(ctlControls, 230, 241, "Pattern &Sizing", "", "", "", False)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 233, 242, "Add Columns", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 231, 243, "Add Rows", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 234, 244, "Remove Columns", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 232, 245, "Remove Rows", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' Every Palette Tools item goes into this submenu, and some pass the True flag to split
        ' the submenu into groups.
        psubSubMenu = AddSubMenu(ctlControls, 4100, 246, "Palette &Tools", "", "", "", False)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 4119, 266, "Change Font for all Symbols", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 4124, 248, "Clear Unused Entries", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 4126, 249, "Reduce Entries", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 4125, 247, "Convert Palette Entries", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 4130, 250, "Floss Usage", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 4172, 251, "Load Palette", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 4171, 252, "Save Palette", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 4170, 253, "Make Current Palette Default", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        psubSubMenu = AddSubMenu(ctlControls, 1310, 272, "Pattern Objects", "", "", "", False)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 1311, 273, "Merge Selected to Background", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 1312, 274, "Merge All objects to Background", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' Pattern Properties id 80 and Options id 214 are the last entries on the Tools menu; id
        ' 80 returns as a button on Pattern Tools.
        AddButton(ctlControls, 80, 105, "Pattern &Properties...", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 214, 150, "&Options...", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        'Hide these items until their function is complete
        SetTBItemVisible(285, False)
        ' Hiding id 1310 targets the Pattern Objects submenu created with that id, so its two
        ' merge items stay out of view along with it.
        SetTBItemVisible(1310, False)


        '---------------------------------------------------------------------------------
        '-- Help Menu
        '---------------------------------------------------------------------------------

        pbtnHelp = CType(theOptions.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, Language.CLang("&Help"), System.Reflection.Missing.Value, System.Reflection.Missing.Value), CommandBarPopup)

        '-- Get a reference to the popup commandbar and fill in all the controls
        strMenuName = "Help"

        ' strMenuName is set to "Help" before this point and is never assigned again, so the Debug
        ' menu and every toolbar control below are also passed "Help".
        ctlControls = pbtnHelp.CommandBar.Controls
        AddButton(ctlControls, 310, 171, "&Contents...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 312, 172, "&Index...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 316, 173, "&Tutorials...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 313, 174, "&Tip of the Day...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ' The Evaluate item is added only when DemoMode(False) returns True at build time. It
        ' shares icon 174 with Tip of the Day and the Unlock entry.
        If (DemoFuncs.DemoMode(False) = True) Then
            AddButton(ctlControls, 328, 174, "&Evaluate PCStitch Pro...", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        End If
        ' Unlock id 334 is added unconditionally, unlike the Evaluate and Register entries around
        ' it.
        AddButton(ctlControls, 334, 174, "&Unlock PCStitch Pro...", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        psubSubMenu = AddSubMenu(ctlControls, 320, 175, "&PCStitch on the Web", "", "", "", True)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 321, 176, "PCStitch Home Page", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 322, 177, "Technical Support", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 324, 178, "PCStitch User Message Board", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlSubControls = psubSubMenu.CommandBar.Controls
        AddButton(ctlSubControls, 1326, 11, "Purchase Supplies from EverythingCrossStitch", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)


        AddButton(ctlControls, 314, 180, "&Check for Updates...", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 317, 183, "&Reset Warning Messages...", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        ' VB's And evaluates both operands, so AmIRegistered and DemoMode are both called. The
        ' Register entry appears only for an unregistered copy that is not in demo mode.
        If ((Not PCSRegistry.AmIRegistered() And (DemoFuncs.DemoMode(False) = False))) Then
            AddButton(ctlControls, 326, 181, "&Register Products...", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        End If
        AddButton(ctlControls, 315, 182, "&About PCStitch...", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        '---------------------------------------------------------------------------------
        '-- (DEBUG) Debugging Menu
        '---------------------------------------------------------------------------------
        If PCStitchDEBUG.AppDebug() Then
            ' The Debug caption goes straight to Controls.Add without Language.CLang, unlike the
            ' other top-level menu captions.
            pbtnDebug = CType(theOptions.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, "&Debug", System.Reflection.Missing.Value, System.Reflection.Missing.Value), CommandBarPopup)
            '-- Get a reference to the popup commandbar and fill in all the controls
            ctlControls = pbtnDebug.CommandBar.Controls
            ' Ids 1, 2 and 3 are used only by these debug items; all three pass icon 10.
            AddButton(ctlControls, 1, 10, "&DEV A DEBUG", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
            AddButton(ctlControls, 2, 10, "&DEV B DEBUG", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
            AddButton(ctlControls, 3, 10, "&Set Mode", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        End If

        '---------------------------------------------------------------------------------
        '-- Standard MAIN toolbar
        ' Create a standard toolbar.
        '---------------------------------------------------------------------------------

        tbCommandBar = theOptions.Add(Language.CLang(PCSForms.PCS_FRM_MAINFORM, CL_Control_Type.MenuItem, "Standard"))
        ' Every toolbar reads the same TOOLBAR_ShowGripper option when it is created, so changing
        ' that option takes effect only on the next rebuild.
        tbCommandBar.ShowGripper = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowGripper).theBoolean


        ' Get the collection of controls for the standard toolbar.
        ctlControls = tbCommandBar.Controls
        ' The Standard toolbar reuses the menu ids 100, 101, 103 and 113 with the same icons, so a
        ' toolbar click and a menu click raise the same command.
        AddButton(ctlControls, 100, 100, "&New", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 101, 101, "&Open", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 103, 102, "&Save", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 113, 104, "&Print/Preview", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ' Only the Cut caption here is passed through Language.CLang before AddButton; the other
        ' captions on this bar are passed as plain literals.
        AddButton(ctlControls, 123, 201, Language.CLang("Cu&t"), "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 121, 202, "&Copy", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 122, 203, "&Paste", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 120, 204, "&Undo", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        ' AddControl returns a general control, and CType casts it to a combo box. This works only
        ' because the type passed is xtpControlComboBox; another type would make the cast throw
        ' InvalidCastException.
        cboCommandBarControl = CType(AddControl(ctlControls, XTPControlType.xtpControlComboBox, 154, 1, "&Zoom", "", "", strMenuName, False), CommandBarComboBox)
        cboCommandBarControl.BeginGroup = True
        cboCommandBarControl.DropDownListStyle = True
        ' The list runs from the largest to the smallest percentage, followed by the three named
        ' fit modes taken from the ZOOM_FIT constants.
        cboCommandBarControl.AddItem("800%")
        cboCommandBarControl.AddItem("400%")
        cboCommandBarControl.AddItem("200%")
        cboCommandBarControl.AddItem("150%")
        cboCommandBarControl.AddItem("100%")
        cboCommandBarControl.AddItem("75%")
        cboCommandBarControl.AddItem("66%")
        cboCommandBarControl.AddItem("50%")
        cboCommandBarControl.AddItem("33%")
        cboCommandBarControl.AddItem("25%")
        cboCommandBarControl.AddItem("10%")
        cboCommandBarControl.AddItem(ZOOM_FIT_PATTERN)
        cboCommandBarControl.AddItem(ZOOM_FIT_WIDTH)
        cboCommandBarControl.AddItem(ZOOM_FIT_HEIGHT)
        ' The combo's closed width is 60 and its drop-down is 100, so entries longer than the
        ' closed box are readable once the list is open.
        cboCommandBarControl.Width = 60
        cboCommandBarControl.DropDownWidth = 100

        AddButton(ctlControls, 152, 602, "&Zoom In", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 153, 603, "&Zoom Out", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 156, 611, "&Zoom to Area", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 155, 612, "&Zoom Previous", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' The trailing note explains the id 183 button, which matches the Available Colors entry
        ' under View > Panels.
        AddButton(ctlControls, 183, 403, "&View Available Colors", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)  ' gives access to all colors in pattern
        AddButton(ctlControls, XTB.VIEW_SDA_SOLIDBLOCKS, 651, "&View As Solid &Blocks", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2001, 652, "View as Symbols", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2005, 654, "Blocks & Symbols", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2004, 653, "View as Stitches", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2003, 655, "View as Virtual Stitches", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ' Gridlines uses id 144 here, while the View menu's Grid Lines entry uses 145 with the
        ' same icon 608, so they are separate commands.
        AddButton(ctlControls, 144, 608, "View &Gridlines", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        '---------------------------------------------------------------------------------
        '-- Standard toolbar: Pattern Tools
        ' Create a standard toolbar.
        '---------------------------------------------------------------------------------

        tbPatternTools = theOptions.Add(Language.CLang(PCSForms.PCS_FRM_MAINFORM, CL_Control_Type.MenuItem, "Pattern Tools"))
        ' Pattern Tools is built just like Standard: create, set the gripper from options, then
        ' fill its Controls collection.
        tbPatternTools.ShowGripper = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowGripper).theBoolean

        'Get the collection of controls for the standard toolbar.
        ctlControls = tbPatternTools.Controls
        ' The ids and icons match the Tools menu entries, so each button is the same command as
        ' its menu item.
        AddButton(ctlControls, 211, 208, "&Paint", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 210, 209, "&Color Picker", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 218, 214, "&Erase", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 221, 211, "&Horizontal Mirror Mode", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 222, 212, "&Vertical Mirror Mode", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 718, 268, "&Reset Mirror Location", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 213, 213, "&Text", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 260, 406, "&Open a Library", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 186, 405, "&View Borders", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 189, 409, "Instructions", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 80, 105, "Pattern Properties", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 1326, 11, "Purchase Supplies", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)

        ' Pattern Tools is anchored to Standard, while the later Text, Browser, Notes Format and
        ' Underlay bars are all anchored to tbStitchSelection.
        DockRightOf(tbPatternTools, tbCommandBar) ' DOCK_RIGHT

        '---------------------------------------------------------------------------------
        '-- Stitch Selection toolbar
        ' Create a toolbar for selecting through
        '---------------------------------------------------------------------------------

        tbStitchSelection = theOptions.Add(Language.CLang(PCSForms.PCS_FRM_MAINFORM, CL_Control_Type.MenuItem, "Stitch Selection"))
        tbStitchSelection.ShowGripper = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowGripper).theBoolean

        'Get the collection of controls for the standard toolbar.
        ctlControls = tbStitchSelection.Controls

        ' Ids 600 to 622 each pair with their own icon from 301 to 323 and have no menu
        ' counterpart in this routine.
        AddButton(ctlControls, 600, 323, "Selection Tool", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        AddButton(ctlControls, 601, 301, "Full Stitch", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 606, 302, "Smart Three Quarter", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ' The four directional 3/4 variants get the xtpHideCustomize flag, which keeps them on the
        ' bar but hidden until the user turns them back on through customization. The Smart Three
        ' Quarter button keeps no such flag.
        ctlCommandBarControl = AddButton(ctlControls, 602, 303, "Lower Left 3/4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 603, 304, "Lower Right 3/4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 605, 305, "Upper Left 3/4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 604, 306, "Upper Right 3/4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize

        ' The Smart Quarter button is assigned to ctlCommandBarControl but gets no HideFlags, so
        ' it stays visible. Only the four directional quarter buttons after it are hidden.
        ctlCommandBarControl = AddButton(ctlControls, 611, 307, "Smart Quarter", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl = AddButton(ctlControls, 609, 308, "Lower Left 1/4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 610, 309, "Lower Right 1/4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 607, 310, "Upper Left 1/4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 608, 311, "Upper Right 1/4", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize

        ' Smart Petite follows the same pattern: the smart button stays visible and its four
        ' directional variants are flagged hidden.
        AddButton(ctlControls, 616, 312, "Smart Petite", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl = AddButton(ctlControls, 614, 313, "Lower Left Petite", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 615, 314, "Lower Right Petite", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 612, 315, "Upper Left Petite", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize
        ctlCommandBarControl = AddButton(ctlControls, 613, 316, "Upper Right Petite", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ctlCommandBarControl.HideFlags = XTPControlHideFlags.xtpHideCustomize

        ' The half stitches, French knot, bead, back stitch and specialty stitch buttons carry no
        ' hide flag and show by default.
        AddButton(ctlControls, 617, 317, "Upper Left Half", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 618, 318, "Lower Left Half", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 619, 319, "French Knot", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        AddButton(ctlControls, 620, 320, "Bead", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 622, 321, "Back Stitch", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 621, 322, "Specialty Stitch", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' The Text bar's caption goes through CLang without the form and control-type arguments
        ' used for the earlier toolbars.
        tbText = theOptions.Add(Language.CLang("Text"))
        tbText.ShowGripper = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowGripper).theBoolean


        ' The new bar is the last one added, so Count at this moment is its position and
        ' Item(Count) later returns it. The stored index stays correct only while no bar before it
        ' is removed or reordered.
        gTextToolBarIndex = theOptions.Count

        ' Get the collection of controls for the standard toolbar.
        ctlControls = tbText.Controls
        ' A label with id 0 comes first; the two radio buttons 3701 and 3702 after it are both
        ' added with the False flag, so they sit in one group.
        AddControl(ctlControls, XTPControlType.xtpControlLabel, 0, 1, "Text:", "", "", strMenuName, False)
        AddControl(ctlControls, XTPControlType.xtpControlRadioButton, 3701, 1, "True Type", "", "", strMenuName, False)

        AddControl(ctlControls, XTPControlType.xtpControlRadioButton, 3702, 1, "Stitched", "", "", strMenuName, False)
        ' Combo 3703 is added empty, with a 125 closed width and a 175 drop-down, and nothing in
        ' this routine fills it. Combo 3704 below is also left empty at width 50.
        cboCommandBarControl = CType(AddControl(ctlControls, XTPControlType.xtpControlComboBox, 3703, 1, "", "", "", strMenuName, False), CommandBarComboBox)
        cboCommandBarControl.Width = 125
        cboCommandBarControl.DropDownWidth = 175
        cboCommandBarControl = CType(AddControl(ctlControls, XTPControlType.xtpControlComboBox, 3704, 1, "", "", "", strMenuName, False), CommandBarComboBox)
        cboCommandBarControl.Width = 50
        ' Bold and Italic here use ids 3713 and 3714 with icons 535 and 536. Those are the same
        ' icons as the Notes Format Bold and Italic, but the ids differ, so the commands are
        ' separate.
        AddButton(ctlControls, 3713, 535, "Bold", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 3714, 536, "Italic", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        AddButton(ctlControls, 3710, 531, "Align Left", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 3711, 532, "Align Center", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 3712, 533, "Align Right", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' PatTools_Text_InitType is called only after the Text bar and all of its controls exist.
        PatTools_Text_InitType()
        DockRightOf(tbText, tbStitchSelection) ' DOCK_RIGHT

        tbText.Visible = False

        '---------------------------------------------------------------------------------
        '-- Browser toolbar
        ' Create a standard toolbar.
        '---------------------------------------------------------------------------------

        tbBrowser = theOptions.Add(Language.CLang("Browser"))
        tbBrowser.ShowGripper = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowGripper).theBoolean


        ' The Browser index is captured right after Add, the same way as the Text bar's, so it is
        ' one higher than gTextToolBarIndex.
        gBrowserBarIndex = theOptions.Count

        ' Get the collection of controls for the standard toolbar.
        ctlControls = tbBrowser.Controls
        AddControl(ctlControls, XTPControlType.xtpControlLabel, 0, 1, "Browser:", "", "", strMenuName, False)
        AddButton(ctlControls, 460, 551, "Navigate Back", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 461, 552, "Navigate Forward", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 463, 553, "Home", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 466, 554, "Print", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' Browser is anchored to Stitch Selection and hidden straight away, before the Notes
        ' Format bar is created.
        DockRightOf(tbBrowser, tbStitchSelection)
        tbBrowser.Visible = False

        '---------------------------------------------------------------------------------
        '-- Standard toolbar: Notes Format
        ' Create a standard toolbar.
        '---------------------------------------------------------------------------------

        insCollection = New System.Drawing.Text.InstalledFontCollection

        ' The font collection is created before the bar, and its family names are copied into the
        ' Font combo below.
        tbNoteToolBar = theOptions.Add(Language.CLang("Notes Format"))
        tbNoteToolBar.ShowGripper = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowGripper).theBoolean


        gNoteToolBarIndex = theOptions.Count

        ' Get the collection of controls for the standard toolbar.
        ctlControls = tbNoteToolBar.Controls
        ' The Font combo is 140 wide and list-only, so the user can choose only the installed
        ' names put into it.
        cboCommandBarControl = CType(AddControl(ctlControls, XTPControlType.xtpControlComboBox, 340, 1, "Font", "", "", strMenuName, True), CommandBarComboBox)
        cboCommandBarControl.Width = 140
        cboCommandBarControl.DropDownListStyle = True
        ' Families is read into the array before Dispose, and the loop copies each Name string
        ' into the combo. After that the combo holds no link to the collection.
        cffTypeFaces = insCollection.Families
        For Each cffFontFamily In cffTypeFaces
            cboCommandBarControl.AddItem(cffFontFamily.Name)
        Next
        ' Dispose is safe here because only the copied name strings are used afterward.
        insCollection.Dispose()

        ' The sizes are added with explicit second arguments from 1 to 16 that follow the order
        ' the entries are added in.
        cboCommandBarControl = CType(AddControl(ctlControls, XTPControlType.xtpControlComboBox, 341, 1, "Size", "", "", strMenuName, True), CommandBarComboBox)
        cboCommandBarControl.Width = 60
        cboCommandBarControl.AddItem("8", 1)
        cboCommandBarControl.AddItem("9", 2)
        cboCommandBarControl.AddItem("10", 3)
        cboCommandBarControl.AddItem("11", 4)
        cboCommandBarControl.AddItem("12", 5)
        cboCommandBarControl.AddItem("14", 6)
        cboCommandBarControl.AddItem("16", 7)
        cboCommandBarControl.AddItem("18", 8)
        cboCommandBarControl.AddItem("20", 9)
        cboCommandBarControl.AddItem("22", 10)
        cboCommandBarControl.AddItem("24", 11)
        cboCommandBarControl.AddItem("26", 12)
        cboCommandBarControl.AddItem("28", 13)
        cboCommandBarControl.AddItem("36", 14)
        cboCommandBarControl.AddItem("48", 15)
        cboCommandBarControl.AddItem("72", 16)

        '(3) defaults to 10pt
        cboCommandBarControl.DropDownListStyle = True
        ' The third size added is "10", so ListIndex 3 selects it only if the combo's index starts
        ' at 1, which the explicit AddItem indexes of 1 upward also suggest.
        cboCommandBarControl.ListIndex = 3

        ' The Notes Format buttons use ids 342 to 360, separate from the Text bar's 3710 to 3714
        ' even where the icons match.
        AddButton(ctlControls, 342, 535, "Bold", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 343, 536, "Italic", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 344, 537, "Underline", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 345, 531, "Align Left", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 346, 532, "Center", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 347, 533, "Align Right", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 348, 539, "&Decrease Indent", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 349, 538, "&Increase Indent", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 360, 540, "&Bullets", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)


        '-- Create a popup commandbar to use as a custom control.
        cpbHighlightColor = CType(theOptions.CreateCommandBarControl("CXTPControlPopupColor"), CommandBarPopupColor)
        ' The control is created by its class name and its Id is set afterward, because it is not
        ' made through AddButton. It is shown as an icon only, with a tooltip.
        cpbHighlightColor.Id = 560
        cpbHighlightColor.TooltipText = "Highlight Color"
        cpbHighlightColor.Style = XTPButtonStyle.xtpButtonIcon

        ' The color control joins the Notes Format bar before its popup bar exists; the popup bar
        ' is attached a few lines later.
        ctlControls.AddControl(cpbHighlightColor)
        ' Create the command bar for the popup
        cbrHighlightPopup = theOptions.Add("Color Popup", XTPBarPosition.xtpBarPopup)
        ' The popup bar is created with the xtpBarPopup position and flagged as a popup toolbar so
        ' it opens from the color control. It also raises theOptions.Count by one.
        cbrHighlightPopup.SetPopupToolBar(True)

        ' Set the popup toolbar for the custom control.
        cpbHighlightColor.CommandBar = cbrHighlightPopup

        ' Add the controls to the popup commandbar.
        ctlColorSelector = CType(theOptions.CreateCommandBarControl("CXTPControlColorSelector"), CommandBarControlColorSelector)
        ' The selector and the More Colors button are given ids 350 and 351 by assignment; the
        ' button is created with 0 and then has its Id overwritten.
        ctlColorSelector.Id = 350
        cbrHighlightPopup.Controls.AddControl(ctlColorSelector)

        ctlCommandBarControl = cbrHighlightPopup.Controls.Add(XTPControlType.xtpControlButton, 0, "More Colors...")
        ctlCommandBarControl.Id = 351
        ctlCommandBarControl.Width = 150

        ' The Notes Format bar is docked only after its popup is complete. It is not hidden
        ' through its variable; only Item(gNoteToolBarIndex) hides it later.
        DockRightOf(tbNoteToolBar, tbStitchSelection) ' DOCK_RIGHT

        '------------------------------------------------------------------------------------
        '-- Underlay toolbar
        'Create the standard Underlay toolbar
        '------------------------------------------------------------------------------------
        tbUnderlay = theOptions.Add(Language.CLang("Underlay"))
        tbUnderlay.ShowGripper = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowGripper).theBoolean


        ' Traced from the Notes index n: Notes is n, Color Popup is n+1, so Underlay is n+2.
        gUnderlayBarIndex = theOptions.Count

        ctlControls = tbUnderlay.Controls
        AddControl(ctlControls, XTPControlType.xtpControlLabel, 0, 1, "Underlay:", "", "", strMenuName, False)
        ' Nudge ids 2480 to 2483 pair with icons 255 to 258. Id 2487 in the File menu is a
        ' separate Underlay entry.
        AddButton(ctlControls, 2484, 259, "View Underlay Image", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2481, 255, "Nudge Underlay Left", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2480, 256, "Nudge Underlay Right", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2482, 257, "Nudge Underlay Up", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2483, 258, "Nudge Underlay Down", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)
        ' The nudge combo is 35 wide and gets entries "1" to "10" with matching explicit indexes.
        ' No ListIndex is set, unlike the Size combo.
        cboCommandBarControl = CType(AddControl(ctlControls, XTPControlType.xtpControlComboBox, 2488, 1, "Underlay Nudge Amount", "", "", strMenuName, False), CommandBarComboBox)
        cboCommandBarControl.Width = 35
        cboCommandBarControl.AddItem("1", 1)
        cboCommandBarControl.AddItem("2", 2)
        cboCommandBarControl.AddItem("3", 3)
        cboCommandBarControl.AddItem("4", 4)
        cboCommandBarControl.AddItem("5", 5)
        cboCommandBarControl.AddItem("6", 6)
        cboCommandBarControl.AddItem("7", 7)
        cboCommandBarControl.AddItem("8", 8)
        cboCommandBarControl.AddItem("9", 9)
        cboCommandBarControl.AddItem("10", 10)
        ' Reset Nudge and Clear Underlay each pass True, starting new groups after the combo;
        ' Properties uses id 2486 and reuses icon 223 from the File menu's Underlay entry.
        AddButton(ctlControls, 2489, 260, "Reset Nudge", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2485, 225, "Clear Underlay Image", "", "", strMenuName, True, XTPButtonStyle.xtpButtonAutomatic)
        AddButton(ctlControls, 2486, 223, "Underlay Image Properties", "", "", strMenuName, False, XTPButtonStyle.xtpButtonAutomatic)

        ' This is the last bar anchored to tbStitchSelection. Text, Browser, Notes Format and
        ' Underlay are all docked against the same anchor and start hidden.
        DockRightOf(tbUnderlay, tbStitchSelection) ' DOCK_RIGHT
        tbUnderlay.Visible = False

        '---------------------------------------------------------------------------------
        ' Create some keyboard accelerators.
        '---------------------------------------------------------------------------------

        With theOptions
            ' Asc("N") returns 78, which is also the Windows virtual-key code for N, because
            ' letter key codes match uppercase ASCII. Each binding sends its command id, here 100,
            ' the File > New id.
            .KeyBindings.Add(FCONTROL, Asc("N"), 100)                               ' CTRL + N - New Pattern
            .KeyBindings.Add(FCONTROL, Asc("O"), 101)                               ' CTRL + O - Open existing Pattern
            .KeyBindings.Add(FCONTROL, Asc("S"), 103)                               ' CTRL + S - Save Pattern
            ' Asc("s") returns 115, not 83, so this lowercase binding is a separate entry. It
            ' sends id 102, which no control in this routine uses, instead of the 103 bound to
            ' uppercase S.
            .KeyBindings.Add(FCONTROL, Asc("s"), 102)                               ' CTRL + s
            .KeyBindings.Add(FCONTROL, Asc("P"), 113)                               ' CTRL + P - Print/Preview
            ' Alt+F4 and the plain F4 binding below use the same key and differ only in the
            ' modifier flag. One sends Exit (119), the other Zoom to Fit (151).
            .KeyBindings.Add(FALT, CInt(Keys.F4), 119)                              ' ALT + F4 - Exit
            .KeyBindings.Add(FCONTROL, Asc("Z"), 120)                               ' CTRL + Z - UNDO 
            .KeyBindings.Add(FCONTROL, Asc("X"), 123)                               ' CTRL + X - CUT
            .KeyBindings.Add(FCONTROL, Asc("C"), 121)                               ' CTRL + C - COPY 
            .KeyBindings.Add(FCONTROL, Asc("V"), 122)                               ' CTRL + V - PASTE

            ' A modifier of 0 binds the bare function key. F2 and F3 reuse the Zoom In and Zoom
            ' Out ids 152 and 153.
            .KeyBindings.Add(0, CInt(Keys.F2), 152)                 ' F2: Zoom In
            .KeyBindings.Add(0, CInt(Keys.F3), 153)                 ' F3: Zoom Out
            .KeyBindings.Add(0, CInt(Keys.F4), 151)                 ' F4: Zoom To Fit

            Dim ctlChild As System.Windows.Forms.Control

            ' Only the main form's direct children are scanned, and each MdiClient found is handed
            ' to SetMDIClient. If there is none, the call never runs.
            For Each ctlChild In Main.gfrmMainForm.Controls
                ' Debug.WriteLine is a conditional call, so it produces output only in builds that
                ' define DEBUG.
                Debug.WriteLine("Control type: " & ctlChild.GetType.FullName)
                If ctlChild.GetType Is GetType(System.Windows.Forms.MdiClient) Then
                    ' The MDI client's window handle is passed as an Int32 obtained with ToInt32.
                    theOptions.SetMDIClient(ctlChild.Handle.ToInt32)
                End If
            Next ctlChild

        End With

        ' Specify the icons. Each icon it added in the manager specifies the resource id.

        theOptions.ScaleMode = 1
        ' The icon set is assigned after every control exists; the icon numbers passed to
        ' AddButton and AddControl are looked up in this image list.
        theOptions.Icons = imgIcons.Icons
        theOptions.BringToFront()

        ' The four saved indexes are used here with Item() to hide the Notes Format, Text, Browser
        ' and Underlay bars before any saved state is loaded.
        theOptions.Item(gNoteToolBarIndex).Visible = False
        theOptions.Item(gTextToolBarIndex).Visible = False
        theOptions.Item(gBrowserBarIndex).Visible = False
        theOptions.Item(gUnderlayBarIndex).Visible = False
        ' Customization is enabled here, after all the default controls exist. This lets users
        ' restore the controls flagged with xtpHideCustomize.
        theOptions.EnableCustomization(True)

        ' Read in the last toolbar version. Only reset the toolbars if needed.
        If blnForceReset = False Then
            Dim intToolBarVersion As Integer
            Dim strState As String

            ' The stored number is compared with 90002 to decide whether a saved layout still fits
            ' the layout built above.
            intToolBarVersion = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.ToolBarVersionCheck).theNumber
            ' Example: a stored value other than 90002, such as a number left by an earlier
            ' layout, skips the load and writes 90002. The built defaults show this run, and the
            ' next start passes the check and loads the saved state.
            If intToolBarVersion = 90002 Then
                'Only load the state if there is any.  Can't preload the DEFAULT TOOLBAR
                strState = GetCommandBarState()
                ' An empty state string skips LoadStateFromString and leaves the default layout
                ' just built in place.
                If strState <> "" Then
                    ' Load the command bars' state from settings
                    theOptions.LoadStateFromString(strState, True, True, True)
                End If
            Else
                ' The version is updated only on this path. A forced reset skips the whole block
                ' and leaves the stored number as it was.
                PCStitchOptions.SetOption(PCStitchOptions.PCSOption.ToolBarVersionCheck, 90002)
            End If
        End If
        ' The layout is recalculated after a state load may have changed it, and before the MRU
        ' slots are filled.
        theOptions.RecalcLayout()

        ' SetupMRUFiles runs after the File menu's placeholder ids 90 to 93 exist and after any
        ' saved state is applied.
        SetupMRUFiles()

        ' Register & Unlock id 94 was hidden when it was created and is shown only when
        ' DemoMode(False) returns True here.
        If DemoFuncs.DemoMode(False) = True Then
            SetTBItemVisible(94, True)
        End If

        With theOptions
            ' Both the menu bar and the toolbars read the same TOOLBAR_Flat option, so they are
            ' always flat or raised together.
            .PaintManager.FlatMenuBar = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_Flat).theBoolean
            .PaintManager.FlatToolBar = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_Flat).theBoolean

            .Options.UseDisabledIcons = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_UseDisabledIcons).theBoolean
            .Options.UseFadedIcons = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_UseFadedIcons).theBoolean
            .Options.IconsWithShadow = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_IconsWithShadow).theBoolean
            .Options.ShowTextBelowIcons = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowTextBelowIcons).theBoolean
            ' The status bar's visibility comes from saved options every time this runs, and is
            ' set after any loaded state.
            .StatusBar.Visible = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_ShowStatusBar).theBoolean

            ' The stored number is cast directly to XTPVisualTheme. It takes effect last, after
            ' all bars are built and options are applied.
            .VisualTheme = CType(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.TOOLBAR_VisualTheme).theNumber, XtremeCommandBars.XTPVisualTheme)
        End With

    End Sub

End Module
