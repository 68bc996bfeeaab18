' Holds a pattern's contents beyond its base: notes, instruction notes, floating pattern objects
' layered over a background grid, an optional border object, and grid line display settings. The
' GetAll queries flatten the background grid plus each object's grids into one list, with the
' border object visited last when HasBorder is set, and shift object items by each grid's Position
' into pattern coordinates. Several mutating methods set lModified, and changes are reported
' through RaiseMyEvent with a PatternEventArgs whose type tells listeners what to redraw or
' update. Notes carry an Index equal to their list position and are hooked to change handlers when
' added and unhooked when removed.
Partial Public Class aPattern
    Implements IDisposable

    ''' <summary>
    ''' Kept so each note's Index equals its position; CreateNewNote assigns the next index and
    ''' RemoveNote renumbers the survivors.
    ''' </summary>
    Public theNotes As ArrayList
    ''' <summary>
    ''' When set, the flattening loops treat theBorderObject as one extra object placed after every
    ''' entry in theObjects.
    ''' </summary>
    Public HasBorder As Boolean
    Public theBorderObject As aPatternObject
    ''' <summary>
    ''' Changed only through ConfigureZoom, which stores a new value only when it differs from the
    ''' current one.
    ''' </summary>
    Private lZoom As Integer
    Private lNormalGridLineWidth As Integer
    Private lNormalGridLineColor As Color
    Private lBoldGridLineWidth As Integer
    Private lBoldGridLineColor As Color
    ''' <summary>
    ''' Bold line spacing along each axis; TurnOffBoldGridlines sets both to zero.
    ''' </summary>
    Private lXBoldLinesAt As Integer
    Private lYBoldLinesAt As Integer
    ''' <summary>
    ''' Set to True by CreateNewNote, AddInstructionNote and SetupGridLines.
    ''' </summary>
    Private lModified As Boolean

    Private Sub NotifyParentOf(ByVal e As ParentEventArgs)
        RaiseEvent NotifyParent(Me, e)
    End Sub

    ''' <summary>
    ''' Each plain note, and the inner note of each instruction note, is told about the close before
    ''' the Closing event goes out, so notes see it ahead of pattern listeners.
    ''' </summary>
    Public Sub Closing()
        For i As Integer = 0 To theNotes.Count - 1
            Dim n As aNote = theNotes(i)
            n.ParentPatternClosing()
        Next
        For i As Integer = 0 To theInstructionNotes.Count - 1
            Dim inote As aInstructionNote = theInstructionNotes(i)
            inote.theNote.ParentPatternClosing()
        Next
        Dim p As New PatternEventArgs(PatternEventArgs.PatternEventType.Closing)
        RaiseMyEvent("Closing", p)
    End Sub

    ''' <summary>
    ''' Builds one location from every layer: background stitches first, then each object's grids in
    ''' list order, then the border. The point is passed to each grid unchanged, with no offset by
    ''' the grid's Position, and every stitch found goes through SetStitch on the same location.
    ''' </summary>
    Public Function GetAllStitchesAt(ByVal thePoint As aGridPoint) As aLocation
        Dim theLocation As New aLocation(thePoint.X, thePoint.Y)
        Dim theStitches As ArrayList = theBackgroundGrid.GetStitches(thePoint)
        Dim theStitch As aStitch
        If Not theStitches Is Nothing Then
            For i As Integer = 0 To theStitches.Count - 1
                theStitch = theStitches(i)
                theLocation.SetStitch(theStitch)
            Next
        End If

        Dim stopat As Integer
        ' stopat adds one iteration for the border. With 3 objects and a border, o runs 0 to 3 and
        ' o = 3 selects theBorderObject; without a border it runs 0 to 2, and with no objects and
        ' no border the loop does not run.
        If HasBorder Then
            stopat = theObjects.Count
        Else
            stopat = theObjects.Count - 1
        End If
        For o As Integer = 0 To stopat
            Dim theObject As aPatternObject
            If o = theObjects.Count And HasBorder Then
                theObject = theBorderObject
            Else
                theObject = theObjects(o)
            End If
            For g As Integer = 0 To theObject.theGrids.Count - 1
                Dim theGrid As aPatternGrid
                theGrid = theObject.theGrids(g)
                If theGrid.Contains(thePoint) Then
                    theStitches = theGrid.GetStitches(thePoint)
                    If Not theStitches Is Nothing Then
                        For i As Integer = 0 To theStitches.Count - 1
                            theStitch = theStitches(i)
                            theLocation.SetStitch(theStitch)
                        Next
                    End If

                End If
            Next
        Next

        Return theLocation

    End Function

    ''' <summary>
    ''' Background lines go into the result as the stored instances, while object lines are added as
    ''' new copies, so shifting them leaves the stored lines in grid-local coordinates. Deleted
    ''' lines are left out at both levels.
    ''' </summary>
    Public Function GetAllLines() As ArrayList
        Dim theLines As New ArrayList
        For i As Integer = 0 To theBackgroundGrid.theLines.Count - 1
            Dim oneLine As aLine = theBackgroundGrid.theLines(i)
            If oneLine.IsDeleted = False Then theLines.Add(oneLine)
        Next
        Dim stopat As Integer
        If HasBorder Then
            stopat = theObjects.Count
        Else
            stopat = theObjects.Count - 1
        End If
        For o As Integer = 0 To stopat
            Dim theObject As aPatternObject
            If o = theObjects.Count And HasBorder Then
                theObject = theBorderObject
            Else
                theObject = theObjects(o)
            End If
            For g As Integer = 0 To theObject.theGrids.Count - 1
                Dim theGrid As aPatternGrid
                Dim theline As aLine
                theGrid = theObject.theGrids(g)
                For i As Integer = 0 To theGrid.theLines.Count - 1
                    Dim oneLine As aLine = theGrid.theLines(i)
                    If oneLine.IsDeleted = False Then
                        theline = New aLine
                        oneLine.CopyTo(theline)
                        ' Both endpoints move by the grid's offset; a grid at (10,5) turns a line
                        ' from (1,1) to (3,1) into one from (11,6) to (13,6).
                        theline.Point1.X += theGrid.Position.X
                        theline.Point2.X += theGrid.Position.X
                        theline.Point1.Y += theGrid.Position.Y
                        theline.Point2.Y += theGrid.Position.Y
                        theLines.Add(theline)
                    End If
                Next
            Next
        Next

        GetAllLines = theLines

    End Function

    ''' <summary>
    ''' Same layering as GetAllLines: background knots are added as is, and object knots are copied
    ''' and shifted by their grid's Position. Knots flagged as deleted are skipped.
    ''' </summary>
    Public Function GetAllFrenchKnots() As ArrayList
        Dim theFK As New ArrayList
        For i As Integer = 0 To theBackgroundGrid.theFrenchKnots.Count - 1
            Dim aFK As aFrenchKnot = theBackgroundGrid.theFrenchKnots(i)
            If aFK.IsDeleted = False Then theFK.Add(aFK)
        Next
        Dim stopat As Integer
        If HasBorder Then
            stopat = theObjects.Count
        Else
            stopat = theObjects.Count - 1
        End If
        For o As Integer = 0 To stopat
            Dim theObject As aPatternObject
            If o = theObjects.Count And HasBorder Then
                theObject = theBorderObject
            Else
                theObject = theObjects(o)
            End If
            For g As Integer = 0 To theObject.theGrids.Count - 1
                Dim theGrid As aPatternGrid
                Dim theFKnot As aFrenchKnot
                theGrid = theObject.theGrids(g)
                For i As Integer = 0 To theGrid.theFrenchKnots.Count - 1
                    Dim aFK As aFrenchKnot = theGrid.theFrenchKnots(i)
                    If aFK.IsDeleted = False Then
                        theFKnot = New aFrenchKnot
                        aFK.CopyTo(theFKnot)
                        theFKnot.thePoint.X += theGrid.Position.X
                        theFKnot.thePoint.Y += theGrid.Position.Y
                        theFK.Add(theFKnot)
                    End If
                Next
            Next
        Next

        GetAllFrenchKnots = theFK

    End Function


    ''' <summary>
    ''' Same layering as GetAllLines for beads: background beads are added as is, and object beads
    ''' are copied, shifted by their grid's Position and skipped when deleted.
    ''' </summary>
    Public Function GetAllBeads() As ArrayList
        Dim theBds As New ArrayList

        For i As Integer = 0 To theBackgroundGrid.theBeads.Count - 1
            Dim aBd As aBead = theBackgroundGrid.theBeads(i)
            If aBd.IsDeleted = False Then theBds.Add(aBd)
        Next

        Dim stopat As Integer
        If HasBorder Then
            stopat = theObjects.Count
        Else
            stopat = theObjects.Count - 1
        End If

        For o As Integer = 0 To stopat
            Dim theObject As aPatternObject
            If o = theObjects.Count And HasBorder Then
                theObject = theBorderObject
            Else
                theObject = theObjects(o)
            End If
            For g As Integer = 0 To theObject.theGrids.Count - 1
                Dim theGrid As aPatternGrid
                Dim theBead As aBead
                theGrid = theObject.theGrids(g)
                For i As Integer = 0 To theGrid.theBeads.Count - 1
                    Dim aBd As aBead = theGrid.theBeads(i)
                    If aBd.IsDeleted = False Then
                        theBead = New aBead
                        aBd.CopyTo(theBead)
                        theBead.thePoint.X += theGrid.Position.X
                        theBead.thePoint.Y += theGrid.Position.Y
                        theBds.Add(theBead)
                    End If
                Next
            Next
        Next

        GetAllBeads = theBds

    End Function

    ''' <summary>
    ''' Brackets the refresh between Busy and NotBusy events, so listeners receive the three events
    ''' in that order.
    ''' </summary>
    Public Sub RefreshDisplay()
        Dim evBusy As New PatternEventArgs(PatternEventArgs.PatternEventType.Busy)
        RaiseMyEvent("RefreshDisplay", evBusy)

        Dim theRefreshEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.RefreshDisplay)
        RaiseMyEvent("RefreshDisplay", theRefreshEvent)

        evBusy = New PatternEventArgs(PatternEventArgs.PatternEventType.NotBusy)
        RaiseMyEvent("RefreshDisplay", evBusy)
    End Sub


    ''' <summary>
    ''' The index is taken from the count before the add, so it equals the note's position.
    ''' Listeners get NoteAdded first and then OpenNoteForEdit for the same note.
    ''' </summary>
    Public Sub CreateNewNote(ByVal n As aNote)
        n.Index = theNotes.Count
        theNotes.Add(n)
        lModified = True
        AddHandler n.NoteChange, AddressOf aNoteChange
        Dim pe As New PatternEventArgs(PatternEventArgs.PatternEventType.NoteAdded)
        pe.ActionObject = n
        RaiseMyEvent("CreateANewNote", pe)
        Dim peEdit As New PatternEventArgs(PatternEventArgs.PatternEventType.OpenNoteForEdit)
        peEdit.ActionObject = n
        RaiseMyEvent("CreateANewNote", peEdit)
    End Sub

    ''' <summary>
    ''' The note is unhooked and removed by reference, then all remaining notes are renumbered from
    ''' zero so Index stays equal to position. A Nothing argument does nothing and raises no event,
    ''' and any exception is passed to PCStitchError rather than thrown to the caller.
    ''' </summary>
    Private Sub RemoveNote(ByVal NoteToRemove As aNote)
        Dim thenote As aNote = Nothing
        Dim theindex As Integer = 0

        Try
            If Not NoteToRemove Is Nothing Then
                RemoveHandler NoteToRemove.NoteChange, AddressOf aNoteChange
                theNotes.Remove(NoteToRemove)
                For Each thenote In theNotes
                    thenote.Index = theindex 'reindex the remaining notes
                    theindex += 1
                Next
                Dim pe As New PatternEventArgs(PatternEventArgs.PatternEventType.NoteRemoved)
                pe.ActionObject = NoteToRemove
                RaiseMyEvent("RemoveNote", pe)
            End If
        Catch ex As Exception
            PCStitchError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The list is created on first use. A note whose theID is already present is ignored: it is
    ''' not added, not hooked, and lModified is not set.
    ''' </summary>
    Public Sub AddInstructionNote(ByVal n As aInstructionNote)
        If theInstructionNotes Is Nothing Then theInstructionNotes = New ArrayList
        Dim alreadythere As Boolean = False
        For i As Integer = 0 To theInstructionNotes.Count - 1
            Dim tsn As aInstructionNote = theInstructionNotes(i)
            If tsn.theID = n.theID Then
                alreadythere = True
                ' Setting i to Count ends the For loop after the first match.
                i = theInstructionNotes.Count
            End If
        Next
        If alreadythere = False Then
            theInstructionNotes.Add(n)
            ' The handler is attached to the wrapped note, not to the instruction note itself.
            AddHandler n.theNote.NoteChange, AddressOf aInNoteChange
            lModified = True
        End If
    End Sub

    ''' <summary>
    ''' Resolves the ID to an index first; a missing ID gives -1, which the index overload turns
    ''' into Nothing.
    ''' </summary>
    Public Function GetInstructionNote(ByVal theID As String) As aInstructionNote
        GetInstructionNote = GetInstructionNote(GetInstructionNoteIndex(theID))
    End Function

    Public Function GetInstructionNoteIndex(ByVal theID As String) As Integer
        If Not theInstructionNotes Is Nothing Then
            For i As Integer = 0 To theInstructionNotes.Count - 1
                Dim tsn As aInstructionNote = theInstructionNotes(i)
                If tsn.theID = theID Then
                    GetInstructionNoteIndex = i
                    Exit Function
                End If
            Next
        End If
        GetInstructionNoteIndex = -1
    End Function

    Public Function GetInstructionNote(ByVal theIndex As Integer) As aInstructionNote
        ' Any index outside 0 to Count - 1, including -1 from a failed ID lookup, returns Nothing.
        If theIndex >= 0 And theIndex < theInstructionNotes.Count Then
            GetInstructionNote = theInstructionNotes(theIndex)
        Else
            GetInstructionNote = Nothing
        End If
    End Function

    ''' <summary>
    ''' The new object is appended, so it becomes the topmost for GetObjectIndexAt; unlike
    ''' AddObject, the pattern is not resized.
    ''' </summary>
    Public Function CreateNewObject(ByVal theType As aPatternObject.aPatObjectType) As aPatternObject
        Dim newobject As New aPatternObject(theType)
        theObjects.Add(newobject)
        CreateNewObject = newobject
    End Function


    ''' <summary>
    ''' Appends the object and grows the pattern to fit it. For example, an object at Y = 40 with
    ''' Height 20 in a pattern of Height 50 gives alen = 60, so 10 rows are added; width is handled
    ''' the same way with columns.
    ''' </summary>
    Public Sub AddObject(ByVal theObject As aPatternObject)
        Dim alen As Integer
        theObjects.Add(theObject)
        alen = theObject.Position.Y + theObject.Position.Height
        If alen > Height Then AddRows(alen - Height, -1, False)
        alen = theObject.Position.X + theObject.Position.Width
        If alen > Width Then AddColumns(alen - Width, -1, False)
    End Sub


    ''' <summary>
    ''' Reports Line when LookForLine finds a line near the point for the given per-stitch sizes,
    ''' otherwise None.
    ''' </summary>
    Public Function CheckForLineHotSpot(ByVal thepoint As Point, ByVal ppsX As Integer, ByVal ppsY As Integer) As aPattern.HotSpotType

        Dim thisGridLine As aLine = LookForLine(thepoint, ppsX, ppsY)
        If thisGridLine Is Nothing Then
            CheckForLineHotSpot = aPattern.HotSpotType.None
        Else
            CheckForLineHotSpot = aPattern.HotSpotType.Line
        End If

    End Function

    Public Function CheckForBackgroundStitches(ByVal thepoint As Point) As Boolean

        CheckForBackgroundStitches = theBackgroundGrid.CheckForStitches(thepoint)

    End Function

    ''' <summary>
    ''' Returns Nothing when no object contains the point, because the -1 index fails GetObject's
    ''' range check.
    ''' </summary>
    Public Function GetObjectAt(ByVal thePoint As aGridPoint) As aPatternObject
        GetObjectAt = GetObject(GetObjectIndexAt(thePoint))
    End Function

    Public Function GetObject(ByVal theIndex As Integer) As aPatternObject
        If theIndex >= 0 And theIndex < theObjects.Count Then
            GetObject = theObjects(theIndex)
        Else
            GetObject = Nothing
        End If
    End Function

    ''' <summary>
    ''' Searches from the last object back to the first, so among overlapping objects the most
    ''' recently added wins. Setting i to 0 makes the following Next step past the lower bound and
    ''' end the loop; -1 means no object contains the point.
    ''' </summary>
    Public Function GetObjectIndexAt(ByVal thePoint As aGridPoint) As Integer

        Dim theindex As Integer
        theindex = -1
        For i As Integer = theObjects.Count - 1 To 0 Step -1
            Dim obj As aPatternObject
            obj = theObjects(i)
            If obj.Contains(thePoint) Then
                theindex = i
                i = 0
            End If
        Next
        GetObjectIndexAt = theindex

    End Function

    ''' <summary>
    ''' The object's bounds are captured before removal and then widened by one cell on each side
    ''' that stays inside the pattern, and that area is raised as an AreaChange. For example, an
    ''' object at (0,3) of size 4 by 2 in a 10 by 10 pattern gives an area at (0,2) of size 5 by 4.
    ''' An object with zero width or height raises no event.
    ''' </summary>
    Public Sub RemoveObject(ByVal theIndex As Integer)

        Dim aObject As aPatternObject = theObjects(theIndex)
        Dim theRectangle As Rectangle

        Dim pe As PatternEventArgs

        With aObject
            theRectangle.X = .Position.X
            theRectangle.Y = .Position.Y
            theRectangle.Width = .Position.Width
            theRectangle.Height = .Position.Height
        End With
        theObjects.RemoveAt(theIndex)

        If theRectangle.Width > 0 And theRectangle.Height > 0 Then
            If theRectangle.X > 0 Then
                theRectangle.X -= 1
                theRectangle.Width += 1
            End If
            If theRectangle.Y > 0 Then
                theRectangle.Y -= 1
                theRectangle.Height += 1
            End If
            If theRectangle.Right < lWidth Then
                theRectangle.Width += 1
            End If
            If theRectangle.Bottom < lHeight Then
                theRectangle.Height += 1
            End If
            pe = New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
            pe.PatternArea.X = theRectangle.X
            pe.PatternArea.Y = theRectangle.Y
            pe.PatternArea.Height = theRectangle.Height
            pe.PatternArea.Width = theRectangle.Width
            RaiseMyEvent("RemoveObject", pe)
        End If

    End Sub

    ''' <summary>
    ''' Only the object at theIndex stays selected. An index that matches no object clears every
    ''' selection and raises no ObjectSelected event.
    ''' </summary>
    Public Sub SelectObject(ByVal theIndex As Integer)

        Dim theObject As aPatternObject
        Dim selecton As Boolean = False
        For i As Integer = theObjects.Count - 1 To 0 Step -1
            theObject = theObjects(i)
            If i = theIndex Then
                theObject.Selected = True
                selecton = True
            Else
                theObject.Selected = False
            End If
        Next
        If selecton Then
            Dim pe As New PatternEventArgs(PatternEventArgs.PatternEventType.ObjectSelected)
            pe.ObjectIndex = theIndex
            RaiseMyEvent("SelectObject", pe)
        End If

    End Sub

    Public Sub MergeAllObjectsToBackground()

        ' Merging from the last index down means each RemoveAt only shifts objects already merged.
        ' Each call raises its own ObjectChange, followed by one more ObjectChange for the whole
        ' batch.
        For ob As Integer = theObjects.Count - 1 To 0 Step -1
            MergeObjectToBackground(ob)
        Next
        Dim pe As New PatternEventArgs(PatternEventArgs.PatternEventType.ObjectChange)
        RaiseMyEvent("MergeAllObjects", pe)

    End Sub


    ''' <summary>
    ''' Each of the object's grids is copied into the background grid at that grid's Position, and
    ''' the object is then removed from the list. The ObjectChange event is raised even when the
    ''' index is past the end and nothing was merged.
    ''' </summary>
    Public Sub MergeObjectToBackground(ByVal theIndex As Integer)

        If theIndex < theObjects.Count Then

            Dim theObject As aPatternObject = theObjects(theIndex)
            Dim theGrid As aPatternGrid
            For i As Integer = 0 To theObject.theGrids.Count - 1
                theGrid = theObject.theGrids(i)
                Dim somepoint As Point = New Point(theGrid.Position.X, theGrid.Position.Y)
                theGrid.CopyTo(theBackgroundGrid, somepoint)
            Next
            theObjects.RemoveAt(theIndex)
        End If

        Dim pe As New PatternEventArgs(PatternEventArgs.PatternEventType.ObjectChange)
        RaiseMyEvent("MergeObjectToBackground", pe)

    End Sub

    Public Sub TurnOffBoldGridlines()

        lXBoldLinesAt = 0
        lYBoldLinesAt = 0
    End Sub

    ''' <summary>
    ''' Applies the palette adjustment to the background grid and then to every grid of every object
    ''' in theObjects.
    ''' </summary>
    Public Sub AdjustAllToPaletteIndex(ByVal theIndex As Integer)
        theBackgroundGrid.AdjustAllToPaletteIndex(theIndex)
        For o As Integer = 0 To theObjects.Count - 1
            Dim theObject As aPatternObject
            Dim theGrid As aPatternGrid
            theObject = theObjects.Item(o)
            For g As Integer = 0 To theObject.theGrids.Count - 1
                theGrid = theObject.theGrids.Item(g)
                theGrid.AdjustAllToPaletteIndex(theIndex)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Colors are returned as ARGB integers, the same form SetupGridLines accepts, so the values
    ''' round-trip through Color.FromArgb.
    ''' </summary>
    Public Sub GetGridLineOpts(ByRef nw As Integer, ByRef nc As Integer, ByRef bw As Integer, ByRef bc As Integer, ByRef boldatx As Integer, ByRef boldaty As Integer)
        nw = lNormalGridLineWidth
        nc = lNormalGridLineColor.ToArgb()
        bw = lBoldGridLineWidth
        bc = lBoldGridLineColor.ToArgb()
        boldatx = lXBoldLinesAt
        boldaty = lYBoldLinesAt
    End Sub

    Public Sub SetupGridLines(ByVal NW As Integer, ByVal NC As Integer, ByVal BW As Integer, ByVal BC As Integer, ByVal BoldAtX As Integer, ByVal BoldAtY As Integer)
        Dim p As PatternEventArgs
        lNormalGridLineWidth = NW
        lNormalGridLineColor = Color.FromArgb(NC)
        lBoldGridLineWidth = BW
        lBoldGridLineColor = Color.FromArgb(BC)
        lXBoldLinesAt = BoldAtX
        lYBoldLinesAt = BoldAtY

        ' Passing -1 forces a ZoomChange event without changing lZoom, and a MajorChange event
        ' follows.
        ConfigureZoom(-1)
        lModified = True
        p = New PatternEventArgs(PatternEventArgs.PatternEventType.MajorChange)
        RaiseMyEvent("SetupGridLines", p)
    End Sub

    ''' <summary>
    ''' Covers the whole pattern, from the origin to lWidth by lHeight.
    ''' </summary>
    Public Sub RefreshArea()
        Dim az As Rectangle
        az.X = 0
        az.Y = 0
        az.Width = lWidth
        az.Height = lHeight
        RefreshArea(az)
    End Sub

    Public Sub RefreshArea(ByVal theArea As Rectangle)
        Dim p As New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
        p.PatternArea = theArea
        RaiseMyEvent("RefreshArea", p)
    End Sub

    ''' <summary>
    ''' Zero, the default, does nothing. -1 raises ZoomChange while keeping the current zoom. Any
    ''' other value raises the event and is stored only when it differs from lZoom, so repeating the
    ''' current zoom raises no event.
    ''' </summary>
    Private Sub ConfigureZoom(Optional ByVal NewZoom As Integer = 0)
        Dim changed As Boolean = False
        Dim force As Boolean = False
        If NewZoom <> 0 Then
            If NewZoom = -1 Then
                force = True
            ElseIf NewZoom <> lZoom Then
                force = True
                lZoom = NewZoom
            End If
        End If
        If force Then
            Dim p As PatternEventArgs
            p = New PatternEventArgs(PatternEventArgs.PatternEventType.ZoomChange)
            RaiseMyEvent("Configure Zoom", p)
        End If

    End Sub

End Class
