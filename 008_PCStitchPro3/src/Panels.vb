''' <summary>
''' Builds the main window's docking-pane layout in two variants, Pro and Standard, and reports
''' whether a given pane is open. Each build routine binds the docking control to the form's MDI
''' client and optionally destroys all existing panes. It then creates every pane from sizes held in
''' stored options, groups some panes as tabs and sets which ones start hidden or closed. After that
''' it applies display options and icons, and it restores a saved layout string only when the stored
''' layout version equals 90002. The variants differ in docking side, in the browser pane that only
''' Standard creates, in which panes end hidden or closed, and in the option key that holds the
''' saved layout. IsPaneVisible finds panes by the same ids the build routines assign.
''' </summary>
Module Panels


    ''' <summary>
    ''' Returns True only when a pane with this id exists in the main docking control and is not
    ''' closed; an id with no pane gives False.
    ''' </summary>
    Public Function IsPaneVisible(ByVal thePane As PCStitchDefines.PCSPanels) As Boolean

        Dim dkpBase As AxXtremeDockingPane.AxDockingPane = PCStitchExecute.MainPanels()
        Dim thePaneObject As XtremeDockingPane.Pane

        ' Start from False so that a failed lookup falls through to the not-visible result.
        IsPaneVisible = False
        ' Panes are found by the numeric id set through CreatePane and .Id in the build routines,
        ' so the enum value passed here must match the value used there.
        thePaneObject = dkpBase.FindPane(thePane)
        If thePaneObject Is Nothing = False Then
            ' Only the Closed flag is tested, so a pane that is hidden but not closed still counts
            ' as visible.
            If thePaneObject.Closed = True Then
                IsPaneVisible = False
            Else
                IsPaneVisible = True
            End If
        End If

    End Function


    ''' <summary>
    ''' Builds the Pro layout, with the color lists docked left and the library-style panes docked
    ''' right. With blnForceReset True, existing panes are destroyed and the saved layout is not
    ''' loaded, so the defaults below are what the user sees.
    ''' </summary>
    Public Sub BuildProPanels(ByVal blnForceReset As Boolean)

        'Tell the docking panels what the MDI Client is

        Dim dkpBase As AxXtremeDockingPane.AxDockingPane = PCStitchExecute.MainPanels()
        Dim cbrBase As AxXtremeCommandBars.AxCommandBars = PCStitchExecute.MainCommandBars()
        Dim imlBase As AxXtremeCommandBars.AxImageManager = PCStitchExecute.MainImages()
        Dim dpnAvailList As XtremeDockingPane.Pane
        Dim dpnBorder As XtremeDockingPane.Pane
        Dim dpnFlossProperties As XtremeDockingPane.Pane
        Dim dpnLibrary As XtremeDockingPane.Pane
        Dim dpnSymbols As XtremeDockingPane.Pane
        Dim dpnCustomStitch As XtremeDockingPane.Pane
        Dim dpnNotes As XtremeDockingPane.Pane
        Dim dpnInstructions As XtremeDockingPane.Pane
        Dim dpnDEBUG As XtremeDockingPane.Pane
        Dim dpnLibrarian As XtremeDockingPane.Pane
        Dim dpnPalette As XtremeDockingPane.Pane
        Dim tmpHeight As Integer
        Dim tmpWidth As Integer
        Dim mdiTrack As Integer
        Dim AllRows As Integer
        Dim RowPad As Integer
        Dim tmpPaletteEntrySize As Integer

        ' The docking control needs the MDI client's window handle so panes dock around the
        ' document area; any MdiClient child of the main form is passed, and if none is found no
        ' client is set.
        For Each objControl As Windows.Forms.Control In Main.gfrmMainForm.Controls
            If objControl.GetType Is GetType(MdiClient) Then
                dkpBase.SetMDIClient(objControl.Handle.ToInt32)
            End If
        Next

        ' Destroying first stops CreatePane from adding a second set of panes on a rebuild.
        If blnForceReset = True Then
            dkpBase.DestroyAll()
        End If

        ' Palette height is derived from three stored options, with "1", "5" and "25" passed as
        ' their defaults.
        AllRows = PCStitchOptions.GetOption("PaletteDisplayRows", "1").theNumber
        RowPad = PCStitchOptions.GetOption("PaletteDisplayRowPad", "5").theNumber
        tmpPaletteEntrySize = PCStitchOptions.GetOption("PaletteDisplayEntrySize", "25").theNumber
        ' With the defaults this gives 1 * (25 + 5) + 5 = 35, meaning one row of 25-pixel entries
        ' with 5 pixels of padding above and below.
        mdiTrack = AllRows * (tmpPaletteEntrySize + RowPad) + RowPad
        dpnPalette = dkpBase.CreatePane(PCStitchDefines.PCSPanels.PaletteList, 200, mdiTrack, XtremeDockingPane.DockingDirection.xtpPaneDockBottom)
        dpnPalette.Id = PCStitchDefines.PCSPanels.PaletteList
        dpnPalette.Title = "Floss Palette"
        ' The minimum is one entry wide and one entry plus 5 high, so 25 by 30 with the defaults,
        ' which is just under the 35 computed above.
        dpnPalette.MinTrackSize.SetSize(tmpPaletteEntrySize, tmpPaletteEntrySize + 5)
        dpnPalette.IconId = 401

        ' Each later pane reads its own Width and Height options keyed by its pane id, and the
        ' strings given here are the fallback values.
        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.AvailList, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.AvailList, "Height", "200").theNumber
        ' The initial height is fixed at 800; the stored Height only sets the minimum track size
        ' below.
        dpnAvailList = dkpBase.CreatePane(PCStitchDefines.PCSPanels.AvailList, tmpWidth, 800, XtremeDockingPane.DockingDirection.xtpPaneDockLeft)
        dpnAvailList.Id = PCStitchDefines.PCSPanels.AvailList
        dpnAvailList.Title = "Available Colors"
        dpnAvailList.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnAvailList.IconId = 403

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Symbols, "Width", "225").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Symbols, "Height", "100").theNumber
        dpnSymbols = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Symbols, tmpWidth, 120, XtremeDockingPane.DockingDirection.xtpPaneDockLeft)
        dpnSymbols.Id = PCStitchDefines.PCSPanels.Symbols
        ' Attaching to the Available Colors pane puts Symbols in the same tabbed group on the left
        ' instead of giving it a separate dock.
        dpnSymbols.AttachTo(dpnAvailList)
        dpnSymbols.Title = "Symbols"
        dpnSymbols.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnSymbols.IconId = 402

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.FlossProperties, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.FlossProperties, "Height", "100").theNumber
        ' Floss Properties joins the same left-side tab group as Symbols.
        dpnFlossProperties = dkpBase.CreatePane(PCStitchDefines.PCSPanels.FlossProperties, tmpWidth, 120, XtremeDockingPane.DockingDirection.xtpPaneDockLeft)
        dpnFlossProperties.Id = PCStitchDefines.PCSPanels.FlossProperties
        dpnFlossProperties.AttachTo(dpnAvailList)
        dpnFlossProperties.Title = "Floss Properties"
        dpnFlossProperties.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnFlossProperties.IconId = 404

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Librarian, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Librarian, "Height", "100").theNumber
        ' Pattern Browser docks on its own on the right, with a fixed starting height of 120, and
        ' it is hidden further down.
        dpnLibrarian = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Librarian, tmpWidth, 120, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnLibrarian.Id = PCStitchDefines.PCSPanels.Librarian
        dpnLibrarian.Title = "Pattern Browser"
        dpnLibrarian.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnLibrarian.IconId = 411

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Library, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Library, "Height", "100").theNumber
        ' From Libraries onward the stored Height sets both the initial and the minimum height.
        dpnLibrary = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Library, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnLibrary.Id = PCStitchDefines.PCSPanels.Library
        dpnLibrary.Title = "Libraries"
        dpnLibrary.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnLibrary.IconId = 406

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Border, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Border, "Height", "100").theNumber
        dpnBorder = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Border, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnBorder.Id = PCStitchDefines.PCSPanels.Border
        dpnBorder.Title = "Borders"
        dpnBorder.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnBorder.IconId = 405

        ' In Pro the Specialty Stitches default width is 58, not the 208 used in the Standard
        ' layout.
        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.CustomStitch, "Width", "58").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.CustomStitch, "Height", "70").theNumber
        dpnCustomStitch = dkpBase.CreatePane(PCStitchDefines.PCSPanels.CustomStitch, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnCustomStitch.Id = PCStitchDefines.PCSPanels.CustomStitch
        dpnCustomStitch.Title = "Specialty Stitches"
        dpnCustomStitch.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnCustomStitch.IconId = 407

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Notes, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Notes, "Height", "100").theNumber
        dpnNotes = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Notes, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnNotes.Id = PCStitchDefines.PCSPanels.Notes
        ' Notes is tabbed with Libraries, which is closed below, and Notes is itself hidden at the
        ' end of this routine.
        dpnNotes.AttachTo(dpnLibrary)
        dpnNotes.Title = "Notes"
        dpnNotes.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnNotes.IconId = 408

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Instructions, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Instructions, "Height", "100").theNumber
        dpnInstructions = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Instructions, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnInstructions.Id = PCStitchDefines.PCSPanels.Instructions
        ' Instructions is marked hidden as soon as it is created and is closed again further down.
        dpnInstructions.Hidden = True
        dpnInstructions.Title = Language.CLang("Instructions")
        dpnInstructions.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnInstructions.IconId = 409

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.DEBUG, "Width", "100").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.DEBUG, "Height", "100").theNumber
        dpnDEBUG = dkpBase.CreatePane(PCStitchDefines.PCSPanels.DEBUG, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnDEBUG.Id = PCStitchDefines.PCSPanels.DEBUG
        dpnDEBUG.AttachTo(dpnLibrary)
        dpnDEBUG.Title = "DEBUG"
        dpnDEBUG.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnDEBUG.IconId = 412
        ' The DEBUG pane is created so that it exists and can be found by id, but it starts
        ' closed.
        dpnDEBUG.Close()

        ' Selecting Available Colors makes it the active tab of its group after the two attached
        ' panes were added.
        dpnAvailList.Select()

        ' Hidden panes stay in the layout and can be brought back, while Close is used below for
        ' the panes that start fully closed.
        dpnBorder.Hide()
        dpnCustomStitch.Hide()
        dpnLibrarian.Hide()

        dpnInstructions.Close()
        dpnLibrary.Close()

        ' Linking the command bars lets the docking control work with the main window's toolbars
        ' and menus.
        dkpBase.SetCommandBars(cbrBase.GetDispatch())
        dkpBase.ScaleMode = XtremeDockingPane.XTPScaleMode.xtpScaleMDA

        ' Appearance switches come from stored options and are applied on every build, even when a
        ' saved layout is loaded afterwards.
        dkpBase.Options.ShowDockingContextStickers = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_ShowDockingContextStickers).theBoolean
        dkpBase.Options.ThemedFloatingFrames = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_ThemedFloatingFrames).theBoolean
        dkpBase.Options.LunaColors = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_LunaColors).theBoolean
        dkpBase.Options.FloatingFrameCaption = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_FloatingFrameCaption).theString
        dkpBase.Options.AlphaDockingContext = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_AlphaDockingContext).theBoolean

        ' The IconId values set above index into this shared image manager's icon set.
        dkpBase.Icons = imlBase.Icons
        dkpBase.VisualTheme = XtremeDockingPane.VisualTheme.xtpThemeOffice2003

        ' The saved layout is applied only after every pane exists so it can reposition the panes
        ' with the ids created above.
        If blnForceReset = False Then
            Dim lngProperStateNumber As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PanelVersionCheck).theNumber

            ' The stored version must equal 90002 for the saved string to be trusted. Any other
            ' value, including none being stored, skips loading and keeps the defaults built
            ' above.
            If lngProperStateNumber = 90002 Then
                Dim PanelState As String = PCStitchOptions.GetOption("TheProPanelState", "NONE").theString
                ' "NONE" is the fallback passed for a missing saved layout, and in that case the
                ' built defaults are kept.
                If PanelState <> "NONE" Then
                    dkpBase.LoadStateFromString(PanelState)
                End If
            Else
                ' Recording 90002 means later runs will try the saved Pro layout string.
                PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PanelVersionCheck, 90002)

            End If

        End If

        ' Notes is hidden last, so it starts hidden even when a saved layout showed it.
        PCStitchExecute.HidePanel(PCStitchDefines.PCSPanels.Notes)

    End Sub

    ''' <summary>
    ''' Builds the Standard layout in the same order as the Pro routine, but the color lists dock
    ''' right, a browser pane is added to their tab group, and the saved layout is read from a
    ''' separate option key.
    ''' </summary>
    Public Sub BuildStandardPanels(ByVal blnForceReset As Boolean)

        'Tell the docking panels what the MDI Client is

        Dim dkpBase As AxXtremeDockingPane.AxDockingPane = PCStitchExecute.MainPanels()
        Dim cbrBase As AxXtremeCommandBars.AxCommandBars = PCStitchExecute.MainCommandBars()
        Dim imlBase As AxXtremeCommandBars.AxImageManager = PCStitchExecute.MainImages()
        Dim dpnAvailList As XtremeDockingPane.Pane
        Dim dpnWebBrowser As XtremeDockingPane.Pane
        Dim dpnFlossProperties As XtremeDockingPane.Pane
        Dim dpnLibrary As XtremeDockingPane.Pane
        Dim dpnSymbols As XtremeDockingPane.Pane
        Dim dpnBorder As XtremeDockingPane.Pane
        Dim dpnCustomStitch As XtremeDockingPane.Pane
        Dim dpnNotes As XtremeDockingPane.Pane
        Dim dpnInstructions As XtremeDockingPane.Pane
        Dim dpnDEBUG As XtremeDockingPane.Pane
        Dim dpnLibrarian As XtremeDockingPane.Pane
        Dim dpnPalette As XtremeDockingPane.Pane
        Dim tmpHeight As Integer
        Dim tmpWidth As Integer
        Dim mdiTrack As Integer
        Dim AllRows As Integer
        Dim RowPad As Integer
        Dim tmpPaletteEntrySize As Integer

        For Each objControl As Windows.Forms.Control In Main.gfrmMainForm.Controls
            If objControl.GetType Is GetType(MdiClient) Then
                dkpBase.SetMDIClient(objControl.Handle.ToInt32)
            End If
        Next

        ' As in the Pro routine, this prevents a duplicate pane set and, together with the check
        ' below, ignores any saved layout.
        If blnForceReset = True Then
            dkpBase.DestroyAll()
        End If

        AllRows = PCStitchOptions.GetOption("PaletteDisplayRows", "1").theNumber
        RowPad = PCStitchOptions.GetOption("PaletteDisplayRowPad", "5").theNumber
        tmpPaletteEntrySize = PCStitchOptions.GetOption("PaletteDisplayEntrySize", "25").theNumber
        ' This is the same palette height formula as in Pro, giving 35 with the default options.
        mdiTrack = AllRows * (tmpPaletteEntrySize + RowPad) + RowPad

        dpnPalette = dkpBase.CreatePane(PCStitchDefines.PCSPanels.PaletteList, 200, mdiTrack, XtremeDockingPane.DockingDirection.xtpPaneDockBottom)
        dpnPalette.Id = PCStitchDefines.PCSPanels.PaletteList
        dpnPalette.Title = "Floss Palette"
        dpnPalette.MinTrackSize.SetSize(tmpPaletteEntrySize, tmpPaletteEntrySize + 5)
        dpnPalette.IconId = 401

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.AvailList, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.AvailList, "Height", "200").theNumber
        ' Unlike Pro, Available Colors and its tab group dock on the right side.
        dpnAvailList = dkpBase.CreatePane(PCStitchDefines.PCSPanels.AvailList, tmpWidth, 800, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnAvailList.Id = PCStitchDefines.PCSPanels.AvailList
        dpnAvailList.Title = "Available Colors"
        dpnAvailList.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnAvailList.IconId = 403

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Symbols, "Width", "225").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Symbols, "Height", "100").theNumber
        dpnSymbols = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Symbols, tmpWidth, 120, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnSymbols.Id = PCStitchDefines.PCSPanels.Symbols
        dpnSymbols.AttachTo(dpnAvailList)
        dpnSymbols.Title = "Symbols"
        dpnSymbols.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnSymbols.IconId = 402

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.FlossProperties, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.FlossProperties, "Height", "100").theNumber
        dpnFlossProperties = dkpBase.CreatePane(PCStitchDefines.PCSPanels.FlossProperties, tmpWidth, 120, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnFlossProperties.Id = PCStitchDefines.PCSPanels.FlossProperties
        dpnFlossProperties.AttachTo(dpnAvailList)
        dpnFlossProperties.Title = "Floss Properties"
        dpnFlossProperties.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnFlossProperties.IconId = 404

        ' The Browser pane exists only in this layout, with 350 by 350 as its defaults, and it
        ' shares icon 409 with Instructions.
        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.WebBrowser, "Width", "350").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.WebBrowser, "Height", "350").theNumber
        dpnWebBrowser = dkpBase.CreatePane(PCStitchDefines.PCSPanels.WebBrowser, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnWebBrowser.Id = PCStitchDefines.PCSPanels.WebBrowser
        ' Browser joins the Available Colors tab group; it is closed below and hidden again at the
        ' end.
        dpnWebBrowser.AttachTo(dpnAvailList)
        dpnWebBrowser.Title = Language.CLang("Browser")
        dpnWebBrowser.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnWebBrowser.IconId = 409

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Librarian, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Librarian, "Height", "100").theNumber
        dpnLibrarian = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Librarian, tmpWidth, 120, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnLibrarian.Id = PCStitchDefines.PCSPanels.Librarian
        dpnLibrarian.Title = "Pattern Browser"
        dpnLibrarian.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnLibrarian.IconId = 411

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Library, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Library, "Height", "100").theNumber
        dpnLibrary = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Library, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnLibrary.Id = PCStitchDefines.PCSPanels.Library
        dpnLibrary.Title = "Libraries"
        dpnLibrary.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnLibrary.IconId = 406

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Border, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Border, "Height", "100").theNumber
        dpnBorder = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Border, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnBorder.Id = PCStitchDefines.PCSPanels.Border
        dpnBorder.Title = "Borders"
        dpnBorder.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnBorder.IconId = 405

        ' The Standard default width for Specialty Stitches is 208, against 58 in Pro.
        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.CustomStitch, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.CustomStitch, "Height", "70").theNumber
        dpnCustomStitch = dkpBase.CreatePane(PCStitchDefines.PCSPanels.CustomStitch, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnCustomStitch.Id = PCStitchDefines.PCSPanels.CustomStitch
        dpnCustomStitch.Title = "Specialty Stitches"
        dpnCustomStitch.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnCustomStitch.IconId = 407

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Notes, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Notes, "Height", "100").theNumber
        ' Here Notes is not attached to Libraries, so it docks separately on the right.
        dpnNotes = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Notes, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnNotes.Id = PCStitchDefines.PCSPanels.Notes
        dpnNotes.Title = "Notes"
        dpnNotes.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnNotes.IconId = 408

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Instructions, "Width", "208").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.Instructions, "Height", "100").theNumber
        dpnInstructions = dkpBase.CreatePane(PCStitchDefines.PCSPanels.Instructions, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnInstructions.Id = PCStitchDefines.PCSPanels.Instructions
        dpnInstructions.Title = Language.CLang("Instructions")
        dpnInstructions.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnInstructions.IconId = 409

        tmpWidth = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.DEBUG, "Width", "100").theNumber
        tmpHeight = PCStitchOptions.GetOption(PCStitchDefines.PCSPanels.DEBUG, "Height", "100").theNumber
        dpnDEBUG = dkpBase.CreatePane(PCStitchDefines.PCSPanels.DEBUG, tmpWidth, tmpHeight, XtremeDockingPane.DockingDirection.xtpPaneDockRight)
        dpnDEBUG.Id = PCStitchDefines.PCSPanels.DEBUG
        dpnDEBUG.AttachTo(dpnLibrary)
        dpnDEBUG.Title = "DEBUG"
        dpnDEBUG.MinTrackSize.SetSize(tmpWidth, tmpHeight)
        dpnDEBUG.IconId = 412
        dpnDEBUG.Close()

        dpnAvailList.Select()

        dpnBorder.Hide()
        dpnCustomStitch.Hide()
        dpnLibrarian.Hide()
        ' Instructions and Libraries are only hidden here, whereas Pro closes them.
        dpnInstructions.Hide()
        dpnLibrary.Hide()

        ' Browser starts closed, and after selecting Available Colors it no longer shows as a tab.
        dpnWebBrowser.Close()
        dkpBase.SetCommandBars(cbrBase.GetDispatch())
        dkpBase.ScaleMode = XtremeDockingPane.XTPScaleMode.xtpScaleMDA

        dkpBase.Options.ShowDockingContextStickers = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_ShowDockingContextStickers).theBoolean
        dkpBase.Options.ThemedFloatingFrames = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_ThemedFloatingFrames).theBoolean
        dkpBase.Options.LunaColors = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_LunaColors).theBoolean
        dkpBase.Options.FloatingFrameCaption = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_FloatingFrameCaption).theString
        dkpBase.Options.AlphaDockingContext = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PANEL_AlphaDockingContext).theBoolean

        dkpBase.Icons = imlBase.Icons
        dkpBase.VisualTheme = XtremeDockingPane.VisualTheme.xtpThemeOffice2003

        ' The version check and the value 90002 are shared with the Pro routine, so a version
        ' stored by either layout lets the other load its own saved string.
        If blnForceReset = False Then
            Dim lngProperStateNumber As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PanelVersionCheck).theNumber
            If lngProperStateNumber = 90002 Then
                ' Standard reads TheStandardPanelState, so saved Pro and Standard layouts do not
                ' overwrite each other.
                Dim PanelState As String = PCStitchOptions.GetOption("TheStandardPanelState", "NONE").theString
                If PanelState <> "NONE" Then
                    dkpBase.LoadStateFromString(PanelState)
                End If
            Else
                PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PanelVersionCheck, 90002)
            End If
        End If

        ' Notes and Browser are hidden after any saved layout is restored, so both always start
        ' hidden.
        PCStitchExecute.HidePanel(PCStitchDefines.PCSPanels.Notes)
        PCStitchExecute.HidePanel(PCStitchDefines.PCSPanels.WebBrowser)

    End Sub

    ''' <summary>
    ''' Takes a user control but has no body, so calling it has no effect.
    ''' </summary>
    Public Sub AdjustPanelVisuals(ByVal thePanel As UserControl)

    End Sub

End Module
