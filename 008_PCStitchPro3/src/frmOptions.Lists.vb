' Fills the options dialog's drop-down lists, numeric limits and navigation tree, and sizes the
' dialog when it is constructed. InitializeControls first gathers the form's top-level GroupBox
' pages into PanelCollection. It then loads each combo box with PCSComboItem or PCSComboColorItem
' entries: the ID is the stored option value, and the text comes from Language.CLang or from the
' global lists. Next it sets Minimum and Maximum on the numeric inputs and builds tvOptions, where
' each node's Tag holds an OptionGroupType. It finishes by handing StartUpGroup to SetNode, so
' StartUpGroup has to be assigned before this runs; the constructor shown does not call
' InitializeControls.
Partial Public Class frmOptions
	Inherits System.Windows.Forms.Form

	
    ''' <summary>
    ''' Every list is cleared before it is filled, and PanelCollection is replaced by a new
    ''' ArrayList, so running this a second time rebuilds the controls rather than doubling their
    ''' entries. Only the lists, limits and tree are prepared here; no current option values are
    ''' selected in the combos.
    ''' </summary>
    Private Sub InitializeControls()
        Dim cCount As Integer
        Dim cNode As System.Windows.Forms.TreeNode
        Dim tC As aPCSColor
        Dim ctl As System.Windows.Forms.Control

        'build panel collection
        'this will allow for switching between
        'the different options pages
        'by simply show/hiding the groupboxes on the forms

        PanelCollection = New System.Collections.ArrayList
        ' Only controls sitting directly in the form's Controls collection are scanned, so a
        ' GroupBox nested inside another container is not collected. PanelCollection keeps the
        ' order of the Controls collection, not the tree order.
        For cCount = 0 To Controls.Count - 1
            ctl = Controls.Item(cCount)
            If TypeOf ctl Is GroupBox Then
                PanelCollection.Add(ctl)
            End If
        Next cCount

        ' The IDs 1 and 2 are the values kept for the unit; only the display text is translated.
        With Me.cmbDefaultUnits
            .Items.Clear()
            .Items.Add(New PCSComboItem(1, Language.CLang("Inches")))
            .Items.Add(New PCSComboItem(2, Language.CLang("Centimeters")))
        End With

        ' Unlike the other lists, these items carry the strings "TRUE" and "FALSE" as their values
        ' rather than numbers.
        With cmbDisplayRulers
            .Items.Clear()
            .Items.Add(New PCSComboItem("TRUE", Language.CLang("Yes")))
            .Items.Add(New PCSComboItem("FALSE", Language.CLang("No")))
        End With

        ' The ruler list reuses IDs 1 and 2 for the same units as the default-units list. It adds
        ' 0 for following the system default and 3 for stitches.
        With Me.cmbRulerUofM
            .Items.Clear()
            .Items.Add(New PCSComboItem(0, Language.CLang("System Default")))
            .Items.Add(New PCSComboItem(1, Language.CLang("Inches")))
            .Items.Add(New PCSComboItem(2, Language.CLang("Centimeters")))
            .Items.Add(New PCSComboItem(3, Language.CLang("Stitches")))
        End With

        ' The normal and bold combos receive identical entries in gGridLineColorList order, so an
        ' index in one refers to the same color in the other. Each item carries the color,
        ' description, ID and Flag of its list entry.
        Me.cmbNormalGridLineColor.Items.Clear()
        Me.cmbBoldGridLineColor.Items.Clear()
        For cCount = 0 To gGridLineColorList.Count - 1
            tC = gGridLineColorList.Item(cCount)
            Me.cmbNormalGridLineColor.Items.Add(New PCSComboColorItem(tC.theColor, tC.Description, tC.ID, tC.Flag))
            Me.cmbBoldGridLineColor.Items.Add(New PCSComboColorItem(tC.theColor, tC.Description, tC.ID, tC.Flag))
        Next cCount

        ' Cloth colors come from their own global list, gClothColorList, not from the grid line
        ' colors.
        Me.cmbClothColor.Items.Clear()
        For cCount = 0 To gClothColorList.Count - 1
            tC = gClothColorList.Item(cCount)
            Me.cmbClothColor.Items.Add(New PCSComboColorItem(tC.theColor, tC.Description, tC.ID, tC.Flag))
        Next cCount

        ' Seven short-cut combos are filled with the same eleven actions: no modifier with right
        ' click, and Alt, Shift and Ctl with right and with left. Any change to the action list
        ' must be repeated in all seven blocks so that they stay alike.
        cmbSSCNoneRight.Items.Clear()
        cmbSSCNoneRight.Items.Add(New PCSComboItem(0, Language.CLang("None")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(1, Language.CLang("Popup Menu")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(2, Language.CLang("Erase Current Type")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(3, Language.CLang("Erase All")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(4, Language.CLang("Smart Quarter Stitch")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(5, Language.CLang("Smart 3/4 Stitch")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(6, Language.CLang("Smart Petite Stitch")))
        ' The IDs are not in item order: ID 8 is added before ID 7, so ID 7 sits at index 8 and ID
        ' 8 at index 7. A selection has to be matched by the item's ID, not by using the ID as an
        ' index.
        cmbSSCNoneRight.Items.Add(New PCSComboItem(8, Language.CLang("Pickup Color")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(7, Language.CLang("Paint")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(9, Language.CLang("Draw Backstitch")))
        cmbSSCNoneRight.Items.Add(New PCSComboItem(10, Language.CLang("Select Area")))

        cmbSSCAltRight.Items.Clear()
        cmbSSCAltRight.Items.Add(New PCSComboItem(0, Language.CLang("None")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(1, Language.CLang("Popup Menu")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(2, Language.CLang("Erase Current Type")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(3, Language.CLang("Erase All")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(4, Language.CLang("Smart Quarter Stitch")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(5, Language.CLang("Smart 3/4 Stitch")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(6, Language.CLang("Smart Petite Stitch")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(8, Language.CLang("Pickup Color")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(7, Language.CLang("Paint")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(9, Language.CLang("Draw Backstitch")))
        cmbSSCAltRight.Items.Add(New PCSComboItem(10, Language.CLang("Select Area")))

        cmbSSCShiftRight.Items.Clear()
        cmbSSCShiftRight.Items.Add(New PCSComboItem(0, Language.CLang("None")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(1, Language.CLang("Popup Menu")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(2, Language.CLang("Erase Current Type")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(3, Language.CLang("Erase All")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(4, Language.CLang("Smart Quarter Stitch")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(5, Language.CLang("Smart 3/4 Stitch")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(6, Language.CLang("Smart Petite Stitch")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(8, Language.CLang("Pickup Color")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(7, Language.CLang("Paint")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(9, Language.CLang("Draw Backstitch")))
        cmbSSCShiftRight.Items.Add(New PCSComboItem(10, Language.CLang("Select Area")))

        cmbSSCCtlRight.Items.Clear()
        cmbSSCCtlRight.Items.Add(New PCSComboItem(0, Language.CLang("None")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(1, Language.CLang("Popup Menu")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(2, Language.CLang("Erase Current Type")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(3, Language.CLang("Erase All")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(4, Language.CLang("Smart Quarter Stitch")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(5, Language.CLang("Smart 3/4 Stitch")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(6, Language.CLang("Smart Petite Stitch")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(8, Language.CLang("Pickup Color")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(7, Language.CLang("Paint")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(9, Language.CLang("Draw Backstitch")))
        cmbSSCCtlRight.Items.Add(New PCSComboItem(10, Language.CLang("Select Area")))

        cmbSSCAltLeft.Items.Clear()
        cmbSSCAltLeft.Items.Add(New PCSComboItem(0, Language.CLang("None")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(1, Language.CLang("Popup Menu")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(2, Language.CLang("Erase Current Type")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(3, Language.CLang("Erase All")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(4, Language.CLang("Smart Quarter Stitch")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(5, Language.CLang("Smart 3/4 Stitch")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(6, Language.CLang("Smart Petite Stitch")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(8, Language.CLang("Pickup Color")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(7, Language.CLang("Paint")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(9, Language.CLang("Draw Backstitch")))
        cmbSSCAltLeft.Items.Add(New PCSComboItem(10, Language.CLang("Select Area")))

        cmbSSCShiftLeft.Items.Clear()
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(0, Language.CLang("None")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(1, Language.CLang("Popup Menu")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(2, Language.CLang("Erase Current Type")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(3, Language.CLang("Erase All")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(4, Language.CLang("Smart Quarter Stitch")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(5, Language.CLang("Smart 3/4 Stitch")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(6, Language.CLang("Smart Petite Stitch")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(8, Language.CLang("Pickup Color")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(7, Language.CLang("Paint")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(9, Language.CLang("Draw Backstitch")))
        cmbSSCShiftLeft.Items.Add(New PCSComboItem(10, Language.CLang("Select Area")))


        cmbSSCCtlLeft.Items.Clear()
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(0, Language.CLang("None")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(1, Language.CLang("Popup Menu")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(2, Language.CLang("Erase Current Type")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(3, Language.CLang("Erase All")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(4, Language.CLang("Smart Quarter Stitch")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(5, Language.CLang("Smart 3/4 Stitch")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(6, Language.CLang("Smart Petite Stitch")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(8, Language.CLang("Pickup Color")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(7, Language.CLang("Paint")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(9, Language.CLang("Draw Backstitch")))
        cmbSSCCtlLeft.Items.Add(New PCSComboItem(10, Language.CLang("Select Area")))

        ' These print-as lists copy the ID and Text of each aListEntry as they stand; the text is
        ' not passed through Language.CLang here.
        cmbStitchesPrintAs.Items.Clear()
        Dim lE As aListEntry
        For cCount = 0 To gStitchesPrintAs.Count - 1
            lE = gStitchesPrintAs.Item(cCount)
            cmbStitchesPrintAs.Items.Add(New PCSComboItem(lE.ID, lE.Text))
        Next cCount

        cmbLinesPrintAs.Items.Clear()
        For cCount = 0 To gLinesPrintAs.Count - 1
            lE = gLinesPrintAs.Item(cCount)
            cmbLinesPrintAs.Items.Add(New PCSComboItem(lE.ID, lE.Text))
        Next cCount

        cmbGridPalLocation.Items.Clear()
        For cCount = 0 To gGridPalPrintAt.Count - 1
            lE = gGridPalPrintAt.Item(cCount)
            cmbGridPalLocation.Items.Add(New PCSComboItem(lE.ID, lE.Text))
        Next cCount

        'LegendFlossMapping
        Dim LC As Global.PCStitch_Pro_3.ColorList
        ' Only color lists whose PaletteType is Floss are offered, and both combos get the same
        ' entries, valued by ListKey. When no list is of that type, both combos stay empty.
        cmbDefaultFlossFamily.Items.Clear()
        cmbMapFamilies.Items.Clear()
        For cCount = 0 To gFlossLists.ColorListCount - 1
            LC = gFlossLists.GetColorList(cCount)
            If LC.PaletteType = PaletteEntry.PaletteEntryType.Floss Then
                cmbDefaultFlossFamily.Items.Add(New PCSComboItem(LC.ListKey, LC.Description))
                cmbMapFamilies.Items.Add(New PCSComboItem(LC.ListKey, LC.Description))
            End If
        Next cCount

        ' The printing grid line combos get the same colors as the screen grid line combos, so
        ' printed and on-screen lines are chosen from one list.
        Me.cmbPNormalGridLineColor.Items.Clear()
        Me.cmbPBoldGridLineColor.Items.Clear()
        For cCount = 0 To gGridLineColorList.Count - 1
            tC = gGridLineColorList.Item(cCount)
            Me.cmbPNormalGridLineColor.Items.Add(New PCSComboColorItem(tC.theColor, tC.Description, tC.ID, tC.Flag))
            Me.cmbPBoldGridLineColor.Items.Add(New PCSComboColorItem(tC.theColor, tC.Description, tC.ID, tC.Flag))
        Next cCount

        ' The stored value is the ID, not the percentage shown: picking "25 Percent" stores 9 and
        ' "Cross" stores 4. IDs 6 to 17 follow rising percentages, while the named patterns use
        ' scattered IDs. These labels are fixed English strings and are not translated.
        Me.cmbOverlapHatch.Items.Clear()
        ' Based on percent
        cmbOverlapHatch.Items.Add(New PCSComboItem(6, "5 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(7, "10 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(8, "20 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(9, "25 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(10, "30 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(11, "40 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(12, "50 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(13, "60 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(14, "70 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(15, "75 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(16, "80 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(17, "90 Percent"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(4, "Cross"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(38, "Diagonal Brick"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(49, "Checker Board"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(34, "Confetti"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(48, "Grid"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(46, "Trellis"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(40, "Weave"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(37, "Wave"))
        cmbOverlapHatch.Items.Add(New PCSComboItem(36, "Zig Zag"))

        ' All seven margin inputs share the range 0 to 2. Grid line widths run from 1 to 50 and
        ' the overlap runs from 1 to 5.
        txtMarginTop.Minimum = 0
        txtMarginTop.Maximum = 2
        txtMarginBottom.Minimum = 0
        txtMarginBottom.Maximum = 2
        txtMarginLeft.Minimum = 0
        txtMarginLeft.Maximum = 2
        txtMarginRight.Minimum = 0
        txtMarginRight.Maximum = 2
        txtMarginGridPalette.Minimum = 0
        txtMarginGridPalette.Maximum = 2
        txtMarginHeader.Minimum = 0
        txtMarginHeader.Maximum = 2
        txtMarginFooter.Minimum = 0
        txtMarginFooter.Maximum = 2
        txtNormalGridLineWidth.Minimum = 1
        txtNormalGridLineWidth.Maximum = 50
        txtBoldGridLineWidth.Minimum = 1
        txtBoldGridLineWidth.Maximum = 50
        txtOverlap.Minimum = 1
        txtOverlap.Maximum = 5

        'NOTE MINIMUMS HAVE TO BE CHANGED HERE ONLY
        txtDefBSWidth.Minimum = 5
        ' The bead height allows 50 to 200, which is twice the 25 to 100 range of the bead width;
        ' backstitch width starts lower, at 5.
        txtDefBSWidth.Maximum = 100
        txtDefFKnotWidth.Minimum = 25
        txtDefFKnotWidth.Maximum = 100
        txtDefBeadWidth.Minimum = 25
        txtDefBeadWidth.Maximum = 100
        txtDefBeadHeight.Minimum = 50
        txtDefBeadHeight.Maximum = 200
        ' The highlight setting runs from 0 to 100.
        txtHighlightSetting.Minimum = 0
        txtHighlightSetting.Maximum = 100

        ' Image indexes follow one pattern throughout: top-level nodes show image 1 whether
        ' selected or not, while child nodes show image 0 and switch to image 3 when selected.
        tvOptions.ImageList = ilImages
        tvOptions.Nodes.Clear()
        '===============================

        'Global options:
        '
        '   Environment:
        '       General:
        'General Group
        cNode = New TreeNode(Language.CLang("Environment"))
        cNode.ImageIndex = 1
        cNode.SelectedImageIndex = 1
        ' The Tag holds the OptionGroupType for the page this node stands for; StartUpGroup,
        ' compared in SetNode, is of the same type.
        cNode.Tag = OptionGroupType.EnvGeneral
        tvOptions.Nodes.Add(cNode)

        ' Because cNode now points to this node, the four sub-nodes created next are children of
        ' Default Pattern Settings, not of Environment.
        cNode = New TreeNode(Language.CLang("Default Pattern Settings"))
        cNode.ImageIndex = 1
        cNode.SelectedImageIndex = 1
        cNode.Tag = OptionGroupType.NewPatSize
        tvOptions.Nodes.Add(cNode)

        Dim cSubNode As System.Windows.Forms.TreeNode
        cSubNode = New TreeNode(Language.CLang("Palette Options"))
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cSubNode.Tag = OptionGroupType.NewPatPalette
        cNode.Nodes.Add(cSubNode)

        cSubNode = New TreeNode(Language.CLang("Stitch Drawing Options"))
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cSubNode.Tag = OptionGroupType.NewPatObjSize
        cNode.Nodes.Add(cSubNode)

        cSubNode = New TreeNode(Language.CLang("Grid Lines"))
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cSubNode.Tag = OptionGroupType.GridLines
        cNode.Nodes.Add(cSubNode)

        cSubNode = New TreeNode(Language.CLang("Designer Information"))
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cSubNode.Tag = OptionGroupType.DesignerInfo
        cNode.Nodes.Add(cSubNode)

        ' Reassigning cNode makes Highlight Setting and Short-Cut Clicks children of Design
        ' Screen.
        cNode = New TreeNode(Language.CLang("Design Screen"))
        cNode.ImageIndex = 1
        cNode.SelectedImageIndex = 1
        cNode.Tag = OptionGroupType.DesignGridOptions
        tvOptions.Nodes.Add(cNode)

        ' The Highlight Setting node is added only in PRO mode; in other modes Short-Cut Clicks is
        ' the only child of Design Screen.
        If Security.PCStitchMode = Security.PCStitchModeType.PRO Then
        cSubNode = New TreeNode(Language.CLang("Highlight Setting"))
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cSubNode.Tag = OptionGroupType.HighlightOptions
        cNode.Nodes.Add(cSubNode)
        End If

        cSubNode = New TreeNode(Language.CLang("Short-Cut Clicks"))
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cSubNode.Tag = OptionGroupType.ShortCutClicks
        cNode.Nodes.Add(cSubNode)

        ' Printing becomes the parent of the six sub-nodes that follow, down to Margins.
        cNode = New TreeNode(Language.CLang("Printing"))
        cNode.Tag = OptionGroupType.Printing
        cNode.ImageIndex = 1
        cNode.SelectedImageIndex = 1
        tvOptions.Nodes.Add(cNode)

        cSubNode = New TreeNode(Language.CLang("Grid Page Options"))
        cSubNode.Tag = OptionGroupType.GridPageOptions
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cNode.Nodes.Add(cSubNode)

        'Printing
        cSubNode = New TreeNode(Language.CLang("Header/Footer"))
        cSubNode.Tag = OptionGroupType.HeaderFooter
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cNode.Nodes.Add(cSubNode)

        cSubNode = New TreeNode(Language.CLang("Grid Line Settings"))
        cSubNode.Tag = OptionGroupType.PrintGridLines
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cNode.Nodes.Add(cSubNode)

        cSubNode = New TreeNode(Language.CLang("Info Sheet Options"))
        cSubNode.Tag = OptionGroupType.LegendOptions
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cNode.Nodes.Add(cSubNode)

        'Printing
        cSubNode = New TreeNode(Language.CLang("Floss Mappings"))
        cSubNode.Tag = OptionGroupType.LegendFlossMapping
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cNode.Nodes.Add(cSubNode)

        cSubNode = New TreeNode(Language.CLang("Margins"))
        cSubNode.Tag = OptionGroupType.Margins
        cSubNode.ImageIndex = 0
        cSubNode.SelectedImageIndex = 3
        cNode.Nodes.Add(cSubNode)

        ' Expanding every node before the start page is selected leaves all children visible,
        ' whichever node SetNode picks.
        tvOptions.ExpandAll()
        ' UNKNOWN means no page was requested, so the dialog opens on the Environment page.
        If StartUpGroup = OptionGroupType.UNKNOWN Then
            StartUpGroup = OptionGroupType.EnvGeneral
        End If
        ' SetNode receives the root node collection and the wanted group, so it starts from the
        ' top of the tree, which now holds three root nodes.
        SetNode(tvOptions.Nodes, StartUpGroup)

    End Sub

#Region "Designer generated code"
    Public Sub New()
        ' The client width adds the tree width and the gbGeneral width to three times
        ' tvOptions.Left, which serves as the gap to the left of the tree, between the tree and
        ' the page, and to the right of the page. For example, with Left 8, a tree 150 wide and a
        ' page 400 wide, the width is 574. The height is btnOK.Bottom plus the same gap. The pages
        ' are expected to be no wider than gbGeneral.
        MyBase.New()
        InitializeComponent()
        ' The designer spreads the pages out; the dialog is as wide as the tree and one page.
        Me.ClientSize = New System.Drawing.Size(gbGeneral.Width + tvOptions.Width + tvOptions.Left * 3, btnOK.Bottom + tvOptions.Left)
    End Sub
#End Region


End Class
