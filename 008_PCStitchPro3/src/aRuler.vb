' Builds a ruler picture in a Bitmap that callers read through theImage and ImageRect. The
' properties only store settings; they take effect when CreateRuler runs. CreateRuler allocates a
' Length by Height bitmap, fills the background, draws ticks and labels in inches, centimetres or
' stitches scaled by TotalUnits and UnitsPerInch, and adds a red centre marker. For a vertical
' ruler the horizontal drawing is then turned a quarter turn by MakeVerticalRuler, which replaces
' both the bitmap and the Graphics held in GR. DrawString renders each numeric label into whatever
' GR currently targets.
Imports system.drawing.text
Imports System.Drawing.Drawing2D

Public Class aRuler
    Enum Orientations
        Horizontal = 1
        Vertical = 2
    End Enum
    Enum UnitsOfMeasure
        SystemDefault = 0
        Inches = 1
        Centimeters = 2
        Stitches = 3
    End Enum
    ''' <summary>
    ''' Output of CreateRuler; it is Nothing before the first call and after a failed rotation, and
    ''' a new bitmap is assigned on every call.
    ''' </summary>
    Public theImage As Bitmap
    Private lOn As Boolean
    Private lBackColor As Color
    Private lForeColor As Color
    Private lFontColor As Color
    Private lFont As Font
    Private lUnitOfMeasure As UnitsOfMeasure
    Private lHeight As Integer
    Private lLength As Integer
    Private lTotalUnits As Integer
    Private lUnitsPerInch As Integer
    ''' <summary>
    ''' Becomes True once GR holds a Graphics created by this class, which tells CreateRuler it may
    ''' dispose the old one.
    ''' </summary>
    Private IsInitilized As Boolean
    Private lOrientation As Orientations
    Private lFontSize As Integer
    ''' <summary>
    ''' Starts as the caller's Graphics, used as the resolution template for the first bitmap, and
    ''' afterwards targets the current ruler image.
    ''' </summary>
    Private GR As Graphics

    Property Visible() As Boolean
        Get
            Visible = lOn
        End Get
        Set(ByVal Value As Boolean)
            lOn = Value
        End Set
    End Property

    Property BackColor() As Color
        Get
            BackColor = lBackColor
        End Get
        Set(ByVal Value As Color)
            lBackColor = Value
        End Set
    End Property

    Property ForeColor() As Color
        Get
            ForeColor = lForeColor
        End Get
        Set(ByVal Value As Color)
            lForeColor = Value
        End Set
    End Property

    Property FontColor() As Color
        Get
            FontColor = lFontColor
        End Get
        Set(ByVal Value As Color)
            lFontColor = Value
        End Set
    End Property

    Property Height() As Integer
        Get
            Height = lHeight
        End Get
        Set(ByVal Value As Integer)
            lHeight = Value
        End Set
    End Property

    Property Length() As Integer
        Get
            Length = lLength
        End Get
        Set(ByVal Value As Integer)
            lLength = Value
        End Set
    End Property

    Property UnitOfMeasure() As UnitsOfMeasure
        Get
            UnitOfMeasure = lUnitOfMeasure
        End Get
        Set(ByVal Value As UnitsOfMeasure)
            lUnitOfMeasure = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of design units that the ruler's Length in pixels spans; CreateRuler divides Length
    ''' by it, so it must be set to a positive value first.
    ''' </summary>
    Property TotalUnits() As Integer
        Get
            TotalUnits = lTotalUnits
        End Get
        Set(ByVal Value As Integer)
            lTotalUnits = Value
        End Set
    End Property

    ''' <summary>
    ''' How many design units make up one inch; multiplied by pixels per unit it gives pixels per
    ''' inch for the inch and centimetre scales, while the stitch scale ignores it.
    ''' </summary>
    Property UnitsPerInch() As Integer
        Get
            UnitsPerInch = lUnitsPerInch
        End Get
        Set(ByVal Value As Integer)
            lUnitsPerInch = Value
        End Set
    End Property

    Property Orientation() As Orientations
        Get
            Orientation = lOrientation
        End Get
        Set(ByVal Value As Orientations)
            lOrientation = Value
        End Set
    End Property

    ''' <summary>
    ''' Reports the bitmap's size at origin 0,0, or an empty rectangle when there is no image yet or
    ''' the last rotation failed.
    ''' </summary>
    ReadOnly Property ImageRect() As Rectangle
        Get
            Dim theRect As New Rectangle
            If theImage Is Nothing Then
                theRect.X = 0
                theRect.Y = 0
                theRect.Width = 0
                theRect.Height = 0
            Else
                theRect.X = 0
                theRect.Y = 0
                theRect.Width = theImage.Width
                theRect.Height = theImage.Height
            End If
            ImageRect = theRect
        End Get
    End Property

    ''' <summary>
    ''' Defaults give a horizontal 100 by 25 pixel inch ruler with gray ticks on white; TotalUnits
    ''' and UnitsPerInch stay 0 and must be set before CreateRuler.
    ''' </summary>
    Sub New(ByVal theGR As Graphics)
        lOn = True
        lBackColor = Color.White
        lForeColor = Color.Gray
        lFontColor = Color.Black
        lHeight = 25
        lLength = 100
        lFontSize = CInt(lHeight / 2)
        lUnitOfMeasure = UnitsOfMeasure.Inches
        GR = theGR
        IsInitilized = False
        lOrientation = Orientations.Horizontal
    End Sub

    ''' <summary>
    ''' The bitmap is always drawn horizontally, with ticks growing up from the bottom edge, and is
    ''' only rotated at the end for vertical rulers.
    ''' </summary>
    Public Sub CreateRuler()
        Dim LongMark As Integer
        Dim lBackB As New SolidBrush(lBackColor)
        Dim lBackP As New Pen(lBackColor)
        Dim lForeP As New Pen(lForeColor)

        Dim theRect As New Rectangle
        theRect.X = 0
        theRect.Y = 0
        theRect.Width = lLength
        theRect.Height = lHeight

        theImage = New Bitmap(lLength, lHeight, GR)
        ' The first GR belongs to the caller and is left alone; later ones were made here.
        If IsInitilized Then
            GR.Dispose()
        End If
        GR = Graphics.FromImage(theImage)
        IsInitilized = True

        GR.DrawRectangle(lBackP, theRect)
        GR.FillRectangle(lBackB, theRect)

        Dim Mark As Decimal
        Dim MarkCount As Integer
        Dim MarkUnit As Integer
        Select Case lUnitOfMeasure
            Case UnitsOfMeasure.Inches
                LongMark = CInt(lHeight / 2)
                'Find the number of pixels per unit
                Dim myDecimal As Decimal = Length / lTotalUnits
                'Determine the number of pixels per inch
                Dim UnitsPerInch As Decimal = lUnitsPerInch * myDecimal
                ' Example: Length 100, TotalUnits 50 and UnitsPerInch 10 give 2 pixels per unit,
                ' 20 per inch and 1.25 per sixteenth tick.
                Dim PerSixteenth As Decimal = UnitsPerInch / 16

                Dim deltaX As Decimal 'Start at 0, Start from end (Length)
                Dim CurrentX As Decimal 'Start at 0, Use Minus Offset for Vertical
                Dim OffSet As Decimal 'The Offset between Marks

                ' A vertical ruler walks from Length down to 0 with a negative step, because the
                ' later quarter turn maps x = Length to the top edge, so counting then starts at
                ' the top.
                If lOrientation = Orientations.Horizontal Then
                    CurrentX = 0
                    deltaX = Length
                    OffSet = PerSixteenth
                ElseIf lOrientation = Orientations.Vertical Then
                    CurrentX = Length
                    deltaX = 0
                    OffSet = -PerSixteenth
                End If

                MarkCount = 0
                MarkUnit = 0

                'Determine the number of ticks and group into sixteenths
                For Mark = CurrentX To deltaX Step OffSet
                    ' MarkCount cycles 0 to 15, so tick length marks whole inches, halves,
                    ' quarters, eighths and sixteenths; with Height 25 the products 17.5, 15,
                    ' 12.5, 8.75 and 5 round to 18, 15, 12, 9 and 5 pixels.
                    Select Case MarkCount
                        Case 0
                            LongMark = lHeight * 0.7
                        Case 8
                            LongMark = lHeight * 0.6
                        Case 4, 12
                            LongMark = lHeight * 0.5
                        Case 2, 6, 10, 14
                            LongMark = lHeight * 0.35
                        Case Else
                            LongMark = lHeight * 0.2
                    End Select

                    Dim MarkFrom As New Point
                    Dim MarkTo As New Point

                    ' The Decimal position is rounded to a whole pixel, so a 1.25 spacing lands
                    ' ticks at 0, 1, 2, 4, 5 with uneven gaps.
                    MarkFrom.X = Mark
                    MarkTo.X = Mark
                    MarkFrom.Y = lHeight - LongMark
                    MarkTo.Y = lHeight
                    GR.DrawLine(lForeP, MarkFrom, MarkTo)

                    ' The tick at the start position stays unlabelled; each later whole-unit tick
                    ' shows 1, 2, 3 and so on, 2 pixels right of the tick and 2 from the top.
                    If MarkCount = 0 Then
                        If MarkUnit > 0 Then
                            DrawString(MarkUnit.ToString(), MarkFrom.X + 2, 2)
                        End If
                        MarkUnit += 1
                    End If
                    MarkCount += 1
                    If MarkCount > 15 Then
                        MarkCount = 0
                    End If
                Next Mark
            Case UnitsOfMeasure.Centimeters
                LongMark = CInt(lHeight / 2)
                'Find the number of pixels per unit
                Dim myDecimal As Decimal = Length / lTotalUnits
                'Determine the number of pixels per inch
                Dim UnitsPerInch As Decimal = lUnitsPerInch * myDecimal
                'Determine the number of pixels per centimeter
                Dim PerCentimeter As Decimal = UnitsPerInch * 0.393700787

                'Redefine PerSixteenth as Per Centimeter for Current programming
                Dim PerSixteenth As Decimal = PerCentimeter / 10

                ' Pixels per inch times 0.3937 inches per centimetre gives pixels per centimetre,
                ' and each tick is a tenth of that; at 20 pixels per inch ticks are about 0.79
                ' pixels apart.
                Dim deltaX As Decimal 'Start at 0, Start from end (Length)
                Dim CurrentX As Decimal 'Start at 0, Use Minus Offset for Vertical
                Dim OffSet As Decimal 'The Offset between Marks

                If lOrientation = Orientations.Horizontal Then
                    CurrentX = 0
                    deltaX = Length
                    OffSet = PerSixteenth
                ElseIf lOrientation = Orientations.Vertical Then
                    CurrentX = Length
                    deltaX = 0
                    OffSet = -PerSixteenth
                End If

                MarkCount = 0
                MarkUnit = 0

                'Determine the number of ticks and group into tens
                For Mark = CurrentX To deltaX Step OffSet
                    ' Only MarkCount 0, every tenth tick, gets the long labelled mark; all others
                    ' are short.
                    Select Case MarkCount
                        Case 0
                            LongMark = lHeight * 0.7
                        Case Else
                            LongMark = lHeight * 0.2
                    End Select

                    Dim MarkFrom As New Point
                    Dim MarkTo As New Point

                    MarkFrom.X = Mark
                    MarkTo.X = Mark
                    MarkFrom.Y = lHeight - LongMark
                    MarkTo.Y = lHeight
                    GR.DrawLine(lForeP, MarkFrom, MarkTo)

                    If MarkCount = 0 Then
                        If MarkUnit > 0 Then
                            DrawString(MarkUnit.ToString(), MarkFrom.X + 2, 2)
                        End If
                        MarkUnit += 1
                    End If
                    MarkCount += 1
                    If MarkCount > 9 Then
                        MarkCount = 0
                    End If
                Next Mark

            Case UnitsOfMeasure.Stitches
                LongMark = CInt(lHeight / 2)
                'Find the number of pixels per unit
                Dim myDecimal As Decimal = Length / lTotalUnits
                'Determine the number of pixels per ten stitches
                Dim PerTen As Decimal = myDecimal * 10

                'Redefine PerSixteenth as Per Stitch for Current programming
                Dim PerSixteenth As Decimal = PerTen / 10

                ' One tick per stitch, since pixels per ten stitches divided by 10 is pixels per
                ' unit again; every tenth tick is long and labelled with the stitch count, 10, 20
                ' and so on.
                Dim deltaX As Decimal 'Start at 0, Start from end (Length)
                Dim CurrentX As Decimal 'Start at 0, Use Minus Offset for Vertical
                Dim OffSet As Decimal 'The Offset between Marks

                If lOrientation = Orientations.Horizontal Then
                    CurrentX = 0
                    deltaX = Length
                    OffSet = PerSixteenth
                ElseIf lOrientation = Orientations.Vertical Then
                    CurrentX = Length
                    deltaX = 0
                    OffSet = -PerSixteenth
                End If

                MarkCount = 0
                MarkUnit = 0

                'Determine the number of ticks and group into tens
                For Mark = CurrentX To deltaX Step OffSet
                    Select Case MarkCount
                        Case 0
                            LongMark = lHeight * 0.7
                        Case Else
                            LongMark = lHeight * 0.2
                    End Select

                    Dim MarkFrom As New Point
                    Dim MarkTo As New Point

                    MarkFrom.X = Mark
                    MarkTo.X = Mark
                    MarkFrom.Y = lHeight - LongMark
                    MarkTo.Y = lHeight
                    GR.DrawLine(lForeP, MarkFrom, MarkTo)

                    If MarkCount = 0 Then
                        If MarkUnit > 0 Then
                            DrawString(CStr(MarkUnit * 10), MarkFrom.X + 2, 2)
                        End If
                        MarkUnit += 1
                    End If
                    MarkCount += 1
                    If MarkCount > 9 Then
                        MarkCount = 0
                    End If
                Next Mark
        End Select

        ' A red triangle, half the height wide, points down from mid-height to the bottom row at
        ' the centre of the length; for 100 by 25 it spans x 43.75 to 56.25 and y 12 to 24.
        ' Because it is drawn before rotation, it stays centred on a vertical ruler.
        Dim lFillBrush As New SolidBrush(Color.Red)
        Dim lPoints(2) As PointF

        lPoints(0).X = CSng(lLength \ 2 - lHeight / 4)
        lPoints(0).Y = CSng(lHeight \ 2)

        lPoints(1).X = CSng(lLength \ 2 + lHeight / 4)
        lPoints(1).Y = CSng(lHeight \ 2)

        lPoints(2).X = CSng(lLength \ 2)
        lPoints(2).Y = CSng(lHeight - 1)

        GR.FillPolygon(lFillBrush, lPoints)
        lFillBrush.Dispose()

        lBackP.Dispose()
        lBackB.Dispose()
        lForeP.Dispose()
        ' Rotation comes last, so every mark and label above is drawn in the horizontal layout.
        If Orientation = Orientations.Vertical Then
            MakeVerticalRuler()
        End If
    End Sub

    ''' <summary>
    ''' Turns the horizontal ruler a quarter turn into a new Height by Length bitmap by mapping
    ''' three corners with the parallelogram overload of DrawImage, then makes that bitmap and its
    ''' Graphics the current ones.
    ''' </summary>
    Private Sub MakeVerticalRuler()
        On Error GoTo Trouble
        Dim theRect As New Rectangle
        theRect.X = 0
        theRect.Y = 0
        theRect.Width = lHeight
        theRect.Height = lLength

        ' This Graphics is disposed right after the new bitmap is made; only the one on newImage
        ' is used for drawing.
        Dim newGR As Graphics = Graphics.FromImage(theImage)
        Dim imageWidth, imageHeight As Integer
        Dim newImage As New Bitmap(theRect.Width, theRect.Height, GR)
        newGR.Dispose()
        newGR = Graphics.FromImage(newImage)

        Dim W As Integer = theImage.Width
        Dim H As Integer = theImage.Height
        Dim W2 As Integer = W / 2
        Dim H2 As Integer = H / 2

        ' Corners are shifted so the image centre is the origin, rotated, and then shifted back so
        ' the smallest coordinates become 0.
        Dim Corners() As Point = {New Point(0, 0), New Point(W, 0), New Point(0, H), New Point(W, H)}
        Dim Moved() As Point = Corners.Clone()
        For i As Integer = 0 To 3
            Moved(i).X -= W2
            Moved(i).Y -= H2
        Next i

        Dim theta As Single = 3.14159 / 2
        Dim sin_theta As Single = Math.Sin(theta)
        Dim cos_theta As Single = Math.Cos(theta)
        Dim X As Single, Y As Single
        For i As Integer = 0 To 3
            X = Moved(i).X
            Y = Moved(i).Y
            ' With theta near pi/2, cos is almost 0 and sin almost 1, so (x, y) becomes about (y,
            ' -x); assigning to the integer Point fields rounds away the tiny cosine terms.
            Moved(i).X = X * cos_theta + Y * sin_theta
            Moved(i).Y = -X * sin_theta + Y * cos_theta
        Next i

        'Move back to return to positive values
        Dim minX As Integer = Moved(0).X
        Dim minY As Integer = Moved(0).Y
        ' Trace for 100 by 25: W2 is 50 and H2 is 12 (12.5 rounds to even), turning the first
        ' three corners into (-12, 50), (-12, -50) and (13, 50); the minimums -12 and -50 shift
        ' them to (0, 100), (0, 0) and (25, 100).
        For i As Integer = 1 To 3
            If minX > Moved(i).X Then minX = Moved(i).X
            If minY > Moved(i).Y Then minY = Moved(i).Y
        Next i
        For i As Integer = 0 To 3
            Moved(i).X -= minX
            Moved(i).Y -= minY
        Next i

        Moved = Moved.Clone()
        ' DrawImage with a point array takes exactly three targets, for the source's upper-left,
        ' upper-right and lower-left corners. The source top edge therefore becomes the left edge
        ' running upward, and the tick side ends up on the right.
        ReDim Preserve Moved(2)
        newGR.DrawImage(theImage, Moved)
        ' The Graphics on the horizontal bitmap is released before the bitmap it draws to.
        GR.Dispose()
        GR = newGR
        theImage.Dispose()
        theImage = Nothing
        theImage = newImage
        Exit Sub
' On any failure the ruler is left with no image, so ImageRect reports an empty rectangle; the
' partly built Graphics and bitmap are disposed unless GR already refers to them.
Trouble:
            If Not theImage Is Nothing Then
                theImage.Dispose()
                theImage = Nothing
            End If
            If Not newGR Is Nothing AndAlso Not newGR Is GR Then
                newGR.Dispose()
            End If
            If Not newImage Is Nothing Then
                newImage.Dispose()
            End If
    End Sub

    ''' <summary>
    ''' Draws one label in the font colour, using a regular face sized to 55 percent of the ruler
    ''' height in pixels with a minimum of 1; Height 25 gives 13.75, rounded to 14. A failure skips
    ''' only that label, because the handler just returns and CreateRuler keeps drawing.
    ''' </summary>
    Private Sub DrawString(ByVal theString As String, ByVal x As Single, ByVal y As Single)
        On Error GoTo Trouble
        Dim theStringFormat As New StringFormat
        Dim fColorPen As New Pen(lFontColor, 1)
        Dim fColorBrush As Brush = New SolidBrush(lFontColor)
        Dim theFontStyle As FontStyle
        Dim fontSize As Integer
        'Determine font Style
        theFontStyle = FontStyle.Regular
        'Determine Font Size
        fontSize = CInt(lHeight * 0.55)
        If fontSize < 1 Then
            fontSize = 1
        End If
        Dim theFontFamily As FontFamily = GetSymbolFontFamily("Arial")
        Dim theFont As New Font(theFontFamily, fontSize, theFontStyle, GraphicsUnit.Pixel)
        theStringFormat.Alignment = StringAlignment.Center
        GR.DrawString(theString, theFont, fColorBrush, x, y)
        fColorPen.Dispose()
        fColorBrush.Dispose()
        theFont.Dispose()
        Exit Sub
Trouble:
        Dim r As Integer = 1
    End Sub

End Class
