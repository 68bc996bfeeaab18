''' <summary>
''' The Library panel: the entries of the open pattern library (.plb). The active pattern is added
''' to it or replaces the chosen entry; an entry is opened as a pattern (double click), and the
''' right-click menu lays it on the active pattern, opens or removes it.
''' </summary>
Public Class pnlLibrary
    Inherits pnlThumbnails
    Implements IPatternPanel

    Private Const CMD_ADD As Integer = -1
    Private Const CMD_REPLACE As Integer = -2

    Public ReadOnly Property theLibrary() As aLibrary
        Get
            Return gLibrary
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        AddButton("Open...", 260)
        AddButton("New...", 262)
        AddButton("Add Pattern", CMD_ADD)
        AddButton("Replace", CMD_REPLACE)
        AddButton("Remove", 832)
        FillList()
    End Sub

    Public Sub PatternAction(ByVal theAction As PCSPatternAction) Implements IPatternPanel.PatternAction
        If theAction = PCSPatternAction.LibraryStatusChange Then FillList()
    End Sub

    Protected Overrides Sub ButtonCommand(ByVal theID As Integer)
        Select Case theID
            Case CMD_ADD, CMD_REPLACE
                ' Writing into a library is saving, refused in evaluation mode as Save is.
                If gLibrary Is Nothing Or gActivePattern Is Nothing OrElse DemoMode(True) Then Exit Sub
                If theID = CMD_ADD Then
                    gLibrary.AddPatternToLibrary(gActivePattern)
                ElseIf SelectedIndex >= 0 Then
                    gLibrary.ReplacePattern(gActivePattern, SelectedIndex)
                End If
                FillList()
            Case Else
                MyBase.ButtonCommand(theID)
        End Select
    End Sub

    Private Sub FillList()
        ClearItems()
        If gLibrary Is Nothing Then
            lblTitle.Text = "No library is open"
            Exit Sub
        End If
        lblTitle.Text = gLibrary.Title
        For i As Integer = 0 To gLibrary.EntryCount - 1
            AddItem(gLibrary.GetEntryInfo(i).Title, gLibrary.GetEntryImage(i))
        Next
        SelectedIndex = gLibrary.SelectedIndex
    End Sub

    Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        If SelectedIndex >= 0 Then gLibrary.SelectedIndex = SelectedIndex
    End Sub

    Private Sub lstItems_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.ItemActivate
        RunCommand(831)
    End Sub

    Private Sub lstItems_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstItems.MouseUp
        If e.Button <> MouseButtons.Right Or gLibrary Is Nothing Then Exit Sub
        Dim theItem As ListViewItem = lstItems.GetItemAt(e.X, e.Y)
        If theItem Is Nothing Then Exit Sub
        theItem.Selected = True
        LibraryPanelPopup()
    End Sub
End Class
