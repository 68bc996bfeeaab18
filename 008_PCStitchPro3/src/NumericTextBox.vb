''' <summary>
''' A text box that takes only a number of at most MaxIntegerPlaces digits before the point and
''' MaxDecimalPlaces after it. Value reads and writes the number the text holds.
''' </summary>
Public Class NumericTextBox
    Inherits TextBox

    Public MaxDecimalPlaces As Integer
    Public MaxIntegerPlaces As Integer = 3

    Public Property Value() As Double
        Get
            Return Val(Me.Text)
        End Get
        Set(ByVal aValue As Double)
            Me.Text = Math.Round(aValue, MaxDecimalPlaces).ToString(Globalization.CultureInfo.InvariantCulture)
        End Set
    End Property

    ''' <summary>
    ''' A key is refused when the text it would make is not such a number.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) Then
            Dim s As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, e.KeyChar)
            Dim parts() As String = s.Split("."c)
            If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = "."c) OrElse parts.Length > 2 OrElse parts(0).Length > MaxIntegerPlaces _
               OrElse (parts.Length = 2 AndAlso (MaxDecimalPlaces = 0 OrElse parts(1).Length > MaxDecimalPlaces)) Then
                e.Handled = True
            End If
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
