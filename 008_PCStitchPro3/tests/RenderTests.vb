''' <summary>
''' Checks how patterns are drawn. SmallPattern loads the DMC floss list found beside the program's
''' assembly and builds a pattern whose only palette entry is floss 310. Each test sets stitches,
''' lines or text on such a pattern, builds an aPatImage, a thumbnail or a text run, and reads sizes
''' or pixels. The pixel coordinates rest on 20 pixels a stitch at 100 percent, so cell (x, y) spans
''' x*20 to x*20+19. An aPatImage keeps following its pattern after it is built: stitches set later
''' and changes of zoom reach the same image without building a new one.
''' </summary>
Public Class RenderTests

    ' A white 3x3 pattern with black (DMC 310) as palette entry 0, drawn as solid blocks without
    ' grid lines, at 100 percent: 20 pixels a stitch.
    Private Function SmallPattern(ByVal w As Integer, ByVal h As Integer) As aPattern
        Dim theList As New ColorList
        ' The floss file is looked up next to the assembly that holds ColorList, not in the
        ' working directory.
        theList.LoadFromFile(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ColorList).Assembly.Location), "Flosses", "DMC.col"))
        Dim p As New aPattern
        p.Initialize(w, h, 14, 14)
        p.thePalette.AddEntry(theList.GetFloss("310"), False, False)
        ' The one entry is made the selected colour.
        p.thePalette.SelectedIndex = 0
        p.DisplayGridLines = False
        p.SetStitchesDisplayAs(aPattern.StitchesRenderAs.SolidBlocks)
        Return p
    End Function

    <Fact>
    Public Sub FullStitchIsDrawnInItsFlossColour()
        Dim p As aPattern = SmallPattern(3, 3)
        p.SetStitch(New aGridPoint(1, 1), aStitch.stitchType.Full, 0)
        Dim img As New aPatImage(Nothing, p)
        ' 3 stitches × 20 pixels gives a width of 60.
        Assert.Equal(60, img.PatImage.Width)
        ' (30, 30) is the middle of cell (1, 1); (10, 10) lies in the empty cell (0, 0).
        Assert.Equal(Color.Black.ToArgb, img.PatImage.GetPixel(30, 30).ToArgb)
        Assert.Equal(Color.White.ToArgb, img.PatImage.GetPixel(10, 10).ToArgb)
    End Sub

    <Fact>
    Public Sub StitchSetLaterIsRedrawnAndReported()
        Dim p As aPattern = SmallPattern(3, 3)
        Dim img As New aPatImage(Nothing, p)
        Dim reported As Rectangle = Rectangle.Empty
        ' The handler keeps the last area the image reports as changed.
        AddHandler img.PatImageChange, Sub(s As Object, e As PatImageEventArgs) reported = e.ImageArea
        ' The stitch is set only after the image exists, so only the change notification can get
        ' it drawn.
        p.SetStitch(New aGridPoint(2, 0), aStitch.stitchType.Full, 0)
        ' Cell (2, 0) spans x 40 to 59 and y 0 to 19.
        Assert.Equal(New Rectangle(40, 0, 20, 20), reported)
        Assert.Equal(Color.Black.ToArgb, img.PatImage.GetPixel(50, 10).ToArgb)
    End Sub

    <Fact>
    Public Sub HalfStitchCoversOnlyItsDiagonal()
        Dim p As aPattern = SmallPattern(1, 1)
        p.SetStitch(New aGridPoint(0, 0, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.Half, 0)
        Dim img As New aPatImage(Nothing, p)
        ' (3, 3) and (16, 16) lie on the diagonal from the upper left corner to the lower right
        ' one; (17, 2) is near the upper right corner, away from that diagonal.
        Assert.Equal(Color.Black.ToArgb, img.PatImage.GetPixel(3, 3).ToArgb)
        Assert.Equal(Color.Black.ToArgb, img.PatImage.GetPixel(16, 16).ToArgb)
        Assert.Equal(Color.White.ToArgb, img.PatImage.GetPixel(17, 2).ToArgb)
    End Sub

    <Fact>
    Public Sub ZoomRebuildsTheImageLarger()
        Dim p As aPattern = SmallPattern(3, 3)
        p.SetStitch(New aGridPoint(2, 2), aStitch.stitchType.Full, 0)
        Dim img As New aPatImage(Nothing, p)
        ' Setting the zoom on the pattern rebuilds the existing image at 40 pixels a stitch: 3 ×
        ' 40 = 120, and (100, 100) falls in cell (2, 2), which spans 80 to 119.
        p.DisplayZoom = 200
        Assert.Equal(120, img.PatImage.Width)
        Assert.Equal(40, img.PixelsPerStitchX)
        Assert.Equal(Color.Black.ToArgb, img.PatImage.GetPixel(100, 100).ToArgb)
    End Sub

    <Fact>
    Public Sub SymbolsAreDrawnOnALargePattern()
        Dim p As aPattern = SmallPattern(100, 100)
        p.SetStitch(New aGridPoint(1, 1), aStitch.stitchType.Full, 0)
        p.SetStitchesDisplayAs(aPattern.StitchesRenderAs.Symbols)
        Dim img As New aPatImage(Nothing, p)
        Dim dark As Integer = 0
        ' Cell (1, 1) covers pixels 20 to 39 both ways, 400 pixels in all; a dark count from 1 to
        ' 399 means a symbol was drawn, neither an empty cell nor a solid block.
        For x As Integer = 20 To 39
            For y As Integer = 20 To 39
                If img.PatImage.GetPixel(x, y).GetBrightness < 0.5 Then dark += 1
            Next
        Next
        Assert.InRange(dark, 1, 399)
    End Sub

    <Fact>
    Public Sub DashedAndDottedLinesShowGaps()
        For Each theStyle As aLine.LineStyle In New aLine.LineStyle() {aLine.LineStyle.Dashed, aLine.LineStyle.Dots}
            Dim p As aPattern = SmallPattern(10, 1)
            ' The line runs at y = 10 from the centre of (0, 0) to the centre of (9, 0), that is
            ' from x = 10 to x = 190.
            p.SetLine(New aLine(0, 0, aGridPoint.subPoint.Center, 9, 0, aGridPoint.subPoint.Center, 0, theStyle))
            Dim img As New aPatImage(Nothing, p)
            Dim white As Integer = 0
            ' The scan covers 151 pixels; between 10 and 140 white ones means the line has gaps
            ' but is still drawn.
            For x As Integer = 20 To 170
                If img.PatImage.GetPixel(x, 10).ToArgb = Color.White.ToArgb Then white += 1
            Next
            Assert.InRange(white, 10, 140)
        Next
    End Sub

    <Fact>
    Public Sub ThumbnailShowsTheStitch()
        Dim p As aPattern = SmallPattern(10, 5)
        p.SetStitch(New aGridPoint(9, 4), aStitch.stitchType.Full, 0)
        Dim t As New aThumbnail(p)
        Dim bmp As Bitmap = t.GetThumbnail()
        ' 10 × 5 stitches at 10 pixels each make 100 × 50, and (95, 45) is the middle of cell (9,
        ' 4).
        Assert.Equal(100, bmp.Width)
        Assert.Equal(50, bmp.Height)
        Assert.Equal(Color.Black.ToArgb, bmp.GetPixel(95, 45).ToArgb)
        Assert.Equal(Color.White.ToArgb, bmp.GetPixel(5, 5).ToArgb)
    End Sub

    <Fact>
    Public Sub TypedTrueTypeTextBecomesStitches()
        Dim p As aPattern = SmallPattern(50, 50)
        Dim run As New PCSText(p)
        run.InitSettings("", "DejaVu Sans", True, False, False, False, 16, PCSText.aFontAlingment.Left)
        run.ProcessKey("I"c)
        run.ProcessKey("I"c)
        Dim w As Integer = run.thePattern.Width
        Assert.True(w > 1)
        ' The height of the run equals the size of 16 passed to InitSettings.
        Assert.Equal(16, run.thePattern.Height)
        Assert.False(run.thePattern.IsEmpty)
        ' After typing, the cursor sits in the last column of the run, w − 1.
        Assert.Equal(w - 1, run.GetCursorPosition.X)
        ' ChrW(8) is a backspace: it removes the last letter, so the run becomes narrower.
        run.ProcessKey(ChrW(8))
        Assert.True(run.thePattern.Width < w)
    End Sub

    <Fact>
    Public Sub TypedLetterIsStitchedWhole()
        Dim run As New PCSText(SmallPattern(50, 50))
        run.InitSettings("", "DejaVu Sans", False, False, False, False, 12, PCSText.aFontAlingment.Left)
        run.ProcessKey("o"c)
        ' an o is a ring: each row of it has stitches on its left and on its right side
        For y As Integer = 0 To run.thePattern.Height - 1
            Dim n As Integer = 0
            For x As Integer = 0 To run.thePattern.Width - 1
                If run.thePattern.GetAllStitchesAt(New aGridPoint(x, y)).theStitches.Count > 0 Then n += 1
            Next
            Assert.NotEqual(1, n)
        Next
    End Sub

End Class
