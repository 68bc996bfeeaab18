' Builds the main window's whole command interface: the menu bar with its File, Edit, View, Tools,
' Enhancements, Window and Help popups (plus Debug when AppDebug is on), the Standard, Pattern
' Tools, Stitch Selection, Text, Browser, Note Format and Underlay toolbars, a color popup bar and
' the keyboard accelerators. Each command is created through AddButton, AddSubMenu or AddControl
' from a small set of scratch variables that are reassigned before every call, and the order of
' the calls is the order in which the items appear. The Text, Browser, Note Format and Underlay
' bars are docked right of Stitch Selection, their positions are recorded in module-level index
' variables, and they are hidden. Only after everything exists does the routine enable
' customization, optionally restore a saved layout, recalculate the layout, set up the MRU entries
' and apply the user's toolbar options, so those later steps act on the finished set of bars.
Option Strict Off
Option Explicit On
Partial Module ToolBars
    ''' <summary>
    ''' Rebuilds or extends the command bars. With blnForceReset True, every bar is deleted, a fresh
    ''' menu bar is created and the saved-layout restore near the end is skipped, so the result is
    ''' the built-in default layout. With False, the popups are appended to whatever ActiveMenuBar
    ''' currently returns and a saved layout may then be loaded over the result. If the main
    ''' command-bar host is Nothing, the routine returns without doing anything.
    ''' </summary>
    Public Sub SetupProToolbars(ByVal blnForceReset As Boolean)

        ' Holds the control returned by AddButton when a property has to be set after creation, as
        ' with the HideFlags on the Stitch Selection bar and the width of the "More Colors..."
        ' button.
        Dim ctl As XtremeCommandBars.CommandBarControl
        ' Local reference to the main command-bar host; every menu, toolbar, key binding and
        ' layout call below goes through it.
        Dim CommandBars As AxXtremeCommandBars.AxCommandBars
        Dim ImageManager As AxXtremeCommandBars.AxImageManager
        CommandBars = PCStitchExecute.MainCommandBars
        ' The image manager is used only at the end, where its icon set is handed to the command
        ' bars. Unlike CommandBars, it is not checked for Nothing.
        ImageManager = PCStitchExecute.MainImages
        'Top Menu

        If CommandBars Is Nothing Then Exit Sub

        ' A forced reset clears everything first. Without the clear, a second call would append a
        ' second copy of every popup and toolbar to the bars that already exist.
        If blnForceReset Then
            CommandBars.DeleteAll()
            ' DeleteAll also removes the menu bar, so one has to be created again. The code below
            ' reaches the menu bar only through ActiveMenuBar, and that needs a bar to return.
            CommandBars.AddMenuBar("Main Menu Bar")
        End If

        ' These eight variables are a shared argument block that every AddButton call reads in
        ' full. Each block reassigns all of them, because a value left over from the previous item
        ' would carry into the next one; for example, a stale blnBeginGroup = True would put an
        ' unwanted separator before the next item.
        Dim strCaption As String
        Dim lngID As Integer
        Dim lngFlag As Integer
        Dim strGroup As String
        Dim strParent As String
        Dim strNote As String
        Dim blnBeginGroup As Boolean
        Dim strMenu As String
        ' The collection that receives new items. It is switched whenever a new popup or toolbar
        ' starts, and items show up in the order they are added to it.
        Dim ctls As XtremeCommandBars.CommandBarControls
        ' Reused for every submenu. The children of a submenu have to be added before the next
        ' AddSubMenu call replaces the reference, or they would land in the wrong submenu.
        Dim ctlParent As XtremeCommandBars.CommandBarPopup

        ' Each popup variable is needed only long enough to reach its CommandBar.Controls; after
        ' that the items are added through ctls.
        Dim popFile As XtremeCommandBars.CommandBarPopup
        Dim popEdit As XtremeCommandBars.CommandBarPopup
        Dim popView As XtremeCommandBars.CommandBarPopup
        Dim popTools As XtremeCommandBars.CommandBarPopup
        Dim popEnhancements As XtremeCommandBars.CommandBarPopup
        Dim popWindow As XtremeCommandBars.CommandBarPopup
        Dim popHelp As XtremeCommandBars.CommandBarPopup
        Dim popDebug As XtremeCommandBars.CommandBarPopup

        ' File Items
        popFile = CType(CommandBars.ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, Language.CLang("&File")), XtremeCommandBars.CommandBarPopup)
        ' Controls added to ctls from here on appear in the File dropdown, top to bottom, in call
        ' order.
        ctls = popFile.CommandBar.Controls
        'File
        strMenu = "File"

        ' lngFlag is the number that the key bindings and SetTBItemVisible refer to later. lngID
        ' is not unique: for example, the value 1 is shared by Close, Exit and all four MRU
        ' entries.
        lngID = 100
        lngFlag = 100
        strCaption = "&New"
        strGroup = ""
        strNote = "Create a new pattern"
        strParent = strMenu
        blnBeginGroup = False
        ' The control that AddButton returns is discarded for most items. It is kept only where a
        ' property must be set afterwards.
        AddButton(ctls, lngID, lngFlag, strCaption, strGroup, strNote, strParent, blnBeginGroup) ' New
        lngFlag = 101
        lngID = 101
        strCaption = "&Open..."
        strGroup = ""
        strNote = "Open an existing pattern"
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup) ' Open
        ' This entry leaves strCaption empty and puts its text in strGroup. Its flag 193 and id
        ' 411 are the same pair used by the Pattern Browser entry under View > Panels, so both
        ' menu items carry the same command flag.
        lngFlag = 193
        lngID = 411
        strCaption = ""
        strGroup = "&Browse..."
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Close has lngID 1, the same id as Exit and the MRU entries, but its own flag, 102.
        lngFlag = 102
        lngID = 1
        strCaption = "&Close"
        strGroup = ""
        strNote = "Closes current pattern"
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 103
        lngID = 102
        strCaption = "&Save..."
        strGroup = ""
        strNote = "Saves current pattern"
        strParent = strMenu
        ' blnBeginGroup = True starts a new group, so a separator is drawn above Save and the
        ' Save/Save As pair is set apart from New/Open/Close.
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup) ' Save

        lngFlag = 104
        lngID = 103
        strCaption = "Save &As..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Import opens a new group. Its flag 110 and id 218 are not reused anywhere else in this
        ' routine.
        lngFlag = 110
        lngID = 218
        strCaption = "&Import..."
        strGroup = ""
        strNote = "Create a pattern from a graphic image"
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 111
        lngID = 219
        ' The Export submenu is created with literal captions and no group break. Its two children
        ' are added directly to the popup's own CommandBar.Controls, not to ctls.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&Export", "", "", "", False)
        lngFlag = 98
        lngID = 220
        strCaption = "To Image File..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ' Export children use flags 98 and 99, which are below the File range that starts at 100.
        ' Key bindings and visibility calls must use these exact numbers to reach them.
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 99
        lngID = 221
        strCaption = "To PCStitch 7 File..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' The Underlay entry uses flag 2487 with lngID 223. The Underlay toolbar's "Underlay Image
        ' Properties" button reuses id 223 but has its own flag, 2486.
        lngFlag = 2487
        lngID = 223
        strCaption = "Underlay..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Print/Preview has flag 113, which is the flag the Ctrl+P binding targets further down.
        lngFlag = 113
        lngID = 104
        strCaption = "&Print/Preview"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 94
        lngID = 226
        strGroup = ""
        ' In a menu caption, a doubled ampersand is displayed as a literal "&" instead of marking
        ' an access key.
        strCaption = "&Register && Unlock..."
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ' The item is created with everything else, so its position in the menu is fixed, and its
        ' visibility is switched separately.
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' SetTBItemVisible finds the item by its lngFlag, 94 here. It stays hidden unless DemoMode
        ' turns it back on near the end of this routine.
        SetTBItemVisible(94, False)

        ' Exit has flag 119. The Alt+F4 binding below points at this flag.
        lngFlag = 119
        lngID = 1
        strGroup = ""
        strCaption = "&E&xit"
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Four entries with the fixed captions "MRU 1" to "MRU 4" and flags 90–93 close the File
        ' menu, the first of them behind a separator. SetupMRUFiles is called only after all bars
        ' and any saved layout are in place.
        lngFlag = 90
        lngID = 1
        strGroup = ""
        strCaption = "MRU 1"
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 91
        lngID = 1
        strGroup = ""
        strCaption = "MRU 2"
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 92
        lngID = 1
        strGroup = ""
        strCaption = "MRU 3"
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 93
        lngID = 1
        strGroup = ""
        strCaption = "MRU 4"
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Edit Items
        popEdit = CType(CommandBars.ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 118, Language.CLang("&Edit")), XtremeCommandBars.CommandBarPopup)
        ctls = popEdit.CommandBar.Controls
        strMenu = "Edit"

        ' Undo has flag 120, which the Ctrl+Z binding targets. Cut, Copy and Paste (123, 121, 122)
        ' match Ctrl+X, Ctrl+C and Ctrl+V.
        lngFlag = 120
        lngID = 204
        strCaption = "&Undo"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 123
        lngID = 201
        strCaption = "&Cut"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 121
        lngID = 202
        strCaption = "&Copy"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 122
        lngID = 203
        strCaption = "&Paste"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Select All begins a new group, separating the selection commands from the clipboard
        ' ones.
        lngFlag = 137
        lngID = 227
        strCaption = "&Select All"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        'Rotate
        lngFlag = 125
        lngID = 228
        ' The Rotate submenu begins a group. Its two children, with flags 126 and 127, go into
        ' ctlParent.CommandBar.Controls.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&Rotate", "", "", "", True)
        lngFlag = 126
        lngID = 229
        strCaption = "Rotate Clockwise"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 127
        lngID = 230
        strCaption = "Rotate Counter Clockwise"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        'Flip
        lngFlag = 128
        lngID = 231
        ' Flip reassigns ctlParent. From this point, items for Rotate can no longer be added
        ' through this variable.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&Flip", "", "", "", False)
        lngFlag = 129
        lngID = 232
        strCaption = "Flip Horizontal"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 130
        lngID = 233
        strCaption = "Flip Vertical"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' Crop to Edit Box, Copy To and Paste From go back to the Edit list itself (ctls), so they
        ' appear below the Flip submenu and not inside it.
        lngFlag = 135
        lngID = 234
        strCaption = "&Crop to Edit Box"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 134
        lngID = 235
        strCaption = "&Copy To..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' Paste From reuses lngID 203 from Paste but has its own flag, 136, so the key binding for
        ' flag 122 does not reach it.
        lngFlag = 136
        lngID = 203
        strCaption = "&Paste From..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' View Items
        popView = CType(CommandBars.ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, Language.CLang(PCStitchDefines.PCSForms.PCS_FRM_MAINFORM, PCStitchDefines.CL_Control_Type.MenuItem, "&View")), XtremeCommandBars.CommandBarPopup)
        ctls = popView.CommandBar.Controls
        strMenu = "View"

        ' The View items use flags in the 140s–150s. Zoom to Fit, Zoom In and Zoom Out (151, 152,
        ' 153) are the flags bound to F4, F2 and F3 below.
        lngFlag = 140
        lngID = 601
        strCaption = "&View Pattern..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 141
        lngID = 605
        strCaption = "&Refresh"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 151
        lngID = 604
        strCaption = "Zoom to &Fit"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 152
        lngID = 602
        strCaption = "Zoom &In"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 153
        lngID = 603
        strCaption = "Zoom &Out"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 156
        lngID = 611
        strCaption = "Zoom to &Area"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 155
        lngID = 612
        strCaption = "Zoom to &Previous"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2000
        lngID = 650
        ' The "Stitches Display As" submenu uses flag 2000. Its five children use
        ' XTB.VIEW_SDA_SOLIDBLOCKS and then 2001, 2005, 2004 and 2003, so the menu order does not
        ' follow the numeric order. The Standard toolbar repeats the same five flag and id pairs.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&Stitches Display As", "", "", "", True)
        ' The first display mode takes its flag from the XTB constant, not from a literal number.
        ' The other modes use literals.
        lngFlag = XTB.VIEW_SDA_SOLIDBLOCKS
        lngID = 651
        strCaption = "Solid &Blocks"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 2001
        lngID = 652
        strCaption = "&Symbols"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 2005
        lngID = 654
        strCaption = "&Blocks and Symbols"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 2004
        lngID = 653
        strCaption = "&Stitches"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 2003
        lngID = 655
        strCaption = "&Virtual Stitches"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Rulers begins a new group of visibility toggles for rulers, grid lines, note icons and
        ' the status bar.
        lngFlag = 142
        lngID = 607
        strCaption = "&Rulers"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 145
        lngID = 608
        strCaption = "&Grid Lines"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 146
        lngID = 609
        strCaption = "&Note Icons"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 143
        lngID = 606
        strCaption = "&Status Bar"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Skins uses flag 4700, well outside the View range, with id 613.
        lngFlag = 4700
        lngID = 613
        strCaption = "&Skins..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 180
        lngID = 400
        ' The Panels submenu (flag 180) lists panel entries with flags 181–189 and 193. Several of
        ' these flag and id pairs appear again on other menus and toolbars.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&Panels", "", "", "", True)
        lngFlag = 182
        lngID = 401
        strCaption = "Palette"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ' Panel entries are added in a fixed order (Palette first, even though its flag 182 is
        ' higher than Symbols' 181), so the menu order comes from the order of the calls, not from
        ' the flag values.
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 181
        lngID = 402
        strCaption = "Symbols"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 183
        lngID = 403
        strCaption = "Available Colors"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 184
        lngID = 404
        strCaption = "Palette Entry Properties"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 186
        lngID = 405
        strCaption = "Borders"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 185
        lngID = 406
        strCaption = "Library"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 187
        lngID = 407
        strCaption = "Specialty Stitches"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 188
        lngID = 408
        strCaption = "Pattern Notes"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 189
        lngID = 409
        strCaption = "Instructions"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' The Pattern Browser entry uses the same 193/411 pair as the Browse item in the File
        ' menu.
        lngFlag = 193
        lngID = 411
        strCaption = "Pattern Browser"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' The Debug Panel entry is added only when AppDebug() is true. No other AddSubMenu call
        ' comes in between, so ctlParent still points at Panels and the entry lands at the bottom
        ' of that submenu.
        If AppDebug() Then
            lngFlag = 190
            lngID = 10
            strCaption = "Debug Panel"
            strGroup = ""
            strNote = ""
            strParent = strMenu
            blnBeginGroup = False
            AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        End If

        ' Reset Panel Positions (flag 199) and Reset Toolbar to Defaults (flag 167) go into the
        ' View list itself, below the Panels submenu.
        lngFlag = 199
        lngID = 1
        strCaption = "&Reset Panel Positions"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 167
        lngID = 1
        strCaption = "Reset &Toolbar to Defaults"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Preferences / Options
        popTools = CType(CommandBars.ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, Language.CLang("&Tools")), XtremeCommandBars.CommandBarPopup)
        ' From here on, ctls targets the Tools dropdown and strMenu is "Tools". strMenu is not
        ' reassigned again for the popups that follow.
        ctls = popTools.CommandBar.Controls
        strMenu = "Tools"

        ' Paint, Color Picker, Erase Mode and Text use flags 211, 210, 218 and 213. The Pattern
        ' Tools toolbar repeats the same pairs, so the menu item and the button share a flag.
        lngFlag = 211
        lngID = 208
        strCaption = "&Paint"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 210
        lngID = 209
        strCaption = "&Color Picker"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 218
        lngID = 214
        strCaption = "&Erase Mode"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 213
        lngID = 213
        strCaption = "&Text"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2120
        lngID = 270
        ' The Auto Backstitch submenu has flag 2120, and its first child has flag 2121. Both use
        ' lngID 270. The Pattern Tools toolbar exposes only the child flags 2121 and 2122.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&Auto Backstitch", "", "", "", True)
        lngFlag = 2121
        lngID = 270
        strCaption = "Around Multiple Colors"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 2122
        lngID = 271
        strCaption = "Around Single Colors"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 220
        lngID = 210
        ' Mirror Mode holds the Horizontal and Vertical toggles (221, 222) and Reset Mirror
        ' Location (718, id 268). All three are repeated on the Pattern Tools toolbar.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&Mirror Mode", "", "", "", False)
        lngFlag = 221
        lngID = 211
        strCaption = "Horizontal"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 222
        lngID = 212
        strCaption = "Vertical"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 718
        lngID = 268
        strCaption = "Reset Mirror Location"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 225
        lngID = 237
        ' The Center submenu uses id 237, and so does the Center Characters item added right after
        ' it. The two are told apart only by their flags, 225 and 285.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&Center", "", "", "", True)
        lngFlag = 227
        lngID = 238
        strCaption = "Horizontal"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 226
        lngID = 239
        strCaption = "Vertical"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 228
        lngID = 240
        strCaption = "Both"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' Center Characters is added to the Tools list itself, not to the Center submenu, because
        ' it goes into ctls. It is hidden a few steps later through flag 285.
        lngFlag = 285
        lngID = 237
        strCaption = "Center Characters"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 230
        lngID = 241
        ' The Pattern Sizing children are added in the order columns first, then rows (flags 233,
        ' 231, 234, 232), which is not their numeric order.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "Pattern &Sizing", "", "", "", False)
        lngFlag = 233
        lngID = 242
        strCaption = "Add Columns"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 231
        lngID = 243
        strCaption = "Add Rows"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 234
        lngID = 244
        strCaption = "Remove Columns"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 232
        lngID = 245
        strCaption = "Remove Rows"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 4100
        lngID = 246
        ' Palette Tools groups its children with three separators: font and entry maintenance,
        ' usage and sort, palette load and save, and the default palette.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "Palette &Tools", "", "", "", False)
        lngFlag = 4119
        lngID = 266
        strCaption = "Change Font for all Symbols"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 4124
        lngID = 248
        strCaption = "Clear Unused Entries"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 4126
        lngID = 249
        strCaption = "Reduce Entries"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 4125
        lngID = 247
        strCaption = "Convert Palette Entries"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 4130
        lngID = 250
        strCaption = "Floss Usage"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 4165
        lngID = 269
        strCaption = "Edit User Defined Sort"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 4172
        lngID = 251
        strCaption = "Load Palette"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 4171
        lngID = 252
        strCaption = "Save Palette"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 4170
        lngID = 253
        strCaption = "Make Current Palette Default"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 1310
        lngID = 272
        ' Pattern Objects, flag 1310, holds two merge commands. The submenu is hidden by its flag
        ' just below.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "Pattern Objects", "", "", "", False)
        lngFlag = 1311
        lngID = 273
        strCaption = "Merge Selected to Background"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 1312
        lngID = 274
        strCaption = "Merge All objects to Background"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' Pattern Properties has flag 80 and id 105. The same pair is used for the Pattern
        ' Properties button on the Pattern Tools toolbar.
        lngFlag = 80
        lngID = 105
        strCaption = "Pattern &Properties..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 214
        lngID = 150
        strCaption = "&Options..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Both calls find their item by lngFlag: 285 is Center Characters and 1310 is the Pattern
        ' Objects submenu. The items still exist and can be shown again with the same flags.
        SetTBItemVisible(285, False)
        SetTBItemVisible(1310, False)

        '********************** ' ENHANCEMENTS TAB ************************

        popEnhancements = CType(CommandBars.ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, Language.CLang("&Enhancements")), XtremeCommandBars.CommandBarPopup)
        ' The Enhancements items reuse strParent as it stands, since strMenu still holds the value
        ' set for Tools.
        ctls = popEnhancements.CommandBar.Controls

        ' Open a Library (flag 260, id 406) shares its id with the Library panel entry but has its
        ' own flag. The same flag and id pair appears again on the Pattern Tools toolbar.
        lngFlag = 260
        lngID = 406
        strCaption = "&Open a Library..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 262
        lngID = 502
        strCaption = "&Create a New Library"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 834
        lngID = 503
        strCaption = "&Library Properties"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 832
        lngID = 504
        strCaption = "&Remove Selected Entry"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 833
        lngID = 505
        strCaption = "&Update Library"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' View Borders repeats the 186/405 pair from View > Panels > Borders, so both entries
        ' carry the same command flag.
        lngFlag = 186
        lngID = 405
        strCaption = "View Borders"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 272
        lngID = 511
        strCaption = "Create a Border"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 275
        lngID = 512
        strCaption = "Remove Border"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' Merge Border to Background uses id 274, the same id as "Merge All objects to Background"
        ' in Pattern Objects, but has its own flag, 276.
        lngFlag = 276
        lngID = 274
        strCaption = "Merge Border to Background"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 821
        lngID = 514
        strCaption = "&Edit Selected Border"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 822
        lngID = 515
        strCaption = "&Delete Selected Border"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 823
        lngID = 516
        strCaption = "&Update Borders"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' The stitched-font commands, flags 281 and 282, form the last group of the Enhancements
        ' menu.
        lngFlag = 281
        lngID = 413
        strCaption = "Create a Stitched Font"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 282
        lngID = 522
        strCaption = "Edit an Existing Font"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        'Window Items
        popWindow = CType(CommandBars.ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, Language.CLang("&Window")), XtremeCommandBars.CommandBarPopup)
        ' The Window items use flags 330–333, and Window List uses 35000. Their order in the menu
        ' comes from the order of the calls.
        ctls = popWindow.CommandBar.Controls
        lngFlag = 330
        lngID = 191
        strCaption = "&Cascade"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 332
        lngID = 192
        strCaption = "&Tile Vertically"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 331
        lngID = 193
        strCaption = "&Tile Horizontally"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 333
        lngID = 194
        strCaption = "&Arrange Icons"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 35000
        lngID = 195
        strCaption = "&Window List"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        'Help Items
        popHelp = CType(CommandBars.ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, Language.CLang("&Help")), XtremeCommandBars.CommandBarPopup)
        ' The Help dropdown is filled in order: help topics, then optional evaluation and web
        ' links, then updates, warnings, registration and About.
        ctls = popHelp.CommandBar.Controls
        lngFlag = 310
        lngID = 171
        strCaption = "&Contents..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 312
        lngID = 172
        strCaption = "&Index..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 316
        lngID = 173
        strCaption = "&Tutorials..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 313
        lngID = 174
        strCaption = "&Tip of the Day..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' DemoMode(False) decides whether the Evaluate entry is added at all. When it is added, it
        ' reuses id 174 from Tip of the Day but has its own flag, 329.
        If DemoMode(False) Then
            lngFlag = 329
            lngID = 174
            strCaption = "&Evaluate PCStitch Standard..."
            strGroup = ""
            strNote = ""
            strParent = strMenu
            blnBeginGroup = True
            AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        End If
        lngFlag = 320
        lngID = 175
        ' The web submenu begins a group. Its four children (flags 321, 322, 324 and 1326) are
        ' added directly to the submenu popup.
        ctlParent = AddSubMenu(ctls, lngFlag, lngID, "&PCStitch on the Web", "", "", "", True)
        lngFlag = 321
        lngID = 176
        strCaption = "PCStitch Home Page"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 322
        lngID = 177
        strCaption = "Technical Support"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 324
        lngID = 178
        strCaption = "PCStitch User Message Board"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' Flag 1326 with id 11 is reused by the Purchase Supplies button at the end of the Pattern
        ' Tools toolbar.
        lngFlag = 1326
        lngID = 11
        strCaption = "Purchase Supplies from TelbeNix"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctlParent.CommandBar.Controls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 314
        lngID = 180
        strCaption = "&Check for Updates..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 317
        lngID = 183
        strCaption = "&Reset Warning Messages..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' The Register Products entry is built only when AmIRegistered() is false and
        ' DemoMode(False) is false. In demo mode the File menu's Register && Unlock item is shown
        ' instead, near the end of this routine.
        If Not PCSRegistry.AmIRegistered() And Not DemoMode(False) Then
            lngFlag = 326
            lngID = 181
            strCaption = "&Register Products..."
            strGroup = ""
            strNote = ""
            strParent = strMenu
            blnBeginGroup = True
            AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        End If

        lngFlag = 315
        lngID = 182
        strCaption = "&About PCStitch..."
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' The Debug popup is created only when AppDebug() is true. Because it is added last, it
        ' sits to the right of Help. Its caption is passed as a literal, not through CLang.
        If AppDebug() Then
            popDebug = CType(CommandBars.ActiveMenuBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlPopup, 0, "&Debug"), XtremeCommandBars.CommandBarPopup)
            ctls = popDebug.CommandBar.Controls

            ' The three debug items use flags 1, 2 and 3 and all share lngID 10.
            lngFlag = 1
            lngID = 10
            strCaption = "&ALEX DEBUG"
            strGroup = ""
            strNote = ""
            strParent = strMenu
            blnBeginGroup = False
            AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

            lngFlag = 2
            lngID = 10
            strCaption = "&SAM DEBUG"
            strGroup = ""
            strNote = ""
            strParent = strMenu
            blnBeginGroup = False
            AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

            lngFlag = 3
            lngID = 10
            strCaption = "&Set Mode"
            strGroup = ""
            strNote = ""
            strParent = strMenu
            blnBeginGroup = False
            AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        End If

        '****************************************************************************************************************
        'toolbars
        '****************************************************************************************************************

        Dim cb As XtremeCommandBars.CommandBarComboBox

        'Standard Toolbar
        Dim tbStandard As XtremeCommandBars.CommandBar
        ' Each toolbar is added at the top docking position. The order of these Add calls and the
        ' DockRightOf calls below decide the default arrangement.
        tbStandard = CommandBars.Add(Language.CLang(PCStitchDefines.PCSForms.PCS_FRM_MAINFORM, PCStitchDefines.CL_Control_Type.MenuItem, "Standard"), XtremeCommandBars.XTPBarPosition.xtpBarTop)

        ' The gripper setting is read from the options for each bar as it is created. The same
        ' line is repeated for every toolbar below.
        tbStandard.ShowGripper = GetOption(PCSOption.TOOLBAR_ShowGripper).theBoolean
        ctls = tbStandard.Controls

        ' The Standard toolbar reuses the flag and id pairs of the File, Edit and View menu items,
        ' so each button and its menu item carry the same command flag.
        lngFlag = 100
        lngID = 100
        strCaption = "&New"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup) ' New
        lngFlag = 101
        lngID = 101
        strCaption = "&Open"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup) ' Open
        lngFlag = 103
        lngID = 102
        strCaption = "&Save"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup) ' Save

        lngFlag = 113
        lngID = 104
        strCaption = "&Print/Preview"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 123
        lngID = 201
        strCaption = Language.CLang("Cu&t")
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 121
        lngID = 202
        strCaption = "&Copy"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 122
        lngID = 203
        strCaption = "&Paste"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 120
        lngID = 204
        strCaption = "&Undo"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' The Zoom control is created through AddControl as a combo box (flag 154). The group
        ' break is set on the returned control afterwards instead of through the blnBeginGroup
        ' argument, which is False here.
        cb = CType(AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlComboBox, 154, 1, "&Zoom", "", "", strMenu, False), XtremeCommandBars.CommandBarComboBox)
        cb.BeginGroup = True
        ' DropDownListStyle is turned on for this combo; the font combo further down is set up the
        ' same way.
        cb.DropDownListStyle = True

        ' The zoom levels are listed from largest to smallest (800% down to 10%), followed by the
        ' three fit modes, so the fit entries always come last in the list.
        cb.AddItem("800%")
        cb.AddItem("400%")
        cb.AddItem("200%")
        cb.AddItem("150%")
        cb.AddItem("100%")
        cb.AddItem("75%")
        cb.AddItem("66%")
        cb.AddItem("50%")
        cb.AddItem("33%")
        cb.AddItem("25%")
        cb.AddItem("10%")
        cb.AddItem(ZOOM_FIT_PATTERN)
        cb.AddItem(ZOOM_FIT_WIDTH)
        cb.AddItem(ZOOM_FIT_HEIGHT)
        ' The combo is 60 wide on the toolbar, and its dropdown list is 100 wide.
        cb.Width = 60
        cb.DropDownWidth = 100

        lngFlag = 152
        lngID = 602
        strCaption = "&Zoom In"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup) ' ZoomIn

        lngFlag = 153
        lngID = 603
        strCaption = "&Zoom Out"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup) ' ZoomOut

        lngFlag = 156
        lngID = 611
        strCaption = "&Zoom to Area"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 155
        lngID = 612
        strCaption = "&Zoom Previous"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' View Available Colors reuses the 183/403 pair from View > Panels > Available Colors.
        lngFlag = 183
        lngID = 403
        strCaption = "&View Available Colors"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' These five buttons repeat the flags of the "Stitches Display As" submenu one for one,
        ' with XTB.VIEW_SDA_SOLIDBLOCKS as the first.
        lngFlag = XTB.VIEW_SDA_SOLIDBLOCKS
        lngID = 651
        strCaption = "&View As Solid &Blocks"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2001
        lngID = 652
        strCaption = "View as Symbols"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2005
        lngID = 654
        strCaption = "Blocks & Symbols"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2004
        lngID = 653
        strCaption = "View as Stitches"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2003
        lngID = 655
        strCaption = "View as Virtual Stitches"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' This gridlines button has flag 144, while the View menu's Grid Lines entry has flag 145;
        ' both use id 608.
        lngFlag = 144
        lngID = 608
        strCaption = "View &Gridlines"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup) 'View Gridlines

        'Pattern Tools Toolbar
        Dim tbPatternTools As XtremeCommandBars.CommandBar
        ' Pattern Tools is built like Standard and is later docked to its right.
        tbPatternTools = CommandBars.Add(Language.CLang(PCStitchDefines.PCSForms.PCS_FRM_MAINFORM, PCStitchDefines.CL_Control_Type.MenuItem, "Pattern Tools"), XtremeCommandBars.XTPBarPosition.xtpBarTop)
        tbPatternTools.ShowGripper = GetOption(PCSOption.TOOLBAR_ShowGripper).theBoolean
        ctls = tbPatternTools.Controls

        lngFlag = 211
        lngID = 208
        strCaption = "&Paint"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 210
        lngID = 209
        strCaption = "&Color Picker"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 218
        lngID = 214
        strCaption = "&Erase"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' The toolbar uses the child flags 2121 and 2122 of the Auto Backstitch submenu, not the
        ' submenu's own flag 2120.
        lngFlag = 2121
        lngID = 270
        strCaption = "&Multi Color Auto Backstitch"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2122
        lngID = 271
        strCaption = "&Single Color Auto Backstitch"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 221
        lngID = 211
        strCaption = "&Horizontal Mirror Mode"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 222
        lngID = 212
        strCaption = "&Vertical Mirror Mode"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 718
        lngID = 268
        strCaption = "&Reset Mirror Location"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' Text begins a group that runs through Instructions: the text tool, then library,
        ' borders, note and instructions buttons.
        lngFlag = 213
        lngID = 213
        strCaption = "&Text"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 260
        lngID = 406
        strCaption = "&Open a Library"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 186
        lngID = 405
        strCaption = "&View Borders"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' Add a Note has flag 217 but shares id 408 with the Pattern Notes panel entry.
        lngFlag = 217
        lngID = 408
        strCaption = "&Add a Note"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        lngFlag = 189
        lngID = 409
        strCaption = "Instructions"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 80
        lngID = 105
        strCaption = "Pattern Properties"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 1326
        lngID = 11
        strCaption = "Purchase Supplies"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' DockRightOf puts Pattern Tools on the same row as Standard, to its right. Both bars must
        ' already exist when it is called.
        DockRightOf(tbPatternTools, tbStandard)

        ' setup the stitch selection toolbar
        Dim tbStitchSelection As XtremeCommandBars.CommandBar
        ' Stitch Selection is not docked with DockRightOf. The four context bars that follow are
        ' docked to its right.
        tbStitchSelection = CommandBars.Add(Language.CLang(PCStitchDefines.PCSForms.PCS_FRM_MAINFORM, PCStitchDefines.CL_Control_Type.MenuItem, "Stitch Selection"), XtremeCommandBars.XTPBarPosition.xtpBarTop)
        tbStitchSelection.ShowGripper = GetOption(PCSOption.TOOLBAR_ShowGripper).theBoolean
        ctls = tbStitchSelection.Controls

        ' The stitch tools use flags 600–622 with ids 301–323. The Selection Tool comes first,
        ' even though its id, 323, is the highest.
        lngFlag = 600
        lngID = 323
        strCaption = "Selection Tool"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 601
        lngID = 301
        strCaption = "Full Stitch"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 606
        lngID = 302
        strCaption = "Smart Three Quarter"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 602
        lngID = 303
        strCaption = "Lower Left 3/4"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ' HideFlags is set from the raw value 16 on the corner-specific variants only (lower and
        ' upper, left and right, for 3/4, 1/4 and petite). The Smart variants, Full, Half, French
        ' Knot, Bead, Back Stitch and Specialty buttons are left as AddButton created them.
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 603
        lngID = 304
        strCaption = "Lower Right 3/4"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 605
        lngID = 305
        strCaption = "Upper Left 3/4"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 604
        lngID = 306
        strCaption = "Upper Right 3/4"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        ' Smart Quarter is the only quarter-stitch button whose returned control is not given
        ' HideFlags.
        lngFlag = 611
        lngID = 307
        strCaption = "Smart Quarter"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 609
        lngID = 308
        strCaption = "Lower Left 1/4"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 610
        lngID = 309
        strCaption = "Lower Right 1/4"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 607
        lngID = 310
        strCaption = "Upper Left 1/4"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 608
        lngID = 311
        strCaption = "Upper Right 1/4"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        ' Smart Petite is added without keeping the returned control, so nothing is changed on it
        ' after creation.
        lngFlag = 616
        lngID = 312
        strCaption = "Smart Petite"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 614
        lngID = 313
        strCaption = "Lower Left Petite"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 615
        lngID = 314
        strCaption = "Lower Right Petite"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 612
        lngID = 315
        strCaption = "Upper Left Petite"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        lngFlag = 613
        lngID = 316
        strCaption = "Upper Right Petite"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        ctl = AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)
        ctl.HideFlags = CType(16, XtremeCommandBars.XTPControlHideFlags)

        ' The two half-stitch buttons and the stitches after them are added without HideFlags.
        lngFlag = 617
        lngID = 317
        strCaption = "Upper Left Half"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 618
        lngID = 318
        strCaption = "Lower Left Half"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 619
        lngID = 319
        strCaption = "French Knot"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 620
        lngID = 320
        strCaption = "Bead"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 622
        lngID = 321
        strCaption = "Back Stitch"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 621
        lngID = 322
        strCaption = "Specialty Stitch"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' setup the text toolbar
        Dim tbText As XtremeCommandBars.CommandBar
        ' The Text bar's caption goes through the one-argument CLang.
        tbText = CommandBars.Add(Language.CLang("Text"), XtremeCommandBars.XTPBarPosition.xtpBarTop)
        tbText.ShowGripper = GetOption(PCSOption.TOOLBAR_ShowGripper).theBoolean

        ' This is read right after the Add call, so Count equals the position of the bar just
        ' added. For example, if three bars existed before, Count becomes 4 and 4 is stored. The
        ' index is used later to hide the bar through CommandBars.Item.
        gTextToolBarIndex = CommandBars.Count
        ctls = tbText.Controls

        ' The label has flag 0 and only shows the "Text:" caption at the start of the bar.
        AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlLabel, 0, 1, "Text:", "", "", strMenu, False)

        ' The True Type and Stitched radio buttons (3701 and 3702) are added one after the other,
        ' with no group break between them.
        AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlRadioButton, 3701, 1, "True Type", "", "", strMenu, False)
        AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlRadioButton, 3702, 1, "Stitched", "", "", strMenu, False)

        ' Two unlabelled combo boxes follow, 3703 (125 wide, dropdown 175) and 3704 (50 wide).
        ' They are created empty, and no items are added to them in this routine.
        cb = CType(AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlComboBox, 3703, 1, "", "", "", strMenu, False), XtremeCommandBars.CommandBarComboBox)
        cb.Width = 125
        cb.DropDownWidth = 175

        cb = CType(AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlComboBox, 3704, 1, "", "", "", strMenu, False), XtremeCommandBars.CommandBarComboBox)
        cb.Width = 50

        ' The Bold and Italic buttons here (flags 3713 and 3714) reuse ids 535 and 536, the same
        ' ids as the Note Format bar's Bold and Italic, but have their own flags.
        lngFlag = 3713
        lngID = 535
        strCaption = "Bold"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 3714
        lngID = 536
        strCaption = "Italic"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' The alignment buttons use flags 3710–3712 with ids 531–533. The Note Format bar reuses
        ' these ids with flags 345–347.
        lngFlag = 3710
        lngID = 531
        strCaption = "Align Left"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 3711
        lngID = 532
        strCaption = "Align Center"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 3712
        lngID = 533
        strCaption = "Align Right"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' add the appropriate type
        PatTools_Text_InitType()

        ' The Text bar is docked after PatTools_Text_InitType has run, so the call acts on the
        ' fully built bar.
        DockRightOf(tbText, tbStitchSelection)

        ' The bar is hidden as soon as it is built, and it is hidden again later through
        ' gTextToolBarIndex.
        tbText.Visible = False

        ' setup the browser toolbar
        Dim tbNote As XtremeCommandBars.CommandBar
        ' tbNote holds the Browser bar. Its position is captured in gBrowserBarIndex right after
        ' Add, the same way as for the Text bar.
        tbNote = CommandBars.Add(Language.CLang("Browser"), XtremeCommandBars.XTPBarPosition.xtpBarTop)
        tbNote.ShowGripper = GetOption(PCSOption.TOOLBAR_ShowGripper).theBoolean
        gBrowserBarIndex = CommandBars.Count
        ctls = tbNote.Controls

        AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlLabel, 0, 1, "Browser:", "", "", strMenu, False)

        ' The navigation buttons use flags 460, 461, 463 and 466 with ids 551–554.
        lngFlag = 460
        lngID = 551
        strCaption = "Navigate Back"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 461
        lngID = 552
        strCaption = "Navigate Forward"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 463
        lngID = 553
        strCaption = "Home"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 466
        lngID = 554
        strCaption = "Print"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' This is the second bar docked right of Stitch Selection. It is hidden right after
        ' docking.
        DockRightOf(tbNote, tbStitchSelection)
        tbNote.Visible = False

        Dim fonts As System.Drawing.Text.InstalledFontCollection
        ' The installed-font collection is created once and used only to fill the Font combo on
        ' the Note Format bar. It is disposed after that loop.
        fonts = New System.Drawing.Text.InstalledFontCollection

        ' setup the note format toolbar
        Dim tbNoteFormat As XtremeCommandBars.CommandBar
        tbNoteFormat = CommandBars.Add(Language.CLang("Note Format"), XtremeCommandBars.XTPBarPosition.xtpBarTop)
        tbNoteFormat.ShowGripper = GetOption(PCSOption.TOOLBAR_ShowGripper).theBoolean
        ' The index is captured before the "Color Popup" bar is added further down, so that Add
        ' does not change the value stored here.
        gNoteToolBarIndex = CommandBars.Count
        ctls = tbNoteFormat.Controls

        ' The Font combo (flag 340) is created with blnBeginGroup True and set to list style.
        cb = CType(AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlComboBox, 340, 1, "Font", "", "", strMenu, True), XtremeCommandBars.CommandBarComboBox)
        cb.Width = 140
        cb.DropDownListStyle = True

        Dim fFam As System.Drawing.FontFamily
        ' Family names are added in the order the collection returns them. The combo keeps only
        ' the name strings, so disposing the collection afterwards does not affect it.
        For Each fFam In fonts.Families
            cb.AddItem(fFam.Name)
        Next
        fonts.Dispose()
        ' The Size combo (flag 341) is 60 wide and gets its items with explicit positions starting
        ' at 1.
        cb = CType(AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlComboBox, 341, 1, "Size", "", "", strMenu, True), XtremeCommandBars.CommandBarComboBox)
        cb.Width = 60

        ' The sizes run from 8 to 72, placed at positions 1 to 16, so each size is at a fixed
        ' position.
        cb.AddItem("8", 1)
        cb.AddItem("9", 2)
        cb.AddItem("10", 3)
        cb.AddItem("11", 4)
        cb.AddItem("12", 5)
        cb.AddItem("14", 6)
        cb.AddItem("16", 7)
        cb.AddItem("18", 8)
        cb.AddItem("20", 9)
        cb.AddItem("22", 10)
        cb.AddItem("24", 11)
        cb.AddItem("26", 12)
        cb.AddItem("28", 13)
        cb.AddItem("36", 14)
        cb.AddItem("48", 15)
        cb.AddItem("72", 16)
        cb.DropDownListStyle = True
        ' ListIndex is set after the items and the list style. With positions starting at 1,
        ' ListIndex 3 selects the item added at position 3, "10".
        cb.ListIndex = 3

        ' The formatting buttons use flags 342–349 and 360. Bold, Italic, Underline and the three
        ' alignments reuse ids 535–537 and 531–533.
        lngFlag = 342
        lngID = 535
        strCaption = "Bold"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 343
        lngID = 536
        strCaption = "Italic"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 344
        lngID = 537
        strCaption = "Underline"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 345
        lngID = 531
        strCaption = "Align Left"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 346
        lngID = 532
        strCaption = "Center"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 347
        lngID = 533
        strCaption = "Align Right"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 348
        lngID = 539
        strCaption = "&Decrease Indent"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 349
        lngID = 538
        strCaption = "&Increase Indent"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 360
        lngID = 540
        strCaption = "&Bullets"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        Dim fBar As XtremeCommandBars.CommandBar
        Dim cbpFltBG As XtremeCommandBars.CommandBarPopupColor

        ' The color button is created from the class name passed to CreateCommandBarControl, not
        ' through AddButton, so its id, tooltip and style are all set here directly.
        cbpFltBG = CType(CommandBars.CreateCommandBarControl("CXTPControlPopupColor"), XtremeCommandBars.CommandBarPopupColor)
        cbpFltBG.Id = 560
        cbpFltBG.TooltipText = "Highlight Color"
        cbpFltBG.Style = XtremeCommandBars.XTPButtonStyle.xtpButtonIcon
        ' The color button is added to ctls, which still points at the Note Format bar, so it
        ' appears after Bullets.
        ctls.AddControl(cbpFltBG)

        'Highlight Color Picker
        fBar = CommandBars.Add("Color Popup", XtremeCommandBars.XTPBarPosition.xtpBarPopup)
        fBar.SetPopupToolBar(True)
        ' Linking the popup bar to the color button is what makes it open from that button. The
        ' popup's own controls are added after the link is made.
        cbpFltBG.CommandBar = fBar

        Dim ccs As XtremeCommandBars.CommandBarControlColorSelector

        ' The color selector (id 350) is created by class name and is the first control on the
        ' popup bar.
        ccs = CType(CommandBars.CreateCommandBarControl("CXTPControlColorSelector"), XtremeCommandBars.CommandBarControlColorSelector)
        ccs.Id = 350
        fBar.Controls.AddControl(ccs)

        ' "More Colors..." is a plain button added below the selector. ctl is reused here, and its
        ' id (351) and width (150) are set after creation.
        ctl = fBar.Controls.Add(XtremeCommandBars.XTPControlType.xtpControlButton, 0, "More Colors...")
        ctl.Id = 351
        ctl.Width = 150

        ' Note Format is docked right of Stitch Selection but not hidden here. It is hidden only
        ' through gNoteToolBarIndex further down.
        DockRightOf(tbNoteFormat, tbStitchSelection)

        'Underlay Toolbar
        Dim cbUnderlay As XtremeCommandBars.CommandBar
        cbUnderlay = CommandBars.Add(Language.CLang("Underlay"), XtremeCommandBars.XTPBarPosition.xtpBarTop)

        cbUnderlay.ShowGripper = GetOption(PCSOption.TOOLBAR_ShowGripper).theBoolean
        ' The index is read after the Color Popup bar was added, so it accounts for that extra bar
        ' in Count.
        gUnderlayBarIndex = CommandBars.Count
        ctls = cbUnderlay.Controls

        AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlLabel, 0, 1, "Underlay:", "", "", strMenu, False)

        ' View Underlay Image (flag 2484) begins a group right after the "Underlay:" label.
        lngFlag = 2484
        lngID = 259
        strCaption = "View Underlay Image"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' The nudge buttons are added in the order left, right, up, down, with flags 2481, 2480,
        ' 2482 and 2483, which is not ascending order.
        lngFlag = 2481
        lngID = 255
        strCaption = "Nudge Underlay Left"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2480
        lngID = 256
        strCaption = "Nudge Underlay Right"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2482
        lngID = 257
        strCaption = "Nudge Underlay Up"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2483
        lngID = 258
        strCaption = "Nudge Underlay Down"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' The nudge-amount combo (flag 2488) is 35 wide and placed after the four nudge buttons.
        cb = CType(AddControl(ctls, XtremeCommandBars.XTPControlType.xtpControlComboBox, 2488, 1, "Underlay Nudge Amount", "", "", strMenu, False), XtremeCommandBars.CommandBarComboBox)

        cb.Width = 35

        ' Values 1–10 are placed at positions 1–10, so an item's position equals its value. No
        ' ListIndex is set, so no value is selected here.
        cb.AddItem("1", 1)
        cb.AddItem("2", 2)
        cb.AddItem("3", 3)
        cb.AddItem("4", 4)
        cb.AddItem("5", 5)
        cb.AddItem("6", 6)
        cb.AddItem("7", 7)
        cb.AddItem("8", 8)
        cb.AddItem("9", 9)
        cb.AddItem("10", 10)

        ' Reset Nudge, Clear Underlay Image and Underlay Image Properties close the bar. The first
        ' two each start their own group.
        lngFlag = 2489
        lngID = 260
        strCaption = "Reset Nudge"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2485
        lngID = 225
        strCaption = "Clear Underlay Image"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = True
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        lngFlag = 2486
        lngID = 223
        strCaption = "Underlay Image Properties"
        strGroup = ""
        strNote = ""
        strParent = strMenu
        blnBeginGroup = False
        AddButton(ctls, lngFlag, lngID, strCaption, strGroup, strNote, strParent, blnBeginGroup)

        ' These two lines dock the Underlay bar right of Stitch Selection and hide it; it is
        ' hidden again through gUnderlayBarIndex below.
        DockRightOf(cbUnderlay, tbStitchSelection)
        cbUnderlay.Visible = False

        ' The first argument is the Windows accelerator modifier: FCONTROL, FALT or 0 for
        ' none. The last argument is the command's lngFlag, so it has to match the flags used
        ' above. Letters are given as their upper-case virtual-key codes.
        CommandBars.KeyBindings.Add(FCONTROL, Asc("N"), 100) ' MSG_FILE_NEW
        CommandBars.KeyBindings.Add(FCONTROL, Asc("O"), 101) ' MSG_FILE_OPEN
        CommandBars.KeyBindings.Add(FCONTROL, Asc("S"), 103)
        CommandBars.KeyBindings.Add(FCONTROL, Asc("s"), 102)
        CommandBars.KeyBindings.Add(FCONTROL, Asc("P"), 113) ' MSG_FILE_PRINT
        ' Alt+F4 exits
        CommandBars.KeyBindings.Add(FALT, WinAPI.TC.VK_F4, 119)
        CommandBars.KeyBindings.Add(FCONTROL, Asc("Z"), 120) ' MSG_EDIT_UNDO
        CommandBars.KeyBindings.Add(FCONTROL, Asc("X"), 123) ' MSG_EDIT_CUT
        CommandBars.KeyBindings.Add(FCONTROL, Asc("C"), 121) ' MSG_EDIT_COPY
        CommandBars.KeyBindings.Add(FCONTROL, Asc("V"), 122) ' MSG_EDIT_PASTE

        ' These bindings pass 0 as the modifier, so a bare F2, F3 or F4 triggers Zoom In, Zoom Out
        ' or Zoom to Fit. Bare F4 (flag 151) and Alt+F4 (flag 119) are told apart only by the
        ' modifier.
        CommandBars.KeyBindings.Add(0, WinAPI.TC.VK_F2, 152) ' Zoom In
        CommandBars.KeyBindings.Add(0, WinAPI.TC.VK_F3, 153) ' Zoom Out
        CommandBars.KeyBindings.Add(0, WinAPI.TC.VK_F4, 151) ' Zoom to Fit

        Dim ctrl As System.Windows.Forms.Control
        ' The main form's child controls are searched for the MDI client area, and its handle is
        ' passed to the command bars. If there is no MdiClient control, this call is never made.
        For Each ctrl In gfrmMainForm.Controls
            If ctrl.GetType Is GetType(System.Windows.Forms.MdiClient) Then
                CommandBars.SetMDIClient(ctrl.Handle.ToInt32)
            End If
        Next

        CommandBars.ScaleMode = CType(1, XtremeCommandBars.XTPScaleMode)
        ' The icons are attached only after every control exists. The icon set comes from the
        ' image manager fetched at the start of the routine.
        CommandBars.Icons = ImageManager.Icons
        CommandBars.BringToFront()

        ' The four context bars are hidden by the indexes recorded right after each one was
        ' created. If another bar were added between an Add call and its Count read, these lookups
        ' would point at the wrong bar.
        CommandBars.Item(gNoteToolBarIndex).Visible = False
        CommandBars.Item(gTextToolBarIndex).Visible = False
        CommandBars.Item(gBrowserBarIndex).Visible = False
        CommandBars.Item(gUnderlayBarIndex).Visible = False

        ' Customization is enabled before any saved layout is loaded.
        CommandBars.EnableCustomization(True)
        ' A forced reset skips this block, so the default layout built above is kept as it is.
        If Not blnForceReset Then
            ' The saved layout is applied only when the stored ToolBarVersionCheck value equals
            ' 90002. For example, if it holds any other number, the else branch writes 90002 and
            ' no saved layout is loaded this time; the next non-forced call finds 90002 and loads
            ' the saved layout.
            Dim lngVersion As Integer = GetOption(PCSOption.ToolBarVersionCheck).theNumber
            If lngVersion = 90002 Then
                Dim strState As String
                strState = GetCommandBarState()
                ' An empty saved state means there is nothing to restore, so the freshly built
                ' layout stays in place.
                If strState <> "" Then
                    CommandBars.LoadStateFromString(strState, True, True, True)
                End If
            Else
                SetOption(PCSOption.ToolBarVersionCheck, 90002)
            End If
        End If
        ' The layout is recalculated after docking, hiding and the optional state load, so the bar
        ' positions reflect all of them.
        CommandBars.RecalcLayout()

        ' MRU setup runs after the saved layout has been loaded.
        SetupMRUFiles()
        ' Register && Unlock (flag 94) is shown only in demo mode. Because this runs after the
        ' layout load, it is the last visibility change made to that item in this routine.
        If DemoMode(False) Then
            SetTBItemVisible(94, True)
        End If
        ' The toolbar appearance options are applied last, so they take effect after any saved
        ' layout has been loaded. Each one is read fresh from GetOption.
        CommandBars.PaintManager.FlatMenuBar = GetOption(PCSOption.TOOLBAR_Flat).theBoolean
        CommandBars.PaintManager.FlatToolBar = GetOption(PCSOption.TOOLBAR_Flat).theBoolean
        CommandBars.Options.UseDisabledIcons = GetOption(PCSOption.TOOLBAR_UseDisabledIcons).theBoolean
        CommandBars.Options.UseFadedIcons = GetOption(PCSOption.TOOLBAR_UseFadedIcons).theBoolean
        CommandBars.Options.IconsWithShadow = GetOption(PCSOption.TOOLBAR_IconsWithShadow).theBoolean
        CommandBars.Options.ShowTextBelowIcons = GetOption(PCSOption.TOOLBAR_ShowTextBelowIcons).theBoolean
        ' Status-bar visibility is also taken from the options, after the layout has been built.
        CommandBars.StatusBar.Visible = GetOption(PCSOption.TOOLBAR_ShowStatusBar).theBoolean
        ' VisualTheme is assigned the option's numeric value directly.
        CommandBars.VisualTheme = GetOption(PCSOption.TOOLBAR_VisualTheme).theNumber

    End Sub


End Module
