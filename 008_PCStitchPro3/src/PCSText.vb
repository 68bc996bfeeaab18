Option Strict Off
Option Explicit On

''' <summary>
''' A text run: the text typed with the Text tool, turned into stitches in thePattern. That small
''' pattern holds one Text object with a grid per character, so dropping it into the main pattern
''' leaves text that can be opened again (BuildFromPatternObject). A stitched font copies each
''' letter from the font's pattern; a TrueType font is drawn into a bitmap CharacterSize pixels
''' high and every dark pixel becomes a full stitch.
''' </summary>
Public Class PCSText

    Public Enum aFontType
        Unknown = 0
        TrueType = 1
        StitchedFont = 2
    End Enum

    Public Enum aFontAlingment
        Left = 0
        Center = 1
        Right = 2
    End Enum

    Public Event TextRunChange(ByVal sender As Object, ByVal e As TextRunEventArgs)

    Private lParent As aPattern
    Private lPattern As aPattern
    Private lTextObject As aPatternObject
    Private lText As String
    Private lCursor As Integer
    Private lCharStarts As New ArrayList   ' first column of each character, then one past the last
    Private lFontType As aFontType
    Private lStitchedFontName As String
    Private lStitchedFont As aStitchedFont
    Private lTTFontName As String
    Private lTTBold As Boolean
    Private lTTItalic As Boolean
    Private lTTStrikeOut As Boolean
    Private lTTUnderline As Boolean
    Private lTTCharSize As Integer
    Private lAlignment As aFontAlingment
    Private lFixedWidth As Integer          ' -1 while the run grows with its text
    Private lLocation As Point              ' upper-left of the run in the main pattern

    Public ReadOnly Property thePattern() As aPattern
        Get
            Return lPattern
        End Get
    End Property

    Public Property theFontType() As aFontType
        Get
            Return lFontType
        End Get
        Set(ByVal Value As aFontType)
            lFontType = Value
            Rebuild()
            RaiseChange(TextRunEventArgs.TextRunEventType.PropertyChange)
        End Set
    End Property

    Public Property Alignment() As aFontAlingment
        Get
            Return lAlignment
        End Get
        Set(ByVal Value As aFontAlingment)
            lAlignment = Value
            Rebuild()
            RaiseChange(TextRunEventArgs.TextRunEventType.PropertyChange)
        End Set
    End Property

    ''' <summary>
    ''' Height of the run in stitches: the stitched font's letter height, or the TrueType size.
    ''' </summary>
    Public ReadOnly Property CharacterSize() As Integer
        Get
            If lFontType = aFontType.StitchedFont AndAlso lStitchedFont IsNot Nothing Then Return lStitchedFont.MaxCharacterHeight
            Return lTTCharSize
        End Get
    End Property

    ''' <summary>
    ''' True until a width is set with AdjustArea; the run then keeps that width and aligns its text
    ''' in it.
    ''' </summary>
    Public ReadOnly Property AutoExpanding() As Boolean
        Get
            Return lFixedWidth < 0
        End Get
    End Property

    Public Sub New(ByVal theParent As aPattern)
        lParent = theParent
        lPattern = New aPattern
        lPattern.Initialize(1, 1, lParent.ClothCountX, lParent.ClothCountY)
        lPattern.CopyPatternSettingsFrom(lParent)
        lPattern.DisplayGridLines = False
        lTextObject = lPattern.CreateNewObject(aPatternObject.aPatObjectType.Text)
        lFontType = aFontType.TrueType
        lStitchedFontName = ""
        lTTFontName = "Arial"
        lTTCharSize = 12
        lAlignment = aFontAlingment.Left
        Reset(-1)
    End Sub

    ''' <summary>
    ''' Empties the run. A size above 0 becomes the new character size.
    ''' </summary>
    Public Sub Reset(ByVal theCharacterSize As Integer)
        lText = ""
        lCursor = 0
        lFixedWidth = -1
        If theCharacterSize > 0 Then lTTCharSize = theCharacterSize
        Rebuild()
        RaiseChange(TextRunEventArgs.TextRunEventType.TextChange)
    End Sub

    Public Sub InitSettings(ByVal theStitchedFont As String, ByVal theTTFontName As String, ByVal Bold As Boolean, ByVal Italic As Boolean, _
                            ByVal StrikeOut As Boolean, ByVal Underline As Boolean, ByVal theTTCharSize As Integer, ByVal theAlignment As aFontAlingment)
        If theStitchedFont <> lStitchedFontName Or lStitchedFont Is Nothing Then
            lStitchedFontName = theStitchedFont
            lStitchedFont = Nothing
            If lStitchedFontName <> "" Then
                Dim lFont As New aStitchedFont
                lFont.DefaultPath = GetStitchedFontPath()
                lFont.FontName = lStitchedFontName
                If lFont.Initialize(lFont.FullFileName) = 0 Then lStitchedFont = lFont
            End If
        End If
        lTTFontName = theTTFontName
        lTTBold = Bold
        lTTItalic = Italic
        lTTStrikeOut = StrikeOut
        lTTUnderline = Underline
        If theTTCharSize > 0 Then lTTCharSize = theTTCharSize
        lAlignment = theAlignment
        Rebuild()
        RaiseChange(TextRunEventArgs.TextRunEventType.PropertyChange)
    End Sub

    ''' <summary>
    ''' Reads the text back from a Text object's character grids (font settings come first through
    ''' InitSettings and theFontType), keeping its width, place and colour.
    ''' </summary>
    Public Sub BuildFromPatternObject(ByVal theObject As aPatternObject, ByVal MainPat As aPattern)
        lParent = MainPat
        lText = ""
        For i As Integer = 0 To theObject.GetCharacterCount - 1
            lText &= ChrW(theObject.GetCharacter(i))
        Next
        lCursor = lText.Length
        lFixedWidth = theObject.FixedWidth
        lLocation = theObject.TextPosition
        Rebuild(theObject.GetCharacterColorIndex)
        RaiseChange(TextRunEventArgs.TextRunEventType.TextChange)
    End Sub

    ''' <summary>
    ''' The cursor as a cell of thePattern: the last column of the character before it, or column
    ''' 0 at the start.
    ''' </summary>
    Public Function GetCursorPosition() As aGridPoint
        Dim x As Integer = CInt(lCharStarts(lCursor)) - 1
        If x < 0 Then x = 0
        Return New aGridPoint(x, 0, aGridPoint.subPoint.UpperRight)
    End Function

    ''' <summary>
    ''' The user sized the run: from now on it is theWidth stitches wide.
    ''' </summary>
    Public Sub AdjustArea(ByVal theLocation As aGridPoint, ByVal theWidth As Integer)
        lFixedWidth = theWidth
        AdjustLocation(theLocation)
        Rebuild()
        RaiseChange(TextRunEventArgs.TextRunEventType.PropertyChange)
    End Sub

    Public Sub AdjustLocation(ByVal theLocation As aGridPoint)
        lLocation = New Point(theLocation.X, theLocation.Y)
        lTextObject.TextPosition = lLocation
    End Sub

    ''' <summary>
    ''' Cursor keys, Home and End move the cursor; Delete removes the character after it.
    ''' </summary>
    Public Sub ProcessSpecialKey(ByVal keyData As Keys)
        Select Case keyData
            Case Keys.Left
                If lCursor > 0 Then lCursor -= 1
            Case Keys.Right
                If lCursor < lText.Length Then lCursor += 1
            Case Keys.Home
                lCursor = 0
            Case Keys.End
                lCursor = lText.Length
            Case Keys.Delete
                If lCursor < lText.Length Then
                    lText = lText.Remove(lCursor, 1)
                    Rebuild()
                    RaiseChange(TextRunEventArgs.TextRunEventType.TextChange)
                End If
                Exit Sub
        End Select
        RaiseChange(TextRunEventArgs.TextRunEventType.cursorChange)
    End Sub

    ''' <summary>
    ''' A typed character goes in at the cursor; backspace removes the one before it. A stitched
    ''' font takes only the letters it has (in its case).
    ''' </summary>
    Public Sub ProcessKey(ByVal c As Char)
        If c = ChrW(8) Then
            If lCursor = 0 Then Exit Sub
            lCursor -= 1
            lText = lText.Remove(lCursor, 1)
        Else
            If Char.IsControl(c) Then Exit Sub
            If lFontType = aFontType.StitchedFont AndAlso lStitchedFont IsNot Nothing AndAlso c <> " "c Then
                c = lStitchedFont.ValidateLetter(c)
                If c = ChrW(0) Then Exit Sub
            End If
            lText = lText.Insert(lCursor, c)
            lCursor += 1
        End If
        Rebuild()
        RaiseChange(TextRunEventArgs.TextRunEventType.TextChange)
    End Sub

    Private Sub RaiseChange(ByVal theType As TextRunEventArgs.TextRunEventType)
        RaiseEvent TextRunChange(Me, New TextRunEventArgs(theType))
    End Sub

    ''' <summary>
    ''' Lays the characters out left to right (aligned in the fixed width if there is one), makes a
    ''' grid for each in the Text object and stitches it. The colour is thePalIndex, or the main
    ''' pattern's selected colour; a stitched font set to use its design colours keeps them.
    ''' </summary>
    Private Sub Rebuild(Optional ByVal thePalIndex As Integer = -1)
        Dim lHeight As Integer = Math.Max(CharacterSize, 1)
        Dim lWidths(lText.Length) As Integer
        Dim lAreas(lText.Length) As Rectangle
        Dim lTotal As Integer = 0
        Dim lFont As Font = Nothing
        Dim i, x As Integer

        If thePalIndex < 0 Then thePalIndex = lParent.thePalette.SelectedIndex
        lPattern.thePalette.Dispose()
        lPattern.thePalette = lParent.thePalette.Clone()
        If lFontType = aFontType.TrueType And lText.Length > 0 Then lFont = TTFont()
        For i = 0 To lText.Length - 1
            lWidths(i) = CharacterWidth(lText(i), lFont, lAreas(i))
            lTotal += lWidths(i)
        Next

        Dim lWidth As Integer = Math.Max(lTotal, 1)
        x = 0
        If lFixedWidth > 0 Then
            lWidth = lFixedWidth
            Select Case lAlignment
                Case aFontAlingment.Center
                    x = (lWidth - lTotal) \ 2
                Case aFontAlingment.Right
                    x = lWidth - lTotal
            End Select
        End If
        If lWidth <> lPattern.Width Or lHeight <> lPattern.Height Then lPattern.Resize(lWidth, lHeight)

        lTextObject.Clear()
        lCharStarts.Clear()
        For i = 0 To lText.Length - 1
            lCharStarts.Add(x)
            Dim lGrid As New aPatternGrid(x, 0, lWidths(i), lHeight, lPattern.ClothCountX, lPattern.ClothCountY)
            lTextObject.AddLetterGrid(lGrid, AscW(lText(i)), i)
            If lFont IsNot Nothing Then
                DrawTTCharacter(lGrid, lText(i), lFont, x, lWidths(i), lHeight, thePalIndex)
            ElseIf lAreas(i).Width > 0 Then
                Dim lOverride As Integer = thePalIndex
                If lStitchedFont.ColorOption = aStitchedFont.FontColorOption.UseDesign Then lOverride = -1
                lStitchedFont.theFontPattern.CopyTo(lGrid, lPattern, New Point(x, 0), lAreas(i), lOverride)
            End If
            x += lWidths(i)
        Next
        lCharStarts.Add(x)
        If lFont IsNot Nothing Then lFont.Dispose()

        With lTextObject
            .FontType = lFontType
            .StitchedFont = lStitchedFontName
            .StitchedFontHeight = lHeight
            .TTFontName = lTTFontName
            .TTCharSize = lTTCharSize
            .TTBold = lTTBold
            .TTItalic = lTTItalic
            .TTStrikeOut = lTTStrikeOut
            .TTUnderline = lTTUnderline
            .Alignment = lAlignment
            .FixedWidth = lFixedWidth
            .TextPosition = lLocation
        End With
        lPattern.RefreshArea()
    End Sub

    ''' <summary>
    ''' Columns a character takes. A TrueType letter takes its measured width, widened to hold all
    ''' that TTBitmap draws of it. For a stitched font theArea gets the letter's stitched columns
    ''' in the font pattern (its whole cell height), plus one column of spacing; a space or a
    ''' letter the font lacks is SpaceWidth wide.
    ''' </summary>
    Private Function CharacterWidth(ByVal c As Char, ByVal theFont As Font, ByRef theArea As Rectangle) As Integer
        theArea = Rectangle.Empty
        If theFont IsNot Nothing Then
            Dim bmp As New Bitmap(1, 1)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim w As Integer = Math.Ceiling(g.MeasureString(c, theFont, New PointF(0, 0), TTFormat()).Width)
            g.Dispose()
            bmp.Dispose()
            bmp = TTBitmap(c, theFont, w + CharacterSize, CharacterSize)
            For x As Integer = w To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then w = x + 1
                Next
            Next
            bmp.Dispose()
            Return Math.Max(w, 1)
        End If
        If lStitchedFont Is Nothing Then Return 1
        Dim lCell As Rectangle = lStitchedFont.GetLetterLocation(CStr(c))
        If c <> " "c And lCell.Width > 0 Then
            Dim lTrim As Rectangle = lStitchedFont.theFontPattern.theBackgroundGrid.GetTrimRect(lCell)
            If lTrim.X >= 0 Then
                theArea = New Rectangle(lTrim.X, lCell.Y, lTrim.Width, lCell.Height)
                Return lTrim.Width + 1
            End If
        End If
        Return Math.Max(lStitchedFont.SpaceWidth, 1)
    End Function

    Private Function TTFormat() As StringFormat
        Dim sf As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
        sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
        Return sf
    End Function

    ''' <summary>
    ''' The TrueType font sized so one line is CharacterSize pixels, a pixel being a stitch.
    ''' </summary>
    Private Function TTFont() As Font
        Dim lStyle As FontStyle = FontStyle.Regular
        If lTTBold Then lStyle = lStyle Or FontStyle.Bold
        If lTTItalic Then lStyle = lStyle Or FontStyle.Italic
        If lTTStrikeOut Then lStyle = lStyle Or FontStyle.Strikeout
        If lTTUnderline Then lStyle = lStyle Or FontStyle.Underline
        Dim ff As FontFamily = GetSymbolFontFamily(lTTFontName)
        Dim lSize As Single = lTTCharSize * ff.GetEmHeight(lStyle) / ff.GetLineSpacing(lStyle)
        Return New Font(ff, lSize, lStyle, GraphicsUnit.Pixel)
    End Function

    ''' <summary>
    ''' The character drawn black on white from the upper left of a w by h bitmap.
    ''' </summary>
    Private Function TTBitmap(ByVal c As Char, ByVal theFont As Font, ByVal w As Integer, ByVal h As Integer) As Bitmap
        Dim bmp As New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(Color.White)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        g.DrawString(c, theFont, Brushes.Black, 0, 0, TTFormat())
        g.Dispose()
        Return bmp
    End Function

    Private Sub DrawTTCharacter(ByVal theGrid As aPatternGrid, ByVal c As Char, ByVal theFont As Font, ByVal x0 As Integer, ByVal w As Integer, ByVal h As Integer, ByVal thePalIndex As Integer)
        Dim bmp As Bitmap = TTBitmap(c, theFont, w, h)
        For x As Integer = 0 To w - 1
            For y As Integer = 0 To h - 1
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then
                    theGrid.SetStitch(New aGridPoint(x0 + x, y), aStitch.stitchType.Full, thePalIndex)
                End If
            Next
        Next
        bmp.Dispose()
    End Sub

End Class
