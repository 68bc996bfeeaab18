''' <summary>
''' Lists the skins found in the skins folder (gSkins) with their colour schemes, and applies the
''' chosen one through MainApplySkin with the current toolbar and panel themes.
''' </summary>
Public Class frmSkin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Items are added in the order of gSkins.theSkins, so SelectedIndex indexes that collection
    ''' directly.
    ''' </summary>
    Private WithEvents lstSkins As New System.Windows.Forms.ListBox
    ''' <summary>
    ''' Entries follow the order of the selected skin's Flavors, so their index is what GetINIFile
    ''' receives.
    ''' </summary>
    Private lstFlavors As New System.Windows.Forms.ListBox
    Private WithEvents btnApply As New System.Windows.Forms.Button
    Private WithEvents btnClose As New System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Text = "Skins"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 240)
        lstSkins.SetBounds(10, 10, 185, 190)
        lstFlavors.SetBounds(205, 10, 185, 190)
        btnApply.Text = "&Apply"
        btnApply.SetBounds(220, 208, 80, 26)
        btnClose.Text = "&Close"
        btnClose.SetBounds(310, 208, 80, 26)
        CancelButton = btnClose
        Controls.AddRange(New Control() {lstSkins, lstFlavors, btnApply, btnClose})
        ' The list is filled once, when the form is built; skins added to gSkins afterwards do not
        ' appear until a new form is made.
        For Each s As SkinCollection.aSkin In gSkins.theSkins
            lstSkins.Items.Add(s.Name)
        Next
    End Sub

    Private Sub lstSkins_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSkins.SelectedIndexChanged
        ' Flavors are cleared first, so no selection (index -1) leaves an empty list.
        lstFlavors.Items.Clear()
        If lstSkins.SelectedIndex < 0 Then Exit Sub
        For Each f As SkinCollection.aSkin.aFlavor In CType(gSkins.theSkins(lstSkins.SelectedIndex), SkinCollection.aSkin).Flavors
            ' Each entry shows the colour scheme and font size separated by a space.
            lstFlavors.Items.Add(f.ColorScheme & " " & f.FontSize)
        Next
        ' The first flavour is preselected so Apply works straight after a skin is picked.
        If lstFlavors.Items.Count > 0 Then lstFlavors.SelectedIndex = 0
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Nothing happens unless both a skin and a flavour are selected.
        If lstSkins.SelectedIndex < 0 Or lstFlavors.SelectedIndex < 0 Then Exit Sub
        Dim s As SkinCollection.aSkin = CType(gSkins.theSkins(lstSkins.SelectedIndex), SkinCollection.aSkin)
        ' The current toolbar and panel theme options are passed through unchanged, and the dialog
        ' stays open so other skins can be tried.
        MainApplySkin(s.Path, s.GetINIFile(lstFlavors.SelectedIndex), GetOption(PCSOption.TOOLBAR_VisualTheme).theNumber, GetOption(PCSOption.PANEL_VisualTheme).theNumber)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
