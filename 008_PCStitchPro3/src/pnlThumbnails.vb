''' <summary>
''' The body shared by the panels that list documents with their pictures (library entries,
''' borders, specialty stitches, the patterns of a folder): a title line, the list and a row of
''' buttons. A button runs its command through RunCommand unless the panel handles it itself.
''' </summary>
Public Class pnlThumbnails
    Inherits System.Windows.Forms.UserControl

    Protected lblTitle As New System.Windows.Forms.Label
    Protected WithEvents lstItems As New System.Windows.Forms.ListView
    Private lImages As New System.Windows.Forms.ImageList
    Private pnlButtons As New System.Windows.Forms.FlowLayoutPanel

    Public Sub New()
        MyBase.New()
        lImages.ImageSize = New Size(64, 64)
        lImages.ColorDepth = ColorDepth.Depth24Bit
        lstItems.LargeImageList = lImages
        lstItems.MultiSelect = False
        lstItems.HideSelection = False
        lstItems.Dock = DockStyle.Fill
        lblTitle.Dock = DockStyle.Top
        lblTitle.Height = 18
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.AutoSize = True
        Controls.Add(lstItems)
        Controls.Add(lblTitle)
        Controls.Add(pnlButtons)
    End Sub

    Protected Sub AddButton(ByVal strCaption As String, ByVal theID As Integer)
        Dim btn As New System.Windows.Forms.Button
        btn.Text = strCaption
        btn.AutoSize = True
        btn.Tag = theID
        AddHandler btn.Click, AddressOf Button_Click
        pnlButtons.Controls.Add(btn)
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ButtonCommand(CInt(CType(sender, Control).Tag))
    End Sub

    Protected Overridable Sub ButtonCommand(ByVal theID As Integer)
        RunCommand(theID)
    End Sub

    Protected Sub ClearItems()
        lstItems.Items.Clear()
        lImages.Images.Clear()
    End Sub

    Protected Sub AddItem(ByVal strTitle As String, ByVal theImage As Image)
        If strTitle = "" Then strTitle = "(untitled)"
        If theImage Is Nothing Then
            lstItems.Items.Add(strTitle)
        Else
            ' The picture is scaled evenly to fit the list's square and centred on white.
            Dim bmp As New Bitmap(lImages.ImageSize.Width, lImages.ImageSize.Height)
            Dim f As Double = Math.Min(bmp.Width / theImage.Width, bmp.Height / theImage.Height)
            Dim w As Integer = CInt(theImage.Width * f), h As Integer = CInt(theImage.Height * f)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.DrawImage(theImage, (bmp.Width - w) \ 2, (bmp.Height - h) \ 2, w, h)
            End Using
            lImages.Images.Add(bmp)
            lstItems.Items.Add(strTitle, lImages.Images.Count - 1)
        End If
    End Sub

    Protected Property SelectedIndex() As Integer
        Get
            If lstItems.SelectedIndices.Count = 0 Then Return -1
            Return lstItems.SelectedIndices(0)
        End Get
        Set(ByVal Value As Integer)
            If Value >= 0 And Value < lstItems.Items.Count Then lstItems.Items(Value).Selected = True
        End Set
    End Property

    Public Sub SkinChanged()
    End Sub
End Class
