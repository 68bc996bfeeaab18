' Keeps an in-memory list of border entries (title, thumbnail, file path, save version), one per
' .BDR file in theBasePath. Load scans that folder, quick-loads each file into an aBorder and adds
' an entry for each good one, holding back per-entry events until the end. Full aBorder objects
' are built from an entry's path only when GetBorder asks for one. RemoveEntry deletes the file
' and its entry, UpdateEntry merges a saved border back in or appends it, and ValidateEntries
' prunes entries whose files have disappeared. Changes are announced through BorderChange.
Option Strict Off
Option Explicit On

Imports System.IO

Public Class aBorderCollection
    'NEW TO R4...borders are now saved as individual files in \Borders folder
    Public Description As String = "PCStitch Borders"
    Public InstallationID As String
    ''' <summary>
    ''' Folder that Load searches for *.BDR files; it is also handed to each border built by
    ''' GetBorder as its DefaultPath.
    ''' </summary>
    Public theBasePath As String
    ''' <summary>
    ''' Passed to every aBorder constructor; New marks it as a border-type pattern.
    ''' </summary>
    Public DefaultPattern As aPattern
    Private theBorders As New ArrayList()
    ''' <summary>
    ''' Index into theBorders. Load sets it to -1 when no border files load.
    ''' </summary>
    Private lSelectedIndex As Integer
    Private lCurrentBorder As aBorder
    ''' <summary>
    ''' True only while Load runs, so AddEntry and UpdateEntry skip their per-entry events and Load
    ''' can raise a single event at the end.
    ''' </summary>
    Private PauseMyEvents As Boolean
    Public Event BorderChange As BorderEventHandler

    Public ReadOnly Property EntryCount() As Integer
        Get
            If theBorders IsNot Nothing Then
                Return theBorders.Count
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property HasOldBorders As Boolean
        Get
            'used during installation checks...do we have any borders that were saved with an earlier version
            Dim lCurrentVersion As Integer = GetAppVersion() \ 10000
            Dim lOldVersion As Boolean = False
            For i As Integer = 0 To theBorders.Count - 1
                Dim theEntry As aBorderEntry = theBorders(i)
                Dim lVersion As Integer = theEntry.theVersion \ 10000
                If lVersion < lCurrentVersion Then
                    lOldVersion = True
                    ' Setting i to Count ends the loop after the first old entry, because Next
                    ' then steps past the bound.
                    i = theBorders.Count
                End If
            Next i
            Return lOldVersion
        End Get
    End Property

    Public Property SelectedIndex() As Integer
        Get
            Return lSelectedIndex
        End Get
        Set(ByVal value As Integer)
            If value >= 0 And value <= (theBorders.Count) Then
                ' The event fires only when the index actually changes, and it is not held back by
                ' PauseMyEvents.
                If value <> lSelectedIndex Then
                    Dim eBorder As BorderEventArgs = New BorderEventArgs(BorderEventArgs.BorderEventType.SelectedEntryChange)
                    lSelectedIndex = value
                    RaiseMyEvent(eBorder)
                End If
            End If
        End Set
    End Property

    Public Sub New()
        DefaultPattern = New aPattern
        DefaultPattern.thePatternType = aPattern.PatternType.Border
        PauseMyEvents = False
    End Sub

    Public Sub Initialize()

    End Sub

    ''' <summary>
    ''' Each call builds a fresh aBorder from the entry's file rather than returning a stored
    ''' object.
    ''' </summary>
    Public Function GetCurrentBorder() As aBorder
        Return GetBorder(lSelectedIndex)
    End Function

    Public Function GetBorder(ByVal theIndex As Integer) As aBorder
        Dim theReturnedBorder As aBorder = Nothing

        If theIndex >= 0 And theIndex < theBorders.Count Then
            Dim theEntry As aBorderEntry = theBorders.Item(theIndex)
            ' Load passes True to this constructor and then checks for QuickLoaded; here False is
            ' passed.
            theReturnedBorder = New aBorder(theEntry.thePath, DefaultPattern, False)
            theReturnedBorder.DefaultPath = theBasePath
        End If
        Return theReturnedBorder
    End Function

    Public Function GetCurrentBorderEntry() As aBorderEntry
        Dim theReturnedBorderEntry As aBorderEntry = Nothing

        If lSelectedIndex >= 0 And lSelectedIndex < theBorders.Count Then
            theReturnedBorderEntry = theBorders.Item(lSelectedIndex)
        End If
        Return theReturnedBorderEntry
    End Function

    Public Function GetEntry(ByVal theIndex As Integer) As aBorderEntry
        Dim theReturnedBorderEntry As aBorderEntry = Nothing

        If theIndex >= 0 And theIndex < theBorders.Count Then
            theReturnedBorderEntry = theBorders.Item(theIndex)
        End If
        Return theReturnedBorderEntry
    End Function

    ''' <summary>
    ''' Matches by path, ignoring case (see aBorderEntry.Equals). The whole list is scanned, so if
    ''' several entries match, the last one is removed.
    ''' </summary>
    Public Sub RemoveEntry(ByVal theBorderEntry As aBorderEntry)
        Dim lIndex As Integer = -1

        'determine index of the picture to be deleted...
        For i As Integer = 0 To theBorders.Count - 1
            Dim lEntry As aBorderEntry = theBorders.Item(i)
            If theBorderEntry.Equals(lEntry) Then
                lIndex = i
            End If
        Next

        'delete sourcepic entry
        If lIndex >= 0 Then
            RemoveEntry(lIndex)
        End If
    End Sub

    Public Sub RemoveEntry(ByVal theBorder As aBorder)
        Dim lIndex As Integer = -1

        ' Unlike the entry overload, this stops at the first entry whose path matches the border's
        ' path.
        For i As Integer = 0 To theBorders.Count - 1
            Dim thePictureEntry As aBorderEntry = theBorders.Item(i)
            If thePictureEntry.EqualsBorder(theBorder) Then
                lIndex = i
                i = theBorders.Count
            End If
        Next
        If lIndex >= 0 Then
            RemoveEntry(lIndex)
        End If
    End Sub

    Public Sub RemoveEntry()
        RemoveEntry(lSelectedIndex)
    End Sub

    ''' <summary>
    ''' The file check must pass before anything happens; if it returns False, neither the file nor
    ''' the entry is removed.
    ''' </summary>
    Public Sub RemoveEntry(ByVal theIndex As Integer)

        If theIndex >= 0 And theIndex < theBorders.Count Then
            'delete the picture file from the hard drive...
            Dim theEntry As aBorderEntry = theBorders.Item(theIndex)
            If theEntry IsNot Nothing Then
                If Not DocumentFileCheck(theEntry.thePath, True) Then Exit Sub
            End If
            Try
                ' A failed delete is reported through PCSMessage, but the entry is still removed
                ' from the list.
                If theEntry.thePath <> "" Then Kill(theEntry.thePath)
            Catch ex As Exception
                PCSMessage(aPCSMessage.PCSMessageID.GENERIC, ex.Message, "")
            End Try
            theEntry = Nothing

            'delete individual sourcepic for baseFile
            theBorders.RemoveAt(theIndex)
            ' Also drops any other entries whose files no longer exist, so the count can fall by
            ' more than one.
            ValidateEntries()

            Dim eBorder As BorderEventArgs = New BorderEventArgs(BorderEventArgs.BorderEventType.EntryCountChanged)
            RaiseMyEvent(eBorder)
        End If
    End Sub


    ''' <summary>
    ''' Unlike HasOldBorders, this compares the full version number, so a border saved by an older
    ''' build of the same major version is also re-saved. It returns 0 when nothing was needed or
    ''' the save worked. Otherwise it returns Save's code and leaves the entry unchanged. The index
    ''' must be valid, because Item is called without a bounds check.
    ''' </summary>
    Public Function UpdateOldBorder(ByVal lIndex As Integer) As Integer
        Dim lReturnVal As Integer = 0

        'used during install
        'look at the version of the border...if less than our current
        'version, need to update to the current version
        Dim lCurrentVersion As Integer = GetAppVersion()
        Dim theEntry As aBorderEntry = theBorders.Item(lIndex)
        Dim lVersion As Integer = theEntry.theVersion
        If lVersion < lCurrentVersion Then
            Dim theOldBorder As aBorder = GetBorder(lIndex)
            'make call to resave the border...ensure new version
            lReturnVal = theOldBorder.Save(0, True)
            If lReturnVal <> 0 Then Return lReturnVal

            'update the entry information..
            UpdateEntry(theOldBorder)
        End If

        Return lReturnVal
    End Function

    Public Sub UpdateEntry(ByVal theBorder As aBorder)
        Dim lFoundIt As Boolean = False

        For Each thePictureEntry As aBorderEntry In theBorders
            ' The path identifies the entry, so the entry's title, thumbnail, path and version are
            ' refreshed from the border in place.
            If thePictureEntry.EqualsBorder(theBorder) Then
                lFoundIt = True
                thePictureEntry.Title = theBorder.Title
                thePictureEntry.theImage = theBorder.theThumbNail
                thePictureEntry.thePath = theBorder.thePath
                thePictureEntry.theVersion = theBorder.theSaveVersion
                Exit For
            End If
        Next
        ValidateEntries()

        ' A border with no matching path is appended; AddEntry then raises its own
        ' EntryCountChanged instead of EntryModified.
        If Not lFoundIt Then
            AddEntry(theBorder)
        Else
            If Not PauseMyEvents Then
                Dim eBorder As BorderEventArgs = New BorderEventArgs(BorderEventArgs.BorderEventType.EntryModified)
                RaiseMyEvent(eBorder)
            End If
        End If
    End Sub

    Public Sub AddEntry(ByVal theBorder As aBorder)
        If theBorder Is Nothing Then Exit Sub
        ' Nothing checks for duplicates, so adding a border whose path is already listed creates a
        ' second entry.
        Dim thePictureEntry As aBorderEntry = New aBorderEntry(theBorder.Title, theBorder.theThumbNail, theBorder.thePath)
        thePictureEntry.theVersion = theBorder.theSaveVersion

        theBorders.Add(thePictureEntry)

        If Not PauseMyEvents Then
            Dim eBorder As BorderEventArgs = New BorderEventArgs(BorderEventArgs.BorderEventType.EntryCountChanged)
            RaiseMyEvent(eBorder)
        End If
    End Sub

    Private Sub ValidateEntries()
        'verify that the picture has a file
        'if not, delete the entry from our collection
        For i As Integer = theBorders.Count - 1 To 0 Step -1
            Dim lEntry As aBorderEntry = theBorders.Item(i)
            Dim lPath As String = lEntry.thePath

            If lPath <> "" Then
                If Not File.Exists(lPath) Then
                    theBorders.RemoveAt(i)
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Returns the cached thumbnail stored in the entry without reading the border file; an
    ''' out-of-range index gives Nothing.
    ''' </summary>
    Public Function GetEntryImage(ByVal EntryIndex As Integer) As Bitmap
        If EntryIndex >= 0 And EntryIndex < theBorders.Count Then
            Dim theEntry As aBorderEntry = theBorders.Item(EntryIndex)
            Return theEntry.theImage
        Else
            Return Nothing
        End If
    End Function

    Private Sub RaiseMyEvent(ByVal e As BorderEventArgs)
        RaiseEvent BorderChange(Me, e)
    End Sub

    Public Sub Load()
        Dim lFiles As New ArrayList
        Dim lFileN As String

        theBorders.Clear()
        PauseMyEvents = True

        'need to enumerate the files in the base folder...
        Dim theFile As String = theBasePath & IO.Path.DirectorySeparatorChar & "*.BDR"

        ' Dir with a pattern starts the search, and each Dir() with no argument returns the next
        ' match until it returns "". All names are gathered before any border is built.
        lFileN = Dir(theFile)
        Do Until lFileN = ""
            lFiles.Add(lFileN)
            lFileN = Dir()
        Loop

        For Each theFile In lFiles
            Dim theFileN As String = theBasePath & IO.Path.DirectorySeparatorChar & theFile
            Dim newBorder As New aBorder(theFileN, DefaultPattern, True)

            ' Files that do not reach QuickLoaded status are skipped without any message.
            If newBorder IsNot Nothing AndAlso newBorder.LoadStatus = aPattern.LoadStatus.QuickLoaded Then
                AddEntry(newBorder)
            End If
        Next


        If theBorders.Count > 0 Then
            ' This goes through the property, so SelectedEntryChange is raised if the index was
            ' not already 0, even though events are still paused.
            SelectedIndex = 0
        Else
            lSelectedIndex = -1
        End If
        PauseMyEvents = False
        ' A single EntryCountChanged replaces the per-entry events that were held back, and it is
        ' raised only when at least one border loaded.
        If theBorders.Count > 0 Then
            Dim eBorder As BorderEventArgs = New BorderEventArgs(BorderEventArgs.BorderEventType.EntryCountChanged)
            RaiseMyEvent(eBorder)
        End If
    End Sub

    Delegate Sub BorderEventHandler(ByVal sender As Object, ByVal e As BorderEventArgs)

End Class

''' <summary>
''' A lightweight list record for one border file. Its path is its identity, and the full border is
''' loaded from that path when needed.
''' </summary>
Public Class aBorderEntry
    Public Title As String
    Public theImage As Bitmap
    Public thePath As String
    Public theVersion As Integer

    Public Sub New(ByVal lTitle As String, ByVal lImage As Bitmap, ByVal lPath As String)
        Me.Title = lTitle
        Me.theImage = lImage
        Me.thePath = lPath
    End Sub

    Public Function EqualsBorder(ByVal theBorder As aBorder) As Boolean
        Dim lEqual As Boolean = False

        ' UCase on both sides makes the path comparison case-insensitive, so "A.BDR" and "a.bdr"
        ' match.
        If UCase(thePath) = UCase(theBorder.thePath) Then
            lEqual = True
        End If

        Return lEqual
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim lEqual As Boolean = False

        ' obj is cast to aBorderEntry without a type check. Two entries are equal when their paths
        ' match ignoring case, whatever their titles or images.
        If UCase(thePath) = UCase(CType(obj, aBorderEntry).thePath) Then
            lEqual = True
        End If
        Return lEqual
    End Function

End Class
