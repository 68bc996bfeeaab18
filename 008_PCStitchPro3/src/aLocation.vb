''' <summary>
''' Keeps everything placed on one grid cell: its stitches, plus the lines, beads and knots lying
''' over it. SetStitch is the main entry point. It resolves a generic stitch type to a
''' corner-specific one and scores which of the four quadrants the new stitch fills. It then shrinks
''' or removes clashing stitches before adding the new one, so the stitch list holds pieces that do
''' not overlap. theStitchAt reads that list back by quadrant, EraseStitch and Clear remove
''' stitches, and IsEmpty and the Has properties report on all four lists, whose Count checks rely
''' on both constructors creating them.
''' </summary>
Public Class aLocation

    Public thePoint As aGridPoint
    ''' <summary>
    ''' Holds aStitch objects; every method here casts each item back to aStitch, and SetStitch
    ''' keeps them from overlapping.
    ''' </summary>
    Public theStitches As ArrayList
    ''' <summary>
    ''' The three Over lists are only counted in this class; Clear leaves them untouched.
    ''' </summary>
    Public theLinesOver As ArrayList
    Public theBeadsOver As ArrayList
    Public theKnotsOver As ArrayList

    ''' <summary>
    ''' True when at least one line lies over the cell; the knot and bead properties below apply the
    ''' same rule to their lists.
    ''' </summary>
    Public ReadOnly Property HasLinesOver As Boolean
        Get
            If theLinesOver.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property HasKnotsOver As Boolean
        Get
            If theKnotsOver.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property HasBeadsOver As Boolean
        Get
            If theBeadsOver.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Both constructors create all four lists; this one leaves the point at aGridPoint's default.
    ''' </summary>
    Public Sub New()
        thePoint = New aGridPoint
        theStitches = New ArrayList
        theLinesOver = New ArrayList
        theKnotsOver = New ArrayList
        theBeadsOver = New ArrayList
    End Sub

    Public Sub New(ByVal x As Integer, ByVal y As Integer)
        thePoint = New aGridPoint(x, y)
        theStitches = New ArrayList
        theLinesOver = New ArrayList
        theKnotsOver = New ArrayList
        theBeadsOver = New ArrayList
    End Sub

    ''' <summary>
    ''' Adds a stitch after making room for it. Each accumulator scores how much of one quadrant the
    ''' new stitch takes: 2 for a quadrant it fills, 1 for a quadrant its long leg only crosses, 0
    ''' for none. Existing stitches are then kept, cut back or dropped against those scores. With an
    ''' empty list the stitch is simply added.
    ''' </summary>
    Public Sub SetStitch(ByVal theStitchToSet As aStitch)
        If theStitches.Count > 0 Then
            Dim bRemoveStitch As Boolean
            Dim thisStitch As aStitch
            Dim intULaccum As Integer = 0
            Dim intURaccum As Integer = 0
            Dim intLLaccum As Integer = 0
            Dim intLRaccum As Integer = 0
            ' A full stitch covers the whole cell, so it replaces everything and returns at once.
            Select Case theStitchToSet.theType
                Case aStitch.stitchType.Full
                    theStitches.Clear()
                    theStitches.Add(theStitchToSet)
                    Exit Sub
                ' Three-quarter scoring: its own quadrant 2, the two neighbouring quadrants 1
                ' each, the opposite corner 0.
                Case aStitch.stitchType.ULThreeQuarter
                    intULaccum = 2
                    intLLaccum = 1
                    intURaccum = 1
                Case aStitch.stitchType.URThreeQuarter
                    intURaccum = 2
                    intULaccum = 1
                    intLRaccum = 1
                Case aStitch.stitchType.LRThreeQuarter
                    intLRaccum = 2
                    intURaccum = 1
                    intLLaccum = 1
                Case aStitch.stitchType.LLThreeQuarter
                    intLLaccum = 2
                    intULaccum = 1
                    intLRaccum = 1
                ' A generic three-quarter takes its corner from the sub-point; assigning theType
                ' rewrites the caller's stitch object, which is the one added at the end.
                Case aStitch.stitchType.ThreeQuarter
                    Select Case theStitchToSet.theSubPoint
                        Case aGridPoint.subPoint.UpperLeft
                            theStitchToSet.theType = aStitch.stitchType.ULThreeQuarter
                            intULaccum = 2
                            intLLaccum = 1
                            intURaccum = 1
                        Case aGridPoint.subPoint.UpperRight
                            theStitchToSet.theType = aStitch.stitchType.URThreeQuarter
                            intURaccum = 2
                            intULaccum = 1
                            intLRaccum = 1
                        Case aGridPoint.subPoint.LowerLeft
                            theStitchToSet.theType = aStitch.stitchType.LLThreeQuarter
                            intLLaccum = 2
                            intULaccum = 1
                            intLRaccum = 1
                        Case aGridPoint.subPoint.LowerRight
                            theStitchToSet.theType = aStitch.stitchType.LRThreeQuarter
                            intLRaccum = 2
                            intURaccum = 1
                            intLLaccum = 1
                    End Select
                ' Quarters and petites fill only their own quadrant.
                Case aStitch.stitchType.ULQuarter, aStitch.stitchType.ULPetite
                    intULaccum = 2
                Case aStitch.stitchType.URQuarter, aStitch.stitchType.URPetite
                    intURaccum = 2
                Case aStitch.stitchType.LRQuarter, aStitch.stitchType.LRPetite
                    intLRaccum = 2
                Case aStitch.stitchType.LLQuarter, aStitch.stitchType.LLPetite
                    intLLaccum = 2
                ' A generic quarter resolves to the petite of that corner, exactly like a generic
                ' petite.
                Case aStitch.stitchType.Quarter, aStitch.stitchType.Petite
                    Select Case theStitchToSet.theSubPoint
                        Case aGridPoint.subPoint.UpperLeft
                            theStitchToSet.theType = aStitch.stitchType.ULPetite
                            intULaccum = 2
                        Case aGridPoint.subPoint.UpperRight
                            theStitchToSet.theType = aStitch.stitchType.URPetite
                            intURaccum = 2
                        Case aGridPoint.subPoint.LowerLeft
                            theStitchToSet.theType = aStitch.stitchType.LLPetite
                            intLLaccum = 2
                        Case aGridPoint.subPoint.LowerRight
                            theStitchToSet.theType = aStitch.stitchType.LRPetite
                            intLRaccum = 2
                    End Select
                ' A half stitch lies on a diagonal and fills two opposite quadrants: ULHalf takes
                ' upper left and lower right, LLHalf takes lower left and upper right.
                Case aStitch.stitchType.ULHalf
                    intULaccum = 2
                    intLRaccum = 2
                Case aStitch.stitchType.LLHalf
                    intLLaccum = 2
                    intURaccum = 2
                Case aStitch.stitchType.Half
                    ' Only the two left sub-points resolve a generic half; any other sub-point
                    ' leaves its type generic and every score at 0.
                    Select Case theStitchToSet.theSubPoint
                        Case aGridPoint.subPoint.UpperLeft
                            theStitchToSet.theType = aStitch.stitchType.ULHalf
                            intULaccum = 2
                            intLRaccum = 2
                        Case aGridPoint.subPoint.LowerLeft
                            theStitchToSet.theType = aStitch.stitchType.LLHalf
                            intLLaccum = 2
                            intURaccum = 2
                    End Select
            End Select
            ' Walks backwards so RemoveAt never shifts an item that has not been checked yet.
            For i As Integer = theStitches.Count - 1 To 0 Step -1
                thisStitch = CType(theStitches.Item(i), aStitch)
                bRemoveStitch = False
                Select Case thisStitch.theType
                    ' An existing full stitch is cut back to the three-quarter of the opposite
                    ' corner and kept. For example, adding ULQuarter turns it into LRThreeQuarter.
                    ' Any other new type, such as a half stitch, removes it.
                    Case aStitch.stitchType.Full
                        ' cannot co-exist with any other stitch
                        Select Case theStitchToSet.theType
                            Case aStitch.stitchType.ULThreeQuarter, aStitch.stitchType.ULQuarter, aStitch.stitchType.ULPetite
                                thisStitch.theType = aStitch.stitchType.LRThreeQuarter
                            Case aStitch.stitchType.URThreeQuarter, aStitch.stitchType.URQuarter, aStitch.stitchType.URPetite
                                thisStitch.theType = aStitch.stitchType.LLThreeQuarter
                            Case aStitch.stitchType.LLThreeQuarter, aStitch.stitchType.LLQuarter, aStitch.stitchType.LLPetite
                                thisStitch.theType = aStitch.stitchType.URThreeQuarter
                            Case aStitch.stitchType.LRThreeQuarter, aStitch.stitchType.LRQuarter, aStitch.stitchType.LRPetite
                                thisStitch.theType = aStitch.stitchType.ULThreeQuarter
                            Case Else
                                bRemoveStitch = True
                        End Select
                    ' An existing three-quarter is removed if the new stitch touches its own
                    ' quadrant at all, or fully fills a quadrant its leg crosses. For example,
                    ' against an existing ULThreeQuarter, a new URQuarter gives intURaccum 2 > 1,
                    ' so it is removed; a new LRQuarter scores 0 on UL, UR and LL, so it stays.
                    Case aStitch.stitchType.ULThreeQuarter
                        If intULaccum > 0 Or intURaccum > 1 Or intLLaccum > 1 Then
                            bRemoveStitch = True
                        End If

                    Case aStitch.stitchType.URThreeQuarter
                        If intURaccum > 0 Or intULaccum > 1 Or intLRaccum > 1 Then
                            bRemoveStitch = True
                        End If

                    Case aStitch.stitchType.LLThreeQuarter
                        If intLLaccum > 0 Or intULaccum > 1 Or intLRaccum > 1 Then
                            bRemoveStitch = True
                        End If

                    Case aStitch.stitchType.LRThreeQuarter
                        If intLRaccum > 0 Or intURaccum > 1 Or intLLaccum > 1 Then
                            bRemoveStitch = True
                        End If

                    ' Quarters and petites are removed as soon as the new stitch reaches their
                    ' quadrant with any score.
                    Case aStitch.stitchType.ULQuarter, aStitch.stitchType.ULPetite
                        If intULaccum > 0 Then
                            bRemoveStitch = True
                        End If

                    Case aStitch.stitchType.URQuarter, aStitch.stitchType.URPetite
                        If intURaccum > 0 Then
                            bRemoveStitch = True
                        End If

                    Case aStitch.stitchType.LLQuarter, aStitch.stitchType.LLPetite
                        If intLLaccum > 0 Then
                            bRemoveStitch = True
                        End If

                    Case aStitch.stitchType.LRQuarter, aStitch.stitchType.LRPetite
                        If intLRaccum > 0 Then
                            bRemoveStitch = True
                        End If

                    ' A half stitch is removed if the new stitch touches either quadrant on its
                    ' diagonal.
                    Case aStitch.stitchType.ULHalf
                        If intULaccum > 0 Or intLRaccum > 0 Then
                            bRemoveStitch = True
                        End If

                    Case aStitch.stitchType.LLHalf
                        If intLLaccum > 0 Or intURaccum > 0 Then
                            bRemoveStitch = True
                        End If

                End Select
                If bRemoveStitch Then
                    theStitches.RemoveAt(i)
                End If
            Next
        End If
        ' Reached both after trimming and for an empty list; a full stitch only gets here when the
        ' list was empty, because of its early exit.
        theStitches.Add(theStitchToSet)
    End Sub

    ''' <summary>
    ''' Removes every stitch whose type matches, whatever its colour or point; a generic type
    ''' matches only stored stitches that still carry that same generic value.
    ''' </summary>
    Public Sub EraseStitch(ByVal theStitchToErase As aStitch)
        For i As Integer = theStitches.Count - 1 To 0 Step -1
            Dim thisStitch As aStitch = CType(theStitches.Item(i), aStitch)
            If thisStitch.theType = theStitchToErase.theType Then
                theStitches.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only stitches are cleared; lines, beads and knots over the cell remain, so IsEmpty can still
    ''' return False.
    ''' </summary>
    Public Sub Clear()
        theStitches.Clear()
    End Sub

    ''' <summary>
    ''' Returns the first stitch covering the given quadrant, or Nothing. A full stitch matches
    ''' every quadrant. A half stitch is found from both quadrants on its diagonal: upper left and
    ''' lower right return ULHalf, upper right and lower left return LLHalf.
    ''' </summary>
    Public Function theStitchAt(ByVal theQuad As aGridPoint.subPoint) As aStitch
        Dim theResult As Integer = -1
        For i As Integer = 0 To theStitches.Count - 1
            Dim thisStitch As aStitch = CType(theStitches.Item(i), aStitch)
            If thisStitch.theType = aStitch.stitchType.Full Then
                theResult = i
                ' Setting the counter past the end stops the loop after this item, so the first
                ' match wins.
                i = theStitches.Count
            Else
                Select Case theQuad
                    Case aGridPoint.subPoint.UpperLeft
                        If thisStitch.theType = aStitch.stitchType.ULHalf Or _
                        thisStitch.theType = aStitch.stitchType.ULPetite Or _
                        thisStitch.theType = aStitch.stitchType.ULQuarter Or _
                        thisStitch.theType = aStitch.stitchType.ULThreeQuarter Then
                            theResult = i
                            i = theStitches.Count
                        End If
                    Case aGridPoint.subPoint.UpperRight
                        If thisStitch.theType = aStitch.stitchType.LLHalf Or _
                        thisStitch.theType = aStitch.stitchType.URPetite Or _
                        thisStitch.theType = aStitch.stitchType.URQuarter Or _
                        thisStitch.theType = aStitch.stitchType.URThreeQuarter Then
                            theResult = i
                            i = theStitches.Count
                        End If
                    Case aGridPoint.subPoint.LowerLeft
                        If thisStitch.theType = aStitch.stitchType.LLHalf Or _
                        thisStitch.theType = aStitch.stitchType.LLPetite Or _
                        thisStitch.theType = aStitch.stitchType.LLQuarter Or _
                        thisStitch.theType = aStitch.stitchType.LLThreeQuarter Then
                            theResult = i
                            i = theStitches.Count
                        End If
                    Case aGridPoint.subPoint.LowerRight
                        If thisStitch.theType = aStitch.stitchType.ULHalf Or _
                        thisStitch.theType = aStitch.stitchType.LRPetite Or _
                        thisStitch.theType = aStitch.stitchType.LRQuarter Or _
                        thisStitch.theType = aStitch.stitchType.LRThreeQuarter Then
                            theResult = i
                            i = theStitches.Count
                        End If
                End Select
            End If
        Next
        If theResult >= 0 Then
            Return CType(theStitches.Item(theResult), aStitch)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' True only when the cell has no stitches and nothing lying over it.
    ''' </summary>
    Public Function IsEmpty() As Boolean
        If theStitches.Count > 0 Then Return False
        If theLinesOver.Count > 0 Then Return False
        If theBeadsOver.Count > 0 Then Return False
        If theKnotsOver.Count > 0 Then Return False
        Return True
    End Function
End Class
