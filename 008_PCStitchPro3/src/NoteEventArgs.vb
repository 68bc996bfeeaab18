''' <summary>
''' Event data for note changes. The event type is fixed at construction.
''' </summary>
Public Class NoteEventArgs
    Inherits EventArgs

    Public Enum NoteEventType
        Changed = 1
        IconChange = 2
        Destroy = 3
        ParentClosing = 4
    End Enum

    Private lTheEventType As NoteEventType

    Public Sub New(ByVal TheEventType As NoteEventType)
        lTheEventType = TheEventType
    End Sub

    Public ReadOnly Property TheEvent() As NoteEventType
        Get
            TheEvent = lTheEventType
        End Get
    End Property
End Class
