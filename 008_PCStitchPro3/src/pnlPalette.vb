''' <summary>
''' The Floss Palette panel: the active pattern's palette entries as squares of their colour, in
''' rows (options PaletteDisplayEntrySize and PaletteDisplayRowPad). Choosing one makes it the
''' palette's selected entry, the colour the stitch tools draw with; its name is the tooltip.
''' </summary>
Public Class pnlPalette
    Inherits System.Windows.Forms.UserControl
    Implements IPatternPanel

    ''' <summary>
    ''' Each item's text is shown only as its tooltip. The square is drawn from the palette entry
    ''' with the same index, so item order must follow entry order.
    ''' </summary>
    Friend WithEvents lstPalette As New System.Windows.Forms.ListBox
    ''' <summary>
    ''' Set while the list is rebuilt or its selection is set from the palette, so
    ''' SelectedIndexChanged doesn't write that index back to the palette.
    ''' </summary>
    Private lFilling As Boolean
    Private lTip As New ToolTip

    Public Sub New()
        MyBase.New()
        lstPalette.Dock = DockStyle.Fill
        lstPalette.MultiColumn = True
        lstPalette.DrawMode = DrawMode.OwnerDrawFixed
        ' With the defaults this is 25 + 5 = 30 pixels. ColumnWidth takes the same value, so each
        ' entry gets a square 30 by 30 cell.
        lstPalette.ItemHeight = GetOption("PaletteDisplayEntrySize", "25").theNumber + GetOption("PaletteDisplayRowPad", "5").theNumber
        lstPalette.ColumnWidth = lstPalette.ItemHeight
        ' Lets the docked list take the panel's full height instead of shrinking to a whole number
        ' of rows.
        lstPalette.IntegralHeight = False
        Controls.Add(lstPalette)
        FillPalette()
    End Sub

    ''' <summary>
    ''' The list follows the active pattern's palette.
    ''' </summary>
    Public Sub PatternAction(ByVal theAction As PCSPatternAction) Implements IPatternPanel.PatternAction
        Select Case theAction
            Case PCSPatternAction.ChangePaletteIndex
                ' A new selected index only moves the highlight; the changes below alter the
                ' entries themselves, so the list is rebuilt.
                SelectCurrent()
            Case PCSPatternAction.ActivePatternChange, PCSPatternAction.ActivePatternClosed, PCSPatternAction.PaletteMajorChange, _
                 PCSPatternAction.PaletteEntryCountChange, PCSPatternAction.PaletteEntryChange
                FillPalette()
        End Select
    End Sub

    Public Sub SkinChanged()
        lstPalette.BackColor = BackColor
    End Sub

    Private Sub FillPalette()
        lFilling = True
        ' Cleared first, so with no active pattern the list stays empty.
        lstPalette.Items.Clear()
        If gActivePattern IsNot Nothing Then
            Dim thePal As Palette = gActivePattern.thePalette
            For i As Integer = 0 To thePal.EntryCount - 1
                Dim pe As PaletteEntry = thePal.Entry(i)
                lstPalette.Items.Add(pe.Manufacturer & " " & pe.theFloss.ManufacturerID & " " & pe.theFloss.Description)
            Next
        End If
        lFilling = False
        ' Runs after lFilling is cleared; SelectCurrent sets and clears the flag itself.
        SelectCurrent()
    End Sub

    Private Sub SelectCurrent()
        If gActivePattern Is Nothing Then Exit Sub
        lFilling = True
        ' An index past the end of the list is skipped, leaving the list's current selection as it
        ' is.
        If gActivePattern.thePalette.SelectedIndex < lstPalette.Items.Count Then lstPalette.SelectedIndex = gActivePattern.thePalette.SelectedIndex
        lFilling = False
    End Sub

    Private Sub lstPalette_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPalette.SelectedIndexChanged
        ' The tooltip follows the selection even while filling, so it always names the highlighted
        ' entry.
        If lstPalette.SelectedIndex >= 0 Then lTip.SetToolTip(lstPalette, lstPalette.Items(lstPalette.SelectedIndex).ToString)
        If lFilling Or gActivePattern Is Nothing Then Exit Sub
        gActivePattern.thePalette.SelectedIndex = lstPalette.SelectedIndex
    End Sub

    Private Sub lstPalette_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstPalette.DrawItem
        e.DrawBackground()
        If e.Index < 0 Or gActivePattern Is Nothing Then Exit Sub
        ' Guards against a list that holds more items than the palette has entries.
        If e.Index >= gActivePattern.thePalette.EntryCount Then Exit Sub
        ' A 3 pixel inset on each side: a 30 pixel cell gives a 24 by 24 square starting at (3,
        ' 3).
        Dim r As New Rectangle(e.Bounds.X + 3, e.Bounds.Y + 3, e.Bounds.Width - 6, e.Bounds.Height - 6)
        Using b As New SolidBrush(gActivePattern.thePalette.Entry(e.Index).Color)
            e.Graphics.FillRectangle(b, r)
        End Using
        e.Graphics.DrawRectangle(Pens.Black, r)
    End Sub

End Class
