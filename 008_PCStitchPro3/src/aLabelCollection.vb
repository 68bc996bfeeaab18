''' <summary>
''' Holds text labels, each covering a rectangle of grid cells, and finds the label under a grid
''' point. SetLabel appends a label and widens AllLabelsRec, a bounding box over every label added
''' since construction, where an X of -1 means no label has been added yet. GetOverLabel tests that
''' box first and only then searches the labels themselves, newest first. Dispose hands each label's
''' disposal to ClearAllLabels. The cloth counts are only stored and read back here.
''' </summary>
Public Class aLabelCollection

    Implements IDisposable

    Private lLabels As ArrayList
    Private lCCX, lCCY As Integer
    ''' <summary>
    ''' Box covering every label added since construction; an X of -1 means none has been added, and
    ''' GetOverLabel relies on that.
    ''' </summary>
    Private AllLabelsRec As Rectangle
    Private Disposed As Boolean = False
    Public Sub New()
        PCStitchDEBUG.DebugInfo("New Instance:", "aLabelCollection")
        AllLabelsRec.X = -1
        lLabels = New ArrayList()
    End Sub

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
    Public ReadOnly Property theLables() As ArrayList
        Get
            Return lLabels
        End Get
    End Property

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.Disposed Then
            If disposing Then
            End If
            ' Runs only on the first call, because Disposed is set afterwards and guards it, and
            ' runs whether or not disposing is True.
            ClearAllLabels()
            PCStitchDEBUG.DebugInfo("Disposed: aLabelCollection", "")
        End If
        Disposed = True
    End Sub
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        ' Do not change  this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Public Sub SetLabel(ByVal theNote As aLabel)
        ' The first label's rectangle becomes the box, and later ones are merged with
        ' Rectangle.Union. For example, a box of (2,2,3,3) and a label at (10,1,2,2) give
        ' (2,1,10,4).
        If AllLabelsRec.X = -1 Then
            AllLabelsRec.X = theNote.theLoc.X
            AllLabelsRec.Y = theNote.theLoc.Y
            AllLabelsRec.Width = theNote.theLoc.Width
            AllLabelsRec.Height = theNote.theLoc.Height
        Else
            Dim newRec As Rectangle = Rectangle.Union(AllLabelsRec, theNote.theLoc)
            AllLabelsRec.X = newRec.X
            AllLabelsRec.Y = newRec.Y
            AllLabelsRec.Width = newRec.Width
            AllLabelsRec.Height = newRec.Height
        End If
        lLabels.Add(theNote)
    End Sub
    ''' <summary>
    ''' The corners may come in any order, and the label covers both corner cells. For example, pt1
    ''' (5,7) and pt2 (2,3) give X 2, Y 3, Width 4 and Height 5.
    ''' </summary>
    Public Sub SetLabel(ByVal NoteText As String, ByVal pt1 As Point, ByVal pt2 As Point, Optional ByVal T As aLabelCollection.aLabel.aLabelType = aLabelCollection.aLabel.aLabelType.Standard)
        Dim NewPt1, NewPt2 As Point
        Dim theNewLabel As New aLabelCollection.aLabel
        NewPt1.X = Math.Min(pt1.X, pt2.X)
        NewPt1.Y = Math.Min(pt1.Y, pt2.Y)
        NewPt2.X = Math.Max(pt1.X, pt2.X)
        NewPt2.Y = Math.Max(pt1.Y, pt2.Y)
        theNewLabel.theText = NoteText
        theNewLabel.theLoc.X = NewPt1.X
        theNewLabel.theLoc.Y = NewPt1.Y
        theNewLabel.theLoc.Width = NewPt2.X - NewPt1.X + 1
        theNewLabel.theLoc.Height = NewPt2.Y - NewPt1.Y + 1
        theNewLabel.theLabelType = T
        SetLabel(theNewLabel)
    End Sub

    Public Sub ClearAllLabels()
        Dim theNote As aLabelCollection.aLabel
        For Each theNote In lLabels
            theNote.Dispose()
        Next
        lLabels.Clear()

    End Sub
    Public Function GetOverLabel(ByVal thePoint As aGridPoint) As aLabelCollection.aLabel
        Dim drawAt As Point
        ' With no label added, the bounding box is unset and nothing can match.
        If AllLabelsRec.X = -1 Then
            Return Nothing
        End If
        drawAt.X = thePoint.X
        drawAt.Y = thePoint.Y
        ' Points outside the bounding box skip the search. Inside it, labels are tried from the
        ' last one added, so a newer label overlapping an older one wins.
        If AllLabelsRec.Contains(drawAt) Then
            Dim i As Integer
            For i = lLabels.Count - 1 To 0 Step -1
                Dim theNote As aLabelCollection.aLabel = lLabels(i)
                If theNote.theLoc.Contains(drawAt) Then
                    Return theNote
                End If
            Next
        End If
        Return Nothing
    End Function

    Public Class aLabel
        Implements IDisposable
        Public theText As String
        Public theLoc As Rectangle
        Public theLabelType As aLabelCollection.aLabel.aLabelType = aLabelCollection.aLabel.aLabelType.UNKNOWN
        Private Disposed As Boolean = False
        ''' <summary>
        ''' A new label sits at -1,-1 with zero size until its location is set.
        ''' </summary>
        Public Sub New()
            theText = ""
            theLoc.X = -1
            theLoc.Y = -1
            theLoc.Width = 0
            theLoc.Height = 0
        End Sub
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            If Not Me.Disposed Then
                If disposing Then
                End If
            End If
            Disposed = True
        End Sub
        Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
            ' Do not change  this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Public Enum aLabelType
            UNKNOWN = 0
            Standard = 1
            Character = 2
        End Enum

    End Class
End Class
