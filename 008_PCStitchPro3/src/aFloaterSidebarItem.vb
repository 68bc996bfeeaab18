''' <summary>
''' aPCSWait reports the progress of a long operation by raising PCSWaitUpdate with a
''' PCSMessageEventArgs that names the kind of change. StartWait and EndWait mark the start and end
''' of the work, SetupMinMax stores the range, and each Value assignment sends the new value along
''' with the stored range. Because the range lives in aPCSWait's fields, SetupMinMax should come
''' before Value updates, or listeners see Min and Max as zero. Events are raised synchronously on
''' the caller's thread, and with no handler attached RaiseEvent does nothing.
''' </summary>
Public Class PCSMessageEventArgs
    Inherits EventArgs
    'See PCSWaitUpdate for the use of the message event
    Private lTheEventType As MessageEventType
    Public ReadOnly Property TheEvent() As MessageEventType
        Get
            Return lTheEventType
        End Get
    End Property

    ''' <summary>
    ''' Min and Max are filled only for ValueChange and MinMaxChange; StartWait and EndWait events
    ''' leave them at zero.
    ''' </summary>
    Private lMin As Integer
    Public Property Min() As Integer
        Get
            Return lMin
        End Get
        Set(ByVal value As Integer)
            lMin = value
        End Set
    End Property

    Private lMax As Integer
    Public Property Max() As Integer
        Get
            Return lMax
        End Get
        Set(ByVal value As Integer)
            lMax = value
        End Set
    End Property

    Private lValue As Integer
    Public Property Value() As Integer
        Get
            Return lValue
        End Get
        Set(ByVal value As Integer)
            lValue = value
        End Set
    End Property

    Sub New(ByVal TheEventType As MessageEventType)
        lTheEventType = TheEventType
    End Sub

    Public Enum MessageEventType
        StartWait = 1
        EndWait = 2
        ValueChange = 3
        MinMaxChange = 4
    End Enum
End Class

Public Class aPCSWait
    Private lMin As Integer
    Private lMax As Integer
    Private lValue As Integer

    Public Delegate Sub WaitEventHandler(ByVal sender As Object, ByVal e As PCSMessageEventArgs)
    Public Event PCSWaitUpdate As WaitEventHandler

    Public Property Value() As Integer
        Get
            Return lValue
        End Get
        Set(ByVal aValue As Integer)
            ' The event is raised on every assignment, even when the value has not changed.
            lValue = aValue
            Dim theArgs As PCSMessageEventArgs = New PCSMessageEventArgs(PCSMessageEventArgs.MessageEventType.ValueChange)
            theArgs.Min = lMin
            theArgs.Max = lMax
            theArgs.Value = lValue
            RaiseMyEvent(theArgs)
        End Set
    End Property

    Public ReadOnly Property HasMinMax() As Boolean
        Get
            ' Only Max decides this: SetupMinMax(0, 0) or never calling it gives False, whatever
            ' Min holds.
            If (lMax > 0) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public Sub SetupMinMax(ByVal theMin As Integer, ByVal theMax As Integer)
        Dim theArgs As PCSMessageEventArgs

        lMin = theMin
        lMax = theMax
        theArgs = New PCSMessageEventArgs(PCSMessageEventArgs.MessageEventType.MinMaxChange)
        theArgs.Min = lMin
        theArgs.Max = lMax
        RaiseMyEvent(theArgs)
    End Sub


    Public Sub StartWait()
        Dim theArgs As PCSMessageEventArgs
        theArgs = New PCSMessageEventArgs(PCSMessageEventArgs.MessageEventType.StartWait)
        RaiseMyEvent(theArgs)
    End Sub

    Public Sub EndWait()
        Dim theArgs As PCSMessageEventArgs
        theArgs = New PCSMessageEventArgs(PCSMessageEventArgs.MessageEventType.EndWait)
        RaiseMyEvent(theArgs)
    End Sub

    Private Sub RaiseMyEvent(ByVal e As PCSMessageEventArgs)
        RaiseEvent PCSWaitUpdate(Me, e)
    End Sub
End Class
