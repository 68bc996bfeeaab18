Public Class PatternEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Values are set explicitly and are not contiguous. Palette events sit in the 300s, SDA/LDA in
    ''' the 400s, notes in the 200s and selector events in the 100s. A new member needs an unused
    ''' number, or two events could not be told apart.
    ''' </summary>
    Enum PatternEventType
        ZoomChange = 1

        '23 May 2006 - chart events
        paletteEntryChange = 300
        PaletteEntryCountChange = 301
        PaletteIndexChanged = 302
        PaletteMajorChange = 303

        '25 May 2006 - change SDA/LDA
        SDAChange = 400
        LDAChange = 401

        CurrentStitchTypeChange = 5
        ModeChange = 6
        AreaChange = 7
        OpenNoteForEdit = 8
        OpenDisplayOnlyNote = 9
        ObjectSelected = 10
        PropertyChange = 11
        TextRunChange = 12
        TextRunStart = 13
        TextRunClose = 14
        Resize = 15
        Clipped = 16
        Increased = 17
        Closing = 18
        BorderStatusChange = 20
        RulerStatusChange = 21
        ObjectChange = 22

        OverANote = 50
        OverAInstNote = 51

        'Undo

        UndoSet = 52

        Busy = 53
        NotBusy = 54

        'Build visible area for printing
        BuildVisibleArea = 56

        'Refresh the display - nothing really changed
        RefreshDisplay = 57

        '7 jul 2006
        'A change is signaled that led to a change in a bunch of other areas,
        'stay around stiches, area of change is mix of all active areas.
        MajorChange = 99

        'Selector created
        SelectorCreated = 100
        SelectorDestroyed = 101

        'Notes events
        NoteAdded = 201
        LineAdded = 202
        NoteIconDisplayChange = 203
        NoteRemoved = 204

    End Enum


    Public PatternArea As Rectangle
    'Using the Action object on the changed event a technique is established
    'to override the default undoing and redoing process.
    Public ActionObject As Object
    Public EventArg1 As String

    Private lTheEventType As PatternEventType
    ''' <summary>
    ''' Set only by the constructor.
    ''' </summary>
    Public ReadOnly Property TheEvent() As PatternEventType
        Get
            Return lTheEventType
        End Get
    End Property

    Private lEntryIndex As Integer
    Public Property PaletteIndex() As Integer
        Get
            Return lEntryIndex
        End Get
        Set(ByVal Value As Integer)
            lEntryIndex = Value
        End Set
    End Property

    Private lObjectIndex As Integer
    Public Property ObjectIndex() As Integer
        Get
            Return lObjectIndex
        End Get
        Set(ByVal Value As Integer)
            lObjectIndex = Value
        End Set
    End Property


    ''' <summary>
    ''' Indexes start at -1 so an index the raiser never set differs from entry or object 0.
    ''' EventArg1 starts empty rather than Nothing, and PatternArea starts as Rectangle.Empty.
    ''' </summary>
    Public Sub New(ByVal TheEventType As PatternEventType)
        lTheEventType = TheEventType
        lObjectIndex = -1
        lEntryIndex = -1
        EventArg1 = ""
        PatternArea = Rectangle.Empty
    End Sub

End Class
