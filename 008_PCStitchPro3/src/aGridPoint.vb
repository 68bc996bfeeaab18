''' <summary>
''' Represents a stitch grid location as a cell (X, Y) plus one of nine sub-positions inside that
''' cell: corners, edge midpoints and center. DoubleLocation converts a location to a half-cell
''' coordinate grid. Because of that, one physical point can be written in more than one way, and
''' Equals compares through DoubleLocation so that those forms match. Normalize and AdjustToCorner
''' rewrite the sub-position, and IsWithin tests a point against a cell rectangle with a half-cell
''' border. Save and Load persist only X, Y and the sub-position, as three Short values.
''' </summary>
Public Class aGridPoint
    Public Enum subPoint
        UpperLeft = 1
        UpperMiddle = 2
        UpperRight = 3
        CenterLeft = 4
        Center = 5
        CenterRight = 6
        LowerLeft = 7
        LowerMiddle = 8
        LowerRight = 9
    End Enum
    Public X As Integer
    Public Y As Integer
    ''' <summary>
    ''' theQuadrant is set only by the constructors and the Empty setter; equality, swapping,
    ''' copying and saving all ignore it.
    ''' </summary>
    Public theGridPoint As subPoint
    Public theQuadrant As subPoint
    Private lEmpty As Boolean
    ''' <summary>
    ''' Setting True also resets the fields to the constructor defaults, so every empty point
    ''' carries the same values. Setting False changes only the flag.
    ''' </summary>
    Public Property Empty() As Boolean
        Get
            Empty = lEmpty
        End Get
        Set(ByVal Value As Boolean)
            lEmpty = Value
            If lEmpty Then
                X = 0
                Y = 0
                theGridPoint = subPoint.Center
                theQuadrant = subPoint.UpperLeft
            End If
        End Set
    End Property
    ''' <summary>
    ''' Snaps some non-corner sub-positions to a corner of the same cell. For example, Center,
    ''' UpperMiddle and CenterLeft become UpperLeft. The other positions, including LowerLeft, stay
    ''' as they are, and this changes the value DoubleLocation returns.
    ''' </summary>
    Public Sub AdjustToCorner()
        Select Case theGridPoint
            Case subPoint.UpperMiddle, subPoint.CenterLeft, subPoint.Center
                theGridPoint = subPoint.UpperLeft
            Case subPoint.CenterRight
                theGridPoint = subPoint.UpperRight
            Case subPoint.LowerMiddle
                theGridPoint = subPoint.LowerRight
        End Select
    End Sub
    ''' <summary>
    ''' Moves right-edge and bottom-edge sub-positions into the neighbouring cell's left or top edge
    ''' without changing DoubleLocation. For example, (3,4,LowerRight) becomes (4,5,UpperLeft), and
    ''' both give (8,10). Positions already on the left or top edge are left alone.
    ''' </summary>
    Public Sub Normalize()
        Select Case theGridPoint
            Case subPoint.UpperRight
                X = X + 1
                theGridPoint = subPoint.UpperLeft
            Case subPoint.CenterRight
                X = X + 1
                theGridPoint = subPoint.CenterLeft
            Case subPoint.LowerLeft
                Y = Y + 1
                theGridPoint = subPoint.UpperLeft
            Case subPoint.LowerMiddle
                Y = Y + 1
                theGridPoint = subPoint.UpperMiddle
            Case subPoint.LowerRight
                X = X + 1
                Y = Y + 1
                theGridPoint = subPoint.UpperLeft
        End Select
    End Sub
    ''' <summary>
    ''' Exchanges X, Y and theGridPoint with p2; theQuadrant and Empty stay with their original
    ''' objects.
    ''' </summary>
    Public Sub SwapWith(ByVal p2 As aGridPoint)
        Dim tmpX As Integer
        Dim tmpY As Integer
        Dim tmpGP As subPoint
        tmpX = X
        tmpY = Y
        tmpGP = theGridPoint
        X = p2.X
        Y = p2.Y
        theGridPoint = p2.theGridPoint
        p2.X = tmpX
        p2.Y = tmpY
        p2.theGridPoint = tmpGP
    End Sub
    ''' <summary>
    ''' obj must be a non-null aGridPoint, otherwise the cast or the Empty read fails. Two empty
    ''' points are equal; otherwise, locations in half-cell units are compared, so (0,0,UpperRight)
    ''' equals (1,0,UpperLeft) because both give (2,0).
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim l2 As aGridPoint
        Dim p1 As System.Drawing.Point
        Dim p2 As System.Drawing.Point
        Dim theAns As Boolean
        theAns = False
        l2 = CType(obj, aGridPoint)
        If (lEmpty = True) And (l2.Empty = True) Then
            theAns = True
        Else
            p1 = Me.DoubleLocation
            p2 = l2.DoubleLocation
            If (p1.X = p2.X) And (p1.Y = p2.Y) Then
                theAns = True
            End If
        End If

        Equals = theAns
    End Function

    ''' <summary>
    ''' Dispatches to objA's instance Equals, so objA must not be Nothing.
    ''' </summary>
    Public Shared Overloads Function Equals(ByVal objA As Object, ByVal objB As Object) As Boolean
        Dim retVal As Boolean = False

        If objA.Equals(objB) Then retVal = True
        Equals = retVal
    End Function
    ''' <summary>
    ''' Empty is assigned last because setting it True on the target resets the X, Y and
    ''' sub-position that were just copied.
    ''' </summary>
    Public Sub CopyTo(ByVal theTarget As aGridPoint)
        theTarget.X = X
        theTarget.Y = Y
        theTarget.theGridPoint = theGridPoint
        theTarget.Empty = Empty
    End Sub
    ''' <summary>
    ''' Compares only cell coordinates, so points in the same cell at different sub-positions match.
    ''' </summary>
    Public Function XYEquals(ByVal objA As Object) As Boolean
        Dim tmpAns As Boolean = False
        Dim theGP As aGridPoint
        theGP = CType(objA, aGridPoint)
        If (theGP.X = X) And (theGP.Y = Y) Then
            tmpAns = True
        End If
        XYEquals = tmpAns
    End Function
    ''' <summary>
    ''' Area is an inclusive range of cells. A point in the cell row or column just outside the area
    ''' still counts if its sub-position lies on the shared border.
    ''' </summary>
    Public Function IsWithin(ByVal theArea As System.Drawing.Rectangle) As Boolean
        Dim p1x As Integer
        Dim p1y As Integer
        Dim p2x As Integer
        Dim p2y As Integer
        Dim theAns As Boolean

        If theArea.IsEmpty Then
            IsWithin = False
        Else
            ' Min/Max order the corners so that a rectangle with a negative Width or Height still
            ' gives p1 ≤ p2.
            p1x = Math.Min(theArea.X, theArea.X + theArea.Width - 1)
            p1y = Math.Min(theArea.Y, theArea.Y + theArea.Height - 1)
            p2x = Math.Max(theArea.X, theArea.X + theArea.Width - 1)
            p2y = Math.Max(theArea.Y, theArea.Y + theArea.Height - 1)
            ' Example: X=2, Width=3 gives columns 2..4. X=1 passes only with a right-side
            ' sub-position, X=5 only with a left-side one, and X=0 or X=6 fails.
            theAns = True
            'If the point is not in the full X grid area, then exclude the point automatically
            'Otherwise, it seems like it will be within since it's +/- 1 or 0, which is within the written design area
            If (X + 1) = p1x Then
                ' one X point passed the left edge
                ' make sure the point is within the right half of the square
                If (theGridPoint <> subPoint.UpperRight) And (theGridPoint <> subPoint.CenterRight) And (theGridPoint <> subPoint.LowerRight) Then
                    theAns = False
                End If
            ElseIf (X - 1) = p2x Then
                ' one X out right side
                ' make sure the point is within the left half of the square
                If (theGridPoint <> subPoint.UpperLeft) And (theGridPoint <> subPoint.CenterLeft) And (theGridPoint <> subPoint.LowerLeft) Then
                    theAns = False
                End If
            ElseIf (X < p1x) Or (X > p2x) Then
                theAns = False
            End If
            If theAns = True Then
                ' The same border rule applies vertically; a point outside both ways, such as a
                ' LowerRight just above-left, still passes.
                If (Y + 1) = p1y Then
                    ' point is one Y higher than top.. so lower half of grid
                    If Not ((theGridPoint = subPoint.LowerLeft) Or (theGridPoint = subPoint.LowerMiddle) Or (theGridPoint = subPoint.LowerRight)) Then
                        theAns = False
                    End If
                ElseIf (Y - 1) = p2y Then
                    ' point is one below the bottom row
                    ' so must be upper half of the grid
                    If Not ((theGridPoint = subPoint.UpperLeft) Or (theGridPoint = subPoint.UpperMiddle) Or (theGridPoint = subPoint.UpperRight)) Then
                        theAns = False
                    End If

                ElseIf ((Y < p1y) Or (Y > p2y)) Then
                    theAns = False
                End If
            End If
            IsWithin = theAns
        End If
    End Function
    Public Sub New()
        X = 0
        Y = 0
        theGridPoint = subPoint.Center
        theQuadrant = subPoint.UpperLeft
        lEmpty = False
    End Sub
    ''' <summary>
    ''' theQuadrant is not assigned here and keeps the Integer default.
    ''' </summary>
    Public Sub New(ByVal theX As Integer, ByVal theY As Integer)
        X = theX
        Y = theY
        theGridPoint = subPoint.Center
        lEmpty = False
    End Sub
    ''' <summary>
    ''' theQuadrant copies the sub-position when it is a corner, and UpperLeft otherwise.
    ''' </summary>
    Public Sub New(ByVal theX As Integer, ByVal theY As Integer, ByVal theGP As subPoint)
        X = theX
        Y = theY
        theGridPoint = theGP
        Select Case theGridPoint
            Case subPoint.UpperLeft
                theQuadrant = subPoint.UpperLeft
            Case subPoint.UpperRight
                theQuadrant = subPoint.UpperRight
            Case subPoint.LowerLeft
                theQuadrant = subPoint.LowerLeft
            Case subPoint.LowerRight
                theQuadrant = subPoint.LowerRight
            Case Else
                theQuadrant = subPoint.UpperLeft
        End Select
        lEmpty = False
    End Sub
    ''' <summary>
    ''' CShort raises OverflowException for coordinates outside -32768..32767. The write order must
    ''' match Load.
    ''' </summary>
    Public Sub Save(ByVal intFnum As Integer)
        Dim iVal As Short

        iVal = CShort(X)
        FilePut(intFnum, iVal)
        iVal = CShort(Y)
        FilePut(intFnum, iVal)
        iVal = CShort(theGridPoint)
        FilePut(intFnum, iVal)
    End Sub
    ''' <summary>
    ''' Reads the three Shorts in Save's order; Empty and theQuadrant are left unchanged.
    ''' </summary>
    Public Sub Load(ByVal intFnum As Integer)
        Dim iVal As Short
        FileGet(intFnum, iVal)
        X = iVal
        FileGet(intFnum, iVal)
        Y = iVal
        FileGet(intFnum, iVal)
        theGridPoint = CType(iVal, subPoint)
    End Sub
    ''' <summary>
    ''' Maps to a grid with twice the resolution: cell origin times 2, plus 0, 1 or 2 for
    ''' left/middle/right and upper/center/lower. For example, (3,4,CenterRight) gives (8,9).
    ''' </summary>
    Public Function DoubleLocation() As System.Drawing.Point
        Dim lX As Integer
        Dim lY As Integer
        Dim aPoint As Point
        Dim tmpPoint As Point

        lX = X * 2
        lY = Y * 2
        Select Case theGridPoint
            Case subPoint.UpperLeft
                lX = lX + 0
                lY = lY + 0
            Case subPoint.UpperMiddle
                lX = lX + 1
                lY = lY + 0
            Case subPoint.UpperRight
                lX = lX + 2
                lY = lY + 0
            Case subPoint.CenterLeft
                lX = lX + 0
                lY = lY + 1
            Case subPoint.Center
                lX = lX + 1
                lY = lY + 1
            Case subPoint.CenterRight
                lX = lX + 2
                lY = lY + 1
            Case subPoint.LowerLeft
                lX = lX + 0
                lY = lY + 2
            Case subPoint.LowerMiddle
                lX = lX + 1
                lY = lY + 2
            Case subPoint.LowerRight
                lX = lX + 2
                lY = lY + 2
        End Select
        tmpPoint.X = lX
        tmpPoint.Y = lY
        aPoint = tmpPoint
        DoubleLocation = aPoint
    End Function
End Class
