''' <summary>
''' Exercises aPattern editing, undo, resizing, selections and saving. NewPattern gives three DMC
''' flosses with entry 1 selected, so a plain SetStitch draws Full:1. StitchesAt prints a cell as
''' type:index pairs for comparison. Undo works in strokes closed by StopUndo, which the tests call
''' after each group they want undone as one. DrawEachKind and AssertSameDrawing draw and compare
''' each stitch kind for the save and Release 7 round trips.
''' </summary>
Public Class PatternTests

    Private Function NewPattern(ByVal w As Integer, ByVal h As Integer) As aPattern
        Dim p As New aPattern
        p.Initialize(w, h, 14, 14)
        For Each c As String() In {New String() {"310", "Black"}, New String() {"321", "Red"}, New String() {"797", "Blue"}}
            Dim f As New Floss
            f.ManufacturerKey = "DMC"
            f.ManufacturerID = c(0)
            f.Description = c(1)
            ' The description is also the colour name, so the entries are black, red and blue.
            f.Color = Color.FromName(c(1))
            p.thePalette.AddEntry(f, True, False)
        Next
        ' Entry 1 (321) is the colour for SetStitch calls without an index.
        p.thePalette.SelectedIndex = 1
        Return p
    End Function

    Private Function StitchesAt(ByVal p As aPattern, ByVal x As Integer, ByVal y As Integer) As String
        Dim s As String = ""
        Dim l As ArrayList = p.theBackgroundGrid.GetStitches(New aGridPoint(x, y))
        If l IsNot Nothing Then
            For Each st As aStitch In l
                ' Each stitch appears as type:index, e.g. Full:1, separated by spaces; the
                ' trailing space is trimmed.
                s &= st.theType.ToString & ":" & st.PaletteIndex & " "
            Next
        End If
        Return s.Trim
    End Function

    <Fact>
    Public Sub DrawEachKindThenUndoTakesBackTheLastStroke()
        Dim p As aPattern = NewPattern(20, 20)
        p.SetStitch(New aGridPoint(2, 2))
        p.CurrentStitchType = aStitch.stitchType.Half
        ' With the type set to Half, a stitch at the LowerLeft sub point reads back as LLHalf.
        p.SetStitch(New aGridPoint(3, 2, aGridPoint.subPoint.LowerLeft))
        ' This first stroke holds the full stitch and the half stitch.
        p.StopUndo()
        Dim l As New aLine(New aGridPoint(0, 0, aGridPoint.subPoint.UpperLeft), New aGridPoint(5, 5, aGridPoint.subPoint.UpperLeft))
        l.thepaletteindex = 2
        p.SetLine(l)
        p.StopUndo()
        p.SetStitch(New aGridPoint(8, 8, aGridPoint.subPoint.Center), aStitch.stitchType.FrenchKnot, 0)
        p.StopUndo()
        ' Redrawing (2,2) in colour 0 turns Full:1 into Full:0 and shares its stroke with the
        ' bead, so one Undo takes back both.
        p.SetStitch(New aGridPoint(2, 2), aStitch.stitchType.Full, 0)
        p.SetStitch(New aGridPoint(10, 10), aStitch.stitchType.Bead, 2)
        p.StopUndo()

        Assert.Equal("Full:0", StitchesAt(p, 2, 2))
        Assert.Equal("LLHalf:1", StitchesAt(p, 3, 2))
        Assert.Single(p.GetAllLines())
        Assert.Single(p.GetAllFrenchKnots())
        Assert.Single(p.GetAllBeads())
        Assert.True(p.Modified)

        p.Undo()
        Assert.Equal("Full:1", StitchesAt(p, 2, 2))
        Assert.Empty(p.GetAllBeads())
        p.Undo()
        Assert.Empty(p.GetAllFrenchKnots())
        p.Undo()
        Assert.Empty(p.GetAllLines())
        ' The fourth Undo removes the first stroke, which leaves nothing to undo.
        p.Undo()
        Assert.Equal("", StitchesAt(p, 2, 2))
        Assert.False(p.CanUndo)
    End Sub

    <Fact>
    Public Sub RowsAndColumnsMoveTheStitchesAndTrimCutsToThem()
        Dim p As aPattern = NewPattern(20, 10)
        p.SetStitch(New aGridPoint(4, 3))
        p.SetStitch(New aGridPoint(6, 5))
        ' Three columns and two rows added at index 0 shift everything right and down: (4,3) moves
        ' to (7,5) in a 23x12 pattern.
        p.AddColumns(3, 0)
        p.AddRows(2, 0)
        Assert.Equal(23, p.Width)
        Assert.Equal(12, p.Height)
        Assert.Equal("Full:1", StitchesAt(p, 7, 5))
        ' Removing two columns and one row at 0 moves (7,5) to (5,4) and the other stitch from
        ' (9,7) to (7,6).
        p.RemoveColumns(2, 0)
        p.RemoveRows(1, 0)
        Assert.Equal("Full:1", StitchesAt(p, 5, 4))
        ' Trim cuts to the box from (5,4) to (7,6), which is 3x3, so the two stitches land on its
        ' corners.
        p.Trim()
        Assert.Equal(3, p.Width)
        Assert.Equal(3, p.Height)
        Assert.Equal("Full:1", StitchesAt(p, 0, 0))
        Assert.Equal("Full:1", StitchesAt(p, 2, 2))
    End Sub

    <Fact>
    Public Sub SelectionIsCopiedMovedPastedAndTheMoveUndone()
        Dim p As aPattern = NewPattern(30, 30)
        p.SetStitch(New aGridPoint(2, 2))
        p.SetStitch(New aGridPoint(3, 3), aStitch.stitchType.Full, 2)
        p.StopUndo()
        Dim bmp As New Bitmap(300, 300)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim img As New aPatImage(g, p)

        ' The area from (1,1) to (4,4) covers both stitches.
        Dim sel As New aPatternSelector(New aGridPoint(1, 1), aPatternSelector.SelectorType.Selecting, p, g, img)
        sel.SetSizePoint(New aGridPoint(4, 4))
        sel.DefineSelectorArea()
        sel.SelectIt()
        Dim clip As New PCSClipBoard
        ' The content goes to the clipboard object before the move, for the paste below.
        clip.SetPattern(sel.theContentPattern)
        ' A move of 10 columns, once finalised, leaves (2,2) empty and puts the stitches at (12,2)
        ' and (13,3).
        sel.MoveSelector(10, 0)
        sel.FinalizeIt()
        p.StopUndo()
        Assert.Equal("", StitchesAt(p, 2, 2))
        Assert.Equal("Full:1", StitchesAt(p, 12, 2))
        Assert.Equal("Full:2", StitchesAt(p, 13, 3))

        ' The paste keeps each cell's offset from the selection's corner (1,1), so (2,2) lands at
        ' (21,21).
        Dim paste As New aPatternSelector(New aGridPoint(20, 20), aPatternSelector.SelectorType.BackgroundCopy, p, clip.thePattern, g, img)
        paste.FinalizeIt()
        p.StopUndo()
        Assert.Equal("Full:1", StitchesAt(p, 21, 21))
        Assert.Equal("Full:2", StitchesAt(p, 22, 22))

        ' Two Undos take back the paste and then the move, each closed by its own StopUndo.
        p.Undo()
        p.Undo()
        Assert.Equal("Full:1", StitchesAt(p, 2, 2))
        Assert.Equal("Full:2", StitchesAt(p, 3, 3))
        Assert.Equal("", StitchesAt(p, 12, 2))

        ' An area reaching past the left edge is cut at the edge.
        p.EraseArea(New Rectangle(-2, 2, 4, 1))
        ' The area covers only x from -2 to 1 of row 2, so (2,2) keeps its stitch.
        Assert.Equal("Full:1", StitchesAt(p, 2, 2))
    End Sub

    ''' <summary>A full stitch, part stitches, a knot, a bead and a line, in the three colours of NewPattern.</summary>
    Private Sub DrawEachKind(ByVal p As aPattern)
        p.SetStitch(New aGridPoint(1, 1), aStitch.stitchType.Full, 0)
        p.SetStitch(New aGridPoint(2, 1, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.Half, 1)
        p.SetStitch(New aGridPoint(3, 1, aGridPoint.subPoint.LowerRight), aStitch.stitchType.Quarter, 2)
        ' The quarter and three-quarter stitches share cell (3,1) at different sub points.
        p.SetStitch(New aGridPoint(3, 1, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.ThreeQuarter, 1)
        p.SetStitch(New aGridPoint(5, 5, aGridPoint.subPoint.Center), aStitch.stitchType.FrenchKnot, 2)
        p.SetStitch(New aGridPoint(7, 7), aStitch.stitchType.Bead, 0)
        Dim l As New aLine(New aGridPoint(0, 0, aGridPoint.subPoint.UpperLeft), New aGridPoint(4, 9, aGridPoint.subPoint.Center))
        l.thepaletteindex = 1
        p.SetLine(l)
    End Sub

    ''' <summary>The 25x15 drawing of q has p's palette, stitches, line, knot and bead.</summary>
    Private Sub AssertSameDrawing(ByVal p As aPattern, ByVal q As aPattern)
        Assert.Equal(3, q.thePalette.EntryCount)
        For i As Integer = 0 To 2
            ' Each palette entry must match by Equals.
            Assert.True(q.thePalette.Entry(i).Equals(p.thePalette.Entry(i)))
        Next
        ' Every cell of the 25x15 grid must print the same.
        For x As Integer = 0 To 24
            For y As Integer = 0 To 14
                Assert.Equal(StitchesAt(p, x, y), StitchesAt(q, x, y))
            Next
        Next
        ' Lines are compared by theHashKey and knots by Equals; for the bead, only its palette
        ' index is checked.
        Assert.Equal(CType(p.GetAllLines()(0), aLine).theHashKey, CType(q.GetAllLines()(0), aLine).theHashKey)
        Assert.True(CType(q.GetAllFrenchKnots()(0), aFrenchKnot).Equals(p.GetAllFrenchKnots()(0)))
        Assert.Equal(0, CType(q.GetAllBeads()(0), aBead).thepaletteindex)
    End Sub

    <Fact>
    Public Sub SavedPatternLoadsBackTheSame()
        Dim p As aPattern = NewPattern(25, 15)
        p.Title = "Round trip"
        p.ClothColor = Color.Beige
        DrawEachKind(p)
        Dim n As New aNote
        n.Title = "A note"
        n.ChangePatternLocationTo(New aGridPoint(6, 2))
        p.CreateNewNote(n)
        Dim path As String = IO.Path.GetTempFileName()
        ' Save returns 0 and clears Modified.
        Assert.Equal(0, p.Save(path))
        Assert.False(p.Modified)

        Dim q As New aPattern
        Assert.Equal(0, q.Load(path))
        IO.File.Delete(path)
        Assert.Equal("Round trip", q.Title)
        Assert.Equal(25, q.Width)
        Assert.Equal(15, q.Height)
        Assert.Equal(Color.Beige.ToArgb, q.ClothColor.ToArgb)
        AssertSameDrawing(p, q)
        Assert.Equal("A note", CType(q.theNotes(0), aNote).Title)
        Assert.Equal(6, CType(q.theNotes(0), aNote).thePatternLocation.X)
        ' A loaded pattern starts unmodified.
        Assert.False(q.Modified)
    End Sub

    <Fact>
    Public Sub Release7ExportReadsBackWithTheSameStitchesPaletteAndSize()
        Dim p As aPattern = NewPattern(25, 15)
        p.SetStitch(New aGridPoint(1, 2), aStitch.stitchType.Full, 0)
        DrawEachKind(p)
        Dim path As String = IO.Path.GetTempFileName()
        Assert.Equal(0, p.SaveRel7Pattern(path))

        Dim q As New aPattern
        Assert.Equal(0, q.Load(path))
        IO.File.Delete(path)
        ' Integer division keeps the major release, e.g. any value from 70000 to 79999 gives 7.
        Assert.Equal(7, q.SaveVersion \ 10000)
        Assert.Equal(25, q.Width)
        Assert.Equal(15, q.Height)
        AssertSameDrawing(p, q)
    End Sub

    <Fact>
    Public Sub FileWithAWrongHeaderIsRefused()
        Dim path As String = IO.Path.GetTempFileName()
        ' The buffer is 401 bytes (indexes 0 to 400), all zero except the wrong header text.
        Dim b(400) As Byte
        Text.Encoding.ASCII.GetBytes("Not a pattern at all").CopyTo(b, 0)
        ' The header text stays wrong, and it is refused with 90000 and again with 123 at offset
        ' 57.
        BitConverter.GetBytes(90000).CopyTo(b, 57)
        IO.File.WriteAllBytes(path, b)
        Assert.Equal(CInt(aPattern.LoadStatus.InvalidFileFormat), New aPattern().Load(path))
        BitConverter.GetBytes(123).CopyTo(b, 57)
        IO.File.WriteAllBytes(path, b)
        Assert.Equal(CInt(aPattern.LoadStatus.InvalidFileFormat), New aPattern().Load(path))
        IO.File.Delete(path)
    End Sub

End Class
