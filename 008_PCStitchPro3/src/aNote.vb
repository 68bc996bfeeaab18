''' <summary>
''' A note the designer drops on the pattern (shown as an icon at thePatternLocation) or the
''' instruction note that goes with a custom stitch or object. Editing tools listen to NoteChange.
''' </summary>
Public Class aNote

    Public Enum aNoteType
        PatternNote = 0
        ObjectInstructionNote = 1
    End Enum

    Public Delegate Sub NoteEventHandler(ByVal sender As Object, ByVal e As NoteEventArgs)
    Public Event NoteChange As NoteEventHandler

    ''' <summary>
    ''' Position in the pattern's theNotes list, kept by the pattern.
    ''' </summary>
    Public Index As Integer
    Public theNoteType As aNoteType
    Public thePatternLocation As aGridPoint

    Private lTitle As String
    Private lText As String
    Private lIconVisible As Boolean
    Private Shared lIcon As Icon

    Public Sub New()
        Index = -1
        theNoteType = aNoteType.PatternNote
        thePatternLocation = New aGridPoint(0, 0, aGridPoint.subPoint.UpperLeft)
        lTitle = ""
        lText = ""
        lIconVisible = True
    End Sub

    Public Property Title() As String
        Get
            Return lTitle
        End Get
        Set(ByVal Value As String)
            lTitle = Value
            RaiseNoteEvent(NoteEventArgs.NoteEventType.Changed)
        End Set
    End Property

    ''' <summary>
    ''' The body of the note (rich text as the notes pane writes it).
    ''' </summary>
    Public Property theText() As String
        Get
            Return lText
        End Get
        Set(ByVal Value As String)
            lText = Value
            RaiseNoteEvent(NoteEventArgs.NoteEventType.Changed)
        End Set
    End Property

    ''' <summary>
    ''' The icon is hidden while the note is being dragged.
    ''' </summary>
    Public Property IconVisible() As Boolean
        Get
            Return lIconVisible
        End Get
        Set(ByVal Value As Boolean)
            lIconVisible = Value
            RaiseNoteEvent(NoteEventArgs.NoteEventType.IconChange)
        End Set
    End Property

    Public ReadOnly Property theIcon() As Icon
        Get
            If lIcon Is Nothing Then lIcon = New Icon(SystemIcons.Information, 16, 16)
            Return lIcon
        End Get
    End Property

    Public Sub ChangePatternLocationTo(ByVal thePoint As aGridPoint)
        thePoint.CopyTo(thePatternLocation)
        RaiseNoteEvent(NoteEventArgs.NoteEventType.IconChange)
    End Sub

    ''' <summary>
    ''' Tells listeners (an open editor) that the pattern holding the note is closing.
    ''' </summary>
    Public Sub ParentPatternClosing()
        RaiseNoteEvent(NoteEventArgs.NoteEventType.ParentClosing)
    End Sub

    ''' <summary>
    ''' Deletes the note: whoever holds it (the pattern, a custom stitch) lets it go.
    ''' </summary>
    Public Sub Destroy()
        RaiseNoteEvent(NoteEventArgs.NoteEventType.Destroy)
    End Sub

    Public Sub CopyTo(ByVal theNote As aNote)
        theNote.theNoteType = theNoteType
        thePatternLocation.CopyTo(theNote.thePatternLocation)
        theNote.lTitle = lTitle
        theNote.lText = lText
        theNote.lIconVisible = lIconVisible
    End Sub

    Private Sub RaiseNoteEvent(ByVal theType As NoteEventArgs.NoteEventType)
        RaiseEvent NoteChange(Me, New NoteEventArgs(theType))
    End Sub

    ''' <summary>
    ''' Reads what Save writes. No event is raised.
    ''' </summary>
    Public Sub Load(ByVal intFnum As Integer)
        Dim lintTemp As Integer
        FileGet(intFnum, lintTemp)
        theNoteType = CType(lintTemp, aNoteType)
        lTitle = DiskFuncs.ReadStringBytes(intFnum)
        lText = DiskFuncs.ReadStringBytes(intFnum)
        thePatternLocation.Load(intFnum)
        lIconVisible = True
    End Sub

    Public Sub Save(ByVal intFnum As Integer)
        FilePut(intFnum, CInt(theNoteType))
        DiskFuncs.WriteStringBytes(intFnum, lTitle)
        DiskFuncs.WriteStringBytes(intFnum, lText)
        thePatternLocation.Save(intFnum)
    End Sub

End Class

''' <summary>
''' The instruction note of a custom stitch or object placed in a pattern, found by the object's ID.
''' </summary>
Public Class aInstructionNote
    Public theNote As aNote
    Public theID As String

    Public Sub New(ByVal theNoteIn As aNote, ByVal anID As String)
        theNote = theNoteIn
        theID = anID
    End Sub
End Class
