''' <summary>
''' Event data holding one event kind, fixed at construction and read-only afterwards; the only
''' defined kind is a save request.
''' </summary>
Public Class ParentEventArgs
    Inherits EventArgs

    Enum ParentEventType
        SaveRequest = 1
    End Enum

    Private lTheEvent As ParentEventType
    Public ReadOnly Property TheEvent() As ParentEventType
        Get
            Return lTheEvent
        End Get
    End Property

    Public Sub New(ByVal theEventType As ParentEventType)
        lTheEvent = theEventType
    End Sub

End Class
