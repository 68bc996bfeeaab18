' Handles the events of the options dialog and writes its settings back to PCStitchOptions. Check
' boxes and radio buttons call AdjustControls, which enables each option's detail controls and
' redisplays the pattern size. The size lives in lwidth and lHeight: updateSize turns the size
' boxes into those figures and AdjustControls turns them back, with lUpdating keeping each from
' re-triggering the other. Font and overlap colour buttons keep their picks in lChosen, which
' ChosenOption reads ahead of the stored options. OK runs SaveSettings, which writes every
' control, then the lChosen picks, rebuilds the global mouse shortcut list and calls
' PCStitchTools; Main.SetupEnvironment then runs and the form closes.
Option Explicit On


Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies each page of the dialog into PCStitchOptions, then the font and colour picks held in
    ''' lChosen, and finally calls PCStitchTools. Combos go through SaveTheValue or a SelectedItem
    ''' test, so a combo with nothing selected leaves its option as stored. Several number boxes are
    ''' written only when above zero. Only btnOK_Click calls this, and it does so before
    ''' Main.SetupEnvironment.
    ''' </summary>
    Private Sub SaveSettings()

        Dim ndx1 As Integer
        Dim theValue As Integer
        Dim theCount As Integer
        Dim arrList As ArrayList = New ArrayList

        ' program / system
        SaveTheValue(cmbDisplayRulers, PCStitchOptions.PCSOption.pctl_DisplayRulers, True)
        ' The ruler unit and default unit combos store the selected item's Key.
        SaveTheValue(cmbRulerUofM, PCStitchOptions.PCSOption.pctl_RulerUofM)
        SaveTheValue(cmbDefaultUnits, PCStitchOptions.PCSOption.UnitOfMeasure)
        ' A check box's Checked state is written as it stands; no selection test is needed.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefFlexibleBS, chkFlexibleBS.Checked)

        ' The seven mouse shortcut combos, one for each modifier and button pairing, each store
        ' the selected item's Key.
        SaveTheValue(cmbSSCNoneRight, PCStitchOptions.PCSOption.SSCNoneRight)
        SaveTheValue(cmbSSCAltRight, PCStitchOptions.PCSOption.SSCAltRight)
        SaveTheValue(cmbSSCShiftRight, PCStitchOptions.PCSOption.SSCShiftRight)
        SaveTheValue(cmbSSCCtlRight, PCStitchOptions.PCSOption.SSCCtlRight)
        SaveTheValue(cmbSSCAltLeft, PCStitchOptions.PCSOption.SSCAltLeft)
        SaveTheValue(cmbSSCShiftLeft, PCStitchOptions.PCSOption.SSCShiftLeft)
        SaveTheValue(cmbSSCCtlLeft, PCStitchOptions.PCSOption.SSCCtlLeft)

        '  re-save global mouse modifier list
        PCStitchFuncs.gShortCutClicks.Clear()
        ' The global list is rebuilt from the options just written, not from the combos. An entry
        ' whose combo had no selection therefore carries its earlier stored value. Seven entries
        ' are added in the order NoneRight, AltRight, ShiftRight, CtlRight, AltLeft, ShiftLeft,
        ' CtlLeft.
        PCStitchFuncs.gShortCutClicks.Add(New PCStitchStructures.aShortCutClick(PCStitchStructures.aShortCutClick.ShortCutClickType.NoneRight, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCNoneRight).theNumber))
        PCStitchFuncs.gShortCutClicks.Add(New PCStitchStructures.aShortCutClick(PCStitchStructures.aShortCutClick.ShortCutClickType.AltRight, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCAltRight).theNumber))
        PCStitchFuncs.gShortCutClicks.Add(New PCStitchStructures.aShortCutClick(PCStitchStructures.aShortCutClick.ShortCutClickType.ShiftRight, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCShiftRight).theNumber))
        PCStitchFuncs.gShortCutClicks.Add(New PCStitchStructures.aShortCutClick(PCStitchStructures.aShortCutClick.ShortCutClickType.CtlRight, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCCtlRight).theNumber))
        PCStitchFuncs.gShortCutClicks.Add(New PCStitchStructures.aShortCutClick(PCStitchStructures.aShortCutClick.ShortCutClickType.AltLeft, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCAltLeft).theNumber))
        PCStitchFuncs.gShortCutClicks.Add(New PCStitchStructures.aShortCutClick(PCStitchStructures.aShortCutClick.ShortCutClickType.ShiftLeft, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCShiftLeft).theNumber))
        PCStitchFuncs.gShortCutClicks.Add(New PCStitchStructures.aShortCutClick(PCStitchStructures.aShortCutClick.ShortCutClickType.CtlLeft, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SSCCtlLeft).theNumber))

        ' Each start-up radio button writes its own letter. If none is checked, the stored
        ' start-up option is left as it was.
        If rbStartUpW.Checked Then PCStitchOptions.SetOption(PCStitchOptions.PCSOption.StartUpOption, "W")
        If rbStartUpO.Checked Then PCStitchOptions.SetOption(PCStitchOptions.PCSOption.StartUpOption, "O")
        If rbStartUpN.Checked Then PCStitchOptions.SetOption(PCStitchOptions.PCSOption.StartUpOption, "N")
        If rbStartUpD.Checked Then PCStitchOptions.SetOption(PCStitchOptions.PCSOption.StartUpOption, "D")
        If rbStartUpX.Checked Then PCStitchOptions.SetOption(PCStitchOptions.PCSOption.StartUpOption, "X")

        '  defaults
        theValue = txtDefBSWidth.Value
        ' Box values pass through the Integer theValue, so a fractional value is rounded when it
        ' is assigned.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefBSLineWidth, theValue)

        theValue = txtDefFKnotWidth.Value
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefFKnotWidth, theValue)

        theValue = txtDefBeadWidth.Value
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefBeadWidth, theValue)

        theValue = txtDefBeadHeight.Value
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefBeadHeight, theValue)

        ' Whether system object sizes are used is stored alongside the widths above; the widths
        ' are written either way.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.UseSystemObjSizes, chkUseSystemSizes.Checked)

        ' Unchecking square weave raises chkCCSquare_CheckedChanged, which acts only when the box
        ' becomes checked, so nothing more runs here. The size written next comes from lwidth and
        ' lHeight, not from the size boxes.
        chkCCSquare.Checked = False
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefPatWidth, lwidth)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefPatHeight, lHeight)

        ' A cloth count of zero or less leaves the stored count untouched. updateSize and
        ' AdjustControls apply the same above-zero test before using a count.
        theCount = txtCCX.Value
        If theCount > 0 Then
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefPatClothCountX, theCount)
        End If
        theCount = txtCCY.Value
        If theCount > 0 Then
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefPatClothCountY, theCount)
        End If

        ' The cloth colour combo holds colour items, so SaveTheValue stores the colour as an ARGB
        ' Integer.
        SaveTheValue(cmbClothColor, PCStitchOptions.PCSOption.DefClothColor)

        ' Stores True when the size is shown in stitches and False otherwise.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefUseStitches, rbStitches.Checked)

        '  pattern settings
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DisplayGridLines, chkDisplayGridLines.Checked)
        ' Screen grid line widths and the bold line spacing follow the cloth count rule: only a
        ' value above zero is written.
        theCount = txtNormalGridLineWidth.Value
        If theCount > 0 Then
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.NormalGridLineWidth, theCount)
        End If
        SaveTheValue(cmbNormalGridLineColor, PCStitchOptions.PCSOption.NormalGridLineColor)

        theCount = txtBoldGridLineWidth.Value
        If theCount > 0 Then
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.BoldGridLineWidth, theCount)
        End If
        SaveTheValue(cmbBoldGridLineColor, PCStitchOptions.PCSOption.BoldGridLineColor)

        theCount = txtBoldGridLineAtX.Value
        If theCount > 0 Then
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.BoldGridLineXat, theCount)
        End If
        theCount = txtBoldGridLineAtY.Value
        If theCount > 0 Then
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.BoldGridLineYat, theCount)
        End If

        '  printing settings
        If rbSizeFitToPAge.Checked Then
            ' The four print sizing radio buttons map to codes: fit to page 1, page count 2,
            ' stitches per unit 3, optimize 4. The code chosen goes into PrintSizeOption.
            theValue = 1
        End If
        If rbSizeSPI.Checked Then
            theValue = 3
        End If
        If rbSizePageCount.Checked Then
            theValue = 2
        End If
        If rbSizeOptimze.Checked Then
            theValue = 4
        End If
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintSizeOption, theValue)

        ' The stitches per unit box is multiplied by dblUnitConvFactor, the reverse of the
        ' division used for the margins. The product lands in the Integer theValue and any
        ' fraction is rounded; with a factor of 1, 14 stores 14.
        theValue = txtSizeSPI.Value * dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintSizeSPI, theValue)

        ' The fit to page count is written unconverted and without the above-zero test.
        theValue = txtPrintSizeFitToPage.Value
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.SizeFitToPageCount, theValue)


        theValue = txtOptimalSPI.Value * dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.OptimalSPI, theValue)


        ' These combos are read directly instead of through SaveTheValue, with the same rule that
        ' no selection means no change. The cast expects each item to be a PCSComboItem.
        If cmbStitchesPrintAs.SelectedItem IsNot Nothing Then
            theValue = CType(cmbStitchesPrintAs.SelectedItem, PCStitchStructures.PCSComboItem).Key
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.StitchesPrintAs, theValue)
        End If
        If cmbLinesPrintAs.SelectedItem IsNot Nothing Then
            theValue = CType(cmbLinesPrintAs.SelectedItem, PCStitchStructures.PCSComboItem).Key
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.LinesPrintAs, theValue)
        End If

        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintInfoSheet, cbPrintInfoSheet.Checked)

        '  grid page printing
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintGridPalette, cbPaletteOnGridPage.Checked)
        ' The grid palette location follows the same pattern and is written even while the palette
        ' check box is off.
        If cmbGridPalLocation.SelectedItem IsNot Nothing Then
            theValue = CType(cmbGridPalLocation.SelectedItem, PCStitchStructures.PCSComboItem).Key
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.GridPaletteLocation, theValue)
        End If
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.GridPaletteColor, cbGridPalColor.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.GridPaletteDesc, cbGridPalDesc.Checked)


        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintPageNumbers, cbPageNumbers.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintNoteIcons, cbNoteIcons.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintPageOverlap, cbOverlap.Checked)

        ' The overlap count is written without the above-zero test used for the grid widths.
        theValue = txtOverlap.Value
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PageOverlapCount, theValue)
        If cmbOverlapHatch.SelectedItem IsNot Nothing Then
            theValue = CType(cmbOverlapHatch.SelectedItem, PCStitchStructures.PCSComboItem).Key
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PageOverlapHatch, theValue)
        End If

        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintLineNumbers, cbLineNumbers.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintCopyright, cbPrintCopyright.Checked)

        '  headers and footers
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.HeaderPrint, cbPrintHeader.Checked)
        ' Header and footer text is stored as typed, even when its print box is unchecked.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.HeaderText, txtHeaderText.Text)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.FooterPrint, cbPrintFooter.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.FooterText, txtFooterText.Text)

        '   grid lines
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PrintGridlines, cbPrintGridLines.Checked)
        ' Print grid line widths go in as they are; only the screen widths are tested above zero.
        theValue = txtPNormalGridLineWidth.Value
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PNormalGridLineWidth, theValue)
        SaveTheValue(cmbPNormalGridLineColor, PCStitchOptions.PCSOption.PNormalGridLineColor)


        theValue = txtPBoldGridLineWidth.Value
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PBoldGridLineWidth, theValue)
        SaveTheValue(cmbPBoldGridLineColor, PCStitchOptions.PCSOption.PBoldGridLineColor)

        ' Only the first floss radio button maps to False; any other state stores True.
        ' AdjustControls enables the family mapping controls on the matching rbFlossOption2 test.
        If rbFlossOption1.Checked Then
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.MapFlossFamilies, False)
        Else
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.MapFlossFamilies, True)
        End If

        Dim theString As String
        ' For floss families KeyString, not Key, is stored, both for the default family and for
        ' the list below.
        If cmbDefaultFlossFamily.SelectedItem IsNot Nothing Then
            theString = CType(cmbDefaultFlossFamily.SelectedItem, PCStitchStructures.PCSComboItem).KeyString
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefaultFlossFamily, theString)
        End If
        arrList.Clear()

        ' Collects the KeyString of each checked item in list order. With none checked, an empty
        ' list is stored and replaces the earlier list.
        For ndx1 = 0 To cmbMapFamilies.Items.Count - 1
            If cmbMapFamilies.GetItemChecked(ndx1) Then
                theString = CType(cmbMapFamilies.Items(ndx1), PCStitchStructures.PCSComboItem).KeyString
                arrList.Add(theString)
            End If
        Next
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.FlossMapFamilies, arrList)

        ' The four information sheet parts are stored straight from their check boxes.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.InfoSheetPrintLegend, cbInfoPrintLegend.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.InfoSheetPrintInstructions, cbInfoPrintInstructions.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.InfoSheetPrintNotes, cbInfoPrintNotes.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.InfoSheetPrintInstNotes, cbInfoPrintInstNotes.Checked)

        '  legend 
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.LegendColor, cbLEColor.Checked)
        ' Legend field choices are written even while cbInfoPrintLegend is off, which only
        ' disables them in AdjustControls.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.LegendStrands, cbLEStrands.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.LegendManuKey, cbLEManuKey.Checked)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.LegendDesc, cbLEDescription.Checked)
        '  margins
        theValue = (txtMarginTop.Value * 100) / dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PageMarginTop, theValue)
        theValue = (txtMarginLeft.Value * 100) / dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PageMarginLeft, theValue)
        theValue = (txtMarginRight.Value * 100) / dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PageMarginRight, theValue)
        theValue = (txtMarginBottom.Value * 100) / dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PageMarginBottom, theValue)
        theValue = (txtMarginHeader.Value * 100) / dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.HeaderMargin, theValue)
        theValue = (txtMarginFooter.Value * 100) / dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.FooterMargin, theValue)
        theValue = (txtMarginGridPalette.Value * 100) / dblUnitConvFactor
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.GridPalMargin, theValue)

        '  pattern options
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.HighLightSetting, CInt(txtHighlightSetting.Value))

        '   pattern file info
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.EmbedFonts, chkEmbedFonts.Checked)
        ' The default file details are stored as text straight from their boxes.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefaultAuthor, txtAuthor.Text)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefaultCopyright, txtCopyright.Text)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefaultCompany, txtCompany.Text)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefaultWebSite, txtWebSite.Text)
        ' lblLogoPath holds the path that ShowLogo last set, so picking or deleting a logo takes
        ' effect only here, when OK is pressed.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefaultLogoPath, lblLogoPath.Text)
        '  pattern save reminder
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PatternSaveInterval, CStr(txtSaveReminder.Value * 60))
        '  the font and overlap colour choices
        For Each theOpt As PCStitchOptions.PCSOption In lChosen.Keys
            ' Only options picked with a font or colour button during this dialog are in lChosen;
            ' all others keep their stored values. Values are passed as they were kept: names as
            ' String, sizes and colours as Integer, styles as FontStyle.
            PCStitchOptions.SetOption(theOpt, lChosen(theOpt))
        Next

        ' Runs last, after every option above has been written.
        PCStitchTools.PatTools_UpdateAfterSysOptions()

    End Sub

    ''' <summary>
    ''' Selects the item whose KeyString is "TRUE" or "FALSE" to match the given Boolean. If no item
    ''' matches, the current selection is left as it is.
    ''' </summary>
    Private Sub SetTheCombo(ByVal theCnt As ComboBox, ByVal theValue As Boolean)

        Dim ndx1 As Integer
        Dim theItem As PCStitchStructures.PCSComboItem
        Dim theNdx As Integer
        Dim theWord As String


        If theValue Then
            theWord = "TRUE"
        Else
            theWord = "FALSE"
        End If

        theNdx = -1

        ' Setting ndx1 to the item count ends the For loop at the first match, so with duplicate
        ' keys the earliest item wins. For example, a match at index 2 of 5 sets ndx1 to 5, Next
        ' raises it to 6, and the loop exits.
        For ndx1 = 0 To theCnt.Items.Count - 1
            theItem = CType(theCnt.Items(ndx1), PCStitchStructures.PCSComboItem)
            If theItem.KeyString = theWord Then
                theNdx = ndx1
                ndx1 = theCnt.Items.Count
            End If
        Next
        If theNdx >= 0 Then
            theCnt.SelectedIndex = theNdx
        End If

    End Sub
    ''' <summary>
    ''' This overload matches on the Integer Key and otherwise works like the Boolean one.
    ''' </summary>
    Private Sub SetTheCombo(ByVal theCnt As ComboBox, ByVal theValue As Integer)

        Dim ndx1 As Integer
        Dim theItem As PCStitchStructures.PCSComboItem
        Dim theNdx As Integer

        theNdx = -1
        For ndx1 = 0 To theCnt.Items.Count - 1
            theItem = CType(theCnt.Items(ndx1), PCStitchStructures.PCSComboItem)
            If theItem.Key = theValue Then
                theNdx = ndx1
                ndx1 = theCnt.Items.Count
            End If
        Next
        If theNdx >= 0 Then
            theCnt.SelectedIndex = theNdx
        End If
    End Sub
    ''' <summary>
    ''' This overload matches KeyString against the given string with the = operator; with no match
    ''' the selection stays.
    ''' </summary>
    Private Sub SetTheCombo(ByVal theCnt As ComboBox, ByVal theValue As String)

        Dim ndx1 As Integer
        Dim theItem As PCStitchStructures.PCSComboItem
        Dim theNdx As Integer

        theNdx = -1
        For ndx1 = 0 To theCnt.Items.Count - 1
            theItem = CType(theCnt.Items(ndx1), PCStitchStructures.PCSComboItem)
            If theItem.KeyString = theValue Then
                theNdx = ndx1
                ndx1 = theCnt.Items.Count
            End If
        Next
        If theNdx >= 0 Then
            theCnt.SelectedIndex = theNdx
        End If
    End Sub

    ''' <summary>
    ''' Selects the colour item whose colour has the same ARGB value. If none matches, the item
    ''' flagged GetColor takes the colour through UpdateColor and is selected, so a custom colour
    ''' still shows and SaveTheValue later stores its ARGB. If neither is found, the selection is
    ''' unchanged.
    ''' </summary>
    Private Sub SetTheCombo(ByVal theCnt As ComboBox, ByVal theColor As Color)
        Dim ndx1 As Integer
        Dim theNdx As Integer
        Dim theItem As PCStitchStructures.PCSComboColorItem
        Dim ndxColorItem As Integer
        Dim foundColor As Boolean


        theNdx = -1
        ndxColorItem = -1
        foundColor = False

        For ndx1 = 0 To theCnt.Items.Count - 1
            theItem = CType(theCnt.Items(ndx1), PCStitchStructures.PCSComboColorItem)
            '  set the normal item color flag
            If theItem.theColor.ToArgb = theColor.ToArgb Then
                foundColor = True
                theNdx = ndx1
                ndx1 = theCnt.Items.Count
            End If
            ' The GetColor test runs for each item reached. When nothing matches, the loop scans
            ' the whole list and the last flagged item is the one used.
            If theItem.Flag = PCStitchStructures.PCSComboColorItem.cComboColorFlag.GetColor Then
                ndxColorItem = ndx1
            End If
        Next
        '  manage this color chip
        If (Not foundColor) AndAlso (ndxColorItem <> -1) Then
            theNdx = ndxColorItem
            theItem = CType(theCnt.Items(ndxColorItem), PCStitchStructures.PCSComboColorItem)
            theItem.UpdateColor(theColor)
        End If
        If theNdx >= 0 Then
            theCnt.SelectedIndex = theNdx
        End If

    End Sub
    ''' <summary>
    ''' Writes a combo's selected item to an option. A PCSComboItem gives its Key, or its KeyString
    ''' when StringFlag is True; a PCSComboColorItem gives its colour as an ARGB Integer. No
    ''' selection, or an item of any other type, leaves the option as stored.
    ''' </summary>
    Private Sub SaveTheValue(ByVal theCnt As ComboBox, ByVal theOpt As PCStitchOptions.PCSOption, Optional ByVal StringFlag As Boolean = False)

        Dim theColor As PCStitchStructures.PCSComboColorItem
        Dim theItem As PCStitchStructures.PCSComboItem
        Dim theNum As Integer

        If theCnt.SelectedItem Is Nothing Then Exit Sub

        If TypeOf (theCnt.SelectedItem) Is PCStitchStructures.PCSComboItem Then
            theItem = CType(theCnt.SelectedItem, PCStitchStructures.PCSComboItem)
            If StringFlag Then
                PCStitchOptions.SetOption(theOpt, theItem.KeyString)
            Else
                PCStitchOptions.SetOption(theOpt, theItem.Key)
            End If
        ElseIf TypeOf (theCnt.SelectedItem) Is PCStitchStructures.PCSComboColorItem Then
            theColor = CType(theCnt.SelectedItem, PCStitchStructures.PCSComboColorItem)
            theNum = theColor.theColor.ToArgb
            PCStitchOptions.SetOption(theOpt, theNum)
        End If

    End Sub

    ''' <summary>
    ''' Searches x and its child nodes depth first for the first node whose Tag equals y, and
    ''' selects it through tvOptions.SelectedNode, which raises AfterSelect and so shows that panel.
    ''' Returns True once a node is found; each enclosing loop then stops by pushing its index past
    ''' its count. A node with no Tag converts to 0 in CInt.
    ''' </summary>
    Private Function SetNode(ByVal x As TreeNodeCollection, ByVal y As OptionGroupType) As Boolean

        Dim ndx1 As Integer
        Dim theNode As TreeNode
        Dim gotIt As Boolean

        gotIt = False
        For ndx1 = 0 To x.Count - 1
            theNode = x.Item(ndx1)
            If CInt(theNode.Tag) = y Then
                tvOptions.SelectedNode = theNode
                ndx1 = x.Count
                gotIt = True
            ElseIf theNode.Nodes.Count > 0 Then
                ' A False result from a subtree leaves gotIt False, so the search moves on to the
                ' next sibling.
                gotIt = SetNode(theNode.Nodes, y)
                If gotIt Then ndx1 = x.Count
            End If
        Next
        Return gotIt
    End Function

    ''' <summary>
    ''' Maps the selected node's Tag to an option group and shows its panel; a node without a Tag
    ''' shows the UNKNOWN group.
    ''' </summary>
    Private Sub tvOptions_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvOptions.AfterSelect

        Dim theNode As TreeNode
        Dim theGroup As OptionGroupType

        theNode = e.Node
        theGroup = OptionGroupType.UNKNOWN
        If theNode.Tag IsNot Nothing Then
            theGroup = CType(theNode.Tag, OptionGroupType)
        End If

        DisplayPanel(theGroup)


    End Sub

    ''' <summary>
    ''' Index 2 of the tree's image list marks an expanded node and index 1, set on collapse below,
    ''' a collapsed one. SelectedImageIndex is set as well so the icon stays the same while the node
    ''' is selected.
    ''' </summary>
    Private Sub tvOptions_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvOptions.AfterExpand
        Dim theNode As TreeNode
        theNode = e.Node
        theNode.ImageIndex = 2
        theNode.SelectedImageIndex = 2
    End Sub
    Private Sub tvOptions_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvOptions.AfterCollapse

        Dim theNode As TreeNode
        theNode = e.Node
        theNode.ImageIndex = 1
        theNode.SelectedImageIndex = 1

    End Sub

    ''' <summary>
    ''' Each of these option boxes turns its own detail controls on or off, which AdjustControls
    ''' does for all of them in one pass.
    ''' </summary>
    Private Sub cbPaletteOnGridPage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPaletteOnGridPage.CheckedChanged
        AdjustControls()
    End Sub

    Private Sub cbOverlap_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOverlap.CheckedChanged
        AdjustControls()
    End Sub

    Private Sub cbLineNumbers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLineNumbers.CheckedChanged
        AdjustControls()
    End Sub

    Private Sub cbPrintHeader_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPrintHeader.CheckedChanged
        AdjustControls()
    End Sub
    Private Sub cbPrintFooter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPrintFooter.CheckedChanged
        AdjustControls()
    End Sub
    Private Sub cbInfoPrintLegend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbInfoPrintLegend.CheckedChanged
        AdjustControls()

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button turning off and the one turning on. Acting only for
    ''' the checked one runs AdjustControls once per switch.
    ''' </summary>
    Private Sub rbFlossOption1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFlossOption2.CheckedChanged, rbFlossOption1.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            AdjustControls()
        End If
    End Sub

    ''' <summary>
    ''' The four print sizing buttons follow the same once-per-switch rule; the type test guards the
    ''' cast.
    ''' </summary>
    Private Sub rbSizeControls_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSizePageCount.CheckedChanged, rbSizeFitToPAge.CheckedChanged, rbSizeSPI.CheckedChanged, rbSizeOptimze.CheckedChanged
        Dim theRB As RadioButton

        If TypeOf sender Is RadioButton Then
            theRB = CType(sender, RadioButton)
            If theRB.Checked Then
                AdjustControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only checking square weave acts: AdjustControls then copies the horizontal count into the
    ''' vertical one. Unchecking keeps both counts as they are.
    ''' </summary>
    Private Sub chkCCSquare_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCCSquare.CheckedChanged
        If CType(sender, System.Windows.Forms.CheckBox).Checked Then
            AdjustControls()
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever rbStitches turns on or off, so the size boxes switch between stitches and
    ''' units through AdjustControls.
    ''' </summary>
    Private Sub rbStitches_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbStitches.CheckedChanged
        AdjustControls()
    End Sub

    ''' <summary>
    ''' Does nothing while lUpdating is set, so values written by AdjustControls do not loop back.
    ''' With square weave on, the vertical count follows the horizontal one before updateSize
    ''' recomputes the size.
    ''' </summary>
    Private Sub txtCCX_Changed() Handles txtCCX.TextChanged

        If lUpdating Then Exit Sub


        If chkCCSquare.Checked Then
            txtCCY.Value = txtCCX.Value
        End If
        updateSize()

    End Sub
    ''' <summary>
    ''' The vertical count shares this handler with the height box, since the height figure depends
    ''' on it.
    ''' </summary>
    Private Sub txtHeight_Changed() Handles txtHeight.TextChanged, txtCCY.TextChanged
        updateSize()
    End Sub
    Private Sub txtWidth_Changed() Handles txtWidth.TextChanged
        updateSize()
    End Sub

    ''' <summary>
    ''' Keeps lwidth and lHeight, the size SaveSettings stores, in step with the boxes. While
    ''' rbInches is checked, each box is converted as value / dblUnitConvFactor * cloth count: with
    ''' a factor of 1, a width of 10 at 14 per unit gives 140. A count of zero leaves the old
    ''' figure. Otherwise the box values are copied as they are.
    ''' </summary>
    Private Sub updateSize()

        If lUpdating Then Exit Sub

        If rbInches.Checked Then
            If txtCCX.Value > 0 Then lwidth = txtWidth.Value / dblUnitConvFactor * txtCCX.Value
            If txtCCY.Value > 0 Then lHeight = txtHeight.Value / dblUnitConvFactor * txtCCY.Value
        Else
            lwidth = txtWidth.Value
            lHeight = txtHeight.Value
        End If

    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closes without saving; the font and overlap colour choices too are stored only by OK.
        Me.Close()
    End Sub

    ''' <summary>
    ''' SaveSettings runs first so that Main.SetupEnvironment works from the values just stored; the
    ''' form then closes.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        SaveSettings()

        Main.SetupEnvironment()

        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog starts at the combo's current colour. On OK, SetTheCombo selects the matching
    ''' item or loads the colour into the GetColor item; Cancel leaves the combo as it was. The
    ''' dialog is disposed in both cases.
    ''' </summary>
    Private Sub btnNormalGridLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNormalGridLineColor.Click
        Dim theDlg As MRColorDialog
        Dim theItem As PCStitchStructures.PCSComboColorItem

        theDlg = New MRColorDialog
        theDlg.AllowFullOpen = True
        theDlg.ShowHelp = False
        If cmbNormalGridLineColor.SelectedItem IsNot Nothing Then
            theItem = CType(cmbNormalGridLineColor.SelectedItem, PCStitchStructures.PCSComboColorItem)
            theDlg.Color = theItem.theColor
        End If
        If PCStitchForms.ShowPCSDialog(theDlg) = Windows.Forms.DialogResult.OK Then
            SetTheCombo(cmbNormalGridLineColor, theDlg.Color)
        End If

        theDlg.Dispose()
        theDlg = Nothing

    End Sub

    ''' <summary>
    ''' Same steps as the normal grid line colour, applied to the bold lines.
    ''' </summary>
    Private Sub btnBoldGridLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBoldGridLineColor.Click
        Dim theDlg As MRColorDialog
        Dim theItem As PCStitchStructures.PCSComboColorItem

        theDlg = New MRColorDialog
        theDlg.AllowFullOpen = True
        theDlg.ShowHelp = False
        If cmbBoldGridLineColor.SelectedItem IsNot Nothing Then
            theItem = CType(cmbBoldGridLineColor.SelectedItem, PCStitchStructures.PCSComboColorItem)
            theDlg.Color = theItem.theColor
        End If
        If PCStitchForms.ShowPCSDialog(theDlg) = Windows.Forms.DialogResult.OK Then
            SetTheCombo(cmbBoldGridLineColor, theDlg.Color)
        End If

        theDlg.Dispose()
        theDlg = Nothing
    End Sub

    ''' <summary>
    ''' Same steps again for the default cloth colour, which SaveSettings stores as an ARGB Integer.
    ''' </summary>
    Private Sub btnClothColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClothColor.Click
        Dim theDlg As MRColorDialog
        Dim theItem As PCStitchStructures.PCSComboColorItem

        theDlg = New MRColorDialog
        theDlg.AllowFullOpen = True
        theDlg.ShowHelp = False
        If cmbClothColor.SelectedItem IsNot Nothing Then
            theItem = CType(cmbClothColor.SelectedItem, PCStitchStructures.PCSComboColorItem)
            theDlg.Color = theItem.theColor
        End If
        If PCStitchForms.ShowPCSDialog(theDlg) = Windows.Forms.DialogResult.OK Then
            SetTheCombo(cmbClothColor, theDlg.Color)
        End If

        theDlg.Dispose()
        theDlg = Nothing
    End Sub

    ''' <summary>
    ''' Shows the grid palette font. On OK, the choice is kept until the dialog's OK stores it.
    ''' </summary>
    Private Sub btnGridPalFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGridPalFont.Click
        Dim theDlg As New FontDialog
        Dim dlgResult As DialogResult

        Dim theFontName As String
        Dim theFontSize As Integer
        Dim theFontStyle As FontStyle
        Dim theFontFamily As FontFamily
        Dim theFont As Font

        ' The starting font comes from ChosenOption, so reopening the dialog starts at the last
        ' pick that OK has not yet stored.
        theFontName = ChosenOption(PCStitchOptions.PCSOption.GridPalFontName).theString
        theFontSize = ChosenOption(PCStitchOptions.PCSOption.GridPalFontSize).theNumber
        theFontStyle = ChosenOption(PCStitchOptions.PCSOption.GridPalFontStyle).theNumber

        theFontFamily = FontFuncs.GetSymbolFontFamily(theFontName)
        theFont = New Font(theFontFamily, theFontSize, theFontStyle, GraphicsUnit.Point)

        theDlg.Font = theFont
        dlgResult = PCStitchForms.ShowPCSDialog(theDlg)
        If dlgResult = Windows.Forms.DialogResult.OK Then
            ' The font built above is disposed before the variable takes the dialog's font.
            theFont.Dispose()
            theFont = theDlg.Font
            theFontName = theFont.Name
            ' CInt rounds a fractional point size to the nearest even number on a tie: 10.5
            ' becomes 10 and 11.5 becomes 12.
            theFontSize = CInt(theFont.Size)
            theFontStyle = theFont.Style
            lChosen(PCStitchOptions.PCSOption.GridPalFontName) = theFontName
            lChosen(PCStitchOptions.PCSOption.GridPalFontSize) = theFontSize
            lChosen(PCStitchOptions.PCSOption.GridPalFontStyle) = theFontStyle
        End If

        ' The label is refreshed even on cancel, and then shows the font it showed before.
        lblPOGPFont2.Text = theFontSize.ToString & " pt, " & theFontName & " (" & theFontStyle.ToString & ")"

        theFont.Dispose()
        theDlg.Dispose()

    End Sub


    ''' <summary>
    ''' Works like btnGridPalFont_Click for the line number font, but has no label to refresh.
    ''' </summary>
    Private Sub btnLineNumbers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLineNumbers.Click
        Dim theDlg As New FontDialog
        Dim dlgResult As DialogResult

        Dim theFontName As String
        Dim theFontSize As Integer
        Dim theFontStyle As FontStyle
        Dim theFontFamily As FontFamily
        Dim theFont As Font

        theFontName = ChosenOption(PCStitchOptions.PCSOption.LineNumberFontName).theString
        theFontSize = ChosenOption(PCStitchOptions.PCSOption.LineNumberFontSize).theNumber
        theFontStyle = ChosenOption(PCStitchOptions.PCSOption.LineNumberFontStyle).theNumber

        theFontFamily = FontFuncs.GetSymbolFontFamily(theFontName)
        theFont = New Font(theFontFamily, theFontSize, theFontStyle, GraphicsUnit.Point)

        theDlg.Font = theFont
        dlgResult = PCStitchForms.ShowPCSDialog(theDlg)
        If dlgResult = Windows.Forms.DialogResult.OK Then
            theFont.Dispose()
            theFont = theDlg.Font
            theFontName = theFont.Name
            theFontSize = CInt(theFont.Size)
            theFontStyle = theFont.Style
            lChosen(PCStitchOptions.PCSOption.LineNumberFontName) = theFontName
            lChosen(PCStitchOptions.PCSOption.LineNumberFontSize) = theFontSize
            lChosen(PCStitchOptions.PCSOption.LineNumberFontStyle) = theFontStyle
        End If
        theFont.Dispose()
        theDlg.Dispose()


    End Sub


    ''' <summary>
    ''' Enables each option's detail controls only while the option is on, keeps the vertical
    ''' cloth count equal to the horizontal one while Square Weave is checked, and shows the
    ''' pattern size in stitches or in units as rbStitches says.
    ''' </summary>
    Private Sub AdjustControls()
        Dim isEnabled As Boolean

        ' Returns at once while lUpdating is set.
        If lUpdating Then Exit Sub
        ' Runs before lUpdating is set, so txtCCY's handlers that test lUpdating are not held back
        ' for this change.
        If chkCCSquare.Checked Then txtCCY.Value = txtCCX.Value

        ' lUpdating stays True while the size boxes are written, so updateSize does not turn the
        ' displayed, rounded values back into lwidth and lHeight.
        lUpdating = True
        ' In stitches the boxes take whole numbers; in units they allow two decimal places.
        If rbStitches.Checked Then
            txtWidth.MaxDecimalPlaces = 0
            txtHeight.MaxDecimalPlaces = 0
            txtWidth.Value = lwidth
            txtHeight.Value = lHeight
        Else
            txtWidth.MaxDecimalPlaces = 2
            txtHeight.MaxDecimalPlaces = 2
            ' The reverse of updateSize: figure / count * dblUnitConvFactor. For example, 140 at
            ' 14 per unit with a factor of 1 shows 10.00. A count of zero leaves the box as it
            ' was.
            If txtCCX.Value > 0 Then txtWidth.Value = lwidth / txtCCX.Value * dblUnitConvFactor
            If txtCCY.Value > 0 Then txtHeight.Value = lHeight / txtCCY.Value * dblUnitConvFactor
        End If
        lUpdating = False

        ' Only the box of the checked sizing option is enabled.
        txtSizeSPI.Enabled = rbSizeSPI.Checked
        txtPrintSizeFitToPage.Enabled = rbSizePageCount.Checked
        txtOptimalSPI.Enabled = rbSizeOptimze.Checked

        ' Each group below is enabled from the single check box or radio button that governs it.
        isEnabled = cbPaletteOnGridPage.Checked
        lblPOGPLocation.Enabled = isEnabled
        cmbGridPalLocation.Enabled = isEnabled
        cbGridPalColor.Enabled = isEnabled
        cbGridPalDesc.Enabled = isEnabled
        lblPOGPFont1.Enabled = isEnabled
        lblPOGPFont2.Enabled = isEnabled
        btnGridPalFont.Enabled = isEnabled

        isEnabled = cbOverlap.Checked
        txtOverlap.Enabled = isEnabled
        lblOverlapHatch.Enabled = isEnabled
        cmbOverlapHatch.Enabled = isEnabled
        lblOverlapColor1.Enabled = isEnabled
        btnOverlapColor1.Enabled = isEnabled
        lblOverlapColor2.Enabled = isEnabled
        btnOverlapColor2.Enabled = isEnabled

        btnLineNumbers.Enabled = cbLineNumbers.Checked

        isEnabled = cbPrintHeader.Checked
        txtHeaderText.Enabled = isEnabled
        lblHeaderFont.Enabled = isEnabled
        btnHeaderFont.Enabled = isEnabled

        isEnabled = cbPrintFooter.Checked
        txtFooterText.Enabled = isEnabled
        lblFooterFont.Enabled = isEnabled
        btnFooterFont.Enabled = isEnabled

        isEnabled = rbFlossOption2.Checked
        lblFlossMap1.Enabled = isEnabled
        lblFlossMap2.Enabled = isEnabled
        cmbDefaultFlossFamily.Enabled = isEnabled
        cmbMapFamilies.Enabled = isEnabled

        isEnabled = cbInfoPrintLegend.Checked
        lblLegendFields.Enabled = isEnabled
        cbLEColor.Enabled = isEnabled
        cbLEStrands.Enabled = isEnabled
        cbLEManuKey.Enabled = isEnabled
        cbLEDescription.Enabled = isEnabled
        btnLegendFont.Enabled = isEnabled
    End Sub

    ''' <summary>
    ''' The font and overlap colour buttons keep their choices here until OK stores them.
    ''' </summary>
    Private lChosen As New Hashtable

    ''' <summary>
    ''' An option as chosen in this dialog, or else as stored.
    ''' </summary>
    Private Function ChosenOption(ByVal theOpt As PCStitchOptions.PCSOption) As PCStitchOptions.PCSOptionValue
        ' A kept value is turned to text with CStr and wrapped in a new PCSOptionValue; with
        ' nothing kept, the stored option is returned.
        If lChosen.ContainsKey(theOpt) Then Return New PCStitchOptions.PCSOptionValue(CStr(lChosen(theOpt)))
        Return PCStitchOptions.GetOption(theOpt)
    End Function

    ''' <summary>
    ''' Shows a chosen or stored font in its label the way btnGridPalFont_Click does.
    ''' </summary>
    Private Sub ShowFont(ByVal theLabel As ucTrimLabel, ByVal optName As PCStitchOptions.PCSOption, ByVal optSize As PCStitchOptions.PCSOption, ByVal optStyle As PCStitchOptions.PCSOption)
        ' The style number is cast to FontStyle so the label shows the style's name instead of a
        ' number.
        Dim theFontStyle As FontStyle = ChosenOption(optStyle).theNumber
        theLabel.Text = ChosenOption(optSize).theNumber.ToString & " pt, " & ChosenOption(optName).theString & " (" & theFontStyle.ToString & ")"
    End Sub

    ''' <summary>
    ''' The font buttons: as in btnGridPalFont_Click, the dialog starts at the chosen or stored
    ''' font, and a choice is kept until OK stores it and shown in the label.
    ''' </summary>
    Private Sub PickFont(ByVal theLabel As ucTrimLabel, ByVal optName As PCStitchOptions.PCSOption, ByVal optSize As PCStitchOptions.PCSOption, ByVal optStyle As PCStitchOptions.PCSOption)
        Dim theDlg As New FontDialog
        Dim theFont As Font

        ' Built from ChosenOption, like the starting font in btnGridPalFont_Click.
        theFont = New Font(FontFuncs.GetSymbolFontFamily(ChosenOption(optName).theString), ChosenOption(optSize).theNumber, CType(ChosenOption(optStyle).theNumber, FontStyle), GraphicsUnit.Point)
        theDlg.Font = theFont
        If PCStitchForms.ShowPCSDialog(theDlg) = Windows.Forms.DialogResult.OK Then
            lChosen(optName) = theDlg.Font.Name
            ' The size is rounded by CInt, as in btnGridPalFont_Click.
            lChosen(optSize) = CInt(theDlg.Font.Size)
            lChosen(optStyle) = theDlg.Font.Style
        End If
        ' The label is refreshed on cancel too, from the kept or stored values.
        ShowFont(theLabel, optName, optSize, optStyle)

        theFont.Dispose()
        theDlg.Dispose()
    End Sub

    Private Sub btnHeaderFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHeaderFont.Click
        ' Each of these five buttons passes its own label and its name, size and style options to
        ' PickFont.
        PickFont(lblHeaderFont, PCStitchOptions.PCSOption.HeaderFontName, PCStitchOptions.PCSOption.HeaderFontSize, PCStitchOptions.PCSOption.HeaderFontStyle)
    End Sub

    Private Sub btnFooterFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFooterFont.Click
        PickFont(lblFooterFont, PCStitchOptions.PCSOption.FooterFontName, PCStitchOptions.PCSOption.FooterFontSize, PCStitchOptions.PCSOption.FooterFontStyle)
    End Sub

    Private Sub btnInfoSheetFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInfoSheetFont.Click
        PickFont(lblInfoSheetFont, PCStitchOptions.PCSOption.InfoSheetFontName, PCStitchOptions.PCSOption.InfoSheetFontSize, PCStitchOptions.PCSOption.InfoSheetFontStyle)
    End Sub

    Private Sub btnInfoSheetHeaderFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInfoSheetHeaderFont.Click
        PickFont(lblInfoSheetHeaderFont, PCStitchOptions.PCSOption.InfoSheetHeaderFontName, PCStitchOptions.PCSOption.InfoSheetHeaderFontSize, PCStitchOptions.PCSOption.InfoSheetHeaderFontStyle)
    End Sub

    Private Sub btnLegendFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLegendFont.Click
        PickFont(lblLegendFont, PCStitchOptions.PCSOption.LegendFontName, PCStitchOptions.PCSOption.LegendFontSize, PCStitchOptions.PCSOption.LegendFontStyle)
    End Sub

    ''' <summary>
    ''' Only the name of the default symbol font is kept.
    ''' </summary>
    Private Sub btnDefaultSymbolFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefaultSymbolFont.Click
        Dim theDlg As New FontDialog
        ' The dialog starts at the font named in the label, at 12 points; the size and style
        ' picked are not kept.
        Dim theFont As New Font(FontFuncs.GetSymbolFontFamily(lblDefaultSymbolFont.Text), 12)

        theDlg.Font = theFont
        If PCStitchForms.ShowPCSDialog(theDlg) = Windows.Forms.DialogResult.OK Then
            lChosen(PCStitchOptions.PCSOption.DefaultSymbolFont) = theDlg.Font.Name
            lblDefaultSymbolFont.Text = theDlg.Font.Name
        End If

        theFont.Dispose()
        theDlg.Dispose()
    End Sub

    ''' <summary>
    ''' The print grid line colours, as btnNormalGridLineColor_Click does for the screen ones.
    ''' </summary>
    Private Sub PickComboColor(ByVal theCnt As ComboBox)
        Dim theDlg As New MRColorDialog

        theDlg.AllowFullOpen = True
        theDlg.ShowHelp = False
        If theCnt.SelectedItem IsNot Nothing Then
            theDlg.Color = CType(theCnt.SelectedItem, PCStitchStructures.PCSComboColorItem).theColor
        End If
        ' Uses the same selection rule as the screen colours: a colour no item holds goes into the
        ' GetColor item.
        If PCStitchForms.ShowPCSDialog(theDlg) = Windows.Forms.DialogResult.OK Then
            SetTheCombo(theCnt, theDlg.Color)
        End If

        theDlg.Dispose()
    End Sub

    Private Sub btnPNormalGridLineColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPNormalGridLineColor.Click
        PickComboColor(cmbPNormalGridLineColor)
    End Sub

    Private Sub btnPBoldGridLineColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPBoldGridLineColor.Click
        PickComboColor(cmbPBoldGridLineColor)
    End Sub

    ''' <summary>
    ''' The overlap hatch colours have no control of their own: like the fonts, a choice is kept
    ''' until OK stores it.
    ''' </summary>
    Private Sub btnOverlapColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOverlapColor1.Click, btnOverlapColor2.Click
        Dim theDlg As New MRColorDialog
        Dim theOpt As PCStitchOptions.PCSOption = PCStitchOptions.PCSOption.PageOverlapColor1

        ' The sender decides which of the two overlap colours is edited; any sender other than
        ' btnOverlapColor2 edits the first.
        If sender Is btnOverlapColor2 Then theOpt = PCStitchOptions.PCSOption.PageOverlapColor2
        theDlg.AllowFullOpen = True
        theDlg.ShowHelp = False
        ' The start colour is rebuilt from the ARGB Integer that is kept in lChosen or stored.
        theDlg.Color = Color.FromArgb(ChosenOption(theOpt).theNumber)
        If PCStitchForms.ShowPCSDialog(theDlg) = Windows.Forms.DialogResult.OK Then
            lChosen(theOpt) = theDlg.Color.ToArgb
        End If

        theDlg.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the logo file in lblLogoPath and its picture in picLogo; an empty path clears both.
    ''' </summary>
    Private Sub ShowLogo(ByVal thePath As String)
        ' The picture box drops the old bitmap before it is disposed. A new bitmap is loaded only
        ' for a non-empty path to an existing file; a missing file still leaves its path in the
        ' label, which SaveSettings stores.
        picLogo.Image = Nothing
        If lLogoBitmap IsNot Nothing Then lLogoBitmap.Dispose()
        lLogoBitmap = Nothing
        lblLogoPath.Text = thePath
        If thePath <> "" AndAlso IO.File.Exists(thePath) Then
            ' A Bitmap built from a file keeps that file open until it is disposed, which the next
            ' ShowLogo call does.
            lLogoBitmap = New Bitmap(thePath)
            picLogo.SizeMode = PictureBoxSizeMode.Zoom
            picLogo.Image = lLogoBitmap
        End If
    End Sub

    Private Sub btnImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImage.Click
        Dim theDlg As New OpenFileDialog

        ' The filter's pattern also accepts .jpeg files.
        theDlg.Filter = "Images (*.bmp;*.jpg;*.gif;*.png)|*.bmp;*.jpg;*.jpeg;*.gif;*.png"
        If PCStitchForms.ShowPCSDialog(theDlg) = Windows.Forms.DialogResult.OK Then
            ShowLogo(theDlg.FileName)
        End If
        theDlg.Dispose()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        ' An empty path clears both the picture and the label, so OK then stores an empty logo
        ' path.
        ShowLogo("")
    End Sub

End Class
