''' <summary>
''' The symbol drawn for one stitch style of a palette entry. Style 0 (Def) holds the entry's
''' default symbol; the other styles hold only the settings that were set on them (the rest come
''' from Def, see SetNonDefaults).
''' </summary>
Public Class PaletteSymbol

    ''' <summary>
    ''' Save writes these as their Integer values and Load casts them back, so the numbers 0 to 2
    ''' are part of the stored format and must keep their meaning.
    ''' </summary>
    Public Enum ColorFlag
        Color = 0
        Clear = 1
        UseFlossColor = 2
    End Enum

    ' One bit per setting that was set on this symbol rather than taken from the default.
    Private Const BIT_FOREFLAG As Integer = 1
    Private Const BIT_FORECOLOR As Integer = 2
    Private Const BIT_BACKFLAG As Integer = 4
    Private Const BIT_BACKCOLOR As Integer = 8
    Private Const BIT_FONTNAME As Integer = 16
    Private Const BIT_SYMBOL As Integer = 32
    Private Const BIT_ZOOM As Integer = 64
    Private Const BIT_STYLE As Integer = 128
    Private Const BIT_BOLD As Integer = 256
    ''' <summary>
    ''' Each constant is its own power of two, so any mix of settings fits in lSet. Save writes lSet
    ''' to disk and Load tests it against these bits, so existing values must not change, and a new
    ''' setting would take 1024.
    ''' </summary>
    Private Const BIT_ITALIC As Integer = 512

    ''' <summary>
    ''' Raised through RaiseChange, always with SymbolChange. That happens after any setter, after
    ''' SetToDefaults, on the target of CopyTo, and on a ResumeEvents with held changes. Load raises
    ''' nothing.
    ''' </summary>
    Public Event SymbolEntryChange(ByVal sender As Object, ByVal e As PaletteEntryEventArgs)

    ''' <summary>
    ''' CopyTo, SetToDefaults, Save and Load never touch this field, and only the copy constructor
    ''' copies it, so after Load it keeps whatever value it had.
    ''' </summary>
    Public theStitchStyle As Integer

    ''' <summary>
    ''' Bit mask of the BIT_ constants for the settings set on this symbol. A value of 0 means the
    ''' symbol follows the default (see UsesDefaults).
    ''' </summary>
    Private lSet As Integer
    Private lForeFlag As ColorFlag
    Private lForeColor As Color
    Private lBackFlag As ColorFlag
    Private lBackColor As Color
    Private lFontName As String
    Private lSymbolIndex As Integer
    Private lZoom As Integer
    Private lStyle As FontStyle
    Private lBold As Boolean
    Private lItalic As Boolean
    ''' <summary>
    ''' While True, RaiseChange only counts in lHeldEventCount instead of raising the event.
    ''' </summary>
    Private lHoldEvents As Boolean
    Private lHeldEventCount As Integer

    Public Sub New()
        ' SetToDefaults raises SymbolEntryChange here, but no handler can be attached before the
        ' constructor returns, so nobody receives it.
        SetToDefaults()
        lHoldEvents = False
    End Sub

    Public Sub New(ByVal theSymbol As PaletteSymbol)
        ' CopyTo also copies lSet, but not the hold state, which starts False, nor theStitchStyle,
        ' which is copied on the next line.
        theSymbol.CopyTo(Me)
        theStitchStyle = theSymbol.theStitchStyle
    End Sub

    ''' <summary>
    ''' Every setter marks its bit even when the value is unchanged. Assigning the default value
    ''' (say Zoom = 100) still makes the symbol override Def, and each assignment raises its own
    ''' event unless events are paused.
    ''' </summary>
    Public Property ForeGroundFlag() As ColorFlag
        Get
            Return lForeFlag
        End Get
        Set(ByVal Value As ColorFlag)
            lForeFlag = Value
            Changed(BIT_FOREFLAG)
        End Set
    End Property
    Public Property ForeGroundColor() As Color
        Get
            Return lForeColor
        End Get
        Set(ByVal Value As Color)
            lForeColor = Value
            Changed(BIT_FORECOLOR)
        End Set
    End Property
    Public Property BackGroundFlag() As ColorFlag
        Get
            Return lBackFlag
        End Get
        Set(ByVal Value As ColorFlag)
            lBackFlag = Value
            Changed(BIT_BACKFLAG)
        End Set
    End Property
    Public Property BackGroundColor() As Color
        Get
            Return lBackColor
        End Get
        Set(ByVal Value As Color)
            lBackColor = Value
            Changed(BIT_BACKCOLOR)
        End Set
    End Property
    Public Property TheFontName() As String
        Get
            Return lFontName
        End Get
        Set(ByVal Value As String)
            lFontName = Value
            Changed(BIT_FONTNAME)
        End Set
    End Property
    ''' <summary>
    ''' The character code of the symbol in its font; TheSymbolCharacter is the same value as a Char.
    ''' </summary>
    Public Property TheSymbolIndex() As Integer
        Get
            Return lSymbolIndex
        End Get
        Set(ByVal Value As Integer)
            lSymbolIndex = Value
            Changed(BIT_SYMBOL)
        End Set
    End Property
    Public Property TheSymbolCharacter() As Char
        Get
            Return ChrW(lSymbolIndex)
        End Get
        Set(ByVal Value As Char)
            ' This goes through TheSymbolIndex, so BIT_SYMBOL is set and the event raised.
            ' Assigning 'A' stores 65, and reading back ChrW(65) gives 'A'.
            TheSymbolIndex = AscW(Value)
        End Set
    End Property
    ''' <summary>
    ''' Size of the symbol as a percentage of the cell.
    ''' </summary>
    Public Property Zoom() As Integer
        Get
            Return lZoom
        End Get
        Set(ByVal Value As Integer)
            lZoom = Value
            Changed(BIT_ZOOM)
        End Set
    End Property
    Public Property Style() As FontStyle
        Get
            Return lStyle
        End Get
        Set(ByVal Value As FontStyle)
            lStyle = Value
            Changed(BIT_STYLE)
        End Set
    End Property
    Public Property Bold() As Boolean
        Get
            Return lBold
        End Get
        Set(ByVal Value As Boolean)
            lBold = Value
            Changed(BIT_BOLD)
        End Set
    End Property
    Public Property Italic() As Boolean
        Get
            Return lItalic
        End Get
        Set(ByVal Value As Boolean)
            lItalic = Value
            Changed(BIT_ITALIC)
        End Set
    End Property

    ''' <summary>
    ''' True when nothing was set on this symbol, so it draws exactly as the default symbol.
    ''' </summary>
    Public ReadOnly Property UsesDefaults() As Boolean
        Get
            Return lSet = 0
        End Get
    End Property

    ''' <summary>
    ''' Lays the settings that were set on this symbol over theSymbol.
    ''' </summary>
    Public Sub SetNonDefaults(ByVal theSymbol As PaletteSymbol)
        ' Uses theSymbol's public setters, so each copied setting also sets that bit on theSymbol
        ' and raises one event there per setting. With lSet = 34 (BIT_FORECOLOR 2 plus BIT_SYMBOL
        ' 32), only the foreground colour and the symbol index are copied.
        If (lSet And BIT_FOREFLAG) <> 0 Then theSymbol.ForeGroundFlag = lForeFlag
        If (lSet And BIT_FORECOLOR) <> 0 Then theSymbol.ForeGroundColor = lForeColor
        If (lSet And BIT_BACKFLAG) <> 0 Then theSymbol.BackGroundFlag = lBackFlag
        If (lSet And BIT_BACKCOLOR) <> 0 Then theSymbol.BackGroundColor = lBackColor
        If (lSet And BIT_FONTNAME) <> 0 Then theSymbol.TheFontName = lFontName
        If (lSet And BIT_SYMBOL) <> 0 Then theSymbol.TheSymbolIndex = lSymbolIndex
        If (lSet And BIT_ZOOM) <> 0 Then theSymbol.Zoom = lZoom
        If (lSet And BIT_STYLE) <> 0 Then theSymbol.Style = lStyle
        If (lSet And BIT_BOLD) <> 0 Then theSymbol.Bold = lBold
        If (lSet And BIT_ITALIC) <> 0 Then theSymbol.Italic = lItalic
    End Sub

    ''' <summary>
    ''' Back to the plain defaults, with no setting of its own.
    ''' </summary>
    Public Sub SetToDefaults()
        ' Fields are written directly rather than through the setters, so no bits are set and a
        ' single event is raised at the end instead of ten.
        lForeFlag = ColorFlag.Color
        lForeColor = Color.Black
        lBackFlag = ColorFlag.Clear
        lBackColor = Color.Empty
        lFontName = "Arial"
        lSymbolIndex = 0
        lZoom = 100
        lStyle = FontStyle.Regular
        lBold = False
        lItalic = False
        lSet = 0
        RaiseChange()
    End Sub

    Public Sub CopyTo(ByVal theSymbol As PaletteSymbol)
        With theSymbol
            ' One PaletteSymbol may reach another instance's private fields, so the copy bypasses
            ' the setters. The event is raised on theSymbol, not on this one.
            .lForeFlag = lForeFlag
            .lForeColor = lForeColor
            .lBackFlag = lBackFlag
            .lBackColor = lBackColor
            .lFontName = lFontName
            .lSymbolIndex = lSymbolIndex
            .lZoom = lZoom
            .lStyle = lStyle
            .lBold = lBold
            .lItalic = lItalic
            .lSet = lSet
            .RaiseChange()
        End With
    End Sub

    Public Sub PauseEvents()
        ' Pausing twice does not nest: the second call resets the count, and one ResumeEvents ends
        ' the hold.
        lHoldEvents = True
        lHeldEventCount = 0
    End Sub

    ''' <summary>
    ''' One SymbolChange stands for all held changes; True discards them.
    ''' </summary>
    Public Sub ResumeEvents(Optional ByVal FlushHeldEvents As Boolean = False)
        lHoldEvents = False
        ' If nothing changed while paused, nothing is raised.
        If lHeldEventCount > 0 AndAlso FlushHeldEvents = False Then RaiseChange()
        lHeldEventCount = 0
    End Sub

    Private Sub Changed(ByVal theSetting As Integer)
        ' Bits only accumulate here. They are cleared only by SetToDefaults, or replaced wholesale
        ' by CopyTo or Load.
        lSet = lSet Or theSetting
        RaiseChange()
    End Sub

    Private Sub RaiseChange()
        If lHoldEvents Then
            lHeldEventCount += 1
            Exit Sub
        End If
        RaiseEvent SymbolEntryChange(Me, New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.SymbolChange))
    End Sub

    ''' <summary>
    ''' Reads the fields in the order Save writes them.
    ''' </summary>
    Public Sub Load(ByVal intFnum As Integer)
        Dim lintTemp As Integer
        ' Assigns the fields and lSet directly and raises no event. Enums are read into an Integer
        ' and then cast, the reverse of Save's CInt.
        FileGet(intFnum, lSet)
        FileGet(intFnum, lintTemp)
        lForeFlag = CType(lintTemp, ColorFlag)
        DiskFuncs.ReadColor(intFnum, lForeColor)
        FileGet(intFnum, lintTemp)
        lBackFlag = CType(lintTemp, ColorFlag)
        DiskFuncs.ReadColor(intFnum, lBackColor)
        lFontName = DiskFuncs.ReadStringBytes(intFnum)
        FileGet(intFnum, lSymbolIndex)
        FileGet(intFnum, lZoom)
        FileGet(intFnum, lintTemp)
        lStyle = CType(lintTemp, FontStyle)
        FileGet(intFnum, lBold)
        FileGet(intFnum, lItalic)
    End Sub

    Public Sub Save(ByVal intFnum As Integer)
        ' Order and types must match Load field for field. A change on one side only makes Load
        ' read the later fields from the wrong bytes.
        FilePut(intFnum, lSet)
        FilePut(intFnum, CInt(lForeFlag))
        DiskFuncs.WriteColor(intFnum, lForeColor)
        FilePut(intFnum, CInt(lBackFlag))
        DiskFuncs.WriteColor(intFnum, lBackColor)
        DiskFuncs.WriteStringBytes(intFnum, lFontName)
        FilePut(intFnum, lSymbolIndex)
        FilePut(intFnum, lZoom)
        FilePut(intFnum, CInt(lStyle))
        FilePut(intFnum, lBold)
        FilePut(intFnum, lItalic)
    End Sub

End Class
