''' <summary>
''' Floats a selection over the main pattern's on-screen image: a rubber-band area, a line with end
''' handles, a note icon, or a private content pattern (copied stitches, a custom stitch, a pattern
''' object or a text run) that can be moved, resized, rotated and flipped before it is dropped back.
''' Each constructor calls PreInit, fills myPattern from its source, then calls PostInit, which
''' builds MyPatImage, hooks the change events and places the rectangle through
''' InitObjectTypeSelectoror. Mouse input arrives through ActionPoint, BeginMove and BeginResize;
''' ActionPoint picks SetSizePoint, SetResizePoint or MoveSelector from lAction. Each visible change
''' sits between HideTheSelector, which repaints the pixel bounds recorded in ptA/ptB from the main
''' image, and ShowTheSelector, which redraws and rebuilds HotSpots. FinalizeIt or
''' FinalizeToBackground writes the content back through CopyMyPatternToParent, and Dispose unhooks
''' the handlers and frees the images and content pattern.
''' </summary>
Public Class aPatternSelector
    Implements IDisposable
#Region " ----------------------- Selector Class -----------------------------"

#Region " --- Interface --- ctor/dtor Enumerations Properies and Methods"

#Region " -- ctor/dtor"
    ''' <summary>
    ''' Constructor with no content pattern. For a Line selector TrackMainEvents is cleared, so
    ''' PostInit does not subscribe to PatternChange. For a Selecting selector the action becomes
    ''' Selecting, so later ActionPoint values go to SetSizePoint. Because myPattern stays Nothing,
    ''' PostInit builds no image and does not place the selector, and nothing is drawn until the
    ''' first ActionPoint call makes it visible.
    ''' </summary>
    Public Sub New(ByVal theAnchorPoint As aGridPoint, ByRef theSType As SelectorType, ByRef MainPat As aPattern, ByVal theG As Graphics, ByVal theMainPatImage As aPatImage)
        MyBase.New()
        '   This call exist solely to create a selector to follow the mouse cursor
        '   when the current tool chosen is the AreaSelector Tool
        PreInit()
        lMainPatImage = theMainPatImage
        mainPattern = MainPat
        gr = theG
        theType = theSType
        Select Case theType
            Case SelectorType.Line
                TrackMainEvents = False
            Case SelectorType.Selecting
                ' The anchor is marked as a cell's upper-left corner before it is copied, so all
                ' three points below start on that corner.
                theAnchorPoint.theGridPoint = aGridPoint.subPoint.UpperLeft
                lAction = ActionType.Selecting
            Case Else
        End Select
        ' The initial point and both corners start on the same cell, so Position reports a 1x1
        ' rectangle at the anchor until the first ActionPoint call grows it.
        theAnchorPoint.CopyTo(lInitialGridPoint)
        theAnchorPoint.CopyTo(lGridPointA)
        theAnchorPoint.CopyTo(lGridPointB)
        myPattern = Nothing
        PostInit()
    End Sub
    ''' <summary>
    ''' Builds a floating copy of SelectorPat over the main pattern. If the source is wider or
    ''' taller than the main pattern, the constructor returns before PostInit, so myPattern stays
    ''' Nothing and no image or event handlers are set up. For a Text selector the given pattern
    ''' itself becomes the content; the other types get a new pattern of the same size.
    ''' </summary>
    Public Sub New(ByVal theAnchorPoint As aGridPoint, ByVal SelType As SelectorType, ByVal MainPat As aPattern, ByVal SelectorPat As aPattern, ByVal theG As Graphics, ByVal theMainPatImage As aPatImage)
        MyBase.New()
        PreInit()
        mainPattern = MainPat
        lMainPatImage = theMainPatImage
        theType = SelType
        gr = theG
        If SelectorPat.Width > mainPattern.Width _
        Or SelectorPat.Height > mainPattern.Height Then
            '   This selector is bigger than the mainpattern window; not a valid situation
            Return
        End If
        ' Text content is shared with the caller, so its palette and settings are not reset here.
        If SelType = SelectorType.Text Then
            myPattern = SelectorPat
        Else
            myPattern = New aPattern
            ' Events stay paused while the new pattern is initialized and filled, and are resumed
            ' once after the copy.
            myPattern.PauseEvents()
            myPattern.Initialize(SelectorPat.Width, SelectorPat.Height, mainPattern.ClothCountX, mainPattern.ClothCountY)
            myPattern.CopyPatternSettingsFrom(mainPattern)
            myPattern.DisplayGridLines = False
            myPattern.thePalette.ClearAllEntries()
            ' A PatternObject selector wraps all copied stitches in one object grid that covers
            ' the whole content, starting from an empty palette. Other types discard the new
            ' palette and take a clone of the main palette before the plain copy.
            If theType = SelectorType.PatternObject Then
                Dim pg As aPatternGrid
                Dim lobj As aPatternObject = myPattern.CreateNewObject(aPatternObject.aPatObjectType.PatObject)
                pg = lobj.AddGrid(0, 0, SelectorPat.Width, SelectorPat.Height, mainPattern.ClothCountX, mainPattern.ClothCountY)
                SelectorPat.CopyTo(myPattern, pg, -1)
            Else
                myPattern.thePalette.Dispose()
                myPattern.thePalette = Nothing
                myPattern.thePalette = mainPattern.thePalette.Clone()
                SelectorPat.CopyTo(myPattern)
            End If
            myPattern.ResumeEvents()
        End If
        theAnchorPoint.CopyTo(lInitialGridPoint)
        theAnchorPoint.CopyTo(lGridPointA)
        theAnchorPoint.CopyTo(lGridPointB)
        ' Both corners are set to the anchor cell, one on its upper-left and one on its
        ' lower-right subpoint; PostInit then recomputes the corners from the content size.
        lGridPointA.theGridPoint = aGridPoint.subPoint.UpperLeft
        lGridPointB.theGridPoint = aGridPoint.subPoint.LowerRight
        PostInit()
    End Sub
    ''' <summary>
    ''' Builds a selector holding one custom stitch. The content palette is emptied, then receives a
    ''' copy of the main palette's selected entry if one exists, so the stitch is stamped with the
    ''' active color. The stitch's ID, name and a copy of its instruction note are kept so that
    ''' CopyMyPatternToParent can add the note to the main pattern on drop. PostInit places it
    ''' centered on the anchor, because CustomStitch maps to LocationType.Center there.
    ''' </summary>
    Public Sub New(ByVal theAnchorPoint As aGridPoint, ByVal MainPat As aPattern, ByVal CStitch As aCustomStitch, ByVal theG As Graphics, ByVal theMainPatImage As aPatImage)
        MyBase.New()
        PreInit()
        mainPattern = MainPat
        lMainPatImage = theMainPatImage
        gr = theG
        theType = SelectorType.CustomStitch
        If CStitch.theStitchPat.Width > mainPattern.Width _
        Or CStitch.theStitchPat.Height > mainPattern.Height Then
            '   This selector is bigger than the mainpattern window; not a valid situation
            Return
        End If
        myPattern = New aPattern
        myPattern.PauseEvents()
        myPattern.Initialize(CStitch.theStitchPat.Width, CStitch.theStitchPat.Height, mainPattern.ClothCountX, mainPattern.ClothCountY)
        myPattern.CopyPatternSettingsFrom(mainPattern)
        myPattern.DisplayGridLines = False
        myPattern.thePalette.ClearAllEntries()
        Dim pe As New PaletteEntry
        Dim pg As aPatternGrid
        Dim lobj As aPatternObject
        ' With no selected entry the palette stays empty.
        Dim activecolor As PaletteEntry = mainPattern.thePalette.SelectedEntry
        If activecolor IsNot Nothing Then
            activecolor.CopyTo(pe)
            myPattern.thePalette.AddEntry(pe, True, False)
        End If
        lobj = myPattern.CreateNewObject(aPatternObject.aPatObjectType.CustomStitch)
        pg = lobj.AddGrid(0, 0, CStitch.theStitchPat.Width, CStitch.theStitchPat.Height, mainPattern.ClothCountX, mainPattern.ClothCountY)
        CStitch.theStitchPat.CopyTo(myPattern, pg, 0)
        lobj.ID = CStitch.ID
        lobj.Title = CStitch.Name
        lSelectorID = CStitch.ID
        lSelectorTitle = CStitch.Name
        ' The note is copied into a new aNote, so later edits to the stitch's own note do not
        ' reach the dropped copy.
        If CStitch.InstructionNote IsNot Nothing Then
            lSelectorNote = New aNote
            CStitch.InstructionNote.CopyTo(lSelectorNote)
        End If
        myPattern.ResumeEvents()

        ' Only the initial point is set here; InitObjectTypeSelectoror in PostInit derives both
        ' corners from it and the content size.
        theAnchorPoint.CopyTo(lInitialGridPoint)
        PostInit()

    End Sub
    ''' <summary>
    ''' Lifts an existing object out of the main pattern. Corner A is set to the object's position,
    ''' and PostInit is called with LocationType.Current, so the selector opens exactly over the
    ''' object. A text object whose stitched or TrueType font cannot be found is handled as a plain
    ''' pattern object, so its stitches are still copied even though the text cannot be re-edited.
    ''' </summary>
    Public Sub New(ByVal theAnchorPoint As aGridPoint, ByVal MainPat As aPattern, ByVal theObject As aPatternObject, ByVal theG As Graphics, ByVal theMainPatImage As aPatImage)
        MyBase.New()
        PreInit()
        mainPattern = MainPat
        lMainPatImage = theMainPatImage
        gr = theG
        Dim ltyp As aPatternObject.aPatObjectType = aPatternObject.aPatObjectType.UNKNOWN
        ltyp = theObject.theType
        theAnchorPoint.CopyTo(lInitialGridPoint)
        lGridPointA.X = theObject.Position.X
        lGridPointA.Y = theObject.Position.Y
        lGridPointA.theGridPoint = aGridPoint.subPoint.Center
        ' Only stitched and TrueType fonts are checked; any other font type leaves lDoesItExist
        ' False, so that text is also copied as a pattern object.
        If theObject.theType = aPatternObject.aPatObjectType.Text Then
            Dim lDoesItExist As Boolean
            lDoesItExist = False
            Select Case theObject.FontType
                Case PCSText.aFontType.StitchedFont
                    lDoesItExist = DoesFontExist(theObject.StitchedFont, PCSText.aFontType.StitchedFont)
                Case PCSText.aFontType.TrueType
                    lDoesItExist = DoesFontExist(theObject.TTFontName, PCSText.aFontType.TrueType)
            End Select
            If Not lDoesItExist Then
                '   The font doesn't exist; so create a copy of the text as an object 
                ltyp = aPatternObject.aPatObjectType.PatObject
            End If
        End If
        ' CustomStitch and the default branch both copy the object into a new pattern of the
        ' object's size at (0,0). The Text branch instead rebuilds a text run and uses the run's
        ' own pattern.
        Select Case ltyp
            Case aPatternObject.aPatObjectType.CustomStitch
                myPattern = New aPattern
                myPattern.PauseEvents()
                myPattern.Initialize(theObject.Position.Width, theObject.Position.Height, mainPattern.ClothCountX, mainPattern.ClothCountY)
                myPattern.CopyPatternSettingsFrom(mainPattern)
                myPattern.DisplayGridLines = False
                myPattern.thePalette.ClearAllEntries()
                mainPattern.CopyObjectTo(myPattern, New Point(0, 0), theObject)
                IsSelected = True
                theType = SelectorType.CustomStitch
            Case aPatternObject.aPatObjectType.Text
                lMakeTransparent = False
                ' Entering text mode resets Custom or Selector stitch types to Full and discards
                ' any active run, so a new run is created just below.
                If MainPat.Mode <> aPattern.PatternMode.Text Then
                    If MainPat.CurrentStitchType = aStitch.stitchType.Custom _
                    Or MainPat.CurrentStitchType = aStitch.stitchType.Selector Then
                        MainPat.CurrentStitchType = aStitch.stitchType.Full
                    End If
                    MainPat.ActiveTextRun = Nothing
                    MainPat.Mode = aPattern.PatternMode.Text
                End If
                ' An existing run is reused after Reset(-1); otherwise a new run gets default
                ' properties first.
                If MainPat.ActiveTextRun Is Nothing Then
                    MainPat.ActiveTextRun = New PCSText(gActivePattern)
                    SetDefaultProperties(MainPat.ActiveTextRun)
                Else
                    MainPat.ActiveTextRun.Reset(-1)
                End If
                '   Copy the Text Paterns lower left corner to this one
                lGridPointA.X = theObject.TextPosition.X
                ' For text, A moves to the text's own position, so the selector lines up with
                ' where the characters are drawn rather than with the object's bounding position.
                lGridPointA.Y = theObject.TextPosition.Y
                lGridPointA.theGridPoint = aGridPoint.subPoint.Center
                ' The selector shares the main pattern's ActiveTextRun; the run is reset to the
                ' object's character size, given its font settings and rebuilt from the object's
                ' stitches.
                lTextRun = MainPat.ActiveTextRun
                lTextRun.Reset(theObject.CharacterSize)
                lTextRun.InitSettings(theObject.StitchedFont, theObject.TTFontName, theObject.TTBold, _
                                       theObject.TTItalic, theObject.TTStrikeOut, theObject.TTUnderline, theObject.TTCharSize, theObject.Alignment)
                lTextRun.theFontType = theObject.FontType
                lTextRun.BuildFromPatternObject(theObject, MainPat)
                ' For TrueType text the main palette's selection follows the character color, so
                ' further typing uses the same color; a negative index leaves the selection
                ' unchanged.
                If lTextRun.theFontType = PCSText.aFontType.TrueType Then
                    Dim charIndex As Integer = theObject.GetCharacterColorIndex
                    If charIndex >= 0 Then
                        MainPat.thePalette.SelectedIndex = charIndex
                    End If
                End If
                ' The content pattern is the run's pattern, not a copy. Events are paused here
                ' only so that the single ResumeEvents call after the Select works for every
                ' branch.
                myPattern = lTextRun.thePattern
                theType = SelectorType.Text
                myPattern.PauseEvents()
            Case Else
                myPattern = New aPattern
                myPattern.PauseEvents()
                myPattern.Initialize(theObject.Position.Width, theObject.Position.Height, mainPattern.ClothCountX, mainPattern.ClothCountY)
                myPattern.CopyPatternSettingsFrom(mainPattern)
                myPattern.DisplayGridLines = False
                myPattern.thePalette.ClearAllEntries()
                mainPattern.CopyObjectTo(myPattern, New Point(0, 0), theObject)
                IsSelected = True
                theType = SelectorType.PatternObject
        End Select
        ' ID and title come from the object, whatever branch built the content.
        lSelectorID = theObject.ID
        lSelectorTitle = theObject.Title
        myPattern.ResumeEvents()
        PostInit(LocationType.Current)
        ' Text selectors start the blinking cursor straight away, after PostInit has placed them.
        If theType = SelectorType.Text Then ShowTextCursor()
    End Sub
    ''' <summary>
    ''' Selector for dragging a note icon. There is no content pattern; the corners come from the
    ''' icon's area in grid squares. The initial action point is the anchor and the initial location
    ''' is the icon rectangle, so the MoveSelector call computes a zero move: anchor (5,7), icon at
    ''' (3,4) gives 5-5-(3-3)=0. Its effect is to pass corner A to the note's
    ''' ChangePatternLocationTo. IsSelected is set first so MoveSelector does not call SelectIt, and
    ''' lBackgroundErased is set so nothing is erased from the main pattern.
    ''' </summary>
    Public Sub New(ByVal theAnchorPoint As aGridPoint, ByVal MainPat As aPattern, ByVal theNote As aNote, ByVal theG As Graphics, ByVal theMainPatImage As aPatImage)
        MyBase.New()
        PreInit()
        IsSelected = True
        mainPattern = MainPat
        lMainPatImage = theMainPatImage
        theType = SelectorType.Note
        gr = theG
        myPattern = Nothing
        myNote = theNote
        Dim noteRect As Rectangle = lMainPatImage.GetNoteIconArea(myNote, aPattern.LocationUnits.GridSquare)
        ' Example: a 2x2 icon area at (3,4) gives A=(3,4) upper-left and B=(4,5) lower-right; the
        ' -1 keeps B on the last covered cell.
        lInitialGridPoint.X = noteRect.X
        lInitialGridPoint.Y = noteRect.Y
        lInitialGridPoint.theGridPoint = aGridPoint.subPoint.UpperLeft
        lInitialGridPoint.CopyTo(lGridPointA)
        lGridPointB.X = noteRect.X + noteRect.Width - 1
        lGridPointB.Y = noteRect.Y + noteRect.Height - 1
        lGridPointB.theGridPoint = aGridPoint.subPoint.LowerRight
        lInitialLocation.X = lGridPointA.X
        lInitialLocation.Y = lGridPointA.Y
        lInitialLocation.Width = lGridPointB.X - lGridPointA.X + 1
        lInitialLocation.Height = lGridPointB.Y - lGridPointA.Y + 1
        theAnchorPoint.CopyTo(lInitialActionPoint)
        lAction = ActionType.Moving
        lBackgroundErased = True
        MoveSelector(theAnchorPoint)
        ' The pixel bounds are reset before the first draw, so ShowTheSelector records only the
        ' icon's own bounds.
        ClearBackgroundRect()
        lAction = ActionType.Moving
        lResizeAble = ResizableType.None
        lCopyOnClose = True
        ShowTheSelector()
    End Sub
    ''' <summary>
    ''' Selector for a text run being typed. The run's pattern is used as content without copying,
    ''' its image is not made transparent, and PostInit places it with its upper-left on the anchor.
    ''' </summary>
    Public Sub New(ByVal theAnchorPoint As aGridPoint, ByVal MainPat As aPattern, ByVal theTextRun As PCSText, ByVal theG As Graphics, ByVal theMainPatImage As aPatImage)
        MyBase.New()
        PreInit()
        mainPattern = MainPat
        lMainPatImage = theMainPatImage
        lMakeTransparent = False
        theType = SelectorType.Text
        gr = theG
        lTextRun = theTextRun
        myPattern = lTextRun.thePattern
        theAnchorPoint.CopyTo(lInitialGridPoint)
        theAnchorPoint.CopyTo(lGridPointA)
        theAnchorPoint.CopyTo(lGridPointB)
        lGridPointA.theGridPoint = aGridPoint.subPoint.UpperLeft
        lGridPointB.theGridPoint = aGridPoint.subPoint.LowerRight
        PostInit()
        ShowTextCursor()
    End Sub

    ''' <summary>
    ''' Defaults that every constructor relies on. The grid points are created here before any
    ''' constructor copies into them, and the hot spot list is created before the first draw.
    ''' lAction starts as Beginning, so until a constructor changes it ActionPoint just copies each
    ''' value into corner B.
    ''' </summary>
    Private Sub PreInit()
        '   Initializations that need to come first
        lInitialGridPoint = New aGridPoint
        lGridPointA = New aGridPoint
        lGridPointB = New aGridPoint
        lInitialActionPoint = New aGridPoint
        lLastActionPoint = New aGridPoint
        lAction = ActionType.Beginning
        lIsActive = True
        PlaceUsingActiveColor = False
        lSelectorID = ""
        lSelectorType = aPatternObject.aPatObjectType.UNKNOWN
        lBackgroundErased = False
        ' Both outline widths are 2, so DrawASection widens the recorded repaint bounds by 2
        ' pixels on each side of every edge.
        UnSetLineWidth = 2
        SetLineWidth = 2
        lForeGround = Color.Black
        lBackGround = Color.White
        lAnchorColor = Color.DimGray
        SelectedLine = Nothing
        IsVisible = False
        IsSelected = False
        lCopyOnClose = False
        lResizeAble = ResizableType.AllPoints
        lDrawLineTicks = False
        LineEndTickSize = 10
        SelectOnSet = False
        KeepFocus = True
        HotSpots = New ArrayList
        lForceDropAsObject = False
        ' Transparency is on by default; the text constructors turn it off before PostInit builds
        ' the image.
        lMakeTransparent = True
        TrackMainEvents = True
    End Sub
    ''' <summary>
    ''' Shared final step of the constructors. When TrackMainEvents is set and a main pattern
    ''' exists, it subscribes to PatternChange so zoom and display-mode changes reach the content
    ''' pattern. With content it builds MyPatImage, subscribes to its change event and places the
    ''' selector. Without content, nothing is placed or drawn.
    ''' </summary>
    Private Sub PostInit(Optional ByVal Loc As LocationType = LocationType.UNKNOWN)
        Dim lInitiaLoc As New aGridPoint
        If TrackMainEvents Then
            If mainPattern IsNot Nothing Then
                AddHandler mainPattern.PatternChange, AddressOf MainPatChange
            End If
        End If
        If myPattern IsNot Nothing Then
            MyPatImage = New aPatImage(gr, myPattern)
            ' Skipped for text, where the constructors clear lMakeTransparent.
            If lMakeTransparent Then
                If MyPatImage.PatImage IsNot Nothing Then
                    MyPatImage.MakeTransparent(myPattern.ClothColor)
                End If
            End If
            AddHandler MyPatImage.PatImageChange, AddressOf aPatImageChange
            MyPatImage.DEBUG_ID = myPattern.DEBUG_ID
            ' Default placement when the caller gave none: custom stitches are centered on the
            ' initial point, text and BackgroundToObject start at its upper-left, and every other
            ' type keeps corner A where the constructor put it.
            If Loc = LocationType.UNKNOWN Then
                Select Case theType
                    Case SelectorType.CustomStitch
                        Loc = LocationType.Center
                    Case SelectorType.Text, SelectorType.BackgroundToObject
                        Loc = LocationType.UpperLeft
                    Case Else
                        Loc = LocationType.Current
                End Select
            End If
            lInitialGridPoint.CopyTo(lInitiaLoc)
            ' The initial point is copied first because InitObjectTypeSelectoror overwrites
            ' lInitialGridPoint while it still reads its argument. A's X and Y are passed as the
            ' Current position.
            InitObjectTypeSelectoror(lInitiaLoc, myPattern.Width, myPattern.Height, Loc, lGridPointA.X, lGridPointA.Y)
        End If
    End Sub

    ''' <summary>
    ''' Frees what the selector holds. Handlers are removed from the main pattern and the content
    ''' image, the cursor timer is disposed, and the content image and pattern are disposed.
    ''' Removing a handler that was never added has no effect in VB, so a Line selector (never
    ''' subscribed) passes through the same path.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.Disposed Then
            If disposing Then
                ' get rid of managed resources
            End If

            ' get rid of unmanaged resources
            If mainPattern IsNot Nothing Then
                RemoveHandler mainPattern.PatternChange, AddressOf MainPatChange
            End If
            If lCursorTimer IsNot Nothing Then
                lCursorTimer.Dispose()
            End If
            If myPattern IsNot Nothing Then
                If MyPatImage IsNot Nothing Then
                    RemoveHandler MyPatImage.PatImageChange, AddressOf aPatImageChange
                    MyPatImage.Dispose()
                End If
                myPattern.Dispose()
            End If

        End If
        ' The flag makes a second Dispose call do nothing.
        Me.Disposed = True
    End Sub

    ''' <summary>
    ''' Standard dispose entry; the finalizer is suppressed because the Boolean overload has already
    ''' run.
    ''' </summary>
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region " -- Enumerations"

    ''' <summary>
    ''' DrawTheSelector has branches for Line, CustomStitch, Note, and a shared branch for
    ''' Selecting, PatternObject, BackgroundCopy and Text; UNKNOWN and BackgroundToObject draw
    ''' nothing there. CopyMyPatternToParent maps each type to a copy mode.
    ''' </summary>
    Public Enum SelectorType
        UNKNOWN
        Selecting
        Line
        CustomStitch
        PatternObject
        BackgroundCopy
        Note
        Text
        BackgroundToObject
    End Enum
    ''' <summary>
    ''' Used by InitObjectTypeSelectoror: UpperLeft puts the initial point on the rectangle's
    ''' corner, Center on its middle, and Current keeps the position the constructor passed in.
    ''' </summary>
    Public Enum LocationType
        UNKNOWN
        UpperLeft
        Center
        Current '   Keep the current Grid Point
    End Enum
    ''' <summary>
    ''' The anchor values run clockwise from the upper-left corner. Contained is returned for a
    ''' point inside the rectangle but on no hot spot, and none for a point outside.
    ''' </summary>
    Public Enum HotSpotType
        none = 0
        LineEndPoint = 1
        AnchorNW = 10
        AnchorN = 11
        AnchorNE = 12
        AnchorE = 13
        AnchorSE = 14
        AnchorS = 15
        AnchorSW = 16
        AnchorW = 17
        Contained = 50
    End Enum

#End Region

#Region " -- Properties --"

#Region " ---- Variables ----"
    Public DEBUG_ID As Integer
    ''' <summary>
    ''' The line being edited, set by SetFrom; ToALine copies its properties into the line it
    ''' returns.
    ''' </summary>
    Public SelectedLine As aLine
    ''' <summary>
    ''' Public and mutable: SelectIt turns a plain selection into BackgroundCopy through
    ''' BuildMyPatternFromParent, and the object constructor can change the type depending on the
    ''' font check.
    ''' </summary>
    Public theType As SelectorType
    Public SelectOnSet As Boolean
    Public KeepFocus As Boolean
    Private PlaceUsingActiveColor As Boolean
#End Region

#Region " ---- Properties -----"

    ''' <summary>
    ''' Surface used for all drawing and for the content image; DrawTheSelector swaps it out only
    ''' while it draws on the Graphics it was given.
    ''' </summary>
    Public Property TheGraphics() As Graphics
        Get
            Return gr
        End Get
        Set(ByVal Value As Graphics)
            gr = Value
        End Set
    End Property
    ''' <summary>
    ''' Getter returns corner B. The setter ignores a point equal to the previous one; Line
    ''' selectors also compare the subpoint, other types only X and Y. Otherwise it hides, applies
    ''' the point according to lAction, shows, and records the point. Example while Selecting from
    ''' an initial point (4,4): a value (2,6) gives A=(2,4) and B=(4,6).
    ''' </summary>
    Public Property ActionPoint() As aGridPoint
        Get
            Return lGridPointB
        End Get
        Set(ByVal Value As aGridPoint)
            Dim samepoint As Boolean
            If theType = SelectorType.Line Then
                samepoint = Value.Equals(lLastActionPoint)
            Else
                samepoint = Value.XYEquals(lLastActionPoint)
            End If
            If samepoint Then
                '   Don't do anything if the points are the same
                Return
            End If

            HideTheSelector()
            Select Case lAction
                Case ActionType.Selecting
                    SetSizePoint(Value)
                Case ActionType.ReSizing
                    SetResizePoint(Value)
                Case ActionType.Moving
                    MoveSelector(Value)
                Case Else
                    Value.CopyTo(lGridPointB)
            End Select
            ShowTheSelector()
            Value.CopyTo(lLastActionPoint)
        End Set
    End Property
    ''' <summary>
    ''' Set only by the custom stitch and object constructors; it is the empty string otherwise.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return Me.lSelectorID
        End Get
    End Property
    Public ReadOnly Property Title() As String
        Get
            Return Me.lSelectorTitle
        End Get

    End Property
    ''' <summary>
    ''' Looks the note up in the main pattern by the selector's ID each time, so it reflects
    ''' whatever note the main pattern holds under that ID.
    ''' </summary>
    Public ReadOnly Property InstructionNote() As aInstructionNote
        Get
            Return mainPattern.GetInstructionNote(ID)
        End Get
    End Property

    '   The pattern being created by the selector
    Public ReadOnly Property theContentPattern() As aPattern
        Get
            ' Nothing for Line, Selecting and Note selectors until SelectIt lifts an area into a
            ' new pattern.
            Return myPattern
        End Get
    End Property
    '   The Location of the selector
    Public ReadOnly Property Position() As Rectangle
        Get
            ' Inclusive grid rectangle between the corners: A=(3,4) and B=(7,6) give X 3, Y 4,
            ' width 5, height 3. It assumes A is upper-left, which the placement and normalizing
            ' code maintains.
            Dim r As New Rectangle
            r.X = lGridPointA.X
            r.Y = lGridPointA.Y
            r.Width = lGridPointB.X - lGridPointA.X + 1
            r.Height = lGridPointB.Y - lGridPointA.Y + 1
            Return r
        End Get
    End Property
    Public ReadOnly Property theNote() As aNote
        Get
            Return myNote
        End Get
    End Property
#End Region

#Region " ---- Variables ---- "
    Private WithEvents mainPattern As aPattern
    Private WithEvents myPattern As aPattern
    Private myNote As aNote = Nothing
    Private lTextRun As PCSText = Nothing
    ''' <summary>
    ''' Cursor blink timer for text selectors; its Tick and Disposed events are handled by
    ''' TextCursorTick and TextCursorDispose.
    ''' </summary>
    Private WithEvents lCursorTimer As Timer
    Protected Disposed As Boolean = False
    Private lSelectorType As aPatternObject.aPatObjectType
    ''' <summary>
    ''' Copy of a custom stitch's instruction note; on drop it is wrapped in an aInstructionNote
    ''' under lSelectorID and added to the main pattern.
    ''' </summary>
    Private lSelectorNote As aNote
    Private lSelectorID As String
    Private lSelectorTitle As String
    Private UnSetLineWidth As Integer
    Private SetLineWidth As Integer
    Private lForeGround As Color
    Private lBackGround As Color
    Private lAnchorColor As Color
    ''' <summary>
    ''' DrawTheSelector does nothing while this is False; ShowTheSelector sets it and
    ''' HideTheSelector clears it.
    ''' </summary>
    Private IsVisible As Boolean
    ''' <summary>
    ''' FinalizeIt and FinalizeToBackground write the content into the main pattern only when this
    ''' is set.
    ''' </summary>
    Private lCopyOnClose As Boolean
    ''' <summary>
    ''' Makes EraseBackground run at most once, so the lifted area is cleared from the main pattern
    ''' a single time however often the selector moves.
    ''' </summary>
    Private lBackgroundErased As Boolean
    Private lShowLines As Boolean
    Private lDropAsObject As Boolean
    ''' <summary>
    ''' Picks which anchors DrawTheSelector draws and which outline width DrawASection uses.
    ''' </summary>
    Private lResizeAble As ResizableType
    Private IsSelected As Boolean
    Private lDrawLineTicks As Boolean
    ''' <summary>
    ''' Corner A and size at the start of a move; MoveSelector measures the drag from its Left and
    ''' Top.
    ''' </summary>
    Private lInitialLocation As Rectangle
    ''' <summary>
    ''' The hot spot chosen by BeginResize; SetResizePoint moves the edges that belong to it.
    ''' </summary>
    Private lResizeHotSpot As HotSpotType
    ''' <summary>
    ''' Rebuilt on every draw, so hot spot hit tests use the layout last drawn.
    ''' </summary>
    Private HotSpots As ArrayList
    ''' <summary>
    ''' Pixel size of line end circles and resize anchors; each hot spot rectangle is centered on
    ''' its point.
    ''' </summary>
    Private LineEndTickSize As Integer
    Private gr As Graphics
    Private lPatBitmap As Bitmap
    ''' <summary>
    ''' Set by SaveAsObject; it forces copy mode 3, so the content is dropped as one object whatever
    ''' the selector type.
    ''' </summary>
    Private lForceDropAsObject As Boolean
    Private lMakeTransparent As Boolean
    Private Enum ResizableType
        None = 0
        AllPoints = 1
        WidthOnly = 2
    End Enum

#End Region

#Region " ---- Structure, Enumerations, and other information ---- "
    Private TrackMainEvents As Boolean     '   Is this pattern selector tracking the maintained pattern; of change of zoom or display mode (hiding and showing)
    Private lMainPatImage As aPatImage
    Private MyPatImage As aPatImage        '   Contains an image of the maintained pattern if it is being used
    ''' <summary>
    ''' A hot spot's rectangle is centered on its point. With the default size 10 a point (100,50)
    ''' gives a rectangle at (95,45) of 9x9. The half size is a Double converted to Integer, so odd
    ''' sizes round to even.
    ''' </summary>
    Private Class aHotSpot
        Public thepoint As Point
        Public theType As HotSpotType
        Public theRect As Rectangle
        Public Sub New(ByVal p As Point, ByVal t As HotSpotType, ByVal TickSize As Integer)
            thepoint = p
            theType = t
            theRect.X = thepoint.X - TickSize / 2.0
            theRect.Y = thepoint.Y - TickSize / 2.0
            theRect.Width = TickSize - 1
            theRect.Height = TickSize - 1
        End Sub
    End Class
    Private lAction As ActionType
    Private lInitialGridPoint As aGridPoint      '   The grid point where the selector was first placed
    Private lGridPointA As aGridPoint            '   The Gridpoint where the first selector dimention ends at
    Private lGridPointB As aGridPoint            '   The Gridpoint where the second selector dimention ends at
    Private lInitialActionPoint As aGridPoint    '   The point when the slecter was first grabbed to be moved
    ''' <summary>
    ''' The value last given to ActionPoint, used to skip repeated points.
    ''' </summary>
    Private lLastActionPoint As aGridPoint
    Private lIsActive As Boolean
    ''' <summary>
    ''' ptA.X = -1 marks the bounds as empty. UpdateBackgroundRect grows them while drawing, and
    ''' HideTheSelector repaints them from the main image and then clears them.
    ''' </summary>
    Private ptA As Point             '   The Bounding ractangle for everything drawn by the selector minus the hotspots which are not drawn
    Private ptB As Point             '   The Bounding ractangle for everything drawn by the selector minus the hotspots which are not drawn
    ''' <summary>
    ''' ActionPoint uses Selecting to stretch from the initial point, ReSizing to drag the chosen
    ''' hot spot, and Moving to translate the whole selector; any other value just sets corner B.
    ''' </summary>
    Private Enum ActionType
        Beginning = 1
        Selecting = 2
        ReSizing = 3
        Moving = 4
        Finishing = 5
    End Enum
    ''' <summary>
    ''' Rot90 is used by RotateClockwise and Rot270 by RotateCounterClockwise; the flips keep the
    ''' content size.
    ''' </summary>
    Private Enum TransType
        FlipVert = 1
        FlipHorz = 2
        Rot90 = 3
        Rot270 = 4
    End Enum

#End Region

#End Region

#End Region

#Region " --- Methods --- Public and Private methods"

#Region " -- Selector Initialization"

    ''' <summary>
    ''' True for the selector types that cover a rectangular area of stitches and draw resize
    ''' anchors in the shared drawing branch.
    ''' </summary>
    Public Function IsAreaSelector() As Boolean
        Return theType = SelectorType.PatternObject _
        Or theType = SelectorType.Text _
        Or theType = SelectorType.Selecting
    End Function

    ''' <summary>
    ''' An area selector, or a lifted selection: the selectors whose content Copy takes.
    ''' </summary>
    Public Function HoldsContent() As Boolean
        Return IsAreaSelector() Or theType = SelectorType.BackgroundCopy
    End Function
#End Region

#Region " -- Text Tool Cusror Control"

    ''' <summary>
    ''' Replaces any current timer with a new 300 ms timer. Disposing the old one raises its
    ''' Disposed event, so the selector is redrawn before the new blinking starts.
    ''' </summary>
    Private Sub ShowTextCursor()
        If lCursorTimer IsNot Nothing Then lCursorTimer.Dispose()
        lCursorTimer = New Timer
        lCursorTimer.Interval = 300
        lCursorTimer.Start()
    End Sub
    ''' <summary>
    ''' Disposing the timer stops the blinking and, through TextCursorDispose, redraws the selector
    ''' over the last cursor line.
    ''' </summary>
    Private Sub HideTextCursor()
        lCursorTimer.Dispose()
    End Sub
    ''' <summary>
    ''' The Static counter alternates on each tick: black, then the run's cloth color (white if
    ''' there is no run), so the cursor blinks against the fabric.
    ''' </summary>
    Private Sub TextCursorTick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles lCursorTimer.Tick
        Static i As Integer = 0
        Dim TheColor As Color = Color.Black
        If i = 0 Then
            i = 1
            TheColor = Color.Black
        Else
            i = 0
            TheColor = Color.White
            If lTextRun IsNot Nothing Then
                TheColor = lTextRun.thePattern.ClothColor
            End If
        End If
        DrawTextCursor(TheColor)
    End Sub
    ''' <summary>
    ''' Redrawing the selector paints over any cursor line left by the last tick.
    ''' </summary>
    Private Sub TextCursorDispose(ByVal Sender As Object, ByVal e As System.EventArgs) Handles lCursorTimer.Disposed
        DrawTheSelector()
    End Sub

    ''' <summary>
    ''' Draws the cursor as a vertical line one character tall. The cursor cell is converted to
    ''' pixels in the content image, shifted by the pixel position of the selector's upper-left cell
    ''' in the main image, then moved into display coordinates. The line is drawn only when both
    ''' ends fall inside the selector's pixel area.
    ''' </summary>
    Private Sub DrawTextCursor(ByVal lColor As Color)
        Dim glocPoint As New aGridPoint
        Dim gl2Point As New aGridPoint
        If lTextRun IsNot Nothing Then
            glocPoint = lTextRun.GetCursorPosition
            glocPoint.theGridPoint = aGridPoint.subPoint.UpperRight
            glocPoint.CopyTo(gl2Point)
            ' The bottom end is CharacterSize-1 rows below the cursor cell: a cursor at (3,2) with
            ' CharacterSize 8 ends on row 9.
            gl2Point.Y = gl2Point.Y + (lTextRun.CharacterSize - 1)
            gl2Point.theGridPoint = aGridPoint.subPoint.LowerRight
            ' In column 0 the line uses the left edge of the cells; elsewhere it uses the right
            ' edge of the cursor cell.
            If glocPoint.X = 0 Then
                glocPoint.theGridPoint = aGridPoint.subPoint.LowerLeft
                gl2Point.theGridPoint = aGridPoint.subPoint.UpperLeft
            Else
                glocPoint.theGridPoint = aGridPoint.subPoint.LowerRight
                gl2Point.theGridPoint = aGridPoint.subPoint.UpperRight
            End If
            Dim locPoint As Point = MyPatImage.GridPointToPoint(glocPoint)
            Dim loc2Point As Point = MyPatImage.GridPointToPoint(gl2Point)
            Dim areapoint As aGridPoint = New aGridPoint(Position.X, Position.Y, aGridPoint.subPoint.UpperLeft)
            Dim loc3Point As Point = lMainPatImage.GridPointToPoint(areapoint)
            locPoint.X = locPoint.X + loc3Point.X
            locPoint.Y = locPoint.Y + loc3Point.Y
            loc2Point.X = loc2Point.X + loc3Point.X
            loc2Point.Y = loc2Point.Y + loc3Point.Y
            AdjustToDisplay(locPoint)
            AdjustToDisplay(loc2Point)

            Dim Area As Rectangle
            Dim p1 As Point = lMainPatImage.GridPointToPoint(lGridPointA)
            Dim p2 As Point = lMainPatImage.GridPointToPoint(lGridPointB)
            Area.X = p1.X
            Area.Y = p1.Y
            Area.Width = p2.X - p1.X + 1
            Area.Height = p2.Y - p1.Y + 1
            AdjustToDisplay(Area)
            If Area.Contains(locPoint) And Area.Contains(loc2Point) Then
                Using lCursorPen As New Pen(lColor)
                    gr.DrawLine(lCursorPen, locPoint.X, locPoint.Y, loc2Point.X, loc2Point.Y)
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restarts the blink with a new timer; stopping the old timer first redraws the selector.
    ''' </summary>
    Public Sub RefreshTextCursor()
        HideTextCursor()
        ShowTextCursor()
    End Sub
#End Region

#Region " -- Handle Changes in the Maintained Pattern"

    ' The maintained pattern may change either as a result of an undo or a change in zoom.
    ' In eihter case the Pattern needs to update with the change
    Private Sub aPatImageChange(ByVal sender As Object, ByVal e As PatImageEventArgs)
        Dim lDeltaX, lDesiredX As Integer
        '   Hide the selector (to avoid different display and calculation errors
        HideTheSelector()
        lGridPointB.X = lGridPointA.X + myPattern.Width - 1
        lGridPointB.Y = lGridPointA.Y + myPattern.Height - 1
        If theType = SelectorType.Text Then
            '   Text has it's own Change movement rules
            If lTextRun.AutoExpanding Then
                '   Move the selector to keepthe text near the anchor point
                '   where text is drawn on the screen
                Select Case lTextRun.Alignment
                    Case PCSText.aFontAlingment.Left
                        lDesiredX = lGridPointA.X
                    Case PCSText.aFontAlingment.Center
                        ' Example: Center alignment, initial X 20, width 9: 9\2 is 4, so the
                        ' desired X is 16; if A.X is 18 the selector moves by -2. With Right
                        ' alignment the desired X would be 11.
                        lDesiredX = lInitialGridPoint.X - myPattern.Width \ 2
                    Case PCSText.aFontAlingment.Right
                        lDesiredX = lInitialGridPoint.X - myPattern.Width
                End Select
                lDeltaX = lDesiredX - lGridPointA.X
                If lDeltaX <> 0 Then
                    MoveSelector(lDeltaX, 0)
                End If
            End If
            '   Also, if the tex is near the top of the display, don't let it move above it
            If lGridPointB.Y < 0 Then
                Dim lyMove As Integer
                ' The move equals -A.Y, so A lands on row 0.
                lyMove = 0 - lGridPointA.Y
                MoveSelector(0, lyMove)
            End If
        End If
        ShowTheSelector()
    End Sub

    '   The maintained pattern may also change how it display's it's objects. 
    '   In this case the maintained selectoris the only pat that can be effected, and the change needs to be tracked and reacted to
    Private Sub MainPatChange(ByVal sender As Object, ByVal e As PatternEventArgs)
        Dim p As aPattern = DirectCast(sender, aPattern)
        If myPattern IsNot Nothing Then
            Select Case e.TheEvent
                Case PatternEventArgs.PatternEventType.ZoomChange
                    myPattern.DisplayZoom = p.DisplayZoom
                Case PatternEventArgs.PatternEventType.SDAChange
                    myPattern.DisplayStitchesAs = p.DisplayStitchesAs
                Case PatternEventArgs.PatternEventType.LDAChange
                    myPattern.DisplayLinesAs = p.DisplayLinesAs
            End Select
        End If
    End Sub
#End Region

#Region " -- User Actions and Selector Manipulation"

    ''' <summary>
    ''' Places a content selector. For Current it uses CurrentX/CurrentY; otherwise it starts at the
    ''' anchor and, when the content would run past the main pattern's right or bottom edge, pulls
    ''' the rectangle back so it ends on that edge. It then sets both corners, the initial location
    ''' and the initial action point, switches to Moving and calls MoveSelector(p), which moves the
    ''' selector by the anchor's offset from the initial action point.
    ''' </summary>
    Private Sub InitObjectTypeSelectoror(ByVal p As aGridPoint, ByVal width As Integer, ByVal height As Integer, _
                                         ByVal l As LocationType, Optional ByVal CurrentX As Integer = -1, Optional ByVal CurrentY As Integer = 1)
        Dim r As Rectangle
        '    Objects need to be created on-screen (and off-screen in some cases)
        '    In order to avoid creation off screen objects are created either below, at, or to the right of the creation point
        '    unless this position is off the screen.  It is then moved back onscreen
        If l = LocationType.Current Then
            r.X = CurrentX
            r.Y = CurrentY
        Else
            r.X = p.X
            r.Y = p.Y
            '   If the object size is off screen, adjust it so it's onscreen
            If width + p.X > mainPattern.Width Then
                ' Example: main width 50, content width 10 and anchor X 45 gives X 40. Nothing is
                ' adjusted on the left or top side.
                r.X = mainPattern.Width - width
            End If
            If height + p.Y > mainPattern.Height Then r.Y = mainPattern.Height - height
        End If

        r.Width = width
        r.Height = height
        lInitialGridPoint.X = r.X
        lInitialGridPoint.Y = r.Y
        lInitialGridPoint.theGridPoint = aGridPoint.subPoint.UpperLeft
        lInitialGridPoint.CopyTo(lGridPointA)
        lGridPointB.X = r.X + r.Width - 1
        lGridPointB.Y = r.Y + r.Height - 1
        lGridPointB.theGridPoint = aGridPoint.subPoint.LowerRight
        lInitialLocation.X = r.X
        lInitialLocation.Y = r.Y
        lInitialLocation.Width = r.Width
        lInitialLocation.Height = r.Height
        Select Case l
            Case LocationType.UpperLeft
                lInitialActionPoint.X = r.X
                lInitialActionPoint.Y = r.Y
            Case LocationType.Center
                ' Example: anchor (20,20) with content 10x6 gives an initial action point of
                ' (25,23), so MoveSelector shifts by (-5,-3) and A becomes (15,17), centering the
                ' content on the anchor. The division is floating point and rounds to even, so odd
                ' sizes may be off by one.
                lInitialActionPoint.X = r.X + r.Width / 2
                lInitialActionPoint.Y = r.Y + r.Height / 2
            Case LocationType.Current
                ' For Current the initial action point is the anchor itself, so the MoveSelector
                ' call computes a zero move and A stays at CurrentX/CurrentY.
                lInitialActionPoint.X = p.X
                lInitialActionPoint.Y = p.Y
        End Select

        lAction = ActionType.Moving
        If theType = SelectorType.Text Then
            ' Text may only change width, so only the east and west anchors are drawn.
            lResizeAble = ResizableType.WidthOnly
        Else
            lResizeAble = ResizableType.None
        End If
        lCopyOnClose = True
        lBackgroundErased = True
        ' Marked selected before MoveSelector, so that call does not lift a new area out of the
        ' main pattern.
        IsSelected = True
        MoveSelector(p)
        ShowTheSelector()
    End Sub

    '   The Background selector needs to updat when the maintained  pattern undoes something
    Public Sub UpdateSelectorFromPattern()
        ' Repaints the selector over the main image as it is now.
        HideTheSelector()
        ShowTheSelector()
    End Sub
    Public Sub UpdateSelectorOnMyImageChange()

    End Sub
    Public Sub Hide()
        ' Leaves the selector hidden; the next ShowTheSelector, reached through any move, resize
        ' or refresh, draws it again.
        HideTheSelector()
    End Sub
    ''' <summary>
    ''' Turns the selector into a line editor over theLine's end points, with end ticks drawn.
    ''' DefineSelectorArea does not reorder the corners for lines, so Point1 stays in A and Point2
    ''' in B.
    ''' </summary>
    Public Sub SetFrom(ByVal theLine As aLine)
        lGridPointA = theLine.Point1
        lGridPointB = theLine.Point2
        SelectedLine = theLine
        theType = SelectorType.Line
        lDrawLineTicks = True
        DefineSelectorArea()
    End Sub

    ''' <summary>
    ''' Ends the selector. A note only gets its icon shown again. Every other type copies its
    ''' content into the main pattern when lCopyOnClose is set; if the top undo entry is a
    ''' MoveSelector entry it is first handed to this selector through SwitchUndo.
    ''' </summary>
    Public Sub FinalizeIt()
        '   Called when either:
        '       A) The user complete's the slecting task 
        '           in this case the caller excludes a note being the maintained pattern
        '           rather then the background pattern. That code may be moved here
        '       B) is being DELETED So the background is NOT copied but the location to 
        '           be copied to the "real" background is defined
        HideTheSelector()
        Select Case theType
            Case SelectorType.Note
                myNote.IconVisible = True
            Case Else
                If lCopyOnClose Then       '   Copy the background into the maintained pattern
                    If mainPattern.CanUndo AndAlso mainPattern.GetUndoType = UndoStack.UndoFunctions.MoveSelector Then
                        mainPattern.SwitchUndo(Me)
                    End If
                    CopyMyPatternToParent()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Like FinalizeIt, but the content's objects are merged into its background first, so the drop
    ''' carries no separate objects.
    ''' </summary>
    Public Sub FinalizeToBackground()
        HideTheSelector()
        myPattern.MergeAllObjectsToBackground()
        If lCopyOnClose Then       '   Copy the background into the maintained pattern
            CopyMyPatternToParent()
        End If
    End Sub

    ''' <summary>
    ''' Rotating swaps width and height, so the content's width must fit the main pattern's height
    ''' and its height the main width. Example: content 30x10 in a 40x25 main pattern rotates to
    ''' 10x30, and 30 &gt; 25, so the message is shown and nothing changes.
    ''' </summary>
    Public Sub RotateClockwise()
        '   The size of the Background can only be the same as MainPattern
        '   and the Rotation will only work if it's rotated into the space 
        '   occuped by the original Selector
        If myPattern.Width > mainPattern.Height _
        Or myPattern.Height > mainPattern.Width Then
            PCSMessage(aPCSMessage.PCSMessageID.ROTATE_WONT_WORK, "", "")
            Exit Sub
        End If
        ' An area that has not yet been lifted is copied out and erased from the main pattern
        ' first, so the rotation works on real content.
        If Not IsSelected Then SelectIt()
        HideTheSelector()
        TransformPattern(TransType.Rot90)
        ShowTheSelector()
    End Sub
    Public Sub RotateCounterClockwise()
        '   The size of the Background can only be the same as MainPattern
        '   and the Rotation will only work if it's rotated into the space 
        '   occuped by the original Selector
        If myPattern.Width > mainPattern.Height _
        Or myPattern.Height > mainPattern.Width Then
            PCSMessage(aPCSMessage.PCSMessageID.ROTATE_WONT_WORK, "", "")
            Exit Sub
        End If
        If Not IsSelected Then SelectIt()
        HideTheSelector()
        TransformPattern(TransType.Rot270)
        ShowTheSelector()
    End Sub
    ''' <summary>
    ''' No size check is needed because a flip keeps the content's width and height.
    ''' </summary>
    Public Sub FlipHorizontally()

        If Not IsSelected Then SelectIt()
        HideTheSelector()
        TransformPattern(TransType.FlipHorz)
        ShowTheSelector()
    End Sub
    Public Sub FlipVertically()
        If Not IsSelected Then SelectIt()
        HideTheSelector()
        TransformPattern(TransType.FlipVert)
        ShowTheSelector()
    End Sub
    ''' <summary>
    ''' Lifts the area if needed, then marks the content to be dropped as one object by
    ''' CopyMyPatternToParent.
    ''' </summary>
    Public Sub SaveAsObject()
        If Not IsSelected Then SelectIt()
        lForceDropAsObject = True
    End Sub


    ''' <summary>
    ''' Hit test in the order hot spots were added at the last draw. Hot spot rectangles and the
    ''' area below are in main-image pixels before the display offset is subtracted, so the point
    ''' must be in that space. For a Line selector a miss returns Nothing, which converts to
    ''' HotSpotType.none.
    ''' </summary>
    Public Function CheckForHotSpot(ByVal thepoint As Point) As HotSpotType
        Dim ahotspot As aHotSpot
        For i As Integer = 0 To HotSpots.Count - 1
            ahotspot = DirectCast(HotSpots.Item(i), aHotSpot)
            If ahotspot.theRect.Contains(thepoint) Then Return ahotspot.theType
        Next
        If theType = SelectorType.Line Then Return Nothing
        Dim locationA As New Point
        Dim locationB As New Point
        Dim Area As Rectangle
        locationA = lMainPatImage.GridPointToPoint(lGridPointA)
        locationB = lMainPatImage.GridPointToPoint(lGridPointB)
        ' The area is taken between the pixel positions of the two corner subpoints, so it runs
        ' from A's upper-left to B's lower-right edge.
        Area.X = Math.Min(locationA.X, locationB.X)
        Area.Y = Math.Min(locationA.Y, locationB.Y)
        Area.Width = Math.Max(locationA.X, locationB.X) - Math.Min(locationA.X, locationB.X)
        Area.Height = Math.Max(locationA.Y, locationB.Y) - Math.Min(locationA.Y, locationB.Y)
        If Area.Contains(thepoint) Then
            Return HotSpotType.Contained
        Else
            Return HotSpotType.none
        End If
    End Function
    ''' <summary>
    ''' Normalizes the corners so A is upper-left and B lower-right, then tells a text run its new
    ''' area. Example: A=(8,3) and B=(2,9) become A=(2,3) and B=(8,9), and the run gets width 7.
    ''' Line selectors keep their end points as given.
    ''' </summary>
    Public Sub DefineSelectorArea()
        ' Should only be called to Modify an Existing Selector
        Dim p1, p2 As New Point
        HideTheSelector()
        '   This routine should only be coming from the START of a selection event
        If theType <> SelectorType.Line Then
            p1.X = Math.Min(lGridPointA.X, lGridPointB.X)
            p1.Y = Math.Min(lGridPointA.Y, lGridPointB.Y)
            p2.X = Math.Max(lGridPointA.X, lGridPointB.X)
            p2.Y = Math.Max(lGridPointA.Y, lGridPointB.Y)
            lGridPointA.X = p1.X
            lGridPointA.Y = p1.Y
            lGridPointA.theGridPoint = aGridPoint.subPoint.UpperLeft
            lGridPointB.X = p2.X
            lGridPointB.Y = p2.Y
            lGridPointB.theGridPoint = aGridPoint.subPoint.LowerRight
            If theType = SelectorType.Text Then
                If lTextRun IsNot Nothing Then
                    Dim width As Integer = lGridPointB.X - lGridPointA.X + 1
                    Dim yy As Integer = myPattern.ObjectCount
                    lTextRun.AdjustArea(lGridPointA, width)
                End If
            End If
        End If
        ShowTheSelector()
    End Sub

    ''' <summary>
    ''' Lifts a plain selection out of the main pattern. The area is copied into a new content
    ''' pattern before EraseBackground clears it, so the stitches are kept; the type becomes
    ''' BackgroundCopy, copy-on-close is set, resizing is turned off and the selector switches to
    ''' moving. It returns at once for lines and for selections already lifted.
    ''' </summary>
    Public Sub SelectIt()
        If theType = SelectorType.Line Then Exit Sub
        If IsSelected Then Exit Sub
        BuildMyPatternFromParent()
        HideTheSelector()
        EraseBackground()
        lCopyOnClose = True
        IsSelected = True
        lResizeAble = ResizableType.None
        lAction = ActionType.Moving
        ShowTheSelector()
    End Sub

    ''' <summary>
    ''' The result carries the selected line's properties with the selector's current end points.
    ''' </summary>
    Public Function ToALine() As aLine
        '   Create a new ALine fromthe data contained in the selector
        Dim goodline As New aLine
        If SelectedLine IsNot Nothing Then SelectedLine.CopyTo(goodline)
        goodline.Point1 = lGridPointA
        goodline.Point2 = lGridPointB
        Return goodline
    End Function

    '   The only thing moving around while a Line Resizes is the end point,
    '   The beginning point can be juggled to make sure it's always the one being resized
    Public Sub MoveEndPoint(ByVal thePoint As aGridPoint)
        Dim D1, D2 As Integer
        Dim ptLine As Point = lMainPatImage.GridPointToPoint(thePoint)
        Dim pt1 As Point = lMainPatImage.GridPointToPoint(lGridPointA)
        D1 = (pt1.X - ptLine.X) ^ 2 + (pt1.Y - ptLine.Y) ^ 2
        Dim pt2 As Point = lMainPatImage.GridPointToPoint(lGridPointB)
        D2 = (pt2.X - ptLine.X) ^ 2 + (pt2.Y - ptLine.Y) ^ 2
        ' check to see which of the end of the line is closest to the selected point
        If D2 < D1 Then
            '   New point is closer to the End point so resize the End point
            lDrawLineTicks = False
            thePoint.CopyTo(ActionPoint)
            Exit Sub
        End If
        '   New point is closer to the Beginning point so swap end point and resize the End point
        lDrawLineTicks = False
        lGridPointA.SwapWith(lGridPointB)
        thePoint.CopyTo(ActionPoint)
    End Sub
    ''' <summary>
    ''' Picks the hot spot whose center is nearest the click, not one that contains it. With no hot
    ''' spots drawn the resize target becomes none and lAction is left as it was.
    ''' </summary>
    Public Sub BeginResize(ByVal thepoint As Point)

        Dim index As Integer = -1
        Dim ahotspot As aHotSpot
        HideTheSelector()
        index = FindClosestHotSpot(thepoint)
        If index >= 0 Then
            ahotspot = DirectCast(HotSpots.Item(index), aHotSpot)
            lResizeHotSpot = ahotspot.theType
            lAction = ActionType.ReSizing
        Else
            ' Set all info to indiacte that Re-Sizing didn't start
            lResizeHotSpot = HotSpotType.none
        End If
        ShowTheSelector()
    End Sub
    ''' <summary>
    ''' Records the grab point in grid units and the current rectangle, so that MoveSelector can
    ''' measure later mouse positions from them. Text goes straight to Moving, because SelectIt
    ''' would replace its content with a lifted copy.
    ''' </summary>
    Public Sub BeginMove(ByVal thepoint As Point)
        '   The action point may be moved around later when the user moved the mouse
        '   so Dereference thePoint or lMovePoint when copying the information
        lInitialActionPoint = lMainPatImage.PointToGridPoint(thepoint)
        lInitialLocation.X = lGridPointA.X
        lInitialLocation.Y = lGridPointA.Y
        lInitialLocation.Width = lGridPointB.X - lGridPointA.X + 1
        lInitialLocation.Height = lGridPointB.Y - lGridPointA.Y + 1
        If theType = SelectorType.Text Then
            '   Since Text is already in it's selection mode you can't use the SelectIt procedure
            '   so begin moving it around imediatly
            lAction = ActionType.Moving
        Else
            SelectIt()
        End If

    End Sub
    ''' <summary>
    ''' Clears the selector's grid rectangle in the main pattern; the flag stops a second erase
    ''' after the selector has moved.
    ''' </summary>
    Public Sub EraseBackground()
        Dim loc As Rectangle
        If lBackgroundErased Then Exit Sub
        loc.X = lGridPointA.X
        loc.Y = lGridPointA.Y
        loc.Width = lGridPointB.X - lGridPointA.X + 1
        loc.Height = lGridPointB.Y - lGridPointA.Y + 1
        mainPattern.EraseArea(loc)

        lBackgroundErased = True
    End Sub

    ''' <summary>
    ''' Stretches the rectangle between the fixed initial point and P. Example: initial (4,4) and P
    ''' (2,6) give A=(2,4) and B=(4,6), so the rectangle stays normalized whichever way the mouse
    ''' goes.
    ''' </summary>
    Public Sub SetSizePoint(ByVal P As aGridPoint)

        '    Force the sign point to align with the mouse
        lGridPointA.X = Math.Min(lInitialGridPoint.X, P.X)
        lGridPointA.Y = Math.Min(lInitialGridPoint.Y, P.Y)
        lGridPointA.theGridPoint = aGridPoint.subPoint.UpperLeft
        lGridPointB.X = Math.Max(lInitialGridPoint.X, P.X)
        lGridPointB.Y = Math.Max(lInitialGridPoint.Y, P.Y)
        lGridPointB.theGridPoint = aGridPoint.subPoint.LowerRight
    End Sub
    ''' <summary>
    ''' Moves only the edges that belong to the hot spot picked by BeginResize. The corners are not
    ''' reordered here, so dragging an edge past the opposite one leaves A beyond B until
    ''' DefineSelectorArea normalizes them.
    ''' </summary>
    Public Sub SetResizePoint(ByVal P As aGridPoint)
        '   Hide the selector 
        HideTheSelector()

        ' -- Some resizing tasks such as moving the grid points need to occure prior to the actual resisizing
        '    These can lead to future Display problems if the selector isn't reset correctly
        Select Case lResizeHotSpot
            Case HotSpotType.AnchorNW
                lGridPointA.X = P.X
                lGridPointA.Y = P.Y
            Case HotSpotType.AnchorN
                lGridPointA.Y = P.Y
            Case HotSpotType.AnchorNE
                lGridPointA.Y = P.Y
                lGridPointB.X = P.X
            Case HotSpotType.AnchorE
                lGridPointB.X = P.X
            Case HotSpotType.AnchorSE
                lGridPointB.X = P.X
                lGridPointB.Y = P.Y
            Case HotSpotType.AnchorS
                lGridPointB.Y = P.Y
            Case HotSpotType.AnchorSW
                lGridPointA.X = P.X
                lGridPointB.Y = P.Y
            Case HotSpotType.AnchorW
                lGridPointA.X = P.X
        End Select
        '   Show the selector
        ShowTheSelector()
    End Sub
    ''' <summary>
    ''' Same pixel-space area test as the Contained case of CheckForHotSpot, without the hot spots.
    ''' </summary>
    Public Function Contains(ByVal p As Point) As Boolean
        Dim Area As Rectangle
        Dim locationA As New Point
        Dim locationB As New Point
        locationA = lMainPatImage.GridPointToPoint(lGridPointA)
        locationB = lMainPatImage.GridPointToPoint(lGridPointB)
        Area.X = Math.Min(locationA.X, locationB.X)
        Area.Y = Math.Min(locationA.Y, locationB.Y)
        Area.Width = Math.Max(locationA.X, locationB.X) - Math.Min(locationA.X, locationB.X)
        Area.Height = Math.Max(locationA.Y, locationB.Y) - Math.Min(locationA.Y, locationB.Y)
        If Area.Contains(p) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region " -- Drawing Routines "
    '   All drawing routines use pen size 1 and any drawing manipulation must take this into account

    '   The routine to draw the selector
    '   theGR is used for blit'ing the selector on screen
    Public Sub DrawTheSelector(Optional ByVal theGR As Graphics = Nothing)
        Dim p3, PT1, PT2, pt3, pt4, ptrot1, ptrot2, ptFO, ptImg As Point
        Dim r1, r2, r3 As Rectangle
        Dim tempGr As Graphics
        If Not IsVisible Then Exit Sub
        On Error GoTo L0
        tempGr = gr
        If theGR IsNot Nothing Then gr = theGR
        HotSpots.Clear()
        Dim ahotspot As aHotSpot
        Select Case theType
            Case SelectorType.Line
                PT1 = lMainPatImage.GridPointToPoint(lGridPointA)
                PT2 = lMainPatImage.GridPointToPoint(lGridPointB)
                DrawASection(PT1, PT2)
                If lDrawLineTicks Then
                    ahotspot = New aHotSpot(PT1, HotSpotType.LineEndPoint, LineEndTickSize)
                    DrawLineEnd(ahotspot)
                    HotSpots.Add(ahotspot)
                    ahotspot = New aHotSpot(PT2, HotSpotType.LineEndPoint, LineEndTickSize)
                    DrawLineEnd(ahotspot)
                    HotSpots.Add(ahotspot)
                End If
            ' A custom stitch is drawn at the full content size, placed at the upper-left pixel of
            ' the two corners, with a red outline.
            Case SelectorType.CustomStitch
                If myPattern IsNot Nothing Then
                    Dim apoint As New aGridPoint
                    lGridPointA.CopyTo(apoint)
                    lGridPointB.CopyTo(apoint)
                    ptrot1 = lMainPatImage.GridPointToPoint(lGridPointA)
                    ptrot2 = lMainPatImage.GridPointToPoint(lGridPointB)
                    PT2 = New Point(Math.Min(ptrot1.X, ptrot2.X), Math.Min(ptrot1.Y, ptrot2.Y))
                    r3.X = 0
                    r3.Y = 0
                    ' Example: content 6x4 at 8 pixels per stitch gives a 48x32 image. The outline
                    ' is one pixel smaller because DrawRectangle covers width+1 pixels.
                    r3.Width = myPattern.Width * lMainPatImage.PixelsPerStitchX
                    r3.Height = myPattern.Height * lMainPatImage.PixelsPerStitchY
                    Dim r4 As Rectangle = r3
                    r4.X = PT2.X
                    r4.Y = PT2.Y
                    r4.Width = r4.Width - 1
                    r4.Height = r4.Height - 1
                    AdjustToDisplay(PT2)
                    AdjustToDisplay(r4)
                    p3 = MyPatImage.AdjustImageForAll()
                    If MyPatImage.PatImage IsNot Nothing _
                    AndAlso (r3.Width > 0 And r3.Height > 0) Then
                        gr.DrawImage(MyPatImage.PatImage, PT2.X, PT2.Y, r3, GraphicsUnit.Pixel)
                    End If
                    gr.DrawRectangle(New Pen(Color.Red), r4)
                    ' Only the corner pixels are recorded, unpadded, so the hide covers the image
                    ' and the outline.
                    UpdateBackgroundRect(ptrot1)
                    UpdateBackgroundRect(ptrot2)
                End If
            Case SelectorType.Note
                If myNote IsNot Nothing Then
                    Dim icG As Rectangle
                    Dim r4 As Rectangle
                    ' The icon is drawn at its zoom-scaled pixel size at the note's grid position,
                    ' with a red frame.
                    icG = MyGetNoteIconArea(myNote, aPattern.LocationUnits.Pixels)
                    r4.X = icG.X
                    r4.Y = icG.Y
                    r4.Width = icG.Width
                    r4.Height = icG.Height
                    AdjustToDisplay(r4)
                    gr.DrawIcon(myNote.theIcon, r4)
                    gr.DrawRectangle(New Pen(Color.Red), r4)

                    Me.UpdateBackgroundRect(New Point(icG.X, icG.Y))
                    Me.UpdateBackgroundRect(New Point(icG.Right, icG.Bottom))
                End If
            ' Outline, anchors and any content for area selectors. PT2 is the upper-left pixel,
            ' PT1 the lower-right, pt3 and pt4 the other corners, and the mid points of each side
            ' hold the edge anchors.
            Case SelectorType.Selecting, SelectorType.PatternObject, SelectorType.BackgroundCopy, SelectorType.Text
                ptrot1 = lMainPatImage.GridPointToPoint(lGridPointA)
                ptrot2 = lMainPatImage.GridPointToPoint(lGridPointB)
                PT2 = New Point(Math.Min(ptrot1.X, ptrot2.X), Math.Min(ptrot1.Y, ptrot2.Y))
                PT1 = New Point(Math.Max(ptrot1.X, ptrot2.X), Math.Max(ptrot1.Y, ptrot2.Y))
                pt3 = New Point(PT1.X, PT2.Y)
                pt4 = New Point(PT2.X, PT1.Y)
                ' The mid point is rounded by CInt, which rounds .5 to the even value.
                p3 = New Point(CInt((pt3.X - PT2.X) / 2 + PT2.X), CInt((pt4.Y - PT2.Y) / 2 + PT2.Y))
                ptFO = New Point(p3.X, PT2.Y)
                Dim p7 As New Point(PT1.X, p3.Y)
                Dim pb As New Point(p3.X, pt4.Y)
                Dim p5 As New Point(PT2.X, p3.Y)

                If myPattern IsNot Nothing Then
                    '   First Draw the background to the maximun width allowed
                    r1.X = 0
                    r1.Y = 0
                    r1.Width = PT1.X - PT2.X
                    r1.Height = PT1.Y - PT2.Y
                    '   Next Draw the background pattern 
                    r2.X = 0
                    r2.Y = 0
                    r2.Width = myPattern.Width * lMainPatImage.PixelsPerStitchX
                    r2.Height = myPattern.Height * lMainPatImage.PixelsPerStitchY
                    r3 = Rectangle.Intersect(r1, r2)
                    p3.X = PT2.X
                    p3.Y = PT2.Y
                    AdjustToDisplay(p3)
                    ptImg = MyPatImage.AdjustImageForAll()
                    If MyPatImage.PatImage IsNot Nothing _
                    AndAlso (r3.Width > 0 And r3.Height > 0) Then
                        gr.DrawImage(MyPatImage.PatImage, p3.X, p3.Y, r3, GraphicsUnit.Pixel)
                    End If
                    ' When the outline is wider than the image, the strip on the right is filled
                    ' with the cloth color. Example: outline 100 wide over an 80-pixel image gives
                    ' a 20-pixel strip starting 80 pixels in.
                    If r3.Width < r1.Width And r1.Width > 1 Then
                        r2.X = p3.X + r3.Width
                        r2.Y = p3.Y
                        r2.Height = r1.Height
                        r2.Width = r1.Width - r3.Width
                        Dim lClothPen As New Pen(myPattern.ClothColor)
                        Dim lClothBrush As New SolidBrush(myPattern.ClothColor)
                        gr.DrawRectangle(lClothPen, r2)
                        gr.FillRectangle(lClothBrush, r2)
                        lClothPen.Dispose()
                        lClothBrush.Dispose()
                    End If
                    ' The same fill for the part of the outline below the image, across the full
                    ' outline width.
                    If r3.Height < r1.Height And r1.Height > 1 Then
                        r2.X = p3.X
                        r2.Y = p3.Y + r3.Height
                        r2.Height = r1.Height - r3.Height
                        r2.Width = r1.Width
                        Dim lClothPen As New Pen(myPattern.ClothColor)
                        Dim lClothBrush As New SolidBrush(myPattern.ClothColor)
                        gr.DrawRectangle(lClothPen, r2)
                        gr.FillRectangle(lClothBrush, r2)
                        lClothPen.Dispose()
                        lClothBrush.Dispose()
                    End If
                End If

                ' The sides are drawn after the content so the outline stays on top.
                DrawASection(PT2, pt3)
                DrawASection(pt3, PT1)
                DrawASection(PT1, pt4)
                DrawASection(pt4, PT2)
                ' AllPoints draws all four corners and four edge mid points; WidthOnly, used for
                ' text, draws only the east and west anchors.
                If lResizeAble = ResizableType.AllPoints Then
                    '   Upper Left Corner Anchor
                    ahotspot = New aHotSpot(PT2, HotSpotType.AnchorNW, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                    '   Upper Right Corner Anchor
                    ahotspot = New aHotSpot(pt3, HotSpotType.AnchorNE, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                    '   Lower Right Corner Anchor
                    ahotspot = New aHotSpot(PT1, HotSpotType.AnchorSE, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                    '   Lower Left Corner Anchor
                    ahotspot = New aHotSpot(pt4, HotSpotType.AnchorSW, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                    '   Top Middle Anchor
                    ahotspot = New aHotSpot(ptFO, HotSpotType.AnchorN, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                    '   Right Middle Anchor
                    ahotspot = New aHotSpot(p7, HotSpotType.AnchorE, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                    '   Bottom Middle Anchor
                    ahotspot = New aHotSpot(pb, HotSpotType.AnchorS, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                    '   Left Middle Anchor
                    ahotspot = New aHotSpot(p5, HotSpotType.AnchorW, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                ElseIf lResizeAble = ResizableType.WidthOnly Then
                    '   Right Middle Anchor
                    ahotspot = New aHotSpot(p7, HotSpotType.AnchorE, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                    '   Left Middle Anchor
                    ahotspot = New aHotSpot(p5, HotSpotType.AnchorW, LineEndTickSize)
                    DrawAnchor(ahotspot)
                    HotSpots.Add(ahotspot)
                End If
        End Select
        gr = tempGr
        Exit Sub
L0:
        gr = tempGr
    End Sub
    ''' <summary>
    ''' Draws one outline edge with the set or unset width, shifted by the display offset. The
    ''' recorded bounds use the unshifted points, widened by the pen width: an edge from (10,10) to
    ''' (60,10) with width 2 grows the bounds to (8,8) to (62,12).
    ''' </summary>
    Private Sub DrawASection(ByVal PointA As Point, ByVal PointB As Point)
        Dim PenWidth As Integer
        Dim p3 As New Point
        Dim p1 As Point
        Dim p2 As Point
        Dim tempPen As Pen
        If lResizeAble <> ResizableType.None Then
            PenWidth = SetLineWidth
            tempPen = New Pen(lForeGround, CSng(PenWidth))
            tempPen.DashStyle = Drawing2D.DashStyle.Solid
        Else
            PenWidth = UnSetLineWidth
            tempPen = New Pen(lForeGround, CSng(PenWidth))
            tempPen.DashStyle = Drawing2D.DashStyle.Solid
        End If
        p1 = New Point(PointA.X, PointA.Y)
        p2 = New Point(PointB.X, PointB.Y)
        AdjustToDisplay(p1)
        AdjustToDisplay(p2)
        gr.DrawLine(tempPen, p1, p2)
        tempPen.Dispose()
        If PenWidth = 1 Then
            p3.X = Math.Min(PointA.X, PointB.X)
            p3.Y = Math.Min(PointA.Y, PointB.Y)
            UpdateBackgroundRect(p3)
            p3.X = Math.Max(PointA.X, PointB.X)
            p3.Y = Math.Max(PointA.Y, PointB.Y)
            UpdateBackgroundRect(p3)
        Else
            p3.X = Math.Min(PointA.X, PointB.X) - PenWidth
            p3.Y = Math.Min(PointA.Y, PointB.Y) - PenWidth
            UpdateBackgroundRect(p3)
            p3.X = Math.Max(PointA.X, PointB.X) + PenWidth
            p3.Y = Math.Max(PointA.Y, PointB.Y) + PenWidth
            UpdateBackgroundRect(p3)
        End If
    End Sub
    ''' <summary>
    ''' A filled circle with an outline inside the hot spot rectangle; the bounds grow by the whole
    ''' rectangle.
    ''' </summary>
    Private Sub DrawLineEnd(ByVal h As aHotSpot)
        Dim backColor As New SolidBrush(lBackGround)
        Dim r3 As Rectangle
        Dim MyPen As New Pen(lForeGround, 1)
        '   thepoint represents the center of the bounding rectangle which defines the circle; so adjust for the center
        r3.X = h.theRect.X
        r3.Y = h.theRect.Y
        r3.Width = h.theRect.Width
        r3.Height = h.theRect.Height
        AdjustToDisplay(r3)
        gr.FillEllipse(backColor, r3)
        gr.DrawEllipse(MyPen, r3)
        backColor.Dispose()
        MyPen.Dispose()
        '   Next, Update the change area
        UpdateBackgroundRect(h)
    End Sub
    ''' <summary>
    ''' An outer square with an inner one 2 pixels smaller on each side: a 9x9 anchor gets a 5x5
    ''' inner square.
    ''' </summary>
    Private Sub DrawAnchor(ByVal h As aHotSpot)

        Dim MyPen As New Pen(lAnchorColor, 1)
        Dim backColor As New SolidBrush(lBackGround)

        '   Anchor is drawn as a rectangle inside a rectangle
        Dim r3 As New Rectangle
        r3.X = h.theRect.X - mainPattern.DisplayOffset.X
        r3.Y = h.theRect.Y - mainPattern.DisplayOffset.Y
        r3.Width = h.theRect.Width
        r3.Height = h.theRect.Height
        gr.FillRectangle(backColor, r3)
        gr.DrawRectangle(MyPen, r3)
        r3.Inflate(-2, -2)
        gr.DrawRectangle(MyPen, r3)
        '   Next, Update the change area
        UpdateBackgroundRect(h)
        backColor.Dispose()
        MyPen.Dispose()
    End Sub
#End Region

#Region " -- Supporting Routines Used to Draw the Selector"

    ''' <summary>
    ''' Erases the selector by copying the recorded bounds back from the main pattern's image.
    ''' AdjustImageForArea returns the source offset inside the cached image, and AdjustToDisplay
    ''' gives the screen position. With nothing recorded (ptA.X = -1) it returns before touching the
    ''' visibility flag. Example: bounds (8,8) to (62,12) repaint a 55x5 area.
    ''' </summary>
    Private Sub HideTheSelector()
        Dim loc As Rectangle
        Dim lOffset As Point
        Dim lupLeft As Point
        Dim gloc As Rectangle
        Dim tempbmp As Bitmap
        If ptA.X = -1 Then Exit Sub
        IsVisible = False
        loc.X = ptA.X
        loc.Y = ptA.Y
        loc.Width = ptB.X - ptA.X + 1
        loc.Height = ptB.Y - ptA.Y + 1

        '   Turn off Text Cursor
        If lCursorTimer IsNot Nothing Then
            HideTextCursor()
        End If

        If mainPattern IsNot Nothing Then
            lOffset = lMainPatImage.AdjustImageForArea(loc)
            tempbmp = lMainPatImage.PatImage
            gloc.X = loc.X + lOffset.X
            gloc.Y = loc.Y + lOffset.Y
            gloc.Width = loc.Width
            gloc.Height = loc.Height
            lupLeft = New Point(loc.X, loc.Y)
            AdjustToDisplay(lupLeft)
            gr.DrawImage(tempbmp, lupLeft.X, lupLeft.Y, gloc, GraphicsUnit.Pixel)
            ClearBackgroundRect()
        End If
    End Sub
    ''' <summary>
    ''' Marks the selector visible before drawing, because DrawTheSelector draws nothing while it is
    ''' hidden; text selectors also restart the cursor that hiding stopped.
    ''' </summary>
    Private Sub ShowTheSelector()
        IsVisible = True
        DrawTheSelector()
        If theType = SelectorType.Text Then ShowTextCursor()
    End Sub
    ''' <summary>
    ''' Converts main-image pixels to display pixels by subtracting the main pattern's scroll
    ''' offset.
    ''' </summary>
    Private Sub AdjustToDisplay(ByRef p As Point)
        p.X = p.X - mainPattern.DisplayOffset.X
        p.Y = p.Y - mainPattern.DisplayOffset.Y
    End Sub
    ''' <summary>
    ''' Only the origin moves; the size is kept.
    ''' </summary>
    Private Sub AdjustToDisplay(ByRef r As Rectangle)
        r.X = r.X - mainPattern.DisplayOffset.X
        r.Y = r.Y - mainPattern.DisplayOffset.Y
    End Sub
#End Region

#Region " -- Create, Remove Manipulate the Maintained Pattern"

    ''' <summary>
    ''' Copies the inclusive grid rectangle between the corners out of the main pattern into a new
    ''' content pattern at (0,0). The old content image is unhooked and disposed first. The palette
    ''' is replaced by a clone of the main palette before the copy, and the type becomes
    ''' BackgroundCopy, which CopyMyPatternToParent drops as a plain rectangle copy.
    ''' </summary>
    Private Sub BuildMyPatternFromParent()
        Dim glrect As Rectangle
        Dim ccx As New Point
        ccx.X = 0
        ccx.Y = 0
        glrect.X = lGridPointA.X
        glrect.Y = lGridPointA.Y
        glrect.Width = lGridPointB.X - lGridPointA.X + 1
        glrect.Height = lGridPointB.Y - lGridPointA.Y + 1
        If myPattern IsNot Nothing Then
            If MyPatImage IsNot Nothing Then
                RemoveHandler MyPatImage.PatImageChange, AddressOf aPatImageChange
                MyPatImage.Dispose()
            End If
            myPattern = Nothing
        End If
        myPattern = New aPattern
        myPattern.PauseEvents()
        myPattern.Initialize(glrect.Width, glrect.Height, mainPattern.ClothCountX, mainPattern.ClothCountY)
        myPattern.CopyPatternSettingsFrom(mainPattern)
        myPattern.DisplayGridLines = False
        myPattern.thePalette.Dispose()
        myPattern.thePalette = Nothing
        myPattern.thePalette = mainPattern.thePalette.Clone()
        mainPattern.CopyTo(myPattern, ccx, glrect)
        myPattern.ResumeEvents()

        MyPatImage = New aPatImage(gr, myPattern)
        If MyPatImage.PatImage IsNot Nothing Then
            MyPatImage.MakeTransparent(myPattern.ClothColor)
        End If
        AddHandler MyPatImage.PatImageChange, AddressOf aPatImageChange
        theType = SelectorType.BackgroundCopy
    End Sub
    ''' <summary>
    ''' Writes the content into the main pattern with its upper-left at corner A. Copy mode 1
    ''' (custom stitch, pattern object, text) copies objects and then adds any instruction note; 3
    ''' merges everything to background stitches and adds them as one object; 2 copies the full
    ''' content rectangle as stitches. lForceDropAsObject overrides the mode with 3.
    ''' </summary>
    Private Sub CopyMyPatternToParent()
        Dim clocationRect As Rectangle
        Dim CLocCorner As Point
        If myPattern IsNot Nothing Then
            CLocCorner.X = lGridPointA.X
            CLocCorner.Y = lGridPointA.Y
            clocationRect.X = 0
            clocationRect.Y = 0
            clocationRect.Width = myPattern.Width
            clocationRect.Height = myPattern.Height
            Dim copymode As Integer
            Dim objtype As aPatternObject.aPatObjectType
            Select Case theType
                Case SelectorType.CustomStitch
                    copymode = 1
                    objtype = aPatternObject.aPatObjectType.CustomStitch
                Case SelectorType.PatternObject
                    copymode = 1
                    objtype = aPatternObject.aPatObjectType.PatObject
                Case SelectorType.Text
                    copymode = 1
                    objtype = aPatternObject.aPatObjectType.Text
                    ' An empty text selector removes the last undo entry, so an empty drop does
                    ' not leave one behind.
                    If myPattern.IsEmpty Then mainPattern.DeleteUndo()

                Case SelectorType.BackgroundToObject
                    copymode = 3
                Case SelectorType.BackgroundCopy
                    copymode = 2
                Case Else
                    copymode = 2
            End Select
            If lForceDropAsObject Then copymode = 3
            Select Case copymode
                Case 1
                    myPattern.CopyTo(mainPattern, CLocCorner)
                    If lSelectorNote IsNot Nothing Then
                        Dim inote As New aInstructionNote(lSelectorNote, lSelectorID)
                        mainPattern.AddInstructionNote(inote)
                    End If
                    ' The undo recording is stopped only after an object-style drop.
                    mainPattern.StopUndo()
                Case 3
                    myPattern.MergeAllObjectsToBackground()
                    clocationRect = myPattern.theBackgroundGrid.GetTrimRect
                    myPattern.CopyToAsObject(mainPattern, CLocCorner)
                Case Else
                    myPattern.CopyTo(mainPattern, CLocCorner, clocationRect)
            End Select
        End If
    End Sub

#End Region

#Region " -- Selector Changes -- MovingResizing HotSpots Etc."

    '   Move the selector to a different location
    Public Sub MoveSelector(ByVal P As aGridPoint)
        Dim moveX As Integer
        Dim moveY As Integer
        moveX = P.X - lInitialActionPoint.X - (lGridPointA.X - lInitialLocation.Left)
        moveY = P.Y - lInitialActionPoint.Y - (lGridPointA.Y - lInitialLocation.Top)
        MoveSelector(moveX, moveY)
    End Sub
    ''' <summary>
    ''' Shifts both corners by the given amount, lifting the area first if it has not been selected
    ''' and hiding and reshowing it only if it was visible. A note follows corner A. For text, when
    ''' ResetInitialPosition is set, the run is relocated and lInitialGridPoint is reset to the
    ''' alignment edge, which aPatImageChange keeps fixed when the text grows.
    ''' </summary>
    Public Sub MoveSelector(ByVal xMove As Integer, ByVal yMove As Integer, Optional ByVal ResetInitialPosition As Boolean = True)

        Dim loc As Rectangle
        Dim xm As Integer
        Dim ym As Integer
        If Not IsSelected Then SelectIt()
        Dim hadToHide As Boolean = False
        If IsVisible Then
            HideTheSelector()
            hadToHide = True
        End If
        loc.X = lGridPointA.X + xMove
        loc.Y = lGridPointA.Y + yMove
        loc.Width = lGridPointB.X - lGridPointA.X + 1
        loc.Height = lGridPointB.Y - lGridPointA.Y + 1
        xm = loc.X - lGridPointA.X
        ym = loc.Y - lGridPointA.Y
        lGridPointA.X = lGridPointA.X + xm
        lGridPointB.X = lGridPointB.X + xm
        lGridPointA.Y = lGridPointA.Y + ym
        lGridPointB.Y = lGridPointB.Y + ym
        If myNote IsNot Nothing Then myNote.ChangePatternLocationTo(lGridPointA)
        If ResetInitialPosition AndAlso theType = SelectorType.Text AndAlso lTextRun IsNot Nothing Then
            lTextRun.AdjustLocation(lGridPointA)
            Select Case lTextRun.Alignment
                Case PCSText.aFontAlingment.Left
                    lInitialGridPoint.X = lGridPointA.X
                Case PCSText.aFontAlingment.Center
                    ' Example: with Center alignment, a 9-wide selector at X 13 sets the anchor X
                    ' to 13 + 4 = 17.
                    lInitialGridPoint.X = loc.X + loc.Width \ 2
                Case PCSText.aFontAlingment.Right
                    lInitialGridPoint.X = loc.X + myPattern.Width
            End Select

        End If
        If hadToHide Then ShowTheSelector()
    End Sub

    ''' <summary>
    ''' A full hide-and-show, so the hot spots and repaint bounds are recomputed from the current
    ''' corners.
    ''' </summary>
    Public Sub RefreshSelector()
        HideTheSelector()
        ShowTheSelector()
    End Sub

    ''' <summary>
    ''' Index of the hot spot whose center point has the smallest squared pixel distance; the first
    ''' one wins a tie, and an empty list gives -1.
    ''' </summary>
    Private Function FindClosestHotSpot(ByVal thePoint As Point) As Integer
        Dim LowestIndex As Integer = -1
        Dim LowestDistance As Integer = -1
        Dim currentdist As Integer
        Dim ahotspot As aHotSpot
        For i As Integer = 0 To HotSpots.Count - 1
            ahotspot = DirectCast(HotSpots.Item(i), aHotSpot)
            currentdist = (ahotspot.thepoint.X - thePoint.X) ^ 2 + (ahotspot.thepoint.Y - thePoint.Y) ^ 2
            If LowestDistance = -1 Or currentdist < LowestDistance Then
                LowestIndex = i
                LowestDistance = currentdist
            End If
        Next
        If LowestIndex >= 0 Then
            Dim lType As HotSpotType = DirectCast(HotSpots.Item(LowestIndex), aHotSpot).theType
        End If
        Return LowestIndex
    End Function
#End Region

#Region " -- Update Rectangle Boundary associates with ALL Drawing - Boundarys (Used for Erasing drawing prior to redraw)"

    ''' <summary>
    ''' Grows the repaint bounds to include a point; the first point after a clear starts them.
    ''' </summary>
    Private Sub UpdateBackgroundRect(ByVal A As Point)
        If ptA.X = -1 Then
            ptA.X = A.X
            ptA.Y = A.Y
            ptB.X = A.X
            ptB.Y = A.Y
        Else
            If A.X < ptA.X Then ptA.X = A.X
            If A.Y < ptA.Y Then ptA.Y = A.Y
            If A.X > ptB.X Then ptB.X = A.X
            If A.Y > ptB.Y Then ptB.Y = A.Y
        End If
    End Sub
    ''' <summary>
    ''' Grows the bounds by a hot spot's whole rectangle, using the minimum and maximum of its
    ''' edges.
    ''' </summary>
    Private Sub UpdateBackgroundRect(ByVal h As aHotSpot)
        Dim left, right, up, down As Integer
        left = Math.Min(h.theRect.Left, h.theRect.Right)
        right = Math.Max(h.theRect.Left, h.theRect.Right)
        up = Math.Min(h.theRect.Top, h.theRect.Bottom)
        down = Math.Max(h.theRect.Top, h.theRect.Bottom)
        If ptA.X = -1 Then
            '   If there is no ptA or ptB yet they start out as the hotspot rectangle
            ptA.X = left
            ptA.Y = up
            ptB.X = right
            ptB.Y = down
        Else
            '   If there is a ptA and ptB, then update them if the hotspot rectangle is greater
            If left < ptA.X Then ptA.X = left
            If right > ptB.X Then ptB.X = right
            If up < ptA.Y Then ptA.Y = up
            If down > ptB.Y Then ptB.Y = down
        End If
    End Sub
    Private Sub ClearBackgroundRect()
        '   This procedure clears the Rectangle area tracked by the UpdateBackgroundRect sub
        ptA.X = -1
    End Sub

#End Region

#Region " -- Pattern manipulation routines -- rotate, flip, resize"
    ''' <summary>
    ''' Copies one grid into a transformed grid. Each cell with stitches is moved with
    ''' TransformLocation within the destination grid's size, shifted by the offset, and every
    ''' stitch on it is set with its transformed type and unchanged palette index. Lines, French
    ''' knots and beads not marked deleted have their points transformed in place on the source
    ''' objects before being added to the destination.
    ''' </summary>
    Private Sub TransformPatternGrid(ByVal TranType As TransType, ByVal pgSrc As aPatternGrid, ByVal pgDst As aPatternGrid, ByVal intXOffset As Integer, ByVal intYOffset As Integer)

        Dim newValue As Integer
        Dim lCoor As New aGridPoint(0, 0)
        Dim lStitches As ArrayList
        Dim lSTStyle As aStitch.stitchType
        Dim TheBead As aBead
        Dim TheKnot As aFrenchKnot
        Dim TheLine As aLine
        For x As Integer = 0 To pgSrc.Width - 1
            For Y As Integer = 0 To pgSrc.Height - 1
                lCoor.X = x
                lCoor.Y = Y

                lStitches = pgSrc.GetUnAdjustedStitches(lCoor)
                If lStitches IsNot Nothing Then
                    ' Example: a Rot90 of a 4x3 source into a 3x4 destination sends cell (0,0) to
                    ' (2,0), so the top-left corner becomes the top-right.
                    TransformLocation(lCoor, TranType, pgDst.Width, pgDst.Height)
                    lCoor.X = lCoor.X + intXOffset
                    lCoor.Y = lCoor.Y + intYOffset
                    For i As Integer = 0 To lStitches.Count - 1
                        lSTStyle = CType(lStitches.Item(i), aStitch).theType
                        newValue = CInt(TransformStitchType(TranType, lSTStyle))
                        pgDst.SetStitch(lCoor, newValue, CType(lStitches.Item(i), aStitch).PaletteIndex)
                    Next
                End If
            Next

        Next


        For i As Integer = 0 To pgSrc.theLines.Count - 1
            TheLine = CType(pgSrc.theLines.Item(i), aLine)
            If Not TheLine.IsDeleted Then
                TransformLocation(TheLine.Point1, TranType, pgDst.Width, pgDst.Height)
                TransformLocation(TheLine.Point2, TranType, pgDst.Width, pgDst.Height)
                TheLine.Point1.X = TheLine.Point1.X + intXOffset
                TheLine.Point2.X = TheLine.Point2.X + intXOffset
                TheLine.Point1.Y = TheLine.Point1.Y + intYOffset
                TheLine.Point2.Y = TheLine.Point2.Y + intYOffset
                pgDst.SetLine(TheLine)
            End If
        Next
        For i As Integer = 0 To pgSrc.theFrenchKnots.Count - 1
            TheKnot = CType(pgSrc.theFrenchKnots.Item(i), aFrenchKnot)
            If Not TheKnot.IsDeleted Then
                TransformLocation(TheKnot.thePoint, TranType, pgDst.Width, pgDst.Height)
                TheKnot.thePoint.X = TheKnot.thePoint.X + intXOffset
                TheKnot.thePoint.Y = TheKnot.thePoint.Y + intYOffset
                pgDst.SetStitch(TheKnot)
            End If
        Next
        For i As Integer = 0 To pgSrc.theBeads.Count - 1
            TheBead = CType(pgSrc.theBeads.Item(i), aBead)
            If Not TheBead.IsDeleted Then
                TransformLocation(TheBead.thePoint, TranType, pgDst.Width, pgDst.Height)
                TheBead.thePoint.X = TheBead.thePoint.X + intXOffset
                TheBead.thePoint.Y = TheBead.thePoint.Y + intYOffset
                pgDst.SetStitch(TheBead)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Builds a transformed copy of the content and makes it the new content. Rotations swap width
    ''' and height; settings, the security data when licensed and a cloned palette are carried over.
    ''' The background grid is transformed first, then each object is recreated with each grid moved
    ''' by TransformGridPosition. After a rotation, B is recomputed from A so the upper-left stays
    ''' fixed: 30x10 content at A=(5,5) becomes 10x30 with B=(14,34).
    ''' </summary>
    Private Sub TransformPattern(ByVal TranType As TransType)
        Dim CopyBackRotated As Boolean
        Dim xOffset, yOffset As Integer
        Dim Obj, lRotatedObject As aPatternObject
        Dim aGrid, lrotatedGrid As aPatternGrid
        Dim tempRect As Rectangle
        Dim tempPAT As New aPattern
        Dim tempPoint As New Point(0, 0)
        Dim lCoor As New aGridPoint(0, 0)
        Dim grPoint As New Point(0, 0)
        Dim Newsize As New Rectangle(0, 0, 1, 1)
        tempPAT.PauseEvents()
        If TranType = TransType.Rot90 Or TranType = TransType.Rot270 Then
            CopyBackRotated = True
            tempPAT.Initialize(myPattern.Height, myPattern.Width, mainPattern.ClothCountX, mainPattern.ClothCountY)
        Else
            CopyBackRotated = False
            tempPAT.Initialize(myPattern.Width, myPattern.Height, mainPattern.ClothCountX, mainPattern.ClothCountY)
        End If
        tempPAT.CopyPatternSettingsFrom(myPattern)
        If myPattern.Security.IsLicensed Then myPattern.Security.CopyTo(tempPAT.Security)
        tempPAT.thePalette = myPattern.thePalette.Clone()
        tempPAT.DisplayGridLines = False
        TransformPatternGrid(TranType, myPattern.theBackgroundGrid, tempPAT.theBackgroundGrid, 0, 0)
        ' Back ground grid has been created, now do the same for all objects
        For Z As Integer = 0 To myPattern.ObjectCount - 1
            Obj = myPattern.GetObject(Z)
            lRotatedObject = tempPAT.CreateNewObject(Obj.theType)
            Obj.CopyPropertiesTo(lRotatedObject)
            For y As Integer = 0 To Obj.theGrids.Count - 1
                aGrid = CType(Obj.theGrids.Item(y), aPatternGrid)
                tempRect = TransformGridPosition(aGrid.Position, TranType, tempPAT.Width, tempPAT.Height)
                lrotatedGrid = lRotatedObject.AddGrid(tempRect.Left, tempRect.Top, tempRect.Width, tempRect.Height, myPattern.ClothCountX, myPattern.ClothCountY)
                xOffset = lrotatedGrid.Position.Left()
                yOffset = lrotatedGrid.Position.Top()
                TransformPatternGrid(TranType, aGrid, lrotatedGrid, xOffset, yOffset)
            Next
        Next
        '   Setting Background to New Pattern
        If myPattern IsNot Nothing Then
            If MyPatImage IsNot Nothing Then
                RemoveHandler MyPatImage.PatImageChange, AddressOf aPatImageChange
                MyPatImage.Dispose()
            End If
            ' The old content is not disposed for text, since there it is the text run's own
            ' pattern.
            If theType <> SelectorType.Text Then myPattern.Dispose()
            myPattern = Nothing
        End If
        myPattern = tempPAT
        MyPatImage = New aPatImage(gr, myPattern)
        If MyPatImage.PatImage IsNot Nothing Then
            MyPatImage.MakeTransparent(myPattern.ClothColor)
        End If
        AddHandler MyPatImage.PatImageChange, AddressOf aPatImageChange
        If CopyBackRotated Then
            lGridPointB.X = lGridPointA.X + tempPAT.Width - 1
            lGridPointB.Y = lGridPointA.Y + tempPAT.Height - 1
        End If
        myPattern.ResumeEvents()
    End Sub
    ''' <summary>
    ''' Moves a grid's rectangle within a pattern whose transformed size is intWidth x intHeight.
    ''' Example Rot90: a grid at (2,1) sized 4x3 in a 10x8 pattern, with the destination 8x10,
    ''' becomes X 8-1-3 = 4, Y 2, size 3x4. FlipHorz in width 10 moves X 2 with width 3 to 10-5 = 5.
    ''' </summary>
    Private Function TransformGridPosition(ByVal rc As Rectangle, ByVal TranType As TransType, ByVal intWidth As Integer, ByVal intHeight As Integer) As Rectangle
        Dim rc1 As New Rectangle
        Select Case TranType
            Case TransType.FlipHorz
                rc1.Y = rc.Y
                rc1.X = intWidth - (rc.Left + rc.Width)
                rc1.Width = rc.Width
                rc1.Height = rc.Height
            Case TransType.FlipVert
                rc1.Y = intHeight - (rc.Top + rc.Height)
                rc1.X = rc.X
                rc1.Width = rc.Width
                rc1.Height = rc.Height
            Case TransType.Rot270
                rc1.Y = intHeight - rc.X - rc.Width
                rc1.X = rc.Y
                rc1.Width = rc.Height
                rc1.Height = rc.Width
            Case TransType.Rot90
                rc1.Y = rc.X
                rc1.X = intWidth - rc.Y - rc.Height
                rc1.Width = rc.Height
                rc1.Height = rc.Width
        End Select
        Return rc1
    End Function
    ''' <summary>
    ''' Transforms a cell coordinate within a grid of the given size and remaps its subpoint to the
    ''' matching corner or side. Subpoints not listed for a case, such as the center or the middle
    ''' points lying on a flip's axis, are left as they are. Example FlipHorz in width 10: X 2
    ''' becomes 7 and UpperLeft becomes UpperRight.
    ''' </summary>
    Private Sub TransformLocation(ByVal gp As aGridPoint, ByVal TType As TransType, ByVal intWidth As Integer, ByVal intHeight As Integer)
        Dim tempValue As Integer
        Dim tempValue2 As Integer
        Select Case TType
            Case TransType.FlipHorz
                gp.X = intWidth - gp.X - 1
                Select Case gp.theGridPoint
                    Case aGridPoint.subPoint.CenterLeft
                        gp.theGridPoint = aGridPoint.subPoint.CenterRight
                    Case aGridPoint.subPoint.CenterRight
                        gp.theGridPoint = aGridPoint.subPoint.CenterLeft
                    Case aGridPoint.subPoint.LowerLeft
                        gp.theGridPoint = aGridPoint.subPoint.LowerRight
                    Case aGridPoint.subPoint.LowerRight
                        gp.theGridPoint = aGridPoint.subPoint.LowerLeft
                    Case aGridPoint.subPoint.UpperLeft
                        gp.theGridPoint = aGridPoint.subPoint.UpperRight
                    Case aGridPoint.subPoint.UpperRight
                        gp.theGridPoint = aGridPoint.subPoint.UpperLeft
                End Select
            Case TransType.FlipVert
                gp.Y = intHeight - gp.Y - 1
                Select Case gp.theGridPoint
                    Case aGridPoint.subPoint.LowerLeft
                        gp.theGridPoint = aGridPoint.subPoint.UpperLeft
                    Case aGridPoint.subPoint.LowerMiddle
                        gp.theGridPoint = aGridPoint.subPoint.UpperMiddle
                    Case aGridPoint.subPoint.LowerRight
                        gp.theGridPoint = aGridPoint.subPoint.UpperRight
                    Case aGridPoint.subPoint.UpperLeft
                        gp.theGridPoint = aGridPoint.subPoint.LowerLeft
                    Case aGridPoint.subPoint.UpperMiddle
                        gp.theGridPoint = aGridPoint.subPoint.LowerMiddle
                    Case aGridPoint.subPoint.UpperRight
                        gp.theGridPoint = aGridPoint.subPoint.LowerRight
                End Select
            Case TransType.Rot90
                ' Rot90: X becomes width-Y-1 and Y becomes the old X; the width passed in is the
                ' destination width, which equals the source height.
                tempValue = intWidth - gp.Y - 1
                tempValue2 = gp.X
                gp.X = tempValue
                gp.Y = tempValue2
                Select Case gp.theGridPoint
                    Case aGridPoint.subPoint.CenterLeft
                        gp.theGridPoint = aGridPoint.subPoint.UpperMiddle
                    Case aGridPoint.subPoint.CenterRight
                        gp.theGridPoint = aGridPoint.subPoint.LowerMiddle
                    Case aGridPoint.subPoint.LowerLeft
                        gp.theGridPoint = aGridPoint.subPoint.UpperLeft
                    Case aGridPoint.subPoint.LowerMiddle
                        gp.theGridPoint = aGridPoint.subPoint.CenterLeft
                    Case aGridPoint.subPoint.LowerRight
                        gp.theGridPoint = aGridPoint.subPoint.LowerLeft
                    Case aGridPoint.subPoint.UpperLeft
                        gp.theGridPoint = aGridPoint.subPoint.UpperRight
                    Case aGridPoint.subPoint.UpperMiddle
                        gp.theGridPoint = aGridPoint.subPoint.CenterRight
                    Case aGridPoint.subPoint.UpperRight
                        gp.theGridPoint = aGridPoint.subPoint.LowerRight
                End Select
            Case TransType.Rot270
                ' Rot270: X becomes the old Y and Y becomes height-X-1, using the destination
                ' height, which equals the source width.
                tempValue = gp.Y
                tempValue2 = intHeight - gp.X - 1
                gp.X = tempValue
                gp.Y = tempValue2
                Select Case gp.theGridPoint
                    Case aGridPoint.subPoint.CenterLeft
                        gp.theGridPoint = aGridPoint.subPoint.LowerMiddle
                    Case aGridPoint.subPoint.CenterRight
                        gp.theGridPoint = aGridPoint.subPoint.UpperMiddle
                    Case aGridPoint.subPoint.LowerLeft
                        gp.theGridPoint = aGridPoint.subPoint.LowerRight
                    Case aGridPoint.subPoint.LowerMiddle
                        gp.theGridPoint = aGridPoint.subPoint.CenterRight
                    Case aGridPoint.subPoint.LowerRight
                        gp.theGridPoint = aGridPoint.subPoint.UpperRight
                    Case aGridPoint.subPoint.UpperLeft
                        gp.theGridPoint = aGridPoint.subPoint.LowerLeft
                    Case aGridPoint.subPoint.UpperMiddle
                        gp.theGridPoint = aGridPoint.subPoint.CenterLeft
                    Case aGridPoint.subPoint.UpperRight
                        gp.theGridPoint = aGridPoint.subPoint.UpperLeft
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Maps a partial stitch type to the type that covers the moved part of the cell; a full stitch
    ''' is the same after any transform. The half stitches are only ever swapped between LLHalf and
    ''' ULHalf.
    ''' </summary>
    Private Function TransformStitchType(ByVal TType As TransType, ByVal SType As aStitch.stitchType) As aStitch.stitchType
        If SType = aStitch.stitchType.Full Then Return aStitch.stitchType.Full
        Select Case TType
            Case TransType.FlipHorz
                Select Case SType
                    Case aStitch.stitchType.LLHalf : Return aStitch.stitchType.ULHalf
                    Case aStitch.stitchType.ULHalf : Return aStitch.stitchType.LLHalf
                    Case aStitch.stitchType.LLPetite : Return aStitch.stitchType.LRPetite
                    Case aStitch.stitchType.LLQuarter : Return aStitch.stitchType.LRQuarter
                    Case aStitch.stitchType.LLThreeQuarter : Return aStitch.stitchType.LRThreeQuarter
                    Case aStitch.stitchType.LRPetite : Return aStitch.stitchType.LLPetite
                    Case aStitch.stitchType.LRQuarter : Return aStitch.stitchType.LLQuarter
                    Case aStitch.stitchType.LRThreeQuarter : Return aStitch.stitchType.LLThreeQuarter
                    Case aStitch.stitchType.ULPetite : Return aStitch.stitchType.URPetite
                    Case aStitch.stitchType.ULQuarter : Return aStitch.stitchType.URQuarter
                    Case aStitch.stitchType.ULThreeQuarter : Return aStitch.stitchType.URThreeQuarter
                    Case aStitch.stitchType.URPetite : Return aStitch.stitchType.ULPetite
                    Case aStitch.stitchType.URQuarter : Return aStitch.stitchType.ULQuarter
                    Case aStitch.stitchType.URThreeQuarter : Return aStitch.stitchType.ULThreeQuarter
                End Select
            Case TransType.FlipVert
                Select Case SType
                    Case aStitch.stitchType.LLHalf : Return aStitch.stitchType.ULHalf
                    Case aStitch.stitchType.ULHalf : Return aStitch.stitchType.LLHalf
                    Case aStitch.stitchType.LLPetite : Return aStitch.stitchType.ULPetite
                    Case aStitch.stitchType.LLQuarter : Return aStitch.stitchType.ULQuarter
                    Case aStitch.stitchType.LLThreeQuarter : Return aStitch.stitchType.ULThreeQuarter
                    Case aStitch.stitchType.LRPetite : Return aStitch.stitchType.URPetite
                    Case aStitch.stitchType.LRQuarter : Return aStitch.stitchType.URQuarter
                    Case aStitch.stitchType.LRThreeQuarter : Return aStitch.stitchType.URThreeQuarter
                    Case aStitch.stitchType.ULPetite : Return aStitch.stitchType.LLPetite
                    Case aStitch.stitchType.ULQuarter : Return aStitch.stitchType.LLQuarter
                    Case aStitch.stitchType.ULThreeQuarter : Return aStitch.stitchType.LLThreeQuarter
                    Case aStitch.stitchType.URPetite : Return aStitch.stitchType.LRPetite
                    Case aStitch.stitchType.URQuarter : Return aStitch.stitchType.LRQuarter
                    Case aStitch.stitchType.URThreeQuarter : Return aStitch.stitchType.LRThreeQuarter
                End Select
            Case TransType.Rot90
                Select Case SType
                    Case aStitch.stitchType.LLHalf : Return aStitch.stitchType.ULHalf
                    Case aStitch.stitchType.LLPetite : Return aStitch.stitchType.ULPetite
                    Case aStitch.stitchType.LLQuarter : Return aStitch.stitchType.ULQuarter
                    Case aStitch.stitchType.LLThreeQuarter : Return aStitch.stitchType.ULThreeQuarter
                    Case aStitch.stitchType.LRPetite : Return aStitch.stitchType.LLPetite
                    Case aStitch.stitchType.LRQuarter : Return aStitch.stitchType.LLQuarter
                    Case aStitch.stitchType.LRThreeQuarter : Return aStitch.stitchType.LLThreeQuarter
                    Case aStitch.stitchType.ULHalf : Return aStitch.stitchType.LLHalf
                    Case aStitch.stitchType.ULPetite : Return aStitch.stitchType.URPetite
                    Case aStitch.stitchType.ULQuarter : Return aStitch.stitchType.URQuarter
                    Case aStitch.stitchType.ULThreeQuarter : Return aStitch.stitchType.URThreeQuarter
                    Case aStitch.stitchType.URPetite : Return aStitch.stitchType.LRPetite
                    Case aStitch.stitchType.URQuarter : Return aStitch.stitchType.LRQuarter
                    Case aStitch.stitchType.URThreeQuarter : Return aStitch.stitchType.LRThreeQuarter
                End Select
            Case TransType.Rot270
                Select Case SType
                    Case aStitch.stitchType.LLHalf : Return aStitch.stitchType.ULHalf
                    Case aStitch.stitchType.LLPetite : Return aStitch.stitchType.LRPetite
                    Case aStitch.stitchType.LLQuarter : Return aStitch.stitchType.LRQuarter
                    Case aStitch.stitchType.LLThreeQuarter : Return aStitch.stitchType.LRThreeQuarter
                    Case aStitch.stitchType.LRPetite : Return aStitch.stitchType.URPetite
                    Case aStitch.stitchType.LRQuarter : Return aStitch.stitchType.URQuarter
                    Case aStitch.stitchType.LRThreeQuarter : Return aStitch.stitchType.URThreeQuarter
                    Case aStitch.stitchType.ULHalf : Return aStitch.stitchType.LLHalf
                    Case aStitch.stitchType.ULPetite : Return aStitch.stitchType.LLPetite
                    Case aStitch.stitchType.ULQuarter : Return aStitch.stitchType.LLQuarter
                    Case aStitch.stitchType.ULThreeQuarter : Return aStitch.stitchType.LLThreeQuarter
                    Case aStitch.stitchType.URPetite : Return aStitch.stitchType.ULPetite
                    Case aStitch.stitchType.URQuarter : Return aStitch.stitchType.ULQuarter
                    Case aStitch.stitchType.URThreeQuarter : Return aStitch.stitchType.ULThreeQuarter
                End Select
        End Select
    End Function

#End Region

#Region " -- Notes   -- Assumes only one note per area - Otherwise the behavior is unpredictable"
    ''' <summary>
    ''' Pixel rectangle of a note icon at the note's grid location in the main image. Below 100%
    ''' zoom the icon is scaled and rounded up: at 50% a 16x16 icon is 8x8, and at 75% a 17-pixel
    ''' side is 12.75, which becomes 13. At 100% or more it keeps its own size.
    ''' </summary>
    Private Function MyGetNoteIconArea(ByVal n As aNote, ByVal AreaType As aPattern.LocationUnits) As Rectangle

        Dim lsize As Double
        Dim lpercent As Integer
        lpercent = mainPattern.DisplayZoom
        If lpercent >= 100 Then
            lsize = 1
        Else
            lsize = lpercent / 100
        End If
        Dim ptUpperLeft As Point
        Dim ln As New Rectangle
        ptUpperLeft = lMainPatImage.GridPointToPoint(n.thePatternLocation)
        ln.X = ptUpperLeft.X
        ln.Y = ptUpperLeft.Y
        ln.Width = Math.Ceiling(n.theIcon.Width * lsize)
        ln.Height = Math.Ceiling(n.theIcon.Height * lsize)

        Return ln


    End Function
#End Region

#Region " -- Error handling and class end "
#End Region

#End Region

#End Region

End Class
