''' <summary>
''' Checks pattern printing and image export from end to end. MakePattern builds a pattern with no
''' stitches whose palette holds red at index 0 and blue at index 1. PlainPrint wraps such a pattern
''' in a print job with every extra part switched off and equal margins, and Export renders a
''' pattern to a bitmap at a known size in pixels. The page-count tests change the sizing option,
''' call Adjust and then read TotalGridPages, and the printing test watches an output folder for the
''' finished job. The remaining tests check the print dialog, the print options saved with a
''' pattern, and the pixels of exported images.
''' </summary>
Public Class PrintTests

    ' A pattern with a red and a blue floss and no stitches.
    Private Function MakePattern(ByVal w As Integer, ByVal h As Integer) As aPattern
        Dim pat As New aPattern
        pat.Initialize(w, h, 14, 14)
        ' The palette is emptied first so that the two flosses added below are its only entries,
        ' red at index 0 and blue at index 1; the colour checks in the export test rely on that
        ' order.
        pat.thePalette.ClearAllEntries()
        For Each c As Color In New Color() {Color.Red, Color.Blue}
            Dim f As New Floss
            f.ManufacturerKey = "DMC"
            f.ManufacturerID = c.Name
            f.Color = c
            pat.thePalette.AddEntry(f, False, False)
        Next
        Return pat
    End Function

    ' Grid pages with nothing around the grid; the counts below hold on Letter and A4 paper.
    Private Function PlainPrint(ByVal pat As aPattern) As PCSPatternPrint
        Dim p As New PCSPatternPrint
        p.thePattern = pat
        p.PrintHeader = False
        p.PrintFooter = False
        p.PrintCopyright = False
        p.PrintPageNumbers = False
        p.PrintGridPalette = False
        p.PrintLineNumbers = False
        p.PrintOverlap = False
        p.PageMarginLeft = 50
        p.PageMarginRight = 50
        p.PageMarginTop = 50
        p.PageMarginBottom = 50
        Return p
    End Function

    <Fact>
    Public Sub PageCountFollowsStitchesPerInch()
        Dim p As PCSPatternPrint = PlainPrint(MakePattern(100, 100))
        p.SizeOption = PCSPatternPrint.PSizeOption.StitchesPerInch
        p.PrintSizeSPI = 10
        ' Adjust recomputes the layout, so TotalGridPages is read only after it runs, and again
        ' after the second change. At 10 stitches per inch the 100 stitches make 10 inches a side,
        ' which takes 2 pages; at 5 per inch they make 20 inches a side, which takes 6.
        p.Adjust()
        Assert.Equal(2, p.TotalGridPages)
        p.PrintSizeSPI = 5
        p.Adjust()
        Assert.Equal(6, p.TotalGridPages)
    End Sub

    <Fact>
    Public Sub FitToPageCountUsesAsManyPagesAsAllowed()
        Dim p As PCSPatternPrint = PlainPrint(MakePattern(300, 300))
        p.SizeOption = PCSPatternPrint.PSizeOption.FitToMaxPages
        ' With FitToMaxPages the 300-stitch pattern is expected to spread over every page allowed,
        ' so the limit of 4 is also the result; FitToPage then puts it on a single page whatever
        ' that count says.
        p.SizeFitToPageCount = 4
        p.Adjust()
        Assert.Equal(4, p.TotalGridPages)
        p.SizeOption = PCSPatternPrint.PSizeOption.FitToPage
        p.Adjust()
        Assert.Equal(1, p.TotalGridPages)
    End Sub

    <Fact>
    Public Sub PrintingEveryPartReachesThePrinter()
        Dim pat As aPattern = MakePattern(120, 120)
        ' A single blue stitch, at palette index 1, so that the grid pages and the legend have
        ' something to show.
        pat.SetStitch(New aGridPoint(3, 4), aStitch.stitchType.Full, 1)
        Dim p As New PCSPatternPrint
        p.thePattern = pat
        p.SizeOption = PCSPatternPrint.PSizeOption.StitchesPerInch
        p.PrintSizeSPI = 10
        p.PrintHeader = True
        p.HeaderString = "<T> <DT>"
        p.PrintFooter = True
        p.PrintGridPalette = True
        p.InfoSheetPrint = True
        p.InfoSheetPrintLegend = True
        p.MapLegendFamilies = False
        ' The PDF printer of .ci/setup writes each job, whoever printed it, to a new file in ~/PDF.
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")).FullName
        ' Files that existed before the job are remembered, so an earlier job with the same page
        ' count cannot pass the test.
        Dim before As New List(Of String)(IO.Directory.GetFiles(folder))
        ' No separate print call follows: assigning the action is the last step before the wait.
        ' At 10 per inch the 120 stitches make 12 inches a side, which the next assertion expects
        ' to fill 4 grid pages.
        p.theAction = PCSPatternPrint.PAction.Print
        Assert.Equal(4, p.TotalGridPages)
        ' The information sheet and the four grid pages.
        Dim printed As Boolean = False
        ' The folder is polled up to 150 times, 200 ms apart, so for about 30 seconds. "/Count 5"
        ' is the total of the PDF page tree.
        For i As Integer = 1 To 150
            For Each f As String In IO.Directory.GetFiles(folder)
                If Not before.Contains(f) AndAlso IO.File.ReadAllText(f).Contains("/Count 5") Then printed = True
            Next
            If printed Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.True(printed)
    End Sub

    <Fact>
    Public Sub DialogShowsThePatternsOptionsAndPrintKeepsTheChangedOnes()
        ' The program's globals are set up only once for each process.
        If gFlossLists Is Nothing Then InitializePCStitch()
        Dim pat As aPattern = MakePattern(30, 30)
        pat.PrintSizeOption = 2 ' stitches per inch
        pat.PrintSizeSPI = 10
        pat.PrintHeader = True
        Dim frm As New frmPrintPreview(pat)
        frm.Show()
        Assert.True(frm.rbSizeSPI.Checked)
        Assert.True(frm.txtHeaderText.Enabled)
        ' The radio button's Tag carries the size option it stands for.
        Assert.Equal(PCSPatternPrint.PSizeOption.StitchesPerInch, frm.rbSizeSPI.Tag)
        frm.txtSizeSPI.Value = 20
        frm.cbPrintHeader.Checked = False
        Assert.False(frm.txtHeaderText.Enabled)
        ' Clicking Print writes the dialog's values back into the pattern and marks the pattern as
        ' modified.
        frm.btnPrint.PerformClick()
        Assert.Equal(20, pat.PrintSizeSPI)
        Assert.False(pat.PrintHeader)
        Assert.True(pat.Modified)

        ' In centimetres the pattern's per-inch value is shown and stored converted.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.UnitOfMeasure, 2)
        Try
            Dim frmCm As New frmPrintPreview(pat)
            frmCm.Show()
            ' The pattern stores 20 per inch, which shows as 20 / 2.54 = 7.87 per centimetre.
            Assert.InRange(CDbl(frmCm.txtSizeSPI.Value), 7.8, 7.9)
            frmCm.txtSizeSPI.Value = 6
            frmCm.btnPrint.PerformClick()
            ' 6 per centimetre × 2.54 = 15.24 per inch, which is stored as 15.
            Assert.Equal(15, pat.PrintSizeSPI)
        Finally
            ' The unit is a global option, so it is put back in Finally; a failed assertion would
            ' otherwise leave later tests measuring in the changed unit.
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.UnitOfMeasure, 1)
        End Try
    End Sub

    <Fact>
    Public Sub PrintOptionsAreSavedWithThePattern()
        Dim pat As aPattern = MakePattern(10, 10)
        pat.PrintSizeSPI = 17
        ' The value is flipped so that it differs from what a new aPattern starts with; a load
        ' that skipped this field would then fail the test.
        pat.PrintOverlap = Not pat.PrintOverlap
        pat.PrintFooterString = "<T> footer"
        Dim path As String = IO.Path.GetTempFileName()
        pat.Save(path)
        Dim loaded As New aPattern
        loaded.Load(path)
        ' The temporary file is deleted before the assertions, so a failing test leaves nothing
        ' behind.
        IO.File.Delete(path)
        Assert.Equal(17, loaded.PrintSizeSPI)
        Assert.Equal(pat.PrintOverlap, loaded.PrintOverlap)
        Assert.Equal("<T> footer", loaded.PrintFooterString)
    End Sub

    ''' <summary>
    ''' Builds the image once, with no border, grid lines or numbers, so that each stitch is a plain
    ''' 10 × 10 block of its floss colour.
    ''' </summary>
    Private Function Export(ByVal pat As aPattern) As PCSPatternExport
        Dim ex As New PCSPatternExport
        ex.thePattern = pat
        ex.DPI = 140 ' 10 pixels a stitch on 14 count
        ex.BorderSize = 0
        ex.StitchsDisplayAs = aPattern.StitchesRenderAs.SolidBlocks
        ex.DisplayGridLines = False
        ex.DisplayLineNumbers = False
        ex.BuildImage()
        Return ex
    End Function

    <Fact>
    Public Sub ExportedImageHasTheStitchColoursInTheirCells()
        Dim pat As aPattern = MakePattern(4, 3)
        pat.SetStitch(New aGridPoint(1, 1), aStitch.stitchType.Full, 0)
        pat.SetStitch(New aGridPoint(3, 2), aStitch.stitchType.Full, 1)
        Dim img As Bitmap = Export(pat).theImage
        ' 4 × 3 stitches at 10 pixels each make 40 × 30 pixels.
        Assert.Equal(New Size(40, 30), img.Size)
        ' (15, 15) is the middle of cell (1, 1), which spans pixels 10 to 19, and that cell holds
        ' red from index 0. (35, 25) is the middle of the blue cell (3, 2), and (5, 5) lies in the
        ' empty cell (0, 0).
        Assert.Equal(Color.Red.ToArgb, img.GetPixel(15, 15).ToArgb)
        Assert.Equal(Color.Blue.ToArgb, img.GetPixel(35, 25).ToArgb)
        Assert.Equal(Color.White.ToArgb, img.GetPixel(5, 5).ToArgb)
    End Sub

    <Fact>
    Public Sub LineNumbersArePrintedInTheMarginAtBoldLines()
        Dim ex As New PCSPatternExport
        ex.thePattern = MakePattern(20, 20)
        ex.DPI = 140
        ex.BorderSize = 0
        ex.LineNumberFontSize = 10 ' a margin of 19 pixels
        ex.BuildImage()
        Dim img As Bitmap = ex.theImage
        ' A margin of 19 pixels plus 20 stitches × 10 pixels gives 219.
        Assert.Equal(219, img.Width)
        ' "10" is centred over the bold line at column 10, above the grid; nothing is over column 5.
        Assert.True(DarkIn(img, New Rectangle(19 + 100 - 9, 0, 18, 19)))
        Assert.False(DarkIn(img, New Rectangle(19 + 50 - 9, 0, 18, 19)))
    End Sub

    ''' <summary>
    ''' Returns True as soon as any pixel in r is below half brightness; Right and Bottom are
    ''' exclusive, so r covers exactly Width × Height pixels.
    ''' </summary>
    Private Function DarkIn(ByVal img As Bitmap, ByVal r As Rectangle) As Boolean
        For x As Integer = r.Left To r.Right - 1
            For y As Integer = r.Top To r.Bottom - 1
                If img.GetPixel(x, y).GetBrightness < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

End Class
