' Renders a stitch pattern, or a rectangle of its cells, into a 24-bit bitmap held in theImage,
' and can save that bitmap as an image file. Callers set thePattern and any appearance properties,
' then call BuildImage. BuildImage sizes the bitmap from the exported cell range, the pixels per
' stitch (derived from DPI and cloth count), the line-number margin and the border. It then hands
' the bitmap's Graphics and a translation to the aPatImage helper. exportTheGridArea paints in a
' fixed order so later layers sit on top: overlap shading, stitches, line numbers and grid lines,
' clipped lines, French knots, beads and note icons. Every step converts cells to pixels through
' GridPointToPoint, and Dispose releases both theImage and the helper.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

Partial Public Class PCSPatternExport
    Implements IDisposable

    ''' <summary>
    ''' Result of the last BuildImage. It is replaced on each build and freed by ClearImage or
    ''' Dispose.
    ''' </summary>
    Public theImage As Bitmap

    ''' <summary>
    ''' Drawing helper created in the constructor and owned by this object. It receives the Graphics
    ''' in BuildImage, and all stitch, line and grid drawing goes through it. Dispose releases it
    ''' and sets it to Nothing.
    ''' </summary>
    Private lPrintImage As aPatImage
    Private lPattern As aPattern

    ''' <summary>
    ''' Exported range in grid cells, not pixels. An empty rectangle (all four values zero) tells
    ''' BuildImage to export the whole pattern. BuildImage then stores the full size here, so later
    ''' builds reuse it.
    ''' </summary>
    Private lPatAreaToExport As Rectangle = Rectangle.Empty


    ' line numbers
    Private lPrintLineNumbers As Boolean


    ''' <summary>
    ''' Font for the row and column numbers. The size is in points and is turned into a pixel margin
    ''' with size * DPI \ 72.
    ''' </summary>
    Private lLineNumberFontName As String
    Private lLineNumberFontSize As Integer
    Private lLineNumberFontStyle As FontStyle

    ' corner of the area that we are actually going to export
    Private lPageCorner As Point
    ''' <summary>
    ''' Whole pixels per stitch cell, set in BuildImage as DPI \ cloth count and never below 1.
    ''' Every pixel conversion in GridPointToPoint scales by these.
    ''' </summary>
    Private lPixelsPerStitchX As Integer
    Private lPixelsPerStitchY As Integer

    ' grid lines
    Private lNGLW As Integer ' calculated based on lPixelsPerStitch in each direction
    ''' <summary>
    ''' Pixel widths of the bold and normal grid lines, recomputed in exportTheGridLines from the
    ''' percentage widths below.
    ''' </summary>
    Private lBGLW As Integer
    Private lNormalGridLineColor As Color
    Private lBoldGridLineColor As Color

    ''' <summary>
    ''' Grid line widths as a percentage of one stitch width, not as pixels. For example, 5 with 10
    ''' pixels per stitch gives 0.5 pixel before rounding.
    ''' </summary>
    Private lNormalGridLineWidth As Integer
    Private lBoldGridLineWidth As Integer


    ''' <summary>
    ''' Interval of the bold grid lines in pattern cell indexes. A line is bold when its index mod
    ''' this value is 0. A value of 0 or less disables bold lines and their numbers.
    ''' </summary>
    Private lXBoldLinesAt As Integer
    Private lYBoldLinesAt As Integer

    Private lBackgroundColor As Color

    ''' <summary>
    ''' Render modes: stitches set to None also suppress French knots and beads in
    ''' exportTheGridArea, and lines use the colour and style chosen by lLinesPrintAs.
    ''' </summary>
    Private lStitchesPrintAs As aPattern.StitchesRenderAs
    Private lLinesPrintAs As aPattern.LinesRenderAs
    Private lPrintGridLines As Boolean

    Private lPrintNoteIcons As Boolean


    ''' <summary>
    ''' lPrintOverlap selects the shaded-edge layout in exportTheGridArea. The hatch style and two
    ''' colours below fill the shaded strips.
    ''' </summary>
    Private lPrintOverlap As Boolean
    Private lOverLapCount As Integer
    Private lOverLapHatchStyle As HatchStyle
    Private lOverLapColor1 As Color
    Private lOverLapColor2 As Color
    ''' <summary>
    ''' Widths of the shaded edge strips, counted in stitch cells inward from each side of the
    ''' exported area. A value of 0 means no strip on that side.
    ''' </summary>
    Private lShadeRight As Integer
    Private lShadeLeft As Integer
    Private lShadeTop As Integer
    Private lShadeBottom As Integer

    ''' <summary>
    ''' Target resolution. It drives pixels per stitch, the line-number margin and the bitmap's
    ''' stored resolution. BuildImage treats 0 as 72.
    ''' </summary>
    Private lDPI As Integer
    ''' <summary>
    ''' Blank pixels added on every side of the image, outside the line-number margin.
    ''' </summary>
    Private lBorderWidth As Integer

    ''' <summary>
    ''' Setting the pattern also passes it to lPrintImage, so it must be set before Dispose, which
    ''' releases lPrintImage.
    ''' </summary>
    Public Property thePattern() As aPattern
        Get
            thePattern = lPattern
        End Get
        Set(ByVal Value As aPattern)
            lPattern = Value
            lPrintImage.thePattern = lPattern
        End Set
    End Property

    Public Property DisplayGridLines() As Boolean
        Get
            DisplayGridLines = lPrintGridLines
        End Get
        Set(ByVal Value As Boolean)
            lPrintGridLines = Value
        End Set
    End Property
    ''' <summary>
    ''' Percentage of a stitch width, converted to pixels in exportTheGridLines.
    ''' </summary>
    Public Property NormalGridlineWidth() As Integer
        Get
            NormalGridlineWidth = lNormalGridLineWidth
        End Get
        Set(ByVal Value As Integer)
            lNormalGridLineWidth = Value
        End Set
    End Property
    Public Property NormalGridLineColor() As Color
        Get
            NormalGridLineColor = lNormalGridLineColor
        End Get
        Set(ByVal Value As Color)
            lNormalGridLineColor = Value
        End Set
    End Property
    Public Property BoldGridlineWidth() As Integer
        Get
            BoldGridlineWidth = lBoldGridLineWidth
        End Get
        Set(ByVal Value As Integer)
            lBoldGridLineWidth = Value
        End Set
    End Property
    Public Property BoldGridLineColor() As Color
        Get
            BoldGridLineColor = lBoldGridLineColor
        End Get
        Set(ByVal Value As Color)
            lBoldGridLineColor = Value
        End Set
    End Property

    Public Property DisplayLineNumbers() As Boolean
        Get
            DisplayLineNumbers = lPrintLineNumbers
        End Get
        Set(ByVal Value As Boolean)
            lPrintLineNumbers = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing in this class sets a default size. If the size is left at 0, the margin computes to
    ''' 0, so BuildImage adds no margin and exportTheLineNumbers draws nothing.
    ''' </summary>
    Public Property LineNumberFontName() As String
        Get
            LineNumberFontName = lLineNumberFontName
        End Get
        Set(ByVal Value As String)
            lLineNumberFontName = Value
        End Set
    End Property
    Public Property LineNumberFontSize() As Integer
        Get
            LineNumberFontSize = lLineNumberFontSize
        End Get
        Set(ByVal Value As Integer)
            lLineNumberFontSize = Value
        End Set
    End Property
    Public Property LineNumberFontStyle() As FontStyle
        Get
            LineNumberFontStyle = lLineNumberFontStyle
        End Get
        Set(ByVal Value As FontStyle)
            lLineNumberFontStyle = Value
        End Set
    End Property
    Public Property PrintNoteIcons() As Boolean
        Get
            PrintNoteIcons = lPrintNoteIcons
        End Get
        Set(ByVal Value As Boolean)

            lPrintNoteIcons = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only by BuildImage. Changing it takes effect on the next build.
    ''' </summary>
    Public Property DPI() As Integer
        Get
            DPI = lDPI
        End Get
        Set(ByVal Value As Integer)
            lDPI = Value
        End Set
    End Property
    Public Property StitchsDisplayAs() As aPattern.StitchesRenderAs
        Get
            StitchsDisplayAs = lStitchesPrintAs
        End Get
        Set(ByVal Value As aPattern.StitchesRenderAs)

            lStitchesPrintAs = Value
        End Set
    End Property

    Public Property LinesPrintAs() As aPattern.LinesRenderAs
        Get
            LinesPrintAs = lLinesPrintAs
        End Get
        Set(ByVal Value As aPattern.LinesRenderAs)

            lLinesPrintAs = Value
        End Set
    End Property

    Public Property OverlapHatchStyle() As HatchStyle
        Get
            OverlapHatchStyle = lOverLapHatchStyle
        End Get
        Set(ByVal Value As HatchStyle)

            lOverLapHatchStyle = Value
        End Set
    End Property
    Public Property OverlapColor1() As Color
        Get
            OverlapColor1 = lOverLapColor1
        End Get
        Set(ByVal Value As Color)
            lOverLapColor1 = Value
        End Set
    End Property
    Public Property OverlapColor2() As Color
        Get
            OverlapColor2 = lOverLapColor2
        End Get
        Set(ByVal Value As Color)
            lOverLapColor2 = Value
        End Set
    End Property

    Public Property ShadeTop() As Integer
        Get
            ShadeTop = lShadeTop
        End Get
        Set(ByVal Value As Integer)
            lShadeTop = Value
        End Set
    End Property
    Public Property ShadeBottom() As Integer
        Get
            ShadeBottom = lShadeBottom
        End Get
        Set(ByVal Value As Integer)
            lShadeBottom = Value
        End Set
    End Property
    Public Property ShadeLeft() As Integer
        Get
            ShadeLeft = lShadeLeft
        End Get
        Set(ByVal Value As Integer)
            lShadeLeft = Value
        End Set
    End Property


    Public Property ShadeRight() As Integer
        Get
            ShadeRight = lShadeRight
        End Get
        Set(ByVal Value As Integer)
            lShadeRight = Value
        End Set
    End Property

    Public Property BackgroundColor() As Color
        Get
            BackgroundColor = lBackgroundColor
        End Get
        Set(ByVal Value As Color)

            lBackgroundColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the range in grid cells. BuildImage clamps it: X and Y are raised to at least 0, and
    ''' width and height are capped at the pattern size and raised to at least 1. An all-zero
    ''' rectangle means the whole pattern.
    ''' </summary>
    Public Property AreaToExport() As Rectangle
        Get
            AreaToExport = lPatAreaToExport
        End Get
        Set(ByVal Value As Rectangle)
            lPatAreaToExport.X = Value.X
            lPatAreaToExport.Y = Value.Y
            lPatAreaToExport.Width = Value.Width
            lPatAreaToExport.Height = Value.Height
        End Set
    End Property
    ''' <summary>
    ''' Border in pixels added on each side of the image.
    ''' </summary>
    Public Property BorderSize() As Integer
        Get
            BorderSize = lBorderWidth
        End Get
        Set(ByVal Value As Integer)
            lBorderWidth = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the pattern and line-number font size lack defaults here. ExportPattern fills both
    ''' before building.
    ''' </summary>
    Public Sub New()
        lPrintImage = New aPatImage

        ' FromLTRB(0,0,0,0) is an empty rectangle, which makes the first BuildImage export the
        ' whole pattern.
        lPatAreaToExport = Rectangle.FromLTRB(0, 0, 0, 0)
        lPrintOverlap = True
        lPrintNoteIcons = False

        lStitchesPrintAs = aPattern.StitchesRenderAs.Symbols
        lLinesPrintAs = aPattern.LinesRenderAs.FlossColor
        lBackgroundColor = Color.White
        lOverLapCount = 5
        lOverLapHatchStyle = HatchStyle.Percent50
        lOverLapColor1 = Color.Gray
        lOverLapColor2 = Color.White

        ' 72 with a typical cloth count of 14 gives 72 \ 14 = 5 pixels per stitch.
        lDPI = 72
        lBorderWidth = 10

        lNGLW = 1
        lBGLW = 1
        lPrintGridLines = True
        lNormalGridLineColor = Color.Gray
        lBoldGridLineColor = Color.Black
        lXBoldLinesAt = 10
        lYBoldLinesAt = 10
        lNormalGridLineWidth = 1
        ' Width 5 means 5 percent of a stitch width. Widths below one pixel are raised to 1 when
        ' the grid is drawn.
        lBoldGridLineWidth = 5

        lPrintLineNumbers = True
        lLineNumberFontName = "Arial"
        lLineNumberFontStyle = FontStyle.Bold

        lShadeRight = 0
        lShadeLeft = 0
        lShadeTop = 0
        lShadeBottom = 0

        Call Init()
    End Sub

    Private Sub Init()
    End Sub

    ''' <summary>
    ''' Export to an image (command 98): asks for a file and saves the whole pattern in the
    ''' chosen image type.
    ''' </summary>
    Public Shared Sub ExportPattern(ByVal pat As aPattern)
        Dim dlg As New SaveFileDialog
        ' The entries of this array line up one-to-one with the filter entries below. FilterIndex
        ' is 1-based, so the save call subtracts 1.
        Dim formats() As Imaging.ImageFormat = {Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Png, Imaging.ImageFormat.Gif, Imaging.ImageFormat.Tiff}
        dlg.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif"
        ' Index 3 preselects PNG.
        dlg.FilterIndex = 3
        dlg.Title = "Export Pattern To Image"
        If PCStitchForms.ShowPCSDialog(dlg) = DialogResult.OK Then
            Dim lExport As New PCSPatternExport
            lExport.thePattern = pat
            ' At 150 DPI and a cloth count of 14, each stitch becomes 150 \ 14 = 10 pixels wide.
            lExport.DPI = 150
            lExport.LineNumberFontSize = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LineNumberFontSize).theNumber
            lExport.BuildImage()
            ' Saves in the format matching the chosen filter, whatever extension the user typed.
            lExport.theImage.Save(dlg.FileName, formats(dlg.FilterIndex - 1))
            ' Dispose frees the bitmap and the drawing helper once the file is written.
            lExport.Dispose()
        End If
        dlg.Dispose()
    End Sub

#Region "IDisposable Support"

    'Variable to detect redundant calls.
    Protected Disposed As Boolean = False

    'This procedure overrides Dispose to clean up
    'unmanaged resources.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The Disposed flag makes repeated calls harmless, because the second call finds
        ' lPrintImage already released.
        If Not Disposed Then
            If disposing Then
                'Insert code to free unmanaged resources.
            End If
            ' The image and the helper are released whether or not disposing is True.
            ClearImage()

            lPrintImage.Dispose()
            lPrintImage = Nothing
        End If
        Disposed = True
    End Sub

    'This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Calls the shared cleanup and tells the garbage collector no finalization is needed for
        ' this object.
        Call Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Frees the current bitmap. BuildImage calls this before allocating a new one so the old
    ''' bitmap is not leaked.
    ''' </summary>
    Public Sub ClearImage()
        If Not theImage Is Nothing Then
            theImage.Dispose()
            theImage = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Does nothing without a pattern. All pixel sizes are derived here, so they must be set before
    ''' exportTheGridArea and its helpers run.
    ''' </summary>
    Public Sub BuildImage()
        ' this fella will make theImage fill up with our export pattern.


        Dim lg As Graphics
        Dim lImageSize As Size
        Dim PageBorderX As Integer
        Dim PageBorderY As Integer

        Dim lsb As New System.Text.StringBuilder

        Dim i, j, k, t, Xoffset, Yoffset As Integer

        If lPattern Is Nothing Then
            Exit Sub
        End If

        ' Normalises the cell range before any size is derived from it. The clamp caps width at
        ' the pattern width, not at the pattern's right edge.
        If lPatAreaToExport.IsEmpty Then
            ' use the whole pattern

            lPatAreaToExport.X = 0
            lPatAreaToExport.Y = 0

            lPatAreaToExport.Width = lPattern.Width
            lPatAreaToExport.Height = lPattern.Height

        End If


        If lPatAreaToExport.X < 0 Then lPatAreaToExport.X = 0
        If lPatAreaToExport.Y < 0 Then lPatAreaToExport.Y = 0
        If lPatAreaToExport.Width > lPattern.Width Then lPatAreaToExport.Width = lPattern.Width
        If lPatAreaToExport.Height > lPattern.Height Then lPatAreaToExport.Height = lPattern.Height


        ' Guarantees at least one cell so the bitmap has a nonzero size.
        If lPatAreaToExport.Width < 1 Then lPatAreaToExport.Width = 1
        If lPatAreaToExport.Height < 1 Then lPatAreaToExport.Height = 1

        If lDPI = 0 Then
            lDPI = 72
        End If
        ' Integer division drops the fraction. At 150 DPI, a cloth count of 14 gives 10 and a
        ' count of 18 gives 8.
        lPixelsPerStitchX = lDPI \ lPattern.ClothCountX
        lPixelsPerStitchY = lDPI \ lPattern.ClothCountY

        If lPixelsPerStitchX < 1 Then lPixelsPerStitchX = 1
        If lPixelsPerStitchY < 1 Then lPixelsPerStitchY = 1

        ' Example: 100 x 80 cells at 10 pixels per stitch give 1000 x 800 pixels before margins.
        lImageSize.Width = (lPatAreaToExport.Width * lPixelsPerStitchX)
        lImageSize.Height = (lPatAreaToExport.Height * lPixelsPerStitchY)

        ' print line numbers in the margin
        ' re-initialize vars related to junk in margin
        PageBorderX = 0
        If lPrintLineNumbers Then
            ' Converts the font size in points to pixels. For example, 10 pt at 150 DPI gives 1500
            ' \ 72 = 20 pixels. The margin is added once to each dimension, for the numbers above
            ' and to the left.
            PageBorderX = (lLineNumberFontSize * lDPI) \ 72
            lImageSize.Width = lImageSize.Width + PageBorderX
            lImageSize.Height = lImageSize.Height + PageBorderX
        End If

        ' The border goes on both sides. With a 20-pixel margin and a 10-pixel border, 1000 x 800
        ' becomes 1040 x 840.
        lImageSize.Width = lImageSize.Width + (lBorderWidth * 2)
        lImageSize.Height = lImageSize.Height + (lBorderWidth * 2)

        ClearImage()


        ' The bitmap is 24-bit with no alpha channel, so the background colour from Clear fills
        ' any pixel that is not drawn over.
        theImage = New Bitmap(lImageSize.Width, lImageSize.Height, Imaging.PixelFormat.Format24bppRgb)
        theImage.SetResolution(lDPI, lDPI)

        lg = Graphics.FromImage(theImage)
        lg.InterpolationMode = InterpolationMode.HighQualityBicubic
        lg.SmoothingMode = SmoothingMode.HighQuality
        lg.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        ' All coordinates from GridPointToPoint are whole pixels, so the page unit must be pixels.
        lg.PageUnit = GraphicsUnit.Pixel

        lg.Clear(lBackgroundColor)
        ' the lPrintImage guy stores the grphics context and corresponding pattern parameters
        lPrintImage.SetForExport(lg, lNormalGridLineWidth, lNormalGridLineColor, lBoldGridLineWidth, lBoldGridLineColor, lPixelsPerStitchX, lPixelsPerStitchY)

        ' Offset that moves the first exported cell past the margin and border. Example: margin
        ' 20, border 10, area X 30 at 10 pixels per stitch gives 20 + 10 - 300 = -270. Pixel
        ' coordinates computed from absolute pattern cells therefore land at 30.
        Xoffset = PageBorderX + lBorderWidth
        Yoffset = PageBorderX + lBorderWidth

        Xoffset = Xoffset - (lPatAreaToExport.X * lPixelsPerStitchX)
        Yoffset = Yoffset - (lPatAreaToExport.Y * lPixelsPerStitchY)

        lPrintImage.TranslateTransform(Xoffset, Yoffset)

        exportTheGridArea()
    End Sub
    ''' <summary>
    ''' Draws the grid in three passes: normal vertical lines, then all horizontal lines, then bold
    ''' vertical lines last so they lie over the horizontals.
    ''' </summary>
    Private Sub exportTheGridLines(ByVal theArea As Rectangle)


        ' Converts the percentage widths to pixels. The Double result is rounded when stored in an
        ' Integer, so 10 px * 5% = 0.5 rounds to 0 and then becomes 1 below.
        lNGLW = lPixelsPerStitchX * (lNormalGridLineWidth / 100)
        lBGLW = lPixelsPerStitchX * (lBoldGridLineWidth / 100)

        If lNGLW < 1 Then lNGLW = 1
        If lBGLW < 1 Then lBGLW = 1

        Dim PointP As System.Drawing.Point
        Dim PointC As System.Drawing.Point
        Dim lBold As Boolean
        Dim brush As System.Drawing.Brush
        Dim pen As System.Drawing.Pen
        Dim br As Drawing.Brush
        Dim pn As Drawing.Pen
        Dim lr As Rectangle
        Dim lGW As Integer
        Dim i, j, k, y0, y1, x0, x1 As Integer
        Dim DrawPoint As aGridPoint
        Dim PatPoint As aGridPoint

        ' x0/y0 is the top-left pixel of the area and x1/y1 the last pixel of its bottom-right
        ' cell. These bound the wide lines drawn as filled rectangles.
        DrawPoint = New aGridPoint(theArea.X, theArea.Y, aGridPoint.subPoint.UpperLeft)
        PointP = GridPointToPoint(DrawPoint)
        y0 = PointP.Y
        x0 = PointP.X
        PatPoint = New aGridPoint(theArea.Right - 1, theArea.Bottom - 1, aGridPoint.subPoint.LowerRight)
        PointP = GridPointToPoint(PatPoint)
        y1 = PointP.Y
        x1 = PointP.X


        ' The pens are one pixel wide. Thicker lines are drawn as filled rectangles instead of
        ' wide pens.
        pn = New Drawing.Pen(lNormalGridLineColor, 1)
        br = New Drawing.SolidBrush(lNormalGridLineColor)
        pen = New Drawing.Pen(lBoldGridLineColor, 1)
        brush = New Drawing.SolidBrush(lBoldGridLineColor)

        ' the loops must in fact go across the boldlines 
        lGW = lNGLW

        ' print the vertical lines first
        With DrawPoint
            .X = theArea.X
            .Y = theArea.Y
            .theGridPoint = aGridPoint.subPoint.UpperLeft
        End With

        With PatPoint
            .X = theArea.X
            .Y = theArea.Bottom - 1
            .theGridPoint = aGridPoint.subPoint.LowerLeft
        End With
        ' Runs from Left to Right inclusive, one line more than the cell count, so the line at the
        ' area's right edge is drawn too.
        For i = theArea.Left To theArea.Right
            DrawPoint.X = i
            PatPoint.X = i

            PointP = GridPointToPoint(DrawPoint)
            PointC = GridPointToPoint(PatPoint)

            lBold = False
            ' Boldness uses the absolute pattern index, so bold lines stay on multiples of the
            ' interval wherever the area starts. For example, an area starting at column 25 gets
            ' bold lines at 30, 40, and so on.
            If lXBoldLinesAt > 0 AndAlso (i Mod lXBoldLinesAt = 0) Then lBold = True

            ' Bold verticals are skipped here and drawn in the last pass.
            If (Not lBold) Then
                If lGW = 1 Then
                    lPrintImage.DrawLine(pn, PointP, PointC)
                ElseIf lGW > 1 Then
                    ' A wide line grows rightward from its left pixel, covering lGW pixels across
                    ' and the full area height.
                    lr = Rectangle.FromLTRB(PointP.X, y0, PointC.X + lGW - 1, y1)
                    lPrintImage.DrawRectangle(pn, lr)
                    lPrintImage.FillRectangle(br, lr)
                End If
            End If
        Next

        ' print the horizontal lines 
        With DrawPoint
            .X = theArea.X
            .Y = theArea.Y
            .theGridPoint = aGridPoint.subPoint.UpperLeft
        End With

        With PatPoint
            .X = theArea.Right - 1
            .Y = theArea.Y
            .theGridPoint = aGridPoint.subPoint.UpperRight
        End With
        ' Bold and normal horizontals are drawn in one pass, and lGW is switched per line.
        For j = theArea.Top To theArea.Bottom
            DrawPoint.Y = j
            PatPoint.Y = j
            PointP = GridPointToPoint(DrawPoint)
            PointC = GridPointToPoint(PatPoint)

            lBold = False
            If lYBoldLinesAt > 0 AndAlso (j Mod lYBoldLinesAt = 0) Then lBold = True
            If lBold Then
                lGW = lBGLW
                If lGW = 1 Then
                    lPrintImage.DrawLine(pen, PointP, PointC)
                ElseIf lGW > 1 Then
                    ' A wide horizontal grows downward from its top pixel, spanning the full area
                    ' width from x0 to x1.
                    lr = Rectangle.FromLTRB(x0, PointP.Y, x1, PointC.Y + lGW)
                    lPrintImage.DrawRectangle(pen, lr)
                    lPrintImage.FillRectangle(brush, lr)
                End If
            Else
                lGW = lNGLW
                If lGW = 1 Then
                    lPrintImage.DrawLine(pn, PointP, PointC)
                ElseIf lGW > 1 Then
                    lr = Rectangle.FromLTRB(x0, PointP.Y, x1, PointC.Y + lGW)
                    lPrintImage.DrawRectangle(pn, lr)
                    lPrintImage.FillRectangle(br, lr)
                End If
            End If
        Next

        ' draw the bold lines over lines

        lGW = lBGLW
        With DrawPoint
            .X = theArea.X
            .Y = theArea.Y
            .theGridPoint = aGridPoint.subPoint.UpperLeft
        End With

        With PatPoint
            .X = theArea.X
            .Y = theArea.Bottom - 1
            .theGridPoint = aGridPoint.subPoint.LowerLeft
        End With
        ' Same column walk as the first pass, but only bold columns are drawn, using the bold
        ' width.
        For i = theArea.Left To theArea.Right
            DrawPoint.X = i
            PatPoint.X = i
            PointP = GridPointToPoint(DrawPoint)
            PointC = GridPointToPoint(PatPoint)

            lBold = False
            If lXBoldLinesAt > 0 AndAlso (i Mod lXBoldLinesAt = 0) Then lBold = True
            If lBold Then
                If lGW = 1 Then
                    lPrintImage.DrawLine(pen, PointP, PointC)
                ElseIf lGW > 1 Then
                    lr = Rectangle.FromLTRB(PointP.X, y0, PointC.X + lGW - 1, y1)
                    lPrintImage.DrawRectangle(pen, lr)
                    lPrintImage.FillRectangle(brush, lr)
                End If
            End If
        Next

        ' Frees only the pens and brushes created here.
        pn.Dispose()
        br.Dispose()
        pen.Dispose()
        brush.Dispose()
    End Sub
    ''' <summary>
    ''' Numbers the bold lines in the margin BuildImage keeps above and left of the stitches: the
    ''' columns across the top and the rows down the left, each centred on its line.
    ''' </summary>
    Private Sub exportTheLineNumbers(ByVal theArea As Rectangle)
        ' Uses the same point-to-pixel formula as BuildImage, so the text fits the margin reserved
        ' there.
        Dim lMargin As Integer = (lLineNumberFontSize * lDPI) \ 72
        If lMargin < 1 Then Exit Sub
        ' The text height is 60 percent of the margin, in pixels, leaving room around the digits.
        Dim lFont As New Font(lLineNumberFontName, lMargin * 0.6F, lLineNumberFontStyle, GraphicsUnit.Pixel)
        Dim lFormat As New StringFormat
        lFormat.Alignment = StringAlignment.Center
        lFormat.LineAlignment = StringAlignment.Center
        Dim lp As Point
        Dim i As Integer

        ' Starts one past the left edge, so the area's first line is never numbered even when it
        ' is bold. The printed number is the absolute pattern index, not the offset within the
        ' area.
        For i = theArea.Left + 1 To theArea.Right
            If lXBoldLinesAt > 0 AndAlso (i Mod lXBoldLinesAt = 0) Then
                lp = GridPointToPoint(New aGridPoint(i, theArea.Y, aGridPoint.subPoint.UpperLeft))
                ' The box sits just above the grid, is four margins wide and is centred on the
                ' line. Wide numbers therefore have room to spill either side.
                lPrintImage.theGR.DrawString(CStr(i), lFont, Brushes.Black, New RectangleF(lp.X - lMargin * 2, lp.Y - lMargin, lMargin * 4, lMargin), lFormat)
            End If
        Next
        For i = theArea.Top + 1 To theArea.Bottom
            If lYBoldLinesAt > 0 AndAlso (i Mod lYBoldLinesAt = 0) Then
                lp = GridPointToPoint(New aGridPoint(theArea.X, i, aGridPoint.subPoint.UpperLeft))
                ' The box sits in the left margin, one margin wide and tall, and is centred
                ' vertically on the row line.
                lPrintImage.theGR.DrawString(CStr(i), lFont, Brushes.Black, New RectangleF(lp.X - lMargin, lp.Y - lMargin \ 2, lMargin, lMargin), lFormat)
            End If
        Next
        lFormat.Dispose()
        lFont.Dispose()
    End Sub

    ''' <summary>
    ''' Paints everything inside the exported area. The order matters, because later layers overdraw
    ''' earlier ones.
    ''' </summary>
    Private Sub exportTheGridArea()
        ' UL:  upper left corner of part of grid to be printed
        ' LR:  lower right 
        ' these points constitue a rectangle in GRID coordinats.
        Dim t As Integer
        Dim BorderWidth As Integer
        Dim p1, p2, lp As Point
        Dim GridPoint As aGridPoint
        Dim thebead As aBead
        Dim brush As Brush
        Dim lSymbol As PaletteSymbol
        Dim ThreadColor As Color
        Dim Hatch As HatchStyle
        Dim lKnot As aFrenchKnot
        Dim FKStyle As aFrenchKnot.KnotStyle
        Dim pr As Rectangle ' stitch draw rectangle
        Dim pen As Pen

        Dim lLines As ArrayList

        Dim l As aLine
        Dim LineThickness As Integer

        Dim ls As aLine.LineStyle
        Dim lLoc As aLocation
        Dim lsp As Point

        Dim rD As Rectangle ' top shade in pixels
        Dim rhs As Rectangle ' bottom shade in pixels
        Dim rvs As Rectangle ' center area in pixels

        Dim rH As Rectangle ' left shade in pixels
        Dim rV As Rectangle ' right shade in pixels
        Dim rP As Rectangle
        Dim rLine As Rectangle ' bounds of a line in pixels
        Dim nscale As Single
        Dim lc As Color
        Dim eZoom As Double
        Dim heavy As Integer
        Dim lNoteIconArea As Rectangle
        Dim lAbove As Rectangle
        Dim lNote As aNote
        Dim dpiX As Single
        Dim dpiY As Single


        ' rP is the whole area in pixels. It is used only to decide which note icons touch the
        ' export.
        Dim lUL As Point = GridPointToPoint(New aGridPoint(lPatAreaToExport.X, lPatAreaToExport.Y, aGridPoint.subPoint.UpperLeft))
        Dim lLR As Point

        rP.X = lUL.X
        rP.Y = lUL.Y

        lLR = GridPointToPoint(New aGridPoint(lPatAreaToExport.Right - 1, lPatAreaToExport.Bottom - 1, aGridPoint.subPoint.LowerRight))

        rP.Width = lLR.X - lUL.X
        rP.Height = lLR.Y - lUL.Y

        ' BorderWidth insets each stitch so the fill stays off the grid lines. exportTheGridLines
        ' recomputes lNGLW later in this method, so the value read here is the one left from the
        ' constructor or from a previous build.
        If DisplayGridLines Then
            BorderWidth = lNGLW
        End If

        ' Effective zoom: pixels per stitch times cloth count, divided by the helper's DpiX.
        ' CalcNoteIconArea uses it to shrink note icons.
        eZoom = (lPixelsPerStitchX * lPattern.ClothCountX) / lPrintImage.DpiX

        Dim pP1, pP2, pL1, pL2, pK As Point
        Dim lc2 As Color
        Dim ui, vi, ri As Integer

        Dim ls2 As aLine.LineStyle
        Dim lColor As Color = Color.Gray
        Dim theNGW As Integer


        Dim tp As PaletteEntry
        Dim lUseBack As Boolean

        Dim theOffBlack As Point

        Dim lpt As New aGridPoint(0, 0)
        lpt.theGridPoint = aGridPoint.subPoint.UpperLeft

        Dim nr1, nr2, nr, tr, br, lr As Rectangle
        Dim ir As Rectangle

        ' Splits the area into four edge strips and a centre, in cell units. The left and right
        ' strips span the full height, and the top and bottom strips fit between them. Example:
        ' area 100 x 80 with every shade set to 5 on the sides and 3 top and bottom gives a centre
        ' of (5, 3, 90, 74).
        If lPrintOverlap Then
            ' export the overlap shade first

            exportTheOverlapShade()

            ' the left most bit of shade
            nr1.X = lPatAreaToExport.X
            nr1.Y = lPatAreaToExport.Y
            nr1.Width = lShadeLeft
            nr1.Height = lPatAreaToExport.Height

            ' the rite most bit of shade
            nr2.X = lPatAreaToExport.Right - lShadeRight
            nr2.Y = lPatAreaToExport.Y
            nr2.Width = lShadeRight
            nr2.Height = lPatAreaToExport.Height

            ' the top bit of shade
            ir.X = lPatAreaToExport.X + lShadeLeft
            ir.Y = lPatAreaToExport.Y
            ir.Width = lPatAreaToExport.Width - lShadeLeft - lShadeRight
            ir.Height = lShadeTop

            ' the bottom bit of shade
            br.X = lPatAreaToExport.X + lShadeLeft
            br.Y = lPatAreaToExport.Bottom - lShadeBottom
            br.Width = lPatAreaToExport.Width - lShadeLeft - lShadeRight
            br.Height = lShadeBottom


            ' the center part.
            lr.X = lPatAreaToExport.X + nr1.Width
            ' lr is the unshaded centre. Stitches, knots and beads outside it are treated as
            ' overlap.
            lr.Y = lPatAreaToExport.Y + ir.Height
            lr.Width = lPatAreaToExport.Width - nr1.Width - nr2.Width
            lr.Height = lPatAreaToExport.Height - ir.Height - br.Height

            ' now convert everything to pixels
            ' nr1 left column
            lp = GridPointToPoint(New aGridPoint(nr1.X, nr1.Y, aGridPoint.subPoint.UpperLeft))
            ' Each strip is converted from its first cell's top-left pixel to its last cell's
            ' bottom-right pixel. Width and height are end minus start, so they come out one pixel
            ' short of the full span.
            rH.X = lp.X
            rH.Y = lp.Y


            lp = GridPointToPoint(New aGridPoint(nr1.Right - 1, nr1.Bottom - 1, aGridPoint.subPoint.LowerRight))
            ' A strip with zero cells converts to width or height -1. The > 1 tests in the line
            ' loop then skip it.
            rH.Width = lp.X - rH.X
            rH.Height = lp.Y - rH.Y

            ' nr2 TheRiteShade
            lp = GridPointToPoint(New aGridPoint(nr2.X, nr2.Y, aGridPoint.subPoint.UpperLeft))
            rV.X = lp.X
            rV.Y = lp.Y

            lp = GridPointToPoint(New aGridPoint(nr2.Right - 1, nr2.Bottom - 1, aGridPoint.subPoint.LowerRight))
            rV.Width = lp.X - rV.X
            rV.Height = lp.Y - rV.Y

            ' ir topshade
            lp = GridPointToPoint(New aGridPoint(ir.X, ir.Y, aGridPoint.subPoint.UpperLeft))
            rD.X = lp.X
            rD.Y = lp.Y

            lp = GridPointToPoint(New aGridPoint(ir.Right - 1, ir.Bottom - 1, aGridPoint.subPoint.LowerRight))
            rD.Width = lp.X - rD.X
            rD.Height = lp.Y - rD.Y

            ' br bottom shade
            lp = GridPointToPoint(New aGridPoint(br.X, br.Y, aGridPoint.subPoint.UpperLeft))
            rhs.X = lp.X
            rhs.Y = lp.Y

            lp = GridPointToPoint(New aGridPoint(br.Right - 1, br.Bottom - 1, aGridPoint.subPoint.LowerRight))
            rhs.Width = lp.X - rhs.X
            rhs.Height = lp.Y - rhs.Y

            lp = GridPointToPoint(New aGridPoint(lr.X, lr.Y, aGridPoint.subPoint.UpperLeft))
            rvs.X = lp.X
            rvs.Y = lp.Y

            lp = GridPointToPoint(New aGridPoint(lr.Right - 1, lr.Bottom - 1, aGridPoint.subPoint.LowerRight))
            rvs.Width = lp.X - rvs.X
            rvs.Height = lp.Y - rvs.Y
        Else
            ' Without overlap, the whole area is the centre and no shaded strips exist.
            lr.X = lPatAreaToExport.X
            lr.Y = lPatAreaToExport.Y
            lr.Width = lPatAreaToExport.Width
            lr.Height = lPatAreaToExport.Height
            nr1 = Rectangle.Empty
            ir = Rectangle.Empty
            rH = Rectangle.Empty
            rD = Rectangle.Empty

            lp = GridPointToPoint(New aGridPoint(lr.X, lr.Y, aGridPoint.subPoint.UpperLeft))
            rvs.X = lp.X
            rvs.Y = lp.Y

            lp = GridPointToPoint(New aGridPoint(lr.Right - 1, lr.Bottom - 1, aGridPoint.subPoint.LowerRight))
            rvs.Width = lp.X - rvs.X
            rvs.Height = lp.Y - rvs.Y

        End If

        ' Visits every cell of the area, column by column. Only cells holding stitches are drawn.
        If lStitchesPrintAs <> aPattern.StitchesRenderAs.None Then
            For ui = lPatAreaToExport.Left To lPatAreaToExport.Left + lPatAreaToExport.Width - 1
                For vi = lPatAreaToExport.Top To lPatAreaToExport.Top + lPatAreaToExport.Height - 1

                    lpt.X = ui
                    lpt.Y = vi

                    lLoc = lPattern.GetAllStitchesAt(lpt)


                    If lLoc.theStitches.Count > 0 Then

                        lp = GridPointToPoint(lpt)

                        ' Insets the cell by BorderWidth on each side. With 10 pixels and a border
                        ' of 1, that gives an 8 x 8 box starting one pixel in. The box never
                        ' shrinks below 1 x 1.
                        pr.X = lp.X + BorderWidth
                        pr.Y = lp.Y + BorderWidth
                        pr.Width = lPixelsPerStitchX - (BorderWidth * 2)
                        pr.Height = lPixelsPerStitchY - (BorderWidth * 2)


                        If pr.Width < 1 Then
                            pr.Width = 1
                        End If

                        If pr.Height < 1 Then
                            pr.Height = 1
                        End If

                        theOffBlack = New Point(lpt.X, lpt.Y)

                        ' Rectangle.Contains works in cell units here. Cells outside the centre
                        ' are in a shaded strip and are drawn with the overlap flag set.
                        If lr.Contains(theOffBlack) Then
                            lUseBack = False
                        Else
                            lUseBack = True
                        End If

                        lPrintImage.DrawGridLocationStitches(lLoc.theStitches, pr, lStitchesPrintAs, lPixelsPerStitchX, lPixelsPerStitchY, lUseBack)
                    End If

                Next
            Next
        End If


        ' now print the Gridlines
        ' going thru a gridline
        If lPrintGridLines Then
            ' Numbers are drawn only together with grid lines. Both come after the stitches so
            ' they stay visible over them.
            If lPrintLineNumbers Then exportTheLineNumbers(lPatAreaToExport)
            exportTheGridLines(lPatAreaToExport)
        End If

        ' display all lines
        lLines = lPattern.GetAllLines()
        ' Each line is tested against each shaded strip and then the centre. A line crossing
        ' several regions is drawn piecewise, grey in the strips and in its own colour in the
        ' centre.
        For t = 0 To lLines.Count - 1

            l = CType(lLines(t), aLine)

            pP1 = GridPointToPoint(l.Point1)
            pP2 = GridPointToPoint(l.Point2)

            ' Pixel bounding box of the line. The +1 keeps a zero-length or axis-aligned line at
            ' least one pixel thick so IntersectsWith can still match it.
            rLine.X = System.Math.Min(pP1.X, pP2.X)
            rLine.Y = System.Math.Min(pP1.Y, pP2.Y)
            rLine.Width = System.Math.Max(pP1.X, pP2.X) - rLine.X + 1
            rLine.Height = System.Math.Max(pP1.Y, pP2.Y) - rLine.Y + 1


            If (rH.IntersectsWith(rLine) And rH.Width > 1) Then
                ' FixUpLine clips pP1 and pP2 in place to the strip and returns 0 when no part
                ' lies inside.
                ri = FixUpLine(New Point(rH.X, rH.Y), New Point(rH.Right - 1, rH.Bottom - 1), pP1, pP2)

                lSymbol = lPattern.thePalette.TheSymbol(l.thepaletteindex, aStitch.StitchStyle.FullStitch)
                ThreadColor = lColor
                ls2 = aLine.LineStyle.Solid
                pen = New Pen(ThreadColor)
                ' A LineWidth of -1 means the palette width is used. Either width is a percentage
                ' of the stitch width, so 150 at 10 pixels gives 15 pixels.
                If l.LineWidth = -1 Then
                    LineThickness = lPixelsPerStitchX * lPattern.thePalette.theLineWidth(l.thepaletteindex) / 100
                Else
                    LineThickness = lPixelsPerStitchX * l.LineWidth / 100
                End If

                If ri <> 0 Then lPrintImage.PrintLine(pen, pP1, pP2, ls2, LineThickness, lPixelsPerStitchX, lPixelsPerStitchY)
                pen.Dispose()
                ' Restores the unclipped endpoints, because FixUpLine changed them by reference
                ' and the next region needs the full line.
                pP1 = GridPointToPoint(l.Point1)
                pP2 = GridPointToPoint(l.Point2)
            End If

            If (rV.IntersectsWith(rLine) And rV.Width > 1) Then
                ri = FixUpLine(New Point(rV.X, rV.Y), New Point(rV.Right - 1, rV.Bottom - 1), pP1, pP2)

                lSymbol = lPattern.thePalette.TheSymbol(l.thepaletteindex, aStitch.StitchStyle.FullStitch)
                ThreadColor = lColor
                ls2 = aLine.LineStyle.Solid
                pen = New Pen(ThreadColor)
                If l.LineWidth = -1 Then
                    LineThickness = lPixelsPerStitchX * lPattern.thePalette.theLineWidth(l.thepaletteindex) / 100
                Else
                    LineThickness = lPixelsPerStitchX * l.LineWidth / 100
                End If

                If ri <> 0 Then lPrintImage.PrintLine(pen, pP1, pP2, ls2, LineThickness, lPixelsPerStitchX, lPixelsPerStitchY)
                pen.Dispose()
                pP1 = GridPointToPoint(l.Point1)
                pP2 = GridPointToPoint(l.Point2)
            End If

            If ((rD.IntersectsWith(rLine)) And rD.Height > 1) Then
                ri = FixUpLine(New Point(rD.X, rD.Y), New Point(rD.Right - 1, rD.Bottom - 1), pP1, pP2)

                lSymbol = lPattern.thePalette.TheSymbol(l.thepaletteindex, aStitch.StitchStyle.FullStitch)
                ThreadColor = lColor
                ls2 = aLine.LineStyle.Solid
                pen = New Pen(ThreadColor)
                If l.LineWidth = -1 Then
                    LineThickness = lPixelsPerStitchX * lPattern.thePalette.theLineWidth(l.thepaletteindex) / 100
                Else
                    LineThickness = lPixelsPerStitchX * l.LineWidth / 100
                End If

                If ri <> 0 Then lPrintImage.PrintLine(pen, pP1, pP2, ls2, LineThickness, lPixelsPerStitchX, lPixelsPerStitchY)
                pen.Dispose()
                pP1 = GridPointToPoint(l.Point1)
                pP2 = GridPointToPoint(l.Point2)
            End If

            If ((rhs.IntersectsWith(rLine)) And rhs.Height > 1) Then
                ri = FixUpLine(New Point(rhs.X, rhs.Y), New Point(rhs.Right, rhs.Bottom), pP1, pP2)

                lSymbol = lPattern.thePalette.TheSymbol(l.thepaletteindex, aStitch.StitchStyle.FullStitch)
                ThreadColor = lColor
                ls2 = aLine.LineStyle.Solid
                pen = New Pen(ThreadColor)
                If l.LineWidth = -1 Then
                    LineThickness = lPixelsPerStitchX * lPattern.thePalette.theLineWidth(l.thepaletteindex) / 100
                Else
                    LineThickness = lPixelsPerStitchX * l.LineWidth / 100
                End If

                If ri <> 0 Then lPrintImage.PrintLine(pen, pP1, pP2, ls2, LineThickness, lPixelsPerStitchX, lPixelsPerStitchY)
                pen.Dispose()
                pP1 = GridPointToPoint(l.Point1)
                pP2 = GridPointToPoint(l.Point2)
            End If

            ' The centre is tested last, so the line's own colour and style apply only to the part
            ' inside it.
            If (rvs.IntersectsWith(rLine)) Then
                ri = FixUpLine(New Point(rvs.X, rvs.Y), New Point(rvs.Right - 1, rvs.Bottom - 1), pP1, pP2)

                ' The symbol modes take the palette symbol's foreground colour, and the floss
                ' modes take the palette entry's colour. Only the "WithStyle" modes keep the
                ' line's own style, and the other modes use a solid line.
                Select Case lLinesPrintAs
                    Case aPattern.LinesRenderAs.SymbolColor
                        lSymbol = lPattern.thePalette.TheSymbol(l.thepaletteindex, aStitch.StitchStyle.FullStitch)
                        ThreadColor = lSymbol.ForeGroundColor
                        ls2 = aLine.LineStyle.Solid
                    Case aPattern.LinesRenderAs.SymbolColorWithStyle
                        lSymbol = lPattern.thePalette.TheSymbol(l.thepaletteindex, aStitch.StitchStyle.FullStitch)
                        ThreadColor = lSymbol.ForeGroundColor
                        ls2 = l.theStyle
                    Case aPattern.LinesRenderAs.FlossColor
                        ThreadColor = lPattern.thePalette.Entry(l.thepaletteindex).Color
                        ls2 = aLine.LineStyle.Solid
                    Case aPattern.LinesRenderAs.FlossColorWithStyle
                        ThreadColor = lPattern.thePalette.Entry(l.thepaletteindex).Color
                        ls2 = l.theStyle
                    Case aPattern.LinesRenderAs.None
                End Select


                ' A line style of First defers to the line style stored in the palette for that
                ' index.
                If ls2 = aLine.LineStyle.First Then ls2 = lPattern.thePalette.theLineStyle(l.thepaletteindex)

                ' When one palette index is highlighted, lines of every other index are drawn in
                ' the non-highlight colour.
                If lPattern.HighlightedPaletteIndex >= 0 And l.thepaletteindex <> lPattern.HighlightedPaletteIndex Then
                    ThreadColor = PCStitchDrawing.ColorToNonHighlight(ThreadColor, lPattern.HighlightSetting)
                End If
                pen = New Pen(ThreadColor)

                If l.LineWidth = -1 Then
                    LineThickness = lPixelsPerStitchX * lPattern.thePalette.theLineWidth(l.thepaletteindex) / 100
                Else
                    LineThickness = lPixelsPerStitchX * l.LineWidth / 100
                End If
                ' Squiggle lines are drawn at a third of the thickness, using integer division.
                If ls2 = aLine.LineStyle.Squiggle Then LineThickness = LineThickness \ 3
                If ri <> 0 Then lPrintImage.PrintLine(pen, pP1, pP2, ls2, LineThickness, lPixelsPerStitchX, lPixelsPerStitchY)
                pen.Dispose()
            End If
        Next
        lLines.Clear()

        ' Knots and beads are drawn after the lines, and only when stitches are rendered at all.
        If lStitchesPrintAs <> aPattern.StitchesRenderAs.None Then


            ' print french knots
            lLines = lPattern.GetAllFrenchKnots
            For t = 0 To lLines.Count - 1

                lKnot = CType(lLines(t), aFrenchKnot)
                ' Only knots inside the exported cell range are drawn.
                If lKnot.IsWithin(lPatAreaToExport) Then


                    ' A knot with the default style uses the style stored in the palette for its
                    ' index.
                    If lKnot.theStyle = aFrenchKnot.KnotStyle.DefaultStyle Then
                        FKStyle = lPattern.thePalette.theFrenchKnotStyle(lKnot.thepaletteindex)
                    Else
                        FKStyle = lKnot.theStyle
                    End If

                    theOffBlack = New Point(lKnot.thePoint.X, lKnot.thePoint.Y)

                    ' In the centre, the palette's own pen and brush are used and are not disposed
                    ' here. In a strip, new greyscale ones are built and owned by this loop.
                    If lr.Contains(theOffBlack) Then
                        pen = lPattern.thePalette.thePen(lKnot.thepaletteindex)
                        brush = lPattern.thePalette.theBrush(lKnot.thepaletteindex)
                        lUseBack = False
                    Else
                        tp = lPattern.thePalette.Entry(lKnot.thepaletteindex)
                        ThreadColor = PCStitchDrawing.ColorToGrayScale(tp.Color)
                        pen = New Pen(ThreadColor)
                        ' A blended entry keeps its hatch pattern, with both of its colours turned
                        ' to greyscale.
                        If tp.IsBlended Then
                            brush = New Drawing2D.HatchBrush(tp.BlendHatchStyle, PCStitchDrawing.ColorToGrayScale(tp.theBlend.Color), PCStitchDrawing.ColorToGrayScale(tp.theFloss.Color))
                        Else
                            brush = New SolidBrush(PCStitchDrawing.ColorToGrayScale(tp.theFloss.Color))
                        End If
                        lUseBack = True
                    End If

                    pP1 = GridPointToPoint(lKnot.thePoint)
                    theNGW = lPattern.thePalette.theFrenchKnotWidth(lKnot.thepaletteindex)


                    ' In symbol mode, the outline pen is replaced by one in the symbol colour. A
                    ' greyscale pen built above is freed first, but a palette pen is left alone.
                    If lStitchesPrintAs = aPattern.StitchesRenderAs.Symbols Then
                        If lUseBack Then pen.Dispose()
                        pen = New Pen(lPattern.thePalette.theSymbolColor(lKnot.thepaletteindex, aStitch.StitchStyle.Fnot))
                    End If
                    lPrintImage.DrawFrenchKnot(lKnot, pen, brush, pP1, FKStyle, theNGW, lPixelsPerStitchX, lPixelsPerStitchY, lStitchesPrintAs)
                    ' Disposes only what this loop created: both objects for strip knots, or just
                    ' the symbol pen in the centre.
                    If lUseBack Then
                        brush.Dispose()
                        pen.Dispose()
                    ElseIf lStitchesPrintAs = aPattern.StitchesRenderAs.Symbols Then
                        pen.Dispose()
                    End If
                End If
            Next
            lLines.Clear()


            ' Beads follow the same ownership rules as the knots above: palette pen and brush in
            ' the centre, new greyscale ones in the strips, and a symbol-colour pen in symbol
            ' mode.
            lLines = lPattern.GetAllBeads()
            For t = 0 To lLines.Count - 1
                thebead = CType(lLines(t), aBead)

                If thebead.IsWithin(lPatAreaToExport) Then
                    theOffBlack = New Point(thebead.thePoint.X, thebead.thePoint.Y)

                    If lr.Contains(theOffBlack) Then
                        pen = lPattern.thePalette.thePen(thebead.thepaletteindex)
                        brush = lPattern.thePalette.theBrush(thebead.thepaletteindex)
                        lUseBack = False
                    Else
                        tp = lPattern.thePalette.Entry(thebead.thepaletteindex)
                        ThreadColor = PCStitchDrawing.ColorToGrayScale(tp.Color)
                        pen = New Pen(ThreadColor)
                        If tp.IsBlended Then
                            brush = New Drawing2D.HatchBrush(tp.BlendHatchStyle, PCStitchDrawing.ColorToGrayScale(tp.theBlend.Color), PCStitchDrawing.ColorToGrayScale(tp.theFloss.Color))
                        Else
                            brush = New SolidBrush(PCStitchDrawing.ColorToGrayScale(tp.theFloss.Color))
                        End If
                        lUseBack = True
                    End If
                    pP1 = GridPointToPoint(thebead.thePoint)

                    If lStitchesPrintAs = aPattern.StitchesRenderAs.Symbols Then
                        If lUseBack Then pen.Dispose()
                        pen = New Pen(lPattern.thePalette.theSymbolColor(thebead.thepaletteindex, aStitch.StitchStyle.Bead))
                    End If
                    lPrintImage.DrawBead(thebead, pen, brush, pP1, lPixelsPerStitchX, lPixelsPerStitchY, lStitchesPrintAs)
                    ' Releases the bead's greyscale pen and brush, or only the symbol pen when the
                    ' palette's objects were used.
                    If lUseBack Then
                        brush.Dispose()
                        pen.Dispose()
                    ElseIf lStitchesPrintAs = aPattern.StitchesRenderAs.Symbols Then
                        pen.Dispose()
                    End If
                End If
            Next
            lLines.Clear()

        End If

        ' Notes are drawn last, so their icons sit above all stitches and lines.
        If PrintNoteIcons Then


            ' Walks the notes from last to first, so the first note in the list is painted on top
            ' where icons overlap.
            For t = lPattern.theNotes.Count - 1 To 0 Step -1
                lNote = CType(lPattern.theNotes(t), aNote)

                lNoteIconArea = CalcNoteIconArea(lNote, eZoom)
                ' Skips icons that lie wholly outside the exported area.
                If lNoteIconArea.IntersectsWith(rP) Then
                    exportIcon(lNote.theIcon, lNoteIconArea)
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Scales a note's icon into theArea on the export Graphics.
    ''' </summary>
    Private Sub exportIcon(ByVal theIcon As Icon, ByVal theArea As Rectangle)
        ' ths little guy gets called to display the icons representing notes.
        Dim ltib As Bitmap
        Dim ltg As Graphics


        ' The icon is first drawn onto a bitmap of its own size, cleared to transparent, so
        ' DrawImage can scale it into the target rectangle with its transparent pixels kept.
        ltib = New Bitmap(theIcon.Width, theIcon.Height)
        ltg = Graphics.FromImage(ltib)
        ltg.SmoothingMode = SmoothingMode.HighQuality
        ltg.Clear(Color.FromKnownColor(KnownColor.Transparent))
        ltg.DrawIcon(theIcon, 0, 0)

        lPrintImage.theGR.DrawImage(ltib, theArea)
        ltg.Dispose()
        ltib.Dispose()

    End Sub
    ''' <summary>
    ''' Fills the edge strips with the overlap hatch brush before anything else is drawn. The strips
    ''' are measured from top-left corner to top-left corner, so each covers its cells' full pixel
    ''' span.
    ''' </summary>
    Private Sub exportTheOverlapShade()
        Dim lHB As System.Drawing.Drawing2D.HatchBrush
        Dim lGP1, lGP2 As aGridPoint
        Dim AreaL, AreaT, AreaR, AreaB As Rectangle

        Dim tp2 As Point
        Dim theWidth As Integer = 0
        Dim theHeight As Integer = 0

        ' One hatch brush is shared by all four strips and freed at the end.
        lHB = New Drawing.Drawing2D.HatchBrush(lOverLapHatchStyle, lOverLapColor1, lOverLapColor2)
        ' draw in the shaded areas
        If lShadeLeft > 0 Then
            ' The left strip runs from the area's top-left cell to the top-left corner of the cell
            ' lShadeLeft columns in, at the bottom edge. Example: 5 cells at 10 pixels gives 50
            ' pixels wide.
            lGP1 = New aGridPoint(lPatAreaToExport.X, lPatAreaToExport.Y, aGridPoint.subPoint.UpperLeft)
            lGP2 = New aGridPoint(lPatAreaToExport.X + lShadeLeft, lPatAreaToExport.Bottom, aGridPoint.subPoint.UpperLeft)

            tp2 = GridPointToPoint(lGP1)
            AreaL.X = tp2.X
            AreaL.Y = tp2.Y

            tp2 = GridPointToPoint(lGP2)
            AreaL.Width = tp2.X - AreaL.X
            AreaL.Height = tp2.Y - AreaL.Y

            lPrintImage.FillRectangle(lHB, AreaL)
            ' Remembers how far in the left strip reaches, so the top and bottom strips start
            ' after it.
            theWidth = lShadeLeft
        End If

        If lShadeRight > 0 Then
            lGP1 = New aGridPoint(lPatAreaToExport.Right - lShadeRight, lPatAreaToExport.Y, aGridPoint.subPoint.UpperLeft)
            lGP2 = New aGridPoint(lPatAreaToExport.Right, lPatAreaToExport.Bottom, aGridPoint.subPoint.UpperLeft)

            tp2 = GridPointToPoint(lGP1)
            AreaR.X = tp2.X
            AreaR.Y = tp2.Y
            tp2 = GridPointToPoint(lGP2)
            AreaR.Width = tp2.X - AreaR.X
            AreaR.Height = tp2.Y - AreaR.Y

            lPrintImage.FillRectangle(lHB, AreaR)

            ' theHeight holds the right strip's width in cells. It lets the top and bottom strips
            ' stop before the right strip.
            theHeight = lShadeRight
        End If

        If lShadeTop > 0 Then
            ' The top strip spans only between the left and right strips, so the corners are not
            ' hatched twice.
            lGP1 = New aGridPoint(lPatAreaToExport.X + theWidth, lPatAreaToExport.Y, aGridPoint.subPoint.UpperLeft)
            lGP2 = New aGridPoint(lPatAreaToExport.Right - theHeight, lPatAreaToExport.Y + lShadeTop, aGridPoint.subPoint.UpperLeft)

            tp2 = GridPointToPoint(lGP1)
            AreaT.X = tp2.X
            AreaT.Y = tp2.Y
            tp2 = GridPointToPoint(lGP2)
            AreaT.Width = tp2.X - AreaT.X
            AreaT.Height = tp2.Y - AreaT.Y

            lPrintImage.FillRectangle(lHB, AreaT)
        End If

        If lShadeBottom > 0 Then
            lGP1 = New aGridPoint(lPatAreaToExport.X + theWidth, lPatAreaToExport.Bottom - lShadeBottom, aGridPoint.subPoint.UpperLeft)
            lGP2 = New aGridPoint(lPatAreaToExport.Right - theHeight, lPatAreaToExport.Bottom, aGridPoint.subPoint.UpperLeft)

            tp2 = GridPointToPoint(lGP1)
            AreaB.X = tp2.X
            AreaB.Y = tp2.Y
            tp2 = GridPointToPoint(lGP2)
            AreaB.Width = tp2.X - AreaB.X
            AreaB.Height = tp2.Y - AreaB.Y

            lPrintImage.FillRectangle(lHB, AreaB)

            theHeight = lShadeLeft

        End If


        lHB.Dispose()

    End Sub

    ''' <summary>
    ''' Clips a pixel line to the rectangle from UL to LR, moving LineStart and LineEnd in place. It
    ''' returns 1 if any part is inside and 0 otherwise. Callers must reload the endpoints before
    ''' clipping the same line against another region.
    ''' </summary>
    Public Function FixUpLine(ByVal UL As Point, ByVal LR As Point, ByRef LineStart As Point, ByRef LineEnd As Point) As Integer
        ' inputs: UL, LR:  upper left and lower right corners of the area to which we want the line fixed up (clipped)
        '         LineStart, LineEnd are the 2 pixel coords of the start and end of the line 
        ' returned : the fixed up line (clipped) return 1 if the line segment starts or stops w/in the rectangle 
        '                                               0 if the line is entirely outside the rectangle
        '         the function assumes that the line runs from Start to End, and they can be bottom to top or top to bottom, 
        '         left to right, right to left does not matter.


        Dim idX As Long
        Dim idY As Long
        Dim StartX, StartY As Long
        Dim incX, incY As Integer
        Dim slope As Double
        Dim incicon As Integer

        ' Any runtime error jumps to Err_hand, which leaves the function with 0, so the line is
        ' not drawn.
        On Error GoTo Err_hand

        ' the the line is a complete vertical line then everything is a special case
        idX = LineEnd.X - LineStart.X
        idY = LineEnd.Y - LineStart.Y
        ' A line moving less than 2 pixels in X is handled as vertical. This avoids a slope walk
        ' that would have almost no steps.
        If System.Math.Abs(idX) < 2 Then

            ' if the line segment is vertical we have to be careful
            If LineStart.X >= UL.X And LineEnd.X <= LR.X Then
                ' the line is vertical and is within our X range so we draw it else return false.
                If LineEnd.Y < LineStart.Y Then
                    ' Swaps the endpoints' Y values so that LineStart is the upper end. This swap
                    ' is also seen by the caller.
                    incicon = LineEnd.Y
                    LineEnd.Y = LineStart.Y
                    LineStart.Y = incicon
                End If
                ' Clamps the line to the rectangle's vertical span. Example: a line from Y 50 to
                ' 400 against a rectangle from Y 0 to 300 becomes 50 to 300, and the function
                ' returns 1.
                If LineEnd.Y >= UL.Y And LineStart.Y <= LR.Y Then
                    ' coerce the start or end values to be within our grid rect.
                    If LineStart.Y < UL.Y Then LineStart.Y = UL.Y
                    If LineEnd.Y > LR.Y Then LineEnd.Y = LR.Y
                    ' the only return = true condition
                    FixUpLine = 1
                    Exit Function
                End If
            End If
            ' else either the points 1) pointstart and end are the same and outside the line (either above or to the left or right) Or 
            ' 2) we are a horizontal line to the right of the rectangle or left of the rectangle (which by our choice w vert/horz lines
            ' is an impossible situation) so that line does not cross our grid wrectangle and will not be drawn.
            FixUpLine = 0
            Exit Function
        End If

        ' now we have a line with some non horizontal/vertical slope . the line is guaranteed to be non vertical.
        ' find the slope of the line
        slope = idY / idX  ' it is guaranteed that idX is non zero


        ' find out which way we want the increment number to go
        If LineStart.X < LineEnd.X Then
            ' Walks X one pixel at a time from start to end, computing Y from the slope. The first
            ' point inside the rectangle proves that the line enters it. The work is proportional
            ' to the line's width in pixels.
            incX = 1
        Else
            incX = -1
        End If

        ' start looping around in x
        For StartX = LineStart.X To LineEnd.X Step incX
            ' get the corresponding y value for the line
            StartY = (slope * (StartX - LineStart.X)) + LineStart.Y

            ' if the current point is both w/in the left/right and top/bottom of the rectangle then deermine how to clip the line
            If StartY >= UL.Y And StartY <= LR.Y And StartX >= UL.X And StartX <= LR.X Then
                ' then the line crosses into our rect somewhere so
                ' start by grabbing sub results

                idX = LineStart.X
                idY = LineStart.Y

                ' now determine how we prevent the line from going 1) before mystart or after my end in Y.
                If LineStart.Y < LineEnd.Y Then
                    ' we will be incrementing the Y parameter back toward myEnd.Y
                    ' if there is an intersection w/the visible rect. we know it is at the point StartX, StartY


                    ' if the startY is above the UL.Y of our rectangle then we must fix up lineStart
                    ' else if the endY is below our LR.Y of the rectangle then we fix up LineEnd
                    ' if in fact neither occurs then the line is inside the rect and no clipping occurs

                    If LineStart.Y < UL.Y Then
                        ' Slides the start down to the top edge and solves for X from the original
                        ' start point, which is saved in idX and idY.
                        LineStart.Y = UL.Y
                        LineStart.X = ((UL.Y - idY) / slope) + idX
                    End If
                    If LineEnd.Y > LR.Y Then
                        LineEnd.Y = LR.Y
                        LineEnd.X = ((LR.Y - idY) / slope) + idX
                    End If

                Else '  we are incrementing the Y paramter away from our myEnd.Y towards our mystart.Y
                    ' fix up the line if intersection occurs w/the rectangle else we just draw the entire line
                    ' if in fact the entire line is visible then we draw it and return true same as the draw area intersects
                    ' the draw area does not intersect at all then we return false with no line drawn.

                    If LineStart.Y > LR.Y Then
                        ' The line rises from start to end, so the start is clipped to the bottom
                        ' edge and the end to the top edge.
                        LineStart.Y = LR.Y
                        LineStart.X = ((LR.Y - idY) / slope) + idX
                    End If
                    If LineEnd.Y < UL.Y Then
                        LineEnd.Y = UL.Y
                        LineEnd.X = ((UL.Y - idY) / slope) + idX
                    End If

                End If

                ' prevent the line from breaking out along the X axis
                If LineStart.X <= LineEnd.X Then
                    ' we will be incrementing the x param toward the END position

                    If LineStart.X < UL.X Then
                        ' After the Y clipping, any end still outside in X is moved to the side
                        ' edge and its Y is recomputed. Example: a line from (0,0) to (100,50)
                        ' against a rectangle from (20,0) to (200,200) has slope 0.5, so it
                        ' becomes (20,10)-(100,50).
                        LineStart.X = UL.X
                        LineStart.Y = (slope * (UL.X - idX) + idY)
                    End If

                    If LineEnd.X > LR.X Then
                        LineEnd.X = LR.X
                        LineEnd.Y = (slope * (LR.X - idX) + idY)
                    End If
                Else
                    ' we will be incrementing the X parameter away from our end position
                    If LineStart.X > LR.X Then
                        LineStart.X = LR.X
                        LineStart.Y = (slope * (LR.X - idX) + idY)
                    End If

                    If LineEnd.X < UL.X Then
                        LineEnd.X = UL.X
                        LineEnd.Y = (slope * (UL.X - idX) + idY)
                    End If
                End If
                FixUpLine = 1
                Exit Function
            End If
            ' there is no line segment within the rectangle
            '  start and end points are fixed up
        Next

        ' The walk found no point inside the rectangle, so the endpoints are left as they were.
        FixUpLine = 0


Err_hand:
        Exit Function
        Resume

    End Function


    ''' <summary>
    ''' Builds a square at the origin. Both sides come from the icon's width scaled by dpiX / 100,
    ''' so a 32-pixel icon at 150 becomes 48 x 48.
    ''' </summary>
    Private Function CalcNoteIconSize(ByVal lIcon As Icon, ByVal dpiX As Single, ByVal dpiY As Single) As Rectangle
        ' assumes the icon is a square on the same order as a regular windows icon typically a 16x16 or a 32x32 icon bitmap
        ' the icon size is scaled by the resolution (dpiX / 100)
        Dim tw As Double
        tw = (dpiX / 100)
        With CalcNoteIconSize
            .X = 0
            .Y = 0
            .Width = lIcon.Width * tw
            .Height = lIcon.Width * tw
        End With
    End Function

    ''' <summary>
    ''' Places the note's icon at the top-left pixel of its pattern location, sized by the
    ''' resolution and by the export zoom.
    ''' </summary>
    Private Function CalcNoteIconArea(ByVal n As aNote, ByVal Zoom As Double) As Rectangle
        Dim lLocIconSize As Rectangle
        Dim CZ As Double
        Dim lNoteIALocation As Point

        lLocIconSize = CalcNoteIconSize(n.theIcon, lPrintImage.DpiX, lPrintImage.DpiY)

        ' Icons never grow with zoom, only shrink. A zoom of 0.5 halves a 48-pixel icon to 24
        ' pixels, and the size is rounded up so it never reaches 0.
        If Zoom >= 1 Then
            CZ = 1 ' icons dont zoom in real program if the pattern is zoomed up icons stay the same size
        Else
            CZ = Zoom ' if Zoomed Out then Icons aslo zoom down same amount
        End If

        lNoteIALocation = GridPointToPoint(n.thePatternLocation)


        With CalcNoteIconArea
            .X = lNoteIALocation.X
            .Y = lNoteIALocation.Y
            .Width = System.Math.Ceiling(lLocIconSize.Width * CZ)
            .Height = System.Math.Ceiling(lLocIconSize.Height * CZ)
        End With

    End Function


    ''' <summary>
    ''' Converts a grid cell and sub-point into a pixel in absolute pattern coordinates. The
    ''' translation set in BuildImage then moves the exported area into place.
    ''' </summary>
    Public Function GridPointToPoint(ByVal thePatGridPoint As aGridPoint) As Point
        ' used to convert from gridpoint coords to pixel coords

        Dim lp As Point
        Dim newgp As New aGridPoint()

        ' Works on a copy so the caller's grid point is not changed by the shift below.
        thePatGridPoint.CopyTo(newgp)
        With newgp
            .X -= lPageCorner.X
            .Y -= lPageCorner.Y
        End With

        ' coerce the subgridpoint so that it conforms to its sub position
        ' so that it conforms so that upper middle's actually  sit on top of the grid for proper drawing
        ' so that center left and center right freaks sit on the correct squares.
        With newgp
            ' Left positions map to the cell's first pixel, middle positions to half a cell in,
            ' and right positions to the cell's last pixel. With 10 pixels per stitch and X = 3,
            ' that gives 30, 35 and 39.
            Select Case .theGridPoint
                Case aGridPoint.subPoint.UpperLeft, aGridPoint.subPoint.CenterLeft, aGridPoint.subPoint.LowerLeft
                    lp.X = .X * lPixelsPerStitchX
                Case aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.Center, aGridPoint.subPoint.LowerMiddle
                    ' Half a cell is a Double, and storing it in an Integer rounds to even. With 7
                    ' pixels per stitch, column 0's middle is 3.5 and becomes 4, while column 1's
                    ' is 10.5 and becomes 10.
                    lp.X = (.X * lPixelsPerStitchX) + (lPixelsPerStitchX / 2)
                Case aGridPoint.subPoint.UpperRight, aGridPoint.subPoint.CenterRight, aGridPoint.subPoint.LowerRight
                    ' Right and lower positions use the cell's last pixel, not the next cell's
                    ' first. An area measured from UpperLeft to LowerRight is therefore one pixel
                    ' short of its full size.
                    lp.X = (.X * lPixelsPerStitchX) + lPixelsPerStitchX - 1
            End Select

            ' Rows map the same way as columns: upper positions to the top pixel, centre positions
            ' half a cell down, and lower positions to the cell's last pixel.
            Select Case .theGridPoint
                Case aGridPoint.subPoint.UpperLeft, aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.UpperRight
                    lp.Y = .Y * lPixelsPerStitchY
                Case aGridPoint.subPoint.CenterLeft, aGridPoint.subPoint.Center, aGridPoint.subPoint.CenterRight
                    lp.Y = (.Y * lPixelsPerStitchY) + (lPixelsPerStitchY / 2)
                Case aGridPoint.subPoint.LowerLeft, aGridPoint.subPoint.LowerMiddle, aGridPoint.subPoint.LowerRight
                    lp.Y = (.Y * lPixelsPerStitchY) + lPixelsPerStitchY - 1
            End Select
        End With

        GridPointToPoint = lp
    End Function

End Class
