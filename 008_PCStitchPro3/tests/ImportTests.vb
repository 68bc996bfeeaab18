''' <summary>
''' Checks picture import and scanning. The first test turns a 4x4 picture with a red left half and
''' a green right half into a pattern whose two palette entries are DMC flosses, read back through
''' FlossAt. The second points PCS_SCANNER_IMAGE at a saved 3x2 bitmap and expects the scan form to
''' receive it and hide.
''' </summary>
Public Class ImportTests

    <Fact>
    Public Sub TwoColourPictureBecomesThePatternOfTheNearestDmcFlosses()
        gFlossLists = New AvailableColors
        Dim bmp As New Bitmap(4, 4)
        For x As Integer = 0 To 3
            For y As Integer = 0 To 3
                bmp.SetPixel(x, y, If(x < 2, Color.Red, Color.Green))
            Next
        Next
        Dim pat As aPattern = PatternFromBitmap(bmp, 4, 4)
        Assert.Equal(2, pat.thePalette.EntryCount)
        ' (1,3) lies in the red columns x < 2, and (2,0) in the green ones.
        Assert.Equal("606", FlossAt(pat, 1, 3))
        Assert.Equal("700", FlossAt(pat, 2, 0))
    End Sub

    <Fact>
    Public Sub AcquireHandsTheScannedPictureToTheScanForm()
        Dim path As String = IO.Path.GetTempFileName()
        Using bmp As New Bitmap(3, 2)
            bmp.Save(path, Imaging.ImageFormat.Bmp)
        End Using
        Environment.SetEnvironmentVariable("PCS_SCANNER_IMAGE", path)
        Dim frm As New frmScanFile
        frm.Show()
        frm.cmdAcquire.PerformClick()
        Assert.Equal(New Size(3, 2), frm.lpicImage.Image.Size)
        Assert.False(frm.Visible)
        frm.Dispose()
    End Sub

    Private Function FlossAt(ByVal pat As aPattern, ByVal x As Integer, ByVal y As Integer) As String
        ' Only the first stitch in the cell is read, and it must be a full stitch.
        Dim s As aStitch = pat.GetAllStitchesAt(New aGridPoint(x, y)).theStitches(0)
        Assert.Equal(aStitch.stitchType.Full, s.theType)
        Return pat.thePalette.Entry(s.PaletteIndex).ID.Trim
    End Function

End Class
