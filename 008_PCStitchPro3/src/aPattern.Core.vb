Partial Public Class aPattern
    Implements IDisposable

    Public Event PatternChange As PatternEventHandler
    Public Event NotifyParent As ParentEventHandler

    Public DEBUG_ID As Integer
    Private Shared lNextDebugID As Integer = 0
    Private lPauseCount As Integer
    Private lMode As PatternMode
    Private lHighlightIndex As Integer
    Private lHighlightSetting As Integer
    Private lDisplayGridLines As Boolean
    Private lDisplayOffset As Point
    Private lClothColor As Color
    Private lLabels As aLabelCollection
    Private WithEvents lActiveTextRun As PCSText
    Private lDisposed As Boolean = False

    Private Const PCS_REL9PAT As String = "PCStitch 09 Pattern File"
    Private Const HEADER_LEN As Integer = 55
    ''' <summary>
    ''' The layout of the release 9 body; CheckForMinorUpdate asks for an update above this.
    ''' </summary>
    Private Const PATTERN_FILE_VERSION As Integer = 2

#Region "Creation"
    ''' <summary>
    ''' An empty pattern (no size, no palette entries): Initialize gives it a size, Load fills it.
    ''' </summary>
    Public Sub New()
        lNextDebugID += 1
        DEBUG_ID = lNextDebugID
        PCStitchDEBUG.DebugInfo("New Instance:", "aPattern")
        Security = New aPatternSecurity
        myPalette = New Palette
        theObjects = New ArrayList
        theNotes = New ArrayList
        theInstructionNotes = New ArrayList
        theUndoStack = New UndoStack(Me)
        MirrorPoint = New aGridPoint
        lLabels = New aLabelCollection
        lClothCountX = 14
        lClothCountY = 14
        theBackgroundGrid = New aPatternGrid(0, 0, 0, 0, lClothCountX, lClothCountY)
        theBackgroundGrid.IsBackgroundGrid = True
        thePageLayout = New aPageLayout(0, 0, lClothCountX, lClothCountY)
        lZoom = 100
        lSDA = StitchesRenderAs.SolidBlocks
        lLDA = LinesRenderAs.FlossColorWithStyle
        lMode = PatternMode.Stitches
        lCurrentStitchType = aStitch.stitchType.Full
        lLastFlossStitchType = aStitch.stitchType.Full
        lHighlightIndex = -1
        lDisplayGridLines = True
        lClothColor = Color.White
        lNormalGridLineWidth = 1
        lNormalGridLineColor = Color.Gray
        lBoldGridLineWidth = 2
        lBoldGridLineColor = Color.Black
        lXBoldLinesAt = 10
        lYBoldLinesAt = 10
        lPath = ""
        ID = ""
        Title = ""
        Author = ""
        Copyright = ""
        Fabric = ""
        Instructions = ""
        KeyWords = ""
        WebSite = ""
        thePatternType = PatternType.Pattern
    End Sub

    ''' <summary>
    ''' A new pattern of the default size from the options, with the sixteen starting colours.
    ''' </summary>
    Public Sub Initialize()
        Initialize(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatWidth).theNumber, _
                   PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatHeight).theNumber, _
                   PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatClothCountX).theNumber, _
                   PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatClothCountY).theNumber)
        If gFlossLists Is Nothing Then gFlossLists = New AvailableColors
        InitializePattern(Me)
    End Sub

    Public Sub Initialize(ByVal theWidth As Integer, ByVal theHeight As Integer, ByVal theClothCountX As Integer, ByVal theClothCountY As Integer)
        ClothCountX = theClothCountX
        ClothCountY = theClothCountY
        Resize(theWidth, theHeight)
    End Sub

    ''' <summary>
    ''' A pattern read from thePathName; with QuickLoad only its header (title, thumbnail).
    ''' </summary>
    Public Function Initialize(ByVal thePathName As String, ByVal QuickLoad As Boolean) As Integer
        If QuickLoad Then Return Me.QuickLoad(thePathName, 0, -1, 0)
        Return Load(thePathName, 0, -1)
    End Function

    ''' <summary>
    ''' Takes the display and palette settings of thePattern (not its content).
    ''' </summary>
    Public Sub CopyPatternSettingsFrom(ByVal thePattern As aPattern)
        With thePattern
            lNormalGridLineWidth = .lNormalGridLineWidth
            lNormalGridLineColor = .lNormalGridLineColor
            lBoldGridLineWidth = .lBoldGridLineWidth
            lBoldGridLineColor = .lBoldGridLineColor
            lXBoldLinesAt = .lXBoldLinesAt
            lYBoldLinesAt = .lYBoldLinesAt
            lZoom = .lZoom
            lSDA = .lSDA
            lLDA = .lLDA
            lDisplayGridLines = .lDisplayGridLines
            lClothColor = .lClothColor
            lHighlightSetting = .lHighlightSetting
            myPalette.DefaultBeadWidth = .myPalette.DefaultBeadWidth
            myPalette.DefaultBeadHeight = .myPalette.DefaultBeadHeight
            myPalette.UseSystemObjSizes = .myPalette.UseSystemObjSizes
            myPalette.EmbedFonts = .myPalette.EmbedFonts
            .myPalette.CopySettingsTo(myPalette)
        End With
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If lDisposed Then Exit Sub
        lDisposed = True
        If Not myPalette Is Nothing Then myPalette.Dispose()
        For Each o As aPatternObject In theObjects
            o.Dispose()
        Next
        theObjects.Clear()
        theBackgroundGrid.Dispose()
        thePageLayout.Dispose()
        lLabels.Dispose()
        Security.Dispose()
        theUndoStack.Clear()
        If Not theThumb Is Nothing Then theThumb.Dispose()
        theThumb = Nothing
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property Width() As Integer
        Get
            Return lWidth
        End Get
    End Property

    Public ReadOnly Property Height() As Integer
        Get
            Return lHeight
        End Get
    End Property

    Public Property ClothCountX() As Integer
        Get
            Return lClothCountX
        End Get
        Set(ByVal Value As Integer)
            lClothCountX = Value
            theBackgroundGrid.ClothCountX = Value
            thePageLayout.ClothCountX = Value
            lLabels.ClothCountX = Value
        End Set
    End Property

    Public Property ClothCountY() As Integer
        Get
            Return lClothCountY
        End Get
        Set(ByVal Value As Integer)
            lClothCountY = Value
            theBackgroundGrid.ClothCountY = Value
            thePageLayout.ClothCountY = Value
            lLabels.ClothCountY = Value
        End Set
    End Property

    Public Property ClothColor() As Color
        Get
            Return lClothColor
        End Get
        Set(ByVal Value As Color)
            If Value.ToArgb = lClothColor.ToArgb Then Exit Property
            lClothColor = Value
            lModified = True
            RaiseMyEvent("ClothColor", New PatternEventArgs(PatternEventArgs.PatternEventType.MajorChange))
        End Set
    End Property

    Public Property thePalette() As Palette
        Get
            Return myPalette
        End Get
        Set(ByVal Value As Palette)
            myPalette = Value
        End Set
    End Property

    Public Property thePath() As String
        Get
            Return lPath
        End Get
        Set(ByVal Value As String)
            lPath = Value
        End Set
    End Property

    ''' <summary>
    ''' True once anything in the pattern, its grids or its palette changed since the last load or
    ''' save.
    ''' </summary>
    Public Property Modified() As Boolean
        Get
            If lModified Or theBackgroundGrid.Modified Or myPalette.Modified Then Return True
            For Each o As aPatternObject In theObjects
                If o.Modified Then Return True
                For Each g As aPatternGrid In o.theGrids
                    If g.Modified Then Return True
                Next
            Next
            Return False
        End Get
        Set(ByVal Value As Boolean)
            lModified = Value
        End Set
    End Property

    Public Sub ResetModified()
        lModified = False
        theBackgroundGrid.Modified = False
        myPalette.Modified = False
        For Each o As aPatternObject In theObjects
            For Each g As aPatternGrid In o.theGrids
                g.Modified = False
            Next
        Next
    End Sub

    ''' <summary>
    ''' The stitch type new stitches are drawn with. The last floss type is kept so that leaving a
    ''' bead entry goes back to it.
    ''' </summary>
    Public Property CurrentStitchType() As aStitch.stitchType
        Get
            Return lCurrentStitchType
        End Get
        Set(ByVal Value As aStitch.stitchType)
            If Value = lCurrentStitchType Then Exit Property
            lCurrentStitchType = Value
            If Value <> aStitch.stitchType.Bead And Value <> aStitch.stitchType.UNKNOWN Then lLastFlossStitchType = Value
            RaiseMyEvent("CurrentStitchType", New PatternEventArgs(PatternEventArgs.PatternEventType.CurrentStitchTypeChange))
        End Set
    End Property

    Public Property Mode() As PatternMode
        Get
            Return lMode
        End Get
        Set(ByVal Value As PatternMode)
            If Value = lMode Then Exit Property
            lMode = Value
            RaiseMyEvent("Mode", New PatternEventArgs(PatternEventArgs.PatternEventType.ModeChange))
        End Set
    End Property

    ''' <summary>
    ''' The palette entry drawn highlighted (the others are dimmed by HighlightSetting); -1 for
    ''' none. While one is highlighted, selecting another entry moves the highlight to it.
    ''' </summary>
    Public Property HighlightedPaletteIndex() As Integer
        Get
            Return lHighlightIndex
        End Get
        Set(ByVal Value As Integer)
            lHighlight = Value >= 0
            If Value = lHighlightIndex Then Exit Property
            lHighlightIndex = Value
            RaiseMyEvent("HighlightedPaletteIndex", New PatternEventArgs(PatternEventArgs.PatternEventType.MajorChange))
        End Set
    End Property

    Public Property HighlightSetting() As Integer
        Get
            Return lHighlightSetting
        End Get
        Set(ByVal Value As Integer)
            lHighlightSetting = Value
        End Set
    End Property

    Public Property DisplayZoom() As Integer
        Get
            Return lZoom
        End Get
        Set(ByVal Value As Integer)
            If Value > 0 Then ConfigureZoom(Value)
        End Set
    End Property

    Public Property DisplayStitchesAs() As StitchesRenderAs
        Get
            Return lSDA
        End Get
        Set(ByVal Value As StitchesRenderAs)
            SetStitchesDisplayAs(Value)
        End Set
    End Property

    Public Property DisplayLinesAs() As LinesRenderAs
        Get
            Return lLDA
        End Get
        Set(ByVal Value As LinesRenderAs)
            SetStitchesDisplayAs(lSDA, Value)
        End Set
    End Property

    Public Property DisplayGridLines() As Boolean
        Get
            Return lDisplayGridLines
        End Get
        Set(ByVal Value As Boolean)
            If Value = lDisplayGridLines Then Exit Property
            lDisplayGridLines = Value
            ConfigureZoom(-1)
        End Set
    End Property

    ''' <summary>
    ''' Where the view has scrolled to, in pixels.
    ''' </summary>
    Public Property DisplayOffset() As Point
        Get
            Return lDisplayOffset
        End Get
        Set(ByVal Value As Point)
            lDisplayOffset = Value
        End Set
    End Property

    ''' <summary>
    ''' The text run being typed; its changes are passed on as pattern events (aTextRunChange).
    ''' </summary>
    Public Property ActiveTextRun() As PCSText
        Get
            Return lActiveTextRun
        End Get
        Set(ByVal Value As PCSText)
            lActiveTextRun = Value
        End Set
    End Property

    Public ReadOnly Property ObjectCount() As Integer
        Get
            Return theObjects.Count
        End Get
    End Property

    Public ReadOnly Property HasObjects() As Boolean
        Get
            Return theObjects.Count > 0
        End Get
    End Property

    Public ReadOnly Property IsEmpty() As Boolean
        Get
            If Not theBackgroundGrid.IsEmpty Then Return False
            For Each o As aPatternObject In theObjects
                For Each g As aPatternGrid In o.theGrids
                    If Not g.IsEmpty Then Return False
                Next
            Next
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The picture shown for the pattern in libraries and browsers; read from the file and
    ''' renewed on every save.
    ''' </summary>
    Public Property theThumbNail() As Bitmap
        Get
            Return theThumb
        End Get
        Set(ByVal Value As Bitmap)
            theThumb = Value
        End Set
    End Property

    Public ReadOnly Property Labels() As aLabelCollection
        Get
            Return lLabels
        End Get
    End Property

    ''' <summary>
    ''' Mirror modes: new stitches are also drawn reflected about the mirror point (the middle of
    ''' the pattern, see ResetMirrorLocation). Horizontal reflects rows, vertical columns.
    ''' </summary>
    Public Property MirrorHorizontal() As Boolean
        Get
            Return lblnMirrorH
        End Get
        Set(ByVal Value As Boolean)
            lblnMirrorH = Value
            If Value Then ResetMirrorLocation()
        End Set
    End Property

    Public Property MirrorVertical() As Boolean
        Get
            Return lblnMirrorV
        End Get
        Set(ByVal Value As Boolean)
            lblnMirrorV = Value
            If Value Then ResetMirrorLocation()
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' Every pattern event goes through here; nothing is raised while events are paused.
    ''' </summary>
    Private Sub RaiseMyEvent(ByVal theCaller As String, ByVal e As PatternEventArgs)
        If lPauseCount > 0 Then Exit Sub
        PCStitchDEBUG.DebugInfo("aPattern." & theCaller, e.TheEvent.ToString)
        RaiseEvent PatternChange(Me, e)
    End Sub

    Public Sub RaiseAPatternEvent(ByVal e As PatternEventArgs)
        RaiseMyEvent("RaiseAPatternEvent", e)
    End Sub

    ''' <summary>
    ''' Pauses nest: events flow again after as many ResumeEvents. Events raised meanwhile are
    ''' dropped, so callers raise one event for the whole change afterwards.
    ''' </summary>
    Public Sub PauseEvents()
        lPauseCount += 1
    End Sub

    Public Sub ResumeEvents()
        If lPauseCount > 0 Then lPauseCount -= 1
    End Sub
#End Region

#Region "Drawing"
    Public Sub SetLine(ByVal theLine As aLine)
        SetLine(theBackgroundGrid, theLine)
    End Sub

    ''' <summary>
    ''' Like SetStitch: ignored in the dead area of the background or with a palette index out of
    ''' range; the redraw area covers the cells the line crosses.
    ''' </summary>
    Private Sub SetLine(ByVal theGrid As aPatternGrid, ByVal theLine As aLine)
        Dim theArea As Rectangle = Rectangle.Empty
        If theLine.thepaletteindex < 0 Or theLine.thepaletteindex > myPalette.EntryCount - 1 Then Exit Sub
        If theGrid.IsBackgroundGrid Then
            If theLine.IsWithin(lDeadArea) Then Exit Sub
            theUndoStack.AddLine(theLine)
        End If
        theGrid.SetLine(theLine)
        For Each gp As aGridPoint In theLine.GetLineStitches(theGrid.ClothCountX, theGrid.ClothCountY)
            If theArea.IsEmpty Then
                theArea = New Rectangle(gp.X, gp.Y, 1, 1)
            Else
                theArea = Rectangle.Union(theArea, New Rectangle(gp.X, gp.Y, 1, 1))
            End If
        Next
        Dim ThePatternEvent As New PatternEventArgs(PatternEventArgs.PatternEventType.AreaChange)
        ThePatternEvent.PatternArea = theArea
        RaiseMyEvent("SetLine", ThePatternEvent)
    End Sub

    ''' <summary>
    ''' The background line within a few pixels of thePoint (the nearest one), or Nothing.
    ''' </summary>
    Public Function LookForLine(ByVal thePoint As Point, ByVal ppsX As Integer, ByVal ppsY As Integer) As aLine
        Dim theResult As aLine = Nothing
        Dim theBest As Integer = Math.Max(3, Math.Min(ppsX, ppsY) \ 4)
        Dim theDistance As Integer
        For Each theLine As aLine In theBackgroundGrid.theLines
            If Not theLine.IsDeleted Then
                theDistance = theLine.DistanceToPoint(thePoint, ppsX, ppsY)
                If theDistance <= theBest Then
                    theBest = theDistance
                    theResult = theLine
                End If
            End If
        Next
        Return theResult
    End Function

    ''' <summary>
    ''' Draws (or erases) the reflection of theStitch when a mirror mode is on.
    ''' </summary>
    Private Sub SetMirrorStitch(ByVal theStitch As aStitch, ByVal EraseIt As Boolean, ByVal AllStitches As Boolean)
        If Not (lblnMirrorH Or lblnMirrorV) Then Exit Sub
        Dim theMirror As New aStitch(GetMirroredGP(theStitch.thePoint), MirrorType(theStitch.theType), theStitch.PaletteIndex)
        If EraseIt Then
            EraseStitch(theBackgroundGrid, theMirror, AllStitches)
        Else
            SetStitch(theBackgroundGrid, theMirror)
        End If
    End Sub

    ''' <summary>
    ''' The part stitch covering the reflected corner: reflecting rows swaps upper and lower
    ''' corners, reflecting columns left and right ones. A half stitch changes diagonal under one
    ''' reflection.
    ''' </summary>
    Private Function MirrorType(ByVal theType As aStitch.stitchType) As aStitch.stitchType
        Dim theCorner As Integer
        Select Case theType
            Case aStitch.stitchType.ULHalf, aStitch.stitchType.LLHalf
                If lblnMirrorH Xor lblnMirrorV Then
                    If theType = aStitch.stitchType.ULHalf Then Return aStitch.stitchType.LLHalf
                    Return aStitch.stitchType.ULHalf
                End If
                Return theType
            Case aStitch.stitchType.ULThreeQuarter To aStitch.stitchType.LRPetite
                theCorner = theType Mod 10            ' 1 UL, 2 UR, 3 LL, 4 LR
                If lblnMirrorH Then theCorner = (theCorner + 1) Mod 4 + 1
                If lblnMirrorV Then theCorner = theCorner + If(theCorner Mod 2 = 1, 1, -1)
                Return CType(theType - theType Mod 10 + theCorner, aStitch.stitchType)
        End Select
        Return theType
    End Function

    ''' <summary>
    ''' Puts the mirror point in the middle of the pattern: on a grid line when the count is even,
    ''' in the middle of a square when it is odd.
    ''' </summary>
    Public Sub ResetMirrorLocation()
        MirrorPoint.X = lWidth \ 2
        MirrorPoint.Y = lHeight \ 2
        If lWidth Mod 2 = 0 Then
            MirrorPoint.theGridPoint = If(lHeight Mod 2 = 0, aGridPoint.subPoint.UpperLeft, aGridPoint.subPoint.CenterLeft)
        Else
            MirrorPoint.theGridPoint = If(lHeight Mod 2 = 0, aGridPoint.subPoint.UpperMiddle, aGridPoint.subPoint.Center)
        End If
    End Sub

    ''' <summary>
    ''' Erases everything in theArea of the background (a selector lifting its content), as one
    ''' undo step.
    ''' </summary>
    Public Sub EraseArea(ByVal theArea As Rectangle)
        theUndoStack.AddMoveSelector(theArea)
        RefreshArea(theBackgroundGrid.EraseArea(theArea))
    End Sub

    ''' <summary>
    ''' Stitches drawn outside the dead area only (the middle of a border being designed).
    ''' </summary>
    Public Sub DefineDeadArea(ByVal theArea As Rectangle)
        lDeadArea = theArea
    End Sub

    ''' <summary>
    ''' Drops erased lines, knots and beads and cells left empty from every grid.
    ''' </summary>
    Public Sub Scrub(ByVal ForceScrub As Boolean)
        theBackgroundGrid.Scrub(ForceScrub)
        For Each o As aPatternObject In theObjects
            For Each g As aPatternGrid In o.theGrids
                g.Scrub(ForceScrub)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Counts the stitches, lines and floss used of each palette entry, over the background and
    ''' every object.
    ''' </summary>
    Public Sub CountStitches()
        Dim i As Integer
        For i = 0 To myPalette.EntryCount - 1
            myPalette.Entry(i).ClearStitchCounts()
        Next
        Scrub(True)
        theBackgroundGrid.CountStitches(myPalette)
        For Each o As aPatternObject In theObjects
            For Each g As aPatternGrid In o.theGrids
                g.CountStitches(myPalette)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Removes the palette entries no stitch, line, knot or bead of the background, the objects or
    ''' the border uses; RemoveColor moves the stitches of the later entries down to their new index.
    ''' The undo steps held the old indices, so they go.
    ''' </summary>
    Public Sub ClearUnusedEntries()
        Dim theGrids As New ArrayList
        CountStitches()
        theGrids.Add(theBackgroundGrid)
        For Each o As aPatternObject In theObjects
            theGrids.AddRange(o.theGrids)
        Next
        If HasBorder Then
            For Each g As aPatternGrid In theBorderObject.theGrids
                g.CountStitches(myPalette)
                theGrids.Add(g)
            Next
        End If
        For i As Integer = myPalette.EntryCount - 1 To 0 Step -1
            If myPalette.Entry(i).StitchCount = 0 And myPalette.Entry(i).LineCount = 0 Then
                For Each g As aPatternGrid In theGrids
                    g.RemoveColor(i)
                Next
                myPalette.RemoveEntry(i)
            End If
        Next
        theUndoStack.Clear()
        RefreshArea()
    End Sub

    Public Function SetLayoutLine(ByVal pt1 As Point, ByVal pt2 As Point, ByVal theType As aLine.aLineType) As aLine
        Return thePageLayout.SetLayoutLine(pt1, pt2, theType)
    End Function

    Public Sub ClearLayoutLines(ByVal theType As aLine.aLineType)
        thePageLayout.ClearLayoutLines(theType)
    End Sub

    ''' <summary>
    ''' Lays theBorder around the edge of the pattern as its border object: corners in the
    ''' corners, repeats tiled along the sides. With FitPattern the pattern first grows at the
    ''' right and bottom until the sides take whole repeats.
    ''' </summary>
    Public Sub ApplyBorder(ByVal theBorder As aBorder, ByVal FitPattern As Boolean)
        Dim L As Integer = theBorder.LeftWidth
        Dim R As Integer = theBorder.RightWidth
        Dim T As Integer = theBorder.TopHeight
        Dim B As Integer = theBorder.BottomHeight
        Dim RW As Integer = theBorder.RepeatWidth
        Dim RH As Integer = theBorder.RepeatHeight
        Dim src As aPattern = theBorder.theBorderPattern
        Dim x, y As Integer
        If FitPattern And RW > 0 And RH > 0 Then
            x = L + R + RW * Math.Max(1, CInt(Math.Ceiling((lWidth - L - R) / RW)))
            y = T + B + RH * Math.Max(1, CInt(Math.Ceiling((lHeight - T - B) / RH)))
            If x > lWidth Then AddColumns(x - lWidth, -1, False)
            If y > lHeight Then AddRows(y - lHeight, -1, False)
        End If
        theUndoStack.Enabled = False
        PauseEvents()
        theBorderObject = New aPatternObject(aPatternObject.aPatObjectType.PatObject)
        Dim g As aPatternGrid = theBorderObject.AddGrid(0, 0, lWidth, lHeight, lClothCountX, lClothCountY)
        src.CopyTo(g, Me, New Point(0, 0), New Rectangle(0, 0, L, T), -1)
        src.CopyTo(g, Me, New Point(lWidth - R, 0), New Rectangle(L + RW, 0, R, T), -1)
        src.CopyTo(g, Me, New Point(0, lHeight - B), New Rectangle(0, T + RH, L, B), -1)
        src.CopyTo(g, Me, New Point(lWidth - R, lHeight - B), New Rectangle(L + RW, T + RH, R, B), -1)
        If RW > 0 Then
            For x = L To lWidth - R - 1 Step RW
                src.CopyTo(g, Me, New Point(x, 0), New Rectangle(L, 0, Math.Min(RW, lWidth - R - x), T), -1)
                src.CopyTo(g, Me, New Point(x, lHeight - B), New Rectangle(L, T + RH, Math.Min(RW, lWidth - R - x), B), -1)
            Next
        End If
        If RH > 0 Then
            For y = T To lHeight - B - 1 Step RH
                src.CopyTo(g, Me, New Point(0, y), New Rectangle(0, T, L, Math.Min(RH, lHeight - B - y)), -1)
                src.CopyTo(g, Me, New Point(lWidth - R, y), New Rectangle(L + RW, T, R, Math.Min(RH, lHeight - B - y)), -1)
            Next
        End If
        HasBorder = True
        lModified = True
        ResumeEvents()
        theUndoStack.Enabled = True
        RaiseMyEvent("ApplyBorder", New PatternEventArgs(PatternEventArgs.PatternEventType.BorderStatusChange))
        RaiseMyEvent("ApplyBorder", New PatternEventArgs(PatternEventArgs.PatternEventType.MajorChange))
    End Sub
#End Region

#Region "Undo"
    Public ReadOnly Property CanUndo() As Boolean
        Get
            Return theUndoStack.CanUndo
        End Get
    End Property

    Public Function GetUndoType() As UndoStack.UndoFunctions
        Return theUndoStack.UndoType
    End Function

    ''' <summary>
    ''' The selector is being dropped: the drop becomes part of the undo step of its lift.
    ''' </summary>
    Public Sub SwitchUndo(ByVal theSelector As aPatternSelector)
        theUndoStack.SwitchUndo(theSelector.Position)
    End Sub

    ''' <summary>
    ''' Ends the undo step (the end of a mouse stroke, a paste ...).
    ''' </summary>
    Public Sub StopUndo()
        theUndoStack.StopUndo()
    End Sub

    Public Sub DeleteUndo()
        theUndoStack.DeleteUndo()
    End Sub

    ''' <summary>
    ''' Takes back the last undo step.
    ''' </summary>
    Public Sub Undo()
        If Not theUndoStack.Undo() Then Exit Sub
        lModified = True
        RaiseMyEvent("Undo", New PatternEventArgs(PatternEventArgs.PatternEventType.UndoSet))
        RefreshArea()
    End Sub
#End Region

#Region "Pattern files"
    ''' <summary>
    ''' Reads the pattern at thePathName, or from the open file intParentFileNum (a library,
    ''' border or custom stitch file) at lngFileStart (-1: where the file stands). Returns a
    ''' LoadStatus code, 0 when loaded.
    ''' </summary>
    Public Function Load(ByVal thePathName As String, Optional ByVal intParentFileNum As Integer = 0, Optional ByVal lngFileStart As Integer = -1) As Integer
        lQuickLoad = False
        Return LoadPattern(thePathName, intParentFileNum, lngFileStart)
    End Function

    ''' <summary>
    ''' Reads the header only (size, titles, thumbnail) and returns 99 (QuickLoaded).
    ''' </summary>
    Public Function QuickLoad(ByVal thePathName As String, Optional ByVal intParentFileNum As Integer = 0, Optional ByVal lngFileStart As Integer = -1, Optional ByVal lngFileEnd As Integer = 0) As Integer
        lQuickLoad = True
        QuickLoad = LoadPattern(thePathName, intParentFileNum, lngFileStart)
        lQuickLoad = False
    End Function

    ''' <summary>
    ''' Reads the version after the header and hands the file to the loader of that release.
    ''' </summary>
    Private Function LoadPattern(ByVal thePathName As String, ByVal intParentFileNum As Integer, ByVal lngFileStart As Integer) As Integer
        Dim fn As Integer = intParentFileNum
        Dim lStart As Integer
        Dim strHeader As String = Space(HEADER_LEN)
        Dim shtTemp As Short
        Dim lRet As Integer
        Dim bOpened As Boolean = False
        If thePathName <> "" Then lPath = thePathName
        If fn = 0 AndAlso Not IO.File.Exists(lPath) Then Return LoadStatus.FileNotFound
        theUndoStack.Enabled = False
        PauseEvents()
        Try
            If fn = 0 Then
                fn = FreeFile()
                FileOpen(fn, lPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
                bOpened = True
            End If
            If lngFileStart > 0 Then Seek(fn, lngFileStart)
            lStart = CInt(Seek(fn))
            FileGet(fn, strHeader, , False)
            FileGet(fn, shtTemp)
            SaveVersion = 0
            FileGet(fn, SaveVersion)
            Seek(fn, lStart)
            If Not lQuickLoad Then
                theBackgroundGrid.Clear()
                theObjects.Clear()
                theNotes.Clear()
                theInstructionNotes.Clear()
            End If
            Select Case SaveVersion \ 10000
                Case 5
                    If bOpened Then
                        FileClose(fn)
                        bOpened = False
                        lRet = LoadRel5Pattern()
                    Else
                        lRet = LoadStatus.InvalidFileFormat
                    End If
                Case 6
                    lRet = LoadRel6Pattern(fn, lStart)
                Case 7
                    lRet = LoadRel7Pattern(fn, lStart)
                Case 8, 9
                    If strHeader.StartsWith("PCStitch") Then
                        lRet = LoadRel9Pattern(fn)
                    Else
                        lRet = LoadStatus.InvalidFileFormat
                    End If
                Case Else
                    lRet = LoadStatus.InvalidFileFormat
            End Select
            If lRet = LoadStatus.QuickLoaded And SaveVersion \ 10000 < 8 Then
                theThumb = New Bitmap(100, 100)
                BuildNon8Thumbnail(SaveVersion \ 10000)
            End If
        Catch ex As Exception
            lRet = LoadStatus.InvalidFileFormat
        Finally
            If bOpened Then FileClose(fn)
            ResumeEvents()
            theUndoStack.Enabled = True
        End Try
        If lRet = LoadStatus.Success Then
            lRet = CheckSecurity()
            ApplyDesignerOverrides()
            theUndoStack.Clear()
            ResetModified()
            RaiseMyEvent("Load", New PatternEventArgs(PatternEventArgs.PatternEventType.MajorChange))
        End If
        Return lRet
    End Function

    ''' <summary>
    ''' Reads what Save writes: the header the older releases share, then the release 9 body.
    ''' </summary>
    Private Function LoadRel9Pattern(ByVal fn As Integer) As Integer
        Dim strHeader As String = Space(HEADER_LEN)
        Dim shtTemp As Short
        Dim lintTemp As Integer
        Dim FileVersion As Integer
        Dim lw, lh, lcx, lcy As Integer
        Dim i, lCount As Integer
        Dim theNote As aNote
        Dim theObject As aPatternObject
        Dim Rel8 As Boolean = (SaveVersion \ 10000 = 8)

        FileGet(fn, strHeader, , False)
        If CheckForMajorUpdate(strHeader) Then Return LoadStatus.NeedMajorUpdate
        FileGet(fn, shtTemp)                     ' designer
        FileGet(fn, SaveVersion)
        FileGet(fn, lintTemp)
        Security.CustomerID = lintTemp
        FileGet(fn, lintTemp)                    ' pattern id
        If lintTemp <> 0 Then Security.AddIDs(lintTemp, shtTemp, 0, "")
        Seek(fn, Seek(fn) + 187)                 ' reserved
        FileGet(fn, lintTemp)
        Security.SetFlags(lintTemp)
        FileGet(fn, lintTemp)
        Security.CRC = lintTemp
        If Security.IsLicensed Then Security.LicensedTo = Mid(strHeader, LIC_OFFSET, LIC_LENGTH)
        FileGet(fn, FileVersion)
        If CheckForMinorUpdate(SaveVersion, FileVersion) Then Return LoadStatus.NeedMinorUpdate
        FileGet(fn, lw)
        FileGet(fn, lh)
        FileGet(fn, lcx)
        FileGet(fn, lcy)
        DiskFuncs.ReadColor(fn, lClothColor)
        Title = DiskFuncs.ReadStringBytes(fn)
        Author = DiskFuncs.ReadStringBytes(fn)
        Copyright = DiskFuncs.ReadStringBytes(fn)
        Fabric = DiskFuncs.ReadStringBytes(fn)
        Instructions = DiskFuncs.ReadStringBytes(fn)
        KeyWords = DiskFuncs.ReadStringBytes(fn)
        WebSite = DiskFuncs.ReadStringBytes(fn)
        ID = DiskFuncs.ReadStringBytes(fn)
        DiskFuncs.ReadBitmap(fn, theThumb)
        If lQuickLoad Then Return LoadStatus.QuickLoaded

        Security.Load(fn)
        FileGet(fn, lNormalGridLineWidth)
        FileGet(fn, lintTemp)
        lNormalGridLineColor = Color.FromArgb(lintTemp)
        FileGet(fn, lBoldGridLineWidth)
        FileGet(fn, lintTemp)
        lBoldGridLineColor = Color.FromArgb(lintTemp)
        FileGet(fn, lXBoldLinesAt)
        FileGet(fn, lYBoldLinesAt)
        FileGet(fn, lDisplayGridLines)
        FileGet(fn, lHighlightSetting)
        FileGet(fn, lintTemp)
        lSDA = CType(lintTemp, StitchesRenderAs)
        FileGet(fn, lintTemp)
        lLDA = CType(lintTemp, LinesRenderAs)

        myPalette.Load(lPath, fn)
        ClothCountX = lcx
        ClothCountY = lcy
        If Rel8 Then theBackgroundGrid.LoadRel8(fn) Else theBackgroundGrid.LoadRel9(fn)
        UpdateAfterResize()

        FileGet(fn, lCount)
        For i = 1 To lCount
            theObject = New aPatternObject
            If Rel8 Then theObject.LoadRel8(fn) Else theObject.LoadRel9(fn)
            theObjects.Add(theObject)
        Next
        FileGet(fn, HasBorder)
        If HasBorder Then
            theBorderObject = New aPatternObject
            theBorderObject.LoadRel9(fn)
        End If
        FileGet(fn, lCount)
        For i = 1 To lCount
            theNote = New aNote
            theNote.Load(fn)
            theNote.Index = theNotes.Count
            theNotes.Add(theNote)
            AddHandler theNote.NoteChange, AddressOf aNoteChange
        Next
        FileGet(fn, lCount)
        For i = 1 To lCount
            Dim theID As String = DiskFuncs.ReadStringBytes(fn)
            theNote = New aNote
            theNote.Load(fn)
            AddInstructionNote(New aInstructionNote(theNote, theID))
        Next
        If Not Rel8 Then FilePrintOptions(fn, True)
        Return LoadStatus.Success
    End Function

    ''' <summary>
    ''' Writes the header and the licence fields that every release's loader reads first, with the
    ''' release version lVersion.
    ''' </summary>
    Private Sub PutHeader(ByVal fn As Integer, ByVal strHeader As String, ByVal lVersion As Integer)
        Dim lFlags As Integer = 0
        If Security.IsLicensed Then strHeader &= Security.LicensedTo
        FilePut(fn, strHeader.PadRight(HEADER_LEN).Substring(0, HEADER_LEN), , False)
        FilePut(fn, CShort(Security.DesignerID(0)))
        FilePut(fn, lVersion)
        FilePut(fn, Security.CustomerID)
        FilePut(fn, Security.PatternID(0))
        FilePut(fn, Space(187), , False)
        If Security.IsLicensed Then lFlags = lFlags Or 4
        If Security.IsReadOnly Then lFlags = lFlags Or 8
        If Not Security.AllowMapping Then lFlags = lFlags Or 16
        FilePut(fn, lFlags)
        FilePut(fn, Security.CRC)
    End Sub

    ''' <summary>
    ''' Writes the release 9 pattern to thePathName, or into the open file intParentFileNum.
    ''' Returns 0.
    ''' </summary>
    Public Function Save(ByVal thePathName As String, Optional ByVal intParentFileNum As Integer = 0) As Integer
        Dim fn As Integer = intParentFileNum
        Dim strHeader As String = PCS_REL9PAT.PadRight(LIC_OFFSET - 1)
        If fn = 0 Then
            If thePathName <> "" Then lPath = thePathName
            If IO.File.Exists(lPath) Then Kill(lPath)
            fn = FreeFile()
            FileOpen(fn, lPath, OpenMode.Binary, OpenAccess.Write)
        End If
        Try
            SaveVersion = GetAppVersion()
            PutHeader(fn, strHeader, SaveVersion)
            FilePut(fn, PATTERN_FILE_VERSION)
            FilePut(fn, lWidth)
            FilePut(fn, lHeight)
            FilePut(fn, lClothCountX)
            FilePut(fn, lClothCountY)
            DiskFuncs.WriteColor(fn, lClothColor)
            DiskFuncs.WriteStringBytes(fn, Title)
            DiskFuncs.WriteStringBytes(fn, Author)
            DiskFuncs.WriteStringBytes(fn, Copyright)
            DiskFuncs.WriteStringBytes(fn, Fabric)
            DiskFuncs.WriteStringBytes(fn, Instructions)
            DiskFuncs.WriteStringBytes(fn, KeyWords)
            DiskFuncs.WriteStringBytes(fn, WebSite)
            DiskFuncs.WriteStringBytes(fn, ID)
            Dim theThumbMaker As New aThumbnail(Me)
            theThumb = theThumbMaker.GetThumbnail()
            theThumbMaker.Dispose()
            DiskFuncs.WriteBitmap(fn, theThumb)

            Security.Save(fn)
            FilePut(fn, lNormalGridLineWidth)
            FilePut(fn, lNormalGridLineColor.ToArgb)
            FilePut(fn, lBoldGridLineWidth)
            FilePut(fn, lBoldGridLineColor.ToArgb)
            FilePut(fn, lXBoldLinesAt)
            FilePut(fn, lYBoldLinesAt)
            FilePut(fn, lDisplayGridLines)
            FilePut(fn, lHighlightSetting)
            FilePut(fn, CInt(lSDA))
            FilePut(fn, CInt(lLDA))

            myPalette.Save("", fn)
            theBackgroundGrid.Save(fn)
            FilePut(fn, theObjects.Count)
            For Each o As aPatternObject In theObjects
                o.Save(fn)
            Next
            FilePut(fn, HasBorder)
            If HasBorder Then theBorderObject.Save(fn)
            FilePut(fn, theNotes.Count)
            For Each n As aNote In theNotes
                n.Save(fn)
            Next
            FilePut(fn, theInstructionNotes.Count)
            For Each inote As aInstructionNote In theInstructionNotes
                DiskFuncs.WriteStringBytes(fn, inote.theID)
                inote.theNote.Save(fn)
            Next
            FilePrintOptions(fn, False)
        Finally
            If intParentFileNum = 0 Then FileClose(fn)
        End Try
        ResetModified()
        Return 0
    End Function
#End Region

End Class
