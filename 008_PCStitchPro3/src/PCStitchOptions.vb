Option Strict Off
Option Explicit On
''' <summary>
''' The program's settings. Each one is kept in the [Options] section of the program's INI file
''' (PCSRegistry) under its name; a setting never written reads back as its default.
''' </summary>
Public Module PCStitchOptions

    ''' <summary>
    ''' Each member's name, through ToString, is its key in the [Options] section, for both reading
    ''' and writing. Renaming a member changes the key, so any value already stored under the old
    ''' name reads back as the default. Reordering the members changes no keys.
    ''' </summary>
    Public Enum PCSOption
        UpdateInterval
        PCSEvaluationMode
        StartUpOption
        UnitOfMeasure
        pctl_DisplayRulers
        pctl_RulerUofM
        DefFlexibleBS
        PatternSaveInterval
        EnableSkinning
        DIRSkins
        SKIN_FilePath
        SKIN_INIFile
        TOOLBAR_VisualTheme
        TOOLBAR_ShowGripper
        TOOLBAR_Flat
        TOOLBAR_UseDisabledIcons
        TOOLBAR_UseFadedIcons
        TOOLBAR_IconsWithShadow
        TOOLBAR_ShowTextBelowIcons
        TOOLBAR_ShowStatusBar
        PANEL_VisualTheme
        PANEL_ShowDockingContextStickers
        PANEL_ThemedFloatingFrames
        PANEL_LunaColors
        PANEL_FloatingFrameCaption
        PANEL_AlphaDockingContext
        PanelVersionCheck
        ToolBarVersionCheck
        MRUFile1
        MRUFile2
        MRUFile3
        MRUFile4
        MRUFile5
        CustomColors
        MapToCurrentFloss
        ''' <summary>
        ''' These seven keys hold a mouse action for each button and modifier pair, in the same
        ''' order as aShortCutClick.ShortCutClickType. Their defaults are the action ids set in
        ''' DefaultValue.
        ''' </summary>
        SSCNoneRight
        SSCAltRight
        SSCShiftRight
        SSCCtlRight
        SSCAltLeft
        SSCShiftLeft
        SSCCtlLeft
        DefBSLineWidth
        DefFKnotWidth
        DefBeadWidth
        DefBeadHeight
        UseSystemObjSizes
        DefPatWidth
        DefPatHeight
        DefPatClothCountX
        DefPatClothCountY
        DefClothColor
        DefUseStitches
        DisplayGridLines
        NormalGridLineWidth
        NormalGridLineColor
        BoldGridLineWidth
        BoldGridLineColor
        BoldGridLineXat
        BoldGridLineYat
        HighLightSetting
        EmbedFonts
        DefaultAuthor
        DefaultCopyright
        DefaultCompany
        DefaultWebSite
        DefaultLogoPath
        PrintSizeOption
        PrintSizeSPI
        SizeFitToPageCount
        OptimalSPI
        StitchesPrintAs
        LinesPrintAs
        PrintInfoSheet
        PrintGridPalette
        GridPaletteLocation
        GridPaletteColor
        GridPaletteDesc
        GridPalFontName
        GridPalFontSize
        GridPalFontStyle
        PrintPageNumbers
        PrintNoteIcons
        PrintPageOverlap
        PageOverlapCount
        PageOverlapHatch
        PrintLineNumbers
        LineNumberFontName
        LineNumberFontSize
        LineNumberFontStyle
        PrintCopyright
        HeaderPrint
        HeaderText
        FooterPrint
        FooterText
        PrintGridlines
        PNormalGridLineWidth
        PNormalGridLineColor
        PBoldGridLineWidth
        PBoldGridLineColor
        MapFlossFamilies
        DefaultFlossFamily
        FlossMapFamilies
        InfoSheetPrintLegend
        InfoSheetPrintInstructions
        InfoSheetPrintNotes
        InfoSheetPrintInstNotes
        LegendColor
        LegendStrands
        LegendManuKey
        LegendDesc
        PageMarginTop
        PageMarginLeft
        PageMarginRight
        PageMarginBottom
        HeaderMargin
        FooterMargin
        GridPalMargin
        HeaderFontName
        HeaderFontSize
        HeaderFontStyle
        FooterFontName
        FooterFontSize
        FooterFontStyle
        InfoSheetFontName
        InfoSheetFontSize
        InfoSheetFontStyle
        InfoSheetHeaderFontName
        InfoSheetHeaderFontSize
        InfoSheetHeaderFontStyle
        LegendFontName
        LegendFontSize
        LegendFontStyle
        PageOverlapColor1
        PageOverlapColor2
        DefaultSymbolFont
        InchesPerSkein
        StrandsPerSkein
        ShopHostName
    End Enum

    ''' <summary>
    ''' The windows whose position and size are kept between runs.
    ''' </summary>
    Public Enum PCSOptionForms
        ''' <summary>
        ''' The member name is the prefix of the five keys in the [Forms] section. MainForm, for
        ''' example, uses MainFormState, MainFormLeft, MainFormTop, MainFormWidth and
        ''' MainFormHeight.
        ''' </summary>
        StandardMainForm
        MainForm
    End Enum

    ''' <summary>
    ''' A stored setting as read back: the text as stored, and the same text read as a number, a
    ''' yes/no value or a list.
    ''' </summary>
    Public Class PCSOptionValue
        ''' <summary>
        ''' Only the raw text is kept. Each property below parses it again on every read, so
        ''' changing theString changes all three readings.
        ''' </summary>
        Public theString As String

        Public Sub New(ByVal aValue As String)
            theString = aValue
        End Sub

        Public ReadOnly Property theNumber() As Integer
            Get
                ' Val reads only the leading number, so "30" gives 30, "30px" gives 30, and "" or
                ' "abc" give 0. CInt rounds halves to even, so "2.5" gives 2, and it throws on
                ' values beyond the Integer range.
                Return CInt(Val(theString))
            End Get
        End Property

        ''' <summary>
        ''' "True" in any case, or a nonzero number, is True.
        ''' </summary>
        Public ReadOnly Property theBoolean() As Boolean
            Get
                ' A numeric string is judged by its value, so "0" is False and "1" is True. Any
                ' other text is True only if it matches "True" ignoring case, so "TRUE" is True
                ' and "", "yes" or Nothing are False.
                If IsNumeric(theString) Then Return Val(theString) <> 0
                Return String.Compare(theString, "True", True) = 0
            End Get
        End Property

        ''' <summary>
        ''' A list is stored with its items separated by "|".
        ''' </summary>
        Public ReadOnly Property theList() As ArrayList
            Get
                Dim l As New ArrayList
                ' Split on "" returns one empty item, so the guard keeps an empty setting an empty
                ' list. "a||b" gives three items, the middle one empty. A new list is built on
                ' each read, so editing it does not change the setting.
                If theString <> "" Then l.AddRange(Split(theString, "|"))
                Return l
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Window geometry as saved when a main window closes.
    ''' </summary>
    Public Class FormsSettings
        ''' <summary>
        ''' SaveFormsSettings stores WindowState as its number.
        ''' </summary>
        Public WindowState As FormWindowState
        Public left As Integer
        Public top As Integer
        Public width As Integer
        Public height As Integer
    End Class

    Private Const OPTIONS_SECTION As String = "Options"

    ''' <summary>
    ''' The default comes from DefaultValue. An unwritten UpdateInterval, for example, reads "30",
    ''' so theNumber is 30.
    ''' </summary>
    Public Function GetOption(ByVal theOption As PCSOption) As PCSOptionValue
        Return New PCSOptionValue(PCSRegistry.GetINIValue(OPTIONS_SECTION, theOption.ToString, DefaultValue(theOption)))
    End Function

    ''' <summary>
    ''' This overload looks up the same [Options] keys but uses the caller's default instead of
    ''' DefaultValue. Reading "UpdateInterval" with default "5" returns 5 while the entry is
    ''' unwritten, although the enum overload would return 30.
    ''' </summary>
    Public Function GetOption(ByVal theKey As String, ByVal theDefault As String) As PCSOptionValue
        Return New PCSOptionValue(PCSRegistry.GetINIValue(OPTIONS_SECTION, theKey, theDefault))
    End Function

    ''' <summary>
    ''' A pane's setting, such as its "Width", kept in the [Panels] section. Panes named twice
    ''' share a number, so the key uses the number.
    ''' </summary>
    Public Function GetOption(ByVal thePanel As PCSPanels, ByVal theKey As String, ByVal theDefault As String) As PCSOptionValue
        ' The key is the pane's number followed by theKey. A pane numbered 3 asking for "Width",
        ' for example, reads "Pane3Width".
        Return New PCSOptionValue(PCSRegistry.GetINIValue("Panels", "Pane" & CInt(thePanel) & theKey, theDefault))
    End Function

    ''' <summary>
    ''' Booleans are stored as True/False, numbers and enum values as numbers, an ArrayList as its
    ''' items separated by "|".
    ''' </summary>
    Public Sub SetOption(ByVal theOption As PCSOption, ByVal theValue As Object)
        ' The format written here must match what PCSOptionValue parses. A list written as "a|b"
        ' reads back through theList as two items. An item that itself contains "|" comes back
        ' split in two.
        Dim s As String
        If TypeOf theValue Is ArrayList Then
            s = Join(CType(theValue, ArrayList).ToArray, "|") & ""
        ElseIf TypeOf theValue Is [Enum] Then
            s = CStr(Convert.ToInt64(theValue))
        Else
            s = CStr(theValue)
        End If
        ' The value is written even when it equals the default, so from then on the stored text
        ' wins over DefaultValue.
        PCSRegistry.WriteINIValue(OPTIONS_SECTION, theOption.ToString, s)
    End Sub

    ''' <summary>
    ''' The text is written unchanged, so the caller must use the formats PCSOptionValue reads.
    ''' </summary>
    Public Sub SetOption(ByVal theKey As String, ByVal theValue As String)
        PCSRegistry.WriteINIValue(OPTIONS_SECTION, theKey, theValue)
    End Sub

    ''' <summary>
    ''' All five values are written on every save. SetFormsSettings reads State back, but it
    ''' restores only the maximized state.
    ''' </summary>
    Public Sub SaveFormsSettings(ByVal theForm As PCSOptionForms, ByVal theSettings As FormsSettings)
        Dim k As String = theForm.ToString
        PCSRegistry.WriteINIValue("Forms", k & "State", CStr(CInt(theSettings.WindowState)))
        PCSRegistry.WriteINIValue("Forms", k & "Left", CStr(theSettings.left))
        PCSRegistry.WriteINIValue("Forms", k & "Top", CStr(theSettings.top))
        PCSRegistry.WriteINIValue("Forms", k & "Width", CStr(theSettings.width))
        PCSRegistry.WriteINIValue("Forms", k & "Height", CStr(theSettings.height))
    End Sub

    ''' <summary>
    ''' Puts the window where it was when last closed. Nothing is changed before the first save; a
    ''' window closed minimized comes back in its normal state.
    ''' </summary>
    Public Sub SetFormsSettings(ByVal theWindow As Form, ByVal theForm As PCSOptionForms)
        Dim k As String = theForm.ToString
        ' Val returns a Double, which Option Strict Off converts to Integer. A missing entry reads
        ' "0".
        Dim w As Integer = Val(PCSRegistry.GetINIValue("Forms", k & "Width", "0"))
        Dim h As Integer = Val(PCSRegistry.GetINIValue("Forms", k & "Height", "0"))
        ' A zero or negative size means nothing usable was saved, so the window keeps the position
        ' and size it already has. Both tests run, because Or does not short-circuit, but neither
        ' has side effects.
        If w <= 0 Or h <= 0 Then Exit Sub
        ' Without Manual, the form's own start position would replace these bounds when it is
        ' shown.
        theWindow.StartPosition = FormStartPosition.Manual
        ' A missing Left or Top reads as 0. The normal bounds are set before any maximizing, so
        ' the window returns to them when it is restored from maximized.
        theWindow.SetBounds(Val(PCSRegistry.GetINIValue("Forms", k & "Left", "0")), Val(PCSRegistry.GetINIValue("Forms", k & "Top", "0")), w, h)
        ' The stored state is compared as a number. Maximized is 2, so a stored "2" maximizes the
        ' window and any other value leaves it normal.
        If Val(PCSRegistry.GetINIValue("Forms", k & "State", "0")) = FormWindowState.Maximized Then
            theWindow.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' What a setting reads as before it is first written.
    ''' </summary>
    Private Function DefaultValue(ByVal theOption As PCSOption) As String
        ' An option with no case here falls to Case Else and reads "". PCSEvaluationMode, the
        ' MRUFile entries, CustomColors and DefaultAuthor, for example, therefore give theNumber
        ' 0, theBoolean False and an empty theList until written.
        Select Case theOption
            Case PCSOption.UpdateInterval : Return "30"
            Case PCSOption.StartUpOption : Return "N"
            ' CStr of an enum-typed value gives its number, which matches how SetOption stores
            ' enums.
            Case PCSOption.UnitOfMeasure : Return CStr(aRuler.UnitsOfMeasure.Inches)
            Case PCSOption.pctl_DisplayRulers : Return "TRUE"
            Case PCSOption.PatternSaveInterval : Return "900"
            Case PCSOption.EnableSkinning : Return "2"
            ' The default is built on each call from the program's folder, so it is the Skins
            ' folder beside the executable wherever the program runs.
            Case PCSOption.DIRSkins : Return System.Windows.Forms.Application.StartupPath & IO.Path.DirectorySeparatorChar & "Skins"
            Case PCSOption.TOOLBAR_VisualTheme : Return "2"
            Case PCSOption.TOOLBAR_ShowGripper, PCSOption.TOOLBAR_ShowStatusBar, _
                 PCSOption.PANEL_ShowDockingContextStickers, PCSOption.PANEL_ThemedFloatingFrames, _
                 PCSOption.PANEL_AlphaDockingContext : Return "True"
            Case PCSOption.MapToCurrentFloss : Return "True"
            ' These defaults are action ids from the short-cut click numbering: 1 is Popup Menu
            ' and 10, the default for Shift with the left button, is Select Area.
            Case PCSOption.SSCNoneRight : Return "1"
            Case PCSOption.SSCAltRight : Return "8"
            Case PCSOption.SSCShiftRight : Return "2"
            Case PCSOption.SSCCtlRight : Return "3"
            Case PCSOption.SSCAltLeft : Return "8"
            Case PCSOption.SSCShiftLeft : Return "10"
            Case PCSOption.SSCCtlLeft : Return "4"
            Case PCSOption.DefBSLineWidth : Return "10"
            Case PCSOption.DefFKnotWidth : Return "90"
            Case PCSOption.DefBeadWidth : Return "75"
            Case PCSOption.DefBeadHeight : Return "150"
            Case PCSOption.DefUseStitches, PCSOption.DisplayGridLines : Return "True"
            Case PCSOption.DefPatWidth, PCSOption.DefPatHeight : Return "100"
            Case PCSOption.DefPatClothCountX, PCSOption.DefPatClothCountY : Return "14"
            ' Colours are stored as the signed integer that ToArgb returns, so theNumber gives
            ' back exactly that value.
            Case PCSOption.DefClothColor : Return CStr(Color.White.ToArgb)
            Case PCSOption.NormalGridLineWidth : Return "5"
            Case PCSOption.NormalGridLineColor : Return CStr(Color.Gray.ToArgb)
            Case PCSOption.BoldGridLineWidth : Return "10"
            Case PCSOption.BoldGridLineColor, PCSOption.PNormalGridLineColor, PCSOption.PBoldGridLineColor : Return CStr(Color.Black.ToArgb)
            Case PCSOption.BoldGridLineXat, PCSOption.BoldGridLineYat : Return "10"
            Case PCSOption.HighLightSetting : Return "50"
            Case PCSOption.EmbedFonts : Return "True"
            Case PCSOption.PrintSizeOption : Return "1"
            Case PCSOption.PrintSizeSPI, PCSOption.OptimalSPI : Return "10"
            Case PCSOption.SizeFitToPageCount : Return "4"
            ' Both defaults use the enum's number, read back through theNumber.
            Case PCSOption.StitchesPrintAs : Return CStr(aPattern.StitchesRenderAs.Symbols)
            Case PCSOption.LinesPrintAs : Return CStr(aPattern.LinesRenderAs.FlossColor)
            Case PCSOption.PrintInfoSheet, PCSOption.PrintGridPalette, PCSOption.GridPaletteColor, _
                 PCSOption.GridPaletteDesc, PCSOption.PrintPageNumbers, PCSOption.PrintNoteIcons, _
                 PCSOption.PrintLineNumbers, PCSOption.PrintCopyright, PCSOption.PrintGridlines, _
                 PCSOption.InfoSheetPrintLegend, PCSOption.InfoSheetPrintInstructions, _
                 PCSOption.InfoSheetPrintNotes, PCSOption.InfoSheetPrintInstNotes, PCSOption.LegendColor, _
                 PCSOption.LegendStrands, PCSOption.LegendManuKey, PCSOption.LegendDesc : Return "True"
            Case PCSOption.GridPaletteLocation : Return "1"
            Case PCSOption.GridPalFontName, PCSOption.LineNumberFontName : Return "Arial"
            Case PCSOption.GridPalFontSize, PCSOption.LineNumberFontSize : Return "8"
            Case PCSOption.PageOverlapCount : Return "1"
            Case PCSOption.PageOverlapHatch : Return "6"
            Case PCSOption.PNormalGridLineWidth : Return "1"
            Case PCSOption.PBoldGridLineWidth : Return "3"
            Case PCSOption.DefaultFlossFamily : Return "DMC"
            Case PCSOption.PageMarginTop, PCSOption.PageMarginLeft, PCSOption.PageMarginRight, _
                 PCSOption.PageMarginBottom : Return "50"
            Case PCSOption.HeaderMargin, PCSOption.FooterMargin, PCSOption.GridPalMargin : Return "25"
            Case PCSOption.InchesPerSkein : Return "313"
            Case PCSOption.StrandsPerSkein : Return "6"
            Case PCSOption.ShopHostName : Return "www.needleworkoutlet.example"
            Case PCSOption.HeaderFontName, PCSOption.FooterFontName, PCSOption.InfoSheetFontName, _
                 PCSOption.InfoSheetHeaderFontName, PCSOption.LegendFontName, PCSOption.DefaultSymbolFont : Return "Arial"
            Case PCSOption.HeaderFontSize, PCSOption.FooterFontSize, PCSOption.InfoSheetFontSize : Return "10"
            Case PCSOption.InfoSheetHeaderFontSize : Return "14"
            Case PCSOption.LegendFontSize : Return "8"
            Case PCSOption.PageOverlapColor1 : Return CStr(Color.Gray.ToArgb)
            Case PCSOption.PageOverlapColor2 : Return CStr(Color.White.ToArgb)
            ' The empty default means a missing key for any option without a case is
            ' indistinguishable from a key written as "".
            Case Else : Return ""
        End Select
    End Function

End Module
