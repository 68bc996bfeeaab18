''' <summary>
''' The Borders panel: the borders of the Borders folder. The chosen one is laid around the active
''' pattern, opened to be edited (and saved back with Save), or deleted; New makes a border.
''' </summary>
Public Class pnlBorder
    Inherits pnlThumbnails
    Implements IPatternPanel

    Private Const CMD_APPLY As Integer = -1

    Public Sub New()
        MyBase.New()
        lblTitle.Text = "Borders"
        AddButton("Apply", CMD_APPLY)
        AddButton("New...", 272)
        AddButton("Edit", 821)
        AddButton("Delete", 822)
        FillList()
    End Sub

    Public Sub PatternAction(ByVal theAction As PCSPatternAction) Implements IPatternPanel.PatternAction
        If theAction = PCSPatternAction.BorderStatusChange Then FillList()
    End Sub

    Protected Overrides Sub ButtonCommand(ByVal theID As Integer)
        If theID <> CMD_APPLY Then
            MyBase.ButtonCommand(theID)
            Exit Sub
        End If
        Dim theBorder As aBorder = Borders().GetCurrentBorder()
        If theBorder Is Nothing Or gActivePattern Is Nothing Then Exit Sub
        gActivePattern.ApplyBorder(theBorder, True)
        gActivePattern.RefreshDisplay()
    End Sub

    Private Sub FillList()
        ClearItems()
        For i As Integer = 0 To Borders().EntryCount - 1
            AddItem(Borders().GetEntry(i).Title, Borders().GetEntryImage(i))
        Next
        SelectedIndex = Borders().SelectedIndex
    End Sub

    Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        If SelectedIndex >= 0 Then Borders().SelectedIndex = SelectedIndex
    End Sub

    Private Sub lstItems_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.ItemActivate
        ButtonCommand(CMD_APPLY)
    End Sub
End Class
