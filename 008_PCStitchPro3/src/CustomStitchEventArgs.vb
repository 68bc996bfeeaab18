''' <summary>
''' Carries which kind of custom-stitch change happened (selection, entry count or entry
''' modification) to event handlers; the kind is fixed when the object is built and read back
''' through TheEvent.
''' </summary>
Public Class CustomStitchEventArgs
    Inherits System.EventArgs
    Public Enum CustomStitchEventType
        SelectedEntryChange = 1
        EntryCountChanged = 2
        EntryModified = 3
    End Enum

    Private lTheEventType As CustomStitchEventType
    Private lEntryIndex As Integer

    Public Sub New(ByVal TheEventType As CustomStitchEventType)
        lTheEventType = TheEventType
    End Sub

    Public ReadOnly Property TheEvent() As CustomStitchEventType
        Get
            Return lTheEventType
        End Get
    End Property
End Class
