''' <summary>
''' Keeps an in-memory list of custom stitch entries read from a folder of *.CXS files, tracks which
''' entry is selected, and reports selection, count and edit changes through the CustomStitchChange
''' event. Load fills the list from theBasePath through Add and then selects the first entry. Add
''' gives a new stitch an ID and saves it, while Replace saves a stitch that already has one.
''' Entries are fully loaded only on demand: the selection setter, CurrentStitch and ResaveAll call
''' Load when NeedsLoaded is set, while the GetEntry functions read an entry as it stands.
''' theBasePath and InstallationID should be set before Load or Add.
''' </summary>
Public Class aCustomStitchCollection

    Public theBasePath As String
    Public DefaultPattern As aPattern

    Public InstallationID As String

    Private theStitches As New ArrayList

    Public ReadOnly Property EntryCount() As Integer
        Get
            If Not theStitches Is Nothing Then
                Return theStitches.Count
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' -1 means nothing is selected.
    ''' </summary>
    Private lSelectedIndex As Integer = -1
    Public Property SelectedIndex() As Integer
        Get
            Return lSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            ' Value must index an existing entry, because the lookup below happens after the index
            ' is stored and the event raised; clearing the selection is therefore done by writing
            ' lSelectedIndex directly, as Load and Remove do.
            If Value <> lSelectedIndex Then
                Dim ce As New CustomStitchEventArgs(CustomStitchEventArgs.CustomStitchEventType.SelectedEntryChange)
                lSelectedIndex = Value
                RaiseMyEvent(ce)
                lCurrentStitch = CType(theStitches.Item(Value), aCustomStitch)
                If lCurrentStitch.NeedsLoaded Then lCurrentStitch.Load()
            End If
        End Set
    End Property

    Private lCurrentStitch As aCustomStitch
    Public Function CurrentStitch() As aCustomStitch
        Dim lastCS As aCustomStitch = Nothing
        ' Returns Nothing when nothing is selected (-1) or the index is past the end of the list.
        If lSelectedIndex >= 0 And lSelectedIndex < theStitches.Count Then
            lastCS = CType(theStitches.Item(lSelectedIndex), aCustomStitch)
            If lastCS.NeedsLoaded Then lastCS.Load()
        End If
        Return lastCS
    End Function

    Public Sub New()
        DefaultPattern = New aPattern
    End Sub
    Public Sub Load()
        theStitches.Clear()

        Dim t As Integer

        ' theBasePath must be set first. Only *.CXS files (the name Save gives them) in this folder are read, not subfolders.
        Dim files() As String = System.IO.Directory.GetFiles(theBasePath, "*.CXS")

        Dim tcs As aCustomStitch
        For t = 0 To files.GetUpperBound(0)
            tcs = New aCustomStitch
            tcs.Initialize(Me.DefaultPattern)
            Dim ret As Integer = tcs.QuickLoad(files(t))
            Me.Add(tcs)
            ' Lets the UI process messages between files, so handlers of the EntryCountChanged
            ' event raised by each Add can run during a long load.
            System.Windows.Forms.Application.DoEvents()

        Next

        ' Reset first so that assigning 0 counts as a change and raises SelectedEntryChange even
        ' if entry 0 was selected before the reload.
        lSelectedIndex = -1
        If theStitches.Count > 0 Then
            Me.SelectedIndex = 0
        Else
            lSelectedIndex = -1
        End If
    End Sub
    Public Sub Replace(ByVal cs As aCustomStitch)
        ' An empty ID marks a stitch not yet stored, so it goes through Add; otherwise it is saved
        ' in place and stays where it is in the list.
        If cs.ID = "" Then
            Me.Add(cs)
        Else
            cs.Save()
            ' if the name changes, we have to raise events...
            Dim ce As New CustomStitchEventArgs(CustomStitchEventArgs.CustomStitchEventType.EntryModified)
            RaiseMyEvent(ce)
        End If
    End Sub

    Public Sub Add(ByVal cs As aCustomStitch)
        Dim n As Date = Date.Now
        ' The parts are not zero-padded, so month 1 with day 12 and month 11 with day 2 both give
        ' 112; the counter below separates clashes within the list.
        Dim dates As String = n.Month & n.Day & n.Year & n.Hour & n.Minute & n.Second
        Dim counter As Long = 0
        Dim IDstring As String = cs.ID
        Dim tcs As aCustomStitch
        Dim z As Integer

        If IDstring = "" Then
            IDstring = InstallationID & "?" & dates & "?" & counter & "CST"
            For z = 0 To theStitches.Count - 1
                tcs = CType(theStitches.Item(z), aCustomStitch)
                If tcs.ID = IDstring Then
                    counter = counter + 1
                    IDstring = InstallationID & "?" & dates & "?" & counter & "CST"
                    ' After Next increments z, the scan restarts at 0, so each new counter value
                    ' is checked against every entry.
                    z = -1
                End If
            Next
            cs.ID = IDstring
            cs.Save()
        End If

        theStitches.Add(cs)
        Dim ce As New CustomStitchEventArgs(CustomStitchEventArgs.CustomStitchEventType.EntryCountChanged)
        RaiseMyEvent(ce)
    End Sub
    Public Sub Remove(ByVal cs As aCustomStitch)
        Dim t As Integer
        Dim tcs As aCustomStitch
        Dim removal As Integer = -1
        For t = 0 To theStitches.Count - 1
            tcs = CType(theStitches.Item(t), aCustomStitch)
            If tcs.Equals(cs) Then
                removal = t
                ' Ends the loop after the first match.
                t = theStitches.Count
            End If
        Next
        If removal >= 0 Then
            theStitches.Item(removal) = Nothing
            theStitches.RemoveAt(removal)
            ' Removing the selected entry selects the first one left, which raises
            ' SelectedEntryChange. Removing an earlier entry shifts the index down so it still
            ' points at the same stitch.
            If removal = Me.lSelectedIndex Then
                Me.lCurrentStitch = Nothing
                Me.lSelectedIndex = -1
                If theStitches.Count > 0 Then
                    Me.SelectedIndex = 0
                End If
            ElseIf removal < Me.lSelectedIndex Then
                Me.lSelectedIndex = Me.lSelectedIndex - 1
            End If
        End If
        ' Raised even when cs was not found in the list.
        Dim ce As New CustomStitchEventArgs(CustomStitchEventArgs.CustomStitchEventType.EntryCountChanged)
        RaiseMyEvent(ce)

    End Sub

    ''' <summary>
    ''' An out-of-range index gives an empty string instead of throwing. The size and thumbnail
    ''' functions do the same with an empty string and Nothing.
    ''' </summary>
    Public Function GetEntryName(ByVal EntryIndex As Integer) As String
        Dim tcs As aCustomStitch
        If EntryIndex >= 0 And EntryIndex < theStitches.Count Then

            tcs = CType(theStitches.Item(EntryIndex), aCustomStitch)

            GetEntryName = tcs.Name
        Else
            GetEntryName = ""
        End If

    End Function
    Public Function GetEntrySize(ByVal EntryIndex As Integer) As String
        Dim tcs As aCustomStitch
        If EntryIndex >= 0 And EntryIndex < theStitches.Count Then
            tcs = CType(theStitches.Item(EntryIndex), aCustomStitch)
            ' For example, a pattern 40 wide and 30 high gives "40 x 30".
            GetEntrySize = tcs.theStitchPat.Width & " x " & tcs.theStitchPat.Height
        Else
            GetEntrySize = ""
        End If
    End Function
    Public Function GetEntryThumbnail(ByVal EntryIndex As Integer) As Bitmap
        Dim tcs As aCustomStitch
        If EntryIndex >= 0 And EntryIndex < theStitches.Count Then
            tcs = CType(theStitches.Item(EntryIndex), aCustomStitch)
            GetEntryThumbnail = tcs.theThumbnail
        Else
            GetEntryThumbnail = Nothing
        End If
    End Function

    Public Delegate Sub CustomStitchEventHandler(ByVal sender As Object, ByVal e As CustomStitchEventArgs)

    Public Event CustomStitchChange As CustomStitchEventHandler

    Private Sub RaiseMyEvent(ByVal e As CustomStitchEventArgs)
        RaiseEvent CustomStitchChange(Me, e)
    End Sub

    Public Sub ResaveAll()
        Dim tc As aCustomStitch

        For Each tc In theStitches
            ' Loads each entry fully before saving, so the data written back is the full entry and
            ' not only what QuickLoad read.
            If tc.NeedsLoaded Then tc.Load()
            tc.Save()
        Next
    End Sub
End Class
