''' <summary>
''' The Pattern Browser panel: the patterns of a folder with their pictures; a double click opens
''' one. The folder is kept in the option LibrarianFolder.
''' </summary>
Public Class pnlLibrarian
    Inherits pnlThumbnails

    ''' <summary>
    ''' This is the only button the panel adds, so ButtonCommand does not look at the ID.
    ''' </summary>
    Private Const CMD_FOLDER As Integer = -1
    Private lLibrarian As New aLibrarian(Nothing)

    Public Sub New()
        MyBase.New()
        AddButton("Folder...", CMD_FOLDER)
        ' The saved folder is used, or My Documents when none is saved. A folder that no longer
        ' exists leaves the list empty and the title unchanged.
        SetFolder(GetOption("LibrarianFolder", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)).theString)
    End Sub

    Protected Overrides Sub ButtonCommand(ByVal theID As Integer)
        ' The folder picker starts at the current folder; Cancel changes nothing.
        Dim dlg As New FolderBrowserDialog
        dlg.SelectedPath = lLibrarian.theDirectory
        If dlg.ShowDialog() = DialogResult.OK Then SetFolder(dlg.SelectedPath)
    End Sub

    Private Sub SetFolder(ByVal strFolder As String)
        ' For a missing folder nothing is changed, and the saved option is not overwritten.
        If Not IO.Directory.Exists(strFolder) Then Exit Sub
        lLibrarian.theDirectory = strFolder
        SetOption("LibrarianFolder", strFolder)
        lblTitle.Text = strFolder
        ClearItems()
        ' An entry without a title is shown by its file name, so a path ending in rose.pcs shows
        ' as rose.pcs.
        For Each theEntry As aLibrarianEntry In lLibrarian.theItems
            AddItem(If(theEntry.theTitle = "", IO.Path.GetFileName(theEntry.thePath), theEntry.theTitle), theEntry.theThumb)
        Next
    End Sub

    Private Sub lstItems_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.ItemActivate
        If SelectedIndex < 0 Then Exit Sub
        ' The item index is the index into theItems, since SetFolder adds the items in that same
        ' order.
        CType(gfrmMainForm, frmStandardMain).OpenDocument(CType(lLibrarian.theItems(SelectedIndex), aLibrarianEntry).thePath, True)
    End Sub
End Class
