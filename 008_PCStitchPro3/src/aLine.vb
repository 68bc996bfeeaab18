' A line joins two grid points, each with a sub-position in its cell, and carries a style, type,
' width and palette index. ClientRectangle works on doubled coordinates so that cell edges and
' midpoints become integers, and IntersectsWith builds its area test on that rectangle.
' DistanceToPoint hit-tests in screen pixels and must store the pixel scale before
' GridPointToPoint can use it. GetLineStitches walks the segment one cell at a time on a finer
' scale taken from the cloth counts, collecting each covered cell once. Normalize fixes the
' endpoint order that Equals and theHashKey depend on.
Option Compare Binary
Option Explicit On
Option Strict On

Public Class aLine

  ''' <summary>
  ''' First and DefaultStyle share 0, and Last shares 6 with Plus, so First to Last spans every
  ''' style value.
  ''' </summary>
  Enum LineStyle
    First = 0
    DefaultStyle = 0
    Solid = 1
    Dashed = 2
    Squiggle = 3
    Tracks = 4
    Dots = 5
    Plus = 6
    Last = 6
  End Enum

  Enum aLineType As Integer
    PatternLine
    LayoutLine
    MirrorLine
  End Enum

  Private lPoint1 As aGridPoint
  Private lPoint2 As aGridPoint
  Private lPaletteindex As Integer
  Private lStyle As LineStyle
  Private lWidth As Integer
  ''' <summary>
  ''' Pixel scale read by GridPointToPoint; it stays zero until DistanceToPoint sets it, which it
  ''' does on every call.
  ''' </summary>
  Private lPixelsPerStitchX As Integer
  Private lpixelsPerStitchY As Integer
  Private lIsDeleted As Boolean
  Private lLineType As aLineType
  Public MirrorFlag As Integer
  ''' <summary>
  ''' Effective width used by GetLineStitches and written by Save; it keeps its last non-negative
  ''' value when LineWidth is set negative.
  ''' </summary>
  Public CalcLineWidth As Integer

  Public Property Point1() As aGridPoint
    Get
      Return lPoint1
    End Get
    Set(ByVal Value As aGridPoint)
      lPoint1 = Value
    End Set
  End Property

  Public Property Point2() As aGridPoint
    Get
      Return lPoint2
    End Get
    Set(ByVal Value As aGridPoint)
      lPoint2 = Value
    End Set
  End Property

  Public Property theStyle() As LineStyle
    Get
      Return lStyle
    End Get
    Set(ByVal Value As LineStyle)
      lStyle = Value
    End Set
  End Property

  Public Property LineWidth() As Integer
    Get
      Return lWidth
    End Get
    Set(ByVal Value As Integer)
      lWidth = Value
      ' Only non-negative widths update CalcLineWidth, so setting -1 leaves the effective width as
      ' it was.
      If lWidth >= 0 Then
        CalcLineWidth = Value
      End If
    End Set
  End Property

  Public Property thepaletteindex() As Integer
    Get
      Return lPaletteindex
    End Get
    Set(ByVal Value As Integer)
      lPaletteindex = Value
    End Set
  End Property

  Public Property IsDeleted() As Boolean
    Get
      Return lIsDeleted
    End Get
    Set(ByVal Value As Boolean)
      lIsDeleted = Value
    End Set
  End Property

  Public Property LineType() As aLineType
    Get
      Return lLineType
    End Get
    Set(ByVal Value As aLineType)
      lLineType = Value
    End Set
  End Property

  Public ReadOnly Property theHashKey() As String
    Get
      Dim theResult As String
      ' Builds "|x1|y1|g1|x2|y2|g2", with the sub-positions as integers. Endpoint order matters,
      ' so a line and its reverse give different keys unless Normalize has ordered them.
      theResult = "|" & Me.Point1.X.ToString
      theResult &= "|" & Me.Point1.Y.ToString
      theResult &= "|" & CInt(Me.Point1.theGridPoint).ToString
      theResult &= "|" & Me.Point2.X.ToString
      theResult &= "|" & Me.Point2.Y.ToString
      theResult &= "|" & CInt(Me.Point2.theGridPoint).ToString
      Return theResult
    End Get
  End Property

  Public ReadOnly Property ClientRectangle() As Rectangle
    Get
      Dim theResult As Rectangle
      Dim TopLeftPoint As Point
      Dim BottomRightPoint As Point

      ' Doubling puts a cell's left, middle and right at offsets 0, 1 and 2 on a half-cell scale,
      ' so the right edge of cell x equals the left edge of cell x+1.
      Dim gp1X As Integer = Me.Point1.X * 2
      Dim gp1Y As Integer = Me.Point1.Y * 2
      Dim gp2X As Integer
      Dim gp2Y As Integer
      Select Case Me.Point1.theGridPoint
        Case aGridPoint.subPoint.UpperLeft
        Case aGridPoint.subPoint.UpperMiddle
          gp1X += 1
        Case aGridPoint.subPoint.UpperRight
          gp1X += 2
        Case aGridPoint.subPoint.CenterLeft
          gp1Y += 1
        Case aGridPoint.subPoint.Center
          gp1X += 1
          gp1Y += 1
        Case aGridPoint.subPoint.CenterRight
          gp1X += 2
          gp1Y += 1
        Case aGridPoint.subPoint.LowerLeft
          gp1Y += 2
        Case aGridPoint.subPoint.LowerMiddle
          gp1X += 1
          gp1Y += 2
        Case aGridPoint.subPoint.LowerRight
          gp1X += 2
          gp1Y += 2
      End Select

      gp2X = Me.Point2.X * 2
      gp2Y = Me.Point2.Y * 2
      Select Case Me.Point2.theGridPoint
        Case aGridPoint.subPoint.UpperLeft
        Case aGridPoint.subPoint.UpperMiddle
          gp2X += 1
        Case aGridPoint.subPoint.UpperRight
          gp2X += 2
        Case aGridPoint.subPoint.CenterLeft
          gp2Y += 1
        Case aGridPoint.subPoint.Center
          gp2X += 1
          gp2Y += 1
        Case aGridPoint.subPoint.CenterRight
          gp2X += 2
          gp2Y += 1
        Case aGridPoint.subPoint.LowerLeft
          gp2Y += 2
        Case aGridPoint.subPoint.LowerMiddle
          gp2X += 1
          gp2Y += 2
        Case aGridPoint.subPoint.LowerRight
          gp2X += 2
          gp2Y += 2
      End Select

      TopLeftPoint.X = Math.Min(gp1X, gp2X)
      TopLeftPoint.Y = Math.Min(gp1Y, gp2Y)
      BottomRightPoint.X = Math.Max(gp1X, gp2X)
      BottomRightPoint.Y = Math.Max(gp1Y, gp2Y)

      ' The top-left corner truncates back to cells, while the bottom-right rounds up when it
      ' lands on a half-cell. For Point1 (1,1,UpperLeft) and Point2 (3,2,Center), the doubled
      ' corners are (2,2) and (7,5), which gives X 1, Y 1, width 4-1=3 and height 3-1=2. Two
      ' points on the same cell edge give a width or height of zero.
      theResult.X = TopLeftPoint.X \ 2
      theResult.Y = TopLeftPoint.Y \ 2
      gp2X = BottomRightPoint.X \ 2
      If (BottomRightPoint.X Mod 2) > 0 Then
        gp2X += 1 'Add on pixel if lower right was on X side of cell
      End If
      theResult.Width = gp2X - theResult.X
      gp2Y = BottomRightPoint.Y \ 2
      If (BottomRightPoint.Y Mod 2) > 0 Then
        gp2Y += 1  'Add on pixel if lower right was on Y side of cell
      End If
      theResult.Height = gp2Y - theResult.Y

      Return theResult

    End Get
  End Property

  Public Sub New()
    Init()
  End Sub

  Public Sub New(ByVal gp1 As aGridPoint, ByVal gp2 As aGridPoint)
    Init()
    ' Copies the values into the points Init created, so the line never shares the caller's
    ' aGridPoint objects.
    gp1.CopyTo(lPoint1)
    gp2.CopyTo(lPoint2)
  End Sub

  Public Sub New(ByVal x1 As Integer, ByVal y1 As Integer, ByVal g1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal g2 As Integer, ByVal palIndex As Integer, ByVal BSStyle As LineStyle)
    Init()
    lPoint1.X = x1
    lPoint1.Y = y1
    lPoint1.theGridPoint = CType(g1, aGridPoint.subPoint)
    lPoint2.X = x2
    lPoint2.Y = y2
    lPoint2.theGridPoint = CType(g2, aGridPoint.subPoint)
    Me.theStyle = BSStyle
    thepaletteindex = palIndex
  End Sub

  ''' <summary>
  ''' Every constructor calls this first, because the others copy into lPoint1 and lPoint2 rather
  ''' than replacing them.
  ''' </summary>
  Private Sub Init()
    lPoint1 = New aGridPoint
    lPoint2 = New aGridPoint
    lStyle = LineStyle.First
    lLineType = aLine.aLineType.PatternLine
    lWidth = -1
    lPaletteindex = -1
    lPixelsPerStitchX = 0
    lpixelsPerStitchY = 0
    CalcLineWidth = 0
    lIsDeleted = False
    MirrorFlag = 0
  End Sub

  Public Overrides Function Equals(ByVal obj As Object) As Boolean
    Dim theResult As Boolean = False
    ' Endpoints are matched in order, so a line and its reverse are not equal; And evaluates both
    ' comparisons.
    If Me.lPoint1.Equals(CType(obj, aLine).Point1) And Me.lPoint2.Equals(CType(obj, aLine).Point2) Then
      theResult = True
    End If
    Return theResult
  End Function

  Public Overloads Shared Function Equals(ByVal objA As Object, ByVal objB As Object) As Boolean
    Dim theResult As Boolean = False
    ' Same ordered-endpoint test as the instance Equals, taking two objects; both must be aLine
    ' instances for the casts to succeed.
    If CType(objA, aLine).Point1.Equals(CType(objB, aLine).Point1) And CType(objA, aLine).lPoint2.Equals(CType(objB, aLine).Point2) Then
      theResult = True
    End If
    Return theResult
  End Function

  Public Function DistanceToPoint(ByVal thePoint As Point, ByVal ppsX As Integer, ByVal ppsY As Integer) As Integer

    ' The scale is kept in fields because GridPointToPoint reads these fields rather than taking
    ' parameters.
    lPixelsPerStitchX = ppsX
    lpixelsPerStitchY = ppsY
    Dim theResult As Integer = -1
    Dim dx As Single
    Dim dy As Single
    Dim t As Single

    Dim intX1, intY1, intX2, intY2 As Integer
    Dim intPX As Integer
    Dim intPY As Integer
    Dim thePointX, thePointY As Integer

    'Get Point 1 of Line piece
    Dim p As Point = GridPointToPoint(lPoint1)
    intX1 = p.X
    intY1 = p.Y

    'Get Point 2 of Line piece
    p = GridPointToPoint(lPoint2)
    intX2 = p.X
    intY2 = p.Y

    thePointX = thePoint.X
    thePointY = thePoint.Y

    dx = CSng(intX2 - intX1)
    dy = CSng(intY2 - intY1)
    ' A zero-length segment would divide by zero in the projection, so it is measured as a single
    ' point.
    If dx = 0 And dy = 0 Then
      'Treat as point
      dx = CSng(thePointX - intX1)
      dy = CSng(thePointY - intY1)
      intPX = intX1
      intPY = intY1
      theResult = CInt(Math.Sqrt(dx * dx + dy * dy))
    Else
      ' t is where the point projects onto the segment, as a fraction of its length: 0 at Point1
      ' and 1 at Point2. For segment (0,0)-(10,0) and point (5,3), t = 50/100 = 0.5, the foot is
      ' (5,0) and the distance is 3. For point (-4,3), t = -0.4, so the distance is measured to
      ' (0,0) and is 5.
      t = ((thePointX - intX1) * dx + (thePointY - intY1) * dy) / (dx * dx + dy * dy)
      If t < 0 Then 'outside of the first end of the line segment
        dx = CSng(thePointX - intX1)
        dy = CSng(thePointY - intY1)
        intPX = intX1
        intPY = intY1
      ElseIf t > 1 Then 'outside of the other end of the line segment
        dx = CSng(thePointX - intX2)
        dy = CSng(thePointY - intY2)
        intPX = intX2
        intPY = intY2
      Else
        intPX = CInt(intX1 + t * dx)
        intPY = CInt(intY1 + t * dy)
        dx = CSng(thePointX - intPX)
        dy = CSng(thePointY - intPY)
      End If
      ' CInt rounds the Single distance to a whole number of pixels.
      theResult = CInt(Math.Sqrt(dx * dx + dy * dy))
    End If

    Return theResult

  End Function

  Private Function GridPointToPoint(ByVal theGridPoint As aGridPoint) As Point

    Dim theResult As Point = Nothing

    ' Left, middle and right map to the cell's first pixel, its midpoint and its last pixel. With
    ' 10 pixels per stitch and X 3 these are 30, 35 and 39; rows work the same way.
    Select Case theGridPoint.theGridPoint
      Case aGridPoint.subPoint.UpperLeft, aGridPoint.subPoint.CenterLeft, aGridPoint.subPoint.LowerLeft
        theResult.X = theGridPoint.X * Me.lPixelsPerStitchX
      Case aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.Center, aGridPoint.subPoint.LowerMiddle
        theResult.X = CInt(theGridPoint.X * Me.lPixelsPerStitchX + (Me.lPixelsPerStitchX / 2))
      Case aGridPoint.subPoint.UpperRight, aGridPoint.subPoint.CenterRight, aGridPoint.subPoint.LowerRight
        theResult.X = theGridPoint.X * Me.lPixelsPerStitchX + Me.lPixelsPerStitchX - 1
    End Select
    Select Case theGridPoint.theGridPoint
      Case aGridPoint.subPoint.UpperLeft, aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.UpperRight
        theResult.Y = theGridPoint.Y * Me.lpixelsPerStitchY
      Case aGridPoint.subPoint.CenterLeft, aGridPoint.subPoint.Center, aGridPoint.subPoint.CenterRight
        theResult.Y = CInt(theGridPoint.Y * Me.lpixelsPerStitchY + (Me.lpixelsPerStitchY / 2))
      Case aGridPoint.subPoint.LowerLeft, aGridPoint.subPoint.LowerMiddle, aGridPoint.subPoint.LowerRight
        theResult.Y = theGridPoint.Y * Me.lpixelsPerStitchY + Me.lpixelsPerStitchY - 1
    End Select

    Return theResult
  End Function

  Public Function GetLineStitches(ByVal ClothCountX As Integer, ByVal ClothCountY As Integer) As ArrayList

    Dim theResult As New ArrayList
    Dim LeftPoint As Point
    Dim RightPoint As Point
    Dim intDeltaX As Integer, intPixelsPerStitchX As Integer
    Dim intDeltaY As Integer, intPixelsPerStitchY As Integer
    Dim sngSlopeX As Double
    Dim sngSlopeY As Double
    Dim strSlant As String
    Dim intLineStitchWidth As Integer
    Dim intStartCellAdd As Integer
    Dim intCellAdd As Integer
    Dim gp As aGridPoint
    Dim intX As Integer, intY As Integer
    Dim intCellX As Integer, intCellY As Integer
    Dim blnMatchFound As Boolean
    Dim blnChangeCell As Boolean

    'Get the left-most and ending point, swapping point order if necessary
    intPixelsPerStitchY = ClothCountY * 100
    intPixelsPerStitchX = ClothCountX * 100
    LeftPoint.X = Me.Point1.X * intPixelsPerStitchY
    Select Case Me.Point1.theGridPoint
      Case aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.Center, aGridPoint.subPoint.LowerMiddle
        LeftPoint.X += CInt(intPixelsPerStitchY / 2.0)
      Case aGridPoint.subPoint.UpperRight, aGridPoint.subPoint.CenterRight, aGridPoint.subPoint.LowerRight
        LeftPoint.X += intPixelsPerStitchY - 1
    End Select
    LeftPoint.Y = Me.Point1.Y * intPixelsPerStitchX
    Select Case Me.Point1.theGridPoint
      Case aGridPoint.subPoint.CenterLeft, aGridPoint.subPoint.Center, aGridPoint.subPoint.CenterRight
        LeftPoint.Y += CInt(intPixelsPerStitchX / 2.0)
      Case aGridPoint.subPoint.LowerLeft, aGridPoint.subPoint.LowerMiddle, aGridPoint.subPoint.LowerRight
        LeftPoint.Y += intPixelsPerStitchX - 1
    End Select
    RightPoint.X = Me.Point2.X * intPixelsPerStitchY
    Select Case Me.Point2.theGridPoint
      Case aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.Center, aGridPoint.subPoint.LowerMiddle
        RightPoint.X += CInt(intPixelsPerStitchY / 2.0)
      Case aGridPoint.subPoint.UpperRight, aGridPoint.subPoint.CenterRight, aGridPoint.subPoint.LowerRight
        RightPoint.X += intPixelsPerStitchY - 1
    End Select
    RightPoint.Y = Me.Point2.Y * intPixelsPerStitchX
    Select Case Me.Point2.theGridPoint
      Case aGridPoint.subPoint.CenterLeft, aGridPoint.subPoint.Center, aGridPoint.subPoint.CenterRight
        RightPoint.Y += CInt(intPixelsPerStitchX / 2.0)
      Case aGridPoint.subPoint.LowerLeft, aGridPoint.subPoint.LowerMiddle, aGridPoint.subPoint.LowerRight
        RightPoint.Y += intPixelsPerStitchX - 1
    End Select
    intLineStitchWidth = 1
    ' A positive LineWidth overwrites CalcLineWidth here, so the width Save writes follows it.
    If Me.lWidth > 0 Then
      CalcLineWidth = Me.lWidth
    End If
    If CalcLineWidth > 0 Then
      ' CalcLineWidth is a percentage of one cell: with ClothCountY 14 a cell is 1400 units, and
      ' width 50 gives 700.
      intLineStitchWidth = CInt((intPixelsPerStitchY * CalcLineWidth) / 100.0)
    End If
    theResult.Clear()

    ' A one-unit line samples only the centre. Wider lines also sample one offset on each side, on
    ' both axes. Width 700 gives offsets of -350, 0 and 350, and 701 gives -351, 0 and 351, so
    ' there are nine samples per step.
    If intLineStitchWidth = 1 Then
      intStartCellAdd = 0
      intCellAdd = 1
    Else
      If intLineStitchWidth Mod 2 = 0 Then
        intStartCellAdd = intLineStitchWidth \ 2
      Else
        intStartCellAdd = intLineStitchWidth \ 2 + 1
      End If
      intCellAdd = intStartCellAdd
    End If

    intDeltaX = RightPoint.X - LeftPoint.X
    intDeltaY = RightPoint.Y - LeftPoint.Y
    If intDeltaX = 0 Then
      sngSlopeX = 0.0
    Else
      sngSlopeX = intDeltaY / intDeltaX
    End If
    If intDeltaY = 0 Then
      sngSlopeY = 0.0
    Else
      sngSlopeY = intDeltaX / intDeltaY
    End If
    ' "H" means the run along X is at least the rise along Y, so the walk steps across columns.
    ' "V" steps down rows and also covers vertical lines where the X run is 0. A 45 degree line
    ' has equal slopes and is treated as "H".
    strSlant = "H"
    If intDeltaX = 0 Then
      strSlant = "V"
    Else
      If Math.Abs(sngSlopeX) > Math.Abs(sngSlopeY) Then
        strSlant = "V"
      End If
    End If
    If strSlant = "H" Then 'Draw left to right.  Swap points if necessary
      ' Points are swapped so the walk always moves towards increasing X (or Y for "V"), which the
      ' overshoot check further down relies on.
      If LeftPoint.X > RightPoint.X Then
        'swap points
        intX = RightPoint.X
        intY = RightPoint.Y
        RightPoint.X = LeftPoint.X
        RightPoint.Y = LeftPoint.Y
        LeftPoint.X = intX
        LeftPoint.Y = intY
      End If
      ' The first step moves by the start point's offset within its cell, and later steps move a
      ' full cell. A start at the middle of cell 0, with 1400-unit cells, first steps 700 to reach
      ' 1400. A start exactly on a boundary steps a full cell.
      intDeltaX = LeftPoint.X Mod intPixelsPerStitchY
      If intDeltaX = 0 Then
        intDeltaX = intPixelsPerStitchY
      End If
    Else 'Draw top to bottom.  Swap points if necessary
      If LeftPoint.Y > RightPoint.Y Then
        'swap points
        intX = RightPoint.X
        intY = RightPoint.Y
        RightPoint.X = LeftPoint.X
        RightPoint.Y = LeftPoint.Y
        LeftPoint.X = intX
        LeftPoint.Y = intY
      End If
      intDeltaY = LeftPoint.Y Mod intPixelsPerStitchX
      If intDeltaY = 0 Then
        intDeltaY = intPixelsPerStitchX
      End If
    End If

    blnChangeCell = True
    intX = LeftPoint.X
    intY = LeftPoint.Y
    Do While blnChangeCell 'Do once for each cell in line
      For k As Integer = intX - intStartCellAdd To intX + intStartCellAdd Step intCellAdd
        For j As Integer = intY - intStartCellAdd To intY + intStartCellAdd Step intCellAdd
          'get Grid Point
          intCellX = k \ intPixelsPerStitchY
          intCellY = j \ intPixelsPerStitchX
          blnMatchFound = False
          ' Linear search keeps each cell only once; setting i to Count ends the search early on a
          ' match.
          For i As Integer = 0 To theResult.Count - 1
            gp = CType(theResult(i), aGridPoint)
            If gp.X = intCellX And gp.Y = intCellY Then
              blnMatchFound = True
              i = theResult.Count
            End If
          Next
          If Not blnMatchFound Then
            theResult.Add(New aGridPoint(intCellX, intCellY))
          End If
        Next
      Next
      ' The loop ends only after the exact end point has been sampled. A step that passes it is
      ' clamped to the end point, so the last cell is always included.
      If intX = RightPoint.X And intY = RightPoint.Y Then
        blnChangeCell = False
      Else
        If strSlant = "H" Then
          intX = intX + intDeltaX
          If intX > RightPoint.X Then
            intX = RightPoint.X
            intY = RightPoint.Y
          Else
            ' The other coordinate is recomputed from the slope relative to LeftPoint rather than
            ' accumulated, so rounding does not build up along long lines.
            intY = CInt(sngSlopeX * (intX - LeftPoint.X) + LeftPoint.Y)
          End If
          intDeltaX = intPixelsPerStitchY
        Else
          intY = intY + intDeltaY
          If intY > RightPoint.Y Then
            intX = RightPoint.X
            intY = RightPoint.Y
          Else
            intX = CInt(sngSlopeY * (intY - LeftPoint.Y) + LeftPoint.X)
          End If
          intDeltaY = intPixelsPerStitchX
        End If
      End If
    Loop

    GetLineStitches = theResult
  End Function

  Public Sub CopyTo(ByVal theTarget As aLine)

    ' Copies into the target's own points, which must already exist.
    lPoint1.CopyTo(theTarget.Point1)
    lPoint2.CopyTo(theTarget.Point2)
    theTarget.theStyle = lStyle
    theTarget.LineType = lLineType
    theTarget.thepaletteindex = lPaletteindex
    ' LineWidth is set before CalcLineWidth because its setter may overwrite CalcLineWidth; the
    ' assignment that follows makes the target's effective width match the source.
    theTarget.LineWidth = lWidth
    theTarget.CalcLineWidth = CalcLineWidth

    theTarget.IsDeleted = lIsDeleted
    theTarget.MirrorFlag = MirrorFlag
  End Sub

  Public Function IsWithin(ByVal theArea As Rectangle) As Boolean

    Dim theResult As Boolean
    ' Both endpoints must lie in the area; the second is checked only if the first passes.
    theResult = Me.Point1.IsWithin(theArea)
    If theResult Then
      theResult = Me.Point2.IsWithin(theArea)
    End If
    Return theResult

  End Function

  Public Function IntersectsWith(ByVal theArea As Rectangle) As Boolean
    Dim theResult As Boolean

    Dim theClientRect As Rectangle = Me.ClientRectangle
    ' A line along a cell edge gives a rectangle with zero width or height, which has no area to
    ' overlap, so it is widened to one cell. If it lies exactly on the area's right or bottom
    ' edge, it moves back one cell so it overlaps the area's last column or row. For an area at X
    ' 10 with width 5 and a vertical line at X 15, the rectangle becomes X 14 with width 1.
    If theClientRect.Width = 0 Then
      If theClientRect.X = theArea.X + theArea.Width Then
        theClientRect.X -= 1
      End If
      theClientRect.Width = 1
    End If
    If theClientRect.Height = 0 Then
      If theClientRect.Y = theArea.Y + theArea.Height Then
        theClientRect.Y -= 1
      End If
      theClientRect.Height = 1
    End If

    If theClientRect.IntersectsWith(theArea) Then
      theResult = True
    Else
      theResult = False
    End If
    Return theResult

  End Function

  Public Sub Save(ByVal intFnum As Integer)
    ' Writes point 1, point 2, palette index, style as an Integer and CalcLineWidth; Load must
    ' read the same sequence. LineWidth, LineType, MirrorFlag and IsDeleted are not stored.
    lPoint1.Save(intFnum)
    lPoint2.Save(intFnum)
    FilePut(intFnum, lPaletteindex)
    FilePut(intFnum, CType(lStyle, Integer))
    FilePut(intFnum, CalcLineWidth)
  End Sub

  Public Sub Load(ByVal intFnum As Integer)
    Dim intDummy As Integer
    lPoint1.Load(intFnum)
    lPoint2.Load(intFnum)
    FileGet(intFnum, lPaletteindex)
    FileGet(intFnum, intDummy)
    lStyle = CType(intDummy, LineStyle)
    ' Only CalcLineWidth is restored, and LineWidth keeps whatever value it had.
    FileGet(intFnum, CalcLineWidth)
  End Sub

  Public Sub Normalize()
    Dim p1 As Point
    Dim p2 As Point
    lPoint1.Normalize()
    lPoint2.Normalize()
    ' Endpoints are compared by DoubleLocation after each is normalized. Afterwards Point1 has the
    ' smaller X, or the smaller Y when the X values tie, so a line and its reverse end up with the
    ' same order for Equals and theHashKey.
    p1 = lPoint1.DoubleLocation
    p2 = lPoint2.DoubleLocation
    If p1.X = p2.X Then
      If p1.Y > p2.Y Then
        'swap with point 2
        lPoint1.SwapWith(lPoint2)
      End If
    Else
      If p1.X > p2.X Then
        'swap with point 2
        lPoint1.SwapWith(lPoint2)
      End If
    End If
  End Sub

End Class
