''' <summary>
''' Carries one TextRunEventType value, fixed by the constructor and exposed only through the
''' read-only TheEvent property, so handlers can tell which kind of change was raised.
''' </summary>
Public Class TextRunEventArgs
    Inherits EventArgs
    Enum TextRunEventType
        TextChange = 1
        PropertyChange = 2
        RunStarted = 3
        RunClosed = 4
        cursorChange = 5
    End Enum
    Private lTheEventType As TextRunEventType

    Public Sub New(ByVal TheEventType As TextRunEventType)
        lTheEventType = TheEventType
    End Sub
    Public ReadOnly Property TheEvent() As TextRunEventType
        Get
            TheEvent = lTheEventType
        End Get
    End Property

End Class
