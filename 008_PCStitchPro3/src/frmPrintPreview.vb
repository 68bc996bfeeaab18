' Presents a print setup dialog for one pattern and keeps three copies of the settings in step:
' the form's controls, a PCSPatternPrint job built in the constructor, and the pattern's own
' stored print options. On load the controls are filled from the pattern (or from the job when no
' pattern is set), copied into the job, the job is laid out, and only then are dependent controls
' enabled. Flag lLoadingControls keeps the adjust routines idle while controls are being filled.
' Preview and Print both push the controls into the job and back into the pattern before setting
' the job's action.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmPrintPreview
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while LoadControls fills the controls, so AdjustThePrint and AdjustControls return at
    ''' once instead of reacting to half-loaded values.
    ''' </summary>
    Private lLoadingControls As Boolean
    ''' <summary>
    ''' The pattern passed to the constructor; AdjustControls reads its licence state from here.
    ''' </summary>
    Private thePattern As aPattern

    ''' <summary>
    ''' The pattern is kept both in the form's field and in lPattern, whose presence later decides
    ''' that LoadControls reads settings from the pattern rather than from the job.
    ''' </summary>
    Public Sub New(ByVal thePattern As aPattern)
        MyBase.New()
        InitializeComponent()
        Me.thePattern = thePattern
        lPattern = thePattern
        ' A fresh print job is made for each dialog, so settings reach it only through
        ' UpdateThePrint and not from a job held elsewhere.
        lPrint = New PCSPatternPrint
        lPrint.thePattern = thePattern
    End Sub

    Private Sub frmPrintPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.HelpNamespace = HELP_FILE
        HelpProvider1.SetHelpKeyword(Me, "Printing_Your_Patterns.htm")
        ' The settings are copied from the loaded controls into the print job, which lays out the
        ' pages, before the controls are enabled to match. A selection to print is given in lSelPat.
        InitializeControls()
        LoadControls()
        UpdateThePrint()
        AdjustControls()
        ' Printing only the selection is offered just when a selection has been stored in lSelPat.
        chkSelectedOnly.Enabled = Not lSelPat Is Nothing
    End Sub

    ''' <summary>
    ''' Reapplies the skin each time the form becomes visible, not only on first load, so a skin
    ''' change made while it was hidden takes effect.
    ''' </summary>
    Private Sub frmPrintPreview_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then SkinChanged()
    End Sub

    ''' <summary>
    ''' Picks one background colour and paints the form and every group box with it, so the boxes
    ''' match the skinned window.
    ''' </summary>
    Public Sub SkinChanged()
        Dim theColor As Color
        Dim skinFramework As AxXtremeSkinFramework.AxSkinFramework = PCStitchExecute.MainSkinFrameWork()
        ' Without a skin framework the standard system control colour is used and no skinning
        ' calls are made.
        If skinFramework Is Nothing Then
            theColor = Color.FromKnownColor(KnownColor.Control)
        Else
            ' The form and the general tab page are skinned separately, and the colour is then
            ' taken from the skin's button-face entry.
            skinFramework.ApplyWindow(Me.Handle.ToInt32())
            skinFramework.ApplyWindow(tpGeneral.Handle.ToInt32())
            skinFramework.EnableThemeDialogTexture(tpGeneral.Handle.ToInt32(), 6)
            theColor = skinFramework.GetColor(XtremeSkinFramework.XTPColorManagerColor.COLOR_BTNFACE)
        End If
        Me.BackColor = theColor
        bgDestination.BackColor = theColor
        gbSizing.BackColor = theColor
        gbPages.BackColor = theColor
        gbPrintAs.BackColor = theColor
        gbHeader.BackColor = theColor
        gbOptions.BackColor = theColor
        gbInfoSheet.BackColor = theColor
        gbPageMargins.BackColor = theColor
        gbGridMargins.BackColor = theColor
    End Sub

    ''' <summary>
    ''' Must run before LoadControls, because SetTheCombo and the family check list can only select
    ''' items that have been added here.
    ''' </summary>
    Private Sub InitializeControls()
        ' Each radio button carries its enum value in Tag, pairing it with the option it stands
        ' for.
        rbSizeFitToPAge.Tag = PCSPatternPrint.PSizeOption.FitToPage
        rbSizeSPI.Tag = PCSPatternPrint.PSizeOption.StitchesPerInch
        rbSizePageCount.Tag = PCSPatternPrint.PSizeOption.FitToMaxPages
        rbSizeOptimze.Tag = PCSPatternPrint.PSizeOption.Optimized
        rbRangeAll.Tag = PCSPatternPrint.PPageRange.All
        rbRangePages.Tag = PCSPatternPrint.PPageRange.PageRange
        rbRangeNone.Tag = PCSPatternPrint.PPageRange.None

        ' Each combo is rebuilt from a global list as items holding the entry's ID as key and its
        ' text for display, so a selection maps straight back to the stored numeric value.
        cmbStitchesPrintAs.Items.Clear()
        Dim i As Integer
        Dim entry As PCStitchStructures.aListEntry
        Dim list As ColorList
        For i = 0 To PCStitchFuncs.gStitchesPrintAs.Count - 1
            entry = CType(PCStitchFuncs.gStitchesPrintAs(i), PCStitchStructures.aListEntry)
            cmbStitchesPrintAs.Items.Add(New PCStitchStructures.PCSComboItem(entry.ID, entry.Text))
        Next

        cmbLinesPrintAs.Items.Clear()
        For i = 0 To PCStitchFuncs.gLinesPrintAs.Count - 1
            entry = CType(PCStitchFuncs.gLinesPrintAs(i), PCStitchStructures.aListEntry)
            cmbLinesPrintAs.Items.Add(New PCStitchStructures.PCSComboItem(entry.ID, entry.Text))
        Next

        cmbGridPalLocation.Items.Clear()
        For i = 0 To PCStitchFuncs.gGridPalPrintAt.Count - 1
            entry = CType(PCStitchFuncs.gGridPalPrintAt(i), PCStitchStructures.aListEntry)
            cmbGridPalLocation.Items.Add(New PCStitchStructures.PCSComboItem(entry.ID, entry.Text))
        Next

        ' Only colour lists whose palette type is Floss are offered, and the same lists fill both
        ' the default-family combo and the mapping check list.
        cmbDefaultFlossFamily.Items.Clear()
        cmbMapFamilies.Items.Clear()
        For i = 0 To PCStitchFuncs.gFlossLists.ColorListCount - 1
            list = PCStitchFuncs.gFlossLists.GetColorList(i)
            If list.PaletteType = PaletteEntry.PaletteEntryType.Floss Then
                cmbDefaultFlossFamily.Items.Add(New PCStitchStructures.PCSComboItem(list.ListKey, list.Description))
                cmbMapFamilies.Items.Add(New PCStitchStructures.PCSComboItem(list.ListKey, list.Description))
            End If
        Next

        ' Every margin spinner is limited to the range 0 to 2 in the displayed unit.
        txtMarginGridPalette.Minimum = 0
        txtMarginGridPalette.Maximum = 2
        txtMarginHeader.Minimum = 0
        txtMarginHeader.Maximum = 2
        txtMarginFooter.Minimum = 0
        txtMarginFooter.Maximum = 2
        txtMarginTop.Minimum = 0
        txtMarginTop.Maximum = 2
        txtMarginBottom.Minimum = 0
        txtMarginBottom.Maximum = 2
        txtMarginLeft.Minimum = 0
        txtMarginLeft.Maximum = 2
        txtMarginRight.Minimum = 0
        txtMarginRight.Maximum = 2
        ' The overlap count is limited to 0 through 5.
        txtOverlap.Minimum = 0
        txtOverlap.Maximum = 5
    End Sub

    ''' <summary>
    ''' Used after the printer changes: relays out the job and then refreshes which controls are
    ''' enabled, showing a wait cursor meanwhile and restoring the previous one after.
    ''' </summary>
    Private Sub AdjustThePrint()
        If lLoadingControls Then Exit Sub
        Dim oldCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        ' Adjust lays out the job, so values AdjustControls then reads, such as TotalGridPages,
        ' reflect the current settings.
        lPrint.Adjust()
        AdjustControls()
        Me.Cursor = oldCursor
    End Sub

    ''' <summary>
    ''' Enables or disables controls to match the job's current settings; it only reads from lPrint,
    ''' so UpdateThePrint must have copied the controls in first for the result to match what the
    ''' user sees.
    ''' </summary>
    Private Sub AdjustControls()
        If lLoadingControls Then Exit Sub

        ' Only the number box belonging to the chosen sizing mode is enabled; for fit-to-page none
        ' of the three is.
        Select Case lPrint.SizeOption
            Case PCSPatternPrint.PSizeOption.FitToPage
                txtOptimalSPI.Enabled = False
                txtPrintSizeFitToPage.Enabled = False
                txtSizeSPI.Enabled = False
            Case PCSPatternPrint.PSizeOption.StitchesPerInch
                txtOptimalSPI.Enabled = False
                txtPrintSizeFitToPage.Enabled = False
                txtSizeSPI.Enabled = True
            Case PCSPatternPrint.PSizeOption.FitToMaxPages
                txtOptimalSPI.Enabled = False
                txtPrintSizeFitToPage.Enabled = True
                txtSizeSPI.Enabled = False
            Case PCSPatternPrint.PSizeOption.Optimized
                txtOptimalSPI.Enabled = True
                txtPrintSizeFitToPage.Enabled = False
                txtSizeSPI.Enabled = False
        End Select

        Dim isEnabled As Boolean
        Dim pageRange As PCSPatternPrint.PPageRange = lPrint.GridPageRange
        ' The from and to fields are editable only when a page range is chosen.
        If pageRange = PCSPatternPrint.PPageRange.PageRange Then
            lblRangeFrom.Enabled = True
            txtRangeFrom.Enabled = True
            lblRangeTo.Enabled = True
            txtRangeTo.Enabled = True
        Else
            lblRangeFrom.Enabled = False
            txtRangeFrom.Enabled = False
            lblRangeTo.Enabled = False
            txtRangeTo.Enabled = False
        End If
        ' Both range limits are reset from the job's total grid page count on each call, since
        ' relaying out can change the number of pages.
        txtRangeFrom.Minimum = 1
        txtRangeFrom.Maximum = lPrint.TotalGridPages
        txtRangeTo.Minimum = 1
        txtRangeTo.Maximum = lPrint.TotalGridPages
        ' When the range fields are disabled they are reset to cover all pages, for example 1 to
        ' 12 when the layout has 12 grid pages.
        If Not txtRangeFrom.Enabled Then
            txtRangeFrom.Value = txtRangeFrom.Minimum
            txtRangeTo.Value = txtRangeTo.Maximum
        End If

        isEnabled = lPrint.PrintHeader
        txtHeaderText.Enabled = isEnabled
        lblHeaderFont.Enabled = isEnabled
        btnHeaderFont.Enabled = isEnabled

        isEnabled = lPrint.PrintFooter
        txtFooterText.Enabled = isEnabled
        lblFooterFont.Enabled = isEnabled
        btnFooterFont.Enabled = isEnabled

        If thePattern.Security.IsLicensed Then
            cbPrintCopyright.Checked = True
            cbPrintCopyright.Enabled = False
        Else
            cbPrintCopyright.Enabled = True
        End If

        isEnabled = lPrint.PrintGridPalette
        lblPaletteOnGridPage.Enabled = isEnabled
        cmbGridPalLocation.Enabled = isEnabled
        cbGridPalColor.Enabled = isEnabled
        cbGridPalDesc.Enabled = isEnabled
        btnGridPalFont.Enabled = isEnabled
        ' When the grid palette is switched on with no location chosen, the first location is
        ' selected so the combo never shows an empty choice.
        If isEnabled AndAlso cmbGridPalLocation.SelectedIndex = -1 AndAlso cmbGridPalLocation.Items.Count > 0 Then
            cmbGridPalLocation.SelectedIndex = 0
        End If

        isEnabled = lPrint.PrintOverlap
        txtOverlap.Enabled = isEnabled

        isEnabled = lPrint.PrintGridLines
        btnGridLineSetup.Enabled = isEnabled

        isEnabled = lPrint.PrintLineNumbers
        btnLineNumberSetup.Enabled = isEnabled

        isEnabled = lPrint.MapLegendFamilies
        lblFlossMap1.Enabled = isEnabled
        lblFlossMap2.Enabled = isEnabled
        cmbDefaultFlossFamily.Enabled = isEnabled
        cmbMapFamilies.Enabled = isEnabled

        ' The legend field checkboxes apply only when the info sheet prints a legend.
        isEnabled = lPrint.InfoSheetPrintLegend
        lblLEFields.Enabled = isEnabled
        cbLEColor.Enabled = isEnabled
        cbLEStrands.Enabled = isEnabled
        cbLEManuKey.Enabled = isEnabled
        cbLEDescription.Enabled = isEnabled
    End Sub

    ''' <summary>
    ''' Fills every control from the stored settings; errors jump to the handler, which reports them
    ''' and still clears the loading flag so later adjustments are not blocked.
    ''' </summary>
    Private Sub LoadControls()
        lLoadingControls = True
        On Error GoTo ErrorHandler

        ' Unit option 2 switches the sizing labels to centimetres and sets the conversion factor
        ' to 2.54; otherwise values are shown as stored with factor 1.
        If PCStitchOptions.GetOption(PCStitchOptions.PCSOption.UnitOfMeasure).theNumber = 2 Then
            rbSizeSPI.Text = "Specific Stitches per CM:"
            rbSizeOptimze.Text = "Automatic (Min SPCm):"
            dblUnitConvFactor = 2.54
            txtSizeSPI.MaxDecimalPlaces = 1
            txtOptimalSPI.MaxDecimalPlaces = 1
        Else
            dblUnitConvFactor = 1
        End If

        ' The printer name shown comes from the job, and is refreshed again after printer setup.
        lblPrinter.Text = lPrint.Printer

        Select Case lPrint.GridPageRange
            Case PCSPatternPrint.PPageRange.All
                rbRangeAll.Checked = True
            Case PCSPatternPrint.PPageRange.PageRange
                rbRangePages.Checked = True
            Case PCSPatternPrint.PPageRange.None
                rbRangeNone.Checked = True
        End Select
        ' The range starts as the full span, from 1 to the job's total grid pages.
        txtRangeFrom.Minimum = 1
        txtRangeFrom.Maximum = lPrint.TotalGridPages
        txtRangeFrom.Value = 1
        txtRangeTo.Minimum = 1
        txtRangeTo.Maximum = lPrint.TotalGridPages
        txtRangeTo.Value = lPrint.TotalGridPages

        Dim comboItem As PCStitchStructures.PCSComboItem
        Dim i, j As Integer

        ' Each font label reads as size, name and style, for example a 10 pt font shown as "10 pt,
        ' <name> (<style>)".
        lblHeaderFont.Text = lPrint.HeaderFontSize.ToString() & " pt, " & lPrint.HeaderFontName & " (" & lPrint.HeaderFontStyle.ToString() & ")"
        lblFooterFont.Text = lPrint.FooterFontSize.ToString() & " pt, " & lPrint.FooterFontName & " (" & lPrint.FooterFontStyle.ToString() & ")"

        ' When the pattern forbids mapping, mapping is switched off in the job and the mapping
        ' option disabled, so the user can only pick the single-family option.
        If Not lPrint.thePattern.Security.AllowMapping Then
            lPrint.MapLegendFamilies = False
            rbFlossOption2.Enabled = False
            rbFlossOption1.Checked = True
        ElseIf lPrint.MapLegendFamilies Then
            rbFlossOption2.Checked = True
        Else
            rbFlossOption1.Checked = True
        End If

        SetTheCombo(cmbDefaultFlossFamily, lPrint.DefaultLegendFamily)
        ' Each family in the check list is ticked when its key appears in the job's mapping list;
        ' keys with no matching item are ignored.
        For i = 0 To cmbMapFamilies.Items.Count - 1
            comboItem = CType(cmbMapFamilies.Items(i), PCStitchStructures.PCSComboItem)
            For j = 0 To lPrint.MapLegendFamilyList.Count - 1
                If CStr(lPrint.MapLegendFamilyList(j)) = comboItem.KeyString Then
                    cmbMapFamilies.SetItemCheckState(i, CheckState.Checked)
                End If
            Next
        Next

        ' Settings come from the pattern when one is given, otherwise from the current print job.
        ' Both paths convert the SPI values by the unit factor.
        If Not lPattern Is Nothing Then
            LoadControlsFromPat()
        Else
            LoadControlsFromPrint()
        End If

        ' Cleared only after both the fixed and the source-specific controls are filled.
        lLoadingControls = False
        Exit Sub

' Reports the error under the printing heading and leaves any controls not yet reached with their
' earlier values.
ErrorHandler:
        PCStitchFuncs.PCStitchError("Printing", Err.Description)
        lLoadingControls = False
    End Sub

    ''' <summary>
    ''' Fills the size, content, margin and info-sheet controls from the job rather than the
    ''' pattern; it is used when lPattern is Nothing.
    ''' </summary>
    Private Sub LoadControlsFromPrint()
        Select Case lPrint.SizeOption
            Case PCSPatternPrint.PSizeOption.FitToPage
                rbSizeFitToPAge.Checked = True
            Case PCSPatternPrint.PSizeOption.StitchesPerInch
                rbSizeSPI.Checked = True
            Case PCSPatternPrint.PSizeOption.FitToMaxPages
                rbSizePageCount.Checked = True
            Case PCSPatternPrint.PSizeOption.Optimized
                rbSizeOptimze.Checked = True
        End Select
        ' SPI values are divided by the unit factor, so 14 stitches per inch shows as about 5.5
        ' per centimetre.
        txtSizeSPI.Value = lPrint.PrintSizeSPI / dblUnitConvFactor
        txtPrintSizeFitToPage.Value = lPrint.SizeFitToPageCount
        txtOptimalSPI.Value = lPrint.SizeOptimalSPI / dblUnitConvFactor

        ' The job's enum values are passed as integers so SetTheCombo can match them against the
        ' item keys.
        SetTheCombo(cmbStitchesPrintAs, CInt(lPrint.StitchesPrintAs))
        SetTheCombo(cmbLinesPrintAs, CInt(lPrint.LinesPrintAs))
        cbPrintInfoSheet.Checked = lPrint.InfoSheetPrint
        cbPrintHeader.Checked = lPrint.PrintHeader
        txtHeaderText.Text = lPrint.HeaderString
        cbPrintFooter.Checked = lPrint.PrintFooter
        txtFooterText.Text = lPrint.FooterString
        cbPrintCopyright.Checked = lPrint.PrintCopyright
        cbPaletteOnGridPage.Checked = lPrint.PrintGridPalette
        SetTheCombo(cmbGridPalLocation, CInt(lPrint.GridPaletteLocation))
        cbGridPalColor.Checked = lPrint.GridPalColor
        cbGridPalDesc.Checked = lPrint.GridPalDesc
        cbPageNumbers.Checked = lPrint.PrintPageNumbers
        cbNoteIcons.Checked = lPrint.PrintNoteIcons
        cbOverlap.Checked = lPrint.PrintOverlap
        txtOverlap.Text = lPrint.OverlapCount.ToString()
        cbGridlines.Checked = lPrint.PrintGridLines
        cbLineNumbers.Checked = lPrint.PrintLineNumbers

        ' Margins are stored in hundredths of an inch and shown in the chosen unit: 50 shows as
        ' 0.5 with factor 1 and as 1.27 with factor 2.54.
        txtMarginLeft.Value = CDec(lPrint.PageMarginLeft * dblUnitConvFactor / 100)
        txtMarginRight.Value = CDec(lPrint.PageMarginRight * dblUnitConvFactor / 100)
        txtMarginTop.Value = CDec(lPrint.PageMarginTop * dblUnitConvFactor / 100)
        txtMarginBottom.Value = CDec(lPrint.PageMarginBottom * dblUnitConvFactor / 100)
        txtMarginHeader.Value = CDec(lPrint.HeaderMargin * dblUnitConvFactor / 100)
        txtMarginFooter.Value = CDec(lPrint.FooterMargin * dblUnitConvFactor / 100)
        txtMarginGridPalette.Value = CDec(lPrint.GridPalMargin * dblUnitConvFactor / 100)

        cbInfoPrintLegend.Checked = lPrint.InfoSheetPrintLegend
        cbInfoPrintInstructions.Checked = lPrint.InfoSheetPrintInstructions
        cbInfoPrintNotes.Checked = lPrint.InfoSheetPrintNotes
        cbInfoPrintInstNotes.Checked = lPrint.InfoSheetPrintInstNotes
        cbLEColor.Checked = lPrint.LegendColor
        cbLEStrands.Checked = lPrint.LegendStrands
        cbLEManuKey.Checked = lPrint.LegendManuKey
        cbLEDescription.Checked = lPrint.LegendDescription
        lLoadingControls = False
    End Sub

    ''' <summary>
    ''' Fills the same controls as LoadControlsFromPrint, but from the pattern's stored print
    ''' options.
    ''' </summary>
    Private Sub LoadControlsFromPat()
        ' Stored size options 1 to 4 select fit to page, specific SPI, page count and optimized in
        ' that order; any other value leaves all four buttons as they were.
        If lPattern.PrintSizeOption = 1 Then
            rbSizeFitToPAge.Checked = True
        End If
        If lPattern.PrintSizeOption = 2 Then
            rbSizeSPI.Checked = True
        End If
        If lPattern.PrintSizeOption = 3 Then
            rbSizePageCount.Checked = True
        End If
        If lPattern.PrintSizeOption = 4 Then
            rbSizeOptimze.Checked = True
        End If
        ' The pattern's SPI values are stored per inch and converted to the units the spinners
        ' show.
        txtSizeSPI.Value = lPattern.PrintSizeSPI / dblUnitConvFactor
        ' The page count is not a per-unit value, so it is shown without conversion.
        txtPrintSizeFitToPage.Value = lPattern.PrintSizeFitToPageCount
        txtOptimalSPI.Value = lPattern.PrintSizeOptimalSPI / dblUnitConvFactor

        ' Stored keys are integers already, so they go to SetTheCombo without conversion.
        SetTheCombo(cmbStitchesPrintAs, lPattern.PrintStitchesPrintAs)
        SetTheCombo(cmbLinesPrintAs, lPattern.PrintLinesPrintAs)
        cbPrintInfoSheet.Checked = lPattern.PrintInfoSheetPrint
        cbPrintHeader.Checked = lPattern.PrintHeader
        txtHeaderText.Text = lPattern.PrintHeaderString
        cbPrintFooter.Checked = lPattern.PrintFooter
        txtFooterText.Text = lPattern.PrintFooterString
        cbPrintCopyright.Checked = lPattern.PrintCopyright
        cbPaletteOnGridPage.Checked = lPattern.PrintGridPalette
        SetTheCombo(cmbGridPalLocation, lPattern.PrintGridPaletteLocation)
        cbGridPalColor.Checked = lPattern.PrintGridPalColor
        cbGridPalDesc.Checked = lPattern.PrintGridPalDesc
        cbPageNumbers.Checked = lPattern.PrintPageNumbers
        cbNoteIcons.Checked = lPattern.PrintNoteIcons
        cbOverlap.Checked = lPattern.PrintOverlap
        txtOverlap.Text = CStr(lPattern.PrintOverlapCount)
        cbGridlines.Checked = lPattern.PrintGridLines
        cbLineNumbers.Checked = lPattern.PrintLineNumbers

        txtMarginLeft.Value = CDec(lPattern.PrintPageMarginLeft * dblUnitConvFactor / 100)
        txtMarginRight.Value = CDec(lPattern.PrintPageMarginRight * dblUnitConvFactor / 100)
        txtMarginTop.Value = CDec(lPattern.PrintPageMarginTop * dblUnitConvFactor / 100)
        txtMarginBottom.Value = CDec(lPattern.PrintPageMarginBottom * dblUnitConvFactor / 100)
        txtMarginHeader.Value = CDec(lPattern.PrintHeaderMargin * dblUnitConvFactor / 100)
        txtMarginFooter.Value = CDec(lPattern.PrintFooterMargin * dblUnitConvFactor / 100)
        txtMarginGridPalette.Value = CDec(lPattern.PrintGridPalMargin * dblUnitConvFactor / 100)

        cbInfoPrintLegend.Checked = lPattern.PrintInfoSheetPrintLegend
        cbInfoPrintInstructions.Checked = lPattern.PrintInfoSheetPrintInstructions
        cbInfoPrintNotes.Checked = lPattern.PrintInfoSheetPrintNotes
        cbInfoPrintInstNotes.Checked = lPattern.PrintInfoSheetPrintInstNotes
        cbLEColor.Checked = lPattern.PrintLegendColor
        cbLEStrands.Checked = lPattern.PrintLegendStrands
        cbLEManuKey.Checked = lPattern.PrintLegendManuKey
        cbLEDescription.Checked = lPattern.PrintLegendDescription
    End Sub

    ''' <summary>
    ''' Copies every control into the job and then lays it out; the job's own values change here, so
    ''' anything that reads lPrint afterwards sees the user's current choices.
    ''' </summary>
    Private Sub UpdateThePrint()
        ' The checks run in the same order as the stored codes; with no size button checked the
        ' job keeps its previous size option.
        If rbSizeFitToPAge.Checked Then
            lPrint.SizeOption = PCSPatternPrint.PSizeOption.FitToPage
        End If
        If rbSizeSPI.Checked Then
            lPrint.SizeOption = PCSPatternPrint.PSizeOption.StitchesPerInch
        End If
        If rbSizePageCount.Checked Then
            lPrint.SizeOption = PCSPatternPrint.PSizeOption.FitToMaxPages
        End If
        If rbSizeOptimze.Checked Then
            lPrint.SizeOption = PCSPatternPrint.PSizeOption.Optimized
        End If
        ' The form's rich text control is handed to the job along with the settings.
        lPrint.TheRichTextControl = txtRichText
        ' SPI values are multiplied back to per-inch and rounded by CInt, so 5.5 per centimetre
        ' becomes 13.97 and is stored as 14.
        lPrint.PrintSizeSPI = CInt(txtSizeSPI.Value * dblUnitConvFactor)
        lPrint.SizeFitToPageCount = CInt(txtPrintSizeFitToPage.Value)
        lPrint.SizeOptimalSPI = CInt(txtOptimalSPI.Value * dblUnitConvFactor)

        If rbRangeAll.Checked Then
            lPrint.GridPageRange = PCSPatternPrint.PPageRange.All
        End If
        If rbRangePages.Checked Then
            lPrint.GridPageRange = PCSPatternPrint.PPageRange.PageRange
        End If
        If rbRangeNone.Checked Then
            lPrint.GridPageRange = PCSPatternPrint.PPageRange.None
        End If
        ' The range bounds are copied even when no page range is chosen.
        lPrint.GridPageRangeStart = CInt(txtRangeFrom.Value)
        lPrint.GridPageRangeEnd = CInt(txtRangeTo.Value)

        Dim comboItem As PCStitchStructures.PCSComboItem
        ' A combo with nothing selected leaves the job's previous value in place.
        If Not cmbStitchesPrintAs.SelectedItem Is Nothing Then
            comboItem = CType(cmbStitchesPrintAs.SelectedItem, PCStitchStructures.PCSComboItem)
            lPrint.StitchesPrintAs = CType(comboItem.Key, aPattern.StitchesRenderAs)
        End If
        If Not cmbLinesPrintAs.SelectedItem Is Nothing Then
            comboItem = CType(cmbLinesPrintAs.SelectedItem, PCStitchStructures.PCSComboItem)
            lPrint.LinesPrintAs = CType(comboItem.Key, aPattern.LinesRenderAs)
        End If
        lPrint.InfoSheetPrint = cbPrintInfoSheet.Checked
        lPrint.PrintHeader = cbPrintHeader.Checked
        lPrint.HeaderString = txtHeaderText.Text
        lPrint.PrintFooter = cbPrintFooter.Checked
        lPrint.FooterString = txtFooterText.Text
        lPrint.PrintCopyright = cbPrintCopyright.Checked
        lPrint.PrintGridPalette = cbPaletteOnGridPage.Checked
        If Not cmbGridPalLocation.SelectedItem Is Nothing Then
            comboItem = CType(cmbGridPalLocation.SelectedItem, PCStitchStructures.PCSComboItem)
            lPrint.GridPaletteLocation = CType(comboItem.Key, PCSPatternPrint.PLocation)
        End If
        lPrint.GridPalColor = cbGridPalColor.Checked
        lPrint.GridPalDesc = cbGridPalDesc.Checked
        lPrint.PrintPageNumbers = cbPageNumbers.Checked
        lPrint.PrintNoteIcons = cbNoteIcons.Checked
        lPrint.PrintOverlap = cbOverlap.Checked
        ' The overlap count is parsed from the box's text, and CInt raises an error when that text
        ' is empty or not a number.
        lPrint.OverlapCount = CInt(txtOverlap.Text)
        lPrint.PrintGridLines = cbGridlines.Checked
        lPrint.PrintLineNumbers = cbLineNumbers.Checked

        ' The inverse of the display conversion: 1.27 cm divided by 2.54 and multiplied by 100
        ' gives 50 hundredths of an inch.
        lPrint.PageMarginLeft = CInt(CDbl(txtMarginLeft.Value) / dblUnitConvFactor * 100)
        lPrint.PageMarginRight = CInt(CDbl(txtMarginRight.Value) / dblUnitConvFactor * 100)
        lPrint.PageMarginTop = CInt(CDbl(txtMarginTop.Value) / dblUnitConvFactor * 100)
        lPrint.PageMarginBottom = CInt(CDbl(txtMarginBottom.Value) / dblUnitConvFactor * 100)
        lPrint.HeaderMargin = CInt(CDbl(txtMarginHeader.Value) / dblUnitConvFactor * 100)
        lPrint.FooterMargin = CInt(CDbl(txtMarginFooter.Value) / dblUnitConvFactor * 100)
        lPrint.GridPalMargin = CInt(CDbl(txtMarginGridPalette.Value) / dblUnitConvFactor * 100)

        ' Mapping is on whenever the single-family option is not checked.
        lPrint.MapLegendFamilies = Not rbFlossOption1.Checked
        If Not cmbDefaultFlossFamily.SelectedItem Is Nothing Then
            comboItem = CType(cmbDefaultFlossFamily.SelectedItem, PCStitchStructures.PCSComboItem)
            lPrint.DefaultLegendFamily = comboItem.KeyString
        End If
        ' The mapping list is rebuilt from scratch, so families unticked since loading are dropped
        ' and the order follows the check list.
        lPrint.MapLegendFamilyList.Clear()
        Dim i As Integer
        For i = 0 To cmbMapFamilies.Items.Count - 1
            If cmbMapFamilies.GetItemChecked(i) Then
                comboItem = CType(cmbMapFamilies.Items(i), PCStitchStructures.PCSComboItem)
                lPrint.MapLegendFamilyList.Add(comboItem.KeyString)
            End If
        Next

        lPrint.InfoSheetPrintLegend = cbInfoPrintLegend.Checked
        lPrint.InfoSheetPrintInstructions = cbInfoPrintInstructions.Checked
        lPrint.InfoSheetPrintNotes = cbInfoPrintNotes.Checked
        lPrint.InfoSheetPrintInstNotes = cbInfoPrintInstNotes.Checked
        lPrint.LegendColor = cbLEColor.Checked
        lPrint.LegendStrands = cbLEStrands.Checked
        lPrint.LegendManuKey = cbLEManuKey.Checked
        lPrint.LegendDescription = cbLEDescription.Checked
        ' Laying out here lets AdjustControls, which runs next during load, read the page totals
        ' for these settings.
        lPrint.Adjust()
    End Sub

    ''' <summary>
    ''' Writes the controls back into the pattern, using the same conversions as UpdateThePrint, and
    ''' marks the pattern modified.
    ''' </summary>
    Private Sub SavePrintOptionsToPat()
        Dim comboItem As PCStitchStructures.PCSComboItem
        Dim sizeOption As Integer
        ' With no size button checked the stored option becomes 0, which LoadControlsFromPat
        ' matches to no button.
        If rbSizeFitToPAge.Checked Then
            sizeOption = 1
        End If
        If rbSizeSPI.Checked Then
            sizeOption = 2
        End If
        If rbSizePageCount.Checked Then
            sizeOption = 3
        End If
        If rbSizeOptimze.Checked Then
            sizeOption = 4
        End If
        lPattern.PrintSizeOption = sizeOption
        ' SPI values and the margins below are converted back to stored units.
        lPattern.PrintSizeSPI = CInt(txtSizeSPI.Value * dblUnitConvFactor)
        lPattern.PrintSizeFitToPageCount = CInt(txtPrintSizeFitToPage.Value)
        lPattern.PrintSizeOptimalSPI = CInt(txtOptimalSPI.Value * dblUnitConvFactor)

        If Not cmbStitchesPrintAs.SelectedItem Is Nothing Then
            comboItem = CType(cmbStitchesPrintAs.SelectedItem, PCStitchStructures.PCSComboItem)
            ' The item's integer key is stored as is, the same value SetTheCombo matches when
            ' loading from the pattern.
            lPattern.PrintStitchesPrintAs = comboItem.Key
        End If
        If Not cmbLinesPrintAs.SelectedItem Is Nothing Then
            comboItem = CType(cmbLinesPrintAs.SelectedItem, PCStitchStructures.PCSComboItem)
            lPattern.PrintLinesPrintAs = comboItem.Key
        End If
        lPattern.PrintInfoSheetPrint = cbPrintInfoSheet.Checked
        lPattern.PrintHeader = cbPrintHeader.Checked
        lPattern.PrintHeaderString = txtHeaderText.Text
        lPattern.PrintFooter = cbPrintFooter.Checked
        lPattern.PrintFooterString = txtFooterText.Text
        lPattern.PrintCopyright = cbPrintCopyright.Checked
        lPattern.PrintGridPalette = cbPaletteOnGridPage.Checked
        If Not cmbGridPalLocation.SelectedItem Is Nothing Then
            comboItem = CType(cmbGridPalLocation.SelectedItem, PCStitchStructures.PCSComboItem)
            lPattern.PrintGridPaletteLocation = comboItem.Key
        End If
        lPattern.PrintGridPalColor = cbGridPalColor.Checked
        lPattern.PrintGridPalDesc = cbGridPalDesc.Checked
        lPattern.PrintPageNumbers = cbPageNumbers.Checked
        lPattern.PrintNoteIcons = cbNoteIcons.Checked
        lPattern.PrintOverlap = cbOverlap.Checked
        ' Parsed from the text like the job's overlap count, so the same error follows on
        ' non-numeric text.
        lPattern.PrintOverlapCount = CInt(txtOverlap.Text)
        lPattern.PrintGridLines = cbGridlines.Checked
        lPattern.PrintLineNumbers = cbLineNumbers.Checked

        lPattern.PrintPageMarginLeft = CInt(CDbl(txtMarginLeft.Value) / dblUnitConvFactor * 100)
        lPattern.PrintPageMarginRight = CInt(CDbl(txtMarginRight.Value) / dblUnitConvFactor * 100)
        lPattern.PrintPageMarginTop = CInt(CDbl(txtMarginTop.Value) / dblUnitConvFactor * 100)
        lPattern.PrintPageMarginBottom = CInt(CDbl(txtMarginBottom.Value) / dblUnitConvFactor * 100)
        lPattern.PrintHeaderMargin = CInt(CDbl(txtMarginHeader.Value) / dblUnitConvFactor * 100)
        lPattern.PrintFooterMargin = CInt(CDbl(txtMarginFooter.Value) / dblUnitConvFactor * 100)
        lPattern.PrintGridPalMargin = CInt(CDbl(txtMarginGridPalette.Value) / dblUnitConvFactor * 100)

        lPattern.PrintInfoSheetPrintLegend = cbInfoPrintLegend.Checked
        lPattern.PrintInfoSheetPrintInstructions = cbInfoPrintInstructions.Checked
        lPattern.PrintInfoSheetPrintNotes = cbInfoPrintNotes.Checked
        lPattern.PrintInfoSheetPrintInstNotes = cbInfoPrintInstNotes.Checked
        lPattern.PrintLegendColor = cbLEColor.Checked
        lPattern.PrintLegendStrands = cbLEStrands.Checked
        lPattern.PrintLegendManuKey = cbLEManuKey.Checked
        lPattern.PrintLegendDescription = cbLEDescription.Checked
        ' Set on every save, whether or not any option actually changed.
        lPattern.Modified = True
    End Sub

    ''' <summary>
    ''' After the printer dialog the printer name is refreshed and the layout redone, then controls
    ''' are re-enabled to match.
    ''' </summary>
    Private Sub Properties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinterSetup.Click
        lPrint.PrinterSetup()
        lblPrinter.Text = lPrint.Printer
        AdjustThePrint()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' The form stays open after a preview, so the user can change settings and preview again.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        UpdateThePrint()
        SavePrintOptionsToPat()
        ' The choice is recorded on the job only; this handler starts no preview itself.
        lPrint.theAction = PCSPatternPrint.PAction.Preview
    End Sub

    ''' <summary>
    ''' Same steps as preview, but with the print action and the dialog closed afterwards.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        UpdateThePrint()
        SavePrintOptionsToPat()
        lPrint.theAction = PCSPatternPrint.PAction.Print
        Close()
    End Sub
End Class
