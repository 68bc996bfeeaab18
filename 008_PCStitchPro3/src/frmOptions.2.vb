Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    'This form stores each type of options as a series of panels -'
    'an "options displayed" editing field list -'
    'This form is integrated into the TreeMenu Selection Field -'
    'And follows a Tree-structure for option associated menuing - '
    'a scroll field for informational exchange help - '

    'Used to convert from inches to centimeters if relevant

    'Record the units of measurement


    ''' <summary>
    ''' The units are read first so the conversion factor is set before the controls are initialised
    ''' and loaded.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        'Set the Help File Location -'
        HelpProvider1.HelpNamespace = PCSHelp.HELP_FILE

        'Set the measurement units
        intMyUnits = CType(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.UnitOfMeasure).theNumber, aRuler.UnitsOfMeasure)
        If intMyUnits = aRuler.UnitsOfMeasure.Centimeters Then
            ' There are 2.54 centimetres to the inch. Any other unit keeps a factor of 1.
            dblUnitConvFactor = 2.54
        Else : dblUnitConvFactor = 1
        End If

        'Load the Option items - 
        Call InitializeControls()


        'Mark the options
        Call LoadControls()

        ' This runs after LoadControls, so the options have already been loaded before they are
        ' hidden.
        If PCS_Pro_Common.Security.PCStitchMode = PCS_Pro_Common.Security.PCStitchModeType.Standard Then
            Call HideStandardOptions()
        End If



    End Sub


    Private Sub frmOptions_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The skin colour is reapplied every time the form is shown, not only when it loads.
        If Me.Visible Then
            'this sets the default-theme skin color (basic colors)
            Call SkinChanged()
        End If

    End Sub

    Public Sub SkinChanged()


        Dim objSkinFramework As AxXtremeSkinFramework.AxSkinFramework = PCStitchExecute.MainSkinFrameWork()


        ' Without a skin framework, the form falls back to the system Control colour.
        If objSkinFramework Is Nothing Then
            Me.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        Else
            Call objSkinFramework.ApplyWindow(Me.Handle.ToInt32)
            Me.BackColor = objSkinFramework.GetColor(XtremeSkinFramework.XTPColorManagerColor.xtpColorBtnFace)

        End If

        ' set the color to the same as the control color


    End Sub

    ''' <summary>
    ''' Sets the title and help topic for the group, then sizes and places its panel beside the tree
    ''' and moves every other panel aside.
    ''' </summary>
    Private Sub DisplayPanel(ByVal thePanel As OptionGroupType)

        Select Case thePanel
            Case OptionGroupType.GridLines
                HelpProvider1.SetHelpKeyword(Me, "Grid_Line_Options.htm")
                lblGroupDescription.Text = Language.CLang("Default Grid Line Options")
            Case OptionGroupType.NewPatSize
                HelpProvider1.SetHelpKeyword(Me, "Fabric_Options.htm")
                lblGroupDescription.Text = Language.CLang("Fabric Options")
            Case OptionGroupType.NewPatPalette
                ' Setting an empty keyword clears the topic left by the previously shown group.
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


            ' Groups not listed here show the enum name as the title and keep the previous help
            ' keyword.
            Case Else
                lblGroupDescription.Text = thePanel.ToString


        End Select


        Dim intI As Integer
        Dim aPanelArray As GroupBox
        Dim intNewWidth As Integer
        Dim intNewHeight As Integer

        For intI = 0 To PanelCollection.Count - 1
            aPanelArray = CType(PanelCollection(intI), GroupBox)
            ' Panels are matched by their Tag, read as an Integer, against the group. UNKNOWN
            ' never matches, so selecting it hides every panel.
            If CType(aPanelArray.Tag, Integer) = thePanel And thePanel <> OptionGroupType.UNKNOWN Then
                ' The width leaves a tvOptions.Left gap on both sides of the tree and at the right
                ' edge. For example, client width 600 with tree Left 8 and Width 180 gives 600 -
                ' (180 + 24) = 396.
                intNewWidth = Me.ClientRectangle.Width - (tvOptions.Width + (tvOptions.Left * 3))
                ' The panel runs from the bottom of the title label down to the bottom of the
                ' tree, so both end level.
                intNewHeight = tvOptions.Top + tvOptions.Height - (lblGroupDescription.Top + lblGroupDescription.Height)
                aPanelArray.Size = New System.Drawing.Size(intNewWidth, intNewHeight)
                ' The panel starts one gap right of the tree. With the same numbers that is 8 +
                ' 180 + 8 = 196, so its right edge (196 + 396 = 592) sits 8 inside the client
                ' area.
                intNewWidth = tvOptions.Left + tvOptions.Width + tvOptions.Left
                intNewHeight = lblGroupDescription.Top + lblGroupDescription.Height
                aPanelArray.Location = New System.Drawing.Point(intNewWidth, intNewHeight)
                aPanelArray.Enabled = True
            Else
                ' Unselected panels are moved past the form's right edge and disabled rather than
                ' made invisible.
                aPanelArray.Left = Me.Width + 10
                aPanelArray.Enabled = False
            End If
        Next

    End Sub



End Class
