''' <summary>
''' Event data naming which kind of pattern-image change happened, fixed at construction, plus an
''' affected rectangle that senders may fill in afterward.
''' </summary>
Public Class PatImageEventArgs
   Inherits EventArgs
   Public ImageArea As System.Drawing.Rectangle
   Private lTheEventType As PatImageEventType
   Public ReadOnly Property TheEvent() As PatImageEventType
      Get
         Return lTheEventType
      End Get
   End Property
    Public Sub New(ByVal TheEventType As PatImageEventType)
        MyBase.New()
        lTheEventType = TheEventType
        ' Starts empty until the sender assigns the changed region.
        ImageArea = System.Drawing.Rectangle.Empty
    End Sub
    Public Enum PatImageEventType As Integer
        Resize = 1
        AreaChange = 2
        Redraw = 3
        MajorChange = 99
    End Enum
End Class 'PatImageEventArgs
