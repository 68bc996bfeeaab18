Public Class aPatternGrid
  Implements IDisposable
  ' Class object for a pattern on a grid

  Public theLines As ArrayList
  Public theLinesHT As Hashtable
  Public theFrenchKnots As ArrayList
  Public theBeads As ArrayList
  Public theLocations As ArrayList
  Public TextCharacter As Integer = -1
  Public zOrder As Integer = 0 'Normal
  Public NoteIndex As Integer = -1
  Private lWidth As Integer
  Private lHeight As Integer
  Private lCCX As Integer
  Private lCCY As Integer
  Public IsBackgroundGrid As Boolean
  Public Modified As Boolean
  Private theGridLocations As Array
  Private lPosition As Rectangle
  Private lHoles As Integer
  Private disposed As Boolean = False

  Public Property ClothCountX() As Integer
    Get
      Return lCCX
    End Get
    Set(ByVal value As Integer)
      lCCX = value
    End Set
  End Property

  Public Property ClothCountY() As Integer
    Get
      Return lCCY
    End Get
    Set(ByVal value As Integer)
      lCCY = value
    End Set
  End Property

  Public ReadOnly Property IsEmpty() As Boolean
    Get
      ' This function is used to determine if a pattern grid has any stitches in it.
      Dim i As Integer, laLoc As aLocation
      For i = 0 To theLocations.Count - 1
        laLoc = CType(theLocations(i), aLocation)
        If laLoc.theStitches.Count > 0 Then Return False
      Next
      ' Found none; are there any lines, knots or beads?
      For i = 0 To theLines.Count - 1
        If Not CType(theLines(i), aLine).IsDeleted Then Return False
      Next
      For i = 0 To theFrenchKnots.Count - 1
        If Not CType(theFrenchKnots(i), aFrenchKnot).IsDeleted Then Return False
      Next
      For i = 0 To theBeads.Count - 1
        If Not CType(theBeads(i), aBead).IsDeleted Then Return False
      Next
      Return True
    End Get
  End Property

  Public ReadOnly Property Width() As Integer
    Get
      Return lWidth
    End Get
  End Property

  Public ReadOnly Property Height() As Integer
    Get
      Return lHeight
    End Get
  End Property


  Public Property Position() As Rectangle
    Get
      Return lPosition
    End Get
    Set(ByVal value As Rectangle)
      lPosition = value
    End Set
  End Property


  Public Sub New(ByVal X As Integer, ByVal Y As Integer, ByVal theWidth As Integer, ByVal theHeight As Integer, ByVal ClothCountX As Integer, ByVal ClothCountY As Integer)

    lPosition.X = X
    lPosition.Y = Y
    lPosition.Width = theWidth
    lPosition.Height = theHeight
    IsBackgroundGrid = False
    lCCX = ClothCountX
    lCCY = ClothCountY

    lWidth = theWidth
    lHeight = theHeight
    theGridLocations = Array.CreateInstance(GetType(Integer), theWidth + 1, theHeight + 1)
    Dim i As Integer, j As Integer
    For i = theGridLocations.GetLowerBound(0) To theGridLocations.GetUpperBound(0)
      For j = theGridLocations.GetLowerBound(1) To theGridLocations.GetUpperBound(1)
        theGridLocations.SetValue(-1, i, j)
      Next
    Next
    theLines = New ArrayList
    theLinesHT = New Hashtable
    theFrenchKnots = New ArrayList
    theBeads = New ArrayList
    theLocations = New ArrayList
    Modified = False
    lHoles = 0
    PCStitchDEBUG.DebugInfo("New Instance", "aPatternGrid")
  End Sub

  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    If Not Me.disposed Then
      If disposing Then
      End If
      PCStitchDEBUG.DebugInfo("Disposed: PatternGrid", "")
    End If
    Me.disposed = True
  End Sub

  Public Sub Dispose() Implements System.IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub


  Public Function GetStitchLength(ByVal dblDiag As Double, ByVal stype As aStitch.StitchStyle) As Double
    Dim dblL As Double = 0
    Select Case stype
      Case aStitch.StitchStyle.FullStitch
        dblL = dblDiag * 3
      Case aStitch.StitchStyle.ThreeQuarter
        dblL = dblDiag * 2.5
      Case aStitch.StitchStyle.Half
        dblL = dblDiag * 2
      Case aStitch.StitchStyle.Fnot
        dblL = dblDiag * 4
      Case aStitch.StitchStyle.Quarter
        dblL = dblDiag * 1.5
      Case aStitch.StitchStyle.Petite
        dblL = dblDiag * 2
    End Select
    Return dblL
  End Function

  Public Sub CountStitches(ByVal lPalette As Palette)

    Dim dblX1 As Double, dblX2 As Double
    Dim dblY As Double, dblY1 As Double, dblY2 As Double
    Dim dblL As Double
    Dim gp1 As aGridPoint.subPoint, gp2 As aGridPoint.subPoint
    Dim i As Integer, j As Integer
    Dim theArray As Array = Array.CreateInstance(GetType(PaletteEntry), lPalette.EntryCount)
    Dim ct As Integer = 0, lp As PaletteEntry

    For i = ct To lPalette.EntryCount - 1
      lp = lPalette.Entry(i)
      theArray.SetValue(lp, i)
    Next

    dblL = Math.Sqrt(Math.Pow(1.0 / ClothCountX, 2) + Math.Pow(1.0 / ClothCountY, 2))

    Dim lLoc As aLocation, lStitch As aStitch
    For i = 0 To theLocations.Count - 1
      lLoc = CType(theLocations(i), aLocation)    ' This location
      For j = 0 To lLoc.theStitches.Count - 1
        lStitch = CType(lLoc.theStitches(j), aStitch)
        lp = CType(theArray.GetValue(lStitch.PaletteIndex), PaletteEntry)
        lp.StitchCount(lStitch.theStyle) += 1
        ' Add appropriate value to palette entry's flossusage
        dblX1 = GetStitchLength(dblL, lStitch.theStyle) * lPalette.GetStrands(lStitch.PaletteIndex, lStitch.theStyle)
        lp.FlossUsage += dblX1
      Next
    Next

    ' Do French Knots
    Dim lfKnot As aFrenchKnot, lBead As aBead
    For i = 0 To theFrenchKnots.Count - 1
      lfKnot = CType(theFrenchKnots(i), aFrenchKnot)
      If lfKnot.IsDeleted Then Continue For
      lp = CType(theArray.GetValue(lfKnot.thepaletteindex), PaletteEntry)
      lp.StitchCount(aStitch.StitchStyle.Fnot) += 1
      ' Add appropriate value to palette entry's flossusage
      dblX1 = GetStitchLength(dblL, aStitch.StitchStyle.Fnot) * lPalette.GetStrands(lfKnot.thepaletteindex, aStitch.StitchStyle.Fnot)
      lp.FlossUsage += dblX1
    Next
    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads(i), aBead)
      If lBead.IsDeleted Then Continue For
      lp = CType(theArray.GetValue(lBead.thepaletteindex), PaletteEntry)
      lp.StitchCount(aStitch.StitchStyle.Bead) += 1
    Next

    Dim dblLineUsage As Double
    Dim lline As aLine
    For i = 0 To theLines.Count - 1
      lline = CType(theLines(i), aLine)
      If lline.IsDeleted Then Continue For
      lp = CType(theArray.GetValue(lline.thepaletteindex), PaletteEntry)
      lp.LineCount(lline.theStyle) += 1

      ' Add appropriate value to palette entry's flossusage

      dblX1 = lline.Point1.X : dblY1 = lline.Point1.Y
      gp1 = lline.Point1.theGridPoint

      Select Case gp1
        Case aGridPoint.subPoint.UpperMiddle
          dblX1 += 0.5
        Case aGridPoint.subPoint.UpperRight
          dblX1 += 1
        Case aGridPoint.subPoint.CenterLeft
          dblY1 += 0.5
        Case aGridPoint.subPoint.Center
          dblX1 += 0.5 : dblY1 += 0.5
        Case aGridPoint.subPoint.CenterRight
          dblX1 += 1 : dblY1 += 0.5
        Case aGridPoint.subPoint.LowerLeft
          dblY1 += 1
        Case aGridPoint.subPoint.LowerMiddle
          dblX1 += 0.5 : dblY1 += 1
        Case aGridPoint.subPoint.LowerRight
          dblX1 += 1 : dblY1 += 1
      End Select

      dblX2 = lline.Point2.X : dblY2 = lline.Point2.Y
      gp2 = lline.Point2.theGridPoint

      Select Case gp2
        Case aGridPoint.subPoint.UpperMiddle
          dblX2 += 0.5
        Case aGridPoint.subPoint.UpperRight
          dblX2 += 1
        Case aGridPoint.subPoint.CenterLeft
          dblY2 += 0.5
        Case aGridPoint.subPoint.Center
          dblX2 += 0.5 : dblY2 += 0.5
        Case aGridPoint.subPoint.CenterRight
          dblX2 += 1 : dblY2 += 0.5
        Case aGridPoint.subPoint.LowerLeft
          dblY2 += 1
        Case aGridPoint.subPoint.LowerMiddle
          dblX2 += 0.5 : dblY2 += 1
        Case aGridPoint.subPoint.LowerRight
          dblX2 += 1 : dblY2 += 1
      End Select

      dblX1 /= ClothCountX : dblX2 /= ClothCountX
      dblY1 /= ClothCountY : dblY2 /= ClothCountY

      'Square root((x1 - x2)Squared + (y1 -y2)Squared

      dblLineUsage = Math.Sqrt(Math.Pow(dblX1 - dblX2, 2) + Math.Pow(dblY1 - dblY2, 2))
      lp.LineLength += dblLineUsage * lPalette.GetStrands(lline.thepaletteindex, aStitch.StitchStyle.BackStitch)
    Next

  End Sub


  Public Function ReplaceColor(ByVal intOldIndex As Integer, ByVal intNewIndex As Integer) As Rectangle

    Dim i As Integer, j As Integer, lRec As Rectangle

    Dim lLoc As aLocation, lStitch As aStitch

    For i = 0 To theLocations.Count - 1
      lLoc = CType(theLocations(i), aLocation)
      For j = 0 To lLoc.theStitches.Count - 1
        lStitch = CType(lLoc.theStitches(j), aStitch)
        If lStitch.PaletteIndex = intOldIndex Then
          lStitch.PaletteIndex = intNewIndex
          UpdateRectangleToContainPoint(lRec, lStitch.thePoint)
        End If
      Next
    Next

    Dim lfKnot As aFrenchKnot, lBead As aBead

    For i = 0 To theFrenchKnots.Count - 1
      lfKnot = CType(theFrenchKnots(i), aFrenchKnot)
      If lfKnot.thepaletteindex = intOldIndex Then
        lfKnot.thepaletteindex = intNewIndex
        For j = 0 To lfKnot.GetStitchesBeneath.Count - 1
          UpdateRectangleToContainPoint(lRec, CType(lfKnot.GetStitchesBeneath.Item(j), aGridPoint))
        Next
      End If
    Next

    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads(i), aBead)
      If lBead.thepaletteindex = intOldIndex Then
        lBead.thepaletteindex = intNewIndex
        UpdateRectangleToContainPoints(lRec, lBead.GetStitchesBeneath)
      End If
    Next

    Dim lline As aLine

    For i = 0 To theLines.Count - 1
      lline = CType(theLines(i), aLine)
      If lline.thepaletteindex = intOldIndex Then
        lline.thepaletteindex = intNewIndex
        UpdateRectangleToContainPoint(lRec, lline.Point1)
        UpdateRectangleToContainPoint(lRec, lline.Point2)
      End If
    Next

    ReplaceColor = lRec

  End Function

  Public Function RemoveColor(ByVal intIndex As Integer, Optional ByVal LeftInPalette As Boolean = False) As Rectangle

    Dim i As Integer, j As Integer, alPrior As ArrayList

    Dim lLoc As aLocation, lStitch As aStitch, lRec As Rectangle

    For i = 0 To theLocations.Count - 1
      lLoc = CType(theLocations(i), aLocation)
      j = 0
      Do While j < lLoc.theStitches.Count
        lStitch = CType(lLoc.theStitches(j), aStitch)
        If lStitch.PaletteIndex = intIndex Then
          UpdateRectangleToContainPoint(lRec, lStitch.thePoint)
          lLoc.theStitches.RemoveAt(j)
        Else
          If Not LeftInPalette Then
            If lStitch.PaletteIndex > intIndex Then lStitch.PaletteIndex -= 1
          End If
          j += 1
        End If
      Loop
    Next

    ' french knots

    Dim lfKnot As aFrenchKnot, lBead As aBead
    For Each lfKnot In theFrenchKnots

      If lfKnot.thepaletteindex = intIndex Then
        alPrior = lfKnot.GetStitchesBeneath
        EraseStitch(lfKnot)
        UpdateRectangleToContainPoints(lRec, alPrior)
      Else
        If Not LeftInPalette Then
          If lfKnot.thepaletteindex > intIndex Then lfKnot.thepaletteindex -= 1
        End If
      End If

    Next
    For Each lBead In theBeads
      If lBead.thepaletteindex = intIndex Then
        alPrior = lBead.GetStitchesBeneath
        EraseStitch(lBead)
        UpdateRectangleToContainPoints(lRec, alPrior)
      Else
        i += 1
        If Not LeftInPalette Then
          If lBead.thepaletteindex > intIndex Then lBead.thepaletteindex -= 1
        End If
      End If
    Next


    Dim lline As aLine
    For Each lline In theLines
      If lline.thepaletteindex = intIndex Then
        EraseLine(lline)
        UpdateRectangleToContainPoint(lRec, lline.Point1)
        UpdateRectangleToContainPoint(lRec, lline.Point2)
      Else
        If Not LeftInPalette Then
          If lline.thepaletteindex > intIndex Then lline.thepaletteindex -= 1
        End If
      End If
    Next

    RemoveColor = lRec

  End Function

  Private Function StitchesMatch(ByVal ar1 As ArrayList, ByVal ar2 As ArrayList) As Boolean
    Dim i As Integer, a1 As aStitch, a2 As aStitch
    If ar1 Is Nothing And ar2 Is Nothing Then
      Return True
    ElseIf ar1 Is Nothing Or ar2 Is Nothing Then
      Return False
    End If
    If ar1.Count <> ar2.Count Then Return False
    For i = 0 To ar1.Count - 1
      a1 = CType(ar1(i), aStitch)
      a2 = CType(ar2(i), aStitch)
      If a1.PaletteIndex <> a2.PaletteIndex Or a1.theType <> a2.theType Or a1.theStyle <> a2.theStyle Then
        Return False
      End If
    Next
    Return True
  End Function

  Public Sub Save(ByVal intFnum As Integer)

    On Error GoTo Failed

    Dim lBytes As Integer, alPrior As ArrayList = Nothing


    FilePut(intFnum, lPosition.X)
    FilePut(intFnum, lPosition.Y)
    FilePut(intFnum, lWidth)
    FilePut(intFnum, lHeight)
    FilePut(intFnum, lCCX)
    FilePut(intFnum, lCCY)
    FilePut(intFnum, zOrder)
    FilePut(intFnum, TextCharacter)


    Dim lWork As New aGridPoint(0, 0)

    Dim alStitches As ArrayList = GetUnAdjustedStitches(lWork)

    ' Now starting with first cell encode chains

    Dim iCtr As Integer, lng As Integer, iCount As Integer = 0
    Dim y As Integer, x As Integer
    For x = 0 To lWidth - 1
      For y = 0 To lHeight - 1
        lWork.X = x : lWork.Y = y
        alPrior = GetUnAdjustedStitches(lWork)
        If StitchesMatch(alPrior, alStitches) = True Then
          iCount += 1        ' Another Cell with same combination
        Else
          ' New combination
          ' iCount contains length of previous chain
          FilePut(intFnum, iCount)
          ' Save the previous list
          If alStitches Is Nothing Then
            lng = -1
            FilePut(intFnum, lng)
          Else
            lng = alStitches.Count
            FilePut(intFnum, lng)
            For iCtr = 0 To lng - 1
              CType(alStitches(iCtr), aStitch).Save(intFnum)
            Next
          End If
          ' Start the new chain
          iCount = 1
          alStitches = alPrior
        End If
      Next
    Next
    ' Save the last chain
    FilePut(intFnum, iCount)
    If alPrior Is Nothing Then
      lng = -1
      FilePut(intFnum, lng)
    Else
      lng = alPrior.Count
      FilePut(intFnum, lng)
      For iCtr = 0 To lng - 1
        CType(alPrior(iCtr), aStitch).Save(intFnum)
      Next
    End If

    ' Lines Next

    iCount = 0
    lBytes = CInt(Loc(intFnum))
    FilePut(intFnum, iCount)

    For iCtr = 0 To theLines.Count - 1
      With CType(theLines.Item(iCtr), aLine)
        If Not .IsDeleted Then
          .Save(intFnum)
          iCount += 1
        End If
      End With
    Next
    Dim lBytes2 As Integer = CInt(Loc(intFnum))
    Seek(intFnum, lBytes + 1)
    FilePut(intFnum, iCount)
    Seek(intFnum, lBytes2 + 1)

    ' French Knots
    iCount = 0
    lBytes = CInt(Loc(intFnum))
    FilePut(intFnum, iCount)

    For iCtr = 0 To theFrenchKnots.Count - 1
      With CType(theFrenchKnots.Item(iCtr), aFrenchKnot)

        If Not .IsDeleted Then
          .Save(intFnum)
          iCount += 1
        End If

      End With
    Next
    lBytes2 = CInt(Loc(intFnum))
    Seek(intFnum, lBytes + 1)
    FilePut(intFnum, iCount)
    Seek(intFnum, lBytes2 + 1)

    ' Beads
    iCount = 0
    lBytes = CInt(Loc(intFnum))
    FilePut(intFnum, iCount)

    For iCtr = 0 To theBeads.Count - 1
      With CType(theBeads.Item(iCtr), aBead)

        If Not .IsDeleted Then
          .Save(intFnum)
          iCount += 1
        End If

      End With
    Next
    lBytes2 = CInt(Loc(intFnum))
    Seek(intFnum, lBytes + 1)
    FilePut(intFnum, iCount)
    Seek(intFnum, lBytes2 + 1)

    ' Newly saved, no longer modified
    Modified = False

    Exit Sub

Failed:
    PCStitchError("GridSave", "")
    Exit Sub

  End Sub


  Public Sub LoadRel8(ByVal intFnum As Integer)

    Dim iCtr As Integer, lng As Integer, alStitches As ArrayList, iX As Integer
    Dim lX As Integer, lY As Integer
    FileGet(intFnum, lX)
    FileGet(intFnum, lY)
    FileGet(intFnum, lWidth)
    FileGet(intFnum, lHeight)
    lPosition.X = 0 : lPosition.Y = 0
    lPosition.Width = lWidth : lPosition.Height = lHeight
    FileGet(intFnum, lCCX)
    FileGet(intFnum, lCCY)
    FileGet(intFnum, zOrder)

    ' Now allocate the stitch arraylist for each cell on the grid
    Resize(lWidth, lHeight)

    alStitches = New ArrayList
    ' Then read into the array each chain
    FileGet(intFnum, iX)    ' Number of cells in this chain
    FileGet(intFnum, lng) ' Number of stitches in each chain
    Dim lStitch As aStitch
    For iCtr = 0 To lng - 1 'reads a stitch
      lStitch = New aStitch
      lStitch.Load(intFnum)
      alStitches.Add(lStitch)
    Next
    Dim lx1 As Integer, ly1 As Integer, lLine As aLine, lfKnot As aFrenchKnot, lBead As aBead
    For lx1 = 0 To lWidth - 1
      For ly1 = 0 To lHeight - 1
        ' With each picture element, assign the stitches
        ' from the parallel array then decrement the count and if at last one, load
        ' the next sequence of stitches
        If lng <> -1 Then ' Test for no stitches at this location
          For iCtr = 0 To lng - 1
            lStitch = CType(alStitches.Item(iCtr), aStitch)
            lStitch.thePoint.X = lx1 : lStitch.thePoint.Y = ly1
            Me.SetStitch(lStitch)
          Next
        End If
        iX -= 1
        If iX = 0 And (lx1 <> lWidth - 1 Or ly1 <> lHeight - 1) Then
          FileGet(intFnum, iX)
          FileGet(intFnum, lng)
          alStitches.Clear()
          For iCtr = 0 To lng - 1
            lStitch = New aStitch
            lStitch.Load(intFnum)
            alStitches.Add(lStitch)
          Next
        End If
      Next
    Next
    ' Now lines
    FileGet(intFnum, iX)    ' number of lines
    For iCtr = 0 To iX - 1
      lLine = New aLine
      lLine.Load(intFnum)
      Me.SetLine(lLine)
    Next

    ' French Knots
    FileGet(intFnum, iX)  'nbr of fknots
    For iCtr = 0 To iX - 1
      lfKnot = New aFrenchKnot
      lfKnot.Load(intFnum)
      Me.SetStitch(lfKnot)
    Next

    ' Beads
    FileGet(intFnum, iX) ' nbr of beads
    For iCtr = 0 To iX - 1
      lBead = New aBead
      lBead.Load(intFnum)
      Me.SetStitch(lBead)
    Next

    ' Leave the x/y position where it was upon reading this
    lPosition.X = lX : lPosition.Y = lY

    Me.Modified = False

  End Sub


  Public Sub LoadRel9(ByVal intFnum As Integer)

    Dim iCtr As Integer, lng As Integer, alStitches As ArrayList, iX As Integer
    Dim lX As Integer, lY As Integer
    FileGet(intFnum, lX)
    FileGet(intFnum, lY)
    FileGet(intFnum, lWidth)
    FileGet(intFnum, lHeight)
    lPosition.X = 0 : lPosition.Y = 0
    lPosition.Width = lWidth : lPosition.Height = lHeight
    FileGet(intFnum, lCCX)
    FileGet(intFnum, lCCY)
    FileGet(intFnum, zOrder)
    FileGet(intFnum, TextCharacter)

    ' Now allocate the stitch arraylist for each cell on the grid
    Resize(lWidth, lHeight)

    alStitches = New ArrayList
    ' Then read into the array each chain
    FileGet(intFnum, iX)    ' Number of cells in this chain
    FileGet(intFnum, lng) ' Number of stitches in each chain
    Dim lStitch As aStitch
    For iCtr = 0 To lng - 1 'reads a stitch
      lStitch = New aStitch
      lStitch.Load(intFnum)
      alStitches.Add(lStitch)
    Next
    Dim lx1 As Integer, ly1 As Integer, lLine As aLine, lfKnot As aFrenchKnot, lBead As aBead
    For lx1 = 0 To lWidth - 1
      For ly1 = 0 To lHeight - 1
        ' With each picture element, assign the stitches
        ' from the parallel array then decrement the count and if at last one, load
        ' the next sequence of stitches
        If lng <> -1 Then ' Test for no stitches at this location
          For iCtr = 0 To lng - 1
            lStitch = CType(alStitches.Item(iCtr), aStitch)
            lStitch.thePoint.X = lx1 : lStitch.thePoint.Y = ly1
            Me.SetStitch(lStitch)
          Next
        End If
        iX -= 1
        If iX = 0 And (lx1 <> lWidth - 1 Or ly1 <> lHeight - 1) Then
          FileGet(intFnum, iX)
          FileGet(intFnum, lng)
          alStitches.Clear()
          For iCtr = 0 To lng - 1
            lStitch = New aStitch
            lStitch.Load(intFnum)
            alStitches.Add(lStitch)
          Next
        End If
      Next
    Next
    ' Now lines
    FileGet(intFnum, iX)    ' number of lines
    For iCtr = 0 To iX - 1
      lLine = New aLine
      lLine.Load(intFnum)
      Me.SetLine(lLine)
    Next

    ' French Knots
    FileGet(intFnum, iX)  'nbr of fknots
    For iCtr = 0 To iX - 1
      lfKnot = New aFrenchKnot
      lfKnot.Load(intFnum)
      Me.SetStitch(lfKnot)
    Next

    ' Beads
    FileGet(intFnum, iX) ' nbr of beads
    For iCtr = 0 To iX - 1
      lBead = New aBead
      lBead.Load(intFnum)
      Me.SetStitch(lBead)
    Next

    ' Leave the x/y position where it was upon reading this
    lPosition.X = lX : lPosition.Y = lY

    Me.Modified = False

  End Sub

  Public Sub ChangeLineStyle(ByVal intIdx As Integer, ByVal LS As Byte)
    If intIdx >= theLines.Count Then Exit Sub
    With CType(theLines(intIdx), aLine)
      .theStyle = CType(LS, aLine.LineStyle)
    End With
  End Sub


  Public Function Clone() As aPatternGrid
    ' Make an exact copy at the same x,y, and with all the same stitches

    Dim lWork As New aPatternGrid(lPosition.X, lPosition.Y, lPosition.Width, lPosition.Height, _
             lCCX, lCCY)
    Dim i As Integer, j As Integer, lLoc As aLocation, lStitch As aStitch
    For i = 0 To theLocations.Count - 1
      lLoc = CType(theLocations(i), aLocation)
      For j = 0 To lLoc.theStitches.Count - 1
        lStitch = CType(lLoc.theStitches(j), aStitch)
        lWork.SetStitch(lStitch, 0, 0)
      Next
    Next

    Dim lline As aLine
    For i = 0 To theLines.Count - 1
      lline = CType(theLines(i), aLine)
      If Not lline.IsDeleted Then lWork.SetLine(lline, 0, 0)
    Next

    Dim lfKnot As aFrenchKnot
    For i = 0 To theFrenchKnots.Count - 1
      lfKnot = CType(theFrenchKnots(i), aFrenchKnot)
      If Not lfKnot.IsDeleted Then lWork.SetStitch(lfKnot, 0, 0)
    Next

    Dim lBead As aBead
    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads(i), aBead)
      If Not lBead.IsDeleted Then lWork.SetStitch(lBead, 0, 0)
    Next

    Return lWork

  End Function


  Public Sub CopyTo(ByVal theTarget As aPatternGrid)

    Dim lRec As New Rectangle
    With lRec
      .X = 0 : .Y = 0
      .Width = lPosition.Width : .Height = lPosition.Height
    End With
    Dim lp As New Point
    lp.X = 0 : lp.Y = 0
    CopyTo(theTarget, lp, lRec)

  End Sub

  Public Sub CopyTo(ByVal theTarget As aPatternGrid, ByVal theTargetPoint As Point)

    Dim lRec As New Rectangle
    With lRec
      .X = 0 : .Y = 0
      .Width = lPosition.Width : .Height = lPosition.Height
    End With
    CopyTo(theTarget, theTargetPoint, lRec)

  End Sub

  Public Sub CopyTo(ByVal theTarget As aPatternGrid, ByVal theTargetPoint As Point, ByVal AreaToCopy As Rectangle)
    ' Copy a portion of this object to theTarget grid, starting at theTargetPoint

    ' First convert areatocopy to absolute values in this pattern
    Dim theSourceArea As New Rectangle
    With theSourceArea
      .X = AreaToCopy.X + lPosition.X : .Y = AreaToCopy.Y + lPosition.Y
      .Width = AreaToCopy.Width : .Height = AreaToCopy.Height
    End With

    ' Then determine the numeric difference between source and target
    ' so each item can be shifted into the target's coordinates

    Dim X1 As Integer = theTarget.lPosition.X + theTargetPoint.X - lPosition.X
    Dim Y1 As Integer = theTarget.lPosition.Y + theTargetPoint.Y - lPosition.Y

    ' Then create a list of stitches within this area
    Dim alStitches As ArrayList = GetStitchesInArea(theSourceArea)

    ' Copy them (adjusted to be within the target)
    ' (setting stitches in theTarget.setstitches has absolute coordintes for location
    ' and the copy is relative to this origin. Replacing stitches using setstitch
    ' erases stitches to prevent duplicates; however the caller is responsible
    ' for ensuring there is no destructive overlay on the target intended to remain
    ' 
    Dim i As Integer, lStitch As aStitch

    If Not alStitches Is Nothing Then

      For i = 0 To alStitches.Count - 1
        lStitch = CType(alStitches.Item(i), aStitch)
        With lStitch.thePoint
          .X += X1 : .Y += Y1
        End With
        theTarget.SetStitch(lStitch)
      Next

    End If

    ' ... do the same with lines,
    alStitches = GetLinesInArea(theSourceArea)
    If Not alStitches Is Nothing Then
      Dim lLine As aLine
      For i = 0 To alStitches.Count - 1
        lLine = CType(alStitches.Item(i), aLine)
        With lLine.Point1
          .X += X1 : .Y += Y1
        End With
        With lLine.Point2
          .X += X1 : .Y += Y1
        End With
        theTarget.SetLine(lLine)
      Next

    End If

    ' french knots,
    alStitches = GetFrenchKnotsInArea(theSourceArea)
    If Not alStitches Is Nothing Then
      Dim lfKnot As aFrenchKnot
      For i = 0 To alStitches.Count - 1
        lfKnot = CType(alStitches.Item(i), aFrenchKnot)
        With lfKnot.thePoint
          .X += X1 : .Y += Y1
        End With
        theTarget.SetStitch(lfKnot)
      Next

    End If


    ' beads
    alStitches = GetBeadsInArea(theSourceArea)
    If Not alStitches Is Nothing Then
      Dim lBead As aBead

      For i = 0 To alStitches.Count - 1
        lBead = CType(alStitches(i), aBead)
        With lBead.thePoint
          .X += X1 : .Y += Y1
        End With
        theTarget.SetStitch(lBead)
      Next

    End If

  End Sub


  Public Function GetArea(ByVal theArea As Rectangle) As aPatternGrid
    ' theArea must be within boundaries of this grid
    ' Returns a grid with just the stitches and lines within that area of this grid
    ' Everything returned is relative to 0,0 of returned grid

    Dim lClone As New aPatternGrid(0, 0, theArea.Width, theArea.Height, lCCX, lCCY)

    Dim X1 As Integer = 0 - lPosition.X - theArea.X
    Dim Y1 As Integer = 0 - lPosition.Y - theArea.Y

    ' Then create a list of stitches within this area
    Dim alStitches As ArrayList = GetStitchesInArea(theArea)

    ' Copy them (adjusted to be within the target)
    ' (setting stitches in theTarget.setstitches has absolute coordintes for location
    ' and the copy is relative to this origin. Replacing stitches using setstitch
    ' erases stitches to prevent duplicates; however the caller is responsible
    ' for ensuring there is no destructive overlay on the target intended to remain
    ' 
    Dim i As Integer, lStitch As aStitch

    If Not alStitches Is Nothing Then

      For i = 0 To alStitches.Count - 1
        lStitch = CType(alStitches.Item(i), aStitch)
        With lStitch.thePoint
          .X += X1 : .Y += Y1
        End With
        lClone.SetStitch(lStitch)
      Next

    End If

    ' ... do the same with lines,
    alStitches = GetLinesInArea(theArea)
    If Not alStitches Is Nothing Then
      Dim lLine As aLine

      For i = 0 To alStitches.Count - 1
        lLine = CType(alStitches.Item(i), aLine)
        With lLine.Point1
          .X += X1 : .Y += Y1
        End With
        With lLine.Point2
          .X += X1 : .Y += Y1
        End With
        lClone.SetLine(lLine)

      Next

    End If

    ' french knots,
    alStitches = GetFrenchKnotsInArea(theArea)
    If Not alStitches Is Nothing Then
      Dim lfKnot As aFrenchKnot
      For i = 0 To alStitches.Count - 1
        lfKnot = CType(alStitches.Item(i), aFrenchKnot)
        With lfKnot.thePoint
          .X += X1 : .Y += Y1
        End With
        lClone.SetStitch(lfKnot)
      Next

    End If

    ' beads
    alStitches = GetBeadsInArea(theArea)
    If Not alStitches Is Nothing Then
      Dim lBead As aBead
      For i = 0 To alStitches.Count - 1
        lBead = CType(alStitches(i), aBead)
        With lBead.thePoint
          .X += X1 : .Y += Y1
        End With
        lClone.SetStitch(lBead)
      Next

    End If

    GetArea = lClone

  End Function

  Public Sub Move(ByVal xMove As Integer, ByVal yMove As Integer)
    ' Move all the stitches by this much
    If xMove <> 0 Or yMove <> 0 Then Modified = True

    lPosition.X += xMove : lPosition.Y += yMove

  End Sub

  Public Sub SetPosition(ByVal xPos As Integer, ByVal yPos As Integer)
    If xPos <> lPosition.X Or yPos <> lPosition.Y Then Modified = True

    lPosition.X = xPos : lPosition.Y = yPos
  End Sub


  Public Sub SetStitch(ByVal thePoint As aGridPoint, ByVal theStitchType As aStitch.stitchType, ByVal thePaletteIndex As Integer)
    ' Set a stitch based upon raw grid information
    ' Used only for loading files

    Dim lStitch As New aStitch(thePoint, theStitchType, thePaletteIndex)
    Me.SetStitch(lStitch)

  End Sub


  Public Sub SetStitch(ByVal theStitch As aStitch)
    ' Set a stitch with a known class
    SetStitch(theStitch, 0 - lPosition.X, 0 - lPosition.Y)
  End Sub


  Public Sub SetStitch(ByVal theStitch As aStitch, ByVal xDiff As Integer, ByVal yDiff As Integer)
    ' Set a stitch in the grid and offset location
    ' xDiff and yDiff are used with copy and move to locate at offset x,y from original

    Dim lStitch As New aStitch

    On Error GoTo Failed

    theStitch.CopyTo(lStitch)
    With lStitch.thePoint
      .X += xDiff : .Y += yDiff
    End With

    If lStitch.thePoint.X < 0 Or lStitch.thePoint.Y < 0 Or lStitch.thePoint.X >= lWidth Or lStitch.thePoint.Y >= lHeight Then
      Exit Sub
    End If

    Select Case theStitch.theType

      Case aStitch.stitchType.FrenchKnot
        Dim lfKnot As New aFrenchKnot
        lfKnot.thePoint = theStitch.thePoint
        lfKnot.thepaletteindex = theStitch.PaletteIndex
        Me.SetStitch(lfKnot)
        Exit Sub
      Case aStitch.stitchType.Bead
        Dim lBead As New aBead
        lBead.thePoint = theStitch.thePoint
        lBead.thepaletteindex = theStitch.PaletteIndex
        Me.SetStitch(lBead)
        Exit Sub
    End Select


    Dim x As Integer = lStitch.thePoint.X
    Dim y As Integer = lStitch.thePoint.Y

    Dim theLocationIndex As Integer = CInt(theGridLocations.GetValue(x, y))

    Dim theLocation As aLocation
    If theLocationIndex = -1 Then
      theLocation = New aLocation(lStitch.thePoint.X, lStitch.thePoint.Y)
      theLocations.Add(theLocation)
      theLocationIndex = theLocations.Count - 1
      theGridLocations.SetValue(theLocationIndex, x, y)
    Else
      theLocation = CType(theLocations.Item(theLocationIndex), aLocation)
    End If

    theLocation.SetStitch(lStitch)

    Me.Modified = True

Failed:

  End Sub

  Public Sub SetStitch(ByVal theFrenchKnot As aFrenchKnot)

    ' Remove the same french knot by this color if it exists
    EraseStitch(theFrenchKnot)
    SetStitch(theFrenchKnot, 0 - lPosition.X, 0 - lPosition.Y)
  End Sub

  Public Sub SetStitch(ByVal theFrenchKnot As aFrenchKnot, ByVal xDiff As Integer, ByVal yDiff As Integer)

    Dim lfKnot As New aFrenchKnot
    theFrenchKnot.CopyTo(lfKnot)
    With lfKnot.thePoint
      .X += xDiff : .Y += yDiff
    End With

    Dim lindex As Integer = theFrenchKnots.Add(lfKnot)
    Me.Modified = True
    UpdateLocationsFKnotsOver(lfKnot, lindex)

  End Sub

  Public Sub SetStitch(ByVal theBead As aBead)

    ' Remove the same bead by this color if it exists
    EraseStitch(theBead)
    SetStitch(theBead, 0 - lPosition.X, 0 - lPosition.Y)
  End Sub

  Public Sub SetStitch(ByVal theBead As aBead, ByVal xDiff As Integer, ByVal yDiff As Integer)

    Dim lBead As New aBead
    theBead.CopyTo(lBead)
    With lBead.thePoint
      .X += xDiff : .Y += yDiff
    End With
    Dim lindex As Integer = theBeads.Add(lBead)
    Me.Modified = True
    UpdateLocationsBeadsOver(lBead, lindex)

  End Sub

  Public Sub SetLine(ByVal theline As aLine)
    ' Set line in unadjusted form (for dialogs e.g.)
    SetLine(theline, 0 - lPosition.X, 0 - lPosition.Y)
  End Sub

  Public Sub SetLine(ByVal theLine As aLine, ByVal xDiff As Integer, ByVal yDiff As Integer)
    ' a zero length line (point1=point2) is equal to a point, so
    ' we can ignore it, no harm no foul.
    Dim lLine As New aLine
    If theLine.Point1.Equals(theLine.Point2) Then Exit Sub
    theLine.Normalize()

    theLine.CopyTo(lLine)
    With lLine.Point1
      .X += xDiff : .Y += yDiff
    End With
    With lLine.Point2
      .X += xDiff : .Y += yDiff
    End With

    lLine.IsDeleted = False

    Modified = True

    Dim i As Integer, lx As Integer = -1 : Dim thiskey As String = lLine.theHashKey
    If Not theLinesHT.ContainsKey(thiskey) Then
      theLinesHT.Add(thiskey, theLines.Count)
      i = theLines.Add(lLine)

      ' Check indexes for debugging
      If i <> theLines.Count - 1 Then lx = -1

      UpdateLocationsLinesOver(lLine, i)
    Else
      i = CInt(theLinesHT.Item(thiskey))
      If i >= 0 And i < theLines.Count Then
        lLine.CopyTo(CType(theLines.Item(i), aLine))
      End If
    End If

  End Sub

  Private Sub UpdateLocationsLinesOver(ByVal theLine As aLine, ByVal theIndex As Integer)
    ' Receives index of theline within thegrid and adds theindex to theLinesOver collection
    ' for each location passed over by Line
    ' theline is in local coordinates

    Dim alPoints As ArrayList = theLine.GetLineStitches(lCCX, lCCY)

    Dim lLoc As Integer, lGrid As Integer, lPoint As aGridPoint, x As Integer, y As Integer
    Dim theLocation As aLocation
    For lLoc = 0 To alPoints.Count - 1
      lPoint = CType(alPoints(lLoc), aGridPoint)
      x = lPoint.X : y = lPoint.Y
      If x >= 0 And y >= 0 AndAlso x < lWidth And y < lHeight Then
        lGrid = CInt(theGridLocations.GetValue(x, y))
        If lGrid = -1 Then
          theLocation = New aLocation(x, y)
          theLocations.Add(theLocation)
          lGrid = theLocations.Count - 1
          theGridLocations.SetValue(lGrid, x, y)
        Else
          theLocation = CType(theLocations(lGrid), aLocation)
        End If
        theLocation.theLinesOver.Add(theIndex)
      End If
    Next

  End Sub

  Private Sub UpdateLocationsFKnotsOver(ByVal theFKnot As aFrenchKnot, ByVal theIndex As Integer)
    ' Receives index of the knot within thegrid and adds theindex to theKnotsOver collection
    ' for each location passed over by FKnot

    ' theFknot is in local coordinates

    Dim alPoints As New ArrayList

    Dim X As Integer = theFKnot.thePoint.X, Y As Integer = theFKnot.thePoint.Y
    Select Case theFKnot.thePoint.theGridPoint

      Case aGridPoint.subPoint.UpperLeft
        alPoints.Add(New aGridPoint(X - 1, Y - 1))
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X - 1, Y))
        alPoints.Add(New aGridPoint(X, Y))

      Case aGridPoint.subPoint.UpperMiddle
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X, Y))

      Case aGridPoint.subPoint.UpperRight
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X + 1, Y - 1))
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X + 1, Y))

      Case aGridPoint.subPoint.CenterLeft
        alPoints.Add(New aGridPoint(X - 1, Y))
        alPoints.Add(New aGridPoint(X, Y))

      Case aGridPoint.subPoint.Center
        alPoints.Add(New aGridPoint(X, Y))

      Case aGridPoint.subPoint.CenterRight
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X + 1, Y))

      Case aGridPoint.subPoint.LowerLeft
        alPoints.Add(New aGridPoint(X - 1, Y))
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X - 1, Y + 1))
        alPoints.Add(New aGridPoint(X, Y + 1))

      Case aGridPoint.subPoint.LowerMiddle
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X, Y + 1))

      Case aGridPoint.subPoint.LowerRight
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X + 1, Y))
        alPoints.Add(New aGridPoint(X, Y + 1))
        alPoints.Add(New aGridPoint(X + 1, Y + 1))
    End Select

    Dim lLoc As Integer, lGrid As Integer, lPoint As aGridPoint
    Dim theLocation As aLocation
    For lLoc = 0 To alPoints.Count - 1
      lPoint = CType(alPoints(lLoc), aGridPoint)
      X = lPoint.X : Y = lPoint.Y
      If X >= 0 And Y >= 0 AndAlso X < lWidth And Y < lHeight Then

        lGrid = CInt(theGridLocations.GetValue(X, Y))
        If lGrid = -1 Then
          theLocation = New aLocation(X, Y)
          theLocations.Add(theLocation)
          lGrid = theLocations.Count - 1
          theGridLocations.SetValue(lGrid, X, Y)
        Else
          theLocation = CType(theLocations(lGrid), aLocation)
        End If
        theLocation.theKnotsOver.Add(theIndex)

      End If

    Next

  End Sub

  Private Sub UpdateLocationsBeadsOver(ByVal theBead As aBead, ByVal theIndex As Integer)
    ' Receives index of thebead within thegrid and adds theindex to theBeadsOver collection
    ' for each location passed over by bead

    ' theBead is in local coordinates

    Dim alPoints As New ArrayList

    Dim X As Integer = theBead.thePoint.X, Y As Integer = theBead.thePoint.Y
    Select Case theBead.thePoint.theGridPoint

      Case aGridPoint.subPoint.UpperLeft
        alPoints.Add(New aGridPoint(X - 1, Y - 1))
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X - 1, Y))
        alPoints.Add(New aGridPoint(X, Y))

      Case aGridPoint.subPoint.UpperMiddle
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X, Y))

      Case aGridPoint.subPoint.UpperRight
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X + 1, Y - 1))
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X + 1, Y))

      Case aGridPoint.subPoint.CenterLeft
        alPoints.Add(New aGridPoint(X - 1, Y - 1))
        alPoints.Add(New aGridPoint(X - 1, Y))
        alPoints.Add(New aGridPoint(X - 1, Y + 1))
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X, Y + 1))

      Case aGridPoint.subPoint.Center
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X, Y + 1))

      Case aGridPoint.subPoint.CenterRight
        alPoints.Add(New aGridPoint(X + 1, Y - 1))
        alPoints.Add(New aGridPoint(X + 1, Y))
        alPoints.Add(New aGridPoint(X + 1, Y + 1))
        alPoints.Add(New aGridPoint(X, Y - 1))
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X, Y + 1))

      Case aGridPoint.subPoint.LowerLeft
        alPoints.Add(New aGridPoint(X - 1, Y))
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X - 1, Y + 1))
        alPoints.Add(New aGridPoint(X, Y + 1))

      Case aGridPoint.subPoint.LowerMiddle
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X, Y + 1))

      Case aGridPoint.subPoint.LowerRight
        alPoints.Add(New aGridPoint(X, Y))
        alPoints.Add(New aGridPoint(X + 1, Y))
        alPoints.Add(New aGridPoint(X, Y + 1))
        alPoints.Add(New aGridPoint(X + 1, Y + 1))
    End Select

    Dim lLoc As Integer, lGrid As Integer, lPoint As aGridPoint
    Dim theLocation As aLocation
    For lLoc = 0 To alPoints.Count - 1
      lPoint = CType(alPoints(lLoc), aGridPoint)
      X = lPoint.X : Y = lPoint.Y
      If X >= 0 And Y >= 0 AndAlso X < lWidth And Y < lHeight Then

        lGrid = CInt(theGridLocations.GetValue(X, Y))
        If lGrid = -1 Then
          theLocation = New aLocation(X, Y)
          theLocations.Add(theLocation)
          lGrid = theLocations.Count - 1
          theGridLocations.SetValue(lGrid, X, Y)
        Else
          theLocation = CType(theLocations(lGrid), aLocation)
        End If
        theLocation.theBeadsOver.Add(theIndex)

      End If

    Next

  End Sub


  Public Sub AdjustAllToPaletteIndex(ByVal theIndex As Integer)
    Dim i As Integer, j As Integer
    Dim lBead As aBead
    Dim lfkI1 As aFrenchKnot, thelineX As aLine
    Dim lLoc As aLocation, lStitch As aStitch

    For i = 0 To theLocations.Count - 1
      lLoc = CType(theLocations(i), aLocation)
      For j = 0 To lLoc.theStitches.Count - 1
        lStitch = CType(lLoc.theStitches(j), aStitch)
        lStitch.PaletteIndex = theIndex
      Next
    Next

    For i = 0 To theLines.Count - 1
      thelineX = CType(theLines(i), aLine)
      thelineX.thepaletteindex = theIndex
    Next

    For i = 0 To theFrenchKnots.Count - 1
      lfkI1 = CType(theFrenchKnots(i), aFrenchKnot)
      lfkI1.thepaletteindex = theIndex
    Next

    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads(i), aBead)
      lBead.thepaletteindex = theIndex
    Next

  End Sub

  Public Sub EraseAllStitchesAt(ByVal thePoint As Point)

    Dim lPoint As New Point
    ' Replace the point location with the absolute value (relative to grid)
    lPoint.X = thePoint.X - lPosition.X : lPoint.Y = thePoint.Y - lPosition.Y

    ' First check to see if there's a location on this spot, and if so erase it
    ' which clears all the stitches from the cell so we can write a new one there

    Dim lg As Integer = CInt(theGridLocations.GetValue(lPoint.X, lPoint.Y))
    If lg <> -1 Then
      Dim theLocation As aLocation = CType(theLocations(lg), aLocation)
      theLocation.Clear()
      Modified = True
      ' Now check for any french knots or beads here
      Dim i As Integer, lOverIdx As Integer
      For i = theLocation.theKnotsOver.Count - 1 To 0 Step -1
        lOverIdx = CInt(theLocation.theKnotsOver.Item(i))
        Dim lfKnot As aFrenchKnot = CType(theFrenchKnots(lOverIdx), aFrenchKnot)
        If Not lfKnot.IsDeleted Then EraseFknotAt(lOverIdx)
      Next

      For i = theLocation.theBeadsOver.Count - 1 To 0 Step -1
        lOverIdx = CInt(theLocation.theBeadsOver.Item(i))
        Dim lBead As aBead = CType(theBeads(lOverIdx), aBead)
        If Not lBead.IsDeleted Then EraseBeadAt(lOverIdx)
      Next

    End If

  End Sub


  Public Sub EraseStitch(ByVal theStitch As aStitch)

    Dim lp As New Point

    On Error GoTo Failed

    Dim lIdx As Integer, theLocation As aLocation = Nothing

    ' Replace the point location with the absolute value (relative to grid)
    lp.X = theStitch.thePoint.X - lPosition.X : lp.Y = theStitch.thePoint.Y - lPosition.Y

    If lp.X < 0 Or lp.Y < 0 Or lp.X >= lWidth Or lp.Y >= lHeight Then
      Exit Sub
    End If

    Select Case theStitch.theType

      Case aStitch.stitchType.FrenchKnot
        Dim lfKnot As New aFrenchKnot
        lfKnot.thePoint = theStitch.thePoint
        Me.EraseStitch(lfKnot)
        lfKnot = Nothing
        Exit Sub

      Case aStitch.stitchType.Bead
        Dim lBead As New aBead
        lBead.thePoint = theStitch.thePoint
        Me.EraseStitch(lBead)
        lBead = Nothing
        Exit Sub

    End Select


    lIdx = CInt(theGridLocations.GetValue(lp.X, lp.Y))

    If lIdx <> -1 Then theLocation = CType(theLocations(lIdx), aLocation)

    If theLocation IsNot Nothing Then
      theLocation.EraseStitch(theStitch)
      Modified = True
    End If

Failed:

  End Sub

  Public Sub ScrubForExport()

    ' Remove all duplicate french knots and beads and linesegments
    Dim lfKnot As New aFrenchKnot, lfk As aFrenchKnot, lBead As New aBead, lb As aBead
    Dim i As Integer, j As Integer, lLine As New aLine, ll As aLine
    For i = theFrenchKnots.Count - 1 To 0 Step -1
      CType(theFrenchKnots(i), aFrenchKnot).CopyTo(lfKnot)
      For j = i - 1 To 0 Step -1
        lfk = CType(theFrenchKnots(j), aFrenchKnot)
        If lfk.thePoint.Equals(lfKnot.thePoint) Then
          theFrenchKnots.RemoveAt(j)
          i -= 1
        End If
      Next
    Next
    For i = theBeads.Count - 1 To 0 Step -1
      CType(theBeads(i), aBead).CopyTo(lBead)
      For j = i - 1 To 0 Step -1
        lb = CType(theBeads(j), aBead)
        If lb.thePoint.Equals(lBead.thePoint) Then
          theBeads.RemoveAt(j)
          i -= 1
        End If
      Next
    Next
    For i = theLines.Count - 1 To 0 Step -1
      CType(theLines(i), aLine).CopyTo(lLine)
      For j = i - 1 To 0 Step -1
        ll = CType(theLines(j), aLine)
        If ll.Equals(lLine) Then
          theLines.RemoveAt(j)
          i -= 1
        End If
      Next
    Next

  End Sub

  Public Sub EraseStitch(ByVal theFrenchKnot As aFrenchKnot)

    ' Seek in reverse order, so that most recent found will be found first
    Dim lIdx As Integer = -1, i As Integer
    For i = theFrenchKnots.Count - 1 To 0 Step -1
      Dim lf As aFrenchKnot = CType(theFrenchKnots(i), aFrenchKnot)
      If Not lf.IsDeleted AndAlso lf.Equals(theFrenchKnot) Then
        lIdx = i : i = -1
      End If
    Next

    If lIdx >= 0 Then EraseFknotAt(lIdx)

  End Sub


  Public Sub EraseStitch(ByVal theBead As aBead)
    ' Seek in reverse order, so that most recent found will be found first
    Dim lIdx As Integer = -1, i As Integer, lF As aBead
    For i = theBeads.Count - 1 To 0 Step -1
      lF = CType(theBeads(i), aBead)
      If Not lF.IsDeleted AndAlso lF.Equals(theBead) Then
        lIdx = i : i = -1
      End If
    Next

    If lIdx >= 0 Then EraseBeadAt(lIdx)

  End Sub

  Private Sub EraseFknotAt(ByVal lIndex As Integer)
    If lIndex < 0 Or lIndex >= theFrenchKnots.Count Then Exit Sub
    Dim lFK As aFrenchKnot = CType(theFrenchKnots(lIndex), aFrenchKnot)
    If lFK.IsDeleted Then Exit Sub
    Modified = True
    lFK.IsDeleted = True
    lHoles += 1
  End Sub

  Private Sub EraseBeadAt(ByVal lIndex As Integer)
    If lIndex < 0 Or lIndex >= theBeads.Count Then Exit Sub
    Dim lB As aBead = CType(theBeads(lIndex), aBead)
    If lB.IsDeleted Then Exit Sub
    Modified = True
    lB.IsDeleted = True
    lHoles += 1
  End Sub

  Public Function EraseArea(ByVal theArea As Rectangle) As Rectangle
    ' Erases stitches on the grid. NOTE that the returned rectangle
    ' may extend past the edge of the grid if any lines passed through
    ' the intended area, because the lines' full extent is invalidated

    ' Make sure the supplied rectangle is within the grid, and fix it if not
    Dim i As Integer, j As Integer, lLoc As aLocation, lN As Integer
    Dim lfknot As aFrenchKnot, lBead As aBead, lLine As aLine
    If theArea.X < 0 Then theArea.Width += theArea.X : theArea.X = 0
    If theArea.Y < 0 Then theArea.Height += theArea.Y : theArea.Y = 0
    If theArea.Right >= Me.Width Then theArea.Width -= (theArea.Right - Width)
    If theArea.Bottom >= Me.Height Then theArea.Height -= (theArea.Bottom - Height)

    ' Erase ALL stitches in area
    Dim lLoc1 As Integer, lLoc2 As Integer
    For i = theArea.Left To theArea.Right - 1
      For j = theArea.Top To theArea.Bottom - 1
        lLoc1 = CInt(theGridLocations.GetValue(i, j))
        If lLoc1 <> -1 Then
          lLoc = CType(theLocations.Item(lLoc1), aLocation)
          lLoc.Clear()
          Modified = True
        End If
      Next
    Next

    Dim rcInvalid As New Rectangle(theArea.X, theArea.Y, theArea.Width, theArea.Height)

    For i = theFrenchKnots.Count - 1 To 0 Step -1
      lfknot = CType(theFrenchKnots(i), aFrenchKnot)
      If lfknot.IsWithin(theArea) Then
        UpdateRectangleToContainPoints(rcInvalid, lfknot.GetStitchesBeneath)
        EraseFknotAt(i)
      End If
    Next

    For i = theBeads.Count - 1 To 0 Step -1
      lBead = CType(theBeads(i), aBead)
      If lBead.IsWithin(theArea) Then
        UpdateRectangleToContainPoints(rcInvalid, lBead.GetStitchesBeneath)
        EraseBeadAt(i)
      End If
    Next

    ' Now get a list of lines that cross this area and delete them too
    For i = theLines.Count - 1 To 0 Step -1
      lLine = CType(theLines(i), aLine)
      If lLine.IsWithin(theArea) Then
        UpdateRectangleToContainPoints(rcInvalid, lLine.GetLineStitches(lCCX, lCCY))
        EraseLine(i)
      End If
    Next

    Me.Scrub(False)

    EraseArea = rcInvalid

  End Function

  Public Sub EraseLinesOfType(ByVal theType As aLine.aLineType)
    Dim i As Integer = -1, lLine As aLine
    For i = theLines.Count - 1 To 0 Step -1
      lLine = CType(theLines(i), aLine)
      If Not lLine.IsDeleted AndAlso lLine.LineType = theType Then EraseLine(i)
    Next
  End Sub

  Public Function EraseLine(ByVal theLine As aLine) As Boolean
    Dim rVal As Boolean = False, lIdx As Integer, lKey As String = theLine.theHashKey
    If theLinesHT.ContainsKey(lKey) Then
      lIdx = CInt(theLinesHT.Item(lKey))
      rVal = EraseLine(lIdx)
    End If
    Return rVal
  End Function

  Public Function EraseLine(ByVal theLineIndex As Integer) As Boolean
    Dim rVal As Boolean = False
    If theLineIndex < 0 Or theLineIndex >= theLines.Count Then Return False
    Dim theLine As aLine = CType(theLines(theLineIndex), aLine)
    If Not theLine.IsDeleted Then
      Modified = True
      theLine.IsDeleted = True
      lHoles += 1
      rVal = True
      theLinesHT.Remove(theLine.theHashKey)
    End If
    Return rVal
  End Function

  Public Sub EraseAllLines()
    If theLines.Count > 0 Then Me.Modified = True
    theLines.Clear() : theLinesHT.Clear()
    Dim i As Integer, j As Integer, lLoc As aLocation
    For i = 0 To theLocations.Count - 1
      lLoc = CType(theLocations(i), aLocation)
      lLoc.theLinesOver.Clear()
    Next
  End Sub

  Public Function GetLine(ByVal theLine As aLine) As aLine

    Dim i As Integer = -1, rVal As aLine = Nothing, lKey As String = theLine.theHashKey
    If theLinesHT.ContainsKey(lKey) Then
      i = CInt(theLinesHT.Item(lKey))
      If i >= 0 And i < theLines.Count Then
        rVal = CType(theLines.Item(i), aLine)
      End If

    End If

    Return rVal
  End Function

  Public Sub Clear()

    If theLines.Count > 0 Or theFrenchKnots.Count > 0 Or theBeads.Count > 0 Or theLocations.Count > 0 Then _
        Me.Modified = True

    theLines.Clear() : theLinesHT.Clear()
    theFrenchKnots.Clear()
    theBeads.Clear()
    theLocations.Clear()
    Dim x As Integer, y As Integer
    For x = theGridLocations.GetLowerBound(0) To theGridLocations.GetUpperBound(0)
      For y = theGridLocations.GetLowerBound(1) To theGridLocations.GetUpperBound(1)
        theGridLocations.SetValue(-1, x, y)
      Next
    Next
  End Sub


  ' Get one cell
  Public Function GetUnAdjustedStitches(ByVal thepoint As aGridPoint) As ArrayList

    Dim lbnds As New Rectangle
    With lbnds
      .X = 0 : .Y = 0
      .Width = lWidth : .Height = lHeight
    End With
    Dim lp As New Point(thepoint.X, thepoint.Y)

    Dim theLocationIndex As Integer, theLocation As aLocation = Nothing

    If Not lbnds.Contains(lp) Then Return Nothing
    theLocationIndex = CInt(theGridLocations.GetValue(thepoint.X, thepoint.Y))

    If theLocationIndex >= 0 Then theLocation = CType(theLocations(theLocationIndex), aLocation)

    If theLocation IsNot Nothing Then
      If theLocation.theStitches.Count = 0 Then
        Return Nothing
      Else
        Return theLocation.theStitches
      End If
    End If

    Return Nothing

  End Function


  Public Function CheckForStitches(ByVal thepoint As Point) As Boolean

    ' Determines if there is any kind of stitch at thePoint
    ' in absolute terms (relative to the grid origin)
    Dim lp As New Point, lGrid As Integer = -1
    lp.X = thepoint.X - lPosition.X
    lp.Y = thepoint.Y - lPosition.Y

    Dim rval As Boolean = False, LLoc As aLocation

    If lp.X >= theGridLocations.GetLowerBound(0) And lp.X <= theGridLocations.GetUpperBound(0) AndAlso _
      lp.Y >= theGridLocations.GetLowerBound(1) And lp.Y <= theGridLocations.GetUpperBound(1) Then _
      lGrid = CInt(theGridLocations.GetValue(lp.X, lp.Y))
    If lGrid >= 0 Then
      LLoc = CType(theLocations(lGrid), aLocation)
      If LLoc.theStitches.Count > 0 Then rval = True
      If LLoc.theKnotsOver.Count > 0 Then rval = True
      If LLoc.theBeadsOver.Count > 0 Then rval = True
    End If

    Return rval
  End Function



  Public Function GetStitches(ByVal thePoint As aGridPoint) As ArrayList

    Dim lp As New Point
    ' Replace the point location with the absolute value (relative to grid)
    lp.X = thePoint.X - lPosition.X : lp.Y = thePoint.Y - lPosition.Y

    Dim lbnds As New Rectangle
    With lbnds
      .X = 0 : .Y = 0
      .Width = lWidth : .Height = lHeight
    End With

    ' Return a copy of the list of stitches at this point, in absolute coordinates
    Dim i As Integer, lStitch As aStitch
    Dim lGrid As Integer, LLoc As aLocation

    If Not lbnds.Contains(lp) Then Return Nothing
    lGrid = CInt(theGridLocations.GetValue(lp.X, lp.Y))

    If lGrid < 0 Then Return Nothing

    LLoc = CType(theLocations(lGrid), aLocation)
    If LLoc.theStitches.Count = 0 Then Return Nothing
    Dim rslt As New ArrayList
    For i = 0 To LLoc.theStitches.Count - 1
      lStitch = New aStitch
      CType(LLoc.theStitches(i), aStitch).CopyTo(lStitch)
      With lStitch.thePoint
        .X += lPosition.X : .Y += lPosition.Y
      End With
      rslt.Add(lStitch)
    Next
    Return rslt

  End Function

  Public Function GetOverLines(ByVal thePoint As aGridPoint) As ArrayList

    ' Return lines at thePoint in terms of absolute coordinates
    Dim lp As New Point
    ' Replace the point location with the absolute value (relative to grid)
    lp.X = thePoint.X - lPosition.X : lp.Y = thePoint.Y - lPosition.Y

    Dim i As Integer, lLine1 As aLine, lLine2 As aLine, lLoc As Integer, lRslt As New ArrayList
    Dim theBounds As Rectangle, theLocV As Integer, theLocation As aLocation
    theBounds = Rectangle.FromLTRB(0, 0, lWidth, lHeight)
    If Not theBounds.Contains(lp) Then Return Nothing
    Dim lCount As Integer = 0

    theLocV = CInt(theGridLocations.GetValue(lp.X, lp.Y))

    If theLocV >= 0 Then
      theLocation = CType(theLocations.Item(theLocV), aLocation)
      For lLoc = 0 To theLocation.theLinesOver.Count - 1

        i = CInt(theLocation.theLinesOver.Item(lLoc))
        lLine1 = CType(theLines(i), aLine)
        If Not lLine1.IsDeleted Then

          lLine2 = New aLine
          lLine1.CopyTo(lLine2)
          With lLine2.Point1
            .X += lPosition.X : .Y += lPosition.Y
          End With
          With lLine2.Point2
            .X += lPosition.X : .Y += lPosition.Y
          End With
          lRslt.Add(lLine2)
          lCount += 1
        End If
      Next

    End If

    If lCount > 0 Then
      Return lRslt
    End If
    Return Nothing
  End Function

  Public Function GetOverKnots(ByVal thepoint As aGridPoint) As ArrayList

    ' Return knots at thePoint in terms of absolute coordinates
    Dim lp As New Point
    ' Replace the point location with the absolute value (relative to grid)
    lp.X = thepoint.X - lPosition.X : lp.Y = thepoint.Y - lPosition.Y

    Dim i As Integer, lCount As Integer = 0
    Dim lfKnot1 As aFrenchKnot, lfKnot2 As aFrenchKnot, lLoc As Integer, lRslt As New ArrayList

    Dim theBounds As Rectangle, theLocV As Integer, theLocation As aLocation
    theBounds = Rectangle.FromLTRB(0, 0, lWidth, lHeight)
    If Not theBounds.Contains(lp) Then Return Nothing

    theLocV = CInt(theGridLocations.GetValue(lp.X, lp.Y))

    If theLocV >= 0 Then
      theLocation = CType(theLocations.Item(theLocV), aLocation)
      For lLoc = 0 To theLocation.theKnotsOver.Count - 1
        i = CInt(theLocation.theKnotsOver.Item(lLoc))

        lfKnot1 = CType(theFrenchKnots(i), aFrenchKnot)
        If Not lfKnot1.IsDeleted Then

          lfKnot2 = New aFrenchKnot

          lfKnot1.CopyTo(lfKnot2)

          With lfKnot2.thePoint
            .X += lPosition.X : .Y += lPosition.Y
          End With

          lRslt.Add(lfKnot2)
          lCount += 1
        End If
      Next
    End If

    If lCount > 0 Then
      Return lRslt
    End If
    Return Nothing

  End Function

  Public Function GetOverBeads(ByVal thepoint As aGridPoint) As ArrayList

    ' Return beads at thePoint in terms of absolute coordinates
    Dim lp As New Point
    ' Replace the point location with the absolute value (relative to grid)
    lp.X = thepoint.X - lPosition.X : lp.Y = thepoint.Y - lPosition.Y

    Dim i As Integer, lCount As Integer = 0
    Dim lBead1 As aBead, lBead2 As aBead, lLoc As Integer, lRslt As New ArrayList

    Dim theBounds As Rectangle, theLocV As Integer, theLocation As aLocation
    theBounds = Rectangle.FromLTRB(0, 0, lWidth, lHeight)
    If Not theBounds.Contains(lp) Then Return Nothing

    theLocV = CInt(theGridLocations.GetValue(lp.X, lp.Y))

    If theLocV >= 0 Then
      theLocation = CType(theLocations.Item(theLocV), aLocation)
      For lLoc = 0 To theLocation.theBeadsOver.Count - 1
        i = CInt(theLocation.theBeadsOver.Item(lLoc))
        lBead1 = CType(theBeads(i), aBead)
        If Not lBead1.IsDeleted Then
          lBead2 = New aBead
          lBead1.CopyTo(lBead2)
          With lBead2.thePoint
            .X += lPosition.X : .Y += lPosition.Y
          End With
          lRslt.Add(lBead2)
          lCount += 1
        End If
      Next
    End If

    If lCount > 0 Then
      Return lRslt
    End If
    Return Nothing

  End Function

  Public Function GetLocsWithStitchesInArea(ByVal theArea As Rectangle) As ArrayList
    ' The purpose of this function is to return an arraylist of all locations
    ' with stitches within the area theArea

    ' Coordinates in theArea are absolute values, so we need to adjust them
    ' to be relative to the grid
    Dim theArea2 As New Rectangle
    Dim lboundsx1 As New Rectangle
    theArea2.X = theArea.X - lPosition.X
    theArea2.Y = theArea.Y - lPosition.Y
    theArea2.Width = theArea.Width : theArea2.Height = theArea.Height
    lboundsx1.X = 0 : lboundsx1.Y = 0 : lboundsx1.Width = lWidth : lboundsx1.Height = lHeight
    Dim theIntersect As Rectangle = Rectangle.Intersect(theArea2, lboundsx1)
    If theIntersect.IsEmpty Then Return Nothing

    Dim lx As Integer = lWidth, ly As Integer = lHeight
    ' Fix the theArea width and height (if necessary) so they don't extend past
    ' the boundaries of the grid.

    If theArea2.X + theArea2.Width > lWidth Then theArea2.Width = lWidth - theArea2.X
    If theArea2.Y + theArea2.Height > lHeight Then theArea2.Height = lHeight - theArea2.Y

    ' Create an array to hold the results
    Dim lResults As ArrayList
    lResults = New ArrayList

    ' Now get the list of locations
    If (theIntersect.Width * theIntersect.Height) > theLocations.Count Then
      ' It's quick to search each location
      Dim lLoc As aLocation, i As Integer
      For i = 0 To theLocations.Count - 1
        lLoc = CType(theLocations(i), aLocation)
        If theArea2.Contains(lLoc.thePoint.X, lLoc.thePoint.Y) Then
          If lLoc.theStitches.Count > 0 Then lResults.Add(lLoc)
        End If
      Next
    Else
      ' It's quick to check each grid entry within the area
      Dim lGrid As Integer, i As Integer, j As Integer, lLoc As aLocation
      For i = theIntersect.X To theIntersect.X + theIntersect.Width - 1
        For j = theIntersect.Y To theIntersect.Y + theIntersect.Height - 1
          lGrid = CInt(theGridLocations.GetValue(i, j))
          If lGrid >= 0 Then
            lLoc = CType(theLocations(lGrid), aLocation)
            If lLoc.theStitches.Count > 0 Then lResults.Add(lLoc)
          End If
        Next
      Next
    End If

    If lResults.Count > 0 Then
      GetLocsWithStitchesInArea = lResults
    Else
      GetLocsWithStitchesInArea = Nothing
    End If

  End Function

  Public Function GetStitchesInArea(ByVal theArea As Rectangle) As ArrayList
    ' The purpose of this function is to return an arraylist of all the stitches
    ' within the area theArea

    ' Coordinates in theArea are absolute values, so we need to adjust them
    ' to be relative to the grid
    Dim theArea2 As New Rectangle
    theArea2.X = theArea.X - lPosition.X
    theArea2.Y = theArea.Y - lPosition.Y
    theArea2.Width = theArea.Width : theArea2.Height = theArea.Height

    ' Create an array to hold the results
    Dim lResults As New ArrayList

    ' Now get the list of locations
    If (theArea2.Width * theArea2.Height) > theLocations.Count Then
      ' It's quick to search each location
      Dim lLoc As aLocation, i As Integer, lStitch As aStitch
      For i = 0 To theLocations.Count - 1
        lLoc = CType(theLocations(i), aLocation)
        If theArea2.Contains(lLoc.thePoint.X, lLoc.thePoint.Y) Then
          Dim j As Integer
          For j = 0 To lLoc.theStitches.Count - 1
            lStitch = New aStitch
            CType(lLoc.theStitches(j), aStitch).CopyTo(lStitch)
            With lStitch.thePoint
              .X += lPosition.X : .Y += lPosition.Y
            End With
            lResults.Add(lStitch)
          Next

        End If

      Next

    Else
      ' It's quick to check each grid entry within the area
      Dim lGrid As Integer, i As Integer, j As Integer, lLoc As aLocation
      Dim lStitch As aStitch, k As Integer
      For i = theArea2.X To theArea2.X + theArea2.Width - 1
        For j = theArea2.Y To theArea2.Y + theArea2.Height - 1
          lGrid = CInt(theGridLocations.GetValue(i, j))
          If lGrid >= 0 Then
            lLoc = CType(theLocations(lGrid), aLocation)
            For k = 0 To lLoc.theStitches.Count - 1
              lStitch = New aStitch
              CType(lLoc.theStitches(k), aStitch).CopyTo(lStitch)
              With lStitch.thePoint
                .X += lPosition.X : .Y += lPosition.Y
              End With
              lResults.Add(lStitch)
            Next
          End If
        Next
      Next
    End If

    If lResults.Count > 0 Then
      GetStitchesInArea = lResults
    Else
      GetStitchesInArea = Nothing
    End If

  End Function


  Public Function GetLinesInArea(ByVal theArea As Rectangle) As ArrayList

    ' The purpose of this function is to return an arraylist of all the lines
    ' within the area theArea

    Dim i As Integer, lLine As aLine, lLineesults As New ArrayList

    ' Coordinates in theArea are absolute values, so we need to adjust them
    ' to be relative to the grid
    Dim theArea2 As New Rectangle
    theArea2.X = theArea.X - lPosition.X
    theArea2.Y = theArea.Y - lPosition.Y
    theArea2.Width = theArea.Width : theArea2.Height = theArea.Height

    For i = 0 To theLines.Count - 1
      lLine = CType(theLines(i), aLine)
      If Not lLine.IsDeleted Then
        If lLine.IsWithin(theArea2) Then

          Dim lLine2 As New aLine
          lLine.CopyTo(lLine2)
          With lLine2.Point1
            .X += lPosition.X : .Y += lPosition.Y
          End With
          With lLine2.Point2
            .X += lPosition.X : .Y += lPosition.Y
          End With

          lLineesults.Add(lLine2)
        End If
      End If
    Next
    If lLineesults.Count > 0 Then
      GetLinesInArea = lLineesults
    Else
      GetLinesInArea = Nothing
    End If

  End Function


  Public Function GetFrenchKnotsInArea(ByVal theArea As Rectangle) As ArrayList

    ' The purpose of this function is to return an arraylist of all the frenchknots
    ' within the area theArea

    Dim i As Integer, lfknot As aFrenchKnot, lfknotresults As New ArrayList

    ' Coordinates in theArea are absolute values, so we need to adjust them
    ' to be relative to the grid
    Dim theArea2 As New Rectangle
    theArea2.X = theArea.X - lPosition.X
    theArea2.Y = theArea.Y - lPosition.Y
    theArea2.Width = theArea.Width : theArea2.Height = theArea.Height

    For i = 0 To theFrenchKnots.Count - 1
      lfknot = CType(theFrenchKnots(i), aFrenchKnot)
      If Not lfknot.IsDeleted Then
        If lfknot.IsWithin(theArea2) Then

          Dim lfk2 As New aFrenchKnot
          lfknot.CopyTo(lfk2)
          With lfk2.thePoint
            .X += lPosition.X : .Y += lPosition.Y
          End With
          lfknotresults.Add(lfk2)
        End If
      End If
    Next


    If lfknotresults.Count > 0 Then
      GetFrenchKnotsInArea = lfknotresults
    Else
      GetFrenchKnotsInArea = Nothing
    End If

  End Function


  Public Function GetBeadsInArea(ByVal theArea As Rectangle) As ArrayList

    ' The purpose of this function is to return an arraylist of all the beads
    ' within the area theArea

    Dim i As Integer, lBead As aBead, lBeadresults As New ArrayList

    ' Coordinates in theArea are absolute values, so we need to adjust them
    ' to be relative to the grid
    Dim theArea2 As New Rectangle
    theArea2.X = theArea.X - lPosition.X
    theArea2.Y = theArea.Y - lPosition.Y
    theArea2.Width = theArea.Width : theArea2.Height = theArea.Height

    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads(i), aBead)
      If Not lBead.IsDeleted Then
        If lBead.IsWithin(theArea2) Then

          Dim lBead2 As New aBead
          lBead.CopyTo(lBead2)
          With lBead2.thePoint
            .X += lPosition.X : .Y += lPosition.Y
          End With
          lBeadresults.Add(lBead2)
        End If
      End If
    Next

    If lBeadresults.Count > 0 Then
      GetBeadsInArea = lBeadresults
    Else
      GetBeadsInArea = Nothing
    End If

  End Function

  Public Function GetLinesOfType(ByVal theType As aLine.aLineType) As ArrayList

    ' The purpose of this function is to return an arraylist of all the lines
    ' of the type theType

    Dim i As Integer, lLine As aLine, lLineesults As New ArrayList

    For i = 0 To theLines.Count - 1
      lLine = CType(theLines(i), aLine)

      If Not lLine.IsDeleted AndAlso lLine.LineType = theType Then

        Dim lLine2 As New aLine
        lLine.CopyTo(lLine2)
        With lLine2.Point1
          .X += lPosition.X : .Y += lPosition.Y
        End With
        With lLine2.Point2
          .X += lPosition.X : .Y += lPosition.Y
        End With

        lLineesults.Add(lLine2)
      End If
    Next

    If lLineesults.Count > 0 Then
      GetLinesOfType = lLineesults
    Else
      GetLinesOfType = Nothing
    End If

  End Function


  Public Function LineExists(ByVal theLine As aLine) As Boolean

    ' Returns true if the same line is already in the grid

    LineExists = theLinesHT.ContainsKey(theLine.theHashKey)

  End Function

  Public Function GetLineIndex(ByVal theLine As aLine) As Integer
    GetLineIndex = CInt(theLinesHT.Item(theLine.theHashKey))
  End Function


  Public Sub Scrub(ByVal ForceScrub As Boolean)

    ' If forcescrub, then scrub if any holes, else wait until lholes>250

    If ForceScrub Then
      If lHoles = 0 Then Exit Sub
    Else
      If lHoles < 250 Then Exit Sub
    End If

    Dim x As Integer, y As Integer
    For x = theGridLocations.GetLowerBound(0) To theGridLocations.GetUpperBound(0)
      For y = theGridLocations.GetLowerBound(1) To theGridLocations.GetUpperBound(1)
        theGridLocations.SetValue(-1, x, y)
      Next
    Next

    Dim i As Integer = 0, lLocs As aLocation, j As Integer, lx As Integer, lLines As aLine

    ' Scrub 1: Erase any locations with empty stitch arraylists
    '    If true, update theGridLocation
    For j = 0 To theLocations.Count - 1
      lLocs = CType(theLocations(i), aLocation)
      If lLocs.theStitches.Count = 0 Then
        theLocations.RemoveAt(i)
      Else
        ' Clear any linesover, knotsover, or beadsover 
        ' they are added back below
        lLocs.theBeadsOver.Clear() : lLocs.theKnotsOver.Clear() : lLocs.theLinesOver.Clear()
        theGridLocations.SetValue(i, lLocs.thePoint.X, lLocs.thePoint.Y)
        i = i + 1
      End If
    Next

    i = 0

    ' Scrub 2:
    ' If lines are IsDeleted, remove them.

    For j = 0 To theLines.Count - 1
      lLines = CType(theLines(i), aLine)
      If lLines.IsDeleted Then

        ' We can't leave the holes, or it will mess up
        ' Lines points to below the deleted ones
        theLines.RemoveAt(i)

      Else
        UpdateLocationsLinesOver(lLines, i)
        i = i + 1
      End If

    Next

    ' Rebuild the lines hashtable
    theLinesHT.Clear()

    For j = theLines.Count - 1 To 0 Step -1
      lLines = CType(theLines(j), aLine)
      Dim thiskey As String = lLines.theHashKey
      If theLinesHT.ContainsKey(thiskey) Then
        lLines.IsDeleted = True
      Else
        theLinesHT.Add(thiskey, j)
      End If
    Next


    ' (Re)Initialize locationsOver french knots
    i = 0
    Dim lFk As aFrenchKnot
    For j = 0 To theFrenchKnots.Count - 1
      lFk = CType(theFrenchKnots(i), aFrenchKnot)
      If lFk.IsDeleted Then
        theFrenchKnots.RemoveAt(i)
      Else
        UpdateLocationsFKnotsOver(lFk, i)
        i = i + 1
      End If
    Next

    i = 0
    Dim lBead As aBead
    For j = 0 To theBeads.Count - 1
      lBead = CType(theBeads(i), aBead)
      If lBead.IsDeleted Then
        theBeads.RemoveAt(i)
      Else
        UpdateLocationsBeadsOver(lBead, i)
        i = i + 1
      End If
    Next

    lHoles = 0

  End Sub


  Public Sub Resize(ByVal theWidth As Integer, ByVal theHeight As Integer)

    If theWidth <= lWidth And theHeight <= lHeight Then

      Dim lLeft As Integer, lRight As Integer, lTop As Integer, lBottom As Integer
      lLeft = lWidth - theWidth : lRight = lHeight - theHeight
      Me.Trim(0, lLeft, 0, lRight)

    ElseIf theWidth <= lWidth Then

      Dim lLeft As Integer, lRight As Integer
      lLeft = lWidth - theWidth : lRight = 0
      Me.Trim(0, lLeft, 0, lRight)

    ElseIf theHeight <= lHeight Then

      Dim lTop As Integer, lBottom As Integer
      lTop = 0 : lBottom = lHeight - theHeight
      Me.Trim(0, lTop, 0, lBottom)

    End If


    If theWidth > lWidth Then
      Me.AddColumns(theWidth - lWidth)
    End If

    If theHeight > lHeight Then
      Me.AddRows(theHeight - lHeight)
    End If

  End Sub
  Public Sub AddColumns(ByVal CountToAdd As Integer, Optional ByVal StartingAt As Integer = -1)

    Dim NewWidth As Integer = lWidth + CountToAdd
    If StartingAt > lWidth Or StartingAt = -1 Then StartingAt = lWidth

    ' Create a new locationindexarray of the new size (filled with -1)
    Dim theArray As Array = Array.CreateInstance(GetType(Integer), NewWidth, lHeight)
    Dim i As Integer, j As Integer
    For i = theArray.GetLowerBound(0) To theArray.GetUpperBound(0)
      For j = theArray.GetLowerBound(1) To theArray.GetUpperBound(1)
        theArray.SetValue(-1, i, j)
      Next
    Next

    ' Remove any blank locations from the list
    For i = theLocations.Count - 1 To 0 Step -1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      If theLocation.theStitches.Count = 0 Then
        theLocations.RemoveAt(i)
      End If
    Next

    ' Now adjust the x location for all stitches AND cycle through locations and rebuild
    ' the locations array
    For i = 0 To theLocations.Count - 1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      With theLocation
        .theBeadsOver.Clear() : .theKnotsOver.Clear() : .theLinesOver.Clear()
        Dim lX As Integer = .thePoint.X
        If lX >= StartingAt Then
          Dim theStitch As aStitch
          For j = 0 To theLocation.theStitches.Count - 1
            theStitch = CType(theLocation.theStitches(j), aStitch)
            theStitch.thePoint.X += CountToAdd
          Next
          .thePoint.X += CountToAdd
        End If
        theArray.SetValue(i, .thePoint.X, .thePoint.Y)
      End With
    Next

    ' Then update all lines that start to the right of the insertion point
    Dim lLine As aLine, j1 As Integer, lLstitches As ArrayList, lPt As aGridPoint
    For i = 0 To theLines.Count - 1
      lLine = CType(theLines.Item(i), aLine)
      If lLine.Point1.X >= StartingAt And lLine.Point2.X >= StartingAt Then
        lLine.Point1.X += CountToAdd : lLine.Point2.X += CountToAdd
      End If
      lLstitches = lLine.GetLineStitches(lCCX, lCCY)

      For j1 = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j1), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth And y < lHeight Then
          Dim theLocation As aLocation, lLoc As Integer = CInt(theArray.GetValue(x, y))
          If lLoc = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lLoc = theLocations.Count - 1
            theArray.SetValue(lLoc, x, y)
          Else
            theLocation = CType(theLocations(lLoc), aLocation)
          End If
          theLocation.theLinesOver.Add(i)
        End If
      Next

    Next

    ' Then update all french knots that start to the right of the insertion point
    Dim lfknot As aFrenchKnot
    For i = 0 To theFrenchKnots.Count - 1
      lfknot = CType(theFrenchKnots.Item(i), aFrenchKnot)
      If lfknot.thePoint.X >= StartingAt Then lfknot.thePoint.X += CountToAdd
      lLstitches = lfknot.GetStitchesBeneath
      For j1 = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j1), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth And y < lHeight Then
          Dim theLocation As aLocation
          Dim lPosn As Integer = CInt(theArray.GetValue(x, y))
          If lPosn = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lPosn = theLocations.Count - 1
            theArray.SetValue(lPosn, x, y)
          Else
            theLocation = CType(theLocations(lPosn), aLocation)
          End If
          theLocation.theKnotsOver.Add(i)
        End If
      Next
    Next

    ' Then update all beads that start to the right of the insertion point
    Dim lBead As aBead
    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads.Item(i), aBead)
      If lBead.thePoint.X >= StartingAt Then lBead.thePoint.X += CountToAdd
      lLstitches = lBead.GetStitchesBeneath
      For j1 = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j1), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth And y < lHeight Then
          Dim theLocation As aLocation
          Dim lPosn As Integer = CInt(theArray.GetValue(x, y))
          If lPosn = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lPosn = theLocations.Count - 1
            theArray.SetValue(lPosn, x, y)
          Else
            theLocation = CType(theLocations(lPosn), aLocation)
          End If
          theLocation.theBeadsOver.Add(i)

        End If
      Next
    Next

    If theLocations.Count > 0 Or theLines.Count > 0 Or theFrenchKnots.Count > 0 Or theBeads.Count > 0 Then
      Me.Modified = True
    End If

    theGridLocations = Nothing
    theGridLocations = theArray
    lWidth = NewWidth
    lPosition.Width = lWidth

  End Sub
  Public Sub AddRows(ByVal CountToAdd As Integer, Optional ByVal StartingAt As Integer = -1)

    Dim NewHeight As Integer = lHeight + CountToAdd
    If StartingAt > lHeight Or StartingAt = -1 Then StartingAt = lHeight

    ' Create a new locationindexarray of the new size (filled with -1)
    Dim theArray As Array = Array.CreateInstance(GetType(Integer), lWidth, NewHeight)

    Dim i As Integer, j As Integer
    For i = theArray.GetLowerBound(0) To theArray.GetUpperBound(0)
      For j = theArray.GetLowerBound(1) To theArray.GetUpperBound(1)
        theArray.SetValue(-1, i, j)
      Next
    Next

    ' Remove any blank locations from the list
    For i = theLocations.Count - 1 To 0 Step -1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      If theLocation.theStitches.Count = 0 Then
        theLocations.RemoveAt(i)
      End If
    Next

    ' Now adjust the y location for all stitches AND cycle through locations and rebuild
    ' the locations array
    For i = theLocations.Count - 1 To 0 Step -1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      With theLocation
        .theBeadsOver.Clear() : .theKnotsOver.Clear() : .theLinesOver.Clear()
        Dim y As Integer = .thePoint.Y
        If y >= StartingAt Then
          Dim theStitch As aStitch
          For j = 0 To theLocation.theStitches.Count - 1
            theStitch = CType(theLocation.theStitches(j), aStitch)
            theStitch.thePoint.Y += CountToAdd
          Next
          .thePoint.Y += CountToAdd
        End If

        theArray.SetValue(i, .thePoint.X, .thePoint.Y)
      End With
    Next

    ' Then update all lines that start below the insertion point
    Dim lLine As aLine, lLstitches As ArrayList, lPt As aGridPoint
    For i = 0 To theLines.Count - 1
      lLine = CType(theLines.Item(i), aLine)
      If lLine.Point1.Y >= StartingAt And lLine.Point2.Y >= StartingAt Then
        lLine.Point1.Y += CountToAdd : lLine.Point2.Y += CountToAdd
      End If
      lLstitches = lLine.GetLineStitches(lCCX, lCCY)

      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < lWidth And y < NewHeight Then
          Dim theLocation As aLocation, lLoc As Integer = CInt(theArray.GetValue(x, y))
          If lLoc = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lLoc = theLocations.Count - 1
            theArray.SetValue(lLoc, x, y)
          Else
            theLocation = CType(theLocations(lLoc), aLocation)
          End If
          theLocation.theLinesOver.Add(i)
        End If
      Next

    Next

    ' Then update all french knots that start below the insertion point
    Dim lfknot As aFrenchKnot
    For i = 0 To theFrenchKnots.Count - 1
      lfknot = CType(theFrenchKnots.Item(i), aFrenchKnot)
      If lfknot.thePoint.Y >= StartingAt Then lfknot.thePoint.Y += CountToAdd
      lLstitches = lfknot.GetStitchesBeneath
      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < lWidth And y < NewHeight Then
          Dim theLocation As aLocation
          Dim lPosn As Integer = CInt(theArray.GetValue(x, y))
          If lPosn = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lPosn = theLocations.Count - 1
            theArray.SetValue(lPosn, x, y)
          Else
            theLocation = CType(theLocations(lPosn), aLocation)
          End If
          theLocation.theKnotsOver.Add(i)
        End If
      Next
    Next

    ' Then update all beads that start below the insertion point
    Dim lBead As aBead
    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads.Item(i), aBead)
      If lBead.thePoint.Y >= StartingAt Then lBead.thePoint.Y += CountToAdd
      lLstitches = lBead.GetStitchesBeneath
      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < lWidth And y < NewHeight Then
          Dim theLocation As aLocation
          Dim lPosn As Integer = CInt(theArray.GetValue(x, y))
          If lPosn = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lPosn = theLocations.Count - 1
            theArray.SetValue(lPosn, x, y)
          Else
            theLocation = CType(theLocations(lPosn), aLocation)
          End If
          theLocation.theBeadsOver.Add(i)
        End If
      Next
    Next

    If theLocations.Count > 0 Or theLines.Count > 0 Or theFrenchKnots.Count > 0 Or theBeads.Count > 0 Then
      Me.Modified = True
    End If

    theGridLocations = Nothing
    theGridLocations = theArray
    lHeight = NewHeight
    lPosition.Height = lHeight

  End Sub
  Public Sub RemoveColumns(ByVal CountToRemove As Integer, Optional ByVal StartingAt As Integer = -1)

    Dim NewWidth As Integer = lWidth - CountToRemove
    If StartingAt = -1 Then StartingAt = lWidth - CountToRemove

    ' Create a new locationindexarray of the new size (filled with -1)
    Dim theArray As Array = Array.CreateInstance(GetType(Integer), NewWidth, lHeight + 1)
    Dim i As Integer, j As Integer
    For i = theArray.GetLowerBound(0) To theArray.GetUpperBound(0)
      For j = theArray.GetLowerBound(1) To theArray.GetUpperBound(1)
        theArray.SetValue(-1, i, j)
      Next
    Next

    ' Get the rectangle containing the lines to be deleted

    Dim lRcLine As Rectangle, lPoint As Point, lPoint2 As Point
    lRcLine.X = StartingAt * 2 + 1
    lRcLine.Y = 0
    lRcLine.Width = CountToRemove * 2 - 1
    lRcLine.Height = lHeight * 2

    ' Remove any blank locations, and those within the swath that
    ' will be removed from the list
    For i = theLocations.Count - 1 To 0 Step -1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      lPoint.X = theLocation.thePoint.X * 2 + 1
      lPoint.Y = theLocation.thePoint.Y * 2 + 1
      If lRcLine.Contains(lPoint.X, lPoint.Y) Then
        theLocations.RemoveAt(i)
      Else
        If theLocation.theStitches.Count = 0 Then
          theLocations.RemoveAt(i)
        End If
      End If
    Next

    ' Now Remove any lines within the swath to be removed

    Dim rLine As aLine, rcLine2 As Rectangle, lPoint3 As Point, lPoint4 As Point
    For i = theLines.Count - 1 To 0 Step -1
      rLine = CType(theLines(i), aLine)
      lPoint3 = rLine.Point1.DoubleLocation()
      lPoint4 = rLine.Point2.DoubleLocation()
      rcLine2.X = Math.Min(lPoint3.X, lPoint4.X)
      rcLine2.Y = Math.Min(lPoint3.Y, lPoint4.Y)
      rcLine2.Width = Math.Abs(lPoint3.X - lPoint4.X) + 1
      rcLine2.Height = Math.Abs(lPoint3.Y - lPoint4.Y) + 1
      If lRcLine.IntersectsWith(rcLine2) Then
        theLines.RemoveAt(i)
      End If
    Next

    ' Remove any french knots within the swath to be removed
    Dim rfKnot As aFrenchKnot
    For i = theFrenchKnots.Count - 1 To 0 Step -1
      rfKnot = CType(theFrenchKnots(i), aFrenchKnot)
      lPoint3 = rfKnot.thePoint.DoubleLocation()
      If lRcLine.Contains(lPoint3) Then
        theFrenchKnots.RemoveAt(i)
      End If
    Next

    ' Remove any beads within the swath to be removed
    Dim rBead As aBead
    For i = theBeads.Count - 1 To 0 Step -1
      rBead = CType(theBeads(i), aBead)
      lPoint3 = rBead.thePoint.DoubleLocation()
      If lRcLine.Contains(lPoint3) Then
        theBeads.RemoveAt(i)
      End If
    Next


    ' Now adjust the x location for all stitches AND cycle through locations and rebuild
    ' the locations array

    For i = 0 To theLocations.Count - 1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      With theLocation
        .theBeadsOver.Clear() : .theKnotsOver.Clear() : .theLinesOver.Clear()
        Dim lY As Integer = .thePoint.Y, lX As Integer = .thePoint.X
        If lX >= StartingAt Then
          Dim theStitch As aStitch
          For j = 0 To theLocation.theStitches.Count - 1
            theStitch = CType(theLocation.theStitches(j), aStitch)
            theStitch.thePoint.X -= CountToRemove
          Next
          .thePoint.X -= CountToRemove
        End If
        theArray.SetValue(i, .thePoint.X, .thePoint.Y)
      End With
    Next

    ' Then update all lines that start to the right of the removed swath
    Dim lLine As aLine, lLstitches As ArrayList, lPt As aGridPoint
    For i = 0 To theLines.Count - 1
      lLine = CType(theLines.Item(i), aLine)
      lPoint3 = lLine.Point1.DoubleLocation()
      lPoint4 = lLine.Point2.DoubleLocation()
      If lPoint3.X >= lRcLine.X + lRcLine.Width Then
        lLine.Point1.X -= CountToRemove : lLine.Point2.X -= CountToRemove
      End If

      lLstitches = lLine.GetLineStitches(lCCX, lCCY)
      Dim lGrid As Integer

      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth Then
          Dim theLocation As aLocation
          lGrid = CInt(theArray.GetValue(x, y))
          If lGrid = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lGrid = theLocations.Count - 1
            theArray.SetValue(lGrid, x, y)
          Else
            theLocation = CType(theLocations(lGrid), aLocation)
          End If
          theLocation.theLinesOver.Add(i)
        End If
      Next

    Next

    ' Then update all french knots that start to the right of the removed swath
    Dim lfknot As aFrenchKnot
    For i = 0 To theFrenchKnots.Count - 1
      lfknot = CType(theFrenchKnots.Item(i), aFrenchKnot)
      lPoint3 = lfknot.thePoint.DoubleLocation()
      If lPoint3.X >= lRcLine.X + lRcLine.Width Then lfknot.thePoint.X -= CountToRemove
      lLstitches = lfknot.GetStitchesBeneath
      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth Then
          Dim theLocation As aLocation
          Dim lGrid As Integer = CInt(theArray.GetValue(x, y))
          If lGrid = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lGrid = theLocations.Count - 1
            theArray.SetValue(lGrid, x, y)
          Else
            theLocation = CType(theLocations(lGrid), aLocation)
          End If
          theLocation.theKnotsOver.Add(i)
        End If
      Next
    Next

    ' Then update all beads that start to the right of the removed swath
    Dim lBead As aBead
    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads.Item(i), aBead)
      lPoint3 = lBead.thePoint.DoubleLocation()
      If lPoint3.X >= lRcLine.X + lRcLine.Width Then lBead.thePoint.X -= CountToRemove
      lLstitches = lBead.GetStitchesBeneath
      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth Then
          Dim theLocation As aLocation
          Dim lPosn As Integer = CInt(theArray.GetValue(x, y))
          If lPosn = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lPosn = theLocations.Count - 1
            theArray.SetValue(lPosn, x, y)
          Else
            theLocation = CType(theLocations(lPosn), aLocation)
          End If
          theLocation.theBeadsOver.Add(i)
        End If
      Next
    Next

    If theLocations.Count > 0 Or theLines.Count > 0 Or theFrenchKnots.Count > 0 Or theBeads.Count > 0 Then
      Me.Modified = True
    End If

    theGridLocations = Nothing
    theGridLocations = theArray

    lWidth = NewWidth
    lPosition.Width = lWidth

  End Sub
  Public Sub RemoveRows(ByVal CountToRemove As Integer, Optional ByVal StartingAt As Integer = -1)

    Dim NewHeight As Integer = lHeight - CountToRemove
    If StartingAt = -1 Then StartingAt = lHeight - CountToRemove

    ' Create a new locationindexarray of the new size (filled with -1)
    Dim theArray As Array = Array.CreateInstance(GetType(Integer), lWidth, NewHeight)
    Dim i As Integer, j As Integer
    For i = theArray.GetLowerBound(0) To theArray.GetUpperBound(0)
      For j = theArray.GetLowerBound(1) To theArray.GetUpperBound(1)
        theArray.SetValue(-1, i, j)
      Next
    Next

    ' Get the rectangle containing the lines to be deleted

    Dim lRcLine As Rectangle, lPoint As Point, lPoint2 As Point
    lRcLine.X = 0
    lRcLine.Y = StartingAt * 2 + 1
    lRcLine.Width = lWidth * 2
    lRcLine.Height = CountToRemove * 2 - 1

    ' Remove any blank locations, and those within the swath to be removed
    For i = theLocations.Count - 1 To 0 Step -1

      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      lPoint.X = theLocation.thePoint.X * 2 + 1
      lPoint.Y = theLocation.thePoint.Y * 2 + 1
      If lRcLine.Contains(lPoint.X, lPoint.Y) Then
        theLocations.RemoveAt(i)
      Else
        If theLocation.theStitches.Count = 0 Then
          theLocations.RemoveAt(i)
        End If
      End If
    Next

    ' Now Remove any lines within the swath to be removed

    Dim rLine As aLine, rcLine2 As Rectangle
    For i = theLines.Count - 1 To 0 Step -1
      rLine = CType(theLines(i), aLine)
      lPoint = rLine.Point1.DoubleLocation()
      lPoint2 = rLine.Point2.DoubleLocation()
      rcLine2.X = Math.Min(lPoint.X, lPoint2.X)
      rcLine2.Y = Math.Min(lPoint.Y, lPoint2.Y)
      rcLine2.Width = Math.Abs(lPoint.X - lPoint2.X) + 1
      rcLine2.Height = Math.Abs(lPoint.Y - lPoint2.Y) + 1
      If lRcLine.IntersectsWith(rcLine2) Then
        theLines.RemoveAt(i)
      End If
    Next

    ' Remove any french knots within the swath to be removed
    Dim rfknot As aFrenchKnot
    For i = theFrenchKnots.Count - 1 To 0 Step -1
      rfknot = CType(theFrenchKnots(i), aFrenchKnot)
      lPoint = rfknot.thePoint.DoubleLocation()
      If lRcLine.Contains(lPoint) Then
        theFrenchKnots.RemoveAt(i)
      End If
    Next

    ' Remove any beads within the swath to be removed
    Dim rBead As aBead
    For i = theBeads.Count - 1 To 0 Step -1
      rBead = CType(theBeads(i), aBead)
      lPoint = rBead.thePoint.DoubleLocation()
      If lRcLine.Contains(lPoint) Then
        theBeads.RemoveAt(i)
      End If
    Next

    ' Now adjust the y location for all stitches AND cycle through locations and rebuild
    ' the locations array

    For i = 0 To theLocations.Count - 1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      With theLocation
        .theBeadsOver.Clear() : .theKnotsOver.Clear() : .theLinesOver.Clear()
        Dim lY As Integer = .thePoint.Y
        If lY >= StartingAt Then
          Dim theStitch As aStitch
          For j = 0 To theLocation.theStitches.Count - 1
            theStitch = CType(theLocation.theStitches(j), aStitch)
            theStitch.thePoint.Y -= CountToRemove
          Next
          .thePoint.Y -= CountToRemove
        End If
        theArray.SetValue(i, .thePoint.X, .thePoint.Y)
      End With
    Next

    ' Then update all lines that start below the removed swath
    Dim lLine As aLine, lLstitches As ArrayList, lPt As aGridPoint
    For i = 0 To theLines.Count - 1
      lLine = CType(theLines.Item(i), aLine)
      lPoint = lLine.Point1.DoubleLocation()
      lPoint2 = lLine.Point2.DoubleLocation()
      If lPoint.Y >= lRcLine.Y + lRcLine.Height Then
        lLine.Point1.Y -= CountToRemove : lLine.Point2.Y -= CountToRemove
      End If

      lLstitches = lLine.GetLineStitches(lCCX, lCCY)
      Dim lGrid As Integer

      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x >= 0 And y >= 0 And x < lWidth And y < NewHeight Then
          Dim theLocation As aLocation
          lGrid = CInt(theArray.GetValue(x, y))
          If lGrid = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lGrid = theLocations.Count - 1
            theArray.SetValue(lGrid, x, y)
          Else
            theLocation = CType(theLocations(lGrid), aLocation)
          End If
          theLocation.theLinesOver.Add(i)
        End If
      Next

    Next

    ' Then update all french knots that start below the removed swath
    Dim lfknot As aFrenchKnot
    For i = 0 To theFrenchKnots.Count - 1
      lfknot = CType(theFrenchKnots.Item(i), aFrenchKnot)
      lPoint = lfknot.thePoint.DoubleLocation()
      If lPoint.Y >= lRcLine.Y + lRcLine.Height Then lfknot.thePoint.Y -= CountToRemove
      lLstitches = lfknot.GetStitchesBeneath
      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x >= 0 And y >= 0 And x < lWidth And y < NewHeight Then
          Dim theLocation As aLocation
          Dim lGrid As Integer = CInt(theArray.GetValue(x, y))
          If lGrid = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lGrid = theLocations.Count - 1
            theArray.SetValue(lGrid, x, y)
          Else
            theLocation = CType(theLocations(lGrid), aLocation)
          End If
          theLocation.theKnotsOver.Add(i)
        End If
      Next
    Next

    ' Then update all beads that start below the removed swath
    Dim lBead As aBead
    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads.Item(i), aBead)
      lPoint = lBead.thePoint.DoubleLocation()
      If lPoint.Y >= lRcLine.Y + lRcLine.Height Then lBead.thePoint.Y -= CountToRemove
      lLstitches = lBead.GetStitchesBeneath
      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x >= 0 And y >= 0 And x < lWidth And y < NewHeight Then
          Dim theLocation As aLocation
          Dim lPosn As Integer = CInt(theArray.GetValue(x, y))
          If lPosn = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lPosn = theLocations.Count - 1
            theArray.SetValue(lPosn, x, y)
          Else
            theLocation = CType(theLocations(lPosn), aLocation)
          End If
          theLocation.theBeadsOver.Add(i)
        End If
      Next
    Next

    If theLocations.Count > 0 Or theLines.Count > 0 Or theFrenchKnots.Count > 0 Or theBeads.Count > 0 Then
      Me.Modified = True
    End If

    theGridLocations = Nothing
    theGridLocations = theArray

    lHeight = NewHeight
    lPosition.Height = lHeight

  End Sub

  Public Sub Trim(ByVal lLeft As Integer, ByVal lRight As Integer, ByVal lTop As Integer, ByVal lBottom As Integer)

    ' Note the boundaries are in grid values but the lRcLine rectangle is represented
    ' in element values. A grid value is one of the corners of a pixel, the elements are
    ' the pixels themselves, and there's a row and a column of elements between every
    ' two rows or columns of grid corners, which allows for the horizontal and vertical
    ' lines.

    Dim NewWidth As Integer = System.Math.Max(0, lWidth - lLeft - lRight)
    Dim NewHeight As Integer = System.Math.Max(0, lHeight - lTop - lBottom)

    Dim xDiff As Integer = lLeft, yDiff As Integer = lTop

    Dim i As Integer, j As Integer

    ' Create a new locationindexarray of the new size (filled with -1)
    Dim theArray As Array = Array.CreateInstance(GetType(Integer), NewWidth, NewHeight)
    For i = theArray.GetLowerBound(0) To theArray.GetUpperBound(0)
      For j = theArray.GetLowerBound(1) To theArray.GetUpperBound(1)
        theArray.SetValue(-1, i, j)
      Next
    Next

    ' Get the rectangle containing the area to be kept
    Dim lRcLine As Rectangle, lPoint As Point, lPoint2 As Point
    lRcLine.X = lLeft * 2
    lRcLine.Y = lTop * 2
    lRcLine.Width = NewWidth * 2 + 1
    lRcLine.Height = NewHeight * 2 + 1

    ' Remove any blank locations, and those outside the area
    ' that will be kept
    For i = theLocations.Count - 1 To 0 Step -1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      lPoint.X = theLocation.thePoint.X * 2 + 1
      lPoint.Y = theLocation.thePoint.Y * 2 + 1
      If Not lRcLine.Contains(lPoint.X, lPoint.Y) Then
        theLocations.RemoveAt(i)
      Else
        If theLocation.theStitches.Count = 0 Then
          theLocations.RemoveAt(i)
        End If
      End If
    Next

    ' Now Remove any lines outside the area to be kept

    Dim rLine As aLine, rcLine2 As Rectangle
    For i = theLines.Count - 1 To 0 Step -1
      rLine = CType(theLines(i), aLine)
      lPoint = rLine.Point1.DoubleLocation()
      lPoint2 = rLine.Point2.DoubleLocation()
      rcLine2.X = Math.Min(lPoint.X, lPoint2.X)
      rcLine2.Y = Math.Min(lPoint.Y, lPoint2.Y)
      rcLine2.Width = Math.Abs(lPoint.X - lPoint2.X) + 1
      rcLine2.Height = Math.Abs(lPoint.Y - lPoint2.Y) + 1
      If Not lRcLine.Contains(rcLine2) Then
        theLines.RemoveAt(i)
      End If
    Next

    ' Remove any french knots outside the area to be kept
    Dim rfknot As aFrenchKnot
    For i = theFrenchKnots.Count - 1 To 0 Step -1
      rfknot = CType(theFrenchKnots(i), aFrenchKnot)
      lPoint = rfknot.thePoint.DoubleLocation()
      If Not lRcLine.Contains(lPoint) Then
        theFrenchKnots.RemoveAt(i)
      End If
    Next

    ' Remove any beads outside the area to be kept
    Dim rBead As aBead
    For i = theBeads.Count - 1 To 0 Step -1
      rBead = CType(theBeads(i), aBead)
      lPoint = rBead.thePoint.DoubleLocation()
      If Not lRcLine.Contains(lPoint) Then
        theBeads.RemoveAt(i)
      End If
    Next

    ' Now adjust the location of the stitches AND cycle through locations and rebuild
    ' the locations array

    For i = 0 To theLocations.Count - 1
      Dim theLocation As aLocation = CType(theLocations(i), aLocation)
      With theLocation
        .theBeadsOver.Clear() : .theKnotsOver.Clear() : .theLinesOver.Clear()
        .thePoint.X -= xDiff : .thePoint.Y -= yDiff
        Dim j1 As Integer, theStitch As aStitch
        For j1 = 0 To theLocation.theStitches.Count - 1
          theStitch = CType(theLocation.theStitches(j1), aStitch)
          theStitch.thePoint.X -= xDiff : theStitch.thePoint.Y -= yDiff
        Next
        theArray.SetValue(i, .thePoint.X, .thePoint.Y)
      End With
    Next

    ' Then shift all lines
    Dim lLine As aLine, lLstitches As ArrayList, lPt As aGridPoint
    For i = 0 To theLines.Count - 1
      lLine = CType(theLines.Item(i), aLine)
      lLine.Point1.X -= xDiff : lLine.Point1.Y -= yDiff
      lLine.Point2.X -= xDiff : lLine.Point2.Y -= yDiff

      lLstitches = lLine.GetLineStitches(lCCX, lCCY)
      Dim lGrid As Integer

      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth And y < NewHeight Then
          Dim theLocation As aLocation
          lGrid = CInt(theArray.GetValue(x, y))
          If lGrid = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lGrid = theLocations.Count - 1
            theArray.SetValue(lGrid, x, y)
          Else
            theLocation = CType(theLocations(lGrid), aLocation)
          End If
          theLocation.theLinesOver.Add(i)
        End If
      Next

    Next

    ' Then shift all french knots
    Dim lfknot As aFrenchKnot
    For i = 0 To theFrenchKnots.Count - 1
      lfknot = CType(theFrenchKnots.Item(i), aFrenchKnot)
      lfknot.thePoint.X -= xDiff : lfknot.thePoint.Y -= yDiff
      lLstitches = lfknot.GetStitchesBeneath
      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth And y < NewHeight Then
          Dim theLocation As aLocation
          Dim lGrid As Integer = CInt(theArray.GetValue(x, y))
          If lGrid = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lGrid = theLocations.Count - 1
            theArray.SetValue(lGrid, x, y)
          Else
            theLocation = CType(theLocations(lGrid), aLocation)
          End If
          theLocation.theKnotsOver.Add(i)
        End If
      Next
    Next


    ' Then shift all beads
    Dim lBead As aBead
    For i = 0 To theBeads.Count - 1
      lBead = CType(theBeads.Item(i), aBead)
      lBead.thePoint.X -= xDiff : lBead.thePoint.Y -= yDiff
      lLstitches = lBead.GetStitchesBeneath
      For j = 0 To lLstitches.Count - 1
        lPt = CType(lLstitches.Item(j), aGridPoint)
        Dim x As Integer = lPt.X, y As Integer = lPt.Y
        If x < NewWidth And y < NewHeight Then
          Dim theLocation As aLocation
          Dim lGrid As Integer = CInt(theArray.GetValue(x, y))
          If lGrid = -1 Then
            theLocation = New aLocation(x, y)
            theLocations.Add(theLocation)
            lGrid = theLocations.Count - 1
            theArray.SetValue(lGrid, x, y)
          Else
            theLocation = CType(theLocations(lGrid), aLocation)
          End If
          theLocation.theBeadsOver.Add(i)
        End If
      Next
    Next

    If theLocations.Count > 0 Or theLines.Count > 0 Or theFrenchKnots.Count > 0 Or theBeads.Count > 0 Then
      Me.Modified = True
    End If

    theGridLocations = Nothing
    theGridLocations = theArray

    lHeight = NewHeight
    lWidth = NewWidth
    lPosition.Height = lHeight
    lPosition.Width = lWidth

  End Sub

  Public Function GetTrimRect() As Rectangle
    ' Locates the outlier pixels and returns their rectangle

    Dim lBnds As New Rectangle
    lBnds.X = 0 : lBnds.Y = 0
    lBnds.Width = lWidth : lBnds.Height = lHeight

    Return GetTrimRect(lBnds)
  End Function

  Public Function GetTrimRect(ByVal theArea As Rectangle) As Rectangle
    ' Starts at the theoretical outside rectangle
    ' contracts it as necessary to fit the stitch etc

    Dim lItem As Object
    Dim rLoc As aLocation, lx As Integer = 0, ly As Integer
    Dim rCurrent As New Rectangle
    Dim rInvalid As New Rectangle
    Dim lNew As New Rectangle
    Dim xMax As Integer, yMax As Integer
    Dim x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer

    rCurrent.X = -1 : rCurrent.Y = -1
    rCurrent.Width = 0 : rCurrent.Height = 0

    ' Find the pixels and make the rectangle
    Try

      ' When searching for the stitches in an area, check each grid entry
      ' if the area has fewer cells than there are locations,
      ' else search the list of locations

      If theArea.Width * theArea.Height < theLocations.Count Then
        For lx = theArea.X To theArea.X + theArea.Width - 1
          For ly = theArea.Y To theArea.Y + theArea.Height - 1
            Dim pt As New Point
            pt.X = lx - lPosition.X : pt.Y = ly - lPosition.Y
            Dim theLocationIndex As Integer = CInt(theGridLocations.GetValue(pt.X, pt.Y))
            If theLocationIndex >= 0 Then
              rLoc = CType(theLocations(theLocationIndex), aLocation)
              If rLoc.theStitches.Count > 0 Then

                x1 = rLoc.thePoint.X
                y1 = rLoc.thePoint.Y

                If rCurrent.X = -1 Then
                  rCurrent.X = x1 : rCurrent.Y = y1
                  rCurrent.Width = 1 : rCurrent.Height = 1
                Else
                  If Not rCurrent.Contains(x1, y1) Then

                    x2 = Math.Max(rCurrent.X + rCurrent.Width - 1, x1)
                    y2 = Math.Max(rCurrent.Y + rCurrent.Height - 1, y1)

                    rCurrent.X = Math.Min(rCurrent.X, x1)
                    rCurrent.Y = Math.Min(rCurrent.Y, y1)
                    rCurrent.Width = x2 - rCurrent.X + 1
                    rCurrent.Height = y2 - rCurrent.Y + 1
                  End If
                End If
              End If
            End If

          Next
        Next

      Else
        For lx = 0 To theLocations.Count - 1
          rLoc = CType(theLocations(lx), aLocation)
          If rLoc.theStitches.Count > 0 Then

            x1 = rLoc.thePoint.X
            y1 = rLoc.thePoint.Y

            If theArea.Contains(x1, y1) Then

              If rCurrent.X = -1 Then
                rCurrent.X = x1 : rCurrent.Y = y1
                rCurrent.Width = 1 : rCurrent.Height = 1
              Else
                If Not rCurrent.Contains(x1, y1) Then

                  x2 = Math.Max(rCurrent.X + rCurrent.Width - 1, x1)
                  y2 = Math.Max(rCurrent.Y + rCurrent.Height - 1, y1)

                  rCurrent.X = Math.Min(rCurrent.X, x1)
                  rCurrent.Y = Math.Min(rCurrent.Y, y1)
                  rCurrent.Width = x2 - rCurrent.X + 1
                  rCurrent.Height = y2 - rCurrent.Y + 1
                End If
              End If
            End If

          End If
        Next

      End If

    Catch ex As Exception
      PCStitchError(ex, "")
    End Try

    ' Add bounding rectangles of all lines with a stitch crossing the area
    Dim lLine As aLine
    For lx = 0 To theLines.Count - 1
      lLine = CType(theLines(lx), aLine)
      If Not lLine.IsDeleted AndAlso lLine.IsWithin(theArea) Then
        lNew = lLine.ClientRectangle
        If rCurrent.X = -1 Then
          rCurrent.X = lNew.X : rCurrent.Y = lNew.Y
          rCurrent.Width = lNew.Width : rCurrent.Height = lNew.Height
        Else


          If lNew.X < rCurrent.X Then
            rCurrent.Width += rCurrent.X - lNew.X : rCurrent.X = lNew.X
          End If

          If lNew.Right > rCurrent.Right Then
            rCurrent.Width += (lNew.Right - rCurrent.Right)
          End If

          If lNew.Y < rCurrent.Y Then
            rCurrent.Height += (rCurrent.Y - lNew.Y)
            rCurrent.Y = lNew.Y
          End If

          If lNew.Bottom > rCurrent.Bottom Then
            rCurrent.Height += (lNew.Bottom - rCurrent.Bottom)
          End If

        End If
      End If
    Next


    ' Same for French Knots
    Dim lfKnot As aFrenchKnot
    For lx = 0 To theFrenchKnots.Count - 1
      lfKnot = CType(theFrenchKnots(lx), aFrenchKnot)
      If Not lfKnot.IsDeleted AndAlso lfKnot.IsWithin(theArea) Then
        lNew = lfKnot.ClientRectangle
        If rCurrent.X = -1 Then
          rCurrent.X = lNew.X : rCurrent.Y = lNew.Y
          rCurrent.Width = lNew.Width : rCurrent.Height = lNew.Height
        Else
          rCurrent = Rectangle.Union(rCurrent, lNew)
        End If
      End If
    Next

    ' Same for Beads
    Dim lBead As aBead
    For lx = 0 To theBeads.Count - 1
      lBead = CType(theBeads(lx), aBead)
      If Not lBead.IsDeleted AndAlso lBead.IsWithin(theArea) Then
        lNew = lBead.ClientRectangle
        If rCurrent.X = -1 Then
          rCurrent.X = lNew.X : rCurrent.Y = lNew.Y
          rCurrent.Width = lNew.Width : rCurrent.Height = lNew.Height
        Else
          rCurrent = Rectangle.Union(rCurrent, lNew)
        End If
      End If
    Next

    Return rCurrent

  End Function

  Private Sub UpdateRectangleToContainPoints(ByRef theRec As Rectangle, ByVal theList As ArrayList)

    Dim i As Integer, lItem As aGridPoint
    For i = 0 To theList.Count - 1
      lItem = CType(theList.Item(i), aGridPoint)
      UpdateRectangleToContainPoint(theRec, lItem)
    Next

  End Sub

  Private Sub UpdateRectangleToContainPoint(ByRef r As Rectangle, ByVal p As aGridPoint)
    UpdateRectangleToContainPoint(r, New Point(p.X, p.Y))
  End Sub

  Private Sub UpdateRectangleToContainPoint(ByRef r As Rectangle, ByVal p As Point)
    ' Enlarges the rectangle (relative to grid) as necessary to
    ' contain p

    If r.IsEmpty Then
      r.X = p.X : r.Y = p.Y
      r.Width = 1 : r.Height = 1
    Else
      Dim lDiff As Integer
      If p.X < r.X Then
        lDiff = r.X - p.X : r.X = p.X : r.Width += lDiff
      End If
      If p.Y < r.Y Then
        lDiff = r.Y - p.Y : r.Y = p.Y : r.Height += lDiff
      End If
      If p.X > r.Right - 1 Then
        lDiff = p.X - r.Right + 1 : r.Width += lDiff
      End If
      If p.Y > r.Bottom - 1 Then
        lDiff = p.Y - r.Bottom + 1 : r.Height += lDiff
      End If

    End If

  End Sub

  Public Function Contains(ByVal gp As aGridPoint) As Boolean
    ' Returns true or false as the grid point is within the bounding rectangle of the grid
    Return gp.IsWithin(lPosition)
  End Function


  Public Function IsZeroWidthWithLines() As Boolean
    Dim lLine As aLine
    If lPosition.Width = 0 Then
      For Each lLine In theLines
        If Not lLine.IsDeleted Then Return True
      Next
    End If
    Return False
  End Function

  Public Function GetFirstPaletteIndex() As Integer

    Dim rval As Integer = -1, lc1 As aLocation, lst1 As aStitch
    If theLocations.Count > 0 Then
      lc1 = CType(theLocations(0), aLocation)
      If lc1.theStitches.Count > 0 Then
        lst1 = CType(lc1.theStitches(0), aStitch)
        rval = lst1.PaletteIndex
        Return rval
      End If

    End If

    If theLines.Count > 0 Then
      Dim lLine As aLine = CType(theLines(0), aLine)
      rval = lLine.thepaletteindex
      Return rval
    End If

    Return rval
  End Function

End Class
