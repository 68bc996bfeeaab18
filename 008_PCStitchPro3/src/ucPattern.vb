''' <summary>
''' The pattern editor. It shows thePattern through an aPatImage with rulers and scroll bars, and
''' turns mouse work into the pattern's current mode: paint or erase the current stitch type in the
''' selected palette entry, draw a back stitch line, pick a colour, select and move an area, zoom
''' to an area or start a text run. The image is drawn at its pixel position less DisplayOffset,
''' which is also how aPatternSelector draws itself on the same surface.
''' </summary>
Public Class ucPattern
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents vsbPat As New System.Windows.Forms.VScrollBar
    Friend WithEvents hsbPat As New System.Windows.Forms.HScrollBar
    Friend WithEvents picPattern As New System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Erase mode makes the paint tool take stitches away instead of setting them.
    ''' </summary>
    Public EraseMode As Boolean
    ''' <summary>
    ''' The tool Zoom to Area goes back to once it has zoomed.
    ''' </summary>
    Public ModeBeforeZoom As aPattern.PatternMode

    Private lPattern As aPattern
    Private lPatImage As aPatImage
    Private lSelector As aPatternSelector
    Private lGR As Graphics
    Private lOffset As Point
    Private lRulerDisplay As Boolean = True
    Private lRulerUnit As aRuler.UnitsOfMeasure = aRuler.UnitsOfMeasure.Inches
    Private lWorkAreaBorder As Integer = 10
    Private lHRuler As aRuler
    Private lVRuler As aRuler
    Private lLastPoint As aGridPoint
    Private lDrag As DragType = DragType.None
    Private lPrevZoom As Integer = 0

    Private Enum DragType
        None
        Paint
        Sizing
        Moving
        Resizing
        Line
    End Enum

    Private Const RULER_SIZE As Integer = 25
    ''' <summary>
    ''' The zoom steps offered by the zoom box of the Standard toolbar, largest first.
    ''' </summary>
    Private ReadOnly ZoomSteps() As Integer = {800, 400, 200, 150, 100, 75, 66, 50, 33, 25, 10}

    Public Sub New()
        MyBase.New()
        picPattern.BackColor = SystemColors.AppWorkspace
        ' Scroll bars take no focus, so the editor itself gets the keys typed into a text run.
        vsbPat.TabStop = False
        hsbPat.TabStop = False
        Controls.Add(picPattern)
        Controls.Add(vsbPat)
        Controls.Add(hsbPat)
        LayoutControls()
    End Sub

#Region "Properties"
    Public Property thePattern() As aPattern
        Get
            Return lPattern
        End Get
        Set(ByVal Value As aPattern)
            AbortSelector()
            If lPatImage IsNot Nothing Then
                RemoveHandler lPatImage.PatImageChange, AddressOf PatImageChange
                lPatImage.Dispose()
                lPatImage = Nothing
            End If
            lPattern = Value
            If lPattern IsNot Nothing Then
                lPatImage = New aPatImage(PatternGraphics(), lPattern)
                AddHandler lPatImage.PatImageChange, AddressOf PatImageChange
                hsbPat.Value = 0
                vsbPat.Value = 0
                AdjustScrollBars()
                BuildRulers()
            End If
            picPattern.Invalidate()
            Invalidate()
        End Set
    End Property

    Public Property Selector() As aPatternSelector
        Get
            Return lSelector
        End Get
        Set(ByVal Value As aPatternSelector)
            lSelector = Value
        End Set
    End Property

    Public Property RulerDisplay() As Boolean
        Get
            Return lRulerDisplay
        End Get
        Set(ByVal Value As Boolean)
            lRulerDisplay = Value
            LayoutControls()
            BuildRulers()
            Invalidate()
        End Set
    End Property

    Public Property RulerUnitOfMeasure() As aRuler.UnitsOfMeasure
        Get
            Return lRulerUnit
        End Get
        Set(ByVal Value As aRuler.UnitsOfMeasure)
            lRulerUnit = Value
            BuildRulers()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The blank margin, in pixels, kept around the pattern inside the work area.
    ''' </summary>
    Public Property WorkAreaBorder() As Integer
        Get
            Return lWorkAreaBorder
        End Get
        Set(ByVal Value As Integer)
            lWorkAreaBorder = Value
            AdjustScrollBars()
        End Set
    End Property

    Public ReadOnly Property PatImage() As aPatImage
        Get
            Return lPatImage
        End Get
    End Property
#End Region

#Region "Layout, scrolling and drawing"
    Private Function PatternGraphics() As Graphics
        If lGR Is Nothing Then lGR = picPattern.CreateGraphics()
        Return lGR
    End Function

    Private Sub LayoutControls()
        Dim r As Integer = 0
        If lRulerDisplay Then r = RULER_SIZE
        Dim w As Integer = Math.Max(1, ClientSize.Width - r - vsbPat.Width)
        Dim h As Integer = Math.Max(1, ClientSize.Height - r - hsbPat.Height)
        picPattern.SetBounds(r, r, w, h)
        vsbPat.SetBounds(r + w, r, vsbPat.Width, h)
        hsbPat.SetBounds(r, r + h, w, hsbPat.Height)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        LayoutControls()
        ' The drawing surface grew or shrank, so the selector gets a graphics of the new size.
        If lGR IsNot Nothing Then
            lGR = picPattern.CreateGraphics()
            If lSelector IsNot Nothing Then lSelector.TheGraphics = lGR
        End If
        AdjustScrollBars()
    End Sub

    ''' <summary>
    ''' The pixel size of the whole pattern image, from its last grid square's lower right corner.
    ''' </summary>
    Private Function ImageSize() As Size
        Dim p As Point = lPatImage.GridPointToPoint(New aGridPoint(lPattern.Width - 1, lPattern.Height - 1, aGridPoint.subPoint.LowerRight))
        Return New Size(p.X + 1, p.Y + 1)
    End Function

    Private Sub AdjustScrollBars()
        If lPatImage Is Nothing Then Exit Sub
        Dim sz As Size = ImageSize()
        SetupScroll(hsbPat, sz.Width + 2 * lWorkAreaBorder, picPattern.Width)
        SetupScroll(vsbPat, sz.Height + 2 * lWorkAreaBorder, picPattern.Height)
        SetDisplayOffset()
    End Sub

    ''' <summary>
    ''' The highest value reachable is Maximum - LargeChange + 1, which is the total less the view.
    ''' </summary>
    Private Sub SetupScroll(ByVal sb As ScrollBar, ByVal total As Integer, ByVal view As Integer)
        If total <= view Then
            sb.Value = 0
            sb.Enabled = False
        Else
            sb.Enabled = True
            sb.Minimum = 0
            sb.Maximum = total - 1
            sb.LargeChange = view
            sb.SmallChange = Math.Max(1, view \ 10)
            If sb.Value > total - view Then sb.Value = total - view
        End If
    End Sub

    Private Sub SetDisplayOffset()
        lOffset = New Point(hsbPat.Value - lWorkAreaBorder, vsbPat.Value - lWorkAreaBorder)
        If lPattern IsNot Nothing Then lPattern.DisplayOffset = lOffset
        picPattern.Invalidate()
        Invalidate()
    End Sub

    Private Sub Scroll_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbPat.ValueChanged, hsbPat.ValueChanged
        SetDisplayOffset()
    End Sub

    Private Sub BuildRulers()
        lHRuler = Nothing
        lVRuler = Nothing
        If Not lRulerDisplay Or lPatImage Is Nothing Then Exit Sub
        Dim sz As Size = ImageSize()
        lHRuler = MakeRuler(aRuler.Orientations.Horizontal, sz.Width, lPattern.Width, lPattern.ClothCountX)
        lVRuler = MakeRuler(aRuler.Orientations.Vertical, sz.Height, lPattern.Height, lPattern.ClothCountY)
    End Sub

    Private Function MakeRuler(ByVal o As aRuler.Orientations, ByVal theLength As Integer, ByVal theUnits As Integer, ByVal thePerInch As Integer) As aRuler
        Dim r As New aRuler(PatternGraphics())
        r.Orientation = o
        r.Height = RULER_SIZE
        r.Length = theLength
        r.TotalUnits = theUnits
        r.UnitsPerInch = thePerInch
        r.UnitOfMeasure = lRulerUnit
        If lRulerUnit = aRuler.UnitsOfMeasure.SystemDefault Then r.UnitOfMeasure = GetOption(PCSOption.UnitOfMeasure).theNumber
        r.CreateRuler()
        Return r
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        If lHRuler IsNot Nothing AndAlso lHRuler.theImage IsNot Nothing Then
            e.Graphics.SetClip(New Rectangle(RULER_SIZE, 0, picPattern.Width, RULER_SIZE))
            e.Graphics.DrawImage(lHRuler.theImage, RULER_SIZE - lOffset.X, 0)
            e.Graphics.ResetClip()
        End If
        If lVRuler IsNot Nothing AndAlso lVRuler.theImage IsNot Nothing Then
            e.Graphics.SetClip(New Rectangle(0, RULER_SIZE, RULER_SIZE, picPattern.Height))
            e.Graphics.DrawImage(lVRuler.theImage, 0, RULER_SIZE - lOffset.Y)
            e.Graphics.ResetClip()
        End If
    End Sub

    Private Sub picPattern_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPattern.Paint
        If lPatImage Is Nothing Then Exit Sub
        Dim sz As Size = ImageSize()
        Dim area As New Rectangle(e.ClipRectangle.X + lOffset.X, e.ClipRectangle.Y + lOffset.Y, e.ClipRectangle.Width, e.ClipRectangle.Height)
        area.Intersect(New Rectangle(0, 0, sz.Width, sz.Height))
        If area.Width > 0 And area.Height > 0 Then
            ' The image may hold only part of the pattern; the offset places the area inside it.
            Dim o As Point = lPatImage.AdjustImageForArea(area)
            e.Graphics.DrawImage(lPatImage.PatImage, area.X - lOffset.X, area.Y - lOffset.Y, New Rectangle(area.X + o.X, area.Y + o.Y, area.Width, area.Height), GraphicsUnit.Pixel)
        End If
        If lSelector IsNot Nothing Then lSelector.DrawTheSelector(e.Graphics)
    End Sub

    Private Sub PatImageChange(ByVal sender As Object, ByVal e As PatImageEventArgs)
        If e.TheEvent = PatImageEventArgs.PatImageEventType.AreaChange And Not e.ImageArea.IsEmpty Then
            Dim r As Rectangle = e.ImageArea
            r.Offset(-lOffset.X, -lOffset.Y)
            r.Inflate(1, 1)
            picPattern.Invalidate(r)
        Else
            AdjustScrollBars()
            BuildRulers()
        End If
    End Sub
#End Region

#Region "Mouse"
    Private Function ImagePoint(ByVal p As Point) As Point
        Return New Point(p.X + lOffset.X, p.Y + lOffset.Y)
    End Function

    Private Function OnPattern(ByVal gp As aGridPoint) As Boolean
        Return gp.X >= 0 And gp.Y >= 0 And gp.X < lPattern.Width And gp.Y < lPattern.Height
    End Function

    Private Sub picPattern_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPattern.MouseDown
        If lPatImage Is Nothing Then Exit Sub
        Focus()
        Dim ip As Point = ImagePoint(e.Location)
        Dim gp As aGridPoint = lPatImage.PointToGridPoint(ip)
        If lSelector IsNot Nothing Then
            Select Case lSelector.CheckForHotSpot(ip)
                Case aPatternSelector.HotSpotType.none
                    FinalizeSelector()
                Case aPatternSelector.HotSpotType.Contained
                    If e.Button = MouseButtons.Right Then
                        SelectorPopup(lSelector)
                    Else
                        lSelector.BeginMove(ip)
                        lDrag = DragType.Moving
                    End If
                    Exit Sub
                Case Else
                    lSelector.BeginResize(ip)
                    lDrag = DragType.Resizing
                    Exit Sub
            End Select
        End If
        ' With the Selection Tool a click on a back stitch line selects it; a right click also
        ' offers the line commands.
        Dim theLine As aLine = Nothing
        If lPattern.Mode = aPattern.PatternMode.Selector Then theLine = lPattern.LookForLine(ip, lPatImage.PixelsPerStitchX, lPatImage.PixelsPerStitchY)
        If theLine IsNot Nothing Then
            lSelector = New aPatternSelector(gp, aPatternSelector.SelectorType.Line, lPattern, PatternGraphics(), lPatImage)
            lSelector.SetFrom(theLine)
            If e.Button = MouseButtons.Right Then SelectorPopup(lSelector)
            Exit Sub
        End If
        If e.Button <> MouseButtons.Left Or Not OnPattern(gp) Then Exit Sub
        ' A click on a note's icon picks the note up, to be moved, and opens it in the Notes panel.
        For Each n As aNote In lPattern.theNotes
            If lPatImage.GetNoteIconArea(n, aPattern.LocationUnits.Pixels).Contains(ip) Then
                n.IconVisible = False
                lSelector = New aPatternSelector(gp, lPattern, n, PatternGraphics(), lPatImage)
                lDrag = DragType.Moving
                RunCommand(188)
                ' A Notes pane shown for the first time gets its panel once this click is done.
                BeginInvoke(New MethodInvoker(Sub() CType(gfrmMainForm, frmStandardMain).DisplayNote(n)))
                Exit Sub
            End If
        Next
        Select Case lPattern.Mode
            Case aPattern.PatternMode.Selector, aPattern.PatternMode.ZoomToArea
                Dim idx As Integer = lPattern.GetObjectIndexAt(gp)
                If idx >= 0 And lPattern.Mode = aPattern.PatternMode.Selector Then
                    ' A pattern object is lifted off the pattern into a selector to be moved.
                    lSelector = New aPatternSelector(gp, lPattern, lPattern.GetObject(idx), PatternGraphics(), lPatImage)
                    lPattern.RemoveObject(idx)
                    lSelector.BeginMove(ip)
                    lDrag = DragType.Moving
                Else
                    lSelector = New aPatternSelector(gp, aPatternSelector.SelectorType.Selecting, lPattern, PatternGraphics(), lPatImage)
                    lDrag = DragType.Sizing
                End If
            Case aPattern.PatternMode.ColorPicker
                Dim loc As aLocation = lPattern.GetAllStitchesAt(gp)
                If loc.theStitches IsNot Nothing AndAlso loc.theStitches.Count > 0 Then
                    lPattern.thePalette.SelectedIndex = CType(loc.theStitches(0), aStitch).PaletteIndex
                End If
            Case aPattern.PatternMode.Text
                Dim theRun As New PCSText(lPattern)
                PatTools_Text_Apply(theRun)
                lPattern.ActiveTextRun = theRun
                lSelector = New aPatternSelector(gp, lPattern, theRun, PatternGraphics(), lPatImage)
            Case aPattern.PatternMode.DropANote
                Dim theNote As New aNote
                ' The icon's corner is the cell's corner, where the note selector puts it.
                gp.theGridPoint = aGridPoint.subPoint.UpperLeft
                theNote.ChangePatternLocationTo(gp)
                lPattern.CreateNewNote(theNote)
                RunCommand(188)
                CType(gfrmMainForm, frmStandardMain).DisplayNote(theNote)
            Case Else
                If lPattern.CurrentStitchType = aStitch.stitchType.Straight Then
                    ' A back stitch line follows the mouse as a line selector until it is let go.
                    lSelector = New aPatternSelector(gp, aPatternSelector.SelectorType.Line, lPattern, PatternGraphics(), lPatImage)
                    lDrag = DragType.Line
                ElseIf lPattern.CurrentStitchType = aStitch.stitchType.Custom Then
                    ' The chosen specialty stitch is laid centred on the point, to be moved and dropped.
                    If CurrentCustomStitch() IsNot Nothing Then lSelector = New aPatternSelector(gp, lPattern, CurrentCustomStitch(), PatternGraphics(), lPatImage)
                Else
                    PaintAt(gp)
                    lDrag = DragType.Paint
                End If
        End Select
    End Sub

    Private Sub picPattern_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPattern.MouseMove
        If lPatImage Is Nothing Then Exit Sub
        Dim gp As aGridPoint = lPatImage.PointToGridPoint(ImagePoint(e.Location))
        If OnPattern(gp) Then
            UpdateLocation(gp.X, gp.Y)
        Else
            OffPattern()
        End If
        Select Case lDrag
            Case DragType.Paint
                If Not gp.Equals(lLastPoint) Then PaintAt(gp)
            Case DragType.Sizing
                lSelector.Hide()
                lSelector.SetSizePoint(gp)
                lSelector.RefreshSelector()
            Case DragType.Moving
                lSelector.MoveSelector(gp)
            Case DragType.Resizing
                lSelector.SetResizePoint(gp)
            Case DragType.Line
                lSelector.Hide()
                lSelector.MoveEndPoint(gp)
                lSelector.RefreshSelector()
        End Select
    End Sub

    Private Sub picPattern_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPattern.MouseUp
        Select Case lDrag
            Case DragType.Sizing
                lSelector.DefineSelectorArea()
                If lPattern.Mode = aPattern.PatternMode.ZoomToArea Then ZoomToSelection()
            Case DragType.Resizing
                lSelector.DefineSelectorArea()
            Case DragType.Line
                Dim theLine As aLine = lSelector.ToALine()
                AbortSelector()
                If Not theLine.Point1.Equals(theLine.Point2) Then
                    theLine.thepaletteindex = lPattern.thePalette.SelectedIndex
                    lPattern.SetLine(theLine)
                End If
        End Select
        lDrag = DragType.None
        ' Each stroke, from mouse down to mouse up, is one undo step.
        If lPattern IsNot Nothing Then lPattern.StopUndo()
    End Sub

    Private Sub PaintAt(ByVal gp As aGridPoint)
        lLastPoint = gp
        If Not OnPattern(gp) Then Exit Sub
        If EraseMode Then
            lPattern.EraseStitch(gp)
        Else
            lPattern.SetStitch(gp)
        End If
    End Sub

    ''' <summary>
    ''' A typed character goes to the text run being edited.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If lPattern IsNot Nothing AndAlso lPattern.ActiveTextRun IsNot Nothing Then
            lPattern.ActiveTextRun.ProcessKey(e.KeyChar)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A right click on either ruler offers the ruler's units.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = MouseButtons.Right And lRulerDisplay Then RulerPopup(lRulerUnit)
    End Sub
#End Region

#Region "Selector"
    ''' <summary>
    ''' Drops the selector's content where it stands and removes the selector.
    ''' </summary>
    Public Sub FinalizeSelector()
        If lSelector Is Nothing Then Exit Sub
        lSelector.FinalizeIt()
        ' The drop ends the undo step of its lift, which it reopened.
        lPattern.StopUndo()
        AbortSelector()
    End Sub

    ''' <summary>
    ''' Removes the selector without dropping its content.
    ''' </summary>
    Public Sub AbortSelector()
        If lSelector Is Nothing Then Exit Sub
        lSelector.Hide()
        lSelector.Dispose()
        lSelector = Nothing
        If lPattern IsNot Nothing AndAlso lPattern.ActiveTextRun IsNot Nothing Then lPattern.ActiveTextRun = Nothing
        picPattern.Invalidate()
    End Sub

    ''' <summary>
    ''' Deletes what the selector holds: a selected line or a note is taken out of the pattern,
    ''' lifted content is dropped.
    ''' </summary>
    Public Sub EraseSelector()
        If lSelector Is Nothing Then Exit Sub
        If lSelector.theType = aPatternSelector.SelectorType.Line AndAlso lSelector.SelectedLine IsNot Nothing Then
            lPattern.theBackgroundGrid.EraseLine(lSelector.SelectedLine)
            lPattern.RefreshArea()
        ElseIf lSelector.theType = aPatternSelector.SelectorType.Note Then
            lSelector.theNote.Destroy()
        Else
            lSelector.SelectIt()
        End If
        AbortSelector()
    End Sub

    Public Sub SelectAll()
        If lPattern Is Nothing Then Exit Sub
        FinalizeSelector()
        lSelector = New aPatternSelector(New aGridPoint(0, 0), aPatternSelector.SelectorType.Selecting, lPattern, PatternGraphics(), lPatImage)
        lSelector.SetSizePoint(New aGridPoint(lPattern.Width - 1, lPattern.Height - 1))
        lSelector.DefineSelectorArea()
    End Sub

    ''' <summary>
    ''' Puts a copy of thePat on the pattern as a selector at the upper left of the view, to be
    ''' moved and dropped.
    ''' </summary>
    Public Sub PastePattern(ByVal thePat As aPattern)
        If lPattern Is Nothing Or thePat Is Nothing Then Exit Sub
        FinalizeSelector()
        Dim gp As aGridPoint = lPatImage.PointToGridPoint(ImagePoint(New Point(0, 0)))
        gp.X = Math.Max(0, gp.X)
        gp.Y = Math.Max(0, gp.Y)
        lSelector = New aPatternSelector(gp, aPatternSelector.SelectorType.BackgroundCopy, lPattern, thePat, PatternGraphics(), lPatImage)
        ' A pattern larger than this one gives a selector without content.
        If lSelector.theContentPattern Is Nothing Then AbortSelector()
    End Sub

    ''' <summary>
    ''' Pastes the pattern of the file FileName as PastePattern does; a file that doesn't load is
    ''' reported.
    ''' </summary>
    Public Sub PasteFile(ByVal FileName As String)
        Dim thePat As New aPattern
        Dim lRet As Integer = thePat.Load(FileName)
        If lRet = aPattern.LoadStatus.Success Then
            PastePattern(thePat)
        Else
            CType(gfrmMainForm, frmStandardMain).ReportLoadProblem(FileName, lRet)
        End If
    End Sub

    ''' <summary>
    ''' Arrow keys move the selector one square, Return drops it; with no selector the keys
    ''' scroll the view.
    ''' </summary>
    Public Sub ProcessSpecialKey(ByVal keyData As System.Windows.Forms.Keys)
        If lSelector IsNot Nothing Then
            Select Case keyData
                Case Keys.Left : lSelector.MoveSelector(-1, 0)
                Case Keys.Right : lSelector.MoveSelector(1, 0)
                Case Keys.Up : lSelector.MoveSelector(0, -1)
                Case Keys.Down : lSelector.MoveSelector(0, 1)
                Case Keys.Return : FinalizeSelector()
            End Select
            Exit Sub
        End If
        Select Case keyData
            Case Keys.Left : ScrollBy(hsbPat, -hsbPat.SmallChange)
            Case Keys.Right : ScrollBy(hsbPat, hsbPat.SmallChange)
            Case Keys.Up : ScrollBy(vsbPat, -vsbPat.SmallChange)
            Case Keys.Down : ScrollBy(vsbPat, vsbPat.SmallChange)
            Case Keys.PageUp : ScrollBy(vsbPat, -vsbPat.LargeChange)
            Case Keys.PageDown : ScrollBy(vsbPat, vsbPat.LargeChange)
            Case Keys.Home : ScrollBy(vsbPat, -vsbPat.Maximum)
            Case Keys.End : ScrollBy(vsbPat, vsbPat.Maximum)
        End Select
    End Sub

    Private Sub ScrollBy(ByVal sb As ScrollBar, ByVal delta As Integer)
        If Not sb.Enabled Then Exit Sub
        sb.Value = Math.Max(sb.Minimum, Math.Min(sb.Maximum - sb.LargeChange + 1, sb.Value + delta))
    End Sub
#End Region

#Region "Zoom"
    Public Sub SetZoom(ByVal theZoom As Integer)
        If lPattern Is Nothing Or theZoom <= 0 Then Exit Sub
        ' No larger than the zoom box offers.
        theZoom = Math.Min(theZoom, ZoomSteps(0))
        If theZoom = lPattern.DisplayZoom Then Exit Sub
        lPrevZoom = lPattern.DisplayZoom
        lPattern.DisplayZoom = theZoom
    End Sub

    ''' <summary>
    ''' Steps to the next larger (or smaller) zoom of the zoom box.
    ''' </summary>
    Public Sub ZoomStep(ByVal blnIn As Boolean)
        If lPattern Is Nothing Then Exit Sub
        Dim z As Integer = lPattern.DisplayZoom
        If blnIn Then
            For i As Integer = ZoomSteps.Length - 1 To 0 Step -1
                If ZoomSteps(i) > z Then SetZoom(ZoomSteps(i)) : Exit Sub
            Next
        Else
            For i As Integer = 0 To ZoomSteps.Length - 1
                If ZoomSteps(i) < z Then SetZoom(ZoomSteps(i)) : Exit Sub
            Next
        End If
    End Sub

    Public Sub ZoomToPrevious()
        If lPrevZoom > 0 Then SetZoom(lPrevZoom)
    End Sub

    ''' <summary>
    ''' Scales the zoom so the pattern's width, height or both fill the view; the image size
    ''' follows the zoom in proportion.
    ''' </summary>
    Public Sub ZoomToFit(ByVal blnWidth As Boolean, ByVal blnHeight As Boolean)
        If lPatImage Is Nothing Then Exit Sub
        Dim sz As Size = ImageSize()
        Dim fx As Double = (picPattern.Width - 2 * lWorkAreaBorder) / sz.Width
        Dim fy As Double = (picPattern.Height - 2 * lWorkAreaBorder) / sz.Height
        Dim f As Double
        If blnWidth And blnHeight Then
            f = Math.Min(fx, fy)
        ElseIf blnWidth Then
            f = fx
        Else
            f = fy
        End If
        SetZoom(Math.Max(1, CInt(Int(lPattern.DisplayZoom * f))))
    End Sub

    Private Sub ZoomToSelection()
        Dim r As Rectangle = lSelector.Position
        AbortSelector()
        Dim sz As Size = ImageSize()
        Dim f As Double = Math.Min(lPattern.Width / r.Width * picPattern.Width / sz.Width, lPattern.Height / r.Height * picPattern.Height / sz.Height)
        SetZoom(Math.Max(1, CInt(Int(lPattern.DisplayZoom * f))))
        Dim p As Point = lPatImage.GridPointToPoint(New aGridPoint(r.X, r.Y, aGridPoint.subPoint.UpperLeft))
        ScrollBy(hsbPat, p.X + lWorkAreaBorder - hsbPat.Value)
        ScrollBy(vsbPat, p.Y + lWorkAreaBorder - vsbPat.Value)
        lPattern.Mode = ModeBeforeZoom
    End Sub
#End Region

End Class
