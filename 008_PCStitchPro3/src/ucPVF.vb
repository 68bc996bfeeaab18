''' <summary>
''' Shows a pattern viewer file: its title, author, copyright and licensee above its image.
''' </summary>
Public Class ucPVF
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Written only through thePVFFile, which also refreshes the label and the picture.
    ''' </summary>
    Private lPVFFile As aPVFFile
    Private lblInfo As New System.Windows.Forms.Label
    Private picImage As New System.Windows.Forms.PictureBox

    Public Sub New()
        MyBase.New()
        lblInfo.Dock = DockStyle.Top
        lblInfo.Height = 60
        picImage.Dock = DockStyle.Fill
        picImage.SizeMode = PictureBoxSizeMode.Zoom
        Controls.Add(picImage)
        ' The fill picture is added before the top label, so the label docks first and the picture
        ' gets only the space below it.
        Controls.Add(lblInfo)
    End Sub

    Public Property thePVFFile() As aPVFFile
        Get
            Return lPVFFile
        End Get
        Set(ByVal Value As aPVFFile)
            lPVFFile = Value
            ' Nothing blanks both the text and the image.
            If lPVFFile Is Nothing Then
                lblInfo.Text = ""
                picImage.Image = Nothing
            Else
                lblInfo.Text = lPVFFile.Title & vbCrLf & lPVFFile.Author & vbCrLf & lPVFFile.Copyright
                ' The licensee line is added only for a licensed file.
                If lPVFFile.IsLicensed Then lblInfo.Text &= vbCrLf & "Licensed To: " & lPVFFile.LicensedTo
                picImage.Image = lPVFFile.theImage
            End If
        End Set
    End Property

End Class
