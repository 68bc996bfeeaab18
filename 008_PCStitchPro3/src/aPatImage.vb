Option Strict Off
Option Explicit On

''' <summary>
''' The rendered image of a pattern. On screen it keeps PatImage, a bitmap of part or all of the
''' pattern at the pattern's zoom, redraws it when the pattern changes and raises PatImageChange.
''' For export, SetForExport hands it the export's Graphics and the Draw* members draw there.
''' All pixel positions are pattern pixels: cell X starts at X * PixelsPerStitchX.
''' </summary>
Public Class aPatImage
    Implements IDisposable

    ''' <summary>
    ''' Pixels per stitch at a zoom of 100 percent.
    ''' </summary>
    Public Const ZOOM_100_PIXELS As Integer = 20
    ' Larger patterns are rendered a window at a time (AdjustImageForArea).
    Private Const MAX_IMAGE_PIXELS As Integer = 16777216

    Public Event PatImageChange(ByVal sender As Object, ByVal e As PatImageEventArgs)

    Public DEBUG_ID As Integer
    Public theGR As Graphics

    Private lPattern As aPattern
    Private lScreenGR As Graphics
    Private lImage As Bitmap
    Private lImageArea As Rectangle     ' pattern pixels covered by lImage
    Private lForExport As Boolean
    Private lTransparent As Boolean
    Private lTransparentColor As Color
    Private lBackColor As Color

    Private lPixelsPerStitchX As Integer
    Private lPixelsPerStitchY As Integer
    Private lNormalGridLineWidth As Integer
    Private lNormalGridLineColor As Color
    Private lBoldGridLineWidth As Integer
    Private lBoldGridLineColor As Color
    Private lXBoldLinesAt As Integer
    Private lYBoldLinesAt As Integer

    Public Property thePattern() As aPattern
        Get
            thePattern = lPattern
        End Get
        Set(ByVal Value As aPattern)
            lPattern = Value
        End Set
    End Property

    Public ReadOnly Property PatImage() As Bitmap
        Get
            PatImage = lImage
        End Get
    End Property

    Public ReadOnly Property PixelsPerStitchX() As Integer
        Get
            PixelsPerStitchX = lPixelsPerStitchX
        End Get
    End Property

    Public ReadOnly Property PixelsPerStitchY() As Integer
        Get
            PixelsPerStitchY = lPixelsPerStitchY
        End Get
    End Property

    Public ReadOnly Property DpiX() As Single
        Get
            DpiX = theGR.DpiX
        End Get
    End Property

    Public ReadOnly Property DpiY() As Single
        Get
            DpiY = theGR.DpiY
        End Get
    End Property

    ''' <summary>
    ''' For export: the Graphics and sizes come later through SetForExport.
    ''' </summary>
    Public Sub New()
        lForExport = True
        lBackColor = Color.White
        lPixelsPerStitchX = 1
        lPixelsPerStitchY = 1
    End Sub

    ''' <summary>
    ''' For the screen: builds the image of the whole pattern, or of its upper-left part when the
    ''' whole would be too large, and follows the pattern's changes from then on.
    ''' </summary>
    Public Sub New(ByVal gr As Graphics, ByVal thePat As aPattern)
        lScreenGR = gr
        lPattern = thePat
        SetupFromPattern()
        Dim lAll As Rectangle = AllPixels()
        If CLng(lAll.Width) * lAll.Height <= MAX_IMAGE_PIXELS Then
            BuildImage(lAll)
        Else
            BuildImage(New Rectangle(0, 0, Math.Min(lAll.Width, 2048), Math.Min(lAll.Height, 2048)))
        End If
        AddHandler lPattern.PatternChange, AddressOf aPatternChange
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not lForExport AndAlso lPattern IsNot Nothing Then
            RemoveHandler lPattern.PatternChange, AddressOf aPatternChange
            ClearImage()
        End If
        lPattern = Nothing
    End Sub

#Region " Screen image "

    ''' <summary>
    ''' Zoom, cloth count and grid-line settings are read again from the pattern.
    ''' </summary>
    Private Sub SetupFromPattern()
        Dim nc, bc As Integer
        lPixelsPerStitchX = (lPattern.DisplayZoom * ZOOM_100_PIXELS) \ 100
        If lPixelsPerStitchX < 1 Then lPixelsPerStitchX = 1
        lPixelsPerStitchY = (lPixelsPerStitchX * lPattern.ClothCountX) \ lPattern.ClothCountY
        If lPixelsPerStitchY < 1 Then lPixelsPerStitchY = 1
        lPattern.GetGridLineOpts(lNormalGridLineWidth, nc, lBoldGridLineWidth, bc, lXBoldLinesAt, lYBoldLinesAt)
        lNormalGridLineColor = Color.FromArgb(nc)
        lBoldGridLineColor = Color.FromArgb(bc)
        lBackColor = lPattern.ClothColor
    End Sub

    Private Function AllPixels() As Rectangle
        Return New Rectangle(0, 0, lPattern.Width * lPixelsPerStitchX, lPattern.Height * lPixelsPerStitchY)
    End Function

    Private Sub ClearImage()
        If theGR IsNot Nothing Then theGR.Dispose()
        If lImage IsNot Nothing Then lImage.Dispose()
        theGR = Nothing
        lImage = Nothing
    End Sub

    ''' <summary>
    ''' Makes a new image covering theArea (pattern pixels, kept inside the pattern) and draws it.
    ''' </summary>
    Private Sub BuildImage(ByVal theArea As Rectangle)
        theArea.Intersect(AllPixels())
        If theArea.Width < 1 Then theArea.Width = 1
        If theArea.Height < 1 Then theArea.Height = 1
        ClearImage()
        If lScreenGR Is Nothing Then
            lImage = New Bitmap(theArea.Width, theArea.Height)
        Else
            lImage = New Bitmap(theArea.Width, theArea.Height, lScreenGR)
        End If
        lImageArea = theArea
        OpenGraphics()
        DrawArea(New Rectangle(0, 0, lPattern.Width, lPattern.Height))
        If lTransparent Then OpenGraphics()
    End Sub

    ''' <summary>
    ''' A new Graphics for the image; MakeTransparent replaces the bitmap's pixels, so the old one
    ''' goes first.
    ''' </summary>
    Private Sub OpenGraphics()
        If theGR IsNot Nothing Then theGR.Dispose()
        If lTransparent Then lImage.MakeTransparent(lTransparentColor)
        theGR = Graphics.FromImage(lImage)
        theGR.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        theGR.PageUnit = GraphicsUnit.Pixel
        theGR.TranslateTransform(-lImageArea.X, -lImageArea.Y)
    End Sub

    ''' <summary>
    ''' Redraws the cells of theCells (grid squares) that lie in the image, in layers: cloth,
    ''' stitches, grid lines, back-stitch lines, knots, beads and note icons.
    ''' </summary>
    Private Sub DrawArea(ByVal theCells As Rectangle)
        DrawArea(theCells, lPattern.DisplayStitchesAs, lPattern.DisplayGridLines)
    End Sub

    Private Sub DrawArea(ByVal theCells As Rectangle, ByVal lSDA As aPattern.StitchesRenderAs, ByVal GridLines As Boolean)
        Dim lClip, pr, rLine As Rectangle
        Dim lp, p1, p2 As Point
        Dim lpt As New aGridPoint(0, 0, aGridPoint.subPoint.UpperLeft)
        Dim lLoc As aLocation
        Dim lPal As Palette = lPattern.thePalette
        Dim BorderWidth As Integer = 0
        Dim x, y As Integer

        lClip = Rectangle.Intersect(CellsToPixels(theCells), lImageArea)
        If lClip.Width < 1 Or lClip.Height < 1 Then Exit Sub
        theCells = Rectangle.Intersect(PixelsToCells(lClip), New Rectangle(0, 0, lPattern.Width, lPattern.Height))
        theGR.SetClip(lClip)
        Dim lBack As New SolidBrush(lBackColor)
        theGR.FillRectangle(lBack, lClip)
        lBack.Dispose()

        If GridLines Then BorderWidth = GridLineWidth(lNormalGridLineWidth)

        If lSDA <> aPattern.StitchesRenderAs.None Then
            For x = theCells.Left To theCells.Right - 1
                For y = theCells.Top To theCells.Bottom - 1
                    lpt.X = x
                    lpt.Y = y
                    lLoc = lPattern.GetAllStitchesAt(lpt)
                    If lLoc.theStitches.Count > 0 Then
                        lp = GridPointToPoint(lpt)
                        pr = New Rectangle(lp.X + BorderWidth, lp.Y + BorderWidth, _
                            Math.Max(lPixelsPerStitchX - BorderWidth * 2, 1), Math.Max(lPixelsPerStitchY - BorderWidth * 2, 1))
                        DrawGridLocationStitches(lLoc.theStitches, pr, lSDA, lPixelsPerStitchX, lPixelsPerStitchY, False)
                    End If
                Next
            Next
        End If

        If GridLines Then DrawGridLines(theCells)

        If lPattern.DisplayLinesAs <> aPattern.LinesRenderAs.None Then
            For Each l As aLine In lPattern.GetAllLines()
                p1 = GridPointToPoint(l.Point1)
                p2 = GridPointToPoint(l.Point2)
                rLine = Rectangle.FromLTRB(Math.Min(p1.X, p2.X), Math.Min(p1.Y, p2.Y), Math.Max(p1.X, p2.X) + 1, Math.Max(p1.Y, p2.Y) + 1)
                rLine.Inflate(lPixelsPerStitchX, lPixelsPerStitchY)
                If rLine.IntersectsWith(lClip) Then DrawPatternLine(l, p1, p2)
            Next
        End If

        If lSDA <> aPattern.StitchesRenderAs.None Then
            Dim lKnotStyle As aFrenchKnot.KnotStyle
            For Each k As aFrenchKnot In lPattern.GetAllFrenchKnots()
                lKnotStyle = k.theStyle
                If lKnotStyle = aFrenchKnot.KnotStyle.DefaultStyle Then lKnotStyle = lPal.theFrenchKnotStyle(k.thepaletteindex)
                DrawFrenchKnot(k, ObjectPen(k.thepaletteindex, aStitch.StitchStyle.Fnot, lSDA), lPal.theBrush(k.thepaletteindex), _
                    GridPointToPoint(k.thePoint), lKnotStyle, lPal.theFrenchKnotWidth(k.thepaletteindex), lPixelsPerStitchX, lPixelsPerStitchY, lSDA)
            Next
            For Each b As aBead In lPattern.GetAllBeads()
                DrawBead(b, ObjectPen(b.thepaletteindex, aStitch.StitchStyle.Bead, lSDA), lPal.theBrush(b.thepaletteindex), _
                    GridPointToPoint(b.thePoint), lPixelsPerStitchX, lPixelsPerStitchY, lSDA)
            Next
        End If

        If Not lForExport Then
            For Each n As aNote In lPattern.theNotes
                If n.IconVisible Then
                    Dim r As Rectangle = GetNoteIconArea(n, aPattern.LocationUnits.Pixels)
                    If r.IntersectsWith(lClip) Then theGR.DrawIcon(n.theIcon, r)
                End If
            Next
        End If
        theGR.ResetClip()
    End Sub

    ''' <summary>
    ''' For thumbnails: after SetForExport, draws the whole pattern on cloth as solid blocks,
    ''' without grid lines.
    ''' </summary>
    Public Sub DrawAll()
        lBackColor = lPattern.ClothColor
        lImageArea = AllPixels()
        DrawArea(New Rectangle(0, 0, lPattern.Width, lPattern.Height), aPattern.StitchesRenderAs.SolidBlocks, False)
    End Sub

    ''' <summary>
    ''' Symbol modes outline knots and beads in the symbol colour, other modes in the floss colour.
    ''' </summary>
    Private Function ObjectPen(ByVal theIndex As Integer, ByVal theStyle As aStitch.StitchStyle, ByVal theSDA As aPattern.StitchesRenderAs) As Pen
        If theSDA = aPattern.StitchesRenderAs.Symbols Or theSDA = aPattern.StitchesRenderAs.ScreenSymbols Then
            Return New Pen(lPattern.thePalette.theSymbolColor(theIndex, theStyle))
        End If
        Return lPattern.thePalette.thePen(theIndex)
    End Function

    ''' <summary>
    ''' A back-stitch line in the colour and style DisplayLinesAs asks for. Width is a percent of a
    ''' stitch; -1 takes the palette entry's width.
    ''' </summary>
    Private Sub DrawPatternLine(ByVal l As aLine, ByVal p1 As Point, ByVal p2 As Point)
        Dim lPal As Palette = lPattern.thePalette
        Dim lc As Color
        Dim ls As aLine.LineStyle = aLine.LineStyle.Solid
        Dim lw As Integer
        Select Case lPattern.DisplayLinesAs
            Case aPattern.LinesRenderAs.SymbolColor, aPattern.LinesRenderAs.SymbolColorWithStyle
                lc = lPal.theSymbolColor(l.thepaletteindex, aStitch.StitchStyle.BackStitch)
            Case Else
                lc = lPal.Entry(l.thepaletteindex).Color
        End Select
        Select Case lPattern.DisplayLinesAs
            Case aPattern.LinesRenderAs.SymbolColorWithStyle, aPattern.LinesRenderAs.FlossColorWithStyle
                ls = l.theStyle
                If ls = aLine.LineStyle.First Then ls = lPal.theLineStyle(l.thepaletteindex)
        End Select
        If lPattern.HighlightedPaletteIndex >= 0 And l.thepaletteindex <> lPattern.HighlightedPaletteIndex Then
            lc = PCStitchDrawing.ColorToNonHighlight(lc, lPattern.HighlightSetting)
        End If
        If l.LineWidth = -1 Then
            lw = lPixelsPerStitchX * lPal.theLineWidth(l.thepaletteindex) \ 100
        Else
            lw = lPixelsPerStitchX * l.LineWidth \ 100
        End If
        If ls = aLine.LineStyle.Squiggle Then lw = lw \ 3
        Dim pn As New Pen(lc)
        PrintLine(pn, p1, p2, ls, lw, lPixelsPerStitchX, lPixelsPerStitchY)
        pn.Dispose()
    End Sub

    ''' <summary>
    ''' Grid-line widths are a percent of one stitch's width, at least one pixel. Bold lines are
    ''' drawn over the normal ones every lXBoldLinesAt columns and lYBoldLinesAt rows.
    ''' </summary>
    Private Sub DrawGridLines(ByVal theCells As Rectangle)
        Dim nb As New SolidBrush(lNormalGridLineColor)
        Dim bb As New SolidBrush(lBoldGridLineColor)
        Dim nw As Integer = GridLineWidth(lNormalGridLineWidth)
        Dim bw As Integer = GridLineWidth(lBoldGridLineWidth)
        Dim lTop As Integer = theCells.Top * lPixelsPerStitchY
        Dim lLeft As Integer = theCells.Left * lPixelsPerStitchX
        Dim lHeight As Integer = theCells.Height * lPixelsPerStitchY
        Dim lWidth As Integer = theCells.Width * lPixelsPerStitchX
        Dim i As Integer
        For i = theCells.Left To theCells.Right
            If Not IsBold(i, lXBoldLinesAt) Then theGR.FillRectangle(nb, i * lPixelsPerStitchX, lTop, nw, lHeight)
        Next
        For i = theCells.Top To theCells.Bottom
            If IsBold(i, lYBoldLinesAt) Then
                theGR.FillRectangle(bb, lLeft, i * lPixelsPerStitchY, lWidth, bw)
            Else
                theGR.FillRectangle(nb, lLeft, i * lPixelsPerStitchY, lWidth, nw)
            End If
        Next
        For i = theCells.Left To theCells.Right
            If IsBold(i, lXBoldLinesAt) Then theGR.FillRectangle(bb, i * lPixelsPerStitchX, lTop, bw, lHeight)
        Next
        nb.Dispose()
        bb.Dispose()
    End Sub

    Private Function IsBold(ByVal i As Integer, ByVal theSpacing As Integer) As Boolean
        Return theSpacing > 0 AndAlso i Mod theSpacing = 0
    End Function

    Private Function GridLineWidth(ByVal thePercent As Integer) As Integer
        Return Math.Max(lPixelsPerStitchX * thePercent \ 100, 1)
    End Function

    Private Function CellsToPixels(ByVal theCells As Rectangle) As Rectangle
        Return New Rectangle(theCells.X * lPixelsPerStitchX, theCells.Y * lPixelsPerStitchY, _
            theCells.Width * lPixelsPerStitchX, theCells.Height * lPixelsPerStitchY)
    End Function

    Private Function PixelsToCells(ByVal thePixels As Rectangle) As Rectangle
        Return Rectangle.FromLTRB(thePixels.Left \ lPixelsPerStitchX, thePixels.Top \ lPixelsPerStitchY, _
            (thePixels.Right + lPixelsPerStitchX - 1) \ lPixelsPerStitchX, (thePixels.Bottom + lPixelsPerStitchY - 1) \ lPixelsPerStitchY)
    End Function

    ''' <summary>
    ''' Zoom and size changes rebuild the image over the same pixels; an area change redraws only
    ''' those cells; anything else touching the look of the pattern redraws the whole image.
    ''' </summary>
    Private Sub aPatternChange(ByVal sender As Object, ByVal e As PatternEventArgs)
        Dim lEvent As PatImageEventArgs
        Select Case e.TheEvent
            Case PatternEventArgs.PatternEventType.AreaChange
                DrawArea(e.PatternArea)
                If lTransparent Then OpenGraphics()
                lEvent = New PatImageEventArgs(PatImageEventArgs.PatImageEventType.AreaChange)
                lEvent.ImageArea = CellsToPixels(e.PatternArea)
            Case PatternEventArgs.PatternEventType.ZoomChange, PatternEventArgs.PatternEventType.Resize, _
                 PatternEventArgs.PatternEventType.Clipped, PatternEventArgs.PatternEventType.Increased
                Dim lWasAll As Boolean = lImageArea.Equals(AllPixels())
                SetupFromPattern()
                ' The whole pattern only within the cap the first build keeps; else the same area.
                If lWasAll And CLng(AllPixels().Width) * AllPixels().Height <= MAX_IMAGE_PIXELS Then
                    BuildImage(AllPixels())
                Else
                    BuildImage(lImageArea)
                End If
                lEvent = New PatImageEventArgs(PatImageEventArgs.PatImageEventType.Resize)
            Case PatternEventArgs.PatternEventType.MajorChange, PatternEventArgs.PatternEventType.SDAChange, _
                 PatternEventArgs.PatternEventType.LDAChange, PatternEventArgs.PatternEventType.RefreshDisplay, _
                 PatternEventArgs.PatternEventType.paletteEntryChange, PatternEventArgs.PatternEventType.PaletteMajorChange, _
                 PatternEventArgs.PatternEventType.ObjectChange, PatternEventArgs.PatternEventType.NoteAdded, _
                 PatternEventArgs.PatternEventType.NoteRemoved, PatternEventArgs.PatternEventType.NoteIconDisplayChange
                SetupFromPattern()
                BuildImage(lImageArea)
                If e.TheEvent = PatternEventArgs.PatternEventType.MajorChange Then
                    lEvent = New PatImageEventArgs(PatImageEventArgs.PatImageEventType.MajorChange)
                Else
                    lEvent = New PatImageEventArgs(PatImageEventArgs.PatImageEventType.Redraw)
                End If
            Case Else
                Exit Sub
        End Select
        RaiseEvent PatImageChange(Me, lEvent)
    End Sub

    ''' <summary>
    ''' Makes sure PatImage covers theArea (pattern pixels) and returns what to add to a pattern
    ''' pixel to find it in PatImage.
    ''' </summary>
    Public Function AdjustImageForArea(ByVal theArea As Rectangle) As Point
        Dim lNeeded As Rectangle = Rectangle.Intersect(theArea, AllPixels())
        If lImage Is Nothing OrElse Not lImageArea.Contains(lNeeded) Then
            ' Some margin around the area saves rebuilding on every small scroll.
            lNeeded.Inflate(lNeeded.Width \ 2, lNeeded.Height \ 2)
            BuildImage(lNeeded)
        End If
        Return New Point(-lImageArea.X, -lImageArea.Y)
    End Function

    ''' <summary>
    ''' Makes PatImage cover the whole pattern, starting at its upper-left corner.
    ''' </summary>
    Public Function AdjustImageForAll() As Point
        If lImage Is Nothing OrElse Not lImageArea.Equals(AllPixels()) Then BuildImage(AllPixels())
        Return New Point(0, 0)
    End Function

    ''' <summary>
    ''' Pixels of theColor stay see-through from now on, through every redraw.
    ''' </summary>
    Public Sub MakeTransparent(ByVal theColor As Color)
        lTransparent = True
        lTransparentColor = theColor
        OpenGraphics()
    End Sub

    ''' <summary>
    ''' Where a note's icon lies, in pixels or in grid squares. Icons shrink below 100 percent zoom
    ''' and never grow.
    ''' </summary>
    Public Function GetNoteIconArea(ByVal n As aNote, ByVal AreaType As aPattern.LocationUnits) As Rectangle
        Dim lSize As Double = 1
        If lPattern.DisplayZoom < 100 Then lSize = lPattern.DisplayZoom / 100
        Dim lArea As Rectangle
        Dim lUL As Point = GridPointToPoint(n.thePatternLocation)
        lArea.X = lUL.X
        lArea.Y = lUL.Y
        lArea.Width = Math.Ceiling(n.theIcon.Width * lSize)
        lArea.Height = Math.Ceiling(n.theIcon.Height * lSize)
        If AreaType = aPattern.LocationUnits.GridSquare Then
            lArea.X = n.thePatternLocation.X
            lArea.Y = n.thePatternLocation.Y
            lArea.Width = Math.Max((lArea.Width + lPixelsPerStitchX - 1) \ lPixelsPerStitchX, 1)
            lArea.Height = Math.Max((lArea.Height + lPixelsPerStitchY - 1) \ lPixelsPerStitchY, 1)
        End If
        Return lArea
    End Function

    ''' <summary>
    ''' Left and upper positions give the cell's first pixel, middle ones add half a stitch, right
    ''' and lower ones give the cell's last pixel.
    ''' </summary>
    Public Function GridPointToPoint(ByVal thePatGridPoint As aGridPoint) As Point
        Dim lp As Point
        With thePatGridPoint
            Select Case .theGridPoint
                Case aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.Center, aGridPoint.subPoint.LowerMiddle
                    lp.X = .X * lPixelsPerStitchX + lPixelsPerStitchX \ 2
                Case aGridPoint.subPoint.UpperRight, aGridPoint.subPoint.CenterRight, aGridPoint.subPoint.LowerRight
                    lp.X = .X * lPixelsPerStitchX + lPixelsPerStitchX - 1
                Case Else
                    lp.X = .X * lPixelsPerStitchX
            End Select
            Select Case .theGridPoint
                Case aGridPoint.subPoint.CenterLeft, aGridPoint.subPoint.Center, aGridPoint.subPoint.CenterRight
                    lp.Y = .Y * lPixelsPerStitchY + lPixelsPerStitchY \ 2
                Case aGridPoint.subPoint.LowerLeft, aGridPoint.subPoint.LowerMiddle, aGridPoint.subPoint.LowerRight
                    lp.Y = .Y * lPixelsPerStitchY + lPixelsPerStitchY - 1
                Case Else
                    lp.Y = .Y * lPixelsPerStitchY
            End Select
        End With
        Return lp
    End Function

    ''' <summary>
    ''' The cell under a pattern pixel. The sub-point is the third of the cell the pixel is in, the
    ''' quadrant the half.
    ''' </summary>
    Public Function PointToGridPoint(ByVal thePoint As Point) As aGridPoint
        Dim gp As New aGridPoint(Math.Floor(thePoint.X / lPixelsPerStitchX), Math.Floor(thePoint.Y / lPixelsPerStitchY))
        Dim dx As Integer = thePoint.X - gp.X * lPixelsPerStitchX
        Dim dy As Integer = thePoint.Y - gp.Y * lPixelsPerStitchY
        gp.theGridPoint = CType(1 + (dx * 3 \ lPixelsPerStitchX) + 3 * (dy * 3 \ lPixelsPerStitchY), aGridPoint.subPoint)
        If dx * 2 < lPixelsPerStitchX Then
            gp.theQuadrant = IIf(dy * 2 < lPixelsPerStitchY, aGridPoint.subPoint.UpperLeft, aGridPoint.subPoint.LowerLeft)
        Else
            gp.theQuadrant = IIf(dy * 2 < lPixelsPerStitchY, aGridPoint.subPoint.UpperRight, aGridPoint.subPoint.LowerRight)
        End If
        Return gp
    End Function

#End Region

#Region " Drawing (screen and export) "

    Public Sub SetForExport(ByVal lg As Graphics, ByVal NormalWidth As Integer, ByVal NormalColor As Color, ByVal BoldWidth As Integer, ByVal BoldColor As Color, ByVal ppsX As Integer, ByVal ppsY As Integer)
        theGR = lg
        lForExport = True
        lNormalGridLineWidth = NormalWidth
        lNormalGridLineColor = NormalColor
        lBoldGridLineWidth = BoldWidth
        lBoldGridLineColor = BoldColor
        lPixelsPerStitchX = ppsX
        lPixelsPerStitchY = ppsY
        lBackColor = Color.White
    End Sub

    Public Sub TranslateTransform(ByVal dx As Integer, ByVal dy As Integer)
        theGR.TranslateTransform(dx, dy)
    End Sub

    Public Sub DrawLine(ByVal thePen As Pen, ByVal p1 As Point, ByVal p2 As Point)
        theGR.DrawLine(thePen, p1, p2)
    End Sub

    Public Sub DrawRectangle(ByVal thePen As Pen, ByVal theRect As Rectangle)
        theGR.DrawRectangle(thePen, theRect)
    End Sub

    Public Sub FillRectangle(ByVal theBrush As Brush, ByVal theRect As Rectangle)
        theGR.FillRectangle(theBrush, theRect)
    End Sub

    ''' <summary>
    ''' Draws every stitch of one cell into pr (the cell less any grid-line inset). Part stitches
    ''' fill their part of pr. UseBack draws them greyed; while a palette index is highlighted the
    ''' other colours are faded.
    ''' </summary>
    Public Sub DrawGridLocationStitches(ByVal theStitches As ArrayList, ByVal pr As Rectangle, ByVal theSDA As aPattern.StitchesRenderAs, ByVal ppsX As Integer, ByVal ppsY As Integer, ByVal UseBack As Boolean)
        Dim lPal As Palette = lPattern.thePalette
        Dim pe As PaletteEntry
        Dim lColor, lSymColor As Color
        Dim lPath As Drawing2D.GraphicsPath
        Dim lBounds As Rectangle
        Dim lBrush As Brush
        For Each st As aStitch In theStitches
            pe = lPal.Entry(st.PaletteIndex)
            If pe Is Nothing Then Continue For
            lColor = pe.Color
            lSymColor = lPal.theSymbolColor(st.PaletteIndex, st.theStyle)
            If UseBack Then
                lColor = PCStitchDrawing.ColorToGrayScale(lColor)
                lSymColor = PCStitchDrawing.ColorToGrayScale(lSymColor)
            ElseIf lPattern.HighlightedPaletteIndex >= 0 And st.PaletteIndex <> lPattern.HighlightedPaletteIndex Then
                lColor = PCStitchDrawing.ColorToNonHighlight(lColor, lPattern.HighlightSetting)
                lSymColor = PCStitchDrawing.ColorToNonHighlight(lSymColor, lPattern.HighlightSetting)
            End If
            lPath = StitchPath(st.theType, pr)
            lBounds = Rectangle.Round(lPath.GetBounds())
            If lBounds.Width < 1 Then lBounds.Width = 1
            If lBounds.Height < 1 Then lBounds.Height = 1
            Select Case theSDA
                Case aPattern.StitchesRenderAs.SolidBlocks
                    If lColor = pe.Color Then
                        theGR.FillPath(pe.theBrush, lPath)
                    Else
                        lBrush = New SolidBrush(lColor)
                        theGR.FillPath(lBrush, lPath)
                        lBrush.Dispose()
                    End If
                Case aPattern.StitchesRenderAs.Stitches, aPattern.StitchesRenderAs.Virtual
                    DrawClipped(pe.StitchImage(lColor, lBackColor, pr), pr, lPath)
                Case aPattern.StitchesRenderAs.Symbols, aPattern.StitchesRenderAs.ScreenSymbols
                    DrawClipped(pe.SymbolImage(lBackColor, lBounds, lSymColor), lBounds, lPath)
                Case aPattern.StitchesRenderAs.VisibleSymbols, aPattern.StitchesRenderAs.ScreenBlocksAndSymbols
                    ' The symbol goes in black or white, whichever shows on the floss colour.
                    If PCStitchDrawing.ColorToGrayScale(lColor).R > 127 Then
                        lSymColor = Color.Black
                    Else
                        lSymColor = Color.White
                    End If
                    DrawClipped(pe.SymbolImage(lColor, lBounds, lSymColor), lBounds, lPath)
            End Select
            lPath.Dispose()
        Next
    End Sub

    Private Sub DrawClipped(ByVal theImage As Bitmap, ByVal theArea As Rectangle, ByVal thePath As Drawing2D.GraphicsPath)
        Dim lOldClip As Region = theGR.Clip
        theGR.SetClip(thePath, Drawing2D.CombineMode.Replace)
        theGR.DrawImage(theImage, theArea)
        theGR.Clip = lOldClip
    End Sub

    ''' <summary>
    ''' The part of r a stitch covers. Shapes are given in half cells for the upper-left corner and
    ''' mirrored for the others: a half stitch is a band along its diagonal, a three-quarter the
    ''' cell less the opposite corner, a quarter or petite its quarter of the cell.
    ''' </summary>
    Private Function StitchPath(ByVal theType As aStitch.stitchType, ByVal r As Rectangle) As Drawing2D.GraphicsPath
        Dim pts() As Integer
        Dim flipX As Boolean = False
        Dim flipY As Boolean = False
        Select Case theType
            Case aStitch.stitchType.ULThreeQuarter, aStitch.stitchType.URThreeQuarter, aStitch.stitchType.LLThreeQuarter, aStitch.stitchType.LRThreeQuarter
                pts = New Integer() {0, 0, 2, 0, 2, 1, 1, 2, 0, 2}
            Case aStitch.stitchType.ULQuarter, aStitch.stitchType.URQuarter, aStitch.stitchType.LLQuarter, aStitch.stitchType.LRQuarter, _
                 aStitch.stitchType.ULPetite, aStitch.stitchType.URPetite, aStitch.stitchType.LLPetite, aStitch.stitchType.LRPetite
                pts = New Integer() {0, 0, 1, 0, 1, 1, 0, 1}
            Case aStitch.stitchType.ULHalf, aStitch.stitchType.LLHalf
                pts = New Integer() {0, 0, 1, 0, 2, 1, 2, 2, 1, 2, 0, 1}
            Case Else
                pts = New Integer() {0, 0, 2, 0, 2, 2, 0, 2}
        End Select
        Select Case theType
            Case aStitch.stitchType.URThreeQuarter, aStitch.stitchType.URQuarter, aStitch.stitchType.URPetite, aStitch.stitchType.LLHalf
                flipX = True
            Case aStitch.stitchType.LLThreeQuarter, aStitch.stitchType.LLQuarter, aStitch.stitchType.LLPetite
                flipY = True
            Case aStitch.stitchType.LRThreeQuarter, aStitch.stitchType.LRQuarter, aStitch.stitchType.LRPetite
                flipX = True
                flipY = True
        End Select
        Dim fp(pts.Length \ 2 - 1) As PointF
        For i As Integer = 0 To fp.Length - 1
            Dim x As Integer = pts(2 * i)
            Dim y As Integer = pts(2 * i + 1)
            If flipX Then x = 2 - x
            If flipY Then y = 2 - y
            fp(i) = New PointF(r.X + x * r.Width / 2.0F, r.Y + y * r.Height / 2.0F)
        Next
        Dim lPath As New Drawing2D.GraphicsPath
        lPath.AddPolygon(fp)
        Return lPath
    End Function

    ''' <summary>
    ''' A back-stitch line Thickness pixels wide in theStyle: dashes, dots, a squiggle, railway
    ''' tracks or a line with plus marks; anything else is solid.
    ''' </summary>
    Public Sub PrintLine(ByVal thePen As Pen, ByVal p1 As Point, ByVal p2 As Point, ByVal theStyle As aLine.LineStyle, ByVal Thickness As Integer, ByVal ppsX As Integer, ByVal ppsY As Integer)
        If Thickness < 1 Then Thickness = 1
        Dim pn As Pen = CType(thePen.Clone(), Pen)
        pn.Width = Thickness
        pn.StartCap = Drawing2D.LineCap.Round
        pn.EndCap = Drawing2D.LineCap.Round
        Dim dx As Double = p2.X - p1.X
        Dim dy As Double = p2.Y - p1.Y
        Dim lLength As Double = Math.Sqrt(dx * dx + dy * dy)
        Dim lStep As Double = Math.Max(ppsX / 2, 4)
        Dim t As Double
        If lLength > 0 Then
            dx = dx / lLength
            dy = dy / lLength
        End If
        Select Case theStyle
            Case aLine.LineStyle.Dashed, aLine.LineStyle.Dots
                ' Round caps would be put on every dash and fill the gaps.
                pn.StartCap = Drawing2D.LineCap.Flat
                pn.EndCap = Drawing2D.LineCap.Flat
                pn.DashStyle = If(theStyle = aLine.LineStyle.Dashed, Drawing2D.DashStyle.Dash, Drawing2D.DashStyle.Dot)
                theGR.DrawLine(pn, p1, p2)
            Case aLine.LineStyle.Squiggle
                ' A sine wave a sixth of a stitch high, one wave every half stitch.
                Dim lAmp As Double = Math.Max(ppsX / 6, 1)
                Dim lPts As New ArrayList
                Dim w As Double
                t = 0
                Do
                    w = lAmp * Math.Sin(2 * Math.PI * t / lStep)
                    lPts.Add(New PointF(p1.X + dx * t - dy * w, p1.Y + dy * t + dx * w))
                    If t >= lLength Then Exit Do
                    t = Math.Min(t + 2, lLength)
                Loop
                If lPts.Count > 1 Then theGR.DrawLines(pn, CType(lPts.ToArray(GetType(PointF)), PointF()))
            Case aLine.LineStyle.Tracks
                ' Two rails either side of the line with a tie every half stitch.
                pn.Width = 1
                Dim ox As Double = -dy * Thickness
                Dim oy As Double = dx * Thickness
                theGR.DrawLine(pn, CSng(p1.X + ox), CSng(p1.Y + oy), CSng(p2.X + ox), CSng(p2.Y + oy))
                theGR.DrawLine(pn, CSng(p1.X - ox), CSng(p1.Y - oy), CSng(p2.X - ox), CSng(p2.Y - oy))
                For t = 0 To lLength Step lStep
                    theGR.DrawLine(pn, CSng(p1.X + dx * t + ox), CSng(p1.Y + dy * t + oy), CSng(p1.X + dx * t - ox), CSng(p1.Y + dy * t - oy))
                Next
            Case aLine.LineStyle.Plus
                ' A thin line with a plus mark every half stitch.
                Dim s As Double = Math.Max(ppsX / 6, 2)
                theGR.DrawLine(pn, p1, p2)
                For t = lStep To lLength - 1 Step lStep
                    Dim cx As Double = p1.X + dx * t
                    Dim cy As Double = p1.Y + dy * t
                    theGR.DrawLine(pn, CSng(cx - dx * s), CSng(cy - dy * s), CSng(cx + dx * s), CSng(cy + dy * s))
                    theGR.DrawLine(pn, CSng(cx + dy * s), CSng(cy - dx * s), CSng(cx - dy * s), CSng(cy + dx * s))
                Next
            Case Else
                theGR.DrawLine(pn, p1, p2)
        End Select
        pn.Dispose()
    End Sub

    ''' <summary>
    ''' A knot centred on p, theWidth percent of a stitch across, shaped by theStyle. In the symbol
    ''' modes it is an outline in the pen's colour.
    ''' </summary>
    Public Sub DrawFrenchKnot(ByVal theKnot As aFrenchKnot, ByVal thePen As Pen, ByVal theBrush As Brush, ByVal p As Point, ByVal theStyle As aFrenchKnot.KnotStyle, ByVal theWidth As Integer, ByVal ppsX As Integer, ByVal ppsY As Integer, ByVal theSDA As aPattern.StitchesRenderAs)
        Dim w As Single = Math.Max(ppsX * theWidth / 100.0F, 2)
        Dim h As Single = Math.Max(ppsY * theWidth / 100.0F, 2)
        Dim lAngle As Single = 0
        Select Case theStyle
            Case aFrenchKnot.KnotStyle.Dot
                w = w / 3
                h = h / 3
            Case aFrenchKnot.KnotStyle.HorizontalOval
                h = h / 2
            Case aFrenchKnot.KnotStyle.VerticalOval
                w = w / 2
            Case aFrenchKnot.KnotStyle.UpperLeftDiag
                h = h / 2
                lAngle = 45
            Case aFrenchKnot.KnotStyle.UpperRightDiag
                h = h / 2
                lAngle = -45
        End Select
        DrawOval(thePen, theBrush, p, w, h, lAngle, theSDA)
    End Sub

    ''' <summary>
    ''' A bead centred on p, sized by the palette's bead width and height (percent of a stitch).
    ''' </summary>
    Public Sub DrawBead(ByVal theBead As aBead, ByVal thePen As Pen, ByVal theBrush As Brush, ByVal p As Point, ByVal ppsX As Integer, ByVal ppsY As Integer, ByVal theSDA As aPattern.StitchesRenderAs)
        Dim lPal As Palette = lPattern.thePalette
        Dim w As Single = Math.Max(ppsX * lPal.theBeadWidth(theBead.thepaletteindex) / 100.0F, 2)
        Dim h As Single = Math.Max(ppsY * lPal.theBeadHeight(theBead.thepaletteindex) / 100.0F, 2)
        DrawOval(thePen, theBrush, p, w, h, 0, theSDA)
    End Sub

    Private Sub DrawOval(ByVal thePen As Pen, ByVal theBrush As Brush, ByVal p As Point, ByVal w As Single, ByVal h As Single, ByVal theAngle As Single, ByVal theSDA As aPattern.StitchesRenderAs)
        Dim lState As Drawing2D.GraphicsState = theGR.Save()
        theGR.TranslateTransform(p.X, p.Y)
        theGR.RotateTransform(theAngle)
        Dim r As New RectangleF(-w / 2, -h / 2, w, h)
        If theSDA = aPattern.StitchesRenderAs.Symbols Or theSDA = aPattern.StitchesRenderAs.ScreenSymbols Then
            Dim lBack As New SolidBrush(lBackColor)
            theGR.FillEllipse(lBack, r)
            lBack.Dispose()
        Else
            theGR.FillEllipse(theBrush, r)
        End If
        theGR.DrawEllipse(thePen, r.X, r.Y, r.Width, r.Height)
        theGR.Restore(lState)
    End Sub

#End Region

End Class
