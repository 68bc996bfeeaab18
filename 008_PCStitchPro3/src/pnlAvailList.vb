''' <summary>
''' The Available Colors panel: the flosses of one colour list of gFlossLists at a time. Add (or
''' a double click) puts the chosen floss in the active pattern's palette.
''' </summary>
Public Class pnlAvailList
    Inherits System.Windows.Forms.UserControl

    Private WithEvents cboLists As New System.Windows.Forms.ComboBox
    Private WithEvents lstFloss As New System.Windows.Forms.ListBox
    Private WithEvents btnAdd As New System.Windows.Forms.Button

    ''' <summary>
    ''' Docked controls are laid out from the last one added to the first. cboLists and btnAdd
    ''' therefore take the top and bottom edges, and lstFloss, added first, fills the space that is
    ''' left between them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        cboLists.Dock = DockStyle.Top
        cboLists.DropDownStyle = ComboBoxStyle.DropDownList
        lstFloss.Dock = DockStyle.Fill
        lstFloss.DrawMode = DrawMode.OwnerDrawFixed
        lstFloss.ItemHeight = 20
        lstFloss.IntegralHeight = False
        btnAdd.Dock = DockStyle.Bottom
        btnAdd.Text = "Add to Palette"
        Controls.Add(lstFloss)
        Controls.Add(cboLists)
        Controls.Add(btnAdd)
        ' Combo item i is the description of gFlossLists list i, so TheList can turn the combo's
        ' SelectedIndex straight back into a list index.
        For i As Integer = 0 To gFlossLists.ColorListCount - 1
            cboLists.Items.Add(Trim(gFlossLists.GetColorList(i).Description))
        Next
        ' Setting the index raises SelectedIndexChanged, which fills lstFloss. When there are no
        ' lists, nothing is selected and lstFloss stays empty.
        If cboLists.Items.Count > 0 Then cboLists.SelectedIndex = 0
    End Sub

    Public Sub SkinChanged()
        lstFloss.BackColor = BackColor
    End Sub

    Private Function TheList() As ColorList
        Return gFlossLists.GetColorList(cboLists.SelectedIndex)
    End Function

    Private Sub cboLists_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLists.SelectedIndexChanged
        lstFloss.Items.Clear()
        ' List item i is floss i of the chosen list; btnAdd_Click and lstFloss_DrawItem both rely
        ' on that to reach the floss behind a row.
        For i As Integer = 0 To TheList().EntryCount - 1
            Dim f As Floss = TheList().GetFloss(i)
            lstFloss.Items.Add(Trim(f.ManufacturerID) & " " & Trim(f.Description))
        Next
    End Sub

    ''' <summary>
    ''' One handler serves both the button and a double click on the list; with no active pattern or
    ''' no chosen row it does nothing.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click, lstFloss.DoubleClick
        If gActivePattern Is Nothing Or lstFloss.SelectedIndex < 0 Then Exit Sub
        ' The palette entry is named by the list's key together with the floss's manufacturer ID.
        gActivePattern.thePalette.AddEntry(gFlossLists, TheList().ListKey, TheList().GetFloss(lstFloss.SelectedIndex).ManufacturerID)
    End Sub

    Private Sub lstFloss_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstFloss.DrawItem
        e.DrawBackground()
        If e.Index < 0 Then Exit Sub
        ' The swatch is a square inset 2 px; with ItemHeight 20 it is 16 by 16 at (X+2, Y+2).
        Dim r As New Rectangle(e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Height - 4, e.Bounds.Height - 4)
        Using b As New SolidBrush(TheList().GetFloss(e.Index).Color)
            e.Graphics.FillRectangle(b, r)
        End Using
        e.Graphics.DrawRectangle(Pens.Black, r)
        Using b As New SolidBrush(e.ForeColor)
            ' The text starts 4 px right of the swatch and is centred vertically: a 20 px row with
            ' a 13 px font gives an offset of (20-13)\2 = 3.
            e.Graphics.DrawString(lstFloss.Items(e.Index).ToString, e.Font, b, r.Right + 4, e.Bounds.Y + (e.Bounds.Height - e.Font.Height) \ 2)
        End Using
        e.DrawFocusRectangle()
    End Sub
End Class
