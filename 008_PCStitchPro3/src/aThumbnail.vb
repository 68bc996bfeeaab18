Option Strict Off
Option Explicit On

''' <summary>
''' A small picture of a pattern, at most THUMB_SIZE pixels on its longer side, drawn through
''' aPatImage. The bitmap GetThumbnail returns belongs to the caller.
''' </summary>
Public Class aThumbnail
    Implements IDisposable

    Private Const THUMB_SIZE As Integer = 100
    Private lPattern As aPattern

    Public Sub New(ByVal thePattern As aPattern)
        lPattern = thePattern
    End Sub

    ''' <summary>
    ''' Small patterns get whole pixels per stitch; larger ones are drawn a pixel per stitch and
    ''' scaled down.
    ''' </summary>
    Public Function GetThumbnail() As Bitmap
        Dim lMax As Integer = Math.Max(Math.Max(lPattern.Width, lPattern.Height), 1)
        Dim pps As Integer = Math.Max(THUMB_SIZE \ lMax, 1)
        Dim lFull As New Bitmap(Math.Max(lPattern.Width * pps, 1), Math.Max(lPattern.Height * pps, 1))
        Dim g As Graphics = Graphics.FromImage(lFull)
        Dim lImage As New aPatImage
        lImage.thePattern = lPattern
        lImage.SetForExport(g, 0, Color.Empty, 0, Color.Empty, pps, pps)
        lImage.DrawAll()
        lImage.Dispose()
        g.Dispose()
        If lMax * pps <= THUMB_SIZE Then Return lFull

        Dim lScale As Double = THUMB_SIZE / lMax
        Dim lThumb As New Bitmap(Math.Max(CInt(lFull.Width * lScale), 1), Math.Max(CInt(lFull.Height * lScale), 1))
        g = Graphics.FromImage(lThumb)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.DrawImage(lFull, 0, 0, lThumb.Width, lThumb.Height)
        g.Dispose()
        lFull.Dispose()
        Return lThumb
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        lPattern = Nothing
    End Sub

End Class
