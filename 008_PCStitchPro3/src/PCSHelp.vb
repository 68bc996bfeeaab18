''' <summary>
''' Holds the help topic page names that other code passes when it opens help for a dialog, panel or
''' options page, plus the full path of the compiled help file those pages live in. The constants
''' are bare page file names, not paths, so each only has meaning together with HELP_FILE. HELP_FILE
''' stays unset until SetHelpFile runs, so that call has to come before any help is opened. The
''' groups follow the screens: picture import steps, options pages, pattern properties, printing,
''' registration and editing, and the docked panels.
''' </summary>
Module PCSHelp
  ''' <summary>
  ''' Full path of the .chm file; only SetHelpFile assigns it, and every help request reads it.
  ''' </summary>
  Public HELP_FILE As String

  ''' <summary>
  ''' One topic per import step.
  ''' </summary>
  Public Const HELP_IMPORT_SELECT As String = "Selecting_the_Image_to_Import.htm"
  Public Const HELP_IMPORT_CROP As String = "Cropping_the_Import_Image.htm"
  Public Const HELP_IMPORT_BACKGROUND As String = "Erasing_the_Background.htm"
  Public Const HELP_IMPORT_FOREGROUND As String = "Selecting_the_Foreground.htm"
  Public Const HELP_IMPORT_SIZE As String = "Sizing_your_Pattern.htm"
  Public Const HELP_IMPORT_COLORADJUST As String = "Adjusting_Colors.htm"
  Public Const HELP_IMPORT_SELECTFLOSS As String = "Selecting_your_Floss.htm"

  Public Const HELP_FLOSS_USAGE As String = "Floss_Usage_Summary.htm"

  Public Const HELP_BORDER_PROP As String = "Creating_a_New_Border.htm"
  Public Const HELP_CS_PROP As String = "Creating_Specialty_Stitches.htm"
  Public Const HELP_EXPORT As String = "Exporting_to_a_Graphic_File.htm"
  Public Const HELP_LIB_PROP As String = "Creating_a_New_Library.htm"
  Public Const HELP_MISSING_PP As String = "Missing_Pattern_Pieces.htm"
  Public Const HELP_NUDGE_UNDERLAY As String = "Nudging_the_Underlay_Image.htm"


  '*********  Options Help **********
  Public Const HELP_OPT_GRIDLINES As String = "Grid_Line_Options.htm"
  Public Const HELP_OPT_FABRIC As String = "Fabric_Options.htm"
  Public Const HELP_OPT_GENERAL As String = "Environment_Options.htm"
  Public Const HELP_OPT_DESIGNER As String = "Designer_Options.htm"
  Public Const HELP_OPT_RULER As String = "Design_Screen_Settings.htm"
  Public Const HELP_OPT_PRINT_GEN As String = "General_Printing_Options.htm"
  Public Const HELP_OPT_PRINT_GRID As String = "Grid_Page_Options.htm"
  Public Const HELP_OPT_PRINT_HDR As String = "hHeader_and_Footer_Options.htm"
  Public Const HELP_OPT_PRINT_GRIDLINES As String = "Grid_Line_Print_Options.htm"
  Public Const HELP_OPT_PRINT_MAPS As String = "Floss_Mappings.htm"
  Public Const HELP_OPT_PRINT_LEGEND As String = "Legend_Options.htm"
  Public Const HELP_OPT_PRINT_MARGINS As String = "Print_Margins.htm"
  Public Const HELP_OPT_SHORT_CUT As String = "Shortcut_Clicks.htm"

  Public Const HELP_PAL_CONVERT As String = "Converting_Colors_to_Different.htm"
  Public Const HELP_PAL_REDUCE As String = "reduce palette entries.htm"
  Public Const HELP_DESIGN_GRID As String = "Reducing_the_Number_of_Colors_.htm"

  '*********  Pattern Help **********
    Public Const HELP_PATTERN_PROPS As String = "Basic_Pattern_Information.htm"
    Public Const HELP_PATTERN_DISP_OPTS As String = "Pattern_Display_Properties.htm"
    Public Const HELP_PATTERN_STITCH_OPTS As String = "Pattern_Stitch_Properties.htm"
    Public Const HELP_PATTERN_OTHER_OPTS As String = "Pattern_Misc._Properties.htm"

  Public Const HELP_POL_REGISTER As String = "Opening_Licensed_Patterns.htm"


  Public Const HELP_PRINT_PATTERN As String = "Printing_Your_Patterns.htm"
  Public Const HELP_PRINT_GRID_OPTS As String = "Grid_Page_Options_Tab.htm"
  Public Const HELP_PRINT_INFO_SHEET As String = "Information_Sheet_Tab.htm"
  Public Const HELP_PRINT_MARGINS As String = "Margins_Tab.htm"

  Public Const HELP_UNLOCK As String = "Unlocking_your_Software.htm"
  Public Const HELP_REGISTER As String = "Registering_Products.htm"
  Public Const HELP_ADD_ROWS As String = "Adding_Rows_or_Columns.htm"
  Public Const HELP_DELETE_ROWS As String = "Deleting_Rows_or_Columns.htm"

  ''' <summary>
  ''' Both stitched font constants name the same page, so the properties screen and the characters
  ''' screen open one topic.
  ''' </summary>
  Public Const HELP_SF_PROPS As String = "Creating_a_New_Stitched_Font.htm"
  Public Const HELP_SF_CHARS As String = "Creating_a_New_Stitched_Font.htm"
  Public Const HELP_TEXT As String = "Selecting_your_Font.htm"
  Public Const HELP_TOD As String = "Tip_of_the_Day.htm"
  Public Const HELP_UNDERLAY As String = "Underlaying_an_Image.htm"
  Public Const HELP_UPDATE As String = "Updates_from_the_Internet.htm"
  Public Const HELP_WELCOME As String = "Welcome.htm"

  ''' <summary>
  ''' Topics for the docked panels, one per panel.
  ''' </summary>
  Public Const HELP_AVAIL_LIST As String = "The_Available_Colors_Panel.htm"
  Public Const HELP_BORDERS As String = "The_Borders_Panel.htm"
  Public Const HELP_CUSTOM_STITCHES As String = "The_Custom_Stitches_Panel.htm"
  Public Const HELP_FLOSS_PROPERTIES As String = "The_Palette_Entry_Properties_P.htm"
  Public Const HELP_INSTRUCTIONS As String = "The_Instructions_Panel.htm"
  Public Const HELP_LIBRARIES As String = "The_Library_Panel.htm"
  Public Const HELP_NOTES As String = "The_Pattern_Notes_Panel.htm"
  Public Const HELP_PALETTE As String = "The_Palette_Panel.htm"
  Public Const HELP_SYMBOLS As String = "The_Symbols_Panel.htm"

  ''' <summary>
  ''' Builds HELP_FILE from the executable's folder. The separator is added only when it is missing,
  ''' so a startup path that already ends in one, such as a drive root, does not get a doubled
  ''' separator before the file name.
  ''' </summary>
  Sub SetHelpFile()
    Dim tmpstr As String
    tmpstr = Application.StartupPath
    If Microsoft.VisualBasic.Right(tmpstr, 1) <> System.IO.Path.DirectorySeparatorChar Then
      tmpstr = tmpstr & System.IO.Path.DirectorySeparatorChar
    End If
    ' The file name is fixed, so the help file has to sit beside the executable.
    tmpstr = tmpstr & "PCStitch.chm"
    HELP_FILE = tmpstr
  End Sub
End Module
