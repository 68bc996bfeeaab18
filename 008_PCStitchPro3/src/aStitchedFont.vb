' Keeps a stitched font as one pattern whose background grid is divided into equal cells, one per
' character, placed row by row in the order of the active character list. It reads and writes that
' pattern, with the font settings, to .STF files. The character list is rebuilt from the caps,
' lowers, numerics and additional-character settings, then fitted into a near-square grid of
' columns and rows, and each character's cell rectangle comes from its position in that list.
' Adjust records every old cell, applies new settings, resizes and relays the pattern, then moves
' each character's stitches, lines, knots and beads into its new cell, centred horizontally and
' aligned on the baseline. Load reads the header to choose between two file layouts and then
' rebuilds the list, grid and layout lines; Save centres the characters before writing the newer
' layout.
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Point
Imports System.Windows.Forms.ColorDialog
Imports System.Windows.Forms.DialogResult
Imports System.Windows.Forms.PictureBox
Imports System.Drawing
Imports System.Reflection
Imports System.Diagnostics
''' <summary>
''' The character list, the column and row counts and the cell size together decide where every
''' character sits in the pattern, so code that changes one of them must rebuild the list, then the
''' grid size, then the layout lines, as Adjust does.
''' </summary>
Public Class aStitchedFont

    ''' <summary>
    ''' Header text of the older layout, recognised only by Load and read by LoadRel6Font; Save
    ''' always writes the newer header.
    ''' </summary>
    Const PCS_REL6STF As String = "PCStitch 6 Stitched Font File"
    Const PCS_REL8STF As String = "PCStitch 8 Stitched Font File"

    ''' <summary>
    ''' Both headers are stored padded with spaces to this fixed width, and Load compares only the
    ''' leading characters, so the padding never affects the match.
    ''' </summary>
    Const SFONT_HEADER_LEN As Integer = 55

    ''' <summary>
    ''' The newer layout stores this as an integer; the older layout stores it as a Boolean in which
    ''' True means UseDesign.
    ''' </summary>
    Public Enum FontColorOption
        UseActive = 1
        UseDesign = 2
    End Enum

    Public DefaultPath As String
    Public lPath As String

    Public ColorOption As FontColorOption
    Public Title, Author, Copyright As String

    Private lFontName As String
    Private WithEvents lFontPattern As aPattern
    Private FontFilePath As String
    Private lCharWidth As Integer
    Private lCharHeight As Integer
    Private lBaseLineCount As Integer
    Private lSpaceWidth As Integer
    Private lUseCaps As Boolean
    Private lUseLowers As Boolean
    Private lUseNumerics As Boolean
    Private lAdditionalCharacters As String
    ''' <summary>
    ''' Ordered list of the font's characters; a character's 1-based position in this string decides
    ''' its cell, so reordering the string moves every character.
    ''' </summary>
    Private lStitchCharacters As String
    ''' <summary>
    ''' Grid size in cells, chosen by SetupRowsAndCols from the length of the character list or read
    ''' from the file during loading.
    ''' </summary>
    Private lCharacterCols As Integer
    Private lCharacterRows As Integer
    ''' <summary>
    ''' Only stored and returned through CCX and CCY; the constructor sets both to 10.
    ''' </summary>
    Private lCCX As Integer
    Private lCCY As Integer

    Public Property FontName() As String
        Get
            Return lFontName
        End Get
        Set(ByVal Value As String)
            lFontName = Value
            MakeSafeFileName(lFontName)
            ' A PropertyChange event is raised on the attached pattern so that its listeners see
            ' the rename; while no pattern is attached, nothing is raised.
            If lFontPattern IsNot Nothing Then
                'Change has been made to font pattern
                Dim PE As PatternEventArgs = New PatternEventArgs(PatternEventArgs.PatternEventType.PropertyChange)
                lFontPattern.RaiseAPatternEvent(PE)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing detaches the change handler. Replacing one pattern with another detaches
    ''' the handler from the earlier one before attaching it to the new one.
    ''' </summary>
    Public Property theFontPattern() As aPattern
        Get
            Return lFontPattern
        End Get
        Set(ByVal Value As aPattern)
            If Value Is Nothing Then
                ' Need to release reference
                RemoveHandler lFontPattern.NotifyParent, AddressOf Me.aPatternChange
                lFontPattern = Nothing
            Else
                If lFontPattern IsNot Nothing Then
                    RemoveHandler lFontPattern.NotifyParent, AddressOf Me.aPatternChange
                End If
                lFontPattern = Value
                ' Every pattern attached here is marked as a stitched-font pattern, whatever type
                ' it had before.
                lFontPattern.thePatternType = aPattern.PatternType.StitchedFont
                AddHandler lFontPattern.NotifyParent, AddressOf Me.aPatternChange
            End If
        End Set
    End Property
    Public Property MaxCharacterWidth() As Integer
        Get
            Return lCharWidth
        End Get
        Set(ByVal Value As Integer)
            lCharWidth = Value
        End Set
    End Property
    Public Property MaxCharacterHeight() As Integer
        Get
            Return lCharHeight
        End Get
        Set(ByVal Value As Integer)
            lCharHeight = Value
        End Set
    End Property
    Public Property BaseLineCount() As Integer
        Get
            Return lBaseLineCount
        End Get
        Set(ByVal Value As Integer)
            lBaseLineCount = Value
        End Set
    End Property
    Public Property SpaceWidth() As Integer
        Get
            Return lSpaceWidth
        End Get
        Set(ByVal Value As Integer)
            lSpaceWidth = Value
        End Set
    End Property
    Public Property UseCaps() As Boolean
        Get
            Return lUseCaps
        End Get
        Set(ByVal Value As Boolean)
            lUseCaps = Value
        End Set
    End Property
    Public Property UseLowers() As Boolean
        Get
            Return lUseLowers
        End Get
        Set(ByVal Value As Boolean)
            lUseLowers = Value
        End Set
    End Property
    Public Property UseNumerics() As Boolean
        Get
            Return lUseNumerics
        End Get
        Set(ByVal Value As Boolean)
            lUseNumerics = Value
        End Set
    End Property
    Public Property AdditionalCharacters() As String
        Get
            Return lAdditionalCharacters
        End Get
        Set(ByVal Value As String)
            lAdditionalCharacters = Value
        End Set
    End Property
    ''' <summary>
    ''' Set only when Load succeeds, so it stays empty for a font that was created but never loaded.
    ''' </summary>
    Public ReadOnly Property thePath() As String
        Get
            Return lPath
        End Get
    End Property
    Public Property CCX() As Integer
        Get
            Return lCCX
        End Get
        Set(ByVal Value As Integer)
            lCCX = Value
        End Set
    End Property
    Public Property CCY() As Integer
        Get
            Return lCCY
        End Get
        Set(ByVal Value As Integer)
            lCCY = Value
        End Set
    End Property
    Public ReadOnly Property IsLicensed() As Boolean
        Get
            Return lFontPattern.Security.IsLicensed
        End Get
    End Property
    ''' <summary>
    ''' Prefers the path of the loaded file; otherwise it builds FontName plus .STF inside
    ''' DefaultPath, passing the name through MakeSafeFileName. For example, FontName "Block" with
    ''' DefaultPath "C:\Fonts" gives "C:\Fonts\Block.STF".
    ''' </summary>
    Public ReadOnly Property FullFileName() As String
        Get
            Dim stmp As String
            If lPath <> "" Then
                FullFileName = lPath
            Else
                stmp = FontName & ".STF"
                MakeSafeFileName(stmp)
                Dim theDefPath As String
                theDefPath = DefaultPath & System.IO.Path.DirectorySeparatorChar & stmp
                FullFileName = theDefPath
            End If
        End Get
    End Property
    Public ReadOnly Property FileName() As String
        Get
            FileName = System.IO.Path.GetFileName(FullFileName)
        End Get
    End Property
    ''' <summary>
    ''' Reads lPath directly rather than FullFileName, so it stays empty until a file has been
    ''' loaded.
    ''' </summary>
    Public ReadOnly Property FileNameWithoutExtension() As String
        Get
            FileNameWithoutExtension = System.IO.Path.GetFileNameWithoutExtension(lPath)
        End Get
    End Property
    Public ReadOnly Property HasObjects() As Boolean
        Get
            Return theFontPattern.HasObjects

        End Get
    End Property

    ''' <summary>
    ''' The pattern is assigned through theFontPattern so that the change handler is attached. The
    ''' defaults select caps and numerics in 10 by 15 cells with a baseline 4 rows above each cell
    ''' bottom; the character list itself is not built here.
    ''' </summary>
    Public Sub New()
        theFontPattern = New aPattern
        theFontPattern.thePatternType = aPattern.PatternType.StitchedFont
        lCCX = 10
        lCCY = 10

        lCharWidth = 10
        lCharHeight = 15
        lBaseLineCount = 4
        lSpaceWidth = 1
        lUseCaps = True
        lUseLowers = False
        lUseNumerics = True
        lAdditionalCharacters = ""
        ' Because the pattern already exists at this point, setting FontName raises a
        ' PropertyChange event on it.
        FontName = ""
        DefaultPath = ""
        lPath = ""
        ColorOption = FontColorOption.UseActive
        Title = ""
        Author = ""
        Copyright = ""
    End Sub
    ''' <summary>
    ''' Resets the pattern through its Initialize before loading and returns Load's code: 0 on
    ''' success, -10 for a missing file, or -1 for an error or an unknown header.
    ''' </summary>
    Public Function Initialize(ByVal strFilePath As String) As Integer
        theFontPattern.Initialize()
        Return Me.Load(strFilePath, 0)
    End Function
    Public Sub Initialize(ByVal theGraphics As Graphics)
        theFontPattern.Initialize()
    End Sub
    Private Sub aPatternChange(ByVal Sender As Object, ByVal e As ParentEventArgs)
        Dim K As Integer = 1
    End Sub
    ''' <summary>
    ''' Behaves exactly like Adjust: the new settings take effect and the existing characters are
    ''' moved into their new cells.
    ''' </summary>
    Public Sub SetValues(ByVal MaxWidth As Integer, ByVal MaxHeight As Integer, _
                ByVal BaseLineChars As Integer, ByVal Caps As Boolean, ByVal Lowers As Boolean, ByVal Numerics As Boolean, ByVal OtherChars As String)
        Adjust(MaxWidth, MaxHeight, BaseLineChars, Caps, Lowers, Numerics, OtherChars)
    End Sub
    ''' <summary>
    ''' Draws the cell grid onto the given pattern and, for each character, a small label and a
    ''' baseline guide. It relies on lStitchCharacters and the column and row counts already being
    ''' set.
    ''' </summary>
    Public Sub SetupPatternLayout(ByVal thePat As aPattern)

        Dim strtmp As String

        Dim r As Rectangle
        Dim i, j, w, h As Integer

        w = CInt(lCharacterCols * lCharWidth)
        h = CInt(lCharacterRows * lCharHeight)

        thePat.TurnOffBoldGridlines()
        thePat.ClearLayoutLines(aLine.aLineType.LayoutLine)
        Dim StartPt, EndPt As Point
        ' Vertical lines start one cell width in and include the right edge; the left edge at 0
        ' gets none. With 6 columns of width 10 they fall at x = 10, 20, ..., 60.
        For i = lCharWidth To CInt(w) Step lCharWidth
            StartPt.X = i
            StartPt.Y = 0
            EndPt.X = i
            EndPt.Y = CInt(h)
            thePat.SetLayoutLine(StartPt, EndPt, aLine.aLineType.LayoutLine)
        Next i
        ' Horizontal lines likewise run at every cell height down to the bottom edge, so 6 rows of
        ' height 15 give y = 15, 30, ..., 90.
        For j = lCharHeight To CInt(h) Step lCharHeight
            StartPt.X = 0
            StartPt.Y = j
            EndPt.X = CInt(w)
            EndPt.Y = j
            thePat.SetLayoutLine(StartPt, EndPt, aLine.aLineType.LayoutLine)
        Next j

        ' Earlier labels are removed so that a layout rebuilt after a resize keeps no labels at
        ' old cell positions.
        thePat.Labels.ClearAllLabels()
        Dim LabelArea As Rectangle
        For i = 0 To CInt(Len(lStitchCharacters) - 1)
            strtmp = Mid$(lStitchCharacters, i + 1, 1)
            r = GetLetterLocation(strtmp)

            ' Cells of 2 by 2 or smaller get neither a label nor a baseline guide.
            If r.Width > 2 And r.Height > 2 Then
                ' The label fills the 2 by 2 corner at the bottom right of the cell; for a 10 by
                ' 15 cell at (10,15), that is (18,28) through (19,29).
                LabelArea.X = r.Right - 2
                LabelArea.Y = r.Bottom - 2
                LabelArea.Height = 2
                LabelArea.Width = 2

                thePat.Labels.SetLabel(strtmp, New Point(LabelArea.X, LabelArea.Y), New Point(LabelArea.Right - 1, LabelArea.Bottom - 1), aLabelCollection.aLabel.aLabelType.Character)

                ' The baseline guide sits BaseLineCount rows above the cell bottom and stops one
                ' column short of each side; for that cell with a count of 4, it runs from (11,26)
                ' to (19,26).
                StartPt.X = r.X + 1
                StartPt.Y = r.Bottom - lBaseLineCount
                EndPt.X = r.Right - 1
                EndPt.Y = r.Bottom - lBaseLineCount
                thePat.SetLayoutLine(StartPt, EndPt, aLine.aLineType.LayoutLine)

            End If
        Next i

    End Sub
    ''' <summary>
    ''' Re-runs Adjust with unchanged settings. Because each old cell equals its new cell, the
    ''' vertical offset works out to zero, and each character is only centred horizontally in its
    ''' own cell.
    ''' </summary>
    Public Sub CenterCharacters()

        Adjust(lCharWidth, lCharHeight, lBaseLineCount, lUseCaps, lUseLowers, lUseNumerics, lAdditionalCharacters)


    End Sub
    Public Sub MergeObjectsToBackground()
        lFontPattern.MergeAllObjectsToBackground()
    End Sub
    ''' <summary>
    ''' Rebuilds the font for a new cell size, baseline and character set while keeping the drawn
    ''' characters. It clones the current background, records every old cell rectangle, clears and
    ''' resizes the grid, and then offsets each character's content from its old cell into its new
    ''' one.
    ''' </summary>
    Public Sub Adjust(ByVal MaxWidth As Integer, ByVal MaxHeight As Integer, _
                ByVal BLCount As Integer, ByVal Caps As Boolean, ByVal Lowers As Boolean, ByVal Numerics As Boolean, ByVal Others As String)

        Dim C As Char
        Dim strtmp As String
        Dim r, InArea, LinesBounds As Rectangle
        Dim W, H, i, j As Integer
        Dim Objs As ArrayList
        Dim F As aStitch
        Dim frStart, frEnd As Rectangle
        Dim F1 As aFrenchKnot
        Dim F2, F3 As aFrenchKnot
        Dim B1 As aBead
        Dim B2, B3 As aBead
        Dim L1 As aLine
        Dim L2, L3 As aLine
        Dim La As ArrayList
        Dim AreaLines As ArrayList
        Dim BkPat As aPatternGrid
        Dim BkInfo As Integer

        ' Use all the rectangles to determine the new positions of each of the characters

        Dim strCharList As String = lStitchCharacters

        Dim CharLen As Integer = Len(strCharList)
        Dim RectList As New System.Collections.ArrayList()

        ' After the live grid is cleared below, this clone is the only copy of the old content;
        ' BkInfo keeps the old baseline count for the vertical offset.
        BkPat = theFontPattern.theBackgroundGrid.Clone
        BkInfo = lBaseLineCount
        ' The old cell rectangles must be captured before the fields below change, because
        ' GetLetterLocation reads the current list and dimensions.
        For j = 1 To CharLen
            C = CChar(Mid$(strCharList, j, 1))
            InArea = GetLetterLocation(CStr(C))
            RectList.Add(InArea)
        Next
        theFontPattern.theBackgroundGrid.Clear()

        lCharWidth = MaxWidth
        lCharHeight = MaxHeight
        lBaseLineCount = BLCount
        lUseCaps = Caps
        lUseLowers = Lowers
        lUseNumerics = Numerics
        lAdditionalCharacters = Others
        SetupCharacterList()
        SetupRowsAndCols()
        W = lCharacterCols * lCharWidth
        H = lCharacterRows * lCharHeight
        ' Events are paused during the resize and redraw, so listeners receive one Resize event at
        ' the end rather than one per change.
        theFontPattern.PauseEvents()
        theFontPattern.Resize(W, H)
        SetupPatternLayout(theFontPattern)

        Dim LtRect As Rectangle

        Dim XOfs, YOfs As Integer
        For j = 0 To RectList.Count - 1
            C = CChar(Mid$(strCharList, j + 1, 1))
            LtRect = CType(RectList(j), Rectangle)
            ' InArea is the character's cell under the new settings. A character no longer in the
            ' list gets (-1,-1,0,0), nothing falls inside that rectangle, and its content is
            ' discarded.
            InArea = GetLetterLocation(CStr(C))
            ' LinesBounds is the trimmed extent of what is drawn in the old cell, used to centre
            ' it.
            LinesBounds = BkPat.GetTrimRect(CType(RectList(j), Rectangle))

            'calc new positions
            XOfs = ((LtRect.Width - LinesBounds.Width + InArea.Width - LtRect.Width) \ 2) - (LinesBounds.X - LtRect.X) + (InArea.X - LtRect.X)
            ' XOfs reduces to (new width - content width) \ 2 + new cell X - content X, which
            ' centres the content: content at X 12 with width 4, moved into a cell at X 24 with
            ' width 12, gets 4 + 12 = 16 and spans 28 to 31. YOfs moves the old baseline (old cell
            ' Y + old height - old count) onto the new one: from Y 15, height 15, count 4 to Y 20,
            ' height 20, count 5, it gives 9 and takes row 26 to row 35.
            YOfs = InArea.Y + lCharHeight - lBaseLineCount - LtRect.Height + BkInfo - LtRect.Y


            'Get stitches in area
            Objs = BkPat.GetStitchesInArea(CType(RectList(j), Rectangle))
            ' Each stitch is tested by its single point, so a stitch pushed outside the new cell
            ' is dropped rather than clipped.
            If Objs IsNot Nothing Then
                For i = 0 To Objs.Count - 1

                    ' Unlike lines, knots and beads, stitches are not copied before the offset;
                    ' the returned objects are moved and added directly.
                    F = CType(Objs(i), aStitch)
                    F.thePoint.X = F.thePoint.X + XOfs
                    F.thePoint.Y = F.thePoint.Y + YOfs
                    If InArea.Contains(F.thePoint.X, F.thePoint.Y) Then
                        theFontPattern.theBackgroundGrid.SetStitch(F)
                    End If
                Next i
            End If

            ' Get lines in area
            AreaLines = BkPat.GetLinesInArea(CType(RectList(j), Rectangle))
            If AreaLines IsNot Nothing Then
                For i = 0 To AreaLines.Count - 1
                    ' Each line is copied before it is moved, so the clone's line is left
                    ' unchanged; a line is kept only if IsWithin accepts it for the new cell.
                    L3 = New aLine
                    L1 = CType(AreaLines(i), aLine)
                    L1.CopyTo(L3)
                    L3.Point1.X = L3.Point1.X + XOfs
                    L3.Point1.Y = L3.Point1.Y + YOfs
                    L3.Point2.X = L3.Point2.X + XOfs
                    L3.Point2.Y = L3.Point2.Y + YOfs
                    If L3.IsWithin(InArea) Then
                        theFontPattern.theBackgroundGrid.SetLine(L3)
                    End If
                Next
            End If

            'Get French Knots in area
            La = BkPat.GetFrenchKnotsInArea(CType(RectList(j), Rectangle))
            If La IsNot Nothing Then
                For i = 0 To La.Count - 1
                    ' Knots and beads follow the same copy, offset and IsWithin test as lines, and
                    ' are added through SetStitch.
                    F3 = New aFrenchKnot
                    F2 = CType(La(i), aFrenchKnot)
                    F2.CopyTo(F3)
                    F3.thePoint.X = F3.thePoint.X + XOfs
                    F3.thePoint.Y = F3.thePoint.Y + YOfs
                    If F3.IsWithin(InArea) Then
                        theFontPattern.theBackgroundGrid.SetStitch(F3)
                    End If
                Next
            End If

            'Get Beads in area
            La = BkPat.GetBeadsInArea(CType(RectList(j), Rectangle))
            If La IsNot Nothing Then
                For i = 0 To La.Count - 1
                    B3 = New aBead
                    B2 = CType(La(i), aBead)
                    B2.CopyTo(B3)
                    B3.thePoint.X = B3.thePoint.X + XOfs
                    B3.thePoint.Y = B3.thePoint.Y + YOfs
                    If B3.IsWithin(InArea) Then
                        theFontPattern.theBackgroundGrid.SetStitch(B3)
                    End If
                Next
            End If
        Next
        ' The single Resize event reports the whole new pattern, from 0,0 at size W by H, so views
        ' can redraw everything at once.
        theFontPattern.ResumeEvents()
        Dim PE As PatternEventArgs = New PatternEventArgs(PatternEventArgs.PatternEventType.Resize)
        PE.PatternArea.X = 0
        PE.PatternArea.Y = 0
        PE.PatternArea.Width = W
        PE.PatternArea.Height = H
        theFontPattern.RaiseAPatternEvent(PE)


    End Sub

    ''' <summary>
    ''' Folds case when only one case is in use: with caps only, 'a' becomes 'A'; with lowers only,
    ''' 'A' becomes 'a'; with both or neither, the character is unchanged. A character not in the
    ''' list returns Nothing, the default Char value.
    ''' </summary>
    Public Function ValidateLetter(ByVal C As Char) As Char
        ' Check Case matches type (Upper/Lower/Any) and is a valid character
        ' Return val char
        Dim lC As Char

        lC = C
        If lUseCaps And lUseLowers = False Then
            lC = UCase(C)
        End If
        If lUseCaps = False And lUseLowers Then
            lC = LCase(C)
        End If
        If InStr(lStitchCharacters, CStr(lC)) <= 0 Then
            lC = Nothing
        End If
        Return lC

    End Function
    ''' <summary>
    ''' Writes the newer layout in this order: the padded header, the version from GetAppVersion,
    ''' the size and case settings, the additional characters, the grid counts, the colour option
    ''' and the four strings, then the pattern itself. LoadRel8Font reads the same fields in the
    ''' same order, so the two must change together.
    ''' </summary>
    Public Function Save(Optional ByVal strFileName As String = "", _
                    Optional ByVal intParentFileNum As Integer = 0, Optional ByVal lngFileStart As Integer = 0) As Integer

        Dim strtmp As String
        Dim i As Integer
        Dim LeaveOpen As Boolean
        Dim strFile As String
        Dim intFile As Integer

        ' Scrubbing and centring run first, so the saved grid is always the re-centred one, and
        ' saving also changes the font held in memory.
        theFontPattern.Scrub(True) ' clean out anything that's off the grid
        ' center characters.
        CenterCharacters()

        If strFileName <> "" Then
            strFile = strFileName
        Else
            strFile = FullFileName
        End If

        ' With no parent file, the font gets its own file. With a parent file, the font is written
        ' at the parent's current position and the parent stays open.
        If intParentFileNum = 0 Then ' Open the file for saving.
            intFile = FreeFile()
            Try
                ' Creating and closing the file first leaves it empty, so the binary writes start
                ' on a fresh file instead of overwriting the start of a longer one.
                System.IO.File.Open(strFile, System.IO.FileMode.Create).Close()
                FileOpen(intFile, strFile, OpenMode.Binary)
            Catch ex As Exception
                PCStitchError(ex, "")
                Return (-1)
            End Try
            LeaveOpen = True
        Else
            intFile = intParentFileNum
            LeaveOpen = False
            If lngFileStart = 0 Then
                lngFileStart = CInt(Loc(intFile))
            End If
        End If
        ' Write Header
        Dim StrOut As String
        Dim lngMovePtr As Long
        ' PadRight brings the header to exactly SFONT_HEADER_LEN characters, which Load reads back
        ' as a fixed-length string.
        StrOut = PCS_REL8STF.PadRight(SFONT_HEADER_LEN)
        FilePut(intFile, StrOut)

        ' Write App Version
        Dim intVer As Integer
        intVer = GetAppVersion()
        FilePut(intFile, intVer)
        FilePut(intFile, lCharWidth)
        FilePut(intFile, lCharHeight)
        FilePut(intFile, lBaseLineCount)
        FilePut(intFile, lSpaceWidth)
        FilePut(intFile, lUseCaps)
        FilePut(intFile, lUseLowers)
        FilePut(intFile, lUseNumerics)
        WriteStringBytes(intFile, lAdditionalCharacters)
        FilePut(intFile, lCharacterCols)
        FilePut(intFile, lCharacterRows)
        FilePut(intFile, ColorOption)
        WriteStringBytes(intFile, FontName)
        WriteStringBytes(intFile, Title)
        WriteStringBytes(intFile, Author)
        WriteStringBytes(intFile, Copyright)
        ' Palette fonts are not embedded in the pattern that is written after the font fields.
        lFontPattern.thePalette.EmbedFonts = False
        lFontPattern.Save("", intFile)

        If LeaveOpen Then
            ' save to separate file. Close it 
            FileClose(intFile)
        End If
    End Function
    ''' <summary>
    ''' Reads only the header to learn which layout the file uses, then hands the work to
    ''' LoadRel6Font or LoadRel8Font, each of which reads the header again itself. Returns -10 when
    ''' a standalone file is missing, -1 on an error or an unknown header, and otherwise the
    ''' loader's result.
    ''' </summary>
    Public Function Load(ByVal strFileName As String, Optional ByVal intParentFileNum As Integer = 0) As Integer

        ' Assume the file has been successufull saved
        ' Attemp to open the file
        Dim i As Integer
        Dim intFile As Integer
        Dim strFile As String
        Dim LeaveOpen As Boolean
        Dim lngFileStart As Integer
        Dim strIn, strTmp As String
        Try
            strIn = Space(SFONT_HEADER_LEN)
            If intParentFileNum = 0 Then
                If FileExists(strFileName) = False Then
                    Return (-10)
                End If

                intFile = FreeFile()
                ' A standalone file is opened only to read the header and is closed at once; the
                ' chosen loader reopens it from the start.
                FileOpen(intFile, strFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

                ' Open the file for reading.
                ' Check that the Header matchs
                strIn = Space(SFONT_HEADER_LEN)
                FileGet(intFile, strIn, , True)
                FileClose(intFile)
                LeaveOpen = True
            Else
                ' Get File NUM and Starting Location
                intFile = intParentFileNum
                ' Loc reports the last byte read, so adding 1 gives the position of the next byte.
                ' Seeking back there after reading the header leaves the parent file where the
                ' loader expects the header to begin.
                lngFileStart = CInt(Loc(intFile) + 1)
                strIn = Space(SFONT_HEADER_LEN)
                FileGet(intFile, strIn, , True)
                Seek(intFile, lngFileStart)
                LeaveOpen = False
            End If
        Catch ex As Exception
            PCStitchError(ex, "")
            Return (-1)
        End Try

        Dim intReturn As Integer
        ' Only as many leading characters as each header string holds are compared, so the padding
        ' is ignored.
        If Microsoft.VisualBasic.Left(strIn, Len(PCS_REL6STF)) = PCS_REL6STF Then
            intReturn = LoadRel6Font(strFileName, intParentFileNum, 0, 0)
        ElseIf Microsoft.VisualBasic.Left(strIn, Len(PCS_REL8STF)) = PCS_REL8STF Then
            intReturn = LoadRel8Font(strFileName, intParentFileNum, 0, 0)
        Else
            intReturn = -1
        End If

        ' lPath records the file only on success; otherwise FullFileName and thePath keep the
        ' earlier path.
        If intReturn = 0 Then
            lPath = strFileName
        End If
        ' The list and layout are rebuilt even when loading failed, and the grid counts read from
        ' the file are kept unless they are zero.
        SetupCharacterList()
        If lCharacterCols = 0 Then SetupRowsAndCols()
        SetupPatternLayout(lFontPattern)
        Return intReturn
    End Function

    ''' <summary>
    ''' Reads the newer layout field by field in the order Save writes it, then passes the rest of
    ''' the file to the pattern's Load, starting at the byte after the font fields.
    ''' </summary>
    Private Function LoadRel8Font(ByVal strFileName As String, _
                                  Optional ByVal intParentFileNum As Integer = 0, _
                                  Optional ByVal lngFileStart As Integer = 0, _
                                  Optional ByVal lngFileStop As Integer = 0) As Integer

        Dim intFile As Integer
        Dim LeaveOpen As Boolean
        Dim i As Integer
        Dim Loadresp As Integer
        Dim m_lngFileStart As Integer
        Dim Loadcehck As Integer
        Dim strTmp As String

        Try


            If intParentFileNum = 0 Then
                intFile = FreeFile()
                FileOpen(intFile, strFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

                If lngFileStart > 0 Then
                    Seek(intFile, lngFileStart)
                End If
                LeaveOpen = True
            Else
                intFile = intParentFileNum
                LeaveOpen = False
            End If

            ' Read App Version
            Dim intVer As Integer

            ' The header is read again only to move past it.
            strTmp = Space(SFONT_HEADER_LEN)
            FileGet(intFile, strTmp)
            FileGet(intFile, intVer)
            FileGet(intFile, lCharWidth)
            FileGet(intFile, lCharHeight)
            FileGet(intFile, lBaseLineCount)
            FileGet(intFile, lSpaceWidth)
            FileGet(intFile, lUseCaps)
            FileGet(intFile, lUseLowers)
            FileGet(intFile, lUseNumerics)
            lAdditionalCharacters = ReadStringBytes(intFile)
            FileGet(intFile, lCharacterCols)
            FileGet(intFile, lCharacterRows)
            ' intVer is reused here to hold the stored colour option.
            FileGet(intFile, intVer)
            ColorOption = CType(intVer, FontColorOption)
            ' Assigning through FontName raises a PropertyChange event on the pattern for the
            ' loaded name.
            Me.FontName = ReadStringBytes(intFile)
            Me.Title = ReadStringBytes(intFile)
            Me.Author = ReadStringBytes(intFile)
            Me.Copyright = ReadStringBytes(intFile)
            ' Turn off gridline bolding

            lFontPattern.TurnOffBoldGridlines()

            ' Get the current location and start the font translation from there
            m_lngFileStart = CInt(Loc(intFile) + 1)

            ' Loc + 1 is the byte after the last field read, which is where the pattern data
            ' starts. Messages from the pattern's load are switched off, and the loaded pattern is
            ' then made editable.
            lFontPattern.DispableLoadMessages = True
            Loadresp = lFontPattern.Load(strFileName, intFile, m_lngFileStart)
            lFontPattern.Security.IsReadOnly = False
            If LeaveOpen Then
                FileClose(intFile)
            End If
        Catch ex As Exception
            ' If closing the file also fails after an error, -10 is returned; otherwise the result
            ' is -1.
            PCStitchError(ex, "")
            Loadresp = -1
            Try
                If LeaveOpen Then FileClose(intFile)
            Catch

                Return (-10)
            End Try

        End Try
        Return (Loadresp)
    End Function
    ''' <summary>
    ''' Reads the older layout. In it, numbers are 16-bit, strings are a 16-bit length followed by
    ''' that many characters, and on/off settings are 16-bit values where any nonzero value means
    ''' on.
    ''' </summary>
    Private Function LoadRel6Font(ByVal strFileName As String, _
                                Optional ByVal intParentFileNum As Integer = 0, _
                                Optional ByVal lngFileStart As Integer = 0, _
                                    Optional ByVal lngFileStop As Integer = 0) As Integer



        Dim intFile As Integer
        Dim LeaveOpen As Boolean
        Dim i As Integer
        Dim Loadresp As Integer
        Dim m_lngFileStart As Integer
        Dim Loadcehck As Integer
        Dim intReturn As Integer
        Dim intStartPos, intStopPos As Integer
        Try
            If intParentFileNum = 0 Then
                intFile = FreeFile()
                FileOpen(intFile, strFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

                If lngFileStart > 0 Then
                    Seek(intFile, lngFileStart)
                End If
                LeaveOpen = True
            Else
                intFile = intParentFileNum
                LeaveOpen = False
            End If

            Dim intVer As Int16
            Dim strTmp As String
            Dim tint As Int16
            Dim lngExtra As Integer
            Dim bitsize As Int16
            Dim MaxWidth, MaxHeight As Int16
            Dim bboolean As Boolean
            Dim BoolResults As Boolean
            Dim nextPos As Int16
            Dim strDesign, strAuthor, strCopyright As String
            Dim strAdditional As String
            '   Write structure for PCStitch Fonts
            '   Program Version
            '   Length of Narrowest character
            '   Height of Charcters
            '   Number of Baselines
            '   Font Name String Length
            '   Font Name
            '   Use Caps - Boolean
            '   Use Lowers - Boolean
            '   Use Numerals- Boolean
            '   Check Color Scheme
            '   Length of additional character string
            '   Additional Character string

            strTmp = Space(SFONT_HEADER_LEN)
            FileGet(intFile, strTmp)


            FileGet(intFile, tint)
            ' Character Width
            Me.lCharWidth = tint

            FileGet(intFile, tint)
            ' Character Height
            lCharHeight = tint
            FileGet(intFile, tint)
            ' Number of Character Height
            lBaseLineCount = tint
            ' The stored length sizes a blank buffer, so that FileGet reads exactly that many
            ' characters of the name.
            FileGet(intFile, tint)
            ' Length of Name
            strTmp = Space(tint)
            FileGet(intFile, strTmp)
            ' Font Name
            Me.FontName = strTmp

            FileGet(intFile, tint)
            ' Use Caps
            If tint = 0 Then
                Me.lUseCaps = False
            Else
                Me.lUseCaps = True
            End If
            FileGet(intFile, tint)
            ' Use Lowers
            If tint = 0 Then
                Me.lUseLowers = False
            Else
                Me.lUseLowers = True
            End If
            FileGet(intFile, tint)
            ' Use Numerals
            If tint = 0 Then
                Me.lUseNumerics = False
            Else
                Me.lUseNumerics = True
            End If
            ' The colour setting is a Boolean in this layout: True selects UseDesign and False
            ' selects UseActive.
            FileGet(intFile, bboolean)
            ' Color Scheme
            If bboolean Then
                ColorOption = FontColorOption.UseDesign
            Else
                ColorOption = FontColorOption.UseActive
            End If
            FileGet(intFile, tint)
            'Length of Other Characters
            strTmp = Space(tint)
            ' Other Characters
            FileGet(intFile, strTmp)
            lAdditionalCharacters = strTmp

            FileGet(intFile, tint)
            'Number of Character Width
            lCharacterCols = tint
            FileGet(intFile, tint)
            'Number of Character Height
            lCharacterRows = tint

            FileGet(intFile, tint)
            'Length of Design Name
            strDesign = Space(tint)
            FileGet(intFile, strDesign)

            FileGet(intFile, tint)
            'Length of Author
            strAuthor = Space(tint)
            FileGet(intFile, strAuthor)

            FileGet(intFile, tint)
            'Length of Copyright
            strCopyright = Space(tint)
            FileGet(intFile, strCopyright)

            ' Turn off gridline bolding
            lFontPattern.TurnOffBoldGridlines()

            ' Get the current location and start the font translation from there
            m_lngFileStart = CInt(Loc(intFile) + 1)
            ' As in LoadRel8Font, the pattern loads from the byte after the font fields with its
            ' load messages switched off.
            lFontPattern.DispableLoadMessages = True
            Loadresp = lFontPattern.Load(strFileName, intFile, m_lngFileStart)
            lFontPattern.Security.IsReadOnly = False

            ' Set Design Copy, Author, Title of font if empty
            If Trim(strCopyright) <> "" Then
                ' A non-blank value from the font fields wins and is copied into the pattern; a
                ' blank one is replaced by the pattern's value, so the font and its pattern end up
                ' agreeing.
                Me.Copyright = strCopyright
                lFontPattern.Copyright = strCopyright
            Else
                Me.Copyright = lFontPattern.Copyright
            End If
            If Trim(strAuthor) <> "" Then
                Me.Author = strAuthor
                lFontPattern.Author = strAuthor
            Else
                Me.Author = lFontPattern.Author
            End If
            If Trim(strDesign) <> "" Then
                Me.Title = strDesign
                lFontPattern.Title = strDesign
            Else
                Me.Title = lFontPattern.Title
            End If
            If LeaveOpen Then
                FileClose(intFile)
            End If
        Catch ex As Exception
            ' Errors return -1, and a failed close at this point is ignored.
            PCStitchError(ex, "")
            Loadresp = -1
            Try
                If LeaveOpen Then FileClose(intFile)
            Catch

            End Try
        End Try
        LoadRel6Font = Loadresp
    End Function
    Private Sub SetupFontPattern()

    End Sub
    ''' <summary>
    ''' Builds the ordered list from capitals, then lowercase, then digits, then the additional
    ''' characters as given; the defaults give 26 + 10 = 36 characters. A character that appears
    ''' twice is found at its first position by GetLetterLocation, so later copies share that cell.
    ''' </summary>
    Private Sub SetupCharacterList()
        Dim strTemp As String = ""
        Dim CharCount As Integer = 0
        If lUseCaps Then
            strTemp = strTemp & "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
            CharCount = CharCount + 26
        End If
        If lUseLowers Then
            strTemp = strTemp & "abcdefghijklmnopqrstuvwxyz"
            CharCount = CharCount + 26
        End If
        If lUseNumerics Then
            strTemp = strTemp & "0123456789"
            CharCount = CharCount + 10
        End If
        If AdditionalCharacters <> "" Then
            strTemp = strTemp & AdditionalCharacters
            CharCount = CharCount + Len(AdditionalCharacters)
        End If
        lStitchCharacters = strTemp

    End Sub

    ''' <summary>
    ''' Picks the first listed grid that holds every character: 36 gives 6 by 6, 37 gives 7 columns
    ''' by 6 rows, and 62 (all three sets) gives 8 by 8. An empty list gets 2 by 2, and any count
    ''' above 90 gets 10 by 10, so there are cells for only 100 characters.
    ''' </summary>
    Private Sub SetupRowsAndCols()
        ' Set up number of rows and cols. 
        Dim C As Integer = Len(lStitchCharacters)
        If C = 1 Then
            lCharacterCols = 1
            lCharacterRows = 1
        ElseIf C = 2 Then
            lCharacterCols = 2
            lCharacterRows = 1
        ElseIf C <= 4 Then
            lCharacterCols = 2
            lCharacterRows = 2
        ElseIf C <= 9 Then
            lCharacterCols = 3
            lCharacterRows = 3
        ElseIf C <= 12 Then
            lCharacterCols = 3
            lCharacterRows = 4
        ElseIf C <= 16 Then
            lCharacterCols = 4
            lCharacterRows = 4
        ElseIf C <= 25 Then
            lCharacterCols = 5
            lCharacterRows = 5
        ElseIf C <= 30 Then
            lCharacterCols = 5
            lCharacterRows = 6
        ElseIf C <= 36 Then
            lCharacterCols = 6
            lCharacterRows = 6
        ElseIf C <= 42 Then
            lCharacterCols = 7
            lCharacterRows = 6
        ElseIf C <= 49 Then
            lCharacterCols = 7
            lCharacterRows = 7
        ElseIf C <= 56 Then
            lCharacterCols = 7
            lCharacterRows = 8
        ElseIf C <= 64 Then
            lCharacterCols = 8
            lCharacterRows = 8
        ElseIf C <= 72 Then
            lCharacterCols = 8
            lCharacterRows = 9
        ElseIf C <= 80 Then
            lCharacterCols = 8
            lCharacterRows = 10
        ElseIf C <= 90 Then
            lCharacterCols = 9
            lCharacterRows = 10
        Else
            ' Limit of 100. Sorry
            lCharacterCols = 10
            lCharacterRows = 10
        End If

    End Sub
    ''' <summary>
    ''' Converts the 1-based position into a row and a column, filling row by row. With 6 columns
    ''' and 10 by 15 cells, 'H' at position 8 is row 2, column 2, giving (10,15,10,15). 'F' at
    ''' position 6 divides evenly, so it lands in row 1, column 6 at (50,0). A character not in the
    ''' list gives (-1,-1,0,0).
    ''' </summary>
    Public Function GetLetterLocation(ByVal Character As String) As Rectangle
        Dim C, R As Integer
        Dim LtPos As Integer = InStr(1, lStitchCharacters, Character)
        Dim theRect As Rectangle
        If LtPos = 0 Then
            theRect.X = -1
            theRect.Y = -1
            theRect.Width = 0
            theRect.Height = 0
            GetLetterLocation = theRect
            Exit Function
        End If
        If LtPos Mod lCharacterCols = 0 Then
            R = (LtPos \ lCharacterCols)
            C = lCharacterCols
        Else
            R = LtPos \ lCharacterCols + 1
            C = LtPos Mod lCharacterCols
        End If
        theRect.X = (C - 1) * MaxCharacterWidth
        theRect.Y = (R - 1) * MaxCharacterHeight
        theRect.Width = MaxCharacterWidth
        theRect.Height = MaxCharacterHeight
        GetLetterLocation = theRect
        Return theRect
    End Function
    ''' <summary>
    ''' Returns the background area of the character's cell as reported by the pattern grid's
    ''' GetArea; an unknown character passes the (-1,-1,0,0) rectangle.
    ''' </summary>
    Public Function GetLetter(ByVal Character As Char) As aPatternGrid
        Dim r As Rectangle
        r = GetLetterLocation(CStr(Character))

        GetLetter = lFontPattern.theBackgroundGrid.GetArea(r)


    End Function

    ''' <summary>
    ''' Packs the executing assembly's file version as major*10000 + minor*100 + build, so 3.2.15
    ''' becomes 30215; a minor or build part above 99 runs into the next digit group.
    ''' </summary>
    Private Function GetAppVersion() As Integer
        Dim intversion As Integer
        intversion = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location).FileMajorPart * 10000
        intversion = intversion + FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location).FileMinorPart * 100
        intversion = intversion + FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location).FileBuildPart
        Return intversion
    End Function

End Class
