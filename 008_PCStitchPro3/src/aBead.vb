''' <summary>
''' A bead sits on one grid point, which may be a sub-position within a cell. Its width and palette
''' index start at -1 until they are set. ClientRectangle turns the point's sub-position into the
''' block of cells the bead covers. GetStitchesBeneath lists the 3 by 3 cells around the point.
''' Equals and IsWithin look only at the point.
''' </summary>
Public Class aBead

  Public thePoint As aGridPoint
  Public theWidth As Integer
  Public thepaletteindex As Integer
  Private lIsDeleted As Boolean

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
      ' Start from a column one cell wide and three tall, centred on the point's row; the
      ' sub-position then trims it. For example, UpperLeft at (5,7) becomes X 4, Y 6, 2 by 2,
      ' covering columns 4 to 5 and rows 6 to 7, while Center keeps the 1 by 3 column.
      theResult.Y = thePoint.Y - 1
      theResult.Width = 1
      theResult.Height = 3

      Select Case thePoint.theGridPoint
        Case aGridPoint.subPoint.UpperLeft
          theResult.X -= 1
          theResult.Width = 2
          theResult.Height = 2
        Case aGridPoint.subPoint.UpperMiddle
          theResult.Height = 2
        Case aGridPoint.subPoint.UpperRight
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
          theResult.Y += 1
          theResult.Height = 2
        Case aGridPoint.subPoint.LowerMiddle
          theResult.Y += 1
          theResult.Height = 2
        Case aGridPoint.subPoint.LowerRight
          theResult.Width = 2
          theResult.Y += 1
          theResult.Height = 2
      End Select
      Return theResult
    End Get
  End Property

  Public Sub New()
    thePoint = New aGridPoint
    theWidth = -1
    thepaletteindex = -1
    lIsDeleted = False
  End Sub

  Public Sub New(ByVal x As Integer, ByVal y As Integer)
    thePoint = New aGridPoint(x, y)
    theWidth = -1
    thepaletteindex = -1
    lIsDeleted = False
  End Sub

  Public Sub New(ByVal theGP As aGridPoint)
    thePoint = New aGridPoint
    theGP.CopyTo(thePoint)
    theWidth = -1
    thepaletteindex = -1
    lIsDeleted = False
  End Sub

  ''' <summary>
  ''' Takes the stitch's point and palette index, so the bead starts where the stitch is and in its
  ''' colour; width still starts at -1.
  ''' </summary>
  Public Sub New(ByVal theStitch As aStitch)
    thePoint = New aGridPoint
    theStitch.thePoint.CopyTo(thePoint)
    theWidth = -1
    thepaletteindex = theStitch.PaletteIndex
    lIsDeleted = False
  End Sub

  Public Overrides Function Equals(ByVal obj As Object) As Boolean
    Dim theResult As Boolean = False
    ' Only the points are compared; width, palette index and deleted state are ignored, and obj
    ' must be an aBead for the cast to succeed.
    If Me.thePoint.Equals(CType(obj, aBead).thePoint) Then
      theResult = True
    End If
    Return theResult
  End Function

  Public Sub CopyTo(ByVal theTarget As aBead)
    ' Writes into the target's existing point object, so the target must already have one;
    ' IsDeleted is not copied.
    thePoint.CopyTo(theTarget.thePoint)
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
        ' Cells with a negative row or column are skipped, so a bead at (0,4) yields six points
        ' instead of nine; no upper bound is checked.
        If (i >= 0 And j >= 0) Then
          theResult.Add(New aGridPoint(i, j))
        End If
      Next
    Next

    Return theResult
  End Function

  Public Sub Save(ByVal intFnum As Integer)
    ' This order must match Load exactly, since the file is read back by position.
    thePoint.Save(intFnum)
    FilePut(intFnum, theWidth)
    FilePut(intFnum, thepaletteindex)
  End Sub

  Public Sub Load(ByVal intFnum As Integer)
    thePoint.Load(intFnum)
    FileGet(intFnum, theWidth)
    FileGet(intFnum, thepaletteindex)
  End Sub

End Class
