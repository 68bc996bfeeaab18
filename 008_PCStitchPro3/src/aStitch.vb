''' <summary>
''' Describes one stitch: its type, palette index, sub-style and grid point, with one enum for the
''' broad style and one for the exact type. AdjustType narrows broad types such as Half or Quarter
''' to a corner-specific type, using the point's quadrant. It runs whenever the type or the point is
''' set through their properties or a typed constructor. theStyle maps an exact type back to its
''' broad style. The other methods test whether the stitch lies in an area, list the grid points
''' under it, copy it, and write or read it through file-number I/O.
''' </summary>
Public Class aStitch
    ''' <summary>
    ''' StitchStyle names broad categories; First and Last bound the range Def to BackStitch.
    ''' </summary>
    Public Enum StitchStyle
        Def = 0
        FullStitch = 1
        ThreeQuarter = 2
        Quarter = 3
        Petite = 4
        Half = 5
        Fnot = 6
        Bead = 7
        BackStitch = 8
        First = StitchStyle.Def
        Last = StitchStyle.BackStitch
    End Enum

    ''' <summary>
    ''' Generic kinds sit below LAST, smart kinds from 20 and corner-specific kinds from 31;
    ''' aLocation compares the corner-specific kinds when it trims overlaps.
    ''' </summary>
    Public Enum stitchType
        UNKNOWN = -1
        DefaultStitch = 0
        Full = 1
        ThreeQuarter = 2
        Quarter = 3
        Half = 4
        Petite = 5
        Straight = 6
        FrenchKnot = 7
        Bead = 8
        LAST = 9
        Selector = 20
        SmartThreeQuarter = 21
        SmartQuarter = 22
        SmartPetite = 23
        ' physical sub-types of stitches
        ULThreeQuarter = 31
        URThreeQuarter = 32
        LLThreeQuarter = 33
        LRThreeQuarter = 34
        ULQuarter = 41
        URQuarter = 42
        LLQuarter = 43
        LRQuarter = 44
        ULPetite = 51
        URPetite = 52
        LLPetite = 53
        LRPetite = 54
        ULHalf = 60
        LLHalf = 61
        Custom = 71
        Lines = 72
    End Enum

    Private lType As stitchType

    ''' <summary>
    ''' Turns a generic or smart three-quarter, quarter or petite into the corner given by the
    ''' point's quadrant. Any quadrant other than the three named ones falls to upper left and also
    ''' writes UpperLeft into the point, so theSubPoint agrees. Half has only two diagonals:
    ''' UpperRight or LowerLeft give LLHalf, anything else gives ULHalf. Types that are already
    ''' corner-specific pass through unchanged.
    ''' </summary>
    Private Sub AdjustType()
        Select Case lType
            Case stitchType.ThreeQuarter, stitchType.SmartThreeQuarter
                Select Case lpoint.theQuadrant
                    Case aGridPoint.subPoint.UpperRight
                        lType = stitchType.URThreeQuarter
                    Case aGridPoint.subPoint.LowerRight
                        lType = stitchType.LRThreeQuarter
                    Case aGridPoint.subPoint.LowerLeft
                        lType = stitchType.LLThreeQuarter
                    Case Else
                        lType = stitchType.ULThreeQuarter
                        lpoint.theGridPoint = aGridPoint.subPoint.UpperLeft
                End Select
            Case stitchType.Quarter, stitchType.SmartQuarter
                Select Case lpoint.theQuadrant
                    Case aGridPoint.subPoint.UpperRight
                        lType = stitchType.URQuarter
                    Case aGridPoint.subPoint.LowerRight
                        lType = stitchType.LRQuarter
                    Case aGridPoint.subPoint.LowerLeft
                        lType = stitchType.LLQuarter
                    Case Else
                        lType = stitchType.ULQuarter
                        lpoint.theGridPoint = aGridPoint.subPoint.UpperLeft
                End Select
            Case stitchType.Petite, stitchType.SmartPetite
                Select Case lpoint.theQuadrant
                    Case aGridPoint.subPoint.UpperRight
                        lType = stitchType.URPetite
                    Case aGridPoint.subPoint.LowerRight
                        lType = stitchType.LRPetite
                    Case aGridPoint.subPoint.LowerLeft
                        lType = stitchType.LLPetite
                    Case Else
                        lType = stitchType.ULPetite
                        lpoint.theGridPoint = aGridPoint.subPoint.UpperLeft
                End Select
            Case stitchType.Half
                Select Case lpoint.theQuadrant
                    Case aGridPoint.subPoint.UpperRight, aGridPoint.subPoint.LowerLeft
                        lType = stitchType.LLHalf
                    Case Else
                        lType = stitchType.ULHalf
                        lpoint.theGridPoint = aGridPoint.subPoint.UpperLeft
                End Select
        End Select
    End Sub

    Private lSubStitchStyle As Integer
    Private lPaletteIndex As Integer
    Private lpoint As aGridPoint

    ''' <summary>
    ''' Setting the type runs AdjustType, so the value read back can differ: setting Quarter with
    ''' the point in LowerLeft reads back LLQuarter.
    ''' </summary>
    Public Property theType() As stitchType
        Get
            Return lType
        End Get
        Set(ByVal Value As stitchType)
            lType = Value
            AdjustType()
        End Set
    End Property

    Public Property theSubStyle() As Integer
        Get
            Return lSubStitchStyle
        End Get
        Set(ByVal Value As Integer)
            lSubStitchStyle = Value
        End Set
    End Property

    Public Property PaletteIndex() As Integer
        Get
            Return lPaletteIndex
        End Get
        Set(ByVal Value As Integer)
            lPaletteIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the point re-runs AdjustType, but that only changes a type that is still generic; a
    ''' corner-specific type keeps its corner even if the new point lies in another quadrant.
    ''' </summary>
    Public Property thePoint() As aGridPoint
        Get
            Return lpoint
        End Get
        Set(ByVal Value As aGridPoint)
            lpoint = Value
            AdjustType()
        End Set
    End Property

    Public ReadOnly Property theSubPoint() As aGridPoint.subPoint
        Get
            Return lpoint.theGridPoint
        End Get
    End Property

    ''' <summary>
    ''' Blank stitch: -1 marks an unset palette index, sub-style and point, and UNKNOWN marks the
    ''' type; AdjustType is not run here.
    ''' </summary>
    Public Sub New()
        lType = stitchType.UNKNOWN
        lPaletteIndex = -1
        lpoint = New aGridPoint(-1, -1)
        lSubStitchStyle = -1
    End Sub

    Public Sub New(ByVal thepoint As aGridPoint, ByVal theType As stitchType, ByVal thepaletteindex As Integer)
        lType = theType
        lpoint = thepoint
        lPaletteIndex = thepaletteindex
        lSubStitchStyle = -1
        AdjustType()
    End Sub

    ''' <summary>
    ''' Maps a broad style to the matching generic type, then resolves it with AdjustType; Bead,
    ''' BackStitch and any other value become UNKNOWN.
    ''' </summary>
    Public Sub New(ByVal thepoint As aGridPoint, ByVal theStyle As StitchStyle, ByVal thepaletteindex As Integer)
        Select Case theStyle
            Case aStitch.StitchStyle.FullStitch
                lType = stitchType.Full
            Case aStitch.StitchStyle.Fnot
                lType = stitchType.FrenchKnot
            Case aStitch.StitchStyle.Half
                lType = stitchType.Half
            Case aStitch.StitchStyle.Petite
                lType = stitchType.Petite
            Case aStitch.StitchStyle.Quarter
                lType = stitchType.Quarter
            Case aStitch.StitchStyle.ThreeQuarter
                lType = stitchType.ThreeQuarter
            Case aStitch.StitchStyle.Def
                lType = stitchType.DefaultStitch
            Case Else
                lType = stitchType.UNKNOWN
        End Select
        lpoint = thepoint
        lPaletteIndex = thepaletteindex
        lSubStitchStyle = -1
        AdjustType()
    End Sub

    ''' <summary>
    ''' Generic, smart, straight and unknown types all report Def, so only resolved types give a
    ''' specific style.
    ''' </summary>
    Public ReadOnly Property theStyle() As StitchStyle
        Get
            Select Case lType
                Case stitchType.Full
                    Return StitchStyle.FullStitch
                Case stitchType.ULThreeQuarter, _
                stitchType.URThreeQuarter, _
                stitchType.LLThreeQuarter, _
                stitchType.LRThreeQuarter
                    Return StitchStyle.ThreeQuarter
                Case stitchType.ULQuarter, _
                stitchType.URQuarter, _
                stitchType.LLQuarter, _
                stitchType.LRQuarter
                    Return StitchStyle.Quarter
                Case stitchType.ULPetite, _
                stitchType.URPetite, _
                stitchType.LLPetite, _
                stitchType.LRPetite
                    Return StitchStyle.Petite
                Case stitchType.ULHalf, _
                stitchType.LLHalf
                    Return StitchStyle.Half
                Case stitchType.FrenchKnot
                    Return StitchStyle.Fnot
                Case stitchType.Bead
                    Return StitchStyle.Bead
                Case stitchType.DefaultStitch
                    Return StitchStyle.Def
                Case Else
                    Return StitchStyle.Def
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The type is set on the target through its property, so AdjustType runs there against the
    ''' target's current point, before this point is copied over.
    ''' </summary>
    Public Sub CopyTo(ByVal theTarget As aStitch)
        theTarget.theType = theType
        theTarget.PaletteIndex = PaletteIndex
        theTarget.theSubStyle = lSubStitchStyle
        thePoint.CopyTo(theTarget.thePoint)
    End Sub

    ''' <summary>
    ''' An empty area contains nothing. Knots and beads defer to the point's own test. Other
    ''' stitches compare whole-cell X and Y against Left to Right-1 and Top to Bottom-1, because
    ''' Rectangle's Right and Bottom are exclusive. For example, an area at 2,3 with size 4 by 5
    ''' accepts X 2 to 5 and Y 3 to 7.
    ''' </summary>
    Public Function IsWithin(ByVal theArea As System.Drawing.Rectangle) As Boolean
        If theArea.IsEmpty Then Return False
        Select Case theStyle
            Case aStitch.StitchStyle.Fnot, aStitch.StitchStyle.Bead
                Return thePoint.IsWithin(theArea)
            Case Else
                Dim bRet As Boolean = True
                If thePoint.X < theArea.Left Or thePoint.X > theArea.Right - 1 Then
                    bRet = False
                End If
                If thePoint.Y < theArea.Top Or thePoint.Y > theArea.Bottom - 1 Then
                    bRet = False
                End If
                Return bRet
        End Select
    End Function

    ''' <summary>
    ''' Beads and knots build their own object at this point to list the spots they cover; any other
    ''' stitch returns a single new aGridPoint filled from this one.
    ''' </summary>
    Public Function GetStitchesBeneath() As System.Collections.ArrayList
        Select Case theStyle
            Case StitchStyle.Bead
                Dim theBead As New aBead(thePoint)
                Return theBead.GetStitchesBeneath

            Case StitchStyle.Fnot
                Dim theKnot As New aFrenchKnot(thePoint)
                Return theKnot.GetStitchesBeneath
            Case Else
                Dim theResults As New System.Collections.ArrayList
                Dim theNewSpot As New aGridPoint(-1, -1)
                thePoint.CopyTo(theNewSpot)
                theResults.Add(theNewSpot)
                Return theResults
        End Select
    End Function

    ''' <summary>
    ''' Writes the point, then the palette index, then the type as an Integer; Load reads in the
    ''' same order. The sub-style is not written.
    ''' </summary>
    Public Sub Save(ByVal intFnum As Integer)
        lpoint.Save(intFnum)
        FilePut(intFnum, lPaletteIndex)
        FilePut(intFnum, CInt(lType))
    End Sub

    ''' <summary>
    ''' lType is assigned directly, so AdjustType does not run on the loaded value.
    ''' </summary>
    Public Sub Load(ByVal intFnum As Integer)
        lpoint.Load(intFnum)
        FileGet(intFnum, lPaletteIndex)
        Dim intTemp As Integer
        FileGet(intFnum, intTemp)
        lType = CType(intTemp, stitchType)
    End Sub

End Class
