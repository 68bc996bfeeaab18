''' <summary>
''' The Specialty Stitches panel: the stitches of the Custom Stitches folder. Add makes one of the
''' selected area of the active pattern; Place (or a double click) picks the Specialty Stitch
''' tool, which drops the chosen stitch where the pattern is clicked. Delete removes the chosen
''' stitch and its file.
''' </summary>
Public Class pnlCustomStitches
    Inherits pnlThumbnails
    Implements IPatternPanel

    Private Const CMD_ADD As Integer = -1
    Private Const CMD_DELETE As Integer = -2

    Public Sub New()
        MyBase.New()
        lblTitle.Text = "Specialty Stitches"
        AddButton("Add Selection...", CMD_ADD)
        AddButton("Place", 621)
        AddButton("Delete", CMD_DELETE)
        FillList()
    End Sub

    Public Sub PatternAction(ByVal theAction As PCSPatternAction) Implements IPatternPanel.PatternAction
        If theAction = PCSPatternAction.EnvironmentChange Then FillList()
    End Sub

    Protected Overrides Sub ButtonCommand(ByVal theID As Integer)
        If theID = CMD_ADD Then
            AddCustomStitchFromSelection()
        ElseIf theID = CMD_DELETE Then
            Dim cs As aCustomStitch = CustomStitches().CurrentStitch()
            If cs Is Nothing OrElse MsgBox("Delete the specialty stitch " & cs.Name & "?", MsgBoxStyle.YesNo, gstrAppName) <> MsgBoxResult.Yes Then Exit Sub
            If Not DocumentFileCheck(cs.thePath, True) Then Exit Sub
            Kill(cs.thePath)
            CustomStitches().Remove(cs)
            FillList()
        Else
            MyBase.ButtonCommand(theID)
        End If
    End Sub

    Private Sub FillList()
        ClearItems()
        For i As Integer = 0 To CustomStitches().EntryCount - 1
            AddItem(CustomStitches().GetEntryName(i) & " (" & CustomStitches().GetEntrySize(i) & ")", CustomStitches().GetEntryThumbnail(i))
        Next
        SelectedIndex = CustomStitches().SelectedIndex
    End Sub

    Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        If SelectedIndex >= 0 Then CustomStitches().SelectedIndex = SelectedIndex
    End Sub

    Private Sub lstItems_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.ItemActivate
        RunCommand(621)
    End Sub
End Class
