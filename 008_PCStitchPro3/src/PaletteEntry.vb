' Represents one palette color: a main floss, an optional blend floss, symbol settings and strand
' counts for each stitch style, and usage tallies. It also caches drawing objects built from
' these: a pen, a brush, and stitch and symbol bitmaps. Setters that affect display build a
' PaletteEntryEventArgs and pass it to RaiseMyEvent. RaiseMyEvent either raises PaletteEntryChange
' or, between PauseEvents and ResumeEvents, only counts the event. Symbol changes arrive through
' aSymbolEntryChange and take the same route. Save and Load write and read the fields in one fixed
' order, and the file version decides which later fields are read.
Option Strict On
Option Explicit On

Public Class PaletteEntry
    Implements IDisposable

    Public Delegate Sub PaletteEntryEventHandler(ByVal sender As Object, ByVal e As PCStitch_Pro_3.PaletteEntryEventArgs)
    ''' <summary>
    ''' Handlers receive this entry as sender. The args are either built by the caller of
    ''' RaiseMyEvent or forwarded unchanged from a symbol.
    ''' </summary>
    Public Event PaletteEntryChange As PaletteEntryEventHandler

#Region " Properties "

    'NOTE:  When adding a new property, you must add it to the copyto method

    Enum PaletteEntryType
        Unknown = -1
        Floss = 0
        Bead = 1
    End Enum
    ''' <summary>
    ''' Starts as Unknown (-1) and is taken from the floss by the floss constructor.
    ''' </summary>
    Public ItemType As PaletteEntryType
    Public ID As String
    Public Description As String

    Private lStitchImage As Bitmap
    Private lSymbolImage As Bitmap

    ''' <summary>
    ''' Persisted by Save and Load but not copied by CopyTo.
    ''' </summary>
    Public Index As Integer

    Public ReadOnly Property Manufacturer() As String
        Get
            Manufacturer = MainFloss.Manufacturer
        End Get
    End Property

    Public ReadOnly Property Color() As Color
        Get
            ' With no main floss this returns Color.Empty, which SetBorderColor then reads as zero
            ' components.
            If MainFloss Is Nothing = False Then
                Color = MainFloss.Color
            Else
                Color = System.Drawing.Color.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property BorderColor() As Color
        Get
            ' Set only by SetBorderColor or by Load; reading it never recomputes it.
            BorderColor = mBorderColor
        End Get
    End Property

    Private mBlendHatchStyle As System.Drawing.Drawing2D.HatchStyle

    ''' <summary>
    ''' mSymbols, mStrandCount and mStitchCount each have nine slots indexed by the StitchStyle
    ''' value, with slot 0 holding the default symbol. mLineCount has seven slots indexed by
    ''' LineStyle.
    ''' </summary>
    Private mSymbols As Array ' array of PaletteSymbol
    Private mStrandCount As Array ' an array of integers - essentially one for each Pattern.StitchStyle
    Private mStitchCount As Array ' an array of integers of the counts for each Pattern.StitchStyle
    Private mLineCount As Array ' array of integers of the count for each Line.LineStyle
    ''' <summary>
    ''' Created in InitializeObject and afterwards overwritten in place through CopyTo. BlendFloss
    ''' is Nothing whenever the entry is not blended.
    ''' </summary>
    Private MainFloss As Floss 'the floss(es) that is(are) the background
    Private BlendFloss As Floss 'the floss(es) that blend with the background
    Private mNotes As ArrayList

    Private mBorderColor As Color
    Private mPen As Pen
    Public ReadOnly Property thePen() As System.Drawing.Pen
        Get
            ' Built lazily from the main floss color and reused until ClearDrawingObjects or the
            ' BlendHatchStyle setter disposes it. A blend does not affect the pen's color.
            If mPen Is Nothing Then
                mPen = New Pen(MainFloss.Color)
            End If
            thePen = mPen
        End Get
    End Property

    Private mBrush As Brush
    ''' <summary>
    ''' Gets a Brush that will be drawn with the colors of the blend and floss
    ''' (Brush is a good design pattern since if you blend with red you will
    ''' always get the same brush.  So make sure that when you modify one you
    ''' clear the property so that the next run will build a unique brush for
    ''' every palette file in memory)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property theBrush() As System.Drawing.Brush
        Get
            ' There are three cases. No main floss gives white, and no blend gives a solid main
            ' color. A blend gives a hatch brush that draws the blend color as hatch lines over
            ' the main color, using Weave unless BlendHatchStyle was changed.
            If mBrush Is Nothing Then
                If MainFloss Is Nothing Then
                    mBrush = New SolidBrush(Color.White)

                ElseIf BlendFloss Is Nothing Then
                    mBrush = New SolidBrush(MainFloss.Color)

                Else
                    mBrush = New System.Drawing.Drawing2D.HatchBrush(Me.mBlendHatchStyle, _
                    Me.BlendFloss.Color, Me.MainFloss.Color)
                End If
            End If
            theBrush = mBrush
        End Get
    End Property
    Public ReadOnly Property IsBlended() As Boolean
        Get
            ' An entry counts as blended exactly when BlendFloss is set. Save writes this as the
            ' flag that tells Load whether a second floss follows.
            If BlendFloss Is Nothing Then
                IsBlended = False
            Else
                Return True
            End If
        End Get
    End Property
    Public ReadOnly Property theFloss() As Floss
        Get
            theFloss = MainFloss
        End Get
    End Property
    Public ReadOnly Property theBlend() As Floss
        Get
            theBlend = BlendFloss
        End Get
    End Property

    Private mLineWidth As Integer
    ''' <summary>
    ''' The LineWidth and FrenchKnotWidth setters raise no event. Both widths start at -1 in
    ''' InitializeObject.
    ''' </summary>
    Public Property LineWidth() As Integer
        Get
            LineWidth = mLineWidth
        End Get
        Set(ByVal Value As Integer)
            mLineWidth = Value
        End Set
    End Property

    Private mLineStyle As aLine.LineStyle
    Public Property LineStyle() As aLine.LineStyle
        Get
            LineStyle = mLineStyle
        End Get
        Set(ByVal Value As aLine.LineStyle)
            Dim lblnRaise As Boolean
            lblnRaise = False
            ' Only a real change raises DisplayInfoChange, so assigning the current style again,
            ' as CopyTo may, raises nothing.
            If Value <> mLineStyle Then
                lblnRaise = True
            End If

            mLineStyle = Value

            If lblnRaise Then
                Dim lArgs As PaletteEntryEventArgs
                lArgs = New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.DisplayInfoChange)
                RaiseMyEvent(lArgs)
            End If

        End Set
    End Property

    Private mFrenchKnotWidth As Integer
    Public Property FrenchKnotWidth() As Integer
        Get
            FrenchKnotWidth = mFrenchKnotWidth
        End Get
        Set(ByVal Value As Integer)
            mFrenchKnotWidth = Value
        End Set
    End Property

    Private mFrenchKnotStyle As aFrenchKnot.KnotStyle
    Public Property FrenchKnotStyle() As aFrenchKnot.KnotStyle
        Get
            FrenchKnotStyle = mFrenchKnotStyle
        End Get
        Set(ByVal Value As aFrenchKnot.KnotStyle)
            Dim lblnRaise As Boolean
            lblnRaise = False
            ' Raises DisplayInfoChange only when the knot style actually changes.
            If Value <> mFrenchKnotStyle Then
                lblnRaise = True
            End If

            mFrenchKnotStyle = Value

            If lblnRaise Then
                Dim lArgs As PaletteEntryEventArgs
                lArgs = New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.DisplayInfoChange)
                RaiseMyEvent(lArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike LineStyle, this setter disposes the pen and brush and raises DisplayInfoChange even
    ''' when the value is unchanged. The brush picks up the new hatch on its next theBrush read.
    ''' </summary>
    Public Property BlendHatchStyle() As System.Drawing.Drawing2D.HatchStyle
        Get
            BlendHatchStyle = mBlendHatchStyle
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.HatchStyle)
            ' set the value of this blend's hatchstyle
            mBlendHatchStyle = Value

            ' throw away the old pen and brush - their style needs to change
            If mPen Is Nothing = False Then
                mPen.Dispose()
            End If
            If mBrush Is Nothing = False Then
                mBrush.Dispose()
            End If
            mPen = Nothing
            mBrush = Nothing

            ' raise a display info change
            Dim args As PaletteEntryEventArgs = _
            New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.DisplayInfoChange)
            Me.RaiseMyEvent(args)

        End Set
    End Property

    ''' <summary>
    ''' Returns a copy of the PaletteSymbol that has inherited the settings of the DefaultPaletteSymbol
    ''' (NOTE:  cannot be used to set the settings - if you try to set the default symbol for a style, 
    ''' only the defaults will be set)</summary>
    Default Public ReadOnly Property theSymbol(ByVal theStitchStyle As aStitch.StitchStyle) As PaletteSymbol
        Get
            ' Starts from a copy of slot 0, the default symbol, so callers never receive a stored
            ' object. For any style except Def, that style's own symbol lays its non-default
            ' settings over the copy through SetNonDefaults. Edits to the returned object do not
            ' reach the entry.
            Dim reSym As PaletteSymbol = New PaletteSymbol(CType(mSymbols.GetValue(0), PaletteSymbol))

            If theStitchStyle = aStitch.StitchStyle.Def = False Then
                Dim aSym As PaletteSymbol = CType(mSymbols.GetValue(theStitchStyle), PaletteSymbol)
                aSym.SetNonDefaults(reSym)
            End If
            theSymbol = reSym
        End Get
    End Property
    Public ReadOnly Property SymbolSettings(ByVal theStitchStyle As aStitch.StitchStyle) As PaletteSymbol
        Get
            ' Returns the stored symbol itself, not a merged copy. Edits made through it fire
            ' SymbolEntryChange and so reach aSymbolEntryChange, which CopyTo relies on.
            SymbolSettings = CType(mSymbols.GetValue(theStitchStyle), PaletteSymbol)
        End Get
    End Property
    Public ReadOnly Property UsesDefaultSymbol(ByVal theStitchStyle As aStitch.StitchStyle) As Boolean
        Get
            Dim theSym As PaletteSymbol
            theSym = CType(mSymbols.GetValue(theStitchStyle), PaletteSymbol)
            UsesDefaultSymbol = theSym.UsesDefaults
        End Get
    End Property

    Public Property StrandCount(ByVal theStitchStyle As aStitch.StitchStyle) As Integer
        Get
            ' A value of -1, set by InitializeObject, marks a strand count that has not been
            ' assigned.
            Dim val As Integer = CType(mStrandCount.GetValue(theStitchStyle), Integer)
            StrandCount = val
        End Get
        Set(ByVal Value As Integer)
            ' Writing the value already stored raises nothing. A different value is stored and
            ' raises DisplayInfoChange.
            If Value = CType(mStrandCount.GetValue(theStitchStyle), Integer) Then
                ' do nothing
            Else
                mStrandCount.SetValue(Value, theStitchStyle)
                Dim args As PaletteEntryEventArgs
                args = New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.DisplayInfoChange)
                RaiseMyEvent(args)
            End If
        End Set
    End Property
    Public Property StitchCount(ByVal theStitchStyle As aStitch.StitchStyle) As Integer
        Get
            StitchCount = CType(mStitchCount.GetValue(theStitchStyle), Integer)
        End Get
        Set(ByVal Value As Integer)
            ' Stitch and line tallies change without raising events; ClearStitchCounts resets them
            ' to zero.
            mStitchCount.SetValue(Value, theStitchStyle)
        End Set
    End Property
    Public Property LineCount(ByVal theLineStyle As aLine.LineStyle) As Integer
        Get
            LineCount = CType(mLineCount.GetValue(theLineStyle), Integer)
        End Get
        Set(ByVal Value As Integer)
            mLineCount.SetValue(Value, theLineStyle)
        End Set
    End Property

    Private mFlossUsage As Double
    Public Property FlossUsage() As Double
        Get
            FlossUsage = mFlossUsage
        End Get
        Set(ByVal Value As Double)
            mFlossUsage = Value
        End Set
    End Property

    ''' <summary>
    ''' Sums all nine per-style tallies. For example, 120 full stitches plus 30 half stitches gives
    ''' 150.
    ''' </summary>
    Public ReadOnly Property StitchCount() As Integer
        Get
            Dim itm As Integer
            Dim a As Integer = 0
            For itm = mStitchCount.GetLowerBound(0) To _
            mStitchCount.GetUpperBound(0)
                a = a + CType(mStitchCount.GetValue(itm), Integer)
            Next
            StitchCount = CType(a, Integer)
        End Get
    End Property
    Public ReadOnly Property LineCount() As Integer
        Get
            Dim itm As Integer
            Dim a As Integer = 0
            ' Sums the seven per-LineStyle tallies the same way.
            For itm = mLineCount.GetLowerBound(0) To _
            mLineCount.GetUpperBound(0)
                a = a + CType(mLineCount.GetValue(itm), Integer)
            Next
            LineCount = CType(a, Integer)
        End Get
    End Property

    Private mLineLength As Double
    Public Property LineLength() As Double
        Get
            LineLength = mLineLength
        End Get
        Set(ByVal Value As Double)
            mLineLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Bitmap of a black and white image colored by self's colors
    ''' (bitmap is owned by the palettEntry & should be treated with read only access)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property StitchImage( _
    ByVal ForeColor As System.Drawing.Color, _
    ByVal BackColor As System.Drawing.Color, _
    ByVal lArea As System.Drawing.Rectangle) As System.Drawing.Bitmap
        Get
            ' Static locals in an instance property keep the last colors for each entry between
            ' calls. Together with the cached bitmap's size they form the cache key.
            Static last_backcolor As Color = Nothing
            Static last_forecolor As Color = Nothing
            Dim lblnTestCache As Boolean = False

            ' make cache test - use argb equality

            If lStitchImage Is Nothing Then
                lblnTestCache = True
            Else
                If last_backcolor.ToArgb <> BackColor.ToArgb Then
                    lblnTestCache = True
                End If
                If last_forecolor.ToArgb <> ForeColor.ToArgb Then
                    lblnTestCache = True
                End If
                If lStitchImage.Width <> lArea.Width Then
                    lblnTestCache = True
                End If
                If lStitchImage.Height <> lArea.Height Then
                    lblnTestCache = True
                End If
            End If

            If lblnTestCache Then
                ' CreateStitchImage recolors the embedded stitch bitmap at its own size. The two
                ' debug calls only report on it.
                Dim tmpImage As Bitmap = CreateStitchImage(ForeColor, BackColor)

                PCStitchDEBUG.DebugInfo("A", ForeColor.A.ToString)
                PCStitchDEBUG.DebugImage(tmpImage)

                Dim SrcRect As Rectangle
                Dim DstRect As Rectangle
                ' create
                If lStitchImage Is Nothing = False Then
                    lStitchImage.Dispose()
                End If
                lStitchImage = New Bitmap(lArea.Width, _
                                            lArea.Height, _
                                            System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                ' Trims 2 pixels from each side of the source and stretches the rest over the
                ' whole target. For example, a 24×24 source yields its 20×20 block at (2,2),
                ' scaled to lArea's size.
                SrcRect.X = 2
                SrcRect.Y = 2
                SrcRect.Width = tmpImage.Width - 4
                SrcRect.Height = tmpImage.Height - 4

                DstRect.X = 0
                DstRect.Y = 0
                DstRect.Width = lArea.Width
                DstRect.Height = lArea.Height

                Dim g As Graphics
                g = Graphics.FromImage(lStitchImage)
                g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

                g.Clear(BackColor)
                g.DrawImage(tmpImage, DstRect, SrcRect, GraphicsUnit.Pixel)
                ' Only lStitchImage survives. The entry owns it until the next rebuild,
                ' ClearDrawingObjects or Dispose, so callers must not dispose it.
                g.Dispose()
                tmpImage.Dispose()

                ' Stores plain ARGB copies, so the next cache test compares numeric values only.
                last_backcolor = Color.FromArgb(BackColor.ToArgb)
                last_forecolor = Color.FromArgb(ForeColor.ToArgb)
            End If

            StitchImage = lStitchImage
        End Get
    End Property

    Public ReadOnly Property SymbolImage _
    (ByVal BackColor As System.Drawing.Color, _
    ByVal lArea As System.Drawing.Rectangle, _
    ByVal ForeColor As System.Drawing.Color) As System.Drawing.Bitmap
        Get
            ' Uses the same cache scheme as StitchImage, and symbol edits also clear lSymbolImage
            ' through aSymbolEntryChange. The parameter order here is BackColor, lArea, ForeColor,
            ' unlike StitchImage.
            Static last_backcolor As Color
            Static last_forecolor As Color
            Dim lblnTestCache As Boolean

            lblnTestCache = False
            ' make cache test - use argb equality

            If lSymbolImage Is Nothing Then
                lblnTestCache = True
            Else
                If last_backcolor.ToArgb <> BackColor.ToArgb Then
                    lblnTestCache = True
                End If
                If last_forecolor.ToArgb <> ForeColor.ToArgb Then
                    lblnTestCache = True
                End If
                If lSymbolImage.Width <> lArea.Width Then
                    lblnTestCache = True
                End If
                If lSymbolImage.Height <> lArea.Height Then
                    lblnTestCache = True
                End If
            End If

            If lblnTestCache Then
                ' create temp image - use default symbol settings - then smooth it into the display image
                ' (we always work with the default symbol because user symbols can only be the font name and 
                ' symbol color and only the default symbol has a bg color and may be too small to be comfortably
                ' walked)

                Dim lImage As Bitmap
                ' The glyph is drawn on a fixed 50×50 canvas and then scaled to lArea. The font
                ' size therefore depends only on zoom, not on the requested size.
                lImage = New Bitmap(50, 50, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                Dim n As New System.Drawing.StringFormat
                ' The FullStitch symbol merged with the default one (index 0), which holds the
                ' character and font unless FullStitch sets its own.
                Dim lFace As String = theSymbol(aStitch.StitchStyle.FullStitch).TheFontName
                Dim lZoom As Integer = theSymbol(aStitch.StitchStyle.FullStitch).Zoom
                Dim style As System.Drawing.FontStyle = theSymbol(aStitch.StitchStyle.FullStitch).Style
                Dim bold As Boolean = theSymbol(aStitch.StitchStyle.FullStitch).Bold
                Dim italic As Boolean = theSymbol(aStitch.StitchStyle.FullStitch).Italic
                Dim l_brush As Brush
                l_brush = New SolidBrush(ForeColor)
                Dim FontSize As Integer
                ' Zoom is a percentage of the 50-pixel canvas. A zoom of 80 gives CInt(50 * 0.8) =
                ' 40, and because / is floating division nothing is truncated before CInt.
                FontSize = CInt(50 * (lZoom / 100))
                Dim afont As New aSymbolFont(lFace, FontSize, style, bold, italic)
                Dim c As Char
                c = theSymbol(aStitch.StitchStyle.FullStitch).TheSymbolCharacter
                Dim rect As System.Drawing.RectangleF
                rect.X = 0 : rect.Y = 0 : rect.Width = 50 : rect.Height = 50
                ' create the image
                Dim g As Graphics
                g = Graphics.FromImage(lImage)
                g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.Clear(BackColor)
                ' Only horizontal alignment is set, so the character is centered across the canvas
                ' but starts at its top.
                n.Alignment = StringAlignment.Center
                g.DrawString(CStr(c), afont.theFont, l_brush, rect, n)
                last_backcolor = Color.FromArgb(BackColor.ToArgb)
                last_forecolor = Color.FromArgb(ForeColor.ToArgb)

                afont.Dispose()
                afont = Nothing
                l_brush.Dispose()

                ' finally - create the cached image and smooth into it from the temp bitmap
                g.Dispose()
                If lSymbolImage Is Nothing = False Then
                    lSymbolImage.Dispose()
                End If
                lSymbolImage = New Bitmap(lArea.Width, _
                lArea.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                g = Graphics.FromImage(lSymbolImage)
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.Clear(BackColor)
                Dim rect1 As System.Drawing.Rectangle
                rect1 = New Rectangle(0, 0, lArea.Width, lArea.Height)
                ' Scales the whole 50×50 canvas into the target rectangle; a 20×20 cell, for
                ' example, shrinks it by a factor of 2.5.
                g.DrawImage(lImage, rect1, 0, 0, 50, 50, GraphicsUnit.Pixel)
                g.Dispose()
                lImage.Dispose()
                n.Dispose()
            End If

            SymbolImage = lSymbolImage
        End Get
    End Property

    Private lUserSortValue As Integer ' -1 for changeable values, value for sort constant or otherwise
    Public Property UserSortValue() As Integer
        Get
            UserSortValue = lUserSortValue
        End Get
        Set(ByVal Value As Integer)
            Dim lRaise As Boolean
            Dim lOldValue As Integer

            lOldValue = lUserSortValue
            lRaise = False
            ' A changed value raises UserSortValueChange, and OldSortValue carries the previous
            ' value.
            If lUserSortValue <> Value Then
                lRaise = True
            End If
            lUserSortValue = Value
            If lRaise Then
                Dim lArgs As PaletteEntryEventArgs
                lArgs = New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.UserSortValueChange)
                lArgs.OldSortValue = lOldValue
                RaiseMyEvent(lArgs)
            End If
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()
        InitializeObject()
    End Sub
    ''' <summary>
    ''' Takes the ID, description and type from the floss, copies its data into the new MainFloss
    ''' and derives the border color. No event is raised, since no handler can be attached to an
    ''' object still being constructed.
    ''' </summary>
    Public Sub New(ByVal theFloss As PCStitch_Pro_3.Floss)
        MyBase.New()

        InitializeObject()

        Me.ID = theFloss.ManufacturerID
        Me.Description = theFloss.Description
        Me.ItemType = theFloss.PaletteEntryType

        theFloss.CopyTo(Me.MainFloss)
        Me.SetBorderColor()
    End Sub

    ''' <summary>
    ''' Builds nine symbols. Only slot 0 gets explicit colors, black foreground and clear
    ''' background, while the others keep PaletteSymbol's own defaults and inherit from slot 0
    ''' through the indexer. Each symbol is told its stitch style index and hooked to
    ''' aSymbolEntryChange.
    ''' </summary>
    Private Sub InitializeObject()
        mNotes = New ArrayList
        mStitchCount = Array.CreateInstance(GetType(Integer), 9)
        mStrandCount = Array.CreateInstance(GetType(Integer), 9)
        mSymbols = Array.CreateInstance(GetType(PaletteSymbol), 9)

        For i As Integer = 0 To 8
            Dim aSym As New PaletteSymbol
            'start with the assumption that all palette symbols are using Default
            If i = 0 Then
                aSym.ForeGroundFlag = PaletteSymbol.ColorFlag.Color
                aSym.ForeGroundColor = Color.Black
                aSym.BackGroundFlag = PaletteSymbol.ColorFlag.Clear
                aSym.BackGroundColor = System.Drawing.Color.Empty
            End If
            AddHandler aSym.SymbolEntryChange, AddressOf aSymbolEntryChange
            aSym.theStitchStyle = i
            Me.mSymbols.SetValue(aSym, i)
            Me.mStrandCount.SetValue(-1, i)
            Me.mStitchCount.SetValue(0, i)
        Next

        ' Seven line tallies, one per LineStyle value, all starting at zero.
        mLineCount = Array.CreateInstance(GetType(Integer), 7)
        For i As Integer = 0 To 6
            Me.mLineCount.SetValue(0, i)
        Next

        mFlossUsage = 0
        mLineLength = 0

        ItemType = PaletteEntryType.Unknown
        ID = ""
        Description = ""
        mBorderColor = Nothing
        MainFloss = New Floss
        mLineWidth = -1
        mLineStyle = aLine.LineStyle.Solid
        mFrenchKnotWidth = -1
        mFrenchKnotStyle = aFrenchKnot.KnotStyle.Normal
        mBlendHatchStyle = Drawing2D.HatchStyle.Weave

        lStitchImage = Nothing

        ' Events start unpaused with no held count, and the sort value starts at -1.
        lHoldEvents = False
        lHeldEventCount = 0
        lUserSortValue = -1
    End Sub


    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The disposed flag makes any later Dispose call do nothing. Cleanup is the same whether
        ' disposing is True or False.
        If Not Me.disposed Then
            If disposing Then
            End If

            Dim lSymbol As PaletteSymbol
            For i As Integer = mSymbols.GetLowerBound(0) To mSymbols.GetUpperBound(0)
                lSymbol = CType(mSymbols.GetValue(i), PaletteSymbol)
                ' Unhooking keeps symbols from calling back into this entry once it is disposed.
                RemoveHandler lSymbol.SymbolEntryChange, AddressOf aSymbolEntryChange
            Next
            If Me.lStitchImage Is Nothing = False Then
                Me.lStitchImage.Dispose()
            End If
            If Me.lSymbolImage Is Nothing = False Then
                Me.lSymbolImage.Dispose()
            End If
            If Me.mPen Is Nothing = False Then
                Me.mPen.Dispose()
            End If
            If Me.mBrush Is Nothing = False Then
                Me.mBrush.Dispose()
            End If
        End If
        ' Note that this is not thread safe.
        disposed = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Protected disposed As Boolean = False

    ''' <summary>
    ''' A symbol change can alter the glyph, so only the symbol bitmap is dropped; the stitch
    ''' bitmap, pen and brush do not depend on symbols. The symbol's args are forwarded unchanged,
    ''' so while paused they are counted like any other event.
    ''' </summary>
    Private Sub aSymbolEntryChange(ByVal sender As Object, _
    ByVal e As PCStitch_Pro_3.PaletteEntryEventArgs)


        ' clear any cached images
        If Me.lSymbolImage Is Nothing = False Then
            Me.lSymbolImage.Dispose()
            Me.lSymbolImage = Nothing
        End If


        Me.RaiseMyEvent(e)
    End Sub
    Private Function CreateStitchImage( _
    ByVal ForeColor As System.Drawing.Color, _
    ByVal BackColor As System.Drawing.Color) As System.Drawing.Bitmap
        Dim lImage As Bitmap
        lImage = PCStitchFuncs.GetEmbeddedBitmap("StitchImage.bmp")
        Dim X As Integer, Y As Integer, lwidth As Integer, lheight As Integer
        Dim lColor, newc As Color
        Dim ablend As Integer
        Dim pct As Double
        Dim cnt As Double
        lwidth = lImage.Width
        lheight = lImage.Height
        ablend = ForeColor.A
        ' loop through the image (actually a Cross Stitch shape) and build the new one
        For X = 0 To lwidth - 1
            For Y = 0 To lheight - 1
                lColor = lImage.GetPixel(X, Y)
                ' Each pixel's gray level decides its new color. An average below 125 becomes
                ' BackColor; anything else becomes ForeColor scaled by brightness, with full
                ' alpha. For example, (200,200,200) averages 200 and gives pct ≈ 0.784, so red
                ' (255,0,0) becomes (200,0,0), while (100,100,100) becomes BackColor.
                cnt = (CInt(lColor.R) + CInt(lColor.G) + CInt(lColor.B)) / 3
                If cnt < 125 Then
                    newc = BackColor
                Else
                    pct = cnt / 255
                    newc = Color.FromArgb(255, CInt(ForeColor.R * pct), _
                    CInt(ForeColor.G * pct), _
                    CInt(ForeColor.B * pct))
                End If
                lImage.SetPixel(X, Y, newc)
            Next
        Next
        CreateStitchImage = lImage
    End Function
    ''' <summary>
    ''' Resets only the tallies and usage figures. Symbols, strand counts and appearance stay as
    ''' they are.
    ''' </summary>
    Public Sub ClearStitchCounts()
        Dim itm As Integer
        For itm = mStitchCount.GetLowerBound(0) To _
        mStitchCount.GetUpperBound(0)
            mStitchCount.SetValue(0, itm)
        Next

        For itm = mLineCount.GetLowerBound(0) To _
        mLineCount.GetUpperBound(0)
            mLineCount.SetValue(0, itm)
        Next
        mFlossUsage = 0
        mLineLength = 0
    End Sub
    Public Sub SetToDefaults(ByVal theStitchStyle As aStitch.StitchStyle)
        Dim theSymbol As PaletteSymbol
        ' Resets one style's stored symbol through its own SetToDefaults, which then raises
        ' whatever events that symbol raises.
        theSymbol = CType(Me.mSymbols.GetValue(theStitchStyle), PaletteSymbol)

        theSymbol.SetToDefaults()

    End Sub
    ''' <summary>
    ''' Each symbol's events are paused while it is reset. Slot 0 gets back the black-on-clear
    ''' settings InitializeObject gives it, and the other slots go through SetToDefaults for their
    ''' style. Each symbol is then resumed with True.
    ''' </summary>
    Public Sub SetToDefaults()
        ' set the entire collection of symbol to default
        Dim aSym As PaletteSymbol
        For I As Integer = 0 To 8
            aSym = CType(Me.mSymbols.GetValue(I), PaletteSymbol)
            aSym.PauseEvents()
            If I = 0 Then
                aSym.ForeGroundFlag = PaletteSymbol.ColorFlag.Color
                aSym.ForeGroundColor = Color.Black
                aSym.BackGroundFlag = PaletteSymbol.ColorFlag.Clear
                aSym.BackGroundColor = System.Drawing.Color.Empty
            Else
                Me.SetToDefaults(CType(I, aStitch.StitchStyle))
            End If
            aSym.ResumeEvents(True)
        Next
    End Sub

#Region " Event Suppression Methods "

    Private lHoldEvents As Boolean
    Private lHeldEventCount As Integer
    'Sub - Prevent the Object from raising events
    Public Sub PauseEvents()
        ' Pausing zeroes the held count, so only events raised after the latest PauseEvents are
        ' counted; pauses do not nest.
        lHoldEvents = True
        lHeldEventCount = 0
    End Sub
    'Sub - allow the object to raise events again
    Public Sub ResumeEvents(Optional ByVal FlushHeldEvents As Boolean = False)
        ' One MajorChange stands in for any number of held events. It is raised only when
        ' FlushHeldEvents is False and at least one event was held; with True the held events are
        ' dropped. In both cases the count resets to zero.
        lHoldEvents = False
        'Raise 1 event if the object held 1 or more events
        If lHeldEventCount > 0 AndAlso FlushHeldEvents = False Then
            Dim lArgs As PaletteEntryEventArgs
            lArgs = New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.MajorChange)
            RaiseMyEvent(lArgs)
        End If
        lHeldEventCount = 0
    End Sub

    Public Sub RaiseDisplayInfoChange()
        Dim args As New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.DisplayInfoChange)
        RaiseMyEvent(args)
    End Sub
    Public Sub RaiseSymbolChange()
        Dim args As New PaletteEntryEventArgs(PaletteEntryEventArgs.PaletteEntryEventType.SymbolChange)
        RaiseMyEvent(args)
    End Sub

    ''' <summary>
    ''' While paused, the event is counted and its args are discarded. Otherwise it goes straight to
    ''' the PaletteEntryChange handlers.
    ''' </summary>
    Public Sub RaiseMyEvent(ByVal e As PaletteEntryEventArgs)
        ' means the object was told to stop raising events
        If lHoldEvents Then
            lHeldEventCount = lHeldEventCount + 1
            Exit Sub
        End If
        RaiseEvent PaletteEntryChange(Me, e)
    End Sub

#End Region

    ''' <summary>
    ''' Compares only the colors
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Equality uses only the main and blend flosses. Two unblended entries with equal main
        ' flosses are equal, a blended and an unblended entry never are, and two blended entries
        ' also need equal blend flosses. ID, symbols and counts are ignored, and obj is cast
        ' directly, so it must be a PaletteEntry.
        Dim pe2 As PaletteEntry
        Dim lret As Boolean = False

        pe2 = CType(obj, PCStitch_Pro_3.PaletteEntry)

        If theFloss.Equals(pe2.theFloss) Then
            If BlendFloss Is Nothing Then
                If pe2.IsBlended Then
                Else
                    lret = True
                End If
            Else
                If pe2.IsBlended Then
                    If pe2.BlendFloss.Equals(Me.BlendFloss) Then
                        lret = True
                    End If
                End If
            End If
        End If

        Return lret

    End Function

    Public Sub Blend(ByVal thefloss As Floss)
        ' Keeps the caller's floss reference, unlike SetFlossFrom, which copies into MainFloss.
        ' Caches are dropped so the next theBrush read builds a hatch brush.
        BlendFloss = thefloss
        ClearDrawingObjects()
        RaiseDisplayInfoChange()
    End Sub
    Public Sub SetFlossFrom(ByVal thefloss As Floss)
        ' Copies into the existing MainFloss, recomputes the border color and drops the caches,
        ' but raises no event.
        thefloss.CopyTo(MainFloss)
        SetBorderColor()
        ClearDrawingObjects()
    End Sub
    Public Sub RemoveBlend()
        BlendFloss = Nothing
        ClearDrawingObjects()
        RaiseDisplayInfoChange()
    End Sub

    ''' <summary>
    ''' Darkens each channel by a tenth, rounded with CInt. For example, 200 becomes 200 - 20 = 180,
    ''' and 255 becomes 255 - CInt(25.5) = 229, because CInt rounds halves to even. The result is
    ''' fully opaque.
    ''' </summary>
    Public Sub SetBorderColor()
        Dim l_x As Integer
        Dim l_y As Integer
        Dim l_z As Integer
        With Me.Color
            l_x = .R
            l_y = .G
            l_z = .B
        End With
        'each value must be reduced by 1/10

        l_x = l_x - CInt(l_x * 0.1)
        l_y = l_y - CInt(l_y * 0.1)
        l_z = l_z - CInt(l_z * 0.1)

        mBorderColor = Drawing.Color.FromArgb(l_x, l_y, l_z)
    End Sub
    ''' <summary>
    ''' A symbol matches when its font name is non-empty and either equals theFontToChange ignoring
    ''' case or theFontToChange is empty; an empty theFontToChange therefore retargets every symbol
    ''' that names a font. Matched symbols get the new name and style, with Bold and Italic read
    ''' from the style bits, so Bold Or Italic sets both.
    ''' </summary>
    Public Sub SetFontForAll(ByVal theFontToChange As String, ByVal theFontName As String, ByVal theFontStyle As System.Drawing.FontStyle)
        Dim a As Boolean = False
        For Each aSym As PaletteSymbol In Me.mSymbols
            a = False 'start with the default that the font does not match

            If aSym.TheFontName = "" = False Then

                If aSym.TheFontName.ToLower = theFontToChange.ToLower Then
                    a = True
                End If

                If theFontToChange = "" Then
                    a = True
                End If

            End If

            If a = True Then
                aSym.TheFontName = theFontName
                aSym.Style = theFontStyle
                If (CInt(theFontStyle) And System.Drawing.FontStyle.Bold) > 0 Then
                    aSym.Bold = True
                Else
                    aSym.Bold = False
                End If

                If (CInt(theFontStyle) And System.Drawing.FontStyle.Italic) > 0 Then
                    aSym.Italic = True
                Else
                    aSym.Italic = False
                End If

            End If

        Next
        ' Drops the cached bitmaps so the symbol image is redrawn with the new font on its next
        ' read.
        Me.ClearDrawingObjects()

    End Sub
    Public Function GetSymbolFonts() As System.Collections.ArrayList
        Dim a As ArrayList
        Dim itm As Integer
        Dim found As Boolean
        Dim theFontName As String

        a = New ArrayList

        ' Collects each non-empty font name once, compared ignoring case, in symbol order, keeping
        ' the first spelling found.
        For Each aSym As PaletteSymbol In Me.mSymbols
            If aSym.TheFontName = "" = False Then
                theFontName = aSym.TheFontName
                itm = 0
                found = False
                For itm = 0 To a.Count - 1
                    If theFontName.ToLower = a(itm).ToString.ToLower Then
                        found = True
                        Exit For
                    End If
                Next

                If found = False Then
                    a.Add(theFontName)
                End If

            End If

        Next

        Return a


    End Function
    ''' <summary>
    ''' Disposes and clears all four caches; each one is rebuilt on its next read.
    ''' </summary>
    Public Sub ClearDrawingObjects()
        If Not mPen Is Nothing Then
            mPen.Dispose()
        End If
        If Not mBrush Is Nothing Then
            mBrush.Dispose()
        End If
        If Not Me.lStitchImage Is Nothing Then
            Me.lStitchImage.Dispose()
        End If
        If Not Me.lSymbolImage Is Nothing Then
            Me.lSymbolImage.Dispose()
        End If
        lSymbolImage = Nothing
        lStitchImage = Nothing
        mPen = Nothing
        mBrush = Nothing
    End Sub
    Public Sub CopyTo(ByVal p As PaletteEntry)
        ' p's events are paused, so the many setter and symbol events raised below collapse into
        ' at most one MajorChange at ResumeEvents. Stitch and line tallies, floss usage and line
        ' length are not copied.
        p.PauseEvents()

        p.ItemType = Me.ItemType
        p.Description = Me.Description
        p.SetFlossFrom(Me.MainFloss)
        If Me.BlendFloss Is Nothing Then
            p.RemoveBlend()
        Else
            p.Blend(Me.BlendFloss)
        End If
        p.LineWidth = Me.mLineWidth
        p.FrenchKnotWidth = Me.mFrenchKnotWidth
        ' This setter always disposes p's pen and brush and raises an event, which is held here.
        p.BlendHatchStyle = Me.mBlendHatchStyle

        p.LineStyle = Me.mLineStyle
        p.FrenchKnotStyle = Me.mFrenchKnotStyle

        Dim aSym, bSym As PaletteSymbol
        For i As Integer = 0 To 8
            ' SymbolSettings returns p's stored symbol, so it is written in place and its handler
            ' link to p stays intact.
            aSym = p.SymbolSettings(CType(i, aStitch.StitchStyle))
            bSym = CType(Me.mSymbols.GetValue(i), PaletteSymbol)
            bSym.CopyTo(aSym)
            p.StrandCount(CType(i, aStitch.StitchStyle)) = CInt(Me.mStrandCount.GetValue(i))
        Next

        ' Recomputes p's border color and clears its caches once the floss and blend have both
        ' been copied.
        p.SetBorderColor()
        p.ClearDrawingObjects()

        p.ResumeEvents()
    End Sub

#Region " DISKIO "

    ''' <summary>
    ''' Reads fields in exactly the order Save writes them, so any change to one must be mirrored in
    ''' the other. intFileVersion gates the later fields: strand counts are read from version 1 and
    ''' the sort value from version 3. For older files these fields keep their current values.
    ''' </summary>
    Public Function Load(ByVal lintFileNumber As Integer, ByVal intFileVersion As Integer) As Integer
        Dim lintTemp As Integer
        Dim intCTR As Integer
        Dim shortCounter As Short
        Dim lblnflag As Boolean
        FileGet(lintFileNumber, lintTemp)
        ItemType = CType(lintTemp, PaletteEntryType)

        ID = DiskFuncs.ReadStringBytes(lintFileNumber)
        Description = DiskFuncs.ReadStringBytes(lintFileNumber)
        ' The border color comes from the file rather than being recomputed from the floss.
        DiskFuncs.ReadColor(lintFileNumber, mBorderColor)

        FileGet(lintFileNumber, lblnflag)

        MainFloss.Load(lintFileNumber)


        ' A blend floss is present in the file only when the preceding flag is True.
        If lblnflag Then
            BlendFloss = New Floss
            BlendFloss.Load(lintFileNumber)

        End If

        FileGet(lintFileNumber, mLineWidth)
        FileGet(lintFileNumber, lintTemp)
        mLineStyle = CType(lintTemp, aLine.LineStyle)
        FileGet(lintFileNumber, mFrenchKnotWidth)
        FileGet(lintFileNumber, lintTemp)
        mFrenchKnotStyle = CType(lintTemp, aFrenchKnot.KnotStyle)
        FileGet(lintFileNumber, lintTemp)
        Me.mBlendHatchStyle = CType(lintTemp, System.Drawing.Drawing2D.HatchStyle)

        ' The stored short is the symbol upper bound, not a count; Save writes 8 for nine symbols.
        ' A larger value throws before any symbol is read, and a smaller one leaves the remaining
        ' symbols untouched.
        FileGet(lintFileNumber, shortCounter)
        If shortCounter > mSymbols.GetUpperBound(0) Then
            Throw New System.IO.InvalidDataException("Palette symbol count is out of range.")
        End If
        For intCTR = 0 To shortCounter
            CType(mSymbols.GetValue(intCTR), PCStitch_Pro_3.PaletteSymbol).Load(lintFileNumber)
        Next

        FileGet(lintFileNumber, Me.Index)

        If intFileVersion >= 1 Then
            For intCTR = 0 To 8
                FileGet(lintFileNumber, lintTemp)
                mStrandCount.SetValue(lintTemp, intCTR)
            Next
        End If
        If intFileVersion >= 3 Then
            FileGet(lintFileNumber, lUserSortValue)
        End If

        Return Load
    End Function
    ''' <summary>
    ''' Always writes the full layout, including strand counts and sort value, which is what Load
    ''' reads when intFileVersion is at least 3.
    ''' </summary>
    Public Function Save(ByVal lintFileNumber As Integer) As Integer
        Dim lintTemp As Integer
        Dim intCTR As Integer
        Dim shortCount As Short
        Dim lintSCounter As Integer
        Dim lblnflag As Boolean
        lintTemp = CInt(ItemType)
        FilePut(lintFileNumber, lintTemp)
        DiskFuncs.WriteStringBytes(lintFileNumber, ID)
        DiskFuncs.WriteStringBytes(lintFileNumber, Description)
        DiskFuncs.WriteColor(lintFileNumber, mBorderColor)
        lblnflag = IsBlended
        FilePut(lintFileNumber, lblnflag)

        MainFloss.Save(lintFileNumber)

        If lblnflag Then
            BlendFloss.Save(lintFileNumber)
        End If

        FilePut(lintFileNumber, mLineWidth)
        FilePut(lintFileNumber, CInt(mLineStyle))
        FilePut(lintFileNumber, mFrenchKnotWidth)
        FilePut(lintFileNumber, CInt(mFrenchKnotStyle))

        FilePut(lintFileNumber, CInt(mBlendHatchStyle))

        ' Writes the upper bound, 8, which matches Load's inclusive loop from 0.
        shortCount = CShort(mSymbols.GetUpperBound(0))
        FilePut(lintFileNumber, shortCount)

        For intCTR = 0 To shortCount
            CType(mSymbols.GetValue(intCTR), PCStitch_Pro_3.PaletteSymbol).Save(lintFileNumber)
        Next

        FilePut(lintFileNumber, Index)

        ' All nine strand counts are written, including the -1 that marks an unset count.
        For intCTR = 0 To 8
            lintSCounter = CInt(mStrandCount.GetValue(intCTR))
            FilePut(lintFileNumber, lintSCounter)
        Next
        FilePut(lintFileNumber, lUserSortValue)

        Return Save
    End Function

#End Region

End Class
