''' <summary>
''' The Instructions panel: the instruction notes of the active pattern's specialty stitches and
''' objects; the chosen one is shown and edited as in the Notes panel.
''' </summary>
Public Class pnlInstructions
    Inherits System.Windows.Forms.UserControl
    Implements IPatternPanel

    Private WithEvents lstNotes As New System.Windows.Forms.ListBox
    ''' <summary>
    ''' The editor commits a pending edit itself whenever it is shown another note or loses the
    ''' focus.
    ''' </summary>
    Private theEditor As New pnlNotes

    Public Sub New()
        MyBase.New()
        lstNotes.Dock = DockStyle.Top
        lstNotes.Height = 80
        theEditor.Dock = DockStyle.Fill
        Controls.Add(theEditor)
        Controls.Add(lstNotes)
        FillList()
    End Sub

    Public Sub PatternAction(ByVal theAction As PCSPatternAction) Implements IPatternPanel.PatternAction
        Select Case theAction
            Case PCSPatternAction.ActivePatternChange, PCSPatternAction.ActivePatternClosed, PCSPatternAction.PaletteMajorChange
                FillList()
        End Select
    End Sub

    Public Sub SkinChanged()
    End Sub

    Public Sub FillList()
        lstNotes.Items.Clear()
        ' Showing Nothing first commits any edit of the previous note and then empties and
        ' disables the editor.
        theEditor.DisplayNote(Nothing)
        If gActivePattern Is Nothing Then Exit Sub
        ' Row i is note i of theInstructionNotes; the selection handler indexes the collection
        ' with the row number.
        For Each inote As aInstructionNote In gActivePattern.theInstructionNotes
            lstNotes.Items.Add(inote.theNote.Title)
        Next
    End Sub

    Private Sub lstNotes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNotes.SelectedIndexChanged
        ' Clearing the list reports an index of -1, which is ignored here.
        If lstNotes.SelectedIndex < 0 Then Exit Sub
        theEditor.DisplayNote(CType(gActivePattern.theInstructionNotes(lstNotes.SelectedIndex), aInstructionNote).theNote)
    End Sub
End Class
