Option Strict Off
Option Explicit On
''' <summary>
''' Identifiers shared by the forms, panes and captions of the program.
''' </summary>
Public Module PCStitchDefines

    ''' <summary>
    ''' The forms whose captions Language.CLang is asked for.
    ''' </summary>
    Public Enum PCSForms
        PCS_FRM_MAINFORM = 1
        PCS_FRM_SMAIN = 2
    End Enum

    Public Enum CL_Control_Type
        MenuItem = 1
    End Enum

    ''' <summary>
    ''' Docking pane ids. Panels.vb and frmStandardMain.vb name some panes differently, so those
    ''' names share one value.
    ''' </summary>
    Public Enum PCSPanels
        PaletteList = 1
        Palette = 1
        AvailList = 2
        Available = 2
        Symbols = 3
        FlossProperties = 4
        Librarian = 5
        Library2 = 5
        Library = 6
        Border = 7
        Borders = 7
        CustomStitch = 8
        CustomStitches = 8
        Notes = 9
        Instructions = 10
        DEBUG = 11
        DebugTroy = 11
        WebBrowser = 12
        Browser = 12
    End Enum

End Module
