''' <summary>
''' The Symbols panel: the symbol of the palette's selected entry, as it is drawn for full
''' stitches, and its default settings: the character, the font and the colours.
''' </summary>
Public Class pnlSymbols
    Inherits System.Windows.Forms.UserControl
    Implements IPatternPanel

    Private lblEntry As New System.Windows.Forms.Label
    Private WithEvents picSymbol As New System.Windows.Forms.PictureBox
    Private WithEvents txtSymbol As New System.Windows.Forms.TextBox
    Private WithEvents btnFont As New System.Windows.Forms.Button
    Private WithEvents btnFore As New System.Windows.Forms.Button
    Private WithEvents btnBack As New System.Windows.Forms.Button
    ''' <summary>
    ''' Set while ShowSymbol writes the text box, so TextChanged doesn't store the shown character
    ''' back into the symbol.
    ''' </summary>
    Private lFilling As Boolean

    Public Sub New()
        MyBase.New()
        Dim pnl As New System.Windows.Forms.FlowLayoutPanel
        pnl.Dock = DockStyle.Fill
        lblEntry.AutoSize = True
        picSymbol.Size = New Size(48, 48)
        picSymbol.BorderStyle = BorderStyle.FixedSingle
        ' One character only, matching TextChanged, which stores just Chars(0).
        txtSymbol.MaxLength = 1
        txtSymbol.Width = 30
        btnFont.Text = "Font..."
        btnFore.Text = "Color..."
        btnBack.Text = "Background..."
        For Each ctl As Control In New Control() {btnFont, btnFore, btnBack}
            ctl.AutoSize = True
        Next
        pnl.Controls.AddRange(New Control() {lblEntry, picSymbol, txtSymbol, btnFont, btnFore, btnBack})
        ' The entry label takes a line of its own; the picture, the text box and the buttons flow
        ' on the next line.
        pnl.SetFlowBreak(lblEntry, True)
        Controls.Add(pnl)
        ShowSymbol()
    End Sub

    Public Sub PatternAction(ByVal theAction As PCSPatternAction) Implements IPatternPanel.PatternAction
        Select Case theAction
            Case PCSPatternAction.ActivePatternChange, PCSPatternAction.ActivePatternClosed, PCSPatternAction.ChangePaletteIndex, _
                 PCSPatternAction.PaletteMajorChange, PCSPatternAction.PaletteEntryCountChange, PCSPatternAction.PaletteEntryChange
                ' Every palette change, including a new selected index, redraws the panel from the
                ' selected entry.
                ShowSymbol()
        End Select
    End Sub

    Public Sub SkinChanged()
    End Sub

    ''' <summary>
    ''' The default symbol of the selected entry, or Nothing.
    ''' </summary>
    Private Function TheSymbol() As PaletteSymbol
        If gActivePattern Is Nothing OrElse gActivePattern.thePalette.SelectedEntry Is Nothing Then Return Nothing
        ' The text box and buttons edit these Def settings. The picture is drawn from the
        ' palette's FullStitch symbol, as the summary says.
        Return gActivePattern.thePalette.SelectedEntry.SymbolSettings(aStitch.StitchStyle.Def)
    End Function

    Private Sub ShowSymbol()
        lFilling = True
        Dim sym As PaletteSymbol = TheSymbol()
        ' With no selected entry, the whole panel is disabled, so no control can edit a missing
        ' symbol.
        Enabled = sym IsNot Nothing
        If sym Is Nothing Then
            lblEntry.Text = ""
            txtSymbol.Text = ""
        Else
            Dim pe As PaletteEntry = gActivePattern.thePalette.SelectedEntry
            ' The first line names the floss, with each part trimmed; the second line is the
            ' symbol's font name.
            lblEntry.Text = Trim(pe.Manufacturer) & " " & Trim(pe.theFloss.ManufacturerID) & " " & Trim(pe.theFloss.Description) & vbCrLf & sym.TheFontName
            txtSymbol.Text = sym.TheSymbolCharacter
        End If
        ' Repaints the preview from the symbol now selected.
        picSymbol.Invalidate()
        lFilling = False
    End Sub

    Private Sub picSymbol_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSymbol.Paint
        ' A non-Nothing result proves there is an active pattern and a selected entry, which the
        ' lines below rely on.
        If TheSymbol() Is Nothing Then Exit Sub
        Dim thePal As Palette = gActivePattern.thePalette
        Dim i As Integer = thePal.SelectedIndex
        Dim full As PaletteSymbol = thePal.TheSymbol(i, aStitch.StitchStyle.FullStitch)
        ' The background is filled only when its flag is Color; otherwise the picture box's own
        ' background shows.
        If full.BackGroundFlag = PaletteSymbol.ColorFlag.Color Then e.Graphics.Clear(full.BackGroundColor)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        Using b As New SolidBrush(thePal.theSymbolColor(i, aStitch.StitchStyle.FullStitch))
            ' The symbol is drawn at size 32, centred both ways in the 48 by 48 box.
            e.Graphics.DrawString(thePal.theSymbolChar(i, aStitch.StitchStyle.FullStitch), thePal.theFont(i, aStitch.StitchStyle.FullStitch, 32), b, New RectangleF(0, 0, picSymbol.Width, picSymbol.Height), sf)
        End Using
    End Sub

    Private Sub txtSymbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged
        ' An emptied text box leaves the stored character unchanged.
        If lFilling Or txtSymbol.Text = "" Or TheSymbol() Is Nothing Then Exit Sub
        TheSymbol().TheSymbolCharacter = txtSymbol.Text.Chars(0)
    End Sub

    Private Sub btnFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim sym As PaletteSymbol = TheSymbol()
        If sym Is Nothing Then Exit Sub
        Dim dlg As New FontDialog
        ' The dialog opens on the current font at 12 points. Only the name, bold and italic are
        ' kept; the chosen size is not.
        dlg.Font = New Font(sym.TheFontName, 12)
        If ShowPCSDialog(dlg) <> DialogResult.OK Then Exit Sub
        ' Each setting is made between PauseEvents and ResumeEvents; any new setting belongs
        ' inside the pair too.
        sym.PauseEvents()
        sym.TheFontName = dlg.Font.Name
        sym.Bold = dlg.Font.Bold
        sym.Italic = dlg.Font.Italic
        sym.ResumeEvents()
    End Sub

    ''' <summary>
    ''' Both colour buttons share this handler; the sender decides whether the foreground or the
    ''' background is edited.
    ''' </summary>
    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFore.Click, btnBack.Click
        Dim sym As PaletteSymbol = TheSymbol()
        If sym Is Nothing Then Exit Sub
        Dim dlg As New MRColorDialog
        If sender Is btnFore Then dlg.Color = sym.ForeGroundColor Else dlg.Color = sym.BackGroundColor
        If ShowPCSDialog(dlg) = DialogResult.OK Then
            sym.PauseEvents()
            If sender Is btnFore Then
                ' The flag is set to Color along with the colour. For the background, paint fills
                ' the preview only when its flag is Color.
                sym.ForeGroundFlag = PaletteSymbol.ColorFlag.Color
                sym.ForeGroundColor = dlg.Color
            Else
                sym.BackGroundFlag = PaletteSymbol.ColorFlag.Color
                sym.BackGroundColor = dlg.Color
            End If
            sym.ResumeEvents()
        End If
        ' Disposed whether the dialog was accepted or cancelled.
        dlg.Dispose()
    End Sub
End Class
