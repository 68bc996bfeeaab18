''' <summary>
''' The Floss Properties panel: the floss of the palette's selected entry (and its blend), and for
''' each stitch style the strands it is stitched with and how many stitches use it. The strands of
''' the chosen style are changed below the list.
''' </summary>
Public Class pnlFlossProperties
    Inherits System.Windows.Forms.UserControl
    Implements IPatternPanel

    Private lblFloss As New System.Windows.Forms.Label
    Private WithEvents lstStyles As New System.Windows.Forms.ListView
    Private WithEvents numStrands As New System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' True while the panel itself sets numStrands or the style selection, so that those changes
    ''' are not written back into the palette entry.
    ''' </summary>
    Private lFilling As Boolean

    Public Sub New()
        MyBase.New()
        ' Setting the up-down's limits changes its value: no entry may take that as an edit.
        lFilling = True
        lblFloss.Dock = DockStyle.Top
        lblFloss.Height = 48
        lstStyles.Dock = DockStyle.Fill
        lstStyles.View = View.Details
        lstStyles.FullRowSelect = True
        lstStyles.MultiSelect = False
        lstStyles.HideSelection = False
        lstStyles.Columns.Add("Stitch", 90)
        lstStyles.Columns.Add("Strands", 55)
        lstStyles.Columns.Add("Count", 55)
        ' There is one row for each style from FullStitch to Last, and row index + FullStitch is
        ' the style, as TheStyle and ShowEntry compute it. The Strands and Count cells start
        ' empty.
        For st As Integer = aStitch.StitchStyle.FullStitch To aStitch.StitchStyle.Last
            lstStyles.Items.Add(CType(st, aStitch.StitchStyle).ToString).SubItems.AddRange(New String() {"", ""})
        Next
        numStrands.Dock = DockStyle.Bottom
        numStrands.Minimum = 1
        numStrands.Maximum = 12
        Controls.Add(lstStyles)
        Controls.Add(lblFloss)
        Controls.Add(numStrands)
        ' lFilling is still True here, so the selection event ignores this; ShowEntry then fills
        ' the rows and clears lFilling.
        lstStyles.Items(0).Selected = True
        ShowEntry()
    End Sub

    ''' <summary>
    ''' The entry is shown again on each action that can change the active pattern, its selected
    ''' palette entry, or its stitch counts (an undo).
    ''' </summary>
    Public Sub PatternAction(ByVal theAction As PCSPatternAction) Implements IPatternPanel.PatternAction
        Select Case theAction
            Case PCSPatternAction.ActivePatternChange, PCSPatternAction.ActivePatternClosed, PCSPatternAction.ChangePaletteIndex, _
                 PCSPatternAction.PaletteMajorChange, PCSPatternAction.PaletteEntryCountChange, PCSPatternAction.PaletteEntryChange, _
                 PCSPatternAction.UndoSet
                ShowEntry()
        End Select
    End Sub

    Public Sub SkinChanged()
    End Sub

    Private Function TheEntry() As PaletteEntry
        If gActivePattern Is Nothing Then Return Nothing
        Return gActivePattern.thePalette.SelectedEntry
    End Function

    Private Function TheStyle() As aStitch.StitchStyle
        ' With no row selected, FullStitch is used.
        If lstStyles.SelectedIndices.Count = 0 Then Return aStitch.StitchStyle.FullStitch
        Return CType(lstStyles.SelectedIndices(0) + aStitch.StitchStyle.FullStitch, aStitch.StitchStyle)
    End Function

    Private Sub ShowEntry()
        lFilling = True
        Dim pe As PaletteEntry = TheEntry()
        ' With no entry, the whole panel is disabled and the label is cleared to the panel's
        ' colour.
        Enabled = pe IsNot Nothing
        lblFloss.Text = ""
        lblFloss.BackColor = BackColor
        If pe IsNot Nothing Then
            ' Stitches are counted before the Count column is read from the entry.
            gActivePattern.CountStitches()
            lblFloss.Text = Trim(pe.Manufacturer) & " " & Trim(pe.theFloss.ManufacturerID) & vbCrLf & Trim(pe.theFloss.Description)
            If pe.IsBlended Then lblFloss.Text &= vbCrLf & "Blended with " & Trim(pe.theBlend.ManufacturerID) & " " & Trim(pe.theBlend.Description)
            lblFloss.BackColor = pe.Color
            ' Dark colours get white text: a colour whose brightness is below 0.5 (for example
            ' 0.25) gets White, and any other gets Black.
            lblFloss.ForeColor = If(pe.Color.GetBrightness < 0.5, Color.White, Color.Black)
            For Each itm As ListViewItem In lstStyles.Items
                Dim st As aStitch.StitchStyle = CType(itm.Index + aStitch.StitchStyle.FullStitch, aStitch.StitchStyle)
                itm.SubItems(1).Text = gActivePattern.thePalette.GetStrands(gActivePattern.thePalette.SelectedIndex, st).ToString
                ' Back stitches are counted as lines (LineCount); every other style uses
                ' StitchCount for that style.
                If st = aStitch.StitchStyle.BackStitch Then
                    itm.SubItems(2).Text = pe.LineCount.ToString
                Else
                    itm.SubItems(2).Text = pe.StitchCount(st).ToString
                End If
            Next
            ' The stored count is clamped into the up-down's 1 to 12 range, since a Value outside
            ' Minimum and Maximum throws: a stored 0 shows as 1, and 14 shows as 12.
            numStrands.Value = Math.Max(1, Math.Min(12, gActivePattern.thePalette.GetStrands(gActivePattern.thePalette.SelectedIndex, TheStyle())))
        End If
        lFilling = False
    End Sub

    ''' <summary>
    ''' Choosing another style only shows that style's strands; lFilling stops the value change from
    ''' being written back.
    ''' </summary>
    Private Sub lstStyles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstStyles.SelectedIndexChanged
        If lFilling Or TheEntry() Is Nothing Then Exit Sub
        lFilling = True
        numStrands.Value = Math.Max(1, Math.Min(12, gActivePattern.thePalette.GetStrands(gActivePattern.thePalette.SelectedIndex, TheStyle())))
        lFilling = False
    End Sub

    Private Sub numStrands_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numStrands.ValueChanged
        If lFilling Or TheEntry() Is Nothing Then Exit Sub
        ' Only a user edit gets here; it sets the strands of the chosen style on the palette's
        ' selected entry.
        TheEntry().StrandCount(TheStyle()) = CInt(numStrands.Value)
    End Sub
End Class
