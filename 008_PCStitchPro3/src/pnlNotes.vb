''' <summary>
''' The Notes panel: the note the main window hands it (a pattern note under the mouse, a note just
''' dropped, an instruction note), its title and its text. An edit is given to the note when the
''' panel loses the focus or shows another note.
''' </summary>
Public Class pnlNotes
    Inherits System.Windows.Forms.UserControl
    Implements IPatternPanel

    Private txtTitle As New System.Windows.Forms.TextBox
    Private rtbText As New System.Windows.Forms.RichTextBox
    Private lNote As aNote
    Private lEdited As Boolean

    Public Sub New()
        MyBase.New()
        txtTitle.Dock = DockStyle.Top
        rtbText.Dock = DockStyle.Fill
        Controls.Add(rtbText)
        Controls.Add(txtTitle)
        AddHandler txtTitle.TextChanged, AddressOf Text_Changed
        AddHandler rtbText.TextChanged, AddressOf Text_Changed
        AddHandler rtbText.SelectionChanged, AddressOf Selection_Changed
        AddHandler rtbText.GotFocus, AddressOf Selection_Changed
        ' The panel is made when it is first shown, after the note it was asked to show (one just
        ' dropped on the pattern, the newest) was handed to the panels.
        If gActivePattern IsNot Nothing AndAlso gActivePattern.theNotes.Count > 0 Then
            DisplayNote(gActivePattern.theNotes(gActivePattern.theNotes.Count - 1))
        Else
            DisplayNote(Nothing)
        End If
    End Sub

    Public Sub DisplayNote(ByVal theNote As aNote)
        CommitNote()
        lNote = theNote
        Enabled = lNote IsNot Nothing
        If lNote Is Nothing Then
            txtTitle.Text = ""
            rtbText.Text = ""
        Else
            txtTitle.Text = lNote.Title
            If lNote.theText.StartsWith("{\rtf") Then rtbText.Rtf = lNote.theText Else rtbText.Text = lNote.theText
        End If
        lEdited = False
        rtbText.Modified = False
    End Sub

    Public Sub PatternAction(ByVal theAction As PCSPatternAction) Implements IPatternPanel.PatternAction
        If theAction = PCSPatternAction.ActivePatternChange Or theAction = PCSPatternAction.ActivePatternClosed Then DisplayNote(Nothing)
    End Sub

    Public Sub SkinChanged()
    End Sub

    Private Sub Text_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        lEdited = True
    End Sub

    ''' <summary>
    ''' The Note Format toolbar formats the text being edited.
    ''' </summary>
    Private Sub Selection_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If rtbText.Focused Then CType(gfrmMainForm, frmStandardMain).FormatRTFToolbar(rtbText)
    End Sub

    ''' <summary>
    ''' A change of format (the Note Format toolbar sets Modified) is an edit too.
    ''' </summary>
    Private Sub CommitNote()
        If lNote Is Nothing Or Not (lEdited Or rtbText.Modified) Then Exit Sub
        lEdited = False
        rtbText.Modified = False
        lNote.Title = txtTitle.Text
        lNote.theText = rtbText.Rtf
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        CommitNote()
        MyBase.OnLeave(e)
    End Sub
End Class
