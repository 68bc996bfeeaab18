Public Class aLibrarian
    Public theItems As New ArrayList ' holds a collection of aLibrarianentries, of course!
    Public SelectedIndex As Integer 'The selected item in library.
    Dim lDir As String 'This is the directory that this Li is currently set to scan to flesh out the collection.
    Dim GR As Drawing.Graphics ' needed for pattern loading

    Public Property theDirectory() As String
        Get
            Return lDir
        End Get
        Set(ByVal Value As String)
            Dim ldirchanged As Boolean = False
            ' Rescan only when the path actually changes, so setting the same folder again keeps
            ' the current entries and selection. VB treats Nothing and "" as equal here, so a
            ' first assignment of "" triggers no scan.
            If lDir <> Value Then
                ldirchanged = True
            End If
            ' The path is stored before scanning; if the scan throws, the path is reset so that
            ' setting it again rescans.
            lDir = Value
            If ldirchanged = True Then
                Try
                    LoadFromDirectory(lDir)
                Catch
                    lDir = Nothing
                    Throw
                End Try
            End If
        End Set
    End Property


    Sub New(theGR As Drawing.Graphics)
        GR = theGR
        SelectedIndex = -1 'signal nothing calculated!
    End Sub


    Private Sub LoadFromDirectory(lPath As String)
        'Scans this directory and adds all PCStitch3 patterns to the collection, updating as it goes.
        theItems.Clear() 'kill current collection and start again.
        SelectedIndex = -1
        Dim lE As aLibrarianEntry
        Dim iLoop As Integer
        ' Only the top folder is searched. This throws if the folder is missing, and by then the
        ' old entries are already cleared.
        Dim rList() As String = IO.Directory.GetFiles(lPath, "*.pat") 'get all files.
        For iLoop = 0 To rList.GetUpperBound(0)
            'now, create a librarian entry for this one.
            lE = New aLibrarianEntry
            lE.LoadFromPattern(GR, rList(iLoop))
            theItems.Add(lE)
        Next
        ' An empty folder leaves SelectedIndex at -1, never 0.
        If theItems.Count > 0 Then
            SelectedIndex = 0 'by default, select the top item.
        Else
            SelectedIndex = -1
        End If

    End Sub

End Class
Public Class aLibrarianEntry
    Public theTitle As String = ""
    Public thePath As String = "" 'Path and filename.
    Public theThumb As Bitmap 'Consider using fixed size however.

    Sub New()

    End Sub

    Public Sub LoadFromPattern(theGR As Drawing.Graphics, lstrPath As String)
        Dim lPat As New aPattern
        lPat.Initialize(lstrPath, True)
        theTitle = lPat.Title
        thePath = lstrPath
        theThumb = lPat.theThumbNail
        lPat = Nothing
    End Sub

End Class

Public Class LibraryEventArgs
    Inherits EventArgs

    Private lTheEventType As LibraryEventType

    Public Enum LibraryEventType
        SelectedEntryChange = 1
        EntryAdded = 2
        EntryRemoved = 3
        EntryModified = 4
        LibraryModified = 5
    End Enum

    Public ReadOnly Property TheEvent() As LibraryEventType
        Get

            Return lTheEventType

        End Get
    End Property

    Public Sub New(ByVal TheEventType As PCStitch_Pro_3.LibraryEventArgs.LibraryEventType)
        lTheEventType = TheEventType

    End Sub

    ''' <summary>
    ''' This is not set by the constructor and stays 0 until the caller assigns it.
    ''' </summary>
    Public EntryIndex As Integer 'The entry on which the event took place.

End Class
