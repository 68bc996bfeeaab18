''' <summary>
''' A label that shortens a text too long for it as TrimMethod says (an ellipsis at the end, or in
''' the middle of a path).
''' </summary>
Public Class ucTrimLabel
    Inherits Label

    Private lTrimMethod As StringTrimming = StringTrimming.EllipsisCharacter

    Public Property TrimMethod() As StringTrimming
        Get
            Return lTrimMethod
        End Get
        Set(ByVal aValue As StringTrimming)
            lTrimMethod = aValue
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        Dim b As New SolidBrush(If(Me.Enabled, Me.ForeColor, SystemColors.GrayText))
        sf.Trimming = lTrimMethod
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(Me.Text, Me.Font, b, Me.ClientRectangle, sf)
        b.Dispose()
        sf.Dispose()
    End Sub
End Class
