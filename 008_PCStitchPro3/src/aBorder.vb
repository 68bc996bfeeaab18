Option Strict Off
Option Explicit On

Public Class aBorder

    ''' <summary>
    ''' The pattern that holds the border's stitches, lines, French knots and beads. pSetSize and
    ''' Adjust size it to LeftWidth+RepeatWidth+RightWidth by TopHeight+RepeatHeight+BottomHeight.
    ''' Its data is written into, and read back from, the same file as the border fields.
    ''' </summary>
    Public theBorderPattern As aPattern

    ''' <summary>
    ''' Every root save writes this as a fixed-length string at the very start of the file. MyLoad
    ''' reads back exactly Len of this text before it reads the version, but it does not compare the
    ''' bytes with this text.
    ''' </summary>
    Private Const PCS_BORDER_HEADER As String = "PCStitch Border File"

    'Private Declarations
    Public ID As String ' a unique string ID
    Public DefaultPath As String
    Public LoadStatus As aPattern.LoadStatus
    ''' <summary>
    ''' Save sets this from GetAppVersion each time, and every load sets it from the file. MyLoad
    ''' uses SaveVersion \ 10000 to pick the reader for the rest of the file.
    ''' </summary>
    Private SaveVersion As Integer   ' the version of this file

    ''' <summary>
    ''' Save writes this thumbnail into the file, and release 8/9 loads read it back. It stays
    ''' Nothing after a release 7 load, and theThumbNail then falls back to the pattern's own
    ''' thumbnail.
    ''' </summary>
    Private lThumb As Bitmap
    Private lLeftWidth As Integer
    Private lRightWidth As Integer
    Private lTopHeight As Integer
    Private lBottomHeight As Integer
    Private lRepeatWidth As Integer
    Private lRepeatHeight As Integer
    Private lTitle As String

    ''' <summary>
    ''' These are the eight border cells around the central repeat area, and CalcCellSize recomputes
    ''' them from the six sizes. Adjust takes copies of them before it resizes, so it knows where
    ''' each cell's content used to sit.
    ''' </summary>
    Private recUL As Rectangle
    Private recT As Rectangle
    Private recUR As Rectangle
    Private recR As Rectangle
    Private recLR As Rectangle
    Private recB As Rectangle
    Private recLL As Rectangle
    Private recL As Rectangle

    ''' <summary>
    ''' When True, the release readers call the pattern's QuickLoad instead of its Load. QuickLoad
    ''' sets this flag and both Load overloads clear it, so the flag only affects the next MyLoad.
    ''' </summary>
    Private lQuickLoadFlag As Boolean
    Private lpath As String

    'Public Declarations
    Public PatAdjustLeft As Integer
    Public PatAdjustRight As Integer
    Public PatAdjustTop As Integer
    Public PatAdjustBottom As Integer

    ' properties
    Public Property Title() As String
        Get
            Title = lTitle
        End Get
        Set(ByVal Value As String)
            ' Assigning an equal value returns early, so no MajorChange event fires. The event is
            ' also raised only when a pattern exists, so Init's assignment never raises anything
            ' on a new border.
            If lTitle = Value Then Exit Property
            lTitle = Value
            If Not theBorderPattern Is Nothing Then
                theBorderPattern.Title = lTitle
                Dim theArgs As New PatternEventArgs(PatternEventArgs.PatternEventType.MajorChange)
                theBorderPattern.RaiseAPatternEvent(theArgs)
            End If
        End Set
    End Property

    Public Property LeftWidth() As Integer
        Get
            LeftWidth = lLeftWidth
        End Get
        Set(ByVal Value As Integer)
            ' Each size setter only recomputes the cell rectangles. The pattern grid, the layout
            ' lines and the dead area change only through Adjust or a load, which both go through
            ' the resize steps.
            lLeftWidth = Value
            CalcCellSize()
        End Set
    End Property

    Public Property RightWidth() As Integer
        Get
            RightWidth = lRightWidth
        End Get
        Set(ByVal Value As Integer)
            lRightWidth = Value
            CalcCellSize()
        End Set
    End Property

    Public Property TopHeight() As Integer
        Get
            TopHeight = lTopHeight
        End Get
        Set(ByVal Value As Integer)
            lTopHeight = Value
            CalcCellSize()
        End Set
    End Property

    Public Property BottomHeight() As Integer
        Get
            BottomHeight = lBottomHeight
        End Get
        Set(ByVal Value As Integer)
            lBottomHeight = Value
            CalcCellSize()
        End Set
    End Property

    Public Property RepeatWidth() As Integer
        Get
            RepeatWidth = lRepeatWidth
        End Get
        Set(ByVal Value As Integer)
            lRepeatWidth = Value
            CalcCellSize()
        End Set
    End Property

    Public Property RepeatHeight() As Integer
        Get
            RepeatHeight = lRepeatHeight
        End Get
        Set(ByVal Value As Integer)
            lRepeatHeight = Value
            CalcCellSize()
        End Set
    End Property

    Public Property thePath() As String
        Get
            Return lpath
        End Get
        Set(ByVal Value As String)
            lpath = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the title plus .BDR, passed through MakeSafeFileName and joined to DefaultPath with
    ''' the platform separator. A root Save writes to this path, so a border whose title has changed
    ''' is saved under the new name.
    ''' </summary>
    Private ReadOnly Property FullFileName() As String
        Get
            Dim FileName As String
            FileName = lTitle & ".BDR"
            Call MakeSafeFileName(FileName)
            FullFileName = DefaultPath & System.IO.Path.DirectorySeparatorChar & FileName
        End Get
    End Property

    Private ReadOnly Property FileName() As String
        Get
            Return System.IO.Path.GetFileName(FullFileName)
        End Get
    End Property

    ''' <summary>
    ''' Unlike FileName, which is built from the title, this comes from lpath, the path last loaded
    ''' from or saved to.
    ''' </summary>
    Private ReadOnly Property FileNameWithoutExtension() As String
        Get
            Return System.IO.Path.GetFileNameWithoutExtension(lpath)
        End Get
    End Property

    Public ReadOnly Property theThumbNail() As Drawing.Bitmap
        Get
            ' There is no stored thumbnail before the first save, after a release 7 load, or on a
            ' freshly constructed border, so the pattern's thumbnail is used instead.
            If lThumb Is Nothing Then
                Return theBorderPattern.theThumbNail
            Else
                Return lThumb
            End If
        End Get
    End Property

    Public ReadOnly Property HasObjects() As Boolean
        Get
            Return theBorderPattern.HasObjects
        End Get

    End Property

    Public ReadOnly Property theSaveVersion() As Integer
        Get
            Return SaveVersion  ' the version of this file
        End Get
    End Property


    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

    ''' <summary>
    ''' Pattern settings are copied from PatWidthOptions before Initialize and before the file is
    ''' read, so the loaded data lands in a pattern set up with those options. The load's return
    ''' code is dropped here, but MyLoad records the outcome in LoadStatus.
    ''' </summary>
    Public Sub New(ByVal thePath As String, ByVal PatWidthOptions As aPattern, Optional ByVal QuickLoad As Boolean = False)
        MyBase.New()

        Dim FileName As String
        FileName = System.IO.Path.GetFileName(thePath)
        Dim theRet As Integer
        Call Init()
        theBorderPattern.CopyPatternSettingsFrom(PatWidthOptions)
        Call Initialize()
        If QuickLoad Then
            theRet = Me.QuickLoad(thePath)
        Else
            theRet = Me.Load(thePath)
        End If
    End Sub

    ''' <summary>
    ''' Each call creates a fresh aPattern marked as a Border. Clone disposes that pattern and
    ''' replaces it with a copy of another border's pattern.
    ''' </summary>
    Private Sub Init()

        lLeftWidth = 0
        lRightWidth = 0
        lTopHeight = 0
        lBottomHeight = 0
        lRepeatWidth = 0
        lRepeatHeight = 0
        PatAdjustTop = 0
        PatAdjustRight = 0
        PatAdjustBottom = 0
        PatAdjustLeft = 0

        Title = ""
        lpath = ""
        lQuickLoadFlag = False

        theBorderPattern = New aPattern
        theBorderPattern.thePatternType = aPattern.PatternType.Border
        LoadStatus = aPattern.LoadStatus.None

    End Sub

    Public Sub Initialize()
        theBorderPattern.Initialize()
    End Sub

    ''' <summary>
    ''' The function returns 201 without writing when the existing file is read-only; otherwise it
    ''' returns the nested pattern save's result. With a nonzero intParentFileNum the border is
    ''' written into a file the caller already has open, so nothing is deleted, opened or closed
    ''' here.
    ''' </summary>
    Public Function Save(Optional ByVal intParentFileNum As Integer = 0, Optional ByVal NoMessage As Boolean = False) As Integer

        Try
            ' The empty Then branch skips the read-only check for a border that has never been
            ' saved, and for a nested save. Otherwise the old file is deleted first, because
            ' Binary mode writes over the file in place and would leave old bytes beyond the end
            ' of a shorter new file.
            If lpath = "" OrElse intParentFileNum <> 0 Then
            Else
                Dim Attrib As System.IO.FileAttributes
                Attrib = System.IO.File.GetAttributes(lpath)
                If Attrib And System.IO.FileAttributes.ReadOnly Then
                    If Not NoMessage Then
                        Call PCSMessage(aPCSMessage.PCSMessageID.FILE_READONLY, System.IO.Path.GetFileName(lpath), "")
                    End If
                    Save = 201
                    Exit Function
                Else
                    Kill(lpath)
                End If
            End If
        Catch ex As Exception
            ' file did not exist, nothing to kill
        End Try

        Dim FileNum As Integer
        Dim retval As Integer
        Dim bOpenedFile As Boolean

        If intParentFileNum = 0 Then
            ' this is the root save file
            FileNum = FreeFile()
            ' A root save always replaces lpath with the title-derived path, so later loads and
            ' Equals use that path.
            lpath = FullFileName
            FileOpen(FileNum, lpath, OpenMode.Binary)
            bOpenedFile = True
        Else
            ' we were passed the file num of the save file
            FileNum = intParentFileNum
            bOpenedFile = False
        End If

        ' for historical reasons, the version is the second field
        FilePut(FileNum, PCS_BORDER_HEADER, , True)
        SaveVersion = GetAppVersion()
        FilePut(FileNum, SaveVersion)

        ' The write order must match LoadRel8Border exactly. After the header and version come the
        ' title, then left, right, top and bottom, then repeat width and repeat height as
        ' integers, then the thumbnail, then the pattern data.
        WriteStringBytes(FileNum, Title)
        FilePut(FileNum, lLeftWidth)
        FilePut(FileNum, lRightWidth)
        FilePut(FileNum, lTopHeight)
        FilePut(FileNum, lBottomHeight)
        FilePut(FileNum, lRepeatWidth)
        FilePut(FileNum, lRepeatHeight)

        ' The thumbnail is rebuilt from the current grid just before it is written, so the stored
        ' image matches the stored content.
        Call UpdateThumb()
        WriteBitmap(FileNum, lThumb)

        ' Fonts are not embedded in the pattern data that is written into a border file.
        theBorderPattern.thePalette.EmbedFonts = False

        ' save the pattern
        retval = theBorderPattern.Save("", FileNum)

        ' The file is closed only when this call opened it; a parent save closes its own file.
        If bOpenedFile Then
            FileClose(FileNum)
        End If

        Save = retval


    End Function

    ''' <summary>
    ''' This remembers the path and sets the quick-load flag, so the nested pattern is read with the
    ''' pattern's QuickLoad. The return codes are the same as MyLoad's.
    ''' </summary>
    Public Function QuickLoad(ByVal strFilePath As String) As Integer
        Dim theRetVal As Integer

        lQuickLoadFlag = True
        lpath = strFilePath
        theRetVal = MyLoad()

        QuickLoad = theRetVal
    End Function

    Public Overloads Function Load(ByVal strFilePath As String) As Integer

        Dim theRetVal As Integer
        lQuickLoadFlag = False
        lpath = strFilePath
        theRetVal = Me.Load()
        Return theRetVal

    End Function

    ''' <summary>
    ''' The load reads whatever thePath currently holds. A runtime error raised outside MyLoad's own
    ''' handler makes this return -1.
    ''' </summary>
    Public Overloads Function Load() As Integer

        On Error GoTo ErrHandler
        lQuickLoadFlag = False
        Return MyLoad()

ErrHandler:
        Load = -1
        Exit Function

    End Function

    ''' <summary>
    ''' The function returns -10 when the file does not exist, and InvalidFileFormat for an unknown
    ''' version or any runtime error while reading. Otherwise it returns the release reader's code,
    ''' which is also stored in LoadStatus.
    ''' </summary>
    Private Function MyLoad() As Integer

        On Error GoTo ErrHandler

        Dim openedFile As Boolean
        openedFile = True
        Dim intFnum As Integer, retcod As Integer
        Dim SRet As String

        If Not System.IO.File.Exists(thePath) Then
            Return -10
        End If

        intFnum = FreeFile()

        ' The buffer is sized to the header text, so the fixed-length read consumes exactly the
        ' header's bytes and leaves the file positioned at the version.
        SRet = Space(Len(PCS_BORDER_HEADER))
        FileOpen(intFnum, thePath, OpenMode.Binary, OpenAccess.Read)

        ' first get the version
        FileGet(intFnum, SRet, , True)
        FileGet(intFnum, SaveVersion)

        ' Integer division keeps only the leading release digit, so for example 80512 \ 10000 = 8
        ' selects the release 8 reader. Release 9 files share that reader.
        Select Case SaveVersion \ 10000
            Case 8, 9
                retcod = LoadRel8Border(intFnum)
            Case 7
                retcod = LoadRel7Border(intFnum)
            Case Else
                retcod = aPattern.LoadStatus.InvalidFileFormat
        End Select

        ' The pattern type is forced back to Border after the nested pattern load, whatever that
        ' load set.
        theBorderPattern.thePatternType = aPattern.PatternType.Border
        If openedFile Then FileClose(intFnum)

        LoadStatus = CType(retcod, aPattern.LoadStatus)
        Return retcod

ErrHandler:
        If openedFile Then FileClose(intFnum)
        LoadStatus = aPattern.LoadStatus.InvalidFileFormat
        Return aPattern.LoadStatus.InvalidFileFormat
    End Function

    ''' <summary>
    ''' This reads the fields in the same order Save writes them. The sizes are applied through
    ''' pSetSize, which resizes the grid and lays out the cells before the pattern data is read.
    ''' </summary>
    Private Function LoadRel8Border(ByVal intFnum As Integer) As Integer
        Dim retcod As Integer

        ' the border recs
        Title = ReadStringBytes(intFnum)
        FileGet(intFnum, lLeftWidth)
        FileGet(intFnum, lRightWidth)
        FileGet(intFnum, lTopHeight)
        FileGet(intFnum, lBottomHeight)
        FileGet(intFnum, lRepeatWidth)
        FileGet(intFnum, lRepeatHeight)

        Call CalcCellSize()
        Call pSetSize(lLeftWidth, lRightWidth, lTopHeight, lBottomHeight, lRepeatWidth, lRepeatHeight)

        ' The stored thumbnail sits between the sizes and the pattern data, so it must be read
        ' here to reach the pattern.
        ReadBitmap(intFnum, lThumb)

        If lQuickLoadFlag Then
            retcod = theBorderPattern.QuickLoad("", intFnum, -1, 0)
        Else
            retcod = theBorderPattern.Load("", intFnum, -1)
        End If

        LoadRel8Border = retcod
    End Function

    ''' <summary>
    ''' Release 7 files store the cells as inclusive rectangles rather than widths. This format has
    ''' no stored thumbnail, so lThumb is left untouched.
    ''' </summary>
    Private Function LoadRel7Border(ByVal intFnum As Integer) As Integer
        Dim retcod As Integer

        Dim theRect As RECT
        ReadRect(intFnum, theRect)
        ' The edges are inclusive, so a rectangle with Left 0 and Right 9 gives a width of 10. The
        ' first rectangle supplies both the left width and the top height.
        lLeftWidth = theRect.Right - theRect.Left + 1
        lTopHeight = theRect.Bottom - theRect.Top + 1

        ReadRect(intFnum, theRect)
        lRepeatWidth = theRect.Right - theRect.Left + 1

        ReadRect(intFnum, theRect)
        lRightWidth = theRect.Right - theRect.Left + 1

        ReadRect(intFnum, theRect)
        lRepeatHeight = theRect.Bottom - theRect.Top + 1

        ReadRect(intFnum, theRect)
        lBottomHeight = theRect.Bottom - theRect.Top + 1

        ' The last three rectangles carry nothing used here. They are read only to advance the
        ' file position to the title.
        ReadRect(intFnum, theRect)
        ReadRect(intFnum, theRect)
        ReadRect(intFnum, theRect)
        Title = SReadStringBytes(intFnum)

        Call CalcCellSize()
        Call pSetSize(lLeftWidth, lRightWidth, lTopHeight, lBottomHeight, lRepeatWidth, lRepeatHeight)

        If lQuickLoadFlag Then
            retcod = theBorderPattern.QuickLoad("", intFnum, -1, 0)
        Else
            retcod = theBorderPattern.Load("", intFnum, -1)
        End If

        LoadRel7Border = retcod
    End Function

    ''' <summary>
    ''' For example, with l=10, rw=20, r=10, t=5, rh=15 and b=5, the pattern is resized to 40 by 25.
    ''' The layout lines and dead area are then redrawn for those sizes.
    ''' </summary>
    Private Sub pSetSize(ByVal l As Integer, _
            ByVal r As Integer, ByVal t As Integer, _
            ByVal b As Integer, ByVal rw As Integer, _
            ByVal rh As Integer)

        Dim newwidth As Integer
        Dim newheight As Integer

        Dim pt1, pt2 As Point
        pt1 = New Point
        pt2 = New Point

        lLeftWidth = l
        lRightWidth = r
        lTopHeight = t
        lBottomHeight = b
        lRepeatWidth = rw
        lRepeatHeight = rh

        Call CalcCellSize()

        newwidth = lLeftWidth + lRepeatWidth + lRightWidth
        newheight = lTopHeight + lRepeatHeight + lBottomHeight
        theBorderPattern.Resize(newwidth, newheight)

        Call SetupPatternLayout()

    End Sub

    ''' <summary>
    ''' Calling Adjust on the new border's empty pattern sets the six sizes, the cell rectangles and
    ''' the layout. That pattern is then disposed and replaced by a clone of this one. Title is set
    ''' after the replacement, so its change event goes to the cloned pattern. The path is not
    ''' copied.
    ''' </summary>
    Public Function Clone() As aBorder
        Dim rval As New aBorder
        With Me
            rval.Adjust(.lLeftWidth, .lRightWidth, .lTopHeight, .lBottomHeight, .lRepeatWidth, .lRepeatHeight)
            rval.theBorderPattern.Dispose()
            rval.theBorderPattern = theBorderPattern.Clone()
            rval.Title = .lTitle
            rval.DefaultPath = .DefaultPath
        End With
        Return rval

    End Function

    ''' <summary>
    ''' A temporary 40 by 40 pattern gets this border applied to it, and that pattern is rendered as
    ''' the thumbnail. The previous bitmap is disposed before it is replaced.
    ''' </summary>
    Public Sub UpdateThumb()

        Dim tpattern As New aPattern
        Dim tthumb As aThumbnail

        Call tpattern.Initialize(40, 40, 12, 12)
        Call tpattern.ApplyBorder(Me, True)
        If Not lThumb Is Nothing Then lThumb.Dispose()

        tthumb = New aThumbnail(tpattern)
        lThumb = tthumb.GetThumbnail
        DebugImage(lThumb)

        tthumb.Dispose()
        tpattern.Dispose()
        tpattern = Nothing

        tthumb.Dispose()

    End Sub

    ''' <summary>
    ''' The call moves each of the eight cells' contents to the cell's new position. For example,
    ''' growing the left width from 10 to 12 moves the top cell's X from 10 to 12, so its stitches
    ''' shift right by 2. Content that falls outside a smaller new cell is dropped.
    ''' </summary>
    Public Sub Adjust(ByVal newL As Integer, ByVal newR As Integer, ByVal newT As Integer, ByVal newB As Integer, ByVal newRW As Integer, ByVal newRH As Integer)

        ' merges the objects into the background grid
        ' gets the grid copies in a rectangle to move
        ' clears the background grid
        ' resets the border size
        ' replaces the background grid copy to the new size

        Call CalcCellSize()

        Dim otherbead As aBead
        Dim othercount As Integer
        Dim otherFK As aFrenchKnot
        Dim otherLine As aLine
        Dim RectList As New ArrayList

        Dim theObjects As ArrayList
        Dim ithrec, newrec As Rectangle
        Dim oldbggrid As aPatternGrid
        Dim recDeltaX, recDeltaY As Integer
        ' get the old background grid, this has all of the objects
        oldbggrid = theBorderPattern.theBackgroundGrid.Clone

        ' Rectangle is a structure, so RectList keeps copies of the old cells. The CalcCellSize at
        ' the top of the method makes them reflect the sizes in force before this change. The
        ' index order here must match the Select Case below.
        RectList.Add(recUL)
        RectList.Add(recT)
        RectList.Add(recUR)
        RectList.Add(recR)
        RectList.Add(recLR)
        RectList.Add(recB)
        RectList.Add(recLL)
        RectList.Add(recL)

        ' clear the background grid
        Call theBorderPattern.theBackgroundGrid.Clear()

        ' The new sizes are stored only after the old grid has been copied and cleared. The
        ' earlier snapshot therefore still describes the old layout.
        lLeftWidth = newL
        lRightWidth = newR
        lTopHeight = newT
        lBottomHeight = newB
        lRepeatWidth = newRW
        lRepeatHeight = newRH

        CalcCellSize()

        Dim newwidth, newheight As Integer

        ' Events are paused so the resize and every SetStitch and SetLine call do not each notify
        ' listeners. A single Resize event is raised once the rebuild is done.
        Call theBorderPattern.PauseEvents()

        newwidth = lLeftWidth + lRepeatWidth + lRightWidth
        newheight = lTopHeight + lRepeatHeight + lBottomHeight
        theBorderPattern.Resize(newwidth, newheight)

        Call SetupPatternLayout()

        Dim ctr As Integer
        For ctr = 0 To 7


            ' newrec is the cell's old rectangle and ithrec is its new one. Their origins give the
            ' offset applied to everything found in the old cell.
            newrec = RectList.Item(ctr)

            Select Case ctr
                Case 0
                    ithrec = recUL
                Case 1
                    ithrec = recT
                Case 2
                    ithrec = recUR
                Case 3
                    ithrec = recR
                Case 4
                    ithrec = recLR
                Case 5
                    ithrec = recB
                Case 6
                    ithrec = recLL
                Case 7
                    ithrec = recL
            End Select
            Dim tstitch As aStitch

            ' The offset is the new origin minus the old one. For example, a stitch at x=15 in a
            ' top cell that moved from X 10 to 12 lands at x=17. It is kept only if the new cell
            ' contains it.
            recDeltaX = ithrec.X - newrec.X
            recDeltaY = ithrec.Y - newrec.Y
            theObjects = oldbggrid.GetStitchesInArea(newrec)
            If Not theObjects Is Nothing Then

                For othercount = 0 To theObjects.Count - 1
                    tstitch = theObjects(othercount)
                    tstitch.thePoint.X = tstitch.thePoint.X + recDeltaX
                    tstitch.thePoint.Y = tstitch.thePoint.Y + recDeltaY
                    If ithrec.Contains(tstitch.thePoint.X, tstitch.thePoint.Y) Then
                        theBorderPattern.theBackgroundGrid.SetStitch(tstitch)
                    End If
                Next othercount
            End If

            theObjects = oldbggrid.GetLinesInArea(newrec)
            If Not theObjects Is Nothing Then

                For othercount = 0 To theObjects.Count - 1
                    ' Lines, French knots and beads are copied into new objects before they are
                    ' shifted. A line is shifted at both endpoints and kept only if it lies wholly
                    ' within the new cell.
                    otherLine = New aLine
                    CType(theObjects.Item(othercount), aLine).CopyTo(otherLine)
                    otherLine.Point1.X = otherLine.Point1.X + recDeltaX
                    otherLine.Point1.Y = otherLine.Point1.Y + recDeltaY
                    otherLine.Point2.X = otherLine.Point2.X + recDeltaX
                    otherLine.Point2.Y = otherLine.Point2.Y + recDeltaY
                    If otherLine.IsWithin(ithrec) Then
                        theBorderPattern.theBackgroundGrid.SetLine(otherLine)
                    End If
                Next othercount
            End If

            theObjects = oldbggrid.GetFrenchKnotsInArea(newrec)


            If Not theObjects Is Nothing Then
                For othercount = 0 To theObjects.Count - 1
                    otherFK = New aFrenchKnot
                    CType(theObjects.Item(othercount), aFrenchKnot).CopyTo(otherFK)
                    otherFK.thePoint.X = otherFK.thePoint.X + recDeltaX
                    otherFK.thePoint.Y = otherFK.thePoint.Y + recDeltaY
                    If otherFK.IsWithin(ithrec) Then
                        theBorderPattern.theBackgroundGrid.SetStitch(otherFK)
                    End If
                Next othercount
            End If

            ' The bead lookup uses the same old rectangle as newrec, read straight from RectList.
            theObjects = oldbggrid.GetBeadsInArea(CType(RectList.Item(ctr), Rectangle))
            If Not theObjects Is Nothing Then
                For othercount = 0 To theObjects.Count - 1
                    otherbead = New aBead
                    CType(theObjects.Item(othercount), aBead).CopyTo(otherbead)
                    otherbead.thePoint.X = otherbead.thePoint.X + recDeltaX
                    otherbead.thePoint.Y = otherbead.thePoint.Y + recDeltaY
                    If otherbead.IsWithin(ithrec) Then
                        theBorderPattern.theBackgroundGrid.SetStitch(otherbead)
                    End If
                Next othercount
            End If

        Next

        Call theBorderPattern.ResumeEvents()

        ' The Resize event covers the whole new pattern area, starting from the origin.
        Dim newarg As New PatternEventArgs(PatternEventArgs.PatternEventType.Resize)
        newarg.PatternArea.X = 0
        newarg.PatternArea.Y = 0
        newarg.PatternArea.Width = newwidth
        newarg.PatternArea.Height = newheight
        theBorderPattern.RaiseAPatternEvent(newarg)

    End Sub

    Public Sub MergeObjectsToBackground()
        theBorderPattern.MergeAllObjectsToBackground()
    End Sub

    ''' <summary>
    ''' For example, with left 10, repeat 20 and right 10, the vertical layout lines fall at x=10
    ''' and x=30. A side whose size is zero gets no line. The dead area is the central repeat
    ''' rectangle.
    ''' </summary>
    Private Sub SetupPatternLayout()

        ' sets up the layout lines

        Dim theRect As Rectangle
        Dim w, h As Integer

        w = lLeftWidth + lRepeatWidth + lRightWidth
        h = lTopHeight + lRepeatHeight + lBottomHeight

        theBorderPattern.ClearLayoutLines(aLine.aLineType.LayoutLine)

        Dim p1, p2 As Point
        If lLeftWidth > 0 Then
            p1.X = lLeftWidth
            p1.Y = 0
            p2.X = lLeftWidth
            p2.Y = h
            theBorderPattern.SetLayoutLine(p1, p2, aLine.aLineType.LayoutLine)
        End If

        If lRightWidth > 0 Then
            p1.X = w - lRightWidth
            p1.Y = 0
            p2.X = w - lRightWidth
            p2.Y = h
            theBorderPattern.SetLayoutLine(p1, p2, aLine.aLineType.LayoutLine)
        End If

        If lTopHeight > 0 Then
            p1.X = 0
            p1.Y = lTopHeight
            p2.X = w
            p2.Y = lTopHeight
            theBorderPattern.SetLayoutLine(p1, p2, aLine.aLineType.LayoutLine)
        End If

        If lBottomHeight > 0 Then
            p1.X = 0
            p1.Y = h - lBottomHeight
            p2.X = w
            p2.Y = h - lBottomHeight
            theBorderPattern.SetLayoutLine(p1, p2, aLine.aLineType.LayoutLine)
        End If

        Call theBorderPattern.TurnOffBoldGridlines()

        ' set the dead area
        theRect.X = lLeftWidth
        theRect.Y = lTopHeight
        theRect.Width = lRepeatWidth
        theRect.Height = lRepeatHeight
        theBorderPattern.DefineDeadArea(theRect)

    End Sub

    ''' <summary>
    ''' For example, with left 10, repeat width 20, right 10, top 5, repeat height 15 and bottom 5,
    ''' recUR starts at X=30 and recLR at Y=20. The central repeat area is not one of the eight
    ''' cells.
    ''' </summary>
    Private Sub CalcCellSize()

        'the 8 cells compose the border. They are LeftTop, MidTop, RightTop, Right, RightBottom, MidBottom, LeftBottom, and Left
        'the only middle cell is the deadzone or repeatzone.
        recUL.X = 0
        recUL.Y = 0
        recUL.Width = lLeftWidth
        recUL.Height = lTopHeight

        recT.X = lLeftWidth
        recT.Y = 0
        recT.Width = lRepeatWidth
        recT.Height = lTopHeight

        recUR.X = lLeftWidth + lRepeatWidth
        recUR.Y = 0
        recUR.Width = lRightWidth
        recUR.Height = lTopHeight

        recR.X = lLeftWidth + lRepeatWidth
        recR.Y = lTopHeight
        recR.Width = lRightWidth
        recR.Height = lRepeatHeight

        recLR.X = lLeftWidth + lRepeatWidth
        recLR.Y = lTopHeight + lRepeatHeight
        recLR.Width = lRightWidth
        recLR.Height = lBottomHeight

        recB.X = lLeftWidth
        recB.Y = lTopHeight + lRepeatHeight
        recB.Width = lRepeatWidth
        recB.Height = lBottomHeight

        recLL.X = 0
        recLL.Y = lTopHeight + lRepeatHeight
        recLL.Width = lLeftWidth
        recLL.Height = lBottomHeight

        recL.X = 0
        recL.Y = lTopHeight
        recL.Width = lLeftWidth
        recL.Height = lRepeatHeight

    End Sub

    ''' <summary>
    ''' Two borders are equal when their paths match, ignoring case. Titles, sizes and pattern
    ''' content are not compared.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim retval As Boolean
        retval = False
        If UCase(thePath) = UCase(CType(obj, aBorder).thePath) Then
            retval = True
        End If
        Return retval
    End Function


End Class
