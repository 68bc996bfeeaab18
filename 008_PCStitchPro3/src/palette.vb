Option Explicit On
Option Strict On

Public Class Palette
    Implements IDisposable

    ''' <summary>
    ''' Written by Save straight after the application version. LoadRel9FromDisk reads this slot
    ''' only when the integer before it is at least 80200, and it then passes the value to every
    ''' PaletteEntry.Load.
    ''' </summary>
    Const PaletteFileVersion As Integer = 3

    Private Structure AvailHeaderRec
        <VBFixedString(30)> Dim Manufacturer As String
        <VBFixedString(3)> Dim ListKey As String
        Dim Version As Integer
        <VBFixedString(50)> Dim Description As String
        <VBFixedString(10)> Dim ShortDescription As String
        Dim PaletteType As Short
    End Structure

    ''' <summary>
    ''' Manufacturer table record of release 6 palette files. LoadRel6FromDisk reads mCount of these
    ''' before the entries, and each entry's ManuIndex picks one of them, counting from 1. In every
    ''' record here the VBFixedString widths and the field order make up the byte layout on disk, so
    ''' neither can change without breaking existing files.
    ''' </summary>
    Private Structure PalManuRecord6
        <VBFixedString(30)> Dim ManuLongDesc As String
        <VBFixedString(10)> Dim ManuShortDesc As String
    End Structure

    ''' <summary>
    ''' Entry record of release 5 files, read by LoadRel5FromDisk. Only Color, ManuID1, Description,
    ''' Symbol and the two strand counts are copied into the new entry. ManuID2 and ManuID3 are read
    ''' as part of the record but not used.
    ''' </summary>
    Private Structure PaletteRecord_5
        Dim Color As Integer
        <VBFixedString(10)> Dim ManuID1 As String
        <VBFixedString(10)> Dim ManuID2 As String
        <VBFixedString(10)> Dim ManuID3 As String
        <VBFixedString(50)> Dim Description As String
        Dim Symbol As Byte
        Dim StitchStrands As Short
        Dim BackStitchStrands As Short
    End Structure

    ''' <summary>
    ''' Entry record of release 6 files. Color and BColor hold the packed value that SetupOldRGB
    ''' splits. ManuIndex and BManuIndex are 1-based positions in the manufacturer table. The
    ''' B-prefixed fields describe the second floss and are used only when IsBlended is set.
    ''' </summary>
    Private Structure PaletteRecord_6
        <VBFixedString(30)> Dim Description As String
        Dim Color As Integer
        <VBFixedString(10)> Dim ManuID As String
        Dim ManuIndex As Short
        Dim MasterColorID As Integer
        <VBFixedString(30)> Dim BDescription As String
        Dim BColor As Integer
        <VBFixedString(10)> Dim BManuID As String
        Dim BManuIndex As Short
        Dim BMasterColorID As Integer
        Dim IsBlended As Boolean

        Dim Symbol As Byte
        Dim StitchStrands As Short
        Dim BackStitchStrands As Short
        Dim SortKey As Short
        <VBFixedString(30)> Dim Desc As String
        Dim DefaultBSType As Byte
        Dim NonRepColor As Integer
        <VBFixedString(25)> Dim NonRepDesc As String
    End Structure

    ''' <summary>
    ''' Entry record of release 7 files, written by SaveVersion7 and read by LoadRel7FromDisk.
    ''' FlossBColor -1 marks an entry without a blend. Strands and BackStitchStrands of 0 mean no
    ''' per-entry override. On load a PaletteType of 2 makes a bead and any other value makes floss.
    ''' Colors are packed with RGB.
    ''' </summary>
    Private Structure PaletteRecord_7
        < _
            VBFixedString(3) _
        > Dim Floss1ManufacturerKey As String
        <VBFixedString(30)> Dim Floss1Manufacturer As String
        <VBFixedString(10)> Dim Floss1ManufacturerID As String
        <VBFixedString(30)> Dim Floss1Description As String
        Dim Floss1ColorCardColumn As Short
        Dim Floss1ColorCardRow As Short
        Dim Floss1Color As Integer
        <VBFixedString(3)> Dim FlossBManufacturerKey As String
        <VBFixedString(30)> Dim FlossBManufacturer As String
        <VBFixedString(10)> Dim FlossBManufacturerID As String
        <VBFixedString(30)> Dim FlossBDescription As String
        Dim FlossBColorCardColumn As Short
        Dim FlossBColorCardRow As Short
        Dim FlossBColor As Integer
        <VBFixedString(30)> Dim SymbolFontName As String
        Dim SymbolCharSet As Short
        Dim SymbolCharacter As Byte
        Dim SymbolNonRepColor As Integer
        <VBFixedString(30)> Dim Description As String
        Dim Color As Integer
        <VBFixedString(10)> Dim ManufacturerID As String
        Dim Strands As Short
        Dim BackStitchStrands As Short
        Dim BackStitchStyle As Byte
        Dim PaletteType As Short
    End Structure

    ''' <summary>
    ''' Flat copy of the fields the sort comparer needs, taken from each entry's floss by
    ''' BuildSortedEntries. Index points back into Entries, and -1 means not linked. The copy does
    ''' not follow later changes to the entry until BuildSortedEntries runs again.
    ''' </summary>
    Public Class aSortEntry
        Public ID As String = ""
        Public Manufacturer As String = ""
        Public Description As String = ""
        Public ColorCardColumn As Short = 0
        Public ColorCardRow As Short = 0
        Public Index As Integer = -1
        Public UserSortValue As Integer = 0
        Public EntryType As PaletteEntry.PaletteEntryType = PaletteEntry.PaletteEntryType.Unknown
    End Class

    Public ReadOnly Property EntryCount() As Integer
        Get
            Return Entries.Count
        End Get
    End Property
    ''' <summary>
    ''' Master list of PaletteEntry objects in the order added. Position in this list is the palette
    ''' index used by every indexed member here, and it is mirrored in each entry's Index.
    ''' </summary>
    Dim Entries As ArrayList
    ''' <summary>
    ''' One aSortEntry row per entry, ordered by lSortBy. Only BuildSortedEntries refills it; SortBy
    ''' and SortEntries only reorder the rows already there.
    ''' </summary>
    Dim SortedEntries As ArrayList
    Public Enum SortByTypes
        OrderAdded = 0
        FlossID = 1
        Description = 2
        Color = 3
        UserDefined = 4
        FlossUsage = 5
    End Enum
    ''' <summary>
    ''' Current sort order. It starts as FlossID, is restored from release 9 files, and Save writes
    ''' it as the last integer of the file.
    ''' </summary>
    Dim lSortBy As SortByTypes
    Public IndexToModify As Integer
    ''' <summary>
    ''' Palette-wide fallbacks: an entry LineWidth or FrenchKnotWidth of -1 uses these, and bead
    ''' sizes always come from here. Save writes the four sizes, and the release 8a and 9 loaders
    ''' read them back unless UseSystemObjSizes is set.
    ''' </summary>
    Public DefaultLineWidth As Integer
    Public DefaultFrenchKnotWidth As Integer
    Public DefaultBeadWidth As Integer
    Public DefaultBeadHeight As Integer
    Public DefaultSymbolFont As String
    Public DefaultLineStyle As Integer
    Public DefaultSymbolForeGroundColor As System.Drawing.Color = System.Drawing.Color.Black
    ''' <summary>
    ''' When True, the release 8a and 9 loaders read the four stored sizes and discard them, so the
    ''' palette keeps its current defaults.
    ''' </summary>
    Public UseSystemObjSizes As Boolean
    ''' <summary>
    ''' Default (indexer) property, so palette(i) returns the border color of entry i. The index is
    ''' not range checked here, so a value outside 0 to EntryCount-1 fails inside the ArrayList
    ''' lookup.
    ''' </summary>
    Default Public ReadOnly Property EntryBorderColor(ByVal entryindex As Integer) As System.Drawing.Color
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(entryindex), PaletteEntry)
            Return pal.BorderColor
        End Get
    End Property

    ''' <summary>
    ''' Inclusive range of character codes that AutoAssignSymbolCharacter searches for a free
    ''' symbol. The constructor sets it to 33 through 254.
    ''' </summary>
    Public MINFontIndex As Integer
    Public MAXFontIndex As Integer

    'Events
    Public Delegate Sub PaletteEventHandler(ByVal sender As Object, ByVal e As PaletteEventArgs)
    ''' <summary>
    ''' The single notification channel for palette changes. Every raise in this class goes through
    ''' RaiseMyEvent, so while PauseEvents is in effect nothing is delivered and only a count is
    ''' kept.
    ''' </summary>
    Public Event PaletteChange As PaletteEventHandler

    Private lEmbedFonts As Boolean

    ''' <summary>
    ''' When True, Save follows the entries with the font block written by SaveFonts, and the 8, 8a
    ''' and 9 loaders read that block back through LoadFonts.
    ''' </summary>
    Public Property EmbedFonts() As Boolean
        Get
            Return lEmbedFonts
        End Get
        Set(ByVal Value As Boolean)
            lEmbedFonts = Value
        End Set
    End Property

    ''' <summary>
    ''' Index into Entries of the current entry, or -1 for none. AddEntry, RemoveEntry and Load
    ''' change it directly without going through the setter, so those changes raise no
    ''' SelectedIndexChange.
    ''' </summary>
    Private lSelectedIndex As Integer

    ''' <summary>
    ''' Sets the defaults and the strand table. mStrandCount has nine slots indexed by stitch style
    ''' value: slots 1 to 6 and 8 start at 2 strands, and slots 0 and 7 stay 0. Events start
    ''' unpaused, and the palette starts unmodified with FlossID ordering.
    ''' </summary>
    Public Sub New()
        PCStitchDEBUG.DebugInfo("New Instance:", "aPalette")
        DefaultSymbolFont = "Arial"
        Entries = New ArrayList
        SortedEntries = New ArrayList
        lSelectedIndex = -1
        MINFontIndex = 33
        MAXFontIndex = 254
        DefaultLineWidth = 10
        DefaultLineStyle = 1
        DefaultFrenchKnotWidth = 90
        DefaultBeadWidth = 75
        DefaultBeadHeight = 150
        lDisplaySymbolsInPalette = True
        EmbedFonts = False
        IndexToModify = -1
        mStrandCount = Array.CreateInstance(GetType(Integer), 9)
        mStrandCount.SetValue(2, 1)
        mStrandCount.SetValue(2, 2)
        mStrandCount.SetValue(2, 3)
        mStrandCount.SetValue(2, 4)
        mStrandCount.SetValue(2, 5)
        mStrandCount.SetValue(2, 6)
        mStrandCount.SetValue(2, 8)
        lSortBy = SortByTypes.FlossID
        lHoldEvents = False
        lModified = False
        UseSystemObjSizes = False
    End Sub

    Public Property SelectedIndex() As Integer
        Get
            Return lSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            ' Any negative value is normalized: it becomes 0 when there are entries, otherwise -1.
            ' For example, setting -5 on a three-entry palette selects entry 0. Values above the
            ' last index are stored as given.
            If Value < 0 Then Value = If(Me.Entries.Count > 0, 0, -1)

            Dim CChng As Boolean
            ' Only a real change raises SelectedIndexChange, which carries the new index.
            ' Assigning the current value raises nothing.
            If Me.lSelectedIndex <> Value Then CChng = True
            Me.lSelectedIndex = Value
            If CChng Then
                Dim e As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.SelectedIndexChange)
                e.EntryIndex = Me.lSelectedIndex
                RaiseMyEvent(e)
            End If

        End Set
    End Property

    Private lDisplaySymbolsInPalette As Boolean

    Public Property DisplaySymbolsInPalette() As Boolean
        Get
            Return lDisplaySymbolsInPalette
        End Get
        Set(ByVal Value As Boolean)
            Dim CChng As Boolean = False
            ' As with SelectedIndex, only an actual change raises paletteDisplayChange.
            If Value <> Me.lDisplaySymbolsInPalette Then CChng = True

            lDisplaySymbolsInPalette = Value

            If CChng Then
                Dim e As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteDisplayChange)
                RaiseMyEvent(e)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing instead of failing when nothing is selected or the stored index has gone
    ''' past the end of the list.
    ''' </summary>
    Public ReadOnly Property SelectedEntry() As PaletteEntry
        Get
            If Me.lSelectedIndex >= 0 And Me.lSelectedIndex < Me.Entries.Count Then
                Return DirectCast(Me.Entries(Me.lSelectedIndex), PaletteEntry)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property theBrush(ByVal EntryIndex As Integer) As Brush
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
            Return pal.theBrush
        End Get
    End Property

    Public ReadOnly Property thePen(ByVal EntryIndex As Integer) As Pen
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
            Return pal.thePen
        End Get
    End Property

    ''' <summary>
    ''' An entry value of -1 means the palette default applies. With DefaultLineWidth 10, an entry
    ''' LineWidth of -1 gives 10 and an entry LineWidth of 15 gives 15.
    ''' </summary>
    Public ReadOnly Property theLineWidth(ByVal EntryIndex As Integer) As Integer
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
            If pal.LineWidth = -1 Then
                Return Me.DefaultLineWidth
            Else
                Return pal.LineWidth
            End If
        End Get
    End Property

    Public ReadOnly Property theLineStyle(ByVal EntryIndex As Integer) As aLine.LineStyle
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
            Return pal.LineStyle
        End Get
    End Property
    ''' <summary>
    ''' Same -1 fallback as theLineWidth, here to DefaultFrenchKnotWidth.
    ''' </summary>
    Public ReadOnly Property theFrenchKnotWidth(ByVal EntryIndex As Integer) As Integer
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)

            If pal.FrenchKnotWidth = -1 Then
                Return Me.DefaultFrenchKnotWidth
            Else
                Return pal.FrenchKnotWidth
            End If
        End Get
    End Property
    Public ReadOnly Property theFrenchKnotStyle(ByVal EntryIndex As Integer) As aFrenchKnot.KnotStyle
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
            Return pal.FrenchKnotStyle
        End Get
    End Property
    ''' <summary>
    ''' Bead size is not read per entry here. The index is ignored, and the palette defaults are
    ''' returned for every entry.
    ''' </summary>
    Public ReadOnly Property theBeadWidth(ByVal EntryIndex As Integer) As Integer
        Get
            Return Me.DefaultBeadWidth
        End Get
    End Property
    Public ReadOnly Property theBeadHeight(ByVal EntryIndex As Integer) As Integer
        Get
            Return Me.DefaultBeadHeight
        End Get
    End Property

    Dim lModified As Boolean
    ''' <summary>
    ''' Every structural change and every entry change except InfoChange sets this True. Save and
    ''' Load clear it, and callers can also reset it.
    ''' </summary>
    Public Property Modified() As Boolean
        Get
            Return Me.lModified
        End Get
        Set(ByVal Value As Boolean)
            Me.lModified = Value
        End Set
    End Property

    ''' <summary>
    ''' Bounds-checked access: an out-of-range index yields Nothing. The other indexed properties
    ''' instead let the ArrayList lookup fail.
    ''' </summary>
    Public ReadOnly Property Entry(ByVal Index As Integer) As PaletteEntry
        Get
            If Index >= 0 And Index < Me.Entries.Count Then
                Return DirectCast(Entries(Index), PaletteEntry)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Goes through the entry's default property, which takes a stitch style and returns that
    ''' style's PaletteSymbol settings.
    ''' </summary>
    Public ReadOnly Property TheSymbol(ByVal EntryIndex As Integer, ByVal theStitchStyle As aStitch.StitchStyle) As PaletteSymbol
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
            Return pal(theStitchStyle)
        End Get
    End Property
    ''' <summary>
    ''' With ForeGroundFlag set to UseFlossColor, the symbol takes the entry's own color. Any other
    ''' flag uses the foreground color stored on the symbol.
    ''' </summary>
    Public ReadOnly Property theSymbolColor(ByVal EntryIndex As Integer, ByVal thestitchstyle As aStitch.StitchStyle) As Color
        Get
            Dim pal As PaletteEntry
            pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
            Dim lSymbol As PaletteSymbol
            lSymbol = pal(thestitchstyle)
            If lSymbol.ForeGroundFlag = PaletteSymbol.ColorFlag.UseFlossColor Then
                Return pal.Color
            Else
                Return lSymbol.ForeGroundColor
            End If
        End Get
    End Property

    Public Function theSymbolChar(ByVal EntryIndex As Integer, ByVal theStitchStyle As aStitch.StitchStyle) As Char
        Dim pal As PaletteEntry
        pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
        Dim ps As PaletteSymbol = pal(theStitchStyle)
        Return ps.TheSymbolCharacter
    End Function

    ''' <summary>
    ''' The font height is MaxHeight scaled by the symbol's Zoom percent and rounded by CInt.
    ''' MaxHeight 20 at Zoom 75 gives 15, and MaxHeight 21 at Zoom 75 gives 15.75, which rounds to
    ''' 16. The cached lDrawingFont is created on the first call and reconfigured on each later
    ''' call, so all callers share one aSymbolFont instance.
    ''' </summary>
    Public Function theFont(ByVal EntryIndex As Integer, ByVal theStitchStyle As aStitch.StitchStyle, ByVal MaxHeight As Integer) As System.Drawing.Font
        Dim pal As PaletteEntry
        pal = CType(Me.Entries.Item(EntryIndex), PaletteEntry)
        Dim ps As PaletteSymbol = pal(theStitchStyle)
        Dim sFontName As String = ps.TheFontName
        Dim iZoom As Integer = ps.Zoom
        Dim fStyle As System.Drawing.FontStyle = ps.Style
        Dim bBold As Boolean = ps.Bold
        Dim bItalic As Boolean = ps.Italic
        Dim iHeight As Integer = CInt(MaxHeight * iZoom / 100)
        If lDrawingFont Is Nothing Then
            lDrawingFont = New aSymbolFont(sFontName, iHeight, fStyle, bBold, bItalic)
        Else
            lDrawingFont.SetProperties(sFontName, iHeight, fStyle, bBold, bItalic)
        End If
        Return lDrawingFont.theFont
    End Function

    ''' <summary>
    ''' Maps a position in sorted order to an entry through aSortEntry.Index. The sort position
    ''' itself is not range checked. The final lookup goes through Entry, so an index that has gone
    ''' stale yields Nothing.
    ''' </summary>
    Public ReadOnly Property SortedEntry(ByVal SortIndex As Integer) As PaletteEntry
        Get
            Dim e As aSortEntry
            e = CType(SortedEntries(SortIndex), aSortEntry)
            If Not e Is Nothing Then
                Return Entry(e.Index)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Inverse of PalIndexFromSort: a linear search for the row that points at palIndex. It returns
    ''' the row's sorted position, or -1 when there is none. Setting i to Count is what ends the
    ''' loop early once a match is found.
    ''' </summary>
    Public ReadOnly Property SortedIndex(ByVal palIndex As Integer) As Integer
        Get
            Dim i As Integer
            Dim r As Integer = -1
            For i = 0 To Me.SortedEntries.Count - 1
                Dim e As aSortEntry
                e = CType(Me.SortedEntries(i), aSortEntry)
                If e.Index = palIndex Then
                    r = i
                    i = Me.SortedEntries.Count
                End If
            Next
            Return r
        End Get
    End Property

    ''' <summary>
    ''' Bounds-checked conversion from sorted position to palette index. A position outside
    ''' SortedEntries gives -1.
    ''' </summary>
    Public ReadOnly Property PalIndexFromSort(ByVal lSortIndex As Integer) As Integer
        Get
            Dim r As Integer = -1
            Dim se As aSortEntry = Nothing
            If lSortIndex >= 0 And lSortIndex < Me.SortedEntries.Count Then
                se = DirectCast(Me.SortedEntries(lSortIndex), aSortEntry)
            End If
            If Not se Is Nothing Then
                r = se.Index
            End If
            Return r
        End Get
    End Property

    ''' <summary>
    ''' A change only reorders the existing SortedEntries rows and then raises paletteDisplayChange.
    ''' The rows are not rebuilt, so they must already match Entries.
    ''' </summary>
    Public Property SortBy() As SortByTypes
        Get
            Return lSortBy
        End Get
        Set(ByVal Value As SortByTypes)
            Dim CChng As Boolean = False
            If Me.lSortBy <> Value Then CChng = True
            lSortBy = Value
            If CChng Then
                SortEntries(Me.lSortBy)
                Dim e As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteDisplayChange)
                Me.RaiseMyEvent(e)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ordering rule for each SortByTypes value is defined by the PaletteListSort comparer.
    ''' </summary>
    Private Sub SortEntries(ByVal SortType As SortByTypes)
        Dim s As New PaletteListSort
        s.SortBy = SortType
        SortedEntries.Sort(s)
    End Sub

    ''' <summary>
    ''' Rebuilds the sort rows from scratch and renumbers every entry's Index to its position in
    ''' Entries. This renumbering keeps the EntryIndex in entry change events correct after a
    ''' removal. RemoveEntry, ReplaceEntry, MergeEntry, Clone and every loader call it after
    ''' changing Entries.
    ''' </summary>
    Public Sub BuildSortedEntries()
        If Not Me.SortedEntries Is Nothing Then
            SortedEntries.Clear()
        Else
            SortedEntries = New ArrayList
        End If
        Dim i As Integer

        For i = 0 To Entries.Count - 1
            Dim P As PaletteEntry
            P = CType(Entries(i), PaletteEntry)
            P.Index = i
            Dim Se As New aSortEntry
            Se.Index = i
            Se.Description = P.theFloss.Description
            Se.Manufacturer = P.theFloss.ManufacturerKey
            Se.ID = P.theFloss.ManufacturerID
            Se.ColorCardColumn = P.theFloss.ColorCardColumn
            Se.ColorCardRow = P.theFloss.ColorCardRow
            Se.EntryType = P.theFloss.PaletteEntryType
            Se.UserSortValue = P.UserSortValue
            SortedEntries.Add(Se)
        Next
        SortEntries(Me.lSortBy)
    End Sub

    ''' <summary>
    ''' Keeps UserSortValue a dense 1 to n sequence after one entry's value changes. Any other entry
    ''' that now shares the new value k is nudged toward the old value: up one if it sat below the
    ''' old value, otherwise down one. The list is then sorted again and every entry is renumbered
    ''' 1, 2, 3 in that order.
    ''' </summary>
    Private Sub UpdateAfterUserSortChange(ByVal theIndexChanged As Integer, ByVal lOldValue As Integer)
        Dim pe As PaletteEntry
        Dim v As anIndexValue
        Dim vl As New ArrayList
        Dim k As Integer
        Dim vs As New anIndexValueSort(anIndexValueSort.IVSortBy.Asending)
        Dim bDoit As Boolean = False
        Dim ipos As Integer

        'force a resort after the current Entry Changes
        pe = Entry(theIndexChanged)
        ' Stops when the index no longer names an entry. Otherwise k becomes the new value the
        ' entry now holds.
        If Not pe Is Nothing Then
            k = pe.UserSortValue
        Else
            Exit Sub
        End If


        '1 - For each Entry build a VALUE list of UserSortValue
        'check to see if source Index set new value = old Value
        For Each pe In Me.Entries
            ' Works on index and value pairs copied from the entries, so the adjustment below does
            ' not touch any entry until the final renumbering.
            v = New anIndexValue(pe.Index, pe.UserSortValue)
            vl.Add(v)
        Next

        'rearrange userValue if necessary
        vl.Sort(vs)
        ' Example: values 1, 2, 3, 4, and the entry holding 4 is set to 2 (old value 4). The other
        ' entry at 2 is below 4, so it becomes 3. After sorting and renumbering, the changed entry
        ' holds 2 and the others fill 1, 3 and 4. The order of the two entries tied at 3 is left
        ' to the anIndexValueSort comparer.
        For Each v In vl
            If v.UserValue = k Then
                If v.Index = theIndexChanged Then
                    'do nothing 
                ElseIf v.UserValue < lOldValue Then
                    v.UserValue += 1
                Else
                    v.UserValue -= 1
                End If
            End If
        Next

        'rebuild list
        vl.Sort(vs)
        ipos = 1
        For Each v In vl
            pe = Entry(v.Index)
            If Not pe Is Nothing Then
                ' Each renumbering is bracketed by the entry's PauseEvents and ResumeEvents(True),
                ' the same pair AddEntry uses when it adjusts a sort value.
                pe.PauseEvents()
                pe.UserSortValue = ipos
                pe.ResumeEvents(True)
                ipos = ipos + 1
            End If
        Next
        ' Sort rows keep a copy of UserSortValue, so they are rebuilt only when the user-defined
        ' order is the one in use.
        If Me.lSortBy = SortByTypes.UserDefined Then
            Me.BuildSortedEntries()
        End If
        Dim s As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteDisplayChange)
        RaiseMyEvent(s)

    End Sub


    ' This is a method to notify outside classes that an event has occured.
    ' It is not required unless you intend to inherit from this class, in
    ' which case RaiseEvent is not accessable from the inheriting class.
    ' This allows us to raise events from the inheriting class.
    Public Sub RaiseMyEvent(ByVal e As PaletteEventArgs)
        ' While events are paused, the event object is dropped and only counted. ResumeEvents
        ' later turns a nonzero count into one MajorChange event.
        If Me.lHoldEvents = True Then
            Me.lHeldEventCount = Me.lHeldEventCount + 1
        Else
            RaiseEvent PaletteChange(Me, e)
        End If


    End Sub

    ''' <summary>
    ''' Asks listeners to refresh without changing any palette state.
    ''' </summary>
    Public Sub Redraw()
        Dim e As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteDisplayChange)
        Me.RaiseMyEvent(e)
    End Sub

    ''' <summary>
    ''' Builds a separate palette. Settings are copied first. Events are then paused while each
    ''' entry is copied into a new PaletteEntry through CopyTo and appended without sorting. The
    ''' selection is copied, ResumeEvents without flushing raises one MajorChange for whatever was
    ''' held, and the sort rows are built once at the end instead of after each add.
    ''' </summary>
    Public Function Clone() As Palette
        Dim pl As New Palette
        Me.CopySettingsTo(pl)
        pl.PauseEvents()
        pl.ClearAllEntries()
        Dim i As Integer
        For i = 0 To Me.Entries.Count - 1
            Dim peOld As PaletteEntry = CType(Me.Entries.Item(i), PaletteEntry)
            Dim peNew As New PaletteEntry
            peOld.CopyTo(peNew)
            pl.AddEntry(peNew, False, False)
        Next
        pl.SelectedIndex = Me.SelectedIndex
        pl.ResumeEvents()

        pl.BuildSortedEntries()
        Return pl
    End Function
    ''' <summary>
    ''' Looks the floss up in the available colors list. A floss returned with an empty Description
    ''' is not added.
    ''' </summary>
    Public Sub AddEntry(ByVal theAList As AvailableColors, ByVal theKey As String, ByVal theManufacturerID As String, Optional ByVal DoSort As Boolean = True)
        Dim f As Floss
        f = theAList.GetFloss(theKey, theManufacturerID)
        If f.Description <> "" Then
            Me.AddEntry(f, DoSort, False)
        End If
    End Sub


    ''' <summary>
    ''' A new entry made from a floss gets the palette's default symbol settings and then the first
    ''' free symbol character before it is appended.
    ''' </summary>
    Public Sub AddEntry(ByVal theFloss As Floss, ByVal DoSort As Boolean, ByVal DoMessages As Boolean)
        Dim p As New PaletteEntry(theFloss)
        DefaultTheEntry(p)
        AutoAssignSymbolCharacter(p)
        AddEntry(p, DoSort, DoMessages)
    End Sub

    ''' <summary>
    ''' Appends an entry and subscribes the palette to its changes. Entries equal to an existing one
    ''' by PaletteEntry.Equals are still added; they only produce a message when DoMessages is True.
    ''' With DoSort False the sort rows are not rebuilt, so bulk callers call BuildSortedEntries
    ''' afterwards.
    ''' </summary>
    Public Sub AddEntry(ByVal E As PaletteEntry, ByVal DoSort As Boolean, ByVal DoMessages As Boolean)

        Dim ExistingFlossFlag As Boolean = False
        AddHandler E.PaletteEntryChange, AddressOf aPaletteEntryChange
        ' Index is the position the entry is about to take in Entries.
        E.Index = Me.Entries.Count
        Dim P As PaletteEntry
        If E.SymbolSettings(aStitch.StitchStyle.Def).ForeGroundColor.IsEmpty Then E.SymbolSettings(aStitch.StitchStyle.Def).ForeGroundColor = Color.Black

        E.PauseEvents()
        Dim blnUsedSortValue As Boolean = False
        Dim svm As Integer = 0
        ' UserSortValue is made unique. Values below 1 become 1, and a value already in use is
        ' replaced by one more than the largest in use. With existing values 1, 2 and 5, a new
        ' entry with 2 gets 6 and one with 3 keeps 3. One with 0 becomes 1, and because 1 is taken
        ' it then becomes 6.
        If E.UserSortValue < 1 Then E.UserSortValue = 1
        For Each P In Me.Entries
            If P.UserSortValue = E.UserSortValue Then blnUsedSortValue = True
            If P.UserSortValue > svm Then svm = P.UserSortValue
        Next
        If blnUsedSortValue = True Then E.UserSortValue = svm + 1
        E.ResumeEvents(True)

        'UpDate Palette anyway
        For Each P In Me.Entries
            If P.Equals(E) Then
                ExistingFlossFlag = True
                Exit For
            End If
        Next
        Entries.Add(E)
        ' When nothing was selected, the entry now at 0 becomes selected directly, without a
        ' SelectedIndexChange event.
        If Me.Entries.Count > 0 AndAlso Me.lSelectedIndex = -1 Then Me.lSelectedIndex = 0
        Me.lModified = True
        If DoSort Then

            BuildSortedEntries()

        End If
        ' The count-change event names the new entry, which is always the last one in the list.
        Dim e2 As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteEntryCountChange)
        e2.EntryIndex = Me.Entries.Count - 1
        Me.RaiseMyEvent(e2)
        If DoMessages Then
            If ExistingFlossFlag Then
                PCStitchFuncs.PCSMessage(aPCSMessage.PCSMessageID.PALETTE_SAMEFLOSS, E.Description, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets the default symbol style to the palette font, black, not bold and not italic, with
    ''' the fixed-color foreground flag. It sets a zoom of 100 percent for each listed style except
    ''' Half, which gets 75 percent.
    ''' </summary>
    Private Sub DefaultTheEntry(ByVal theEntry As PaletteEntry)
        theEntry.SymbolSettings(aStitch.StitchStyle.Def).TheFontName = DefaultSymbolFont
        theEntry.SymbolSettings(aStitch.StitchStyle.Def).ForeGroundColor = Color.Black
        theEntry.SymbolSettings(aStitch.StitchStyle.Def).ForeGroundFlag = PaletteSymbol.ColorFlag.Color
        theEntry.SymbolSettings(aStitch.StitchStyle.Def).Bold = False
        theEntry.SymbolSettings(aStitch.StitchStyle.Def).Italic = False
        theEntry.SymbolSettings(aStitch.StitchStyle.FullStitch).Zoom = 100
        theEntry.SymbolSettings(aStitch.StitchStyle.ThreeQuarter).Zoom = 100
        theEntry.SymbolSettings(aStitch.StitchStyle.Quarter).Zoom = 100
        theEntry.SymbolSettings(aStitch.StitchStyle.Petite).Zoom = 100
        theEntry.SymbolSettings(aStitch.StitchStyle.Half).Zoom = 75
        theEntry.SymbolSettings(aStitch.StitchStyle.BackStitch).Zoom = 100
        theEntry.SymbolSettings(aStitch.StitchStyle.Fnot).Zoom = 100
        theEntry.SymbolSettings(aStitch.StitchStyle.Bead).Zoom = 100
    End Sub


    ''' <summary>
    ''' Copies palette-wide defaults, not entries. The strand slots copied are 1 to 6 and 8, the
    ''' same ones the constructor fills. Because DisplaySymbolsInPalette and SortBy are set through
    ''' the target's setters, the target raises display events and resorts when those values differ.
    ''' </summary>
    Public Sub CopySettingsTo(ByVal thePal As Palette)
        With thePal
            .DefaultSymbolFont = Me.DefaultSymbolFont
            .DefaultLineWidth = Me.DefaultLineWidth
            .DefaultLineStyle = Me.DefaultLineStyle
            .DefaultFrenchKnotWidth = Me.DefaultFrenchKnotWidth
            .DefaultBeadWidth = Me.DefaultBeadWidth
            .DefaultBeadHeight = Me.DefaultBeadHeight
            .EmbedFonts = Me.lEmbedFonts
            .DisplaySymbolsInPalette = Me.lDisplaySymbolsInPalette
            .DefaultSymbolForeGroundColor = Me.DefaultSymbolForeGroundColor
            .SetDefaultStrands(aStitch.StitchStyle.FullStitch, CType(Me.mStrandCount.GetValue(1), Integer))
            .SetDefaultStrands(aStitch.StitchStyle.ThreeQuarter, CType(Me.mStrandCount.GetValue(2), Integer))
            .SetDefaultStrands(aStitch.StitchStyle.Quarter, CType(Me.mStrandCount.GetValue(3), Integer))
            .SetDefaultStrands(aStitch.StitchStyle.Petite, CType(Me.mStrandCount.GetValue(4), Integer))
            .SetDefaultStrands(aStitch.StitchStyle.Half, CType(Me.mStrandCount.GetValue(5), Integer))
            .SetDefaultStrands(aStitch.StitchStyle.Fnot, CType(Me.mStrandCount.GetValue(6), Integer))
            .SetDefaultStrands(aStitch.StitchStyle.BackStitch, CType(Me.mStrandCount.GetValue(8), Integer))

            .SortBy = Me.lSortBy
        End With
    End Sub

    ''' <summary>
    ''' The selection is shifted before removal so it stays on the same entry when an earlier one is
    ''' removed. Removing the selected entry moves the selection to the entry before it. Examples:
    ''' selected 4, remove 2, selected becomes 3; selected 0, remove 0, selected becomes -1.
    ''' </summary>
    Public Sub RemoveEntry(ByVal intIndex As Integer)
        If Me.lSelectedIndex >= intIndex Then
            Me.lSelectedIndex = Me.lSelectedIndex - 1
        End If
        Dim pe As PaletteEntry
        pe = CType(Me.Entries(intIndex), PaletteEntry)
        ' Detaching the handler stops the removed entry from raising palette events with an index
        ' that no longer matches its position.
        RemoveHandler pe.PaletteEntryChange, AddressOf aPaletteEntryChange
        Me.lModified = True
        Me.Entries.RemoveAt(intIndex)

        ' Renumbers the remaining entries' Index values, so every entry after the removed one
        ' moves down by one.
        BuildSortedEntries()

        Dim e As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteEntryCountChange)
        e.EntryIndex = Me.Entries.Count - 1
        RaiseMyEvent(e)
    End Sub

    ''' <summary>
    ''' Swaps the floss of an existing entry in place, keeping its symbol and strand settings. A
    ''' blended entry loses its blend. The duplicate check skips the entry itself, so only another
    ''' equal entry triggers the message.
    ''' </summary>
    Public Sub ReplaceEntry(ByVal intIndex As Integer, ByVal fls As Floss, Optional ByVal doMessages As Boolean = False)
        Dim p As PaletteEntry
        Dim ExistingFlossFlag As Boolean = False
        p = CType(Me.Entries(intIndex), PaletteEntry)
        p.SetFlossFrom(fls)
        p.Description = fls.Description
        p.ID = fls.ManufacturerID
        If p.IsBlended = True Then
            p.RemoveBlend()
        End If
        Dim i As Integer
        For i = 0 To Me.Entries.Count - 1
            If i <> intIndex Then
                Dim pe As PaletteEntry
                pe = CType(Me.Entries(i), PaletteEntry)
                If pe.Equals(p) Then
                    ExistingFlossFlag = True
                    Exit For
                End If
            End If
        Next

        Me.lModified = True


        BuildSortedEntries()

        Dim e As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteEntryChange)
        e.EntryIndex = intIndex
        RaiseMyEvent(e)
        If doMessages Then
            If ExistingFlossFlag Then
                PCStitchFuncs.PCSMessage(aPCSMessage.PCSMessageID.PALETTE_SAMEFLOSS, p.Description, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of the first entry equal to theEntry. Otherwise, when AddIfNotOnFile is
    ''' True, it appends a copy and returns its index, which is the last one because AddEntry
    ''' appends. When neither applies it returns -1.
    ''' </summary>
    Public Function MergeEntry(ByVal theEntry As PaletteEntry, ByVal AddIfNotOnFile As Boolean) As Integer
        Dim i As Integer
        For i = 0 To Me.Entries.Count - 1
            Dim p As PaletteEntry = CType(Me.Entries(i), PaletteEntry)
            If p.Equals(theEntry) Then
                Return i
            End If
        Next
        If AddIfNotOnFile Then
            Dim p As New PaletteEntry
            theEntry.CopyTo(p)
            ' The copy's symbol settings are reset to the defaults, and it gets a character that
            ' no entry in this palette uses yet in its font.
            SetToNextDefault(p)
            Me.AddEntry(p, True, False)
            Me.lModified = True

            BuildSortedEntries()

            Return Me.Entries.Count - 1
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Detaches every entry's handler before clearing, so the dropped entries no longer reach this
    ''' palette. The selection is not changed, and no event is raised here.
    ''' </summary>
    Public Sub ClearAllEntries()
        Dim i As Integer
        For i = 0 To Me.Entries.Count - 1
            Dim p As PaletteEntry
            p = CType(Me.Entries(i), PaletteEntry)
            RemoveHandler p.PaletteEntryChange, AddressOf aPaletteEntryChange
        Next
        Me.Entries.Clear()

        Me.SortedEntries.Clear()

        Me.lModified = True
    End Sub

#Region "strand changing"
    ''' <summary>
    ''' Palette-wide default strand counts: nine slots indexed by the integer value of
    ''' aStitch.StitchStyle. GetStrands falls back to these when an entry reports -1.
    ''' </summary>
    Dim mStrandCount As Array
    Public Function GetDefaultStrands(ByVal st As aStitch.StitchStyle) As Integer
        Return CType(Me.mStrandCount.GetValue(CInt(st)), Integer)
    End Function

    Public Sub SetDefaultStrands(ByVal st As aStitch.StitchStyle, ByVal Value As Integer)
        Me.mStrandCount.SetValue(Value, CInt(st))
    End Sub

    ''' <summary>
    ''' Example: if the entry reports -1 for Half and the Half slot holds 2, the result is 2. If the
    ''' entry reports 3, the result is 3.
    ''' </summary>
    Public Function GetStrands(ByVal palIndex As Integer, ByVal st As aStitch.StitchStyle) As Integer
        Dim pe As PaletteEntry
        pe = CType(Me.Entries(palIndex), PaletteEntry)
        Dim s As Integer
        s = pe.StrandCount(st)
        If s = -1 Then
            s = CType(Me.mStrandCount.GetValue(CInt(st)), Integer)
        End If
        Return s
    End Function
#End Region

    ''' <summary>
    ''' Applies the same defaults and automatic symbol choice that AddEntry(Floss) gives a new
    ''' entry.
    ''' </summary>
    Private Sub SetToNextDefault(ByVal theEntry As PaletteEntry)
        DefaultTheEntry(theEntry)
        AutoAssignSymbolCharacter(theEntry)
    End Sub

    ''' <summary>
    ''' Finds the lowest code from MINFontIndex to MAXFontIndex that no entry uses in the entry's
    ''' default symbol font and that has a glyph in that font, and stores it as the default symbol
    ''' index. When the font has no free code left, the entry's font name is switched to the next
    ''' installed font family, starting with the first, and the search repeats.
    ''' </summary>
    Private Sub AutoAssignSymbolCharacter(ByVal theEntry As PaletteEntry)
        'what the next symbol should be
        Dim ff As System.Drawing.Font
        Dim theFont() As Boolean = Nothing
        Dim done As Boolean = False
        Dim i As Integer
        Dim iFontIndex As Integer = -1
        Dim TheFontStyle As Drawing.FontStyle = FontStyle.Regular
        Dim sFontname As String
        sFontname = theEntry.SymbolSettings(aStitch.StitchStyle.Def).TheFontName

        Do While done = False

            ' The used-character list is rebuilt on each pass because the font being searched can
            ' change between passes.
            Me.UsedFontCharacters(theFont, sFontname)
            TheFontStyle = FontFuncs.GetSafeStyleForFontFamily(sFontname, FontStyle.Regular)
            ff = New Font(sFontname, 12.0, TheFontStyle)

            For i = Me.MINFontIndex To Me.MAXFontIndex
                If Not theFont(i) And FontFuncs.GlyphExists(i, ff) Then
                    theEntry.SymbolSettings(aStitch.StitchStyle.Def).TheSymbolIndex = i
                    done = True
                    ' Setting i to MAXFontIndex makes this the last pass of the For loop.
                    i = Me.MAXFontIndex
                End If
            Next i

            If Not done Then
                iFontIndex += 1
                ' iFontIndex starts at -1, so the first fallback is installed font family 0.
                sFontname = System.Drawing.FontFamily.Families(iFontIndex).Name
                theEntry.SymbolSettings(aStitch.StitchStyle.Def).TheFontName = sFontname
            End If
            ' The probe font is only used for glyph checks and is disposed on every pass.
            ff.Dispose()
        Loop
    End Sub

    Dim lDrawingFont As aSymbolFont

    ''' <summary>
    ''' Returns a new 256-element flag array in which element n is True when any of the nine stitch
    ''' styles of any entry uses character n in exactly the font named theFont. The name comparison
    ''' is case-sensitive.
    ''' </summary>
    Public Sub UsedFontCharacters(ByRef theList() As Boolean, ByVal theFont As String)

        theList = New Boolean(255) {}

        Dim i As Integer
        For i = 0 To 255 - 1
            theList(i) = False
        Next i

        'add Pallette
        'determine what the next symbol should be
        For i = 0 To Me.Entries.Count - 1
            Dim k1 As Integer
            For k1 = 0 To 8
                Dim pe As PaletteSymbol
                pe = Me.TheSymbol(i, CType(k1, aStitch.StitchStyle))
                'add pe.theSymbolIndex to the array
                If pe.TheFontName = theFont Then theList(pe.TheSymbolIndex) = True
            Next
        Next

    End Sub

    ''' <summary>
    ''' Reads the block SaveFonts writes: a count, then for each font a name, an upper bound, and
    ''' that bound plus one bytes. The check compares the bytes needed with the bytes left. With
    ''' file length 100 and the next read at position 91, 10 bytes remain, so a bound of 9 passes
    ''' and a bound of 10 throws. The bytes are always read, even when the font is already loaded,
    ''' so the stream stays in step.
    ''' </summary>
    Private Sub LoadFonts(ByVal lintFileNumber As Integer)
        Dim lintCount As Integer
        FileGet(lintFileNumber, lintCount)
        Dim i As Integer
        For i = 0 To lintCount - 1
            Dim LFontNumb As Integer
            Dim lsFontname As String = DiskFuncs.ReadStringBytes(lintFileNumber)
            FileGet(lintFileNumber, LFontNumb)
            If LFontNumb < 0 OrElse CLng(LFontNumb) + 1 > LOF(lintFileNumber) - Seek(lintFileNumber) + 1 Then
                Throw New System.IO.InvalidDataException("The palette you are attempting to load is invalid.")
            End If
            Dim b As Array = Array.CreateInstance(GetType(Byte), LFontNumb + 1)
            FileGet(lintFileNumber, b)
            If Not FontFuncs.IsFontLoaded(lsFontname, False) Then
                FontFuncs.InstallFontData(CType(b, Byte()))
            End If

        Next
    End Sub

    ''' <summary>
    ''' Collects each distinct non-empty font name used by any style of any entry, drops the names
    ''' FontFuncs.CanEmbed rejects, and writes the rest in the layout LoadFonts expects. The length
    ''' written is GetUpperBound(0), one less than the byte count, which matches the plus one
    ''' applied on load.
    ''' </summary>
    Private Sub SaveFonts(ByVal lintFileNumber As Integer)

        Dim FontsNeeded As ArrayList = New ArrayList
        Dim i As Integer
        For i = 0 To Me.Entries.Count - 1
            Dim k1 As Integer
            For k1 = 0 To 8
                Dim lFontname As String = CType(Me.Entries(i), PaletteEntry).SymbolSettings(CType(k1, aStitch.StitchStyle)).TheFontName
                If lFontname <> "" Then
                    If Not FontsNeeded.Contains(lFontname) Then
                        FontsNeeded.Add(lFontname)
                    End If
                End If
            Next
        Next
        i = 0
        ' Removes names in place; the index only advances when nothing was removed, so no name is
        ' skipped.
        While i < FontsNeeded.Count
            Dim lFontname As String
            lFontname = CStr(FontsNeeded.Item(i))
            If Not FontFuncs.CanEmbed(lFontname) Then
                FontsNeeded.RemoveAt(i)
            Else
                i = i + 1
            End If
        End While

        Dim cnt As Integer
        cnt = FontsNeeded.Count
        FilePut(lintFileNumber, cnt)
        For i = 0 To cnt - 1
            DiskFuncs.WriteStringBytes(lintFileNumber, CStr(FontsNeeded.Item(i)))

            Dim b() As Byte = FontFuncs.GetFontBytes(CStr(FontsNeeded.Item(i)))
            FilePut(lintFileNumber, b.GetUpperBound(0))
            FilePut(lintFileNumber, b)
        Next
    End Sub


    ''' <summary>
    ''' Writes the release 7 layout: a 25-character header, version 70017, a Short entry count, then
    ''' one PaletteRecord_7 per entry. Of the per-style settings, only the FullStitch symbol and
    ''' strands and the BackStitch strands and style are written. A nonzero intFileFlag is used as
    ''' an already open file number and is left open.
    ''' </summary>
    Public Function SaveVersion7(ByVal lstrFileName As String, Optional ByVal intFileFlag As Integer = 0) As Integer
        'this saves the palette in the RELEASE 7 format

        Dim i As Integer
        Dim intFileNumber As Integer
        Dim lintVersion As Integer

        If ((intFileFlag = 0)) Then
            intFileNumber = FreeFile()
            FileOpen(intFileNumber, lstrFileName, OpenMode.Binary)
        Else
            intFileNumber = intFileFlag
        End If


        ' Load identifies the format by reading these exact 25 characters back.
        FilePut(intFileNumber, "PCStitch Floss Palette!!!", -1, False)

        ' LoadRel7FromDisk accepts any version whose value divided by 10000 is 7, which includes
        ' this one.
        lintVersion = 70017
        FilePut(intFileNumber, lintVersion)

        Dim sEntrycount As Short = CType(Me.Entries.Count, Short)
        FilePut(intFileNumber, sEntrycount)

        Dim PaletteReadIn As PaletteRecord_7

        For i = 0 To sEntrycount - 1
            Dim pe As PaletteEntry
            pe = CType(Me.Entries.Item(i), PaletteEntry)

            ' -1, meaning no per-entry override, is stored as 0, and LoadRel7FromDisk treats 0 as
            ' leaving the entry's strands untouched.
            PaletteReadIn.BackStitchStrands = CType(pe.StrandCount(aStitch.StitchStyle.BackStitch), Short)
            If PaletteReadIn.BackStitchStrands = -1 Then PaletteReadIn.BackStitchStrands = 0
            ' Line styles map to the byte codes of the release 7 record; any style not listed is
            ' stored as 0.
            Select Case pe.LineStyle
                Case aLine.LineStyle.Dashed
                    PaletteReadIn.BackStitchStyle = CType(2, Byte)
                Case aLine.LineStyle.Dots
                    PaletteReadIn.BackStitchStyle = CType(4, Byte)
                Case aLine.LineStyle.Plus
                    PaletteReadIn.BackStitchStyle = CType(5, Byte)
                Case aLine.LineStyle.Squiggle
                    PaletteReadIn.BackStitchStyle = CType(1, Byte)
                Case aLine.LineStyle.Tracks
                    PaletteReadIn.BackStitchStyle = CType(3, Byte)
                Case Else
                    PaletteReadIn.BackStitchStyle = CType(0, Byte)
            End Select

            ' RGB puts red in the low byte, green in the next and blue in the third: RGB(10, 20,
            ' 30) = 10 + 20×256 + 30×65536 = 1971210. SetupOldRGB reverses exactly this packing on
            ' load.
            PaletteReadIn.Color = RGB(pe.Color.R, pe.Color.G, pe.Color.B)
            PaletteReadIn.Description = pe.Description

            PaletteReadIn.Floss1Color = RGB(pe.theFloss.Color.R, pe.theFloss.Color.G, pe.theFloss.Color.B)
            PaletteReadIn.Floss1ColorCardColumn = pe.theFloss.ColorCardColumn
            PaletteReadIn.Floss1ColorCardRow = pe.theFloss.ColorCardRow
            PaletteReadIn.Floss1Description = pe.theFloss.Description
            PaletteReadIn.Floss1Manufacturer = pe.theFloss.Manufacturer
            PaletteReadIn.Floss1ManufacturerID = pe.theFloss.ManufacturerID
            PaletteReadIn.Floss1ManufacturerKey = pe.theFloss.ManufacturerKey
            ' -1 in FlossBColor is the no-blend marker that LoadRel7FromDisk checks.
            If pe.theBlend Is Nothing Then
                PaletteReadIn.FlossBColor = -1
                PaletteReadIn.FlossBColorCardColumn = 0
                PaletteReadIn.FlossBColorCardRow = 0
                PaletteReadIn.FlossBDescription = ""
                PaletteReadIn.FlossBManufacturer = ""
                PaletteReadIn.FlossBManufacturerID = ""
                PaletteReadIn.FlossBManufacturerKey = ""
            Else
                PaletteReadIn.FlossBColor = RGB(pe.theBlend.Color.R, pe.theBlend.Color.G, pe.theBlend.Color.B)
                PaletteReadIn.FlossBColorCardColumn = pe.theBlend.ColorCardColumn
                PaletteReadIn.FlossBColorCardRow = pe.theBlend.ColorCardRow
                PaletteReadIn.FlossBDescription = pe.theBlend.Description
                PaletteReadIn.FlossBManufacturer = pe.theBlend.Manufacturer
                PaletteReadIn.FlossBManufacturerID = pe.theBlend.ManufacturerID
                PaletteReadIn.FlossBManufacturerKey = pe.theBlend.ManufacturerKey
            End If

            PaletteReadIn.ManufacturerID = pe.theFloss.ManufacturerID

            Select Case pe.ItemType
                Case PaletteEntry.PaletteEntryType.Bead
                    PaletteReadIn.PaletteType = 2
                Case Else
                    PaletteReadIn.PaletteType = 1
            End Select

            PaletteReadIn.PaletteType = CType(pe.ItemType, Short)
            PaletteReadIn.Strands = CType(pe.StrandCount(aStitch.StitchStyle.FullStitch), Short)

            If PaletteReadIn.Strands = -1 Then PaletteReadIn.Strands = 0

            ' The symbol is stored as the one-byte Asc code of its character, with its style value
            ' in SymbolCharSet. The font name goes into the fixed 30-character field, so longer
            ' names are cut short.
            PaletteReadIn.SymbolCharacter = CType(Asc(pe(aStitch.StitchStyle.FullStitch).TheSymbolCharacter), Byte)
            PaletteReadIn.SymbolCharSet = CType(pe(aStitch.StitchStyle.FullStitch).Style, Short)
            PaletteReadIn.SymbolFontName = pe(aStitch.StitchStyle.FullStitch).TheFontName
            PaletteReadIn.SymbolNonRepColor = 0
            FilePut(intFileNumber, PaletteReadIn)
        Next
        If (intFileFlag = 0) Then
            FileClose(intFileNumber)
        End If
    End Function
     
    ''' <summary>
    ''' Writes the release 9 layout that LoadRel9FromDisk reads in the same order: header,
    ''' application version, PaletteFileVersion, the four default sizes, seven default strand counts
    ''' (FullStitch, ThreeQuarter, Quarter, Petite, Half, Fnot, BackStitch), entry count, each
    ''' entry, the embed flag, the optional font block, and the sort type. Any change here must be
    ''' matched in the loader.
    ''' </summary>
    Public Function Save(ByVal lstrFileName As String, Optional ByVal intFileFlag As Integer = 0) As Integer
        'this saves the palette in the RELEASE 9 format

        Dim i As Integer
        Dim intFileNumber As Integer
        Dim lintTemp As Integer

        If ((intFileFlag = 0)) Then
            intFileNumber = FreeFile()
            FileOpen(intFileNumber, lstrFileName, OpenMode.Binary, OpenAccess.Write)
        Else
            intFileNumber = intFileFlag
        End If
        Try


        FilePut(intFileNumber, "PCStitch 09 Floss Palette", -1, False)

        Dim AppVersion As Integer = PCStitchFuncs.GetAppVersion

        FilePut(intFileNumber, AppVersion)

        lintTemp = Me.PaletteFileVersion
        FilePut(intFileNumber, lintTemp)
        FilePut(intFileNumber, Me.DefaultLineWidth)
        FilePut(intFileNumber, Me.DefaultFrenchKnotWidth)
        FilePut(intFileNumber, Me.DefaultBeadWidth)
        FilePut(intFileNumber, Me.DefaultBeadHeight)
        FilePut(intFileNumber, Me.GetDefaultStrands(aStitch.StitchStyle.FullStitch))
        FilePut(intFileNumber, Me.GetDefaultStrands(aStitch.StitchStyle.ThreeQuarter))
        FilePut(intFileNumber, Me.GetDefaultStrands(aStitch.StitchStyle.Quarter))
        FilePut(intFileNumber, Me.GetDefaultStrands(aStitch.StitchStyle.Petite))
        FilePut(intFileNumber, Me.GetDefaultStrands(aStitch.StitchStyle.Half))
        FilePut(intFileNumber, Me.GetDefaultStrands(aStitch.StitchStyle.Fnot))
        FilePut(intFileNumber, Me.GetDefaultStrands(aStitch.StitchStyle.BackStitch))
        lintTemp = Me.Entries.Count
        FilePut(intFileNumber, lintTemp)

        ' Each entry writes its own layout, which PaletteEntry.Load reads back.
        For i = 0 To lintTemp - 1
            Dim pe As PaletteEntry
            pe = CType(Me.Entries.Item(i), PaletteEntry)
            pe.Save(intFileNumber)
        Next
        ' The flag is always written; the font block follows only when the flag is True.
        FilePut(intFileNumber, Me.lEmbedFonts)
        If EmbedFonts Then
            SaveFonts(intFileNumber)
        End If
        FilePut(intFileNumber, CInt(Me.lSortBy))

        Finally
            ' A file opened here is closed even when a write fails; a file number supplied by the
            ' caller stays open.
            If (intFileFlag = 0) Then
                FileClose(intFileNumber)
            End If
        End Try
        ' Reached only when every write succeeded, because an exception leaves the method at the
        ' Finally block.
        Me.lModified = False

    End Function

    ''' <summary>
    ''' When the global floss lists return a floss with a non-empty color for an entry's
    ''' manufacturer key and ID, the entry's floss takes that current color. Entries with a blank
    ''' key or no match keep the color read from the file. gFlossLists is created the first time it
    ''' is needed.
    ''' </summary>
    Private Sub RemapColors()
        If gFlossLists Is Nothing Then
            gFlossLists = New AvailableColors
        End If
        Dim PQ As PaletteEntry
        Dim i As Integer
        For i = 0 To Me.Entries.Count - 1
            PQ = CType(Me.Entries(i), PaletteEntry)
            Dim ls As String
            ls = PQ.theFloss.ManufacturerKey
            If Trim(ls) <> "" Then
                Dim li As String
                li = PQ.theFloss.ManufacturerID
                Dim lfl As Floss
                lfl = gFlossLists.GetFloss(ls, li)
                If lfl IsNot Nothing Then
                    If Not lfl.Color.IsEmpty Then
                        CType(Me.Entries(i), PaletteEntry).theFloss.Color = lfl.Color
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Dispatches on the 25-character header to the loader for that release. An unknown header is
    ''' reported, and Load stays False. Events are paused for the whole load, so listeners see one
    ''' MajorChange on resume instead of one event per entry. Any error jumps to LoadError, which
    ''' reports it, closes a file opened here and resumes events.
    ''' </summary>
    Public Function Load(ByVal lstrFileName As String, Optional ByVal intFileFlag As Integer = 0) As Boolean
        On Error GoTo LoadError
        Me.PauseEvents()
        Dim strVersion As String
        Dim lintFileNumber As Integer
        Load = False
        If ((intFileFlag = 0)) Then
            lintFileNumber = FreeFile()
            FileOpen(lintFileNumber, lstrFileName, OpenMode.Binary, OpenAccess.Read)
        Else
            lintFileNumber = intFileFlag
        End If

        ' The loaders append to an empty list, and each of them rebuilds the sort rows at its end.
        Me.Entries.Clear()

        Dim lstrProgramName As String = Space(25)
        FileGet(lintFileNumber, lstrProgramName, -1, False)
        strVersion = UCase(lstrProgramName)
        If strVersion = UCase("PCStitch 09 Floss Palette") Then
            Load = LoadRel9FromDisk(lstrFileName, lintFileNumber)
        ElseIf strVersion = UCase("PCStitch 8a Floss Palette") Then
            Load = LoadRel8aFromDisk(lstrFileName, lintFileNumber)
        ElseIf strVersion = UCase("PCStitch 8 Floss Palette!") Then
            Load = LoadRel8FromDisk(lstrFileName, lintFileNumber)
        ElseIf strVersion = UCase("PCStitch Floss Palette!!!") Then 'load release 7 palettes
            Dim lintVersion As Integer
            FileGet(lintFileNumber, lintVersion)

            ' A release 7 header is followed by a version integer, and only the result of dividing
            ' it by 10000 is checked. 70017 gives 7 and is loaded; any other result leaves Load
            ' False.
            If lintVersion \ 10000 = 7 Then
                Load = LoadRel7FromDisk(lstrFileName, lintFileNumber)
            End If
        ElseIf strVersion = UCase("PCStitch 6 Floss Palette!") Then
            Load = LoadRel6FromDisk(lstrFileName, lintFileNumber)
        ElseIf strVersion = UCase("PCStitch 5 Floss Palette!") Then 'load release 5 palette
            Load = LoadRel5FromDisk(lstrFileName, lintFileNumber)
        Else
            PCStitchFuncs.PCStitchError( _
                    "The palette you are attempting to load is invalid.")
        End If
        If ((intFileFlag = 0)) Then
            FileClose(lintFileNumber)
        End If

        'Map Colors!!!!!!!!
        If PCStitchOptions.GetOption(PCStitchOptions.PCSOption.MapToCurrentFloss).theBoolean Then
            RemapColors()
        End If

        ' Clearing the field first makes the setter see a change, so a SelectedIndexChange is
        ' queued whenever entries were loaded.
        lSelectedIndex = -1
        If Me.Entries.Count > 0 Then
            SelectedIndex = 0
        Else
            SelectedIndex = -1
        End If
        Me.ResumeEvents()
        ' AddEntry marked the palette modified for each entry it appended, so a freshly loaded
        ' palette is set back to unmodified here.
        Me.lModified = False
        Return Load


LoadError:
        PCStitchFuncs.PCSMessage(aPCSMessage.PCSMessageID.GENERIC, Err.Description, "")
        If intFileFlag = 0 AndAlso lintFileNumber <> 0 Then FileClose(lintFileNumber)
        Me.ResumeEvents()
        Return Load
    End Function

    ''' <summary>
    ''' Reads the layout Save writes. The first integer after the header is the value Save writes as
    ''' the application version. When it is at least 80200, the next integer, the slot Save fills
    ''' with PaletteFileVersion, is read into FileAppVersion and passed to every PaletteEntry.Load.
    ''' Entries are appended without sorting, and the rows are built once after the stored sort type
    ''' is restored.
    ''' </summary>
    Private Function LoadRel9FromDisk(ByVal lstrFileName As String, ByVal lintFileNumber As Integer) As Boolean

        Dim lintTemp As Integer
        Dim lintCount As Integer
        Dim i As Integer
        Dim FileAppVersion As Integer = 0
        Dim FileVersion As Integer
        FileGet(lintFileNumber, FileVersion)
        If FileVersion >= 80200 Then
            FileGet(lintFileNumber, FileAppVersion)
        End If
        ' With UseSystemObjSizes the four stored sizes are read and discarded. This keeps the read
        ' position correct while the current defaults remain.
        If UseSystemObjSizes Then
            FileGet(lintFileNumber, lintTemp)
            FileGet(lintFileNumber, lintTemp)
            FileGet(lintFileNumber, lintTemp)
            FileGet(lintFileNumber, lintTemp)
        Else
            FileGet(lintFileNumber, Me.DefaultLineWidth)
            FileGet(lintFileNumber, Me.DefaultFrenchKnotWidth)
            FileGet(lintFileNumber, Me.DefaultBeadWidth)
            FileGet(lintFileNumber, Me.DefaultBeadHeight)
        End If
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.FullStitch, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.ThreeQuarter, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Quarter, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Petite, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Half, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Fnot, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.BackStitch, lintTemp)

        FileGet(lintFileNumber, lintCount)
        For i = 0 To lintCount - 1
            Dim pe As New PaletteEntry
            pe.Load(lintFileNumber, FileAppVersion)
            Me.AddEntry(pe, False, False)
        Next
        Dim lblnTemp As Boolean
        FileGet(lintFileNumber, lblnTemp)
        Me.EmbedFonts = lblnTemp
        If Me.lEmbedFonts Then
            LoadFonts(lintFileNumber)
        End If
        FileGet(lintFileNumber, lintTemp)
        ' Set through the field rather than the SortBy property, so no resort or event happens
        ' before BuildSortedEntries below.
        Me.lSortBy = CType(lintTemp, SortByTypes)

        BuildSortedEntries()

        Return True
    End Function

    ''' <summary>
    ''' Same layout as release 9 up to and including the font block, but with no trailing sort type,
    ''' so the current lSortBy is kept.
    ''' </summary>
    Private Function LoadRel8aFromDisk(ByVal lstrFileName As String, ByVal lintFileNumber As Integer) As Boolean

        Dim lintTemp As Integer
        Dim lintCount As Integer
        Dim i As Integer
        Dim FileAppVersion As Integer = 0
        Dim FileVersion As Integer
        FileGet(lintFileNumber, FileVersion)
        If FileVersion >= 80200 Then
            FileGet(lintFileNumber, FileAppVersion)
        End If
        If UseSystemObjSizes Then
            FileGet(lintFileNumber, lintTemp)
            FileGet(lintFileNumber, lintTemp)
            FileGet(lintFileNumber, lintTemp)
            FileGet(lintFileNumber, lintTemp)
        Else
            FileGet(lintFileNumber, Me.DefaultLineWidth)
            FileGet(lintFileNumber, Me.DefaultFrenchKnotWidth)
            FileGet(lintFileNumber, Me.DefaultBeadWidth)
            FileGet(lintFileNumber, Me.DefaultBeadHeight)
        End If
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.FullStitch, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.ThreeQuarter, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Quarter, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Petite, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Half, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Fnot, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.BackStitch, lintTemp)

        FileGet(lintFileNumber, lintCount)
        For i = 0 To lintCount - 1
            Dim pe As New PaletteEntry
            pe.Load(lintFileNumber, FileAppVersion)
            Me.AddEntry(pe, False, False)
        Next
        Dim lblnTemp As Boolean
        FileGet(lintFileNumber, lblnTemp)
        Me.EmbedFonts = lblnTemp
        If Me.lEmbedFonts Then
            LoadFonts(lintFileNumber)
        End If

        BuildSortedEntries()

        Return True
    End Function

    ''' <summary>
    ''' No version or size fields: the header is followed directly by the seven default strand
    ''' counts, then the entries, loaded with format version 0, then the embed flag and optional
    ''' font block. The sort type is not stored, so the current one is kept.
    ''' </summary>
    Private Function LoadRel8FromDisk(ByVal lstrFileName As String, ByVal lintFileNumber As Integer) As Boolean
        Dim lintTemp As Integer

        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.FullStitch, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.ThreeQuarter, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Quarter, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Petite, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Half, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.Fnot, lintTemp)
        FileGet(lintFileNumber, lintTemp)
        Me.SetDefaultStrands(aStitch.StitchStyle.BackStitch, lintTemp)

        Dim lintCount As Integer
        FileGet(lintFileNumber, lintCount)
        Dim i As Integer
        For i = 0 To lintCount - 1
            Dim pe As New PaletteEntry
            pe.Load(lintFileNumber, 0)
            Me.AddEntry(pe, False, False)
        Next
        Dim lblnTemp As Boolean
        FileGet(lintFileNumber, lblnTemp)
        Me.EmbedFonts = lblnTemp
        If Me.lEmbedFonts Then
            LoadFonts(lintFileNumber)
        End If

        BuildSortedEntries()

        Return True

    End Function

    ''' <summary>
    ''' Rebuilds entries from PaletteRecord_7 records, preceded by a Short count. Every entry gets
    ''' the fixed font name now held in DefaultSymbolFont and the stored character as its default
    ''' symbol. PaletteType 2 makes a bead and anything else makes floss. On error the failure is
    ''' reported and False is returned.
    ''' </summary>
    Private Function LoadRel7FromDisk(ByVal lstrFileName As String, ByVal lintFileNumber As Integer) As Boolean
        On Error GoTo LoadRel7FromDiskError
        LoadRel7FromDisk = False
        Dim PaletteRead As PaletteRecord_7
        DefaultSymbolFont = "PCStitch Symbols"
        Dim red As Integer
        Dim green As Integer
        Dim blue As Integer
        Dim sCount As Short
        FileGet(lintFileNumber, sCount)

        Dim i As Integer
        For i = 1 To sCount
            ' FileGet fills a structure through a ByRef ValueType argument, so the record is
            ' boxed, read into the box and unboxed again. Under Option Strict On each step needs
            ' an explicit cast.
            Dim tempri As ValueType = CType(PaletteRead, ValueType)
            FileGet(lintFileNumber, tempri)
            PaletteRead = CType(tempri, PaletteRecord_7)
            'Get Floss 1
            Dim f1 As New Floss
            SetupOldRGB(PaletteRead.Floss1Color, red, green, blue)
            f1.Color = Color.FromArgb(255, red, green, blue)
            f1.ManufacturerKey = PaletteRead.Floss1ManufacturerKey
            f1.ManufacturerID = PaletteRead.Floss1ManufacturerID
            f1.Manufacturer = PaletteRead.Floss1Manufacturer
            f1.ColorCardColumn = PaletteRead.Floss1ColorCardColumn
            f1.ColorCardRow = PaletteRead.Floss1ColorCardRow
            f1.Description = PaletteRead.Floss1Description
            If PaletteRead.PaletteType = 1 Then
                f1.PaletteEntryType = PaletteEntry.PaletteEntryType.Floss
            End If
            If PaletteRead.PaletteType = 2 Then
                f1.PaletteEntryType = PaletteEntry.PaletteEntryType.Bead
            End If
            Dim pl As New PaletteEntry(f1)
            'blend floss
            If PaletteRead.FlossBColor <> -1 Then
                Dim f2 As New Floss
                SetupOldRGB(PaletteRead.FlossBColor, red, green, blue)
                f2.Color = Color.FromArgb(255, red, green, blue)
                f2.ManufacturerKey = PaletteRead.FlossBManufacturerKey
                f2.ManufacturerID = PaletteRead.FlossBManufacturerID
                f2.Manufacturer = PaletteRead.FlossBManufacturer
                f2.ColorCardColumn = PaletteRead.FlossBColorCardColumn
                f2.ColorCardRow = PaletteRead.FlossBColorCardRow
                f2.Description = PaletteRead.FlossBDescription
                pl.Blend(f2)
            End If
            'set family values
            pl.SymbolSettings(aStitch.StitchStyle.Def).TheFontName = DefaultSymbolFont
            pl.SymbolSettings(aStitch.StitchStyle.Def).TheSymbolIndex = PaletteRead.SymbolCharacter
            If PaletteRead.PaletteType = 2 Then
                pl.ItemType = PaletteEntry.PaletteEntryType.Bead
            Else
                pl.ItemType = PaletteEntry.PaletteEntryType.Floss
            End If
            ' A stored 0 leaves the entry's strand counts untouched. A nonzero count is applied to
            ' all six filled stitch styles, while back stitch has its own field.
            If PaletteRead.Strands <> 0 Then
                pl.StrandCount(aStitch.StitchStyle.FullStitch) = PaletteRead.Strands
                pl.StrandCount(aStitch.StitchStyle.Half) = PaletteRead.Strands
                pl.StrandCount(aStitch.StitchStyle.Petite) = PaletteRead.Strands
                pl.StrandCount(aStitch.StitchStyle.Quarter) = PaletteRead.Strands
                pl.StrandCount(aStitch.StitchStyle.ThreeQuarter) = PaletteRead.Strands
                pl.StrandCount(aStitch.StitchStyle.Fnot) = PaletteRead.Strands
            End If
            If PaletteRead.BackStitchStrands <> 0 Then
                pl.StrandCount(aStitch.StitchStyle.BackStitch) = PaletteRead.BackStitchStrands
            End If
            Me.AddEntry(pl, False, False)
        Next
        BuildSortedEntries()

        Return True

LoadRel7FromDiskError:

        PCStitchFuncs.PCStitchError(Err(), "")
        Return LoadRel7FromDisk
        Resume
    End Function


    ''' <summary>
    ''' Layout: a Short manufacturer count and that many PalManuRecord6 records, a Short entry
    ''' count, a lead-in string whose Short length comes first, two Booleans, then the
    ''' PaletteRecord_6 records. ManuIndex counts from 1 in the manufacturer tables, so ManuIndex 1
    ''' reads element 0.
    ''' </summary>
    Private Function LoadRel6FromDisk(ByVal lstrFileName As String, ByVal lintFileNumber As Integer) As Boolean
        On Error GoTo LoadRel6FromDiskError

        LoadRel6FromDisk = False

        Dim MovRead As New PalManuRecord6

        Dim PaletteRead As PaletteRecord_6
        DefaultSymbolFont = "PCStitch Symbols"

        Dim i As Integer
        Dim green As Int32
        Dim blue As Int32
        Dim red As Int32

        Dim mCount As Short
        FileGet(lintFileNumber, mCount)

        Dim ManuSl As Array
        Dim ManuSLong As Array
        ManuSl = Array.CreateInstance(GetType(String), CInt(mCount))
        ManuSLong = Array.CreateInstance(GetType(String), CInt(mCount))
        Dim MovVal As ValueType
        For i = 0 To mCount - 1
            MovVal = CType(MovRead, ValueType)
            FileGet(lintFileNumber, MovVal)
            MovRead = CType(MovVal, PalManuRecord6)
            ManuSl.SetValue(MovRead.ManuShortDesc, i)
            ManuSLong.SetValue(MovRead.ManuLongDesc, i)
        Next

        Dim paletteCount As Short
        FileGet(lintFileNumber, paletteCount)


        Dim LeadIn As Short
        FileGet(lintFileNumber, LeadIn)

        ' The lead-in string and the two Booleans are read only to move past them; none of their
        ' values is kept.
        Dim strView As String = (Space(CInt(LeadIn)))
        FileGet(lintFileNumber, strView, , False)

        Dim blnTemp As Boolean
        FileGet(lintFileNumber, blnTemp)
        FileGet(lintFileNumber, blnTemp)
        Dim jj As Integer

        Dim tempvalue As ValueType = CType(PaletteRead, ValueType)

        For jj = 1 To paletteCount
            FileGet(lintFileNumber, tempvalue)
            PaletteRead = CType(tempvalue, PaletteRecord_6)

            'Floss1
            Dim f1 As New Floss
            SetupOldRGB(PaletteRead.Color, red, green, blue)
            f1.Color = Color.FromArgb(255, red, green, blue)
            f1.ManufacturerKey = ManuSl.GetValue(PaletteRead.ManuIndex - 1).ToString.Trim
            f1.ManufacturerID = PaletteRead.ManuID
            f1.Manufacturer = ManuSLong.GetValue(PaletteRead.ManuIndex - 1).ToString.Trim
            f1.Description = PaletteRead.Description.Trim
            f1.PaletteEntryType = PaletteEntry.PaletteEntryType.Floss

            Dim pl As New PaletteEntry(f1)

            pl.SymbolSettings(aStitch.StitchStyle.Def).TheFontName = DefaultSymbolFont
            pl.SymbolSettings(aStitch.StitchStyle.Def).TheSymbolIndex = PaletteRead.Symbol
            pl.ItemType = PaletteEntry.PaletteEntryType.Floss
            ' The second floss is built only when IsBlended is set. Its manufacturer comes from
            ' the same tables through BManuIndex.
            If PaletteRead.IsBlended Then

                'Floss2
                Dim f2 As New Floss
                SetupOldRGB(PaletteRead.BColor, red, green, blue)
                f2.Color = Color.FromArgb(255, red, green, blue)
                f2.ManufacturerKey = ManuSl.GetValue(PaletteRead.BManuIndex - 1).ToString.Trim
                f2.ManufacturerID = PaletteRead.BManuID
                f2.Manufacturer = ManuSLong.GetValue(PaletteRead.BManuIndex - 1).ToString.Trim
                f2.Description = PaletteRead.BDescription.Trim

                pl.Blend(f2)

            End If
            If PaletteRead.StitchStrands <> 0 Then

                pl.StrandCount(aStitch.StitchStyle.FullStitch) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.Half) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.Petite) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.Quarter) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.ThreeQuarter) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.Fnot) = PaletteRead.StitchStrands

            End If
            If PaletteRead.BackStitchStrands <> 0 Then

                pl.StrandCount(aStitch.StitchStyle.BackStitch) = PaletteRead.BackStitchStrands

            End If

            Me.AddEntry(pl, False, False)

        Next
        BuildSortedEntries()
        Return True

LoadRel6FromDiskError:

        PCStitchFuncs.PCStitchError(Err(), "")
        Return LoadRel6FromDisk
        Resume
    End Function

    ''' <summary>
    ''' The leading Short is used as the number of entry records. Next come a 10-character
    ''' manufacturer name and two 10-character fields read into one variable that no entry uses.
    ''' Every floss gets a fixed manufacturer key and the first name as its manufacturer.
    ''' </summary>
    Private Function LoadRel5FromDisk(ByVal lstrFileName As String, ByVal lintFileNumber As Integer) As Boolean

        Dim cnt As Integer
        Dim green As Int32
        Dim blue As Int32
        Dim red As Int32
        Dim mCount As Short
        DefaultSymbolFont = "PCStitch Symbols"
        FileGet(lintFileNumber, mCount)

        Dim ManuSl As String = Space(10)
        FileGet(lintFileNumber, ManuSl, , False)
        Dim ManuSLong As String = Space(10)


        FileGet(lintFileNumber, ManuSLong, , False)

        FileGet(lintFileNumber, ManuSLong, , False)

        Dim LeadIn As Short
        FileGet(lintFileNumber, LeadIn)
        Dim strView As String = (Space(CInt(LeadIn)))
        FileGet(lintFileNumber, strView, , False)
        Dim blnTemp As Boolean
        FileGet(lintFileNumber, blnTemp)
        FileGet(lintFileNumber, blnTemp)
        cnt = mCount

        Dim jj As Integer
        Dim PaletteRead As New PaletteRecord_5
        For jj = 1 To cnt

            Dim Tempvalue As ValueType = CType(PaletteRead, ValueType)
            FileGet(lintFileNumber, Tempvalue)
            PaletteRead = CType(Tempvalue, PaletteRecord_5)


            'Floss1
            Dim f1 As New Floss
            SetupOldRGB(PaletteRead.Color, red, green, blue)
            f1.Color = System.Drawing.Color.FromArgb(255, red, green, blue)
            f1.ManufacturerKey = "DMC"
            f1.ManufacturerID = PaletteRead.ManuID1
            f1.Manufacturer = ManuSl
            f1.Description = PaletteRead.Description.Trim
            f1.PaletteEntryType = PaletteEntry.PaletteEntryType.Floss

            Dim pl As New PaletteEntry(f1)

            ' Unlike releases 6 and 7, the font name comes from the file's lead-in string, so it
            ' is the same for every entry in the file.
            pl.SymbolSettings(aStitch.StitchStyle.Def).TheFontName = strView
            pl.SymbolSettings(aStitch.StitchStyle.Def).TheSymbolIndex = PaletteRead.Symbol
            pl.ItemType = PaletteEntry.PaletteEntryType.Floss

            If PaletteRead.StitchStrands <> 0 Then

                pl.StrandCount(aStitch.StitchStyle.FullStitch) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.Half) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.Petite) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.Quarter) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.ThreeQuarter) = PaletteRead.StitchStrands
                pl.StrandCount(aStitch.StitchStyle.Fnot) = PaletteRead.StitchStrands

            End If
            If PaletteRead.BackStitchStrands <> 0 Then

                pl.StrandCount(aStitch.StitchStyle.BackStitch) = PaletteRead.BackStitchStrands

            End If
            Me.AddEntry(pl, False, False)
        Next
        BuildSortedEntries()

        Return True
        Resume
    End Function

    ''' <summary>
    ''' Splits a value packed as red + green×256 + blue×65536. For example, 1971210 gives red 10,
    ''' green 20 and blue 30. Bits above the third byte are ignored.
    ''' </summary>
    Public Sub SetupOldRGB(ByVal theIn As Integer, ByRef red As Integer, ByRef green As Integer, ByRef blue As Integer)
        Dim f As System.Drawing.Color

        f = System.Drawing.Color.FromArgb(theIn)

        Dim MyIn As Integer = (theIn And &HFF0000) \ 65536
        green = (theIn And &HFF00) \ 256
        Dim tx As Integer = theIn And &HFF
        red = tx
        blue = MyIn
    End Sub

    ''' <summary>
    ''' Blends into the selected entry, and does nothing when nothing is selected.
    ''' </summary>
    Public Sub Blend(ByVal thefloss As Floss)
        If lSelectedIndex >= 0 Then
            Me.Blend(Me.lSelectedIndex, thefloss)
        End If
    End Sub
    ''' <summary>
    ''' Marks the palette modified. No palette event is raised here directly.
    ''' </summary>
    Public Sub Blend(ByVal theIndex As Integer, ByVal theFloss As Floss)
        Dim p As PaletteEntry
        p = CType(Me.Entries(theIndex), PaletteEntry)
        p.Blend(theFloss)
        Me.lModified = True
    End Sub


    ''' <summary>
    ''' Entry events raised while the fonts change are only counted. ResumeEvents then raises one
    ''' MajorChange if there were any.
    ''' </summary>
    Public Sub ChangeSymbolFontForAll(ByVal theFontToChange As String, ByVal theFontName As String, ByVal theFontStyle As System.Drawing.FontStyle)
        Me.PauseEvents()
        Dim p As PaletteEntry
        For Each p In Me.Entries
            p.SetFontForAll(theFontToChange, theFontName, theFontStyle)
        Next
        Me.ResumeEvents()
    End Sub

    ''' <summary>
    ''' Combines all entries' symbol fonts into one list, removing duplicates without regard to case
    ''' and keeping the first spelling found. For example, "Arial" followed by "arial" yields only
    ''' "Arial".
    ''' </summary>
    Public Function GetSymbolFonts() As System.Collections.ArrayList
        Dim je As PaletteEntry
        Dim a As System.Collections.ArrayList

        Dim sl As System.Collections.ArrayList = New System.Collections.ArrayList
        sl = New System.Collections.ArrayList
        Dim j As Integer
        Dim i As Integer
        Dim sFont As String
        Dim found As Boolean
        For Each je In Me.Entries
            a = je.GetSymbolFonts
            If Not a Is Nothing Then
                For j = 0 To a.Count - 1
                    sFont = a.Item(j).ToString
                    i = 0
                    found = False
                    For i = 0 To sl.Count - 1
                        If sFont.ToLower = sl.Item(i).ToString.ToLower Then
                            found = True
                            Exit For
                        End If
                    Next
                    If found = False Then
                        sl.Add(sFont)
                    End If
                Next
            End If
        Next
        Return sl
    End Function


#Region " IDisposable Support "
    ' Keep track of when the object is disposed.
    Protected disposed As Boolean = False

    ' This method is called by the Dispose method of the class.
    ' The disposing parameter is set to True when
    ' the Dispose method was explicitly called or when IDispose.Close() 
    ' was called. If the parameter is set to False it indicates 
    ' that the method is called from within the Finalize procedure.
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Detaches and disposes every entry only once; the disposed flag makes later calls do
        ' nothing. Entries are handled whether disposing is True or False.
        If Me.disposed = False Then
            If disposing Then
                ' Place code here to release the resources of your object.
            End If

            ' Release the unmanaged resources of your object here.
            ' Remove circular references.


            Dim e As PaletteEntry
            For Each e In Me.Entries
                RemoveHandler e.PaletteEntryChange, AddressOf aPaletteEntryChange
                e.Dispose()

            Next
            PCStitchDEBUG.DebugInfo("Disposed:", "aPalette")
        End If
        Me.disposed = True
    End Sub

    ' This Sub is new in VB.NET and is used by clients 
    ' to release the resource when they are finished 
    ' with the object.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Translates entry-level events into palette events, using the sender's Index as EntryIndex,
    ''' which is why BuildSortedEntries keeps Index equal to list position. InfoChange neither marks
    ''' the palette modified nor raises anything. UserSortValueChange renumbers all sort values
    ''' instead of raising an event directly.
    ''' </summary>
    Private Sub aPaletteEntryChange(ByVal sender As Object, ByVal e As PaletteEntryEventArgs)
        '
        ' Purpose:  Fired when any part of a PaletteEntry changes
        '
        ' Inputs:   sender - palette entry
        '           e - PaletteEntryEventArgs object indicating what part of the entry changed
        '
        ' Outputs:  N/A
        '
        Select Case e.TheEvent
            Case PaletteEntryEventArgs.PaletteEntryEventType.DisplayInfoChange
                Me.lModified = True
                Dim p As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteEntryDisplayChange)
                p.EntryIndex = CType(sender, PaletteEntry).Index
                Me.RaiseMyEvent(p)
            Case PaletteEntryEventArgs.PaletteEntryEventType.SymbolChange
                Me.lModified = True
                Dim p As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteEntrySymbolChange)
                p.EntryIndex = CType(sender, PaletteEntry).Index
                Me.RaiseMyEvent(p)
            Case PaletteEntryEventArgs.PaletteEntryEventType.MajorChange
                Me.lModified = True
                Dim p As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.paletteEntryChange)
                p.EntryIndex = CType(sender, PaletteEntry).Index
                Me.RaiseMyEvent(p)
            Case PaletteEntryEventArgs.PaletteEntryEventType.InfoChange

            Case PaletteEntryEventArgs.PaletteEntryEventType.UserSortValueChange
                Me.lModified = True
                Me.UpdateAfterUserSortChange(CType(sender, PaletteEntry).Index, e.OldSortValue)
        End Select
    End Sub

    ''' <summary>
    ''' Codes below 9 map to themselves. 31–34 map to 2, 41–44 to 3, 51–54 to 5 and 60–61 to 4, and
    ''' any other code of 9 or more maps to 1. For example, 42 gives 3 and 99 gives 1.
    ''' </summary>
    Private Function theParentStichType(ByVal inType As Integer) As Integer
        If inType < 9 Then
            theParentStichType = inType
        Else
            Select Case inType
                Case 31, 32, 33, 34 : theParentStichType = 2
                Case 41, 42, 43, 44 : theParentStichType = 3
                Case 51, 52, 53, 54 : theParentStichType = 5
                Case 60, 61 : theParentStichType = 4
                Case Else : theParentStichType = 1
            End Select
        End If
    End Function
    Private lHoldEvents As Boolean
    Private lHeldEventCount As Integer
    ''' <summary>
    ''' Resets the held count, so pausing again forgets events held under an earlier pause; pauses
    ''' do not nest.
    ''' </summary>
    Public Sub PauseEvents()
        Me.lHoldEvents = True
        Me.lHeldEventCount = 0
    End Sub
    ''' <summary>
    ''' With FlushHeldEvents True the held events are discarded silently. Otherwise one MajorChange
    ''' stands in for all of them, and nothing is raised when none were held.
    ''' </summary>
    Public Sub ResumeEvents(Optional ByVal FlushHeldEvents As Boolean = False)
        Me.lHoldEvents = False
        If Me.lHeldEventCount > 0 AndAlso FlushHeldEvents = False Then
            Dim e As New PaletteEventArgs(PaletteEventArgs.PaletteEventType.MajorChange)
            Me.RaiseMyEvent(e)
        End If
        Me.lHeldEventCount = 0
    End Sub

End Class
