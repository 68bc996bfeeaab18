''' <summary>
''' Keeps page-layout lines in a private pattern grid of the given size and cloth counts. Lines are
''' placed between two cell corners, and are erased or listed by type or found under a grid point,
''' all by passing the request on to that grid. Dispose releases the grid once, guarded by Disposed.
''' Setting ClothCountX or ClothCountY later changes only the stored values, not the grid built in
''' New.
''' </summary>
Public Class aPageLayout
    Implements IDisposable
    Private theGrid As aPatternGrid
    Private lCCX, lCCY As Integer
    Private Disposed As Boolean = False
    Public Sub New(ByVal theWidth As Integer, ByVal theHeight As Integer, ByVal ClothCountX As Integer, ByVal ClothCountY As Integer)
        PCStitchDEBUG.DebugInfo("New Instance:", "aPageLayout")
        lCCX = ClothCountX
        lCCY = ClothCountY
        theGrid = New aPatternGrid(0, 0, theWidth, theHeight, ClothCountX, ClothCountY)
    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.Disposed Then
            If disposing Then
            End If
            If Not theGrid Is Nothing Then theGrid.Dispose()
            PCStitchDEBUG.DebugInfo("Disposed: aPageLayout", "")
        End If
        Disposed = True
    End Sub
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        ' Do not change  this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Both points take the UpperLeft sub-point, so pt1 and pt2 name cell corners. Each line gets
    ''' width 100 before it is set on the grid, and the same line object is returned.
    ''' </summary>
    Public Function SetLayoutLine(ByVal pt1 As System.Drawing.Point, ByVal pt2 As System.Drawing.Point, ByVal theType As aLine.aLineType) As aLine

        Dim point1 As New aGridPoint
        Dim point2 As New aGridPoint
        point1.X = pt1.X
        point1.Y = pt1.Y
        point1.theGridPoint = aGridPoint.subPoint.UpperLeft
        point2.X = pt2.X
        point2.Y = pt2.Y
        point2.theGridPoint = aGridPoint.subPoint.UpperLeft
        Dim theLine As New aLine(point1, point2)
        theLine.LineType = theType
        theLine.LineWidth = 100
        theGrid.SetLine(theLine)
        Return theLine
    End Function
    Public Sub ClearLayoutLines(ByVal theType As aLine.aLineType)
        theGrid.EraseLinesOfType(theType)
    End Sub
    Public Function GetOverLayoutLines(ByVal thePoint As aGridPoint) As ArrayList
        Return theGrid.GetOverLines(thePoint)
    End Function
    Public Function GetLayoutLinesOfType(ByVal theType As aLine.aLineType) As ArrayList
        Return theGrid.GetLinesOfType(theType)
    End Function

    ''' <summary>
    ''' Only the grid's size changes here; the stored cloth counts stay as they were.
    ''' </summary>
    Public Sub Resize(ByVal theWidth As Integer, ByVal theHeight As Integer)
        theGrid.Resize(theWidth, theHeight)
    End Sub
    ''' <summary>
    ''' Scrub(True) runs on the grid before its theLines list is handed back.
    ''' </summary>
    Public Function GetLayoutLines() As ArrayList
        theGrid.Scrub(True)
        Return theGrid.theLines
    End Function

    Public Property ClothCountX() As Integer
        Get
            Return lCCX
        End Get
        Set(ByVal Value As Integer)
            lCCX = Value
        End Set
    End Property
    Public Property ClothCountY() As Integer
        Get
            Return lCCY
        End Get
        Set(ByVal Value As Integer)
            lCCY = Value
        End Set
    End Property

End Class
