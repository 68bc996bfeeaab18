''' <summary>
''' The pages of the options dialog. Each value is the Tag of the page's GroupBox and of its node
''' in the options tree.
''' </summary>
Public Enum OptionGroupType
    UNKNOWN = 0
    ShortCutClicks = 3
    Printing = 30
    GridPageOptions = 31
    HeaderFooter = 32
    PrintGridLines = 33
    LegendFlossMapping = 34
    LegendOptions = 35
    Margins = 36
    NewPatSize = 41
    GridLines = 42
    DesignerInfo = 43
    DesignGridOptions = 44
    HighlightOptions = 45
    NewPatPalette = 46
    NewPatObjSize = 47
    EnvGeneral = 51
End Enum
