''' <summary>
''' Event data for palette changes. The event type is fixed at construction.
''' </summary>
Public Class PaletteEventArgs
    Inherits EventArgs

    Public Enum PaletteEventType
        SelectedIndexChange = 1
        paletteDisplayChange = 2
        paletteEntryCountChange = 3
        paletteEntryChange = 4
        paletteEntryDisplayChange = 5
        paletteEntrySymbolChange = 6
        MajorChange = 99
    End Enum

    Private lTheEventType As PaletteEventType

    ''' <summary>
    ''' Not set by the constructor, so it stays 0 unless the raiser assigns it.
    ''' </summary>
    Public EntryIndex As Integer

    Public Sub New(ByVal TheEventType As PaletteEventType)
        lTheEventType = TheEventType
    End Sub

    Public ReadOnly Property TheEvent() As PaletteEventType
        Get
            TheEvent = lTheEventType
        End Get
    End Property
End Class

''' <summary>
''' Event data for changes to one palette entry or one of its symbols.
''' </summary>
Public Class PaletteEntryEventArgs
    Inherits EventArgs

    Public Enum PaletteEntryEventType
        DisplayInfoChange = 1
        SymbolChange = 2
        MajorChange = 3
        InfoChange = 4
        UserSortValueChange = 5
    End Enum

    Private lTheEventType As PaletteEntryEventType

    ''' <summary>
    ''' The sort value before a UserSortValueChange.
    ''' </summary>
    Public OldSortValue As Integer

    Public Sub New(ByVal TheEventType As PaletteEntryEventType)
        lTheEventType = TheEventType
    End Sub

    Public ReadOnly Property TheEvent() As PaletteEntryEventType
        Get
            TheEvent = lTheEventType
        End Get
    End Property
End Class
