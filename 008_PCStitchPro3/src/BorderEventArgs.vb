''' <summary>
''' Carries a border change to event handlers: the kind of change is fixed when the object is built
''' and read back through TheEvent, while callers set EntryIndex directly.
''' </summary>
Public Class BorderEventArgs
    Inherits EventArgs

    Private lTheEventType As BorderEventType

    Public Enum BorderEventType
        SelectedEntryChange = 1
        EntryCountChanged = 2
        EntryModified = 3
    End Enum

    Public EntryIndex As Integer

    Public Sub New(ByVal TheEventType As BorderEventType)

        '
        ' Store the specified arguments
        '
        lTheEventType = TheEventType

    End Sub

    Public ReadOnly Property TheEvent() As BorderEventType
        Get
            Dim Result As BorderEventType

            Result = lTheEventType

            TheEvent = Result

        End Get
    End Property
End Class
