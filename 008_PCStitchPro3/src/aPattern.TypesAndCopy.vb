' Copies the stitches, French knots, beads and lines of one pattern into another pattern, either
' onto the target's background grid or into the grids of pattern objects, and declares the enums
' and a fixed-layout record that the pattern class uses. Every public CopyTo overload fills in a
' start rectangle and a target spot and then hands off to the six-argument CopyTo. That method
' remaps palette indexes, offsets each element and writes it with SetStitch or SetLine.
' CopyObjectTo and the object loops call that same method once per grid. Each copy pauses the
' target's events while it writes, then raises a palette-count event if entries were added and an
' area-change event for the area it touched.
Imports System.Drawing

Partial Public Class aPattern
    Implements IDisposable

#Region "Private Variables"
#Region "Strucures"
    ''' <summary>
    ''' Explicit offsets fix the layout at 12 bytes: two 16-bit coordinates at offsets 0 and 2,
    ''' followed by four palette-index and stitch-type byte pairs at offsets 4 through 11.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Explicit)> _
    Private Structure DupStitch_7
        <Runtime.InteropServices.FieldOffset(0)> _
        Public x As Short
        <Runtime.InteropServices.FieldOffset(2)> _
        Public y As Short
        <Runtime.InteropServices.FieldOffset(4)> _
        Public PalIdx1 As Byte
        <Runtime.InteropServices.FieldOffset(5)> _
        Public Stype1 As Byte
        <Runtime.InteropServices.FieldOffset(6)> _
        Public PalIdx2 As Byte
        <Runtime.InteropServices.FieldOffset(7)> _
        Public Stype2 As Byte
        <Runtime.InteropServices.FieldOffset(8)> _
        Public PalIdx3 As Byte
        <Runtime.InteropServices.FieldOffset(9)> _
        Public Stype3 As Byte
        <Runtime.InteropServices.FieldOffset(10)> _
        Public PalIdx4 As Byte
        <Runtime.InteropServices.FieldOffset(11)> _
        Public Stype4 As Byte
    End Structure
#End Region
#Region "Enums"
    Public Enum UnitsOfMeasure
        Inches = 1
        Centimeters = 2
    End Enum
    Public Enum LocationUnits
        GridSquare = 1
        Pixels = 2
    End Enum

    Public Enum StitchesRenderAs
        Unknown = 0
        SolidBlocks = 1
        Symbols = 2
        Virtual = 3
        VisibleSymbols = 4
        Stitches = 5
        ScreenSymbols = 6
        ScreenBlocksAndSymbols = 7
        None = 8
    End Enum
    Public Enum LinesRenderAs
        Unknown = 0
        SymbolColorWithStyle = 1
        SymbolColor = 2
        FlossColorWithStyle = 3
        FlossColor = 4
        None = 5
    End Enum
    ''' <summary>
    ''' The values are not contiguous (gaps after 3 and after 11), so the members cannot be treated
    ''' as one 0..n range.
    ''' </summary>
    Public Enum PatternMode
        NONE = 0
        Stitches = 1
        Selector = 2
        Lines = 3
        Paint = 10
        ColorPicker = 11
        Text = 14
        DropANote = 15
        AutoBackStitch = 16
        ZoomToArea = 17
    End Enum
    Public Enum PatternType
        Pattern = 0
        CustomStitch = 1
        StitchedFont = 2
        Border = 3
        LibraryPattern = 4
    End Enum
    Public Enum StitchCounts
        Stitches = 0
        Lines = 1
        All = 2
        BSFloss = 3
        FlossUsage = 4
    End Enum
    Public Enum LoadStatus
        None = -1
        Success = 0
        QuickLoaded = 99
        BadCRC = 100
        WrongCustomer = 101
        NeedMinorUpdate = 102
        NeedMajorUpdate = 103
        FileNotFound = 104
        InvalidFileFormat = 105
        MissingPatternCDs = 106
        ReadOnlyFile = 201

    End Enum
    Public Enum HotSpotType
        None = 0
        PatObject = 1
        CustomStitch = 2
        Note = 3
        Text = 4
        Line = 5
    End Enum

    Private Enum DesignerIDs
        CalvaBex = 1
        DMC = 2
        EllaRel = 99
    End Enum
#End Region
#End Region

    Public Delegate Sub PatternEventHandler(ByVal sender As Object, ByVal e As PatternEventArgs)
    Public Delegate Sub ParentEventHandler(ByVal sender As Object, ByVal e As ParentEventArgs)

    Public thePatternType As aPattern.PatternType
    Public ID As String 'This is the customer Ordering Number.

    Private Enum PaintDirection As Short
        up = 0
        left = 1
        right = 2
        down = 3
        start = 4
    End Enum

#Region "Object Copy Functions"
    ''' <summary>
    ''' Recreates a pattern object in targetPat so that the object's Position lands on targetSpot.
    ''' Each source grid is shifted by the same delta, added as a new grid with the same size and
    ''' cloth counts, and filled from that source grid. Example: an object at (10,5) with targetSpot
    ''' (30,5) gives a delta of (20,0), so a grid at (12,7) is placed at (32,7).
    ''' </summary>
    Public Sub CopyObjectTo(ByVal targetPat As aPattern, ByVal targetSpot As Point, ByVal theObject As aPatternObject)
        Dim targetstart As New Rectangle()
        Dim PaletteStartCount As Integer
        Dim targetGrid As aPatternGrid
        Dim gridPos As Rectangle
        Dim allGridsRec As New Rectangle(Point.Empty, New Size(0, 0))
        Dim targetObjectPin As aPatternObject
        Dim tartgetObj As aPatternGrid

        ' The count is captured before anything is merged, so that palette growth can be detected
        ' after the loop.
        PaletteStartCount = targetPat.myPalette.EntryCount
        Dim deltax = targetSpot.X - theObject.Position.X
        Dim deltay = targetSpot.Y - theObject.Position.Y
        targetObjectPin = targetPat.CreateNewObject(theObject.theType)

        theObject.CopyPropertiesTo(targetObjectPin)

        ' The per-grid CopyTo pauses and resumes events and raises its own events for each grid;
        ' the two summary events below follow once the whole loop is done.
        targetPat.PauseEvents()
        For i = 0 To theObject.theGrids.Count - 1
            tartgetObj = theObject.theGrids(i)


            gridPos.X = tartgetObj.Position.X + deltax
            gridPos.Y = tartgetObj.Position.Y + deltay
            gridPos.Width = tartgetObj.Position.Width
            gridPos.Height = tartgetObj.Position.Height


            ' The first grid seeds the union. Rectangle.Union does not ignore empty rectangles, so
            ' a union with the initial zero rectangle at the origin would stretch the result out
            ' to (0,0).
            If i = 0 Then
                allGridsRec.X = gridPos.X
                allGridsRec.Y = gridPos.Y
                allGridsRec.Width = gridPos.Width
                allGridsRec.Height = gridPos.Height
            Else
                allGridsRec = Rectangle.Union(allGridsRec, gridPos)
            End If

            ' The source grid is read from (0,0) across its full size. The worker adds gridPos
            ' minus this origin to every point, so the grid's content lands at gridPos.
            targetstart.X = 0
            targetstart.Y = 0
            targetstart.Height = tartgetObj.Position.Height
            targetstart.Width = tartgetObj.Position.Width

            targetGrid = targetObjectPin.AddGrid(gridPos.X, gridPos.Y, gridPos.Width, gridPos.Height, tartgetObj.ClothCountX, tartgetObj.ClothCountY)
            CopyTo(targetGrid, targetPat, New Point(gridPos.X, gridPos.Y), targetstart, -1, tartgetObj)

        Next i
        targetPat.ResumeEvents()

        If PaletteStartCount <> targetPat.myPalette.EntryCount Then
            Dim theDmcAdd As New PatternEventArgs(PatternEventArgs.PatternEventType.PaletteEntryCountChange)
            targetPat.RaiseAPatternEvent(theDmcAdd)
        End If
        ' Rectangle.IsEmpty is true only when X, Y, Width and Height are all zero, which is the
        ' case when the object has no grids. No area event is raised then.
        If Not allGridsRec.IsEmpty Then
            Dim theAreaChange As New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
            theAreaChange.PatternArea.X = allGridsRec.X
            theAreaChange.PatternArea.Y = allGridsRec.Y
            theAreaChange.PatternArea.Width = allGridsRec.Width
            theAreaChange.PatternArea.Height = allGridsRec.Height
            targetPat.RaiseAPatternEvent(theAreaChange)
        End If
    End Sub
    ''' <summary>
    ''' Flattens this whole pattern into one target grid: first the background, then every grid of
    ''' every object, all using the same palette override. targetSpot stays at (0,0), so each object
    ''' grid lands at its offset from its own object. Example: an object at (10,10) with a grid at
    ''' (12,14) is written at (2,4).
    ''' </summary>
    Public Sub CopyTo(ByVal TargetPat As aPattern, ByVal TargetGrid As aPatternGrid, ByVal PalIndexOverRide As Integer)
        Dim targetSpot As New Point(0, 0)
        Dim targetstart As Rectangle
        Dim i As Integer
        Dim objectPos As Rectangle
        Dim theGrid As aPatternGrid
        Dim theObj As aPatternObject

        targetstart.X = 0
        targetstart.Y = 0
        ' These use the lWidth and lHeight fields, whereas CopyToAsObject uses the Width and
        ' Height properties.
        targetstart.Width = lWidth
        targetstart.Height = lHeight

        CopyTo(TargetGrid, TargetPat, targetSpot, targetstart, PalIndexOverRide, Nothing)

        For i = 0 To theObjects.Count - 1
            theObj = theObjects(i)

            Dim xdelta As Integer = targetSpot.X - theObj.Position.X
            Dim ydelta As Integer = targetSpot.Y - theObj.Position.Y
            Dim j As Integer

            For j = 0 To theObj.theGrids.Count - 1
                theGrid = theObj.theGrids(j)

                objectPos.X = theGrid.Position.X + xdelta
                objectPos.Y = theGrid.Position.Y + ydelta
                objectPos.Width = theGrid.Position.Width
                objectPos.Height = theGrid.Position.Height

                targetstart.X = 0
                targetstart.Y = 0
                targetstart.Height = theGrid.Position.Height
                targetstart.Width = theGrid.Position.Width
                CopyTo(TargetGrid, TargetPat, New Point(objectPos.X, objectPos.Y), targetstart, PalIndexOverRide, theGrid)
            Next

        Next
    End Sub

    ''' <summary>
    ''' Copies the whole background to the target's origin, together with every object that fits
    ''' inside that area, through the three-argument overload.
    ''' </summary>
    Public Sub CopyTo(ByVal TargetPat As aPattern)
        Dim targetSpot As New Point(0, 0)
        Dim targetstart As Rectangle

        targetstart.X = 0
        targetstart.Y = 0
        targetstart.Width = lWidth
        targetstart.Height = lHeight
        CopyTo(TargetPat, targetSpot, targetstart)
    End Sub

    ''' <summary>
    ''' Wraps this pattern's background into a new object in TargetPat. The object's ID and Title
    ''' are blank, and it has one grid at TargetSpot sized Width by Height with this pattern's cloth
    ''' counts. Passing Nothing as the source object means only the background grid is read; this
    ''' pattern's own objects are not copied.
    ''' </summary>
    Public Sub CopyToAsObject(ByVal TargetPat As aPattern, ByVal TargetSpot As Point)
        Dim targetstart As Rectangle
        Dim targetGrid As aPatternGrid

        targetstart.X = 0
        targetstart.Y = 0
        targetstart.Width = Width
        targetstart.Height = Height

        Dim targetObjectPin As aPatternObject = TargetPat.CreateNewObject(aPatternObject.aPatObjectType.PatObject)
        targetObjectPin.ID = ""
        targetObjectPin.Title = ""
        targetGrid = targetObjectPin.AddGrid(TargetSpot.X, TargetSpot.Y, Width, Height, ClothCountX, ClothCountY)

        CopyTo(targetGrid, TargetPat, New Point(TargetSpot.X, TargetSpot.Y), targetstart, -1, Nothing)

    End Sub

    ''' <summary>
    ''' Same as CopyTo(TargetPat), except that the copy is placed at TargetSpot instead of the
    ''' origin.
    ''' </summary>
    Public Sub CopyTo(ByVal TargetPat As aPattern, ByVal TargetSpot As Point)
        Dim targetstart As Rectangle

        targetstart.X = 0
        targetstart.Y = 0
        targetstart.Width = lWidth
        targetstart.Height = lHeight
        CopyTo(TargetPat, TargetSpot, targetstart)

    End Sub

    ''' <summary>
    ''' Copies CopyArea of the background onto the target's background grid at TargetSpot. It then
    ''' copies each object whose Position lies wholly inside CopyArea; objects that only overlap the
    ''' area are skipped.
    ''' </summary>
    Public Sub CopyTo(ByVal TargetPat As aPattern, ByVal TargetSpot As Point, ByVal CopyArea As Rectangle)
        Dim i As Integer
        Dim myGridBead As aPatternObject
        Dim theTargetSpot As New Point()

        CopyTo(TargetPat.theBackgroundGrid, TargetPat, TargetSpot, CopyArea, -1, Nothing)

        For i = 0 To theObjects.Count - 1

            myGridBead = theObjects(i)

            If CopyArea.Contains(myGridBead.Position) Then
                ' Keeps the object's offset within the area. Example: area at (5,5), TargetSpot
                ' (0,0) and an object at (8,9) give a spot of (3,4).
                theTargetSpot.X = TargetSpot.X + myGridBead.Position.X - CopyArea.X
                theTargetSpot.Y = TargetSpot.Y + myGridBead.Position.Y - CopyArea.Y
                CopyObjectTo(TargetPat, theTargetSpot, myGridBead)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies only the background; this pattern's objects are not included, even with a palette
    ''' override.
    ''' </summary>
    Public Sub CopyTo(ByVal TargetPat As aPattern, ByVal PalIndexOverRide As Integer)
        Dim targetSpot As New Point(0, 0)
        Dim targetstart As Rectangle

        targetstart.X = 0
        targetstart.Y = 0
        targetstart.Width = lWidth
        targetstart.Height = lHeight

        CopyTo(TargetPat.theBackgroundGrid, TargetPat, targetSpot, targetstart, PalIndexOverRide, Nothing)

    End Sub
    ''' <summary>
    ''' Copies the background into the given grid at TargetSpot. No override is applied, so palette
    ''' entries are merged.
    ''' </summary>
    Public Sub CopyTo(ByVal TargetGrid As aPatternGrid, ByVal TargetPat As aPattern, ByVal TargetSpot As Point)
        Dim targetstart As Rectangle

        targetstart.X = 0
        targetstart.Y = 0
        targetstart.Width = lWidth
        targetstart.Height = lHeight
        CopyTo(TargetGrid, TargetPat, TargetSpot, targetstart, -1, Nothing)

    End Sub

    ''' <summary>
    ''' Worker for every overload. It reads CopyArea from this pattern's background, or from
    ''' CopyFromThisObject when that is given, and writes into theGrid of TargetPat, shifting each
    ''' element by TargetSpot minus CopyArea's top-left corner. A PalIndexOverRide of 0 or more
    ''' forces that index on every element and skips palette merging; a negative value remaps each
    ''' source index to a matching entry in the target palette.
    ''' </summary>
    Public Sub CopyTo(ByVal theGrid As aPatternGrid, ByVal TargetPat As aPattern, ByVal TargetSpot As Point, ByVal CopyArea As Rectangle, ByVal PalIndexOverRide As Integer, Optional ByVal CopyFromThisObject As aPatternGrid = Nothing)
        Dim theStitches As New ArrayList()
        Dim allStitchesRec As New Rectangle(Point.Empty, New Size(0, 0)) 'Returns the min rectangle that contains all objects
        Dim copyingIntoPalettes As Boolean = False
        Dim theBead As aBead
        Dim theNewBead As aBead
        Dim theKnot As aFrenchKnot
        Dim theNewKnot As aFrenchKnot
        Dim i As Integer
        Dim theNewStitch As aStitch
        Dim thePaletteIndex As Integer
        Dim theNewPaletteIndex As Integer
        Dim k As Integer
        Dim HadToAdd As Boolean = False
        Dim PaletteStartCount As Integer
        Dim theNewPalIndexes As New ArrayList()
        Dim theLines As aLine
        Dim theNewLine As aLine
        Dim theSourcegrid As aPatternGrid
        Dim Spalentry As PaletteEntry
        Dim theOldstitch As aStitch
        Dim deltaX As Integer
        Dim deltaY As Integer

        ' The licensing state is carried into the target only when this pattern is licensed.
        If Security.IsLicensed = True Then
            Security.CopyTo(TargetPat.Security)
        End If

        If PalIndexOverRide >= 0 Then
            copyingIntoPalettes = True
        End If

        TargetPat.PauseEvents()
        PaletteStartCount = TargetPat.myPalette.EntryCount
        ' Builds a map from each source palette index to a target index with MergeEntry(entry,
        ' False). A negative result is resolved lazily further down with MergeEntry(entry, True),
        ' the first time an element uses that entry.
        If copyingIntoPalettes = False Then
            For i = 0 To myPalette.EntryCount - 1
                Spalentry = myPalette.Entry(i)
                thePaletteIndex = TargetPat.myPalette.MergeEntry(Spalentry, False)
                theNewPalIndexes.Add(thePaletteIndex)
                If thePaletteIndex <> i Then
                    HadToAdd = True
                End If
            Next
        End If
        If CopyFromThisObject Is Nothing Then
            theSourcegrid = theBackgroundGrid
        Else
            theSourcegrid = CopyFromThisObject
            ' The target grid takes on the source object grid's TextCharacter. A background copy
            ' leaves this value unchanged.
            theGrid.TextCharacter = CopyFromThisObject.TextCharacter
        End If

        ' Example: CopyArea (5,5,10,10) with TargetSpot (20,0) gives a delta of (15,-5), so a
        ' stitch at (7,6) is written at (22,1).
        deltaX = TargetSpot.X - CopyArea.Left
        deltaY = TargetSpot.Y - CopyArea.Top

        ' The area starts out as CopyArea moved to its destination. Knots, beads and lines below
        ' can enlarge it, because their covered cells may extend past the area.
        allStitchesRec.Height = CopyArea.Height
        allStitchesRec.Width = CopyArea.Width
        allStitchesRec.X = CopyArea.X + deltaX
        allStitchesRec.Y = CopyArea.Y + deltaY


        ' Right and Bottom are exclusive, so the loop visits Width times Height cells, and a
        ' zero-sized area copies no stitches. A cell without stitches returns Nothing, which is
        ' skipped.
        For i = CopyArea.Left To CopyArea.Right - 1
            For k = CopyArea.Top To CopyArea.Bottom - 1
                theStitches = theSourcegrid.GetUnAdjustedStitches(New aGridPoint(i, k))
                If theStitches IsNot Nothing Then
                    Dim j As Integer
                    For j = 0 To theStitches.Count - 1
                        theNewStitch = New aStitch
                        theOldstitch = theStitches(j)
                        theOldstitch.CopyTo(theNewStitch)
                        If copyingIntoPalettes = True Then
                            theNewStitch.PaletteIndex = PalIndexOverRide
                        Else
                            ' Source stitch indexes must lie within this palette's entry count,
                            ' because the map has exactly one slot per source entry.
                            theNewPaletteIndex = theNewPalIndexes(theOldstitch.PaletteIndex)
                            If theNewPaletteIndex < 0 Then
                                Spalentry = myPalette.Entry(theOldstitch.PaletteIndex)

                                thePaletteIndex = TargetPat.myPalette.MergeEntry(Spalentry, True)
                                ' The index resolved here is cached in the map, so later elements
                                ' using the same source entry do not merge it a second time.
                                theNewPalIndexes(theOldstitch.PaletteIndex) = thePaletteIndex
                                theNewPaletteIndex = thePaletteIndex
                            End If
                            theNewStitch.PaletteIndex = theNewPaletteIndex
                        End If
                        theNewStitch.thePoint.X = theNewStitch.thePoint.X + deltaX
                        theNewStitch.thePoint.Y = theNewStitch.thePoint.Y + deltaY
                        TargetPat.SetStitch(theGrid, theNewStitch)
                    Next j
                End If
            Next k
        Next i

        ' Knots, beads and lines are scanned from last to first. Deleted items are skipped, and
        ' IsWithin is tested against CopyArea in source coordinates, before the offset is applied.
        For i = theSourcegrid.theFrenchKnots.Count - 1 To 0 Step -1
            theKnot = theSourcegrid.theFrenchKnots(i)
            If theKnot.IsDeleted = False AndAlso theKnot.IsWithin(CopyArea) Then
                theNewKnot = New aFrenchKnot
                theKnot.CopyTo(theNewKnot)
                If copyingIntoPalettes = True Then
                    theNewKnot.thepaletteindex = PalIndexOverRide
                Else
                    theNewPaletteIndex = theNewPalIndexes(theKnot.thepaletteindex)
                    If theNewPaletteIndex < 0 Then
                        Spalentry = myPalette.Entry(theKnot.thepaletteindex)

                        thePaletteIndex = TargetPat.myPalette.MergeEntry(Spalentry, True)
                        theNewPalIndexes(theKnot.thepaletteindex) = thePaletteIndex
                        theNewPaletteIndex = thePaletteIndex
                    End If
                    theNewKnot.thepaletteindex = theNewPaletteIndex
                End If
                theNewKnot.thePoint.X = theNewKnot.thePoint.X + deltaX
                theNewKnot.thePoint.Y = theNewKnot.thePoint.Y + deltaY
                TargetPat.SetStitch(theGrid, theNewKnot)
                ' The area is enlarged using the new, offset position, so the event covers every
                ' cell the knot sits over.
                UpdateRectangleToContainPoints(allStitchesRec, theNewKnot.GetStitchesBeneath())
            End If
        Next
        For i = theSourcegrid.theBeads.Count - 1 To 0 Step -1
            theBead = theSourcegrid.theBeads(i)
            If theBead.IsDeleted = False AndAlso theBead.IsWithin(CopyArea) Then
                theNewBead = New aBead
                theBead.CopyTo(theNewBead)
                If copyingIntoPalettes = True Then
                    theNewBead.thepaletteindex = PalIndexOverRide
                Else
                    theNewPaletteIndex = theNewPalIndexes(theBead.thepaletteindex)
                    If theNewPaletteIndex < 0 Then
                        Spalentry = myPalette.Entry(theBead.thepaletteindex)
                        thePaletteIndex = TargetPat.myPalette.MergeEntry(Spalentry, True)
                        theNewPalIndexes(theBead.thepaletteindex) = thePaletteIndex
                        theNewPaletteIndex = thePaletteIndex
                    End If
                    theNewBead.thepaletteindex = theNewPaletteIndex
                End If
                theNewBead.thePoint.X = theNewBead.thePoint.X + deltaX
                theNewBead.thePoint.Y = theNewBead.thePoint.Y + deltaY
                TargetPat.SetStitch(theGrid, theNewBead)

                ' As with knots, the area grows to cover the cells beneath the new bead.
                UpdateRectangleToContainPoints(allStitchesRec, theNewBead.GetStitchesBeneath())
            End If
        Next

        For i = theSourcegrid.theLines.Count - 1 To 0 Step -1
            theLines = theSourcegrid.theLines(i)
            If theLines.IsDeleted = False AndAlso theLines.IsWithin(CopyArea) Then
                theNewLine = New aLine
                theLines.CopyTo(theNewLine)
                If copyingIntoPalettes = True Then
                    theNewLine.thepaletteindex = PalIndexOverRide
                Else
                    theNewPaletteIndex = theNewPalIndexes(theLines.thepaletteindex)
                    If theNewPaletteIndex < 0 Then
                        Spalentry = myPalette.Entry(theLines.thepaletteindex)
                        thePaletteIndex = TargetPat.myPalette.MergeEntry(Spalentry, True)
                        theNewPalIndexes(theLines.thepaletteindex) = thePaletteIndex
                        theNewPaletteIndex = thePaletteIndex
                    End If
                    theNewLine.thepaletteindex = theNewPaletteIndex
                End If
                theNewLine.Point1.X = theNewLine.Point1.X + deltaX
                theNewLine.Point1.Y = theNewLine.Point1.Y + deltaY
                theNewLine.Point2.X = theNewLine.Point2.X + deltaX
                theNewLine.Point2.Y = theNewLine.Point2.Y + deltaY
                ' Lines are written with SetLine rather than SetStitch, and both endpoints are
                ' shifted by the same delta.
                TargetPat.SetLine(theGrid, theNewLine)
                ' The cells a line crosses are computed with the source grid's cloth counts.
                UpdateRectangleToContainPoints(allStitchesRec, theNewLine.GetLineStitches(theSourcegrid.ClothCountX, theSourcegrid.ClothCountY))
            End If
        Next
        ' Events resume before the summary events are raised, so listeners get one notification
        ' per change type for this call.
        TargetPat.ResumeEvents()
        If PaletteStartCount <> TargetPat.myPalette.EntryCount Then
            Dim theDmcAdd As New PatternEventArgs(PatternEventArgs.PatternEventType.PaletteEntryCountChange)
            TargetPat.RaiseAPatternEvent(theDmcAdd)
        End If
        ' No area event is raised when the copied area has no width or no height.
        If (allStitchesRec.Width > 0 And allStitchesRec.Height > 0) Then
            Dim theAreaChange As New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
            theAreaChange.PatternArea.X = allStitchesRec.X
            theAreaChange.PatternArea.Y = allStitchesRec.Y
            theAreaChange.PatternArea.Width = allStitchesRec.Width
            theAreaChange.PatternArea.Height = allStitchesRec.Height
            TargetPat.RaiseAPatternEvent(theAreaChange)
        End If
    End Sub
    ''' <summary>
    ''' Enlarges theRec so that each grid point falls inside it as a whole cell, with Right and
    ''' Bottom exclusive. Example: starting from (5,5,3,3), whose Right is 8, a point with X=2 moves
    ''' X to 2 and widens the rectangle to 6, so Right stays 8. Starting again from (5,5,3,3), a
    ''' point with X=10 adds 10-7=3 to the width, making Right 11.
    ''' </summary>
    Private Sub UpdateRectangleToContainPoints(ByRef theRec As Rectangle, ByVal theList As ArrayList)
        Dim i As Integer
        For i = 0 To theList.Count - 1
            Dim thePoint As aGridPoint
            thePoint = theList(i)
            Dim delta As Integer
            If thePoint.X < theRec.X Then
                delta = theRec.Right
                theRec.X = thePoint.X
                theRec.Width = theRec.Width + (delta - theRec.Right)
            End If
            If thePoint.X > theRec.Right - 1 Then
                delta = thePoint.X - (theRec.Right - 1)
                theRec.Width = theRec.Width + delta
            End If
            If thePoint.Y < theRec.Y Then
                delta = theRec.Bottom
                theRec.Y = thePoint.Y
                theRec.Height = theRec.Height + (delta - theRec.Bottom)
            End If
            If thePoint.Y > theRec.Bottom - 1 Then
                delta = thePoint.Y - (theRec.Bottom - 1)
                theRec.Height = theRec.Height + delta
            End If
        Next
    End Sub
#End Region


    ''' <summary>
    ''' Builds a new pattern with this pattern's size, cloth counts, settings and type, and keeps
    ''' its events paused until the full copy is done. The palette is replaced by a clone of this
    ''' one before CopyTo, so the copy merges into a duplicate of this palette rather than the one
    ''' the new pattern started with.
    ''' </summary>
    Public Function Clone() As aPattern


        Dim ThePat As New aPattern()
        ThePat.PauseEvents()
        ThePat.Initialize(Width, Height, ClothCountX, ClothCountY)
        ThePat.CopyPatternSettingsFrom(Me)
        ThePat.thePatternType = thePatternType
        ThePat.myPalette = Nothing
        ThePat.myPalette = myPalette.Clone()
        CopyTo(ThePat)
        ThePat.ResumeEvents()
        Return ThePat
    End Function


End Class
