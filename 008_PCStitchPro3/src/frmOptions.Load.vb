' Fills the options form from the stored program options and shows one option group at a time
' beside the tvOptions tree. On load it sets the help file and picks a unit conversion factor from
' the stored unit of measure. It then calls InitializeControls, then LoadControls, and in Standard
' mode hides the note options. LoadControls depends on dblUnitConvFactor being set first, because
' it scales the SPI and margin values by it. SkinChanged recolours the form each time it becomes
' visible. DisplayPanel sets the help topic and heading for a group, then sizes and places the
' matching group box and moves every other one off-screen.
Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    'This form stores each type of options as a series of panels -'
    'an "options displayed" editing field list -'
    'This form is integrated into the TreeMenu Selection Field -'
    'And follows a Tree-structure for option associated menuing - '
    'a scroll field for informational exchange help - '

    'Used to convert from inches to centimeters if relevant

    'Record the units of measurement


    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set the Help File Location -'
        HelpProvider1.HelpNamespace = PCSHelp.HELP_FILE

        'Set the measurement units
        intMyUnits = CType(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.UnitOfMeasure).theNumber, aRuler.UnitsOfMeasure)
        ' Centimeters gives a factor of 2.54 and any other unit gives 1. LoadControls divides the
        ' per-inch values by this factor and multiplies margins by it, so it must be set before
        ' LoadControls runs.
        If intMyUnits = aRuler.UnitsOfMeasure.Centimeters Then
            dblUnitConvFactor = 2.54
        Else : dblUnitConvFactor = 1
        End If

        'Load the Option items - 
        Call InitializeControls()


        'Mark the options
        Call LoadControls()

        ' This runs after LoadControls, so the hidden checkboxes still hold their stored values
        ' and only their visibility changes.
        If Security.PCStitchMode = Security.PCStitchModeType.Standard Then
            Call HideStandardOptions()
        End If



    End Sub


    ''' <summary>
    ''' Shows every stored option in its control: the mirror of SaveSettings. lUpdating keeps the
    ''' change handlers quiet until all is loaded; AdjustControls then runs once.
    ''' </summary>
    Private Sub LoadControls()
        Dim ndx1 As Integer
        Dim theList As ArrayList

        ' Every control assignment below happens while this flag is True, and it is cleared only
        ' after the last one.
        lUpdating = True

        ' program / system
        SetTheCombo(cmbDisplayRulers, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.pctl_DisplayRulers).theBoolean)
        ' SetTheCombo receives values of several kinds in this method: Booleans, numbers, Color
        ' values and strings. Each call selects the entry that matches the stored value.
        SetTheCombo(cmbRulerUofM, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.pctl_RulerUofM).theNumber)
        SetTheCombo(cmbDefaultUnits, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.UnitOfMeasure).theNumber)
        chkFlexibleBS.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefFlexibleBS).theBoolean

        ' There are seven shortcut-click combos: right click with no modifier, Alt, Shift or Ctl,
        ' and left click with Alt, Shift or Ctl. Each one shows its own stored number.
        SetTheCombo(cmbSSCNoneRight, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCNoneRight).theNumber)
        SetTheCombo(cmbSSCAltRight, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCAltRight).theNumber)
        SetTheCombo(cmbSSCShiftRight, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCShiftRight).theNumber)
        SetTheCombo(cmbSSCCtlRight, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCCtlRight).theNumber)
        SetTheCombo(cmbSSCAltLeft, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCAltLeft).theNumber)
        SetTheCombo(cmbSSCShiftLeft, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCShiftLeft).theNumber)
        SetTheCombo(cmbSSCCtlLeft, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCCtlLeft).theNumber)

        ' The stored value is a one-letter code. A value that matches none of the five cases
        ' leaves the start-up radio buttons as the designer set them.
        Select Case PCStitchOptions.GetOption(PCStitchOptions.PCSOption.StartUpOption).theString
            Case "W" : rbStartUpW.Checked = True
            Case "O" : rbStartUpO.Checked = True
            Case "N" : rbStartUpN.Checked = True
            Case "D" : rbStartUpD.Checked = True
            Case "X" : rbStartUpX.Checked = True
        End Select

        '  defaults
        txtDefBSWidth.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefBSLineWidth).theNumber
        txtDefFKnotWidth.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefFKnotWidth).theNumber
        txtDefBeadWidth.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefBeadWidth).theNumber
        txtDefBeadHeight.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefBeadHeight).theNumber
        chkUseSystemSizes.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.UseSystemObjSizes).theBoolean

        ' The width and height boxes are filled from lwidth and lHeight by AdjustControls, in
        ' stitches or in units as rbStitches says.
        lwidth = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatWidth).theNumber
        lHeight = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatHeight).theNumber
        txtCCX.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatClothCountX).theNumber
        txtCCY.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatClothCountY).theNumber
        ' The square box is derived, not stored. Counts of 14 and 14 check it, while 14 and 16
        ' leave it unchecked.
        chkCCSquare.Checked = (txtCCX.Value = txtCCY.Value)
        ' Colours are stored as ARGB integers, and Color.FromArgb rebuilds the Color so it can be
        ' matched in the colour combo.
        SetTheCombo(cmbClothColor, Color.FromArgb(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefClothColor).theNumber))
        rbStitches.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefUseStitches).theBoolean
        ' Setting the inches button to the opposite of rbStitches means exactly one of the pair is
        ' checked, whatever the designer default was.
        rbInches.Checked = Not rbStitches.Checked

        '  pattern settings
        chkDisplayGridLines.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DisplayGridLines).theBoolean
        txtNormalGridLineWidth.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.NormalGridLineWidth).theNumber
        SetTheCombo(cmbNormalGridLineColor, Color.FromArgb(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.NormalGridLineColor).theNumber))
        txtBoldGridLineWidth.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.BoldGridLineWidth).theNumber
        SetTheCombo(cmbBoldGridLineColor, Color.FromArgb(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.BoldGridLineColor).theNumber))
        txtBoldGridLineAtX.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.BoldGridLineXat).theNumber
        txtBoldGridLineAtY.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.BoldGridLineYat).theNumber

        '  printing settings (the codes SaveSettings stores: 1 fit to page, 2 page count, 3 SPI, 4 optimize)
        Select Case PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintSizeOption).theNumber
            Case 1 : rbSizeFitToPAge.Checked = True
            Case 2 : rbSizePageCount.Checked = True
            Case 3 : rbSizeSPI.Checked = True
            Case 4 : rbSizeOptimze.Checked = True
        End Select
        ' This value is stored per inch and is divided by the factor for display. A stored 14
        ' shows as 14 when the unit is inches and about 5.51 when it is centimeters.
        txtSizeSPI.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintSizeSPI).theNumber / dblUnitConvFactor
        txtPrintSizeFitToPage.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SizeFitToPageCount).theNumber
        ' This is scaled the same way as txtSizeSPI, so it also shows per centimeter when
        ' centimeters is the unit.
        txtOptimalSPI.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.OptimalSPI).theNumber / dblUnitConvFactor
        SetTheCombo(cmbStitchesPrintAs, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.StitchesPrintAs).theNumber)
        SetTheCombo(cmbLinesPrintAs, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LinesPrintAs).theNumber)
        cbPrintInfoSheet.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintInfoSheet).theBoolean

        '  grid page printing
        cbPaletteOnGridPage.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintGridPalette).theBoolean
        SetTheCombo(cmbGridPalLocation, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.GridPaletteLocation).theNumber)
        cbGridPalColor.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.GridPaletteColor).theBoolean
        cbGridPalDesc.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.GridPaletteDesc).theBoolean
        ' ShowFont is given the three option keys for name, size and style, rather than their
        ' values, and displays the font on the label.
        ShowFont(lblPOGPFont2, PCStitchOptions.PCSOption.GridPalFontName, PCStitchOptions.PCSOption.GridPalFontSize, PCStitchOptions.PCSOption.GridPalFontStyle)
        cbPageNumbers.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintPageNumbers).theBoolean
        cbNoteIcons.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintNoteIcons).theBoolean
        cbOverlap.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintPageOverlap).theBoolean
        txtOverlap.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageOverlapCount).theNumber
        SetTheCombo(cmbOverlapHatch, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageOverlapHatch).theNumber)
        cbLineNumbers.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintLineNumbers).theBoolean
        cbPrintCopyright.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintCopyright).theBoolean

        '  headers and footers
        cbPrintHeader.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.HeaderPrint).theBoolean
        txtHeaderText.Text = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.HeaderText).theString
        ShowFont(lblHeaderFont, PCStitchOptions.PCSOption.HeaderFontName, PCStitchOptions.PCSOption.HeaderFontSize, PCStitchOptions.PCSOption.HeaderFontStyle)
        cbPrintFooter.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.FooterPrint).theBoolean
        txtFooterText.Text = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.FooterText).theString
        ShowFont(lblFooterFont, PCStitchOptions.PCSOption.FooterFontName, PCStitchOptions.PCSOption.FooterFontSize, PCStitchOptions.PCSOption.FooterFontStyle)

        '   grid lines
        cbPrintGridLines.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintGridlines).theBoolean
        txtPNormalGridLineWidth.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PNormalGridLineWidth).theNumber
        SetTheCombo(cmbPNormalGridLineColor, Color.FromArgb(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PNormalGridLineColor).theNumber))
        txtPBoldGridLineWidth.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PBoldGridLineWidth).theNumber
        SetTheCombo(cmbPBoldGridLineColor, Color.FromArgb(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PBoldGridLineColor).theNumber))

        '  floss mappings
        rbFlossOption2.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.MapFlossFamilies).theBoolean
        ' The two floss radio buttons are kept as a complementary pair from one stored Boolean.
        rbFlossOption1.Checked = Not rbFlossOption2.Checked
        SetTheCombo(cmbDefaultFlossFamily, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefaultFlossFamily).theString)
        ' The stored list holds KeyString values of the family items.
        theList = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.FlossMapFamilies).theList
        ' Every item in cmbMapFamilies is checked or unchecked, so an item whose KeyString is not
        ' in the stored list ends up unchecked. An empty list unchecks them all.
        For ndx1 = 0 To cmbMapFamilies.Items.Count - 1
            cmbMapFamilies.SetItemChecked(ndx1, theList.Contains(CType(cmbMapFamilies.Items(ndx1), PCStitchStructures.PCSComboItem).KeyString))
        Next

        '  info sheet and legend
        cbInfoPrintLegend.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetPrintLegend).theBoolean
        cbInfoPrintInstructions.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetPrintInstructions).theBoolean
        cbInfoPrintNotes.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetPrintNotes).theBoolean
        cbInfoPrintInstNotes.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetPrintInstNotes).theBoolean
        cbLEColor.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LegendColor).theBoolean
        cbLEStrands.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LegendStrands).theBoolean
        cbLEManuKey.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LegendManuKey).theBoolean
        cbLEDescription.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LegendDesc).theBoolean
        ShowFont(lblInfoSheetFont, PCStitchOptions.PCSOption.InfoSheetFontName, PCStitchOptions.PCSOption.InfoSheetFontSize, PCStitchOptions.PCSOption.InfoSheetFontStyle)
        ShowFont(lblInfoSheetHeaderFont, PCStitchOptions.PCSOption.InfoSheetHeaderFontName, PCStitchOptions.PCSOption.InfoSheetHeaderFontSize, PCStitchOptions.PCSOption.InfoSheetHeaderFontStyle)
        ShowFont(lblLegendFont, PCStitchOptions.PCSOption.LegendFontName, PCStitchOptions.PCSOption.LegendFontSize, PCStitchOptions.PCSOption.LegendFontStyle)

        '  margins: stored in hundredths of an inch
        txtMarginTop.Value = CDec(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageMarginTop).theNumber * dblUnitConvFactor / 100)
        txtMarginLeft.Value = CDec(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageMarginLeft).theNumber * dblUnitConvFactor / 100)
        txtMarginRight.Value = CDec(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageMarginRight).theNumber * dblUnitConvFactor / 100)
        txtMarginBottom.Value = CDec(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageMarginBottom).theNumber * dblUnitConvFactor / 100)
        txtMarginHeader.Value = CDec(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.HeaderMargin).theNumber * dblUnitConvFactor / 100)
        txtMarginFooter.Value = CDec(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.FooterMargin).theNumber * dblUnitConvFactor / 100)
        txtMarginGridPalette.Value = CDec(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.GridPalMargin).theNumber * dblUnitConvFactor / 100)

        '  pattern options
        txtHighlightSetting.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.HighLightSetting).theNumber

        '   pattern file info
        chkEmbedFonts.Checked = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.EmbedFonts).theBoolean
        ' The default symbol font is shown only as label text, not through ShowFont.
        lblDefaultSymbolFont.Text = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefaultSymbolFont).theString
        txtAuthor.Text = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefaultAuthor).theString
        txtCopyright.Text = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefaultCopyright).theString
        txtCompany.Text = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefaultCompany).theString
        txtWebSite.Text = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefaultWebSite).theString
        ' ShowLogo is handed the stored path string as it stands.
        ShowLogo(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefaultLogoPath).theString)
        '  pattern save reminder, stored in seconds
        txtSaveReminder.Value = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PatternSaveInterval).theNumber \ 60

        lUpdating = False
        ' AdjustControls runs once, after the flag is cleared, so it sees the fully loaded state.
        ' It also fills the width and height boxes from lwidth and lHeight.
        AdjustControls()
    End Sub

    ''' <summary>
    ''' The Standard edition has no pattern notes, so their print options are hidden. (The
    ''' Highlight page is left out of the tree by InitializeControls.)
    ''' </summary>
    Private Sub HideStandardOptions()
        ' Only visibility changes here. The checked state loaded from the options is left as it
        ' is.
        cbNoteIcons.Visible = False
        cbInfoPrintNotes.Visible = False
    End Sub

    ''' <summary>
    ''' VisibleChanged fires when the form is hidden as well as when it is shown. The skin is
    ''' reapplied only when the form is being shown.
    ''' </summary>
    Private Sub frmOptions_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            'this sets the default-theme skin color (basic colors)
            Call SkinChanged()
        End If

    End Sub

    ''' <summary>
    ''' This is public so the skin can also be reapplied from outside the form. Without a skin
    ''' framework the form uses the system Control colour. With one, it skins the window and takes
    ''' the framework's button-face colour.
    ''' </summary>
    Public Sub SkinChanged()


        ' The main skin framework can come back as Nothing, and the branch below handles that
        ' case.
        Dim objSkinFramework As AxXtremeSkinFramework.AxSkinFramework = PCStitchExecute.MainSkinFrameWork()


        If objSkinFramework Is Nothing Then
            Me.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        Else
            ' The skin framework receives the window handle as a 32-bit integer.
            Call objSkinFramework.ApplyWindow(Me.Handle.ToInt32)
            Me.BackColor = objSkinFramework.GetColor(XtremeSkinFramework.XTPColorManagerColor.xtpColorBtnFace)

        End If

        ' set the color to the same as the control color


    End Sub

    Private Sub DisplayPanel(ByVal thePanel As OptionGroupType)

        ' Each known group sets both the F1 help keyword for the form and a heading translated
        ' through Language.CLang.
        Select Case thePanel
            Case OptionGroupType.GridLines
                HelpProvider1.SetHelpKeyword(Me, "Grid_Line_Options.htm")
                lblGroupDescription.Text = Language.CLang("Default Grid Line Options")
            Case OptionGroupType.NewPatSize
                HelpProvider1.SetHelpKeyword(Me, "Fabric_Options.htm")
                lblGroupDescription.Text = Language.CLang("Fabric Options")
            Case OptionGroupType.NewPatPalette
                HelpProvider1.SetHelpKeyword(Me, "")
                lblGroupDescription.Text = Language.CLang("Palette Settings")
            Case OptionGroupType.NewPatObjSize
                HelpProvider1.SetHelpKeyword(Me, "")
                lblGroupDescription.Text = Language.CLang("Stitch Drawing Options")
            Case OptionGroupType.EnvGeneral
                HelpProvider1.SetHelpKeyword(Me, "Environment_Options.htm")
                lblGroupDescription.Text = Language.CLang("General Environment Settings")
            Case OptionGroupType.DesignerInfo
                HelpProvider1.SetHelpKeyword(Me, "Designer_Options.htm")
                lblGroupDescription.Text = Language.CLang("Default Designer Information")
            Case OptionGroupType.Printing
                HelpProvider1.SetHelpKeyword(Me, "General_Printing_Options.htm")
                lblGroupDescription.Text = Language.CLang("General Printing Options")
            Case OptionGroupType.GridPageOptions
                HelpProvider1.SetHelpKeyword(Me, "Grid_Page_Options.htm")
                lblGroupDescription.Text = Language.CLang("Grid Page Options")
            Case OptionGroupType.HeaderFooter
                HelpProvider1.SetHelpKeyword(Me, "hHeader_and_Footer_Options.htm")
                lblGroupDescription.Text = Language.CLang("Grid Page Header & Footer")
            Case OptionGroupType.PrintGridLines
                HelpProvider1.SetHelpKeyword(Me, "Grid_Line_Print_Options.htm")
                lblGroupDescription.Text = Language.CLang("Gridline Printout Options")
            Case OptionGroupType.LegendFlossMapping
                HelpProvider1.SetHelpKeyword(Me, "Floss_Mappings.htm")
                lblGroupDescription.Text = Language.CLang("Floss Mappings")
            Case OptionGroupType.LegendOptions
                HelpProvider1.SetHelpKeyword(Me, "Legend_Options.htm")
                lblGroupDescription.Text = Language.CLang("Legend Options")
            Case OptionGroupType.Margins
                HelpProvider1.SetHelpKeyword(Me, "Print_Margins.htm")
                lblGroupDescription.Text = Language.CLang("Page Margins")
            Case OptionGroupType.ShortCutClicks
                HelpProvider1.SetHelpKeyword(Me, "Shortcut_Clicks.htm")
                lblGroupDescription.Text = Language.CLang("Short-Cut Clicks")
            Case OptionGroupType.DesignGridOptions
                lblGroupDescription.Text = Language.CLang("Default Design Screen Settings")
                HelpProvider1.SetHelpKeyword(Me, "Design_Screen_Settings.htm")
            Case OptionGroupType.HighlightOptions
                lblGroupDescription.Text = Language.CLang("Entry Highlight Settings")
                HelpProvider1.SetHelpKeyword(Me, "")


            ' An unlisted group shows its enum name as the heading. Because no help keyword is set
            ' here, the keyword from the previous group stays in effect.
            Case Else
                lblGroupDescription.Text = thePanel.ToString


        End Select


        Dim intI As Integer
        Dim aPanelArray As GroupBox
        Dim intNewWidth As Integer
        Dim intNewHeight As Integer

        ' Every panel in PanelCollection is visited on each call. Any panel whose Tag matches the
        ' group is shown, and all the others are hidden.
        For intI = 0 To PanelCollection.Count - 1
            aPanelArray = CType(PanelCollection(intI), GroupBox)
            ' The Tag is compared as an Integer with the enum value. UNKNOWN never shows a panel,
            ' even if a panel is tagged with it.
            If CType(aPanelArray.Tag, Integer) = thePanel And thePanel <> OptionGroupType.UNKNOWN Then
                ' The panel fills the client width left after the tree, with the tree's left
                ' margin used three times: before the tree, between tree and panel, and after the
                ' panel. With a client width of 600, tree left 8 and tree width 180, the width is
                ' 600 - (180 + 24) = 396.
                intNewWidth = Me.ClientRectangle.Width - (tvOptions.Width + (tvOptions.Left * 3))
                ' The height runs from the bottom of the description label to the bottom of the
                ' tree. With the tree at top 8 and height 400, and the label at top 8 and height
                ' 24, the height is 408 - 32 = 376.
                intNewHeight = tvOptions.Top + tvOptions.Height - (lblGroupDescription.Top + lblGroupDescription.Height)
                aPanelArray.Size = New System.Drawing.Size(intNewWidth, intNewHeight)
                ' Left is the tree's left edge, plus its width, plus one more margin. In the
                ' example that is 8 + 180 + 8 = 196, so the right edge is at 592, leaving an
                ' 8-pixel margin.
                intNewWidth = tvOptions.Left + tvOptions.Width + tvOptions.Left
                ' Top is the bottom of the description label, which is 32 in the example, so the
                ' panel sits directly under the heading.
                intNewHeight = lblGroupDescription.Top + lblGroupDescription.Height
                aPanelArray.Location = New System.Drawing.Point(intNewWidth, intNewHeight)
                aPanelArray.Enabled = True
            Else
                ' Hidden panels keep their size and are moved just past the form's right edge.
                ' They are also disabled, so their controls cannot take focus while off-screen.
                aPanelArray.Left = Me.Width + 10
                aPanelArray.Enabled = False
            End If
        Next

    End Sub



End Class
