''' <summary>
''' A French knot sits on one grid point and carries a width, a palette index and a knot style,
''' which start as -1, -1 and DefaultStyle. ClientRectangle turns the point's sub-position into the
''' one or two cell block the knot covers. GetStitchesBeneath lists the surrounding 3 by 3 cells
''' clipped at zero. Equals and IsWithin depend only on the point. Save and Load store the point,
''' width, palette index and style in that order, so the two must change together.
''' </summary>
Public Class aFrenchKnot

  ''' <summary>
  ''' Unknown and DefaultStyle are negative, so they never collide with the drawable styles 0 to 5;
  ''' every constructor starts a knot at DefaultStyle.
  ''' </summary>
  Public Enum KnotStyle
    Unknown = -2
    DefaultStyle = -1
    Normal = 0
    Dot = 1
    HorizontalOval = 2
    UpperLeftDiag = 3
    VerticalOval = 4
    UpperRightDiag = 5
  End Enum

  Public thePoint As aGridPoint
  Public theWidth As Integer
  Public thepaletteindex As Integer
  Private lStyle As KnotStyle
  Private lIsDeleted As Boolean

  Public Property theStyle() As KnotStyle
    Get
      Return lStyle
    End Get
    Set(ByVal Value As KnotStyle)
      lStyle = Value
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

  Public ReadOnly Property ClientRectangle() As Rectangle
    Get
      Dim theResult As Rectangle

      'get coordinates of frametop left to lower right
      theResult.X = thePoint.X
      ' Starts as the point's single cell. Upper sub-positions grow it one cell up, left ones one
      ' cell left, right ones one cell right, and lower ones one cell down. For example,
      ' LowerRight at (3,3) gives X 3, Y 3, 2 by 2, and UpperLeft at (3,3) gives X 2, Y 2, 2 by 2.
      theResult.Y = thePoint.Y
      theResult.Width = 1
      theResult.Height = 1

      Select Case thePoint.theGridPoint
        Case aGridPoint.subPoint.UpperLeft
          theResult.X -= 1
          theResult.Y -= 1
          theResult.Width = 2
          theResult.Height = 2
        Case aGridPoint.subPoint.UpperMiddle
          theResult.Y -= 1
          theResult.Height = 2
        Case aGridPoint.subPoint.UpperRight
          theResult.Y -= 1
          theResult.Width = 2
          theResult.Height = 2
        Case aGridPoint.subPoint.CenterLeft
          theResult.X -= 1
          theResult.Width = 2
        Case aGridPoint.subPoint.Center
          'ok as is
        Case aGridPoint.subPoint.CenterRight
          theResult.Width = 2
        Case aGridPoint.subPoint.LowerLeft
          theResult.X -= 1
          theResult.Width = 2
          theResult.Height = 2
        Case aGridPoint.subPoint.LowerMiddle
          theResult.Height = 2
        Case aGridPoint.subPoint.LowerRight
          theResult.Width = 2
          theResult.Height = 2
      End Select
      Return theResult
    End Get
  End Property

  Public Sub New()
    thePoint = New aGridPoint
    theWidth = -1
    thepaletteindex = -1
    lStyle = KnotStyle.DefaultStyle
    lIsDeleted = False
  End Sub

  Public Sub New(ByVal x As Integer, ByVal y As Integer)
    thePoint = New aGridPoint(x, y)
    theWidth = -1
    thepaletteindex = -1
    lStyle = KnotStyle.DefaultStyle
    lIsDeleted = False
  End Sub

  Public Sub New(ByVal theGP As aGridPoint)
    thePoint = New aGridPoint
    theGP.CopyTo(thePoint)
    theWidth = -1
    thepaletteindex = -1
    lStyle = KnotStyle.DefaultStyle
    lIsDeleted = False
  End Sub

  Public Sub New(ByVal theStitch As aStitch)
    thePoint = New aGridPoint
    theStitch.thePoint.CopyTo(thePoint)
    theWidth = -1
    ' Takes the stitch's point and palette index; the style still starts at DefaultStyle.
    thepaletteindex = theStitch.PaletteIndex
    lStyle = KnotStyle.DefaultStyle
    lIsDeleted = False
  End Sub

  Public Overrides Function Equals(ByVal obj As Object) As Boolean
    Dim theResult As Boolean = False
    ' Knots at the same point are equal whatever their style or colour; obj must be an aFrenchKnot
    ' for the cast to succeed.
    If Me.thePoint.Equals(CType(obj, aFrenchKnot).thePoint) Then
      theResult = True
    End If
    Return theResult
  End Function

  Public Sub CopyTo(ByVal theTarget As aFrenchKnot)
    thePoint.CopyTo(theTarget.thePoint)
    ' Style is copied along with width and colour, but IsDeleted is not.
    theTarget.theStyle = theStyle
    theTarget.theWidth = theWidth
    theTarget.thepaletteindex = thepaletteindex
  End Sub

  Public Function IsWithin(ByVal theArea As Rectangle) As Boolean
    Dim theResult As Boolean
    theResult = thePoint.IsWithin(theArea)
    Return theResult
  End Function

  Public Function GetStitchesBeneath() As ArrayList

    Dim theResult As New ArrayList

    For i As Integer = Me.thePoint.X - 1 To Me.thePoint.X + 1
      For j As Integer = Me.thePoint.Y - 1 To Me.thePoint.Y + 1
        ' Negative cells are dropped, so a knot at (0,0) returns only four points.
        If (i >= 0 And j >= 0) Then
          theResult.Add(New aGridPoint(i, j))
        End If
      Next
    Next

    Return theResult
  End Function

  Public Sub Save(ByVal intFnum As Integer)
    thePoint.Save(intFnum)
    FilePut(intFnum, theWidth)
    FilePut(intFnum, thepaletteindex)
    ' The style goes out as a plain Integer after the palette index. Load reads that Integer back
    ' and casts it, so the field order in both methods must stay the same.
    FilePut(intFnum, CType(lStyle, Integer))
  End Sub

  Public Sub Load(ByVal intFnum As Integer)
    Dim intDummy As Integer
    thePoint.Load(intFnum)
    FileGet(intFnum, theWidth)
    FileGet(intFnum, thepaletteindex)
    FileGet(intFnum, intDummy)
    lStyle = CType(intDummy, KnotStyle)
  End Sub

End Class
