' Event handlers for the print preview form, plus two combo-selection helpers. Each handler writes
' one setting into the shared lPrint object, then refreshes the form. Size changes, and closing
' the options dialog, call AdjustThePrint. Range, header, footer, palette, legend, gridline,
' line-number, overlap, floss and pattern-scope changes call AdjustControls. The three font
' buttons store the chosen font without calling either one. Apart from the floss handler, every
' handler reads lPrint directly, so lPrint must be assigned before these controls raise events.
Imports ZenriVex.PCStitchControlLibrary
Partial Public Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selection pattern that chkSelectedOnly puts into lPrint.thePattern while checked; lPattern
    ''' is restored when it is cleared.
    ''' </summary>
    Public lSelPat As aPattern
    Dim lPattern As aPattern
    Dim lPrint As PCSPatternPrint
    ''' <summary>
    ''' Multiplies the values typed into the SPI boxes before they are stored as whole numbers. For
    ''' example, a factor of 2 turns 7.3 into 14.6, which is stored as 15.
    ''' </summary>
    Dim dblUnitConvFactor As Double

    Friend WithEvents chkSelectedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblFooterFont As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents txtSizeSPI As NumericTextBox
    Friend WithEvents txtPrintSizeFitToPage As NumericTextBox

    ''' <summary>
    ''' One handler serves all four size radio buttons, and it fires for the button being cleared as
    ''' well as the one being set. The Checked test means only the new choice acts, so
    ''' AdjustThePrint runs once per switch. The Tag maps 1 to FitToPage, 2 to FitToMaxPages, 3 to
    ''' StitchesPerInch and 4 to Optimized. Any other tag leaves SizeOption unchanged but still
    ''' recomputes.
    ''' </summary>
    Private Sub rbSizeControls_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSizeFitToPAge.CheckedChanged, rbSizeOptimze.CheckedChanged, rbSizePageCount.CheckedChanged, rbSizeSPI.CheckedChanged

        If TypeOf sender Is RadioButton Then
            Dim lRB As RadioButton = CType(sender, RadioButton)
            If lRB.Checked Then
                Select Case CInt(lRB.Tag)
                    Case 1 'Size to fit *
                        lPrint.SizeOption = PCSPatternPrint.PSizeOption.FitToPage
                    Case 3 'stitches per inch
                        lPrint.SizeOption = PCSPatternPrint.PSizeOption.StitchesPerInch
                    Case 2 ' Pages wide & high
                        lPrint.SizeOption = PCSPatternPrint.PSizeOption.FitToMaxPages
                    Case 4 ' Optimal Size
                        lPrint.SizeOption = PCSPatternPrint.PSizeOption.Optimized
                End Select
                AdjustThePrint()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Tag maps 0 to All, 1 to PageRange and 3 to None. A tag of 2 matches no case, so
    ''' GridPageRange is left as it was. Unlike the size handler, this one refreshes only the
    ''' controls.
    ''' </summary>
    Private Sub GridPageRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRangePages.CheckedChanged, rbRangeNone.CheckedChanged, rbRangeAll.CheckedChanged
        If TypeOf sender Is RadioButton Then
            Dim lRB As RadioButton = CType(sender, RadioButton)
            If lRB.Checked Then
                Select Case CInt(lRB.Tag)
                    Case 0 'All
                        lPrint.GridPageRange = PCSPatternPrint.PPageRange.All
                    Case 1 'one to high * wide
                        lPrint.GridPageRange = PCSPatternPrint.PPageRange.PageRange
                    Case 3 ' None
                        lPrint.GridPageRange = PCSPatternPrint.PPageRange.None
                End Select
                AdjustControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each checkbox handler from here on copies its Checked state into the matching lPrint flag,
    ''' then refreshes the controls.
    ''' </summary>
    Private Sub cbPrintHeader_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPrintHeader.CheckedChanged
        lPrint.PrintHeader = CType(sender, CheckBox).Checked
        AdjustControls()
    End Sub

    Private Sub cbPrintFooter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPrintFooter.CheckedChanged
        lPrint.PrintFooter = CType(sender, CheckBox).Checked
        AdjustControls()
    End Sub
    Private Sub cbPaletteOnGridPage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPaletteOnGridPage.CheckedChanged
        lPrint.PrintGridPalette = CType(sender, CheckBox).Checked
        AdjustControls()
    End Sub
    Private Sub cbInfoPrintLegend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbInfoPrintLegend.CheckedChanged
        lPrint.InfoSheetPrintLegend = CType(sender, CheckBox).Checked
        AdjustControls()
    End Sub

    Private Sub cbGridlines_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbGridlines.CheckedChanged
        lPrint.PrintGridLines = CType(sender, CheckBox).Checked
        AdjustControls()
    End Sub
    Private Sub cbLineNumbers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLineNumbers.CheckedChanged
        lPrint.PrintLineNumbers = CType(sender, CheckBox).Checked
        AdjustControls()
    End Sub

    Private Sub cbOverlap_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOverlap.CheckedChanged
        lPrint.PrintOverlap = CType(sender, CheckBox).Checked
        AdjustControls()
    End Sub
    ''' <summary>
    ''' Seeds the dialog with a point-size font built from the stored header settings. The font
    ''' family comes from FontFuncs.GetSymbolFontFamily rather than straight from the name. On OK,
    ''' the size is rounded to an integer by CInt, so 10.5 becomes 10 and 11.5 becomes 12.
    ''' </summary>
    Private Sub btnHeaderFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeaderFont.Click
        Dim lFDlg As New FontDialog
        Dim lRslt As System.Windows.Forms.DialogResult
        Dim lFam As FontFamily = FontFuncs.GetSymbolFontFamily(lPrint.HeaderFontName)
        Dim lFont As Font = New Font(lFam, CType(lPrint.HeaderFontSize, Single), lPrint.HeaderFontStyle, GraphicsUnit.Point)

        lFDlg.Font = lFont
        lRslt = ShowPCSDialog(lFDlg)
        If lRslt = DialogResult.OK Then
            lFont = lFDlg.Font
            lPrint.HeaderFontName = lFont.Name
            lPrint.HeaderFontSize = CInt(lFont.Size)
            lPrint.HeaderFontStyle = lFont.Style
        End If
        ' Rebuilt whether or not the dialog was cancelled. Size 12 with Bold style gives text that
        ' starts "12 pt, " and ends " (Bold)".
        lblHeaderFont.Text = lPrint.HeaderFontSize.ToString & " pt, " & lPrint.HeaderFontName & " (" & lPrint.HeaderFontStyle.ToString & ")"
        lFont.Dispose()
        lFDlg.Dispose()
    End Sub
    ''' <summary>
    ''' Same flow as the header font button, applied to the footer settings and lblFooterFont.
    ''' </summary>
    Private Sub btnFooterFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFooterFont.Click
        Dim lFDlg As New FontDialog
        Dim lRslt As System.Windows.Forms.DialogResult
        Dim lFam As FontFamily = FontFuncs.GetSymbolFontFamily(lPrint.FooterFontName)
        Dim lFont As Font = New Font(lFam, CType(lPrint.FooterFontSize, Single), lPrint.FooterFontStyle, GraphicsUnit.Point)

        lFDlg.Font = lFont
        lRslt = ShowPCSDialog(lFDlg)
        If lRslt = DialogResult.OK Then
            lFont = lFDlg.Font
            lPrint.FooterFontName = lFont.Name
            lPrint.FooterFontSize = CInt(lFont.Size)
            lPrint.FooterFontStyle = lFont.Style
        End If
        lblFooterFont.Text = lPrint.FooterFontSize.ToString & " pt, " & lPrint.FooterFontName & " (" & lPrint.FooterFontStyle.ToString & ")"
        lFont.Dispose()
        lFDlg.Dispose()
    End Sub
    ''' <summary>
    ''' Same flow as the header and footer buttons, but no label is updated afterwards.
    ''' </summary>
    Private Sub btnGridPalFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridPalFont.Click
        Dim lFDlg As New FontDialog
        Dim lRslt As System.Windows.Forms.DialogResult
        Dim lFam As FontFamily = FontFuncs.GetSymbolFontFamily(lPrint.GridPalFontName)
        Dim lFont As Font = New Font(lFam, CType(lPrint.GridPalFontSize, Single), lPrint.GridPalFontStyle, GraphicsUnit.Point)

        lFDlg.Font = lFont
        lRslt = ShowPCSDialog(lFDlg)
        If lRslt = DialogResult.OK Then
            lFont = lFDlg.Font
            lPrint.GridPalFontName = lFont.Name
            lPrint.GridPalFontSize = CInt(lFont.Size)
            lPrint.GridPalFontStyle = lFont.Style
        End If
        lFont.Dispose()
        lFDlg.Dispose()
    End Sub

    ''' <summary>
    ''' Grid lines and the line number font are set on their pages of the options dialog, which the
    ''' print reads when it draws the grid pages.
    ''' </summary>
    Private Sub btnGridLineSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridLineSetup.Click, btnLineNumberSetup.Click
        ' The sender identity picks which options page opens first. The print is recomputed after
        ' the dialog closes, whatever the dialog result.
        Dim frm As New frmOptions
        If sender Is btnGridLineSetup Then
            frm.StartUpGroup = OptionGroupType.PrintGridLines
        Else
            frm.StartUpGroup = OptionGroupType.GridPageOptions
        End If
        frm.ShowDialog()
        frm.Dispose()
        AdjustThePrint()
    End Sub

    Private Sub FlossOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFlossOption1.CheckedChanged, rbFlossOption2.CheckedChanged
        ' Returns at once while lPrint is Nothing, so floss changes do nothing until the print
        ' object exists.
        If lPrint Is Nothing Then Exit Sub
        If TypeOf sender Is RadioButton Then
            Dim lRB As RadioButton = CType(sender, RadioButton)
            If lRB.Checked Then
                Select Case CInt(lRB.Tag)
                    Case 0 'Standard
                        lPrint.MapLegendFamilies = False
                    Case 1 'Map
                        lPrint.MapLegendFamilies = True
                End Select
                AdjustControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared Leave handler for all three size boxes. It compares every box against lPrint on each
    ''' leave, not just the box being left. It converts the two SPI boxes through dblUnitConvFactor
    ''' before comparing. AdjustThePrint runs at most once, and only if at least one stored value
    ''' differs.
    ''' </summary>
    Private Sub txtSizeSPI_Left(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptimalSPI.Leave, txtSizeSPI.Leave, txtPrintSizeFitToPage.Leave
        Dim lChg As Boolean = False
        If lPrint.PrintSizeSPI <> CType(txtSizeSPI.Value * dblUnitConvFactor, Integer) Then
            lPrint.PrintSizeSPI = CType(txtSizeSPI.Value * dblUnitConvFactor, Integer)
            lChg = True
        End If
        If lPrint.SizeFitToPageCount <> txtPrintSizeFitToPage.Value Then
            lPrint.SizeFitToPageCount = CType(txtPrintSizeFitToPage.Value, Integer)
            lChg = True
        End If
        If lPrint.SizeOptimalSPI <> CType(txtOptimalSPI.Value * dblUnitConvFactor, Integer) Then
            lPrint.SizeOptimalSPI = CType(txtOptimalSPI.Value * dblUnitConvFactor, Integer)
            lChg = True
        End If
        If lChg Then AdjustThePrint()
    End Sub

    ''' <summary>
    ''' Applies the skin framework to the newly shown tab page when both the page and the framework
    ''' exist. The value 6 is passed as given.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim skinFW As AxXtremeSkinFramework.AxSkinFramework = PCStitchExecute.MainSkinFrameWork
        Dim tSelectedTab As TabPage = TabControl1.SelectedTab
        If tSelectedTab IsNot Nothing AndAlso skinFW IsNot Nothing Then
            skinFW.ApplyWindow(tSelectedTab.Handle.ToInt32())
            skinFW.EnableThemeDialogTexture(tSelectedTab.Handle.ToInt32(), 6) 'show 3d for windows handle
        End If
        ' Sets the F1 help topic for tabs 0 to 3. Any other index keeps the previous keyword.
        Select Case TabControl1.SelectedIndex
            Case 0
                HelpProvider1.SetHelpKeyword(Me, "Printing_Your_Patterns.htm")
            Case 1
                HelpProvider1.SetHelpKeyword(Me, "Grid_Page_Options_Tab.htm")
            Case 2
                HelpProvider1.SetHelpKeyword(Me, "Information_Sheet_Tab.htm")
            Case 3
                HelpProvider1.SetHelpKeyword(Me, "Margins_Tab.htm")
        End Select

    End Sub
    ''' <summary>
    ''' Swaps the pattern the print works from; the form then refreshes its controls.
    ''' </summary>
    Private Sub chkSelectedOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectedOnly.CheckedChanged
        If chkSelectedOnly.Checked Then
            lPrint.thePattern = lSelPat
        Else
            lPrint.thePattern = lPattern
        End If
        AdjustControls()
    End Sub
    ''' <summary>
    ''' Selects the first combo item whose integer Key equals theValue, so with duplicate keys the
    ''' earliest one wins. Every item must be a PCSComboItem, or the cast fails. If nothing matches,
    ''' the current selection is left untouched.
    ''' </summary>
    Private Sub SetTheCombo(ByVal theCnt As ComboBox, ByVal theValue As Integer)
        Dim lPCB As PCStitchStructures.PCSComboItem
        Dim lIDX As Integer = -1
        For cIDX As Integer = 0 To theCnt.Items.Count - 1
            lPCB = CType(theCnt.Items.Item(cIDX), PCStitchStructures.PCSComboItem)
            If lPCB.Key = theValue Then
                lIDX = cIDX
                ' Setting the loop variable to Count ends the For loop after this pass. The Next
                ' step takes cIDX past the upper bound Count - 1.
                cIDX = theCnt.Items.Count
            End If
        Next cIDX
        If lIDX >= 0 Then
            ' Assigning SelectedIndex raises the combo's SelectedIndexChanged event, so any
            ' handler on that event runs here.
            theCnt.SelectedIndex = lIDX
        End If
    End Sub

    ''' <summary>
    ''' String overload of the helper above. It matches on KeyString and follows the same
    ''' first-match, no-match and early-exit rules.
    ''' </summary>
    Private Sub SetTheCombo(ByVal theCnt As ComboBox, ByVal theValue As String)
        Dim lPCB As PCStitchStructures.PCSComboItem
        Dim lIDX As Integer = -1
        For cIDX As Integer = 0 To theCnt.Items.Count - 1
            lPCB = CType(theCnt.Items.Item(cIDX), PCStitchStructures.PCSComboItem)
            If lPCB.KeyString = theValue Then
                lIDX = cIDX
                cIDX = theCnt.Items.Count
            End If
        Next cIDX
        If lIDX >= 0 Then
            theCnt.SelectedIndex = lIDX
        End If
    End Sub

End Class
