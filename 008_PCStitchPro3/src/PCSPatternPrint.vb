Option Strict Off
Option Explicit On

''' <summary>
''' The print job behind frmPrintPreview. It lays the pattern out on grid pages at the chosen size
''' and previews or prints them, after the information sheet, through one PrintDocument. The
''' settings give margins in hundredths of an inch; the pages are laid out and drawn in points.
''' Each grid page is drawn by PCSPatternExport and scaled onto the paper.
''' </summary>
Public Class PCSPatternPrint

    ' The values match the Tags the dialog's handlers read, the printing options and the
    ' gGridPalPrintAt IDs.
    Public Enum PSizeOption
        FitToPage = 1
        FitToMaxPages = 2
        StitchesPerInch = 3
        Optimized = 4
    End Enum
    Public Enum PPageRange
        All = 0
        PageRange = 1
        None = 3
    End Enum
    Public Enum PLocation
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
    End Enum
    Public Enum PAction
        Preview = 1
        Print = 2
    End Enum

    Private Class InfoLine
        Public Text As String
        Public TheFont As Font
        Public Legend As Boolean ' a legend row: Text is the entry's index, or "" for the titles
    End Class

    Private Const PT As Single = 0.72F ' points in a hundredth of an inch
    Private WithEvents lDoc As New Printing.PrintDocument
    Private lAction As PAction
    Private lPattern As aPattern

    ' the layout worked out by Adjust, in points
    Private lBody As RectangleF ' the page inside its margins
    Private lGridArea As RectangleF
    Private lPalArea As RectangleF
    Private lBelowGrid As RectangleF ' copyright and page number line
    Private lLineNumberMargin As Single
    Private lSPI As Double
    Private lPerPageX, lPerPageY, lOverlap, lPagesAcross, lPagesDown As Integer
    Private lPalRowHeight, lPalCellWidth As Single
    Private lPalCols, lPalRows As Integer
    Private lHeaderFont, lFooterFont, lPalFont As Font
    Private lMeasure As Graphics ' measures text in points

    ' the state of a job being printed
    Private lExport As PCSPatternExport
    Private lPPS As Integer ' pixels per stitch of the grid images
    Private lGridPages As New ArrayList
    Private lNextPage As Integer
    Private lInfoLines As New ArrayList
    Private lInfoIndex As Integer

    Private Shared Function Opt(ByVal theOption As PCStitchOptions.PCSOption) As PCStitchOptions.PCSOptionValue
        Return PCStitchOptions.GetOption(theOption)
    End Function

#Region "Settings"
    Public Property thePattern() As aPattern
        Get
            thePattern = lPattern
        End Get
        Set(ByVal Value As aPattern)
            ' The pattern is laid out at once, so its page count is known.
            lPattern = Value
            Adjust()
        End Set
    End Property
    Public Property TheRichTextControl As RichTextBox
    Public Property SizeOption As PSizeOption = CType(Opt(PCStitchOptions.PCSOption.PrintSizeOption).theNumber, PSizeOption)
    Public Property PrintSizeSPI As Integer = Opt(PCStitchOptions.PCSOption.PrintSizeSPI).theNumber
    Public Property SizeFitToPageCount As Integer = Opt(PCStitchOptions.PCSOption.SizeFitToPageCount).theNumber
    Public Property SizeOptimalSPI As Integer = Opt(PCStitchOptions.PCSOption.OptimalSPI).theNumber
    Public Property GridPageRange As PPageRange = PPageRange.All
    Public Property GridPageRangeStart As Integer = 1
    Public Property GridPageRangeEnd As Integer
    Public Property StitchesPrintAs As aPattern.StitchesRenderAs = CType(Opt(PCStitchOptions.PCSOption.StitchesPrintAs).theNumber, aPattern.StitchesRenderAs)
    Public Property LinesPrintAs As aPattern.LinesRenderAs = CType(Opt(PCStitchOptions.PCSOption.LinesPrintAs).theNumber, aPattern.LinesRenderAs)
    Public Property InfoSheetPrint As Boolean = Opt(PCStitchOptions.PCSOption.PrintInfoSheet).theBoolean
    Public Property PrintHeader As Boolean = Opt(PCStitchOptions.PCSOption.HeaderPrint).theBoolean
    Public Property HeaderString As String = Opt(PCStitchOptions.PCSOption.HeaderText).theString
    Public Property HeaderFontName As String = Opt(PCStitchOptions.PCSOption.HeaderFontName).theString
    Public Property HeaderFontSize As Integer = Opt(PCStitchOptions.PCSOption.HeaderFontSize).theNumber
    Public Property HeaderFontStyle As FontStyle = CType(Opt(PCStitchOptions.PCSOption.HeaderFontStyle).theNumber, FontStyle)
    Public Property PrintFooter As Boolean = Opt(PCStitchOptions.PCSOption.FooterPrint).theBoolean
    Public Property FooterString As String = Opt(PCStitchOptions.PCSOption.FooterText).theString
    Public Property FooterFontName As String = Opt(PCStitchOptions.PCSOption.FooterFontName).theString
    Public Property FooterFontSize As Integer = Opt(PCStitchOptions.PCSOption.FooterFontSize).theNumber
    Public Property FooterFontStyle As FontStyle = CType(Opt(PCStitchOptions.PCSOption.FooterFontStyle).theNumber, FontStyle)
    Public Property PrintCopyright As Boolean = Opt(PCStitchOptions.PCSOption.PrintCopyright).theBoolean
    Public Property PrintGridPalette As Boolean = Opt(PCStitchOptions.PCSOption.PrintGridPalette).theBoolean
    Public Property GridPaletteLocation As PLocation = CType(Opt(PCStitchOptions.PCSOption.GridPaletteLocation).theNumber, PLocation)
    Public Property GridPalColor As Boolean = Opt(PCStitchOptions.PCSOption.GridPaletteColor).theBoolean
    Public Property GridPalDesc As Boolean = Opt(PCStitchOptions.PCSOption.GridPaletteDesc).theBoolean
    Public Property GridPalFontName As String = Opt(PCStitchOptions.PCSOption.GridPalFontName).theString
    Public Property GridPalFontSize As Integer = Opt(PCStitchOptions.PCSOption.GridPalFontSize).theNumber
    Public Property GridPalFontStyle As FontStyle = CType(Opt(PCStitchOptions.PCSOption.GridPalFontStyle).theNumber, FontStyle)
    Public Property PrintPageNumbers As Boolean = Opt(PCStitchOptions.PCSOption.PrintPageNumbers).theBoolean
    Public Property PrintNoteIcons As Boolean = Opt(PCStitchOptions.PCSOption.PrintNoteIcons).theBoolean
    Public Property PrintOverlap As Boolean = Opt(PCStitchOptions.PCSOption.PrintPageOverlap).theBoolean
    Public Property OverlapCount As Integer = Opt(PCStitchOptions.PCSOption.PageOverlapCount).theNumber
    Public Property PrintGridLines As Boolean = Opt(PCStitchOptions.PCSOption.PrintGridlines).theBoolean
    Public Property PrintLineNumbers As Boolean = Opt(PCStitchOptions.PCSOption.PrintLineNumbers).theBoolean
    Public Property PageMarginLeft As Integer = Opt(PCStitchOptions.PCSOption.PageMarginLeft).theNumber
    Public Property PageMarginRight As Integer = Opt(PCStitchOptions.PCSOption.PageMarginRight).theNumber
    Public Property PageMarginTop As Integer = Opt(PCStitchOptions.PCSOption.PageMarginTop).theNumber
    Public Property PageMarginBottom As Integer = Opt(PCStitchOptions.PCSOption.PageMarginBottom).theNumber
    Public Property HeaderMargin As Integer = Opt(PCStitchOptions.PCSOption.HeaderMargin).theNumber
    Public Property FooterMargin As Integer = Opt(PCStitchOptions.PCSOption.FooterMargin).theNumber
    Public Property GridPalMargin As Integer = Opt(PCStitchOptions.PCSOption.GridPalMargin).theNumber
    Public Property MapLegendFamilies As Boolean = Opt(PCStitchOptions.PCSOption.MapFlossFamilies).theBoolean
    Public Property DefaultLegendFamily As String = Opt(PCStitchOptions.PCSOption.DefaultFlossFamily).theString
    Public Property MapLegendFamilyList As ArrayList = Opt(PCStitchOptions.PCSOption.FlossMapFamilies).theList
    Public Property InfoSheetPrintLegend As Boolean = Opt(PCStitchOptions.PCSOption.InfoSheetPrintLegend).theBoolean
    Public Property InfoSheetPrintInstructions As Boolean = Opt(PCStitchOptions.PCSOption.InfoSheetPrintInstructions).theBoolean
    Public Property InfoSheetPrintNotes As Boolean = Opt(PCStitchOptions.PCSOption.InfoSheetPrintNotes).theBoolean
    Public Property InfoSheetPrintInstNotes As Boolean = Opt(PCStitchOptions.PCSOption.InfoSheetPrintInstNotes).theBoolean
    Public Property LegendColor As Boolean = Opt(PCStitchOptions.PCSOption.LegendColor).theBoolean
    Public Property LegendStrands As Boolean = Opt(PCStitchOptions.PCSOption.LegendStrands).theBoolean
    Public Property LegendManuKey As Boolean = Opt(PCStitchOptions.PCSOption.LegendManuKey).theBoolean
    Public Property LegendDescription As Boolean = Opt(PCStitchOptions.PCSOption.LegendDesc).theBoolean

    Public ReadOnly Property Printer() As String
        Get
            Printer = lDoc.PrinterSettings.PrinterName
        End Get
    End Property

    ''' <summary>
    ''' The number of grid pages at the size worked out by the last Adjust.
    ''' </summary>
    Public ReadOnly Property TotalGridPages() As Integer
        Get
            TotalGridPages = lPagesAcross * lPagesDown
        End Get
    End Property

    ''' <summary>
    ''' Setting the action carries it out: Preview shows the pages, Print sends them to the printer.
    ''' </summary>
    Public Property theAction() As PAction
        Get
            theAction = lAction
        End Get
        Set(ByVal Value As PAction)
            lAction = Value
            lDoc.DocumentName = thePattern.Title
            ' Mono's preview keeps its own controller on the document: each action starts afresh.
            lDoc.PrintController = New Printing.StandardPrintController
            If lAction = PAction.Preview Then
                Dim dlg As New PrintPreviewDialog
                dlg.Document = lDoc
                PCStitchForms.ShowPCSDialog(dlg)
                dlg.Dispose()
            Else
                lDoc.Print()
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Chooses the printer, paper and orientation. The margins are the job's own.
    ''' </summary>
    Public Sub PrinterSetup()
        Dim dlg As New PageSetupDialog
        dlg.Document = lDoc
        dlg.AllowMargins = False
        PCStitchForms.ShowPCSDialog(dlg)
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Works out where the header, footer, grid palette and grid go on a grid page, then the
    ''' stitches per inch for the size option and the grid pages that takes.
    ''' </summary>
    Public Sub Adjust()
        ' The sheet is taken from the paper size, as Mono's Bounds already leave out the margins.
        Dim ps As Printing.PageSettings = lDoc.DefaultPageSettings
        Dim page As New SizeF(ps.PaperSize.Width * PT, ps.PaperSize.Height * PT)
        If ps.Landscape Then page = New SizeF(page.Height, page.Width)
        Dim top As Single = PageMarginTop * PT
        Dim bottom As Single = page.Height - PageMarginBottom * PT
        Dim left As Single = PageMarginLeft * PT
        Dim right As Single = page.Width - PageMarginRight * PT
        Dim h As Single

        If Not lHeaderFont Is Nothing Then
            lHeaderFont.Dispose()
            lFooterFont.Dispose()
            lPalFont.Dispose()
        End If
        lHeaderFont = New Font(HeaderFontName, HeaderFontSize, HeaderFontStyle, GraphicsUnit.Point)
        lFooterFont = New Font(FooterFontName, FooterFontSize, FooterFontStyle, GraphicsUnit.Point)
        lPalFont = New Font(GridPalFontName, GridPalFontSize, GridPalFontStyle, GraphicsUnit.Point)

        If lMeasure Is Nothing Then
            Dim bmp As New Bitmap(1, 1)
            bmp.SetResolution(72, 72)
            lMeasure = Graphics.FromImage(bmp)
        End If
        lBody = RectangleF.FromLTRB(left, top, right, bottom)
        If PrintHeader Then top += lHeaderFont.GetHeight(72) + HeaderMargin * PT
        If PrintFooter Then bottom -= lFooterFont.GetHeight(72) + FooterMargin * PT
        If PrintCopyright Or PrintPageNumbers Then
            bottom -= lFooterFont.GetHeight(72)
            lBelowGrid = RectangleF.FromLTRB(left, bottom, right, bottom + lFooterFont.GetHeight(72))
        End If

        If PrintGridPalette Then
            ' Every entry of the palette gets a cell: symbol, colour, ID and description.
            Dim i, n As Integer
            n = thePattern.thePalette.EntryCount
            lPalRowHeight = lPalFont.GetHeight(72) * 1.2F
            lPalCellWidth = 0
            For i = 0 To n - 1
                lPalCellWidth = Math.Max(lPalCellWidth, lMeasure.MeasureString(PalText(i), lPalFont).Width)
            Next
            lPalCellWidth += lPalRowHeight * If(GridPalColor, 2.5F, 1.5F)
            If GridPaletteLocation = PLocation.Top Or GridPaletteLocation = PLocation.Bottom Then
                lPalCols = Math.Max(1, CInt(Int((right - left) / lPalCellWidth)))
                lPalRows = (n + lPalCols - 1) \ lPalCols
                h = lPalRows * lPalRowHeight
                If GridPaletteLocation = PLocation.Top Then
                    lPalArea = New RectangleF(left, top, right - left, h)
                    top += h + GridPalMargin * PT
                Else
                    bottom -= h + GridPalMargin * PT
                    lPalArea = New RectangleF(left, bottom + GridPalMargin * PT, right - left, h)
                End If
            Else
                lPalRows = Math.Max(1, CInt(Int((bottom - top) / lPalRowHeight)))
                lPalCols = (n + lPalRows - 1) \ lPalRows
                h = lPalCols * lPalCellWidth
                If GridPaletteLocation = PLocation.Left Then
                    lPalArea = New RectangleF(left, top, h, bottom - top)
                    left += h + GridPalMargin * PT
                Else
                    right -= h + GridPalMargin * PT
                    lPalArea = New RectangleF(right + GridPalMargin * PT, top, h, bottom - top)
                End If
            End If
        End If
        lGridArea = RectangleF.FromLTRB(left, top, right, bottom)

        ' The line numbers print at their font size in a margin above and left of the grid.
        If PrintLineNumbers Then
            lLineNumberMargin = Opt(PCStitchOptions.PCSOption.LineNumberFontSize).theNumber
        Else
            lLineNumberMargin = 0
        End If

        Select Case SizeOption
            Case PSizeOption.FitToPage
                lSPI = SmallestSPI(Function(a As Integer, d As Integer) a = 1 AndAlso d = 1)
            Case PSizeOption.FitToMaxPages
                lSPI = SmallestSPI(Function(a As Integer, d As Integer) a * d <= SizeFitToPageCount)
            Case PSizeOption.Optimized
                ' The stitches grow from the minimum size until the pattern fills the pages it
                ' needs at that size.
                LayOut(SizeOptimalSPI)
                Dim across As Integer = lPagesAcross
                Dim down As Integer = lPagesDown
                lSPI = SmallestSPI(Function(a As Integer, d As Integer) a <= across AndAlso d <= down)
            Case Else
                lSPI = PrintSizeSPI
        End Select
        LayOut(lSPI)
    End Sub

    ''' <summary>
    ''' The fewest stitches per inch (the largest stitches) whose page count passes the test.
    ''' Fewer stitches per inch never need fewer pages, so halving the range finds it.
    ''' </summary>
    Private Function SmallestSPI(ByVal fits As Func(Of Integer, Integer, Boolean)) As Double
        Dim lo As Double = 0.1
        Dim hi As Double = 1000
        Dim mid As Double
        For i As Integer = 1 To 40
            mid = (lo + hi) / 2
            LayOut(mid)
            If fits(lPagesAcross, lPagesDown) Then hi = mid Else lo = mid
        Next
        SmallestSPI = hi
    End Function

    ''' <summary>
    ''' Stitches per grid page and pages across and down at theSPI stitches per inch across. A
    ''' stitch is as much higher than wide as the cloth count across is above the count down.
    ''' Each page after the first repeats the last lOverlap rows or columns of the one before.
    ''' </summary>
    Private Sub LayOut(ByVal theSPI As Double)
        Dim w As Double = 72 / theSPI
        Dim h As Double = w * thePattern.ClothCountX / thePattern.ClothCountY
        lPerPageX = Math.Max(1, CInt(Int((lGridArea.Width - lLineNumberMargin) / w)))
        lPerPageY = Math.Max(1, CInt(Int((lGridArea.Height - lLineNumberMargin) / h)))
        lOverlap = 0
        If PrintOverlap Then lOverlap = Math.Max(0, Math.Min(OverlapCount, Math.Min(lPerPageX, lPerPageY) - 1))
        lPagesAcross = PagesFor(thePattern.Width, lPerPageX)
        lPagesDown = PagesFor(thePattern.Height, lPerPageY)
    End Sub

    Private Function PagesFor(ByVal theStitches As Integer, ByVal thePerPage As Integer) As Integer
        If theStitches <= thePerPage Then
            PagesFor = 1
        Else
            PagesFor = 1 + CInt(Math.Ceiling((theStitches - thePerPage) / (thePerPage - lOverlap)))
        End If
    End Function

#Region "Printing"
    Private Sub lDoc_BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs) Handles lDoc.BeginPrint
        Dim i, first, last As Integer
        Adjust()

        first = 1
        last = TotalGridPages
        If GridPageRange = PPageRange.PageRange Then
            first = Math.Max(1, GridPageRangeStart)
            last = Math.Min(last, GridPageRangeEnd)
        ElseIf GridPageRange = PPageRange.None Then
            last = 0
        End If
        lGridPages.Clear()
        For i = first To last
            lGridPages.Add(i)
        Next
        lNextPage = 0

        lInfoLines.Clear()
        If InfoSheetPrint Then BuildInfoSheet()
        lInfoIndex = 0

        ' The grid images get about 300 pixels per inch, and the line numbers' font is scaled so
        ' that they print at their own size.
        lPPS = CInt(Math.Max(4, Math.Min(60, 300 / lSPI)))
        lExport = New PCSPatternExport
        With lExport
            .thePattern = thePattern
            .DPI = lPPS * thePattern.ClothCountX
            .BorderSize = 0
            .StitchsDisplayAs = StitchesPrintAs
            .LinesPrintAs = LinesPrintAs
            .DisplayGridLines = PrintGridLines
            .NormalGridlineWidth = Opt(PCStitchOptions.PCSOption.PNormalGridLineWidth).theNumber
            .NormalGridLineColor = Color.FromArgb(Opt(PCStitchOptions.PCSOption.PNormalGridLineColor).theNumber)
            .BoldGridlineWidth = Opt(PCStitchOptions.PCSOption.PBoldGridLineWidth).theNumber
            .BoldGridLineColor = Color.FromArgb(Opt(PCStitchOptions.PCSOption.PBoldGridLineColor).theNumber)
            .DisplayLineNumbers = PrintLineNumbers
            .LineNumberFontName = Opt(PCStitchOptions.PCSOption.LineNumberFontName).theString
            .LineNumberFontStyle = CType(Opt(PCStitchOptions.PCSOption.LineNumberFontStyle).theNumber, FontStyle)
            .LineNumberFontSize = Math.Max(1, CInt(Opt(PCStitchOptions.PCSOption.LineNumberFontSize).theNumber * lSPI / thePattern.ClothCountX))
            .PrintNoteIcons = PrintNoteIcons
            .OverlapHatchStyle = CType(Opt(PCStitchOptions.PCSOption.PageOverlapHatch).theNumber, Drawing2D.HatchStyle)
            .OverlapColor1 = Color.FromArgb(Opt(PCStitchOptions.PCSOption.PageOverlapColor1).theNumber)
            .OverlapColor2 = Color.FromArgb(Opt(PCStitchOptions.PCSOption.PageOverlapColor2).theNumber)
        End With
    End Sub

    Private Sub lDoc_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles lDoc.PrintPage
        e.Graphics.PageUnit = GraphicsUnit.Point
        If lInfoIndex < lInfoLines.Count Then
            PrintInfoPage(e.Graphics)
        ElseIf lNextPage < lGridPages.Count Then
            PrintGridPage(e.Graphics, CInt(lGridPages(lNextPage)))
            lNextPage += 1
        End If
        e.HasMorePages = lInfoIndex < lInfoLines.Count OrElse lNextPage < lGridPages.Count
    End Sub

    Private Sub lDoc_EndPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs) Handles lDoc.EndPrint
        If Not lExport Is Nothing Then lExport.Dispose()
        lExport = Nothing
    End Sub

    ''' <summary>
    ''' Grid pages are numbered across, then down. The stitches repeated from the page to the left
    ''' and above are shaded.
    ''' </summary>
    Private Sub PrintGridPage(ByVal g As Graphics, ByVal thePage As Integer)
        Dim col As Integer = (thePage - 1) Mod lPagesAcross
        Dim row As Integer = (thePage - 1) \ lPagesAcross
        Dim area As New Rectangle(col * (lPerPageX - lOverlap), row * (lPerPageY - lOverlap), 0, 0)
        area.Width = Math.Min(lPerPageX, thePattern.Width - area.X)
        area.Height = Math.Min(lPerPageY, thePattern.Height - area.Y)

        lExport.ShadeLeft = If(col > 0, lOverlap, 0)
        lExport.ShadeTop = If(row > 0, lOverlap, 0)
        lExport.AreaToExport = area
        lExport.BuildImage()
        ' A pixel is 1/lPPS of a stitch across and 1/ppsY of one down.
        Dim sw As Double = 72 / lSPI
        Dim ppsY As Integer = (lPPS * thePattern.ClothCountX) \ thePattern.ClothCountY
        g.DrawImage(lExport.theImage, lGridArea.X, lGridArea.Y, CSng(lExport.theImage.Width * sw / lPPS), _
            CSng(lExport.theImage.Height * sw * thePattern.ClothCountX / thePattern.ClothCountY / ppsY))
        ' Under Mono the printer reads the image's pixels only when the job ends, unless the image
        ' changes first: clearing it makes the printer take its own copy before the image is freed.
        Dim lg As Graphics = Graphics.FromImage(lExport.theImage)
        lg.Clear(Color.White)
        lg.Dispose()

        Dim center As New StringFormat
        center.Alignment = StringAlignment.Center
        center.FormatFlags = StringFormatFlags.NoWrap
        If PrintHeader Then DrawText(g, ExpandText(HeaderString), lHeaderFont, New RectangleF(lBody.X, lBody.Y, lBody.Width, lHeaderFont.GetHeight(72)), center)
        If PrintFooter Then DrawText(g, ExpandText(FooterString), lFooterFont, New RectangleF(lBody.X, lBody.Bottom - lFooterFont.GetHeight(72), lBody.Width, lFooterFont.GetHeight(72)), center)
        If PrintCopyright Then DrawText(g, thePattern.Copyright, lFooterFont, lBelowGrid)
        If PrintPageNumbers Then
            center.Alignment = StringAlignment.Far
            DrawText(g, "Page " & thePage & " of " & TotalGridPages, lFooterFont, lBelowGrid, center)
        End If
        center.Dispose()

        If PrintGridPalette Then
            Dim i, x, y As Integer
            Dim cell As RectangleF
            Dim down As Boolean = GridPaletteLocation = PLocation.Left Or GridPaletteLocation = PLocation.Right
            For i = 0 To thePattern.thePalette.EntryCount - 1
                If down Then
                    x = i \ lPalRows
                    y = i Mod lPalRows
                Else
                    x = i Mod lPalCols
                    y = i \ lPalCols
                End If
                cell = New RectangleF(lPalArea.X + x * lPalCellWidth, lPalArea.Y + y * lPalRowHeight, lPalRowHeight * 0.9F, lPalRowHeight * 0.9F)
                DrawSymbolCell(g, i, cell)
                If GridPalColor Then
                    cell.X += lPalRowHeight
                    g.FillRectangle(thePattern.thePalette.theBrush(i), cell)
                End If
                DrawText(g, PalText(i), lPalFont, New RectangleF(cell.Right + lPalRowHeight * 0.3F, cell.Y, lPalCellWidth, lPalRowHeight))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Text is drawn as a path: Mono's printer and its preview place plain text differently, while
    ''' both draw paths where the page units say.
    ''' </summary>
    Private Sub DrawText(ByVal g As Graphics, ByVal theText As String, ByVal theFont As Font, ByVal theRect As RectangleF, Optional ByVal theFormat As StringFormat = Nothing)
        Dim path As New Drawing2D.GraphicsPath
        If theFormat Is Nothing Then theFormat = StringFormat.GenericDefault
        path.AddString("" & theText, theFont.FontFamily, CInt(theFont.Style), theFont.SizeInPoints, theRect, theFormat)
        g.FillPath(Brushes.Black, path)
        path.Dispose()
    End Sub

    Private Function PalText(ByVal theIndex As Integer) As String
        Dim e As PaletteEntry = thePattern.thePalette.Entry(theIndex)
        PalText = e.ID
        If GridPalDesc Then PalText = PalText & " " & e.Description
    End Function

    ''' <summary>
    ''' Draws how an entry's stitches look on the grid pages: its symbol, its colour or its stitch.
    ''' </summary>
    Private Sub DrawSymbolCell(ByVal g As Graphics, ByVal theIndex As Integer, ByVal theCell As RectangleF)
        Dim e As PaletteEntry = thePattern.thePalette.Entry(theIndex)
        Dim r As New Rectangle(0, 0, 40, 40)
        Dim fore As Color = thePattern.thePalette.theSymbolColor(theIndex, aStitch.StitchStyle.FullStitch)
        Select Case StitchesPrintAs
            Case aPattern.StitchesRenderAs.SolidBlocks
                g.FillRectangle(thePattern.thePalette.theBrush(theIndex), theCell)
            Case aPattern.StitchesRenderAs.Stitches
                g.DrawImage(e.StitchImage(e.Color, Color.White, r), theCell)
            Case aPattern.StitchesRenderAs.VisibleSymbols
                g.DrawImage(e.SymbolImage(e.Color, r, fore), theCell)
            Case Else
                g.DrawImage(e.SymbolImage(Color.White, r, fore), theCell)
        End Select
        g.DrawRectangle(Pens.Black, theCell.X, theCell.Y, theCell.Width, theCell.Height)
    End Sub

    ''' <summary>
    ''' Header and footer codes: title, author, web site, company, copyright, date and time.
    ''' </summary>
    Private Function ExpandText(ByVal theText As String) As String
        theText = Replace(theText, "<T>", thePattern.Title)
        theText = Replace(theText, "<A>", thePattern.Author)
        theText = Replace(theText, "<W>", thePattern.WebSite)
        theText = Replace(theText, "<C>", Opt(PCStitchOptions.PCSOption.DefaultCompany).theString)
        theText = Replace(theText, "<CR>", thePattern.Copyright)
        theText = Replace(theText, "<DT>", Now.ToShortDateString)
        ExpandText = Replace(theText, "<TM>", Now.ToShortTimeString)
    End Function
#End Region

#Region "Information sheet"
    Private Sub AddInfo(ByVal theText As String, ByVal theFont As Font, Optional ByVal isLegend As Boolean = False)
        Dim l As New InfoLine
        l.Text = theText
        l.TheFont = theFont
        l.Legend = isLegend
        lInfoLines.Add(l)
    End Sub

    Private Function OptFont(ByVal theName As PCStitchOptions.PCSOption, ByVal theSize As PCStitchOptions.PCSOption, ByVal theStyle As PCStitchOptions.PCSOption) As Font
        OptFont = New Font(Opt(theName).theString, Opt(theSize).theNumber, CType(Opt(theStyle).theNumber, FontStyle), GraphicsUnit.Point)
    End Function

    ''' <summary>
    ''' The sheet's lines: the pattern's details, then the sections asked for, the legend last.
    ''' </summary>
    Private Sub BuildInfoSheet()
        Dim headFont As Font = OptFont(PCStitchOptions.PCSOption.InfoSheetHeaderFontName, PCStitchOptions.PCSOption.InfoSheetHeaderFontSize, PCStitchOptions.PCSOption.InfoSheetHeaderFontStyle)
        Dim textFont As Font = OptFont(PCStitchOptions.PCSOption.InfoSheetFontName, PCStitchOptions.PCSOption.InfoSheetFontSize, PCStitchOptions.PCSOption.InfoSheetFontStyle)
        Dim legendFont As Font = OptFont(PCStitchOptions.PCSOption.LegendFontName, PCStitchOptions.PCSOption.LegendFontSize, PCStitchOptions.PCSOption.LegendFontStyle)
        Dim p As aPattern = thePattern
        Dim i As Integer

        AddInfo("" & p.Title, headFont)
        If p.Author <> "" Then AddInfo(p.Author, textFont)
        If p.Copyright <> "" Then AddInfo(p.Copyright, textFont)
        AddInfo("Size: " & p.Width & " x " & p.Height & " stitches, " & Format(p.Width / p.ClothCountX, "0.0") & " x " & Format(p.Height / p.ClothCountY, "0.0") & " inches on " & p.ClothCountX & " count " & p.Fabric, textFont)

        If InfoSheetPrintInstructions AndAlso p.Instructions <> "" Then
            AddInfo("Instructions", headFont)
            If p.Instructions Like "{\rtf*" AndAlso Not TheRichTextControl Is Nothing Then
                TheRichTextControl.Rtf = p.Instructions
                AddInfo(TheRichTextControl.Text, textFont)
            Else
                AddInfo(p.Instructions, textFont)
            End If
        End If
        If InfoSheetPrintNotes AndAlso p.theNotes.Count > 0 Then
            AddInfo("Notes", headFont)
            For Each n As aNote In p.theNotes
                AddInfo(n.Title & ": " & n.theText, textFont)
            Next
        End If
        If InfoSheetPrintInstNotes AndAlso Not p.theInstructionNotes Is Nothing AndAlso p.theInstructionNotes.Count > 0 Then
            AddInfo("Instruction Notes", headFont)
            For Each n As aInstructionNote In p.theInstructionNotes
                AddInfo(n.theID & " " & n.theNote.Title & ": " & n.theNote.theText, textFont)
            Next
        End If
        If InfoSheetPrintLegend Then
            AddInfo("Legend", headFont)
            AddInfo("", legendFont, True)
            For i = 0 To p.thePalette.EntryCount - 1
                AddInfo(CStr(i), legendFont, True)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Prints lines from lInfoIndex on until the page is full; one always fits.
    ''' </summary>
    Private Sub PrintInfoPage(ByVal g As Graphics)
        Dim y As Single = lBody.Top
        Dim h As Single
        Dim l As InfoLine
        Do While lInfoIndex < lInfoLines.Count
            l = CType(lInfoLines(lInfoIndex), InfoLine)
            If Not l.Legend Then
                h = lMeasure.MeasureString(l.Text, l.TheFont, CInt(lBody.Width)).Height
            Else
                h = l.TheFont.GetHeight(72) * 1.3F
            End If
            If y + h > lBody.Bottom AndAlso y > lBody.Top Then Exit Do
            If Not l.Legend Then
                DrawText(g, l.Text, l.TheFont, New RectangleF(lBody.X, y, lBody.Width, h))
            Else
                PrintLegendRow(g, l, y, h)
            End If
            y += h
            lInfoIndex += 1
        Loop
    End Sub

    ''' <summary>
    ''' A legend row: how the stitches print, the colour, the floss (or the floss each mapped
    ''' family has for it), the strands and the description; or the column titles.
    ''' </summary>
    Private Sub PrintLegendRow(ByVal g As Graphics, ByVal theLine As InfoLine, ByVal y As Single, ByVal h As Single)
        Dim titles As Boolean = theLine.Text = ""
        Dim e As PaletteEntry = Nothing
        If Not titles Then e = thePattern.thePalette.Entry(CInt(theLine.Text))
        Dim cols As New ArrayList
        Dim x As Single = lBody.X
        Dim cell As New RectangleF(x, y + h * 0.1F, h * 0.8F, h * 0.8F)

        If titles Then
            DrawText(g, "Symbol", theLine.TheFont, New RectangleF(x, y, 60, h))
        Else
            DrawSymbolCell(g, CInt(theLine.Text), cell)
        End If
        x += 60
        If LegendColor Then
            If titles Then
                DrawText(g, "Color", theLine.TheFont, New RectangleF(x, y, 50, h))
            Else
                cell.X = x
                g.FillRectangle(e.theBrush, cell)
            End If
            x += 50
        End If

        If MapLegendFamilies Then
            Dim families As New ArrayList
            families.Add(DefaultLegendFamily)
            For Each key As String In MapLegendFamilyList
                If Not families.Contains(key) Then families.Add(key)
            Next
            For Each key As String In families
                If titles Then
                    cols.Add(gFlossLists.GetListDescription(key))
                Else
                    cols.Add(gFlossLists.GetMappedManuID(e.theFloss.ManufacturerKey, e.theFloss.ManufacturerID, key))
                End If
            Next
        ElseIf titles Then
            cols.Add("Floss")
        ElseIf LegendManuKey Then
            cols.Add(e.theFloss.ManufacturerKey & " " & e.ID)
        Else
            cols.Add(e.ID)
        End If
        If LegendStrands Then cols.Add(If(titles, "Strands", CStr(thePattern.thePalette.GetStrands(CInt(theLine.Text), aStitch.StitchStyle.FullStitch))))
        For Each s As String In cols
            DrawText(g, s, theLine.TheFont, New RectangleF(x, y, 86, h))
            x += 90
        Next
        If LegendDescription Then DrawText(g, If(titles, "Description", e.Description), theLine.TheFont, New RectangleF(x, y, lBody.Right - x, h))
    End Sub
#End Region

End Class
