''' <summary>
''' The undo history of a pattern's background grid. Each change is recorded just before it is
''' made; the changes made until StopUndo form one undo step.
''' </summary>
Public Class UndoStack

    Public Enum UndoFunctions
        None = 0
        Stitches = 1
        MoveSelector = 2
    End Enum

    Private Class UndoStep
        Public theFunction As UndoFunctions
        Public Items As New ArrayList       'of UndoItem, in the order the changes were made
        Public SourceArea As Rectangle      'MoveSelector: the area the selector lifted, and what it held
        Public SourceGrid As aPatternGrid
        Public DropArea As Rectangle        'MoveSelector: where it was dropped, and what that held
        Public DropGrid As aPatternGrid
        Public ObjectCount As Integer = -1
    End Class

    Private Class UndoItem
        Public thePoint As aGridPoint       'a stitch: its cell and the stitches the cell held
        Public Stitches As ArrayList
        Public theItem As Object            'a knot, bead or line as drawn or erased
        Public Prior As Object              'the knot, bead or line that was there before, or Nothing
    End Class

    ''' <summary>
    ''' False while a pattern is being loaded or built, so nothing is recorded.
    ''' </summary>
    Public Enabled As Boolean = True
    Private lPattern As aPattern
    Private lSteps As New ArrayList
    Private lOpen As Boolean = False

    Public Sub New(ByVal thePattern As aPattern)
        lPattern = thePattern
    End Sub

    Public ReadOnly Property CanUndo() As Boolean
        Get
            Return lSteps.Count > 0
        End Get
    End Property

    Public ReadOnly Property UndoType() As UndoFunctions
        Get
            If lSteps.Count = 0 Then Return UndoFunctions.None
            Return CType(lSteps(lSteps.Count - 1), UndoStep).theFunction
        End Get
    End Property

    ''' <summary>
    ''' Records a stitch, knot or bead about to be drawn or erased on the background grid.
    ''' </summary>
    Public Sub AddStitch(ByVal theStitch As aStitch)
        If Not Enabled Then Exit Sub
        Dim theGrid As aPatternGrid = lPattern.theBackgroundGrid
        Dim item As New UndoItem
        Select Case theStitch.theType
            Case aStitch.stitchType.FrenchKnot
                item.theItem = New aFrenchKnot(theStitch)
                item.Prior = FindItem(theGrid.theFrenchKnots, item.theItem, New aFrenchKnot)
            Case aStitch.stitchType.Bead
                item.theItem = New aBead(theStitch)
                item.Prior = FindItem(theGrid.theBeads, item.theItem, New aBead)
            Case Else
                item.thePoint = New aGridPoint
                theStitch.thePoint.CopyTo(item.thePoint)
                item.Stitches = theGrid.GetStitches(theStitch.thePoint)
        End Select
        CurrentStep(UndoFunctions.Stitches).Items.Add(item)
    End Sub

    ''' <summary>
    ''' Records a line about to be drawn on the background grid.
    ''' </summary>
    Public Sub AddLine(ByVal theLine As aLine)
        If Not Enabled Then Exit Sub
        Dim item As New UndoItem
        Dim theOld As aLine = lPattern.theBackgroundGrid.GetLine(theLine)
        item.theItem = New aLine
        theLine.CopyTo(item.theItem)
        If Not theOld Is Nothing Then
            item.Prior = New aLine
            theOld.CopyTo(item.Prior)
        End If
        CurrentStep(UndoFunctions.Stitches).Items.Add(item)
    End Sub

    ''' <summary>
    ''' Records the area a selector lifts out of the background, before it is erased.
    ''' </summary>
    Public Sub AddMoveSelector(ByVal theArea As Rectangle)
        If Not Enabled Then Exit Sub
        lOpen = False
        Dim s As UndoStep = CurrentStep(UndoFunctions.MoveSelector)
        s.SourceArea = ClipToGrid(theArea)
        s.SourceGrid = lPattern.theBackgroundGrid.GetArea(s.SourceArea)
    End Sub

    ''' <summary>
    ''' The lifted area is about to be dropped at theArea: records what the drop will cover and
    ''' reopens the step, so the drop is undone with the lift.
    ''' </summary>
    Public Sub SwitchUndo(ByVal theArea As Rectangle)
        If UndoType <> UndoFunctions.MoveSelector Then Exit Sub
        Dim s As UndoStep = CType(lSteps(lSteps.Count - 1), UndoStep)
        If Not s.DropGrid Is Nothing Then Exit Sub
        s.DropArea = ClipToGrid(theArea)
        s.DropGrid = lPattern.theBackgroundGrid.GetArea(s.DropArea)
        s.ObjectCount = lPattern.theObjects.Count
        lOpen = True
    End Sub

    ''' <summary>
    ''' Ends the current step; the next change starts a new one.
    ''' </summary>
    Public Sub StopUndo()
        lOpen = False
    End Sub

    ''' <summary>
    ''' Drops the step still being recorded, if any.
    ''' </summary>
    Public Sub DeleteUndo()
        If lOpen And lSteps.Count > 0 Then lSteps.RemoveAt(lSteps.Count - 1)
        lOpen = False
    End Sub

    Public Sub Clear()
        lSteps.Clear()
        lOpen = False
    End Sub

    ''' <summary>
    ''' Puts the background grid back as it was before the last step. Returns False when there is
    ''' nothing to undo.
    ''' </summary>
    Public Function Undo() As Boolean
        If lSteps.Count = 0 Then Return False
        Dim s As UndoStep = CType(lSteps(lSteps.Count - 1), UndoStep)
        lSteps.RemoveAt(lSteps.Count - 1)
        lOpen = False
        Dim theGrid As aPatternGrid = lPattern.theBackgroundGrid
        Dim i As Integer
        For i = s.Items.Count - 1 To 0 Step -1
            UndoAnItem(theGrid, CType(s.Items(i), UndoItem))
        Next
        If s.ObjectCount >= 0 Then
            Do While lPattern.theObjects.Count > s.ObjectCount
                lPattern.theObjects.RemoveAt(lPattern.theObjects.Count - 1)
            Loop
        End If
        If Not s.DropGrid Is Nothing Then RestoreArea(theGrid, s.DropArea, s.DropGrid)
        If Not s.SourceGrid Is Nothing Then RestoreArea(theGrid, s.SourceArea, s.SourceGrid)
        Return True
    End Function

    Private Sub UndoAnItem(ByVal theGrid As aPatternGrid, ByVal item As UndoItem)
        Dim i As Integer
        If item.theItem Is Nothing Then
            Dim theNow As ArrayList = theGrid.GetStitches(item.thePoint)
            If Not theNow Is Nothing Then
                For i = 0 To theNow.Count - 1
                    theGrid.EraseStitch(CType(theNow(i), aStitch))
                Next
            End If
            If Not item.Stitches Is Nothing Then
                For i = 0 To item.Stitches.Count - 1
                    theGrid.SetStitch(CType(item.Stitches(i), aStitch))
                Next
            End If
        ElseIf TypeOf item.theItem Is aLine Then
            theGrid.EraseLine(CType(item.theItem, aLine))
            If Not item.Prior Is Nothing Then theGrid.SetLine(CType(item.Prior, aLine))
        Else
            ' A knot or bead: remove what is there now and put back what was there before.
            theGrid.EraseStitch(item.theItem)
            If Not item.Prior Is Nothing Then theGrid.SetStitch(item.Prior)
        End If
    End Sub

    Private Sub RestoreArea(ByVal theGrid As aPatternGrid, ByVal theArea As Rectangle, ByVal theCopy As aPatternGrid)
        If theArea.IsEmpty Then Exit Sub
        theGrid.EraseArea(theArea)
        theCopy.CopyTo(theGrid, theArea.Location)
    End Sub

    ''' <summary>
    ''' A copy of the live knot or bead in theList that sits where theItem does, or Nothing.
    ''' </summary>
    Private Function FindItem(ByVal theList As ArrayList, ByVal theItem As Object, ByVal theCopy As Object) As Object
        Dim i As Integer
        For i = theList.Count - 1 To 0 Step -1
            If Not theList(i).IsDeleted AndAlso theList(i).Equals(theItem) Then
                theList(i).CopyTo(theCopy)
                Return theCopy
            End If
        Next
        Return Nothing
    End Function

    Private Function ClipToGrid(ByVal theArea As Rectangle) As Rectangle
        Return Rectangle.Intersect(theArea, New Rectangle(0, 0, lPattern.theBackgroundGrid.Width, lPattern.theBackgroundGrid.Height))
    End Function

    ''' <summary>
    ''' The open step, or a new one of theFunction when none is open.
    ''' </summary>
    Private Function CurrentStep(ByVal theFunction As UndoFunctions) As UndoStep
        If lOpen And lSteps.Count > 0 Then Return CType(lSteps(lSteps.Count - 1), UndoStep)
        Dim s As New UndoStep
        s.theFunction = theFunction
        lSteps.Add(s)
        lOpen = True
        lPattern.RaiseAPatternEvent(New PatternEventArgs(PatternEventArgs.PatternEventType.UndoSet))
        Return s
    End Function

End Class
