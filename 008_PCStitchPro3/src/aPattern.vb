' Keeps a pattern's size, objects, stitches and display settings in step, and reports each change
' to listeners as a pattern event. Palette, note, instruction-note and text-run events come into
' handlers here. These handlers turn them into pattern events, or into state changes such as the
' current stitch type and the modified flag. Every grid edit (resize, add or remove columns or
' rows, trim) changes the background grid first, then moves or drops pattern objects, and ends in
' UpdateAfterResize. Public stitch edits go through private grid-level overloads that put each
' stitch on the undo stack, change the grid and raise an AreaChange event. The public methods then
' hand the stitch to SetMirrorStitch.
Option Explicit On

Imports PCStitch_Pro_3.aScriptCommand

Partial Public Class aPattern
   Implements IDisposable

   ''' <summary>
   ''' Instruction notes whose inner note raises a Destroy event are taken out of this list by
   ''' aInNoteChange.
   ''' </summary>
   Public theInstructionNotes As ArrayList   'of aInstructionNote
   ''' <summary>
   ''' Gets every stitch that the private SetStitch and EraseStitch overloads set or erase, pushed
   ''' before the grid is changed.
   ''' </summary>
   Private theUndoStack As UndoStack
   Public thePageLayout As aPageLayout    'When only displaying one pattern on multiple pages let page layout keep track of position, etc.
   ''' <summary>
   ''' Cached copy of the background grid's width, refreshed by UpdateAfterResize. It is the right
   ''' edge that AddColumns, RemoveColumns and Trim work from.
   ''' </summary>
   Private lWidth As Int32          'Used only if not using background grid
   ''' <summary>
   ''' Cached copy of the background grid's height, refreshed by UpdateAfterResize and used as the
   ''' bottom edge by AddRows, RemoveRows and Trim.
   ''' </summary>
   Private lHeight As Int32         'Used only if not using background grid
   ''' <summary>
   ''' Passed with lClothCountY to aLine.GetLineStitches when a line of stitches is erased.
   ''' </summary>
   Private lClothCountX As Int32    'Used only if not using background grid
   Private lClothCountY As Int32    'Used only if not using background grid
   Public theObjects As ArrayList      'Of aPatternObject
   Public theBackgroundGrid As aPatternGrid
   Private lSDA As StitchesRenderAs
   Private lLDA As LinesRenderAs
   ''' <summary>
   ''' Stitches, knots and beads that fall within this rectangle are refused when set on the
   ''' background grid.
   ''' </summary>
   Private lDeadArea As Rectangle
   ''' <summary>
   ''' Stitch type used by the overloads that take only a grid point. The palette handler switches
   ''' it to Bead or UNKNOWN as the selection changes.
   ''' </summary>
   Private lCurrentStitchType As aStitch.stitchType
   ''' <summary>
   ''' When True, each palette selection change also updates HighlightedPaletteIndex.
   ''' </summary>
   Private lHighlight As Boolean
   ''' <summary>
   ''' Centre of reflection for GetMirroredGP; its sub-point decides whether the reflected row or
   ''' column is shifted by one cell.
   ''' </summary>
   Private MirrorPoint As aGridPoint      'Indicates the grid point around which mirroring occurs, must be same number of cells of background grid
   ''' <summary>
   ''' When True, GetMirroredGP reflects the row (Y) and swaps upper and lower sub-points.
   ''' </summary>
   Private lblnMirrorH As Boolean   'Indicates that any new stitches will be mirror vertically
   ''' <summary>
   ''' When True, GetMirroredGP reflects the column (X) and swaps left and right sub-points.
   ''' </summary>
   Private lblnMirrorV As Boolean   'Indicates that any new stitchins will be mirrored horizontally
   ''' <summary>
   ''' Restored as the current stitch type when a floss entry is selected while the current type is
   ''' Bead.
   ''' </summary>
   Private lLastFlossStitchType As aStitch.stitchType    'Holds last stitch type selected when a floss was current selector. 

#Region "Properties, Public"
#End Region

#Region "Palette Handling"
   Private WithEvents myPalette As Palette
#End Region

#Region " Properties, ReadOnly _____________________________________________"
#End Region

#Region " Methods, Public _____________________________________________"

#Region "Palette Handling"
   ''' <summary>
   ''' Turns each palette event into the matching pattern event, passing on the entry index where
   ''' there is one. Display and symbol changes are reported as paletteEntryChange, like plain entry
   ''' changes.
   ''' </summary>
   Private Sub aPaletteChange(ByVal Sender As Object, ByVal e As PaletteEventArgs) Handles myPalette.PaletteChange
      Select Case e.TheEvent
         Case PaletteEventArgs.PaletteEventType.paletteEntryChange
            Dim ThePatternEvent As PatternEventArgs
            Dim A As Rectangle
            A.X = 0
            A.Y = 0
            A.Width = lWidth
            A.Height = lHeight
            ThePatternEvent = New PatternEventArgs(PatternEventArgs.PatternEventType.paletteEntryChange)
            ThePatternEvent.PaletteIndex = e.EntryIndex
            RaiseMyEvent("PalEventChagne(PalEntryChange)", ThePatternEvent)
         Case PaletteEventArgs.PaletteEventType.paletteEntryDisplayChange
            Dim ThePatternEvent As PatternEventArgs
            If lSDA = StitchesRenderAs.SolidBlocks Then
               Dim A As Rectangle
               A.X = 0
               A.Y = 0
               A.Width = lWidth
               A.Height = lHeight
            End If
            ThePatternEvent = New PatternEventArgs(PatternEventArgs.PatternEventType.paletteEntryChange)
            ThePatternEvent.PaletteIndex = e.EntryIndex
            RaiseMyEvent("PalEventChagne(PalEntDispChange)", ThePatternEvent)
         Case PaletteEventArgs.PaletteEventType.paletteEntrySymbolChange
            Dim ThePatternEvent As PatternEventArgs
            If lSDA = StitchesRenderAs.Symbols Or lSDA = StitchesRenderAs.ScreenSymbols _
               Or lSDA = StitchesRenderAs.ScreenBlocksAndSymbols Then
               Dim A As Rectangle
               A.X = 0
               A.Y = 0
               A.Width = lWidth
               A.Height = lHeight
            End If
            ThePatternEvent = New PatternEventArgs(PatternEventArgs.PatternEventType.paletteEntryChange)
            ThePatternEvent.PaletteIndex = e.EntryIndex
            RaiseMyEvent("PalEventChagne(PalEntSymChange)", ThePatternEvent)
         Case PaletteEventArgs.PaletteEventType.MajorChange
            Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.PaletteMajorChange)
            RaiseMyEvent("PalEventChagne(PalMajorChange)", ThePatternEvent)
         Case PaletteEventArgs.PaletteEventType.paletteEntryCountChange
            Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.PaletteEntryCountChange)
            ThePatternEvent.PaletteIndex = e.EntryIndex
            RaiseMyEvent("PalEventChagne(PalEntCntChange)", ThePatternEvent)
         ' The pattern event is raised before the stitch type and highlight are updated, so
         ' listeners see the new index first.
         Case PaletteEventArgs.PaletteEventType.SelectedIndexChange
            Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.PaletteIndexChanged)
            ThePatternEvent.PaletteIndex = e.EntryIndex
            RaiseMyEvent("PalEventChagne(PalIndexChange)", ThePatternEvent)
            ' With no selected entry, no stitch can be placed, so the type becomes UNKNOWN and any
            ' highlight is cleared.
            If thePalette.SelectedEntry Is Nothing Then
               CurrentStitchType = aStitch.stitchType.UNKNOWN
               If lHighlight = True Then       'Update highlight index
                  HighlightedPaletteIndex = -1     'Setting it to -1 will clear previous index
               End If
            Else
               Select Case thePalette.SelectedEntry.ItemType
                  Case PaletteEntry.PaletteEntryType.Floss
                     'Change the stitch type only if current type is for beads.
                     If CurrentStitchType = aStitch.stitchType.Bead Then CurrentStitchType = lLastFlossStitchType
                  ' Selecting a bead entry always forces the Bead stitch type; leaving beads for
                  ' floss goes back through lLastFlossStitchType above.
                  Case PaletteEntry.PaletteEntryType.Bead
                     CurrentStitchType = aStitch.stitchType.Bead
               End Select
               If lHighlight = True Then       'Update highlight index
                  'Entry can only be highlighted if it is visible bead type
                  HighlightedPaletteIndex = e.EntryIndex
               End If
            End If
      End Select
   End Sub
#End Region

#Region "Notes Handling"
   ''' <summary>
   ''' Handles events from the pattern's notes. Edits and removals mark the pattern modified, while
   ''' icon changes are only passed on for redrawing.
   ''' </summary>
   Private Sub aNoteChange(ByVal Sender As Object, ByVal e As NoteEventArgs)
      Dim theNote As aNote = CType(Sender, aNote)
      Select Case e.TheEvent
         ' An edited title or text, like an erased note below, is a change of the pattern, to be saved with it.
         Case NoteEventArgs.NoteEventType.Changed
            lModified = True
         Case NoteEventArgs.NoteEventType.IconChange
            Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.NoteIconDisplayChange)
            ThePatternEvent.ActionObject = theNote
            RaiseMyEvent("aNoteChange", ThePatternEvent)
         Case NoteEventArgs.NoteEventType.Destroy
            RemoveNote(theNote)
            lModified = True
      End Select
   End Sub

   ''' <summary>
   ''' Handles a Destroy event from a note held inside an instruction note by finding its wrapper,
   ''' unhooking it and dropping it from theInstructionNotes. Other event types are ignored.
   ''' </summary>
   Private Sub aInNoteChange(ByVal Sender As Object, ByVal e As NoteEventArgs)
      Dim Index As Int32
      Dim foundIndex As Int32
      Dim theInNote As aInstructionNote = Nothing
      Select Case e.TheEvent
         Case NoteEventArgs.NoteEventType.Destroy
            foundIndex = -1
            For Index = 0 To theInstructionNotes.Count - 1
               theInNote = CType(theInstructionNotes.Item(Index), aInstructionNote)
               If theInNote.theNote Is Sender Then
                  foundIndex = Index
                  ' Setting the counter past the end ends the loop early, so theInNote is left
                  ' holding the matched wrapper. If nothing matches, foundIndex stays -1 and
                  ' theInNote is not used.
                  Index = theInstructionNotes.Count
               End If
            Next Index
            If foundIndex >= 0 Then
               'Need to unhook events
               RemoveHandler theInNote.theNote.NoteChange, AddressOf aInNoteChange
               theInstructionNotes.RemoveAt(foundIndex)
            End If
      End Select
   End Sub

#End Region

#Region "TextRun Methods"
   ''' <summary>
   ''' Maps each event of the active text run one to one onto a pattern event; other text-run events
   ''' are ignored.
   ''' </summary>
   Private Sub aTextRunChange(ByVal Sender As Object, ByVal e As TextRunEventArgs) Handles lActiveTextRun.TextRunChange
      Select Case e.TheEvent
         Case TextRunEventArgs.TextRunEventType.RunStarted
            Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.TextRunStart)
            RaiseMyEvent("aTextRunChange(Started)", ThePatternEvent)
         Case TextRunEventArgs.TextRunEventType.RunClosed
            Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.TextRunClose)
            RaiseMyEvent("aTextRunChange(RunClosed)", ThePatternEvent)
         Case TextRunEventArgs.TextRunEventType.PropertyChange
            Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.PropertyChange)
            RaiseMyEvent("aTextRunChange(PropChange)", ThePatternEvent)
         Case TextRunEventArgs.TextRunEventType.TextChange
            Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.TextRunChange)
            RaiseMyEvent("aTextRunChange(TextChange)", ThePatternEvent)
      End Select
   End Sub

#End Region

#Region "Grid (and implied pattern) Handling _____________________________________________"
   ''' <summary>
   ''' Picks a default line display that goes with the stitch display. For example, SolidBlocks
   ''' pairs with FlossColorWithStyle and the symbol modes with SymbolColorWithStyle. An unlisted
   ''' mode leaves DefaultLDA at the enum's default value.
   ''' </summary>
   Public Overloads Sub SetStitchesDisplayAs(ByVal SDA As StitchesRenderAs)
      Dim DefaultLDA As LinesRenderAs
      Select Case SDA
         Case StitchesRenderAs.SolidBlocks : DefaultLDA = LinesRenderAs.FlossColorWithStyle
         Case StitchesRenderAs.Symbols, StitchesRenderAs.ScreenSymbols : DefaultLDA = LinesRenderAs.SymbolColorWithStyle
         Case StitchesRenderAs.VisibleSymbols, StitchesRenderAs.ScreenBlocksAndSymbols : DefaultLDA = LinesRenderAs.FlossColorWithStyle
         Case StitchesRenderAs.Stitches : DefaultLDA = LinesRenderAs.FlossColor
         Case StitchesRenderAs.Virtual : DefaultLDA = LinesRenderAs.FlossColor
      End Select
      SetStitchesDisplayAs(SDA, DefaultLDA)
   End Sub

   ''' <summary>
   ''' Stores both display modes and raises a single SDAChange event only if at least one of them
   ''' actually changed, so setting the same values again is silent.
   ''' </summary>
   Public Overloads Sub SetStitchesDisplayAs(ByVal SDA As StitchesRenderAs, ByVal LDA As LinesRenderAs)
      Dim RaiseEvent1 As Boolean = False
      If SDA <> lSDA Then RaiseEvent1 = True
      If LDA <> lLDA Then RaiseEvent1 = True
      lSDA = SDA
      lLDA = LDA
      If RaiseEvent1 = True Then
         Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.SDAChange)
         RaiseAPatternEvent(ThePatternEvent)
      End If
   End Sub

   '*************Methods for an object that has background grid
   Public Sub Resize(ByVal theWidth As Int32, ByVal theHeight As Int32)
      ' The grid is resized before UpdateAfterResize so that the cached size is read from the new
      ' grid.
      theBackgroundGrid.Resize(theWidth, theHeight)
      UpdateAfterResize()
   End Sub

   ''' <summary>
   ''' Inserts columns into the background grid and, by default, shifts objects at or right of the
   ''' insert point. A StartingAt of -1 or beyond the width appends at the right edge. For example,
   ''' with a width of 50 and StartingAt -1, columns go in at 50 and objects with X of 50 or more
   ''' move right.
   ''' </summary>
   Public Sub AddColumns(ByVal CountToAdd As Int32, Optional ByVal StartingAt As Int32 = -1, Optional ByVal MoveObjects As Boolean = True)
      Dim Index As Int32
      If StartingAt > lWidth Or StartingAt = -1 Then StartingAt = lWidth
      theBackgroundGrid.AddColumns(CountToAdd, StartingAt)
      If MoveObjects = True Then
         Dim aObject As aPatternObject
         For Index = 0 To theObjects.Count - 1
            aObject = CType(theObjects.Item(Index), aPatternObject)
            If aObject.Position.X >= StartingAt Then
               aObject.Move(CountToAdd, 0)
            End If
         Next Index
      End If
      UpdateAfterResize()
   End Sub

   ''' <summary>
   ''' Same as AddColumns but on rows. StartingAt defaults to the bottom edge, and objects with Y at
   ''' or below it move down by CountToAdd.
   ''' </summary>
   Public Sub AddRows(ByVal CountToAdd As Int32, Optional ByVal StartingAt As Int32 = -1, Optional ByVal MoveObjects As Boolean = True)
      Dim Index As Int32
      If StartingAt > lHeight Or StartingAt = -1 Then StartingAt = lHeight
      theBackgroundGrid.AddRows(CountToAdd, StartingAt)
      If MoveObjects = True Then
         Dim aObject As aPatternObject
         For Index = 0 To theObjects.Count - 1
            aObject = CType(theObjects.Item(Index), aPatternObject)
            If aObject.Position.Y >= StartingAt Then
               aObject.Move(0, CountToAdd)
            End If
         Next Index
      End If
      UpdateAfterResize()
   End Sub

   ''' <summary>
   ''' Removes columns, by default the last CountToRemove. For example, on a 100-wide pattern,
   ''' removing 10 starts at 90 and covers the rectangle (90, 0, 10, height). Objects touching that
   ''' strip are dropped when RemoveObjects is True. Every remaining object with X at or beyond
   ''' StartingAt then moves left by CountToRemove.
   ''' </summary>
   Public Sub RemoveColumns(ByVal CountToRemove As Int32, Optional ByVal StartingAt As Int32 = -1, _
                                                                  Optional ByVal RemoveObjects As Boolean = True)
      Dim Index As Int32
      If StartingAt = -1 Then StartingAt = lWidth - CountToRemove
      ' Built from the width before removal, because lWidth is only refreshed by UpdateAfterResize
      ' at the end.
      Dim theoverlap As New Rectangle(StartingAt, 0, CountToRemove, lHeight)
      theBackgroundGrid.RemoveColumns(CountToRemove, StartingAt)
      If RemoveObjects = True Then
         'Remove any objects overlapping the removed area
         Dim aObject As aPatternObject
         ' Walks backwards so that RemoveAt does not shift the items still to be checked.
         For Index = theObjects.Count - 1 To 0 Step -1
            aObject = CType(theObjects.Item(Index), aPatternObject)
            If theoverlap.IntersectsWith(aObject.Position) = True Then
               theObjects.RemoveAt(Index)
            End If
         Next Index
      End If
      'All other objects to either stay in place or move on X
      Dim cObject As aPatternObject
      For Index = 0 To theObjects.Count - 1
         cObject = CType(theObjects.Item(Index), aPatternObject)
         If cObject.Position.X >= StartingAt Then
            cObject.Move(-CountToRemove, 0)
         End If
      Next Index
      UpdateAfterResize()
   End Sub

   ''' <summary>
   ''' Removes rows like RemoveColumns does columns, but objects touching the removed strip are
   ''' always dropped. The rest, if at or below StartingAt, move up by CountToRemove.
   ''' </summary>
   Public Sub RemoveRows(ByVal CountToRemove As Int32, Optional ByVal StartingAt As Int32 = -1)
      Dim Index As Int32
      If StartingAt = -1 Then StartingAt = lHeight - CountToRemove
      Dim theoverlap As New Rectangle(0, StartingAt, lWidth, CountToRemove)
      theBackgroundGrid.RemoveRows(CountToRemove, StartingAt)
      'Remove any objects overlapping the removed area
      Dim aObject As aPatternObject
      For Index = theObjects.Count - 1 To 0 Step -1
         aObject = CType(theObjects.Item(Index), aPatternObject)
         If theoverlap.IntersectsWith(aObject.Position) = True Then
            theObjects.RemoveAt(Index)
         End If
      Next Index
      'All other objects to either stay in place or move on Y
      Dim cObject As aPatternObject
      For Index = 0 To theObjects.Count - 1
         cObject = CType(theObjects.Item(Index), aPatternObject)
         If cObject.Position.Y >= StartingAt Then
            cObject.Move(0, -CountToRemove)
         End If
      Next Index
      UpdateAfterResize()
   End Sub

   ''' <summary>
   ''' Trims empty space from all four sides with no minimum size.
   ''' </summary>
   Public Sub Trim()
      Trim(True, True, True, True, -1, -1)
   End Sub

   ''' <summary>
   ''' Shrinks the grid to the bounding box of the background grid's trim rectangle joined with
   ''' every object grid's position, on the chosen sides only. It then grows it back to MinWidth or
   ''' MinHeight if needed. For example, with a width of 100 and a box X=10 and Width=50, LeftPad is
   ''' 10 and RightPad is 100-60=40.
   ''' </summary>
   Public Sub Trim(ByVal fromLeft As Boolean, ByVal fromRight As Boolean, ByVal fromTop As Boolean, ByVal fromBottom As Boolean, _
                   Optional ByVal MinWidth As Int32 = -1, Optional ByVal MinHeight As Int32 = -1)
      Dim TopPad As Int32 = 0
      Dim LeftPad As Int32 = 0
      Dim RightPad As Int32 = 0
      Dim BotPad As Int32 = 0
      Dim TheTrimmer As Rectangle = theBackgroundGrid.GetTrimRect()
      For a As Int32 = 0 To theObjects.Count - 1
         Dim aObject As aPatternObject = CType(theObjects.Item(a), aPatternObject)
         For b As Int32 = 0 To aObject.theGrids.Count - 1
            Dim theGrid As aPatternGrid = CType(aObject.theGrids.Item(b), aPatternGrid)
            Dim GridRect As Rectangle = theGrid.Position
            ' A zero-width rectangle counts as empty, so the first object grid replaces it instead
            ' of being joined to it.
            If TheTrimmer.Width = 0 Then
               TheTrimmer = GridRect
            Else
               TheTrimmer = Rectangle.Union(TheTrimmer, GridRect)
            End If
         Next b
      Next a
      If fromLeft = True Then
         LeftPad = TheTrimmer.X
      End If
      If fromRight = True Then
         RightPad = lWidth - TheTrimmer.Right
      End If
      If fromTop = True Then
         TopPad = TheTrimmer.Y
      End If
      If fromBottom = True Then
         BotPad = lHeight - TheTrimmer.Bottom
      End If
      theBackgroundGrid.Trim(LeftPad, RightPad, TopPad, BotPad)
      ' Minimums are met by appending columns or rows at the edge; zero or negative values skip
      ' the check.
      If MinWidth > 0 Then
         If theBackgroundGrid.Width < MinWidth Then
            theBackgroundGrid.AddColumns(MinWidth - theBackgroundGrid.Width, -1)
         End If
      End If
      If MinHeight > 0 Then
         If theBackgroundGrid.Height < MinHeight Then
            theBackgroundGrid.AddRows(MinHeight - theBackgroundGrid.Height, -1)
         End If
      End If
      UpdateAfterResize()
   End Sub

   ''' <summary>
   ''' Brings the cached size and the page layout in line with the background grid, then raises
   ''' Resize with the whole pattern as the changed area. Every sizing method ends here.
   ''' </summary>
   Private Sub UpdateAfterResize()
      lWidth = theBackgroundGrid.Position.Width
      lHeight = theBackgroundGrid.Position.Height
      If Not thePageLayout Is Nothing Then
         thePageLayout.Resize(lWidth, lHeight)
      End If
      Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.Resize)
      Dim A As Rectangle
      A.X = 0
      A.Y = 0
      A.Width = lWidth
      A.Height = lHeight
      ThePatternEvent.PatternArea = A
      RaiseMyEvent("UpdateAfterResize", ThePatternEvent)
   End Sub
#End Region

#Region "Stitch Methods"
   Public Sub EraseStitch(ByVal theGridPoint As aGridPoint, Optional ByVal AllStitches As Boolean = False)
      ' Builds the stitch from the current stitch type and the selected palette index.
      EraseStitch(New aStitch(theGridPoint, lCurrentStitchType, myPalette.SelectedIndex), AllStitches)
   End Sub

   ''' <summary>
   ''' Erases, one by one, every stitch the background grid reports at the point. Each goes through
   ''' the public EraseStitch, so its mirror is erased as well. The list is walked from last to
   ''' first.
   ''' </summary>
   Public Sub ClearLocation(ByVal gp As aGridPoint)
      Dim sl As ArrayList = theBackgroundGrid.GetStitches(gp)
      If Not sl Is Nothing Then
         For index = sl.Count - 1 To 0 Step -1
            Dim asti As aStitch = CType(sl.Item(index), aStitch)
            EraseStitch(asti)
         Next
      End If
      sl = Nothing
   End Sub

   ''' <summary>
   ''' Erases on the background grid, then passes the same stitch to SetMirrorStitch with its erase
   ''' flag set.
   ''' </summary>
   Public Sub EraseStitch(ByVal theStitch As aStitch, Optional ByVal AllStitches As Boolean = False)
      EraseStitch(theBackgroundGrid, theStitch, AllStitches)
      SetMirrorStitch(theStitch, True, AllStitches)
   End Sub

   ''' <summary>
   ''' Erases one stitch, or with AllStitches every stitch, knot and bead at the stitch's cell. Each
   ''' is pushed to the undo stack, and a single AreaChange covering all touched cells is raised.
   ''' For example, erasing stitches at (5,3) and (7,4) gives an area of X=5, Y=3, Width=3,
   ''' Height=2.
   ''' </summary>
   Private Sub EraseStitch(ByVal theGrid As aPatternGrid, ByVal theStitch As aStitch, _
                           Optional ByVal AllStitches As Boolean = False)
      Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
      Dim StitchIndex As Int32      'index of stitch to erase
      Dim tmpRect As New Rectangle()
      Dim overIndex As Int32
      Dim startPt As Point 'start point of updated area
      Dim endPt As Point
      Dim Above As ArrayList
      Dim overlist As ArrayList
      Dim AffectedPoints As ArrayList
      Dim oBead As aBead
      Dim oStitch As aStitch
      Dim oKnot As aFrenchKnot
      Dim PointIndex As Int32
      Dim affectedGP As aGridPoint
      Dim updatedRect As Rectangle = Rectangle.Empty
      ' An X of -1 marks that no cell has been touched yet.
      startPt.X = -1
      endPt.X = -1

      If AllStitches Then
         tmpRect.X = theStitch.thePoint.X
         tmpRect.Y = theStitch.thePoint.Y
         tmpRect.Width = 1
         tmpRect.Height = 1

         Above = theGrid.GetStitches(theStitch.thePoint)   'New Stuff
         ' Knots and beads over the cell are kept apart by the grid, so they are wrapped as
         ' stitches of their own type to be erased the same way.
         overlist = theGrid.GetOverKnots(theStitch.thePoint)
         If Not overlist Is Nothing AndAlso overlist.Count > 0 Then
            If Above Is Nothing Then
               Above = New ArrayList
            End If
            For overIndex = 0 To overlist.Count - 1
               oKnot = CType(overlist.Item(overIndex), aFrenchKnot)
               oStitch = New aStitch(oKnot.thePoint, aStitch.stitchType.FrenchKnot, oKnot.thepaletteindex)
               Above.Add(oStitch)
            Next overIndex
         End If
         overlist = theGrid.GetOverBeads(theStitch.thePoint)
         If Not overlist Is Nothing AndAlso overlist.Count > 0 Then
            If Above Is Nothing Then
               Above = New ArrayList
            End If
            For overIndex = 0 To overlist.Count - 1
               oBead = CType(overlist.Item(overIndex), aBead)
               oStitch = New aStitch(oBead.thePoint, aStitch.stitchType.Bead, oBead.thepaletteindex)
               Above.Add(oStitch)
            Next overIndex
         End If
      Else
         Above = New ArrayList
         Above.Add(theStitch)
      End If
      ' Reached only in AllStitches mode when the grid has no stitches at the point and nothing
      ' lies over it; no event is raised then.
      If Above Is Nothing Then Exit Sub
      For StitchIndex = 0 To Above.Count - 1
         oStitch = CType(Above.Item(StitchIndex), aStitch)
         theUndoStack.AddStitch(oStitch)
         theGrid.EraseStitch(oStitch)
         Select Case oStitch.theType
            Case aStitch.stitchType.FrenchKnot, aStitch.stitchType.Bead
               ' A knot or bead covers several cells, so the changed area grows to take in every
               ' point it reports beneath it instead of just its own point.
               AffectedPoints = oStitch.GetStitchesBeneath()
               For PointIndex = 0 To AffectedPoints.Count - 1
                  affectedGP = CType(AffectedPoints.Item(PointIndex), aGridPoint)
                  If startPt.X = -1 Then
                     startPt.X = affectedGP.X
                     startPt.Y = affectedGP.Y
                     endPt.X = affectedGP.X
                     endPt.Y = affectedGP.Y
                  Else
                     'just update the start point and end point
                     If affectedGP.X < startPt.X Then startPt.X = affectedGP.X
                     If affectedGP.Y < startPt.Y Then startPt.Y = affectedGP.Y
                     If affectedGP.X > endPt.X Then endPt.X = affectedGP.X
                     If affectedGP.Y > endPt.Y Then endPt.Y = affectedGP.Y
                  End If
               Next PointIndex
            Case Else
               If startPt.X = -1 Then
                  startPt.X = oStitch.thePoint.X
                  startPt.Y = oStitch.thePoint.Y
                  endPt.X = oStitch.thePoint.X
                  endPt.Y = oStitch.thePoint.Y
               Else
                  'just update the start point and end point
                  If oStitch.thePoint.X < startPt.X Then startPt.X = oStitch.thePoint.X
                  If oStitch.thePoint.Y < startPt.Y Then startPt.Y = oStitch.thePoint.Y
                  If oStitch.thePoint.X > endPt.X Then endPt.X = oStitch.thePoint.X
                  If oStitch.thePoint.Y > endPt.Y Then endPt.Y = oStitch.thePoint.Y
               End If
         End Select

      Next StitchIndex
      ' No event is raised when nothing was erased.
      If startPt.X >= 0 Then      'Something was automatically erased, at least
         ThePatternEvent.PatternArea.X = startPt.X
         ThePatternEvent.PatternArea.Y = startPt.Y
         ThePatternEvent.PatternArea.Width = endPt.X - startPt.X + 1
         ThePatternEvent.PatternArea.Height = endPt.Y - startPt.Y + 1
         RaiseMyEvent("EraseStitch", ThePatternEvent)
      End If
      Above = Nothing
   End Sub

   Public Sub EraseLineOfStitches(ByVal theStartPoint As aGridPoint, ByVal theEndPoint As aGridPoint, _
   Optional ByVal AllStitches As Boolean = False)
      ' Erases the line using the current stitch type and selected palette index.
      EraseLineOfStitches(theStartPoint, theEndPoint, lCurrentStitchType, myPalette.SelectedIndex, AllStitches)
   End Sub

   ''' <summary>
   ''' Splits the line into the grid points it crosses at the current cloth counts, then erases a
   ''' stitch of the given type and index at each. If there are no points, nothing happens.
   ''' </summary>
   Public Sub EraseLineOfStitches(ByVal theStartPoint As aGridPoint, ByVal theEndPoint As aGridPoint, _
   ByVal theStitchType As aStitch.stitchType, ByVal thepaletteindex As Int32, _
   Optional ByVal AllStitches As Boolean = False)
      Dim theLine As New aLine(theStartPoint, theEndPoint)
      Dim StitchIndex As Int32
      Dim Overlaps As ArrayList = theLine.GetLineStitches(lClothCountX, lClothCountY)
      If Overlaps Is Nothing Then Exit Sub
      Dim newStitch As aStitch
      For StitchIndex = 0 To Overlaps.Count - 1
         newStitch = New aStitch(CType(Overlaps.Item(StitchIndex), aGridPoint), theStitchType, thepaletteindex)
         EraseStitch(newStitch, AllStitches)
         newStitch = Nothing
      Next StitchIndex
      Overlaps.Clear()
      Overlaps = Nothing
   End Sub

   ''' <summary>
   ''' Sets a stitch of the current type and selected palette index on the background grid, then
   ''' passes it to SetMirrorStitch.
   ''' </summary>
   Public Sub SetStitch(ByVal theGridPoint As aGridPoint)
      Dim theStitch As New aStitch(theGridPoint, lCurrentStitchType, myPalette.SelectedIndex)
      SetStitch(theBackgroundGrid, theStitch)
      SetMirrorStitch(theStitch, False, False)
   End Sub

   Public Sub SetStitch(ByVal thePoint As aGridPoint, ByVal theStitchType As aStitch.stitchType, _
                        ByVal thepaletteindex As Int32)
      Dim theStitch As New aStitch(thePoint, theStitchType, thepaletteindex)
      SetStitch(theBackgroundGrid, theStitch)
      SetMirrorStitch(theStitch, False, False)
   End Sub

   ''' <summary>
   ''' Puts the stitch on the undo stack first, before any dead-area, palette or bounds check. Beads
   ''' and knots are converted and passed to their own overloads. Other stitches need a palette
   ''' index from 0 to EntryCount-1, so 0 to 11 for 12 entries, and a point inside the grid.
   ''' </summary>
   Private Sub SetStitch(ByVal theGrid As aPatternGrid, ByVal theStitch As aStitch)
      Dim ThePatternEvent As PatternEventArgs
      theUndoStack.AddStitch(theStitch)
      Select Case theStitch.theType
         Case aStitch.stitchType.Bead
            Dim newBead As New aBead(theStitch)
            SetStitch(theGrid, newBead)
         Case aStitch.stitchType.FrenchKnot
            Dim newKnot As New aFrenchKnot(theStitch)
            SetStitch(theGrid, newKnot)
         Case Else
            If theGrid.IsBackgroundGrid = True Then
               ' The dead area is only checked on the background grid; stitches on other grids
               ' skip it.
               If theStitch.IsWithin(lDeadArea) Then
                  Exit Sub
               End If
            End If
            If theStitch.PaletteIndex < 0 Or theStitch.PaletteIndex > myPalette.EntryCount - 1 Then Exit Sub
            If theGrid.Contains(theStitch.thePoint) Then
               theGrid.SetStitch(theStitch)
               ThePatternEvent = New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
               ThePatternEvent.PatternArea.X = theStitch.thePoint.X
               ThePatternEvent.PatternArea.Y = theStitch.thePoint.Y
               ThePatternEvent.PatternArea.Height = 1
               ThePatternEvent.PatternArea.Width = 1
               RaiseMyEvent("SetStitch(stitch)", ThePatternEvent)
            End If
      End Select
   End Sub

   ''' <summary>
   ''' Places a French knot under the same dead-area, palette and bounds rules as a stitch. The
   ''' reported area is 3 by 3 around the knot, so a knot at (5,5) repaints (4,4) to (6,6).
   ''' </summary>
   Private Sub SetStitch(ByVal theGrid As aPatternGrid, ByVal theKnot As aFrenchKnot)
      Dim ThePatternEvent As PatternEventArgs
      If theGrid.IsBackgroundGrid = True Then
         If theKnot.IsWithin(lDeadArea) Then
            Exit Sub
         End If
      End If
      If theKnot.thepaletteindex < 0 Or theKnot.thepaletteindex > myPalette.EntryCount - 1 Then Exit Sub
      If theGrid.Contains(theKnot.thePoint) Then
         theGrid.SetStitch(theKnot)
         ThePatternEvent = New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
         ThePatternEvent.PatternArea.X = theKnot.thePoint.X - 1
         ThePatternEvent.PatternArea.Y = theKnot.thePoint.Y - 1
         ThePatternEvent.PatternArea.Height = 3
         ThePatternEvent.PatternArea.Width = 3
         RaiseMyEvent("SetStitch(knot)", ThePatternEvent)
      End If
   End Sub

   ''' <summary>
   ''' Places a bead under the same rules as a knot, with the same 3 by 3 changed area centred on
   ''' its point.
   ''' </summary>
   Private Sub SetStitch(ByVal theGrid As aPatternGrid, ByVal theBead As aBead)
      Dim ThePatternEvent As PatternEventArgs
      If theGrid.IsBackgroundGrid = True Then
         If theBead.IsWithin(lDeadArea) Then
            Exit Sub
         End If
      End If
      If theBead.thepaletteindex < 0 Or theBead.thepaletteindex > myPalette.EntryCount - 1 Then Exit Sub
      If theGrid.Contains(theBead.thePoint) Then
         theGrid.SetStitch(theBead)
         ThePatternEvent = New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
         ThePatternEvent.PatternArea.X = theBead.thePoint.X - 1
         ThePatternEvent.PatternArea.Y = theBead.thePoint.Y - 1
         ThePatternEvent.PatternArea.Height = 3
         ThePatternEvent.PatternArea.Width = 3
         RaiseMyEvent("SetStitch(Bead)", ThePatternEvent)
      End If
   End Sub

   ''' <summary>
   ''' Returns a reflected copy of the point about MirrorPoint, leaving the input unchanged. Rows
   ''' are reflected when lblnMirrorH is set and columns when lblnMirrorV is set; with both, both
   ''' are reflected.
   ''' </summary>
   Private Function GetMirroredGP(ByVal lPoint As aGridPoint) As aGridPoint
      Dim newPoint As New aGridPoint
      lPoint.CopyTo(newPoint)
      'First we check for horizontal flip
      If lblnMirrorH = True Then
         ' For example, with MirrorPoint.Y=10 and a point at row 7, the reflection is row 13. If
         ' MirrorPoint lies on an upper sub-point, the axis sits on the cell's top edge, so the
         ' row moves up one to 12.
         newPoint.Y = MirrorPoint.Y + (MirrorPoint.Y - lPoint.Y)
         Select Case MirrorPoint.theGridPoint
            Case aGridPoint.subPoint.UpperLeft, aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.UpperRight : newPoint.Y -= 1
         End Select
         ' The sub-point inside the cell is flipped too, upper to lower and lower to upper;
         ' centre-row sub-points stay as they are.
         Select Case newPoint.theGridPoint
            Case aGridPoint.subPoint.UpperLeft : newPoint.theGridPoint = aGridPoint.subPoint.LowerLeft
            Case aGridPoint.subPoint.UpperMiddle : newPoint.theGridPoint = aGridPoint.subPoint.LowerMiddle
            Case aGridPoint.subPoint.UpperRight : newPoint.theGridPoint = aGridPoint.subPoint.LowerRight
            Case aGridPoint.subPoint.LowerLeft : newPoint.theGridPoint = aGridPoint.subPoint.UpperLeft
            Case aGridPoint.subPoint.LowerMiddle : newPoint.theGridPoint = aGridPoint.subPoint.UpperMiddle
            Case aGridPoint.subPoint.LowerRight : newPoint.theGridPoint = aGridPoint.subPoint.UpperRight
         End Select
      End If
      'Next we check for Vertical flip
      If lblnMirrorV = True Then
         ' Column reflection works like rows: MirrorPoint.X=10 and X=7 give 13, or 12 when
         ' MirrorPoint is on a left sub-point. It uses the input's X, so it does not depend on the
         ' row step above.
         newPoint.X = MirrorPoint.X + (MirrorPoint.X - lPoint.X)
         Select Case MirrorPoint.theGridPoint
            Case aGridPoint.subPoint.UpperLeft, aGridPoint.subPoint.CenterLeft, aGridPoint.subPoint.LowerLeft : newPoint.X -= 1
         End Select
         Select Case newPoint.theGridPoint
            Case aGridPoint.subPoint.UpperLeft : newPoint.theGridPoint = aGridPoint.subPoint.UpperRight
            Case aGridPoint.subPoint.CenterLeft : newPoint.theGridPoint = aGridPoint.subPoint.CenterRight
            Case aGridPoint.subPoint.LowerLeft : newPoint.theGridPoint = aGridPoint.subPoint.LowerRight
            Case aGridPoint.subPoint.UpperRight : newPoint.theGridPoint = aGridPoint.subPoint.UpperLeft
            Case aGridPoint.subPoint.CenterRight : newPoint.theGridPoint = aGridPoint.subPoint.CenterLeft
            Case aGridPoint.subPoint.LowerRight : newPoint.theGridPoint = aGridPoint.subPoint.LowerLeft
         End Select
      End If
      Return newPoint
   End Function

#End Region



#End Region

#Region " Methods, Private _____________________________________________"

#End Region


End Class
