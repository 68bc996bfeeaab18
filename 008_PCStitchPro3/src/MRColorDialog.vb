''' <summary>
''' Color dialog whose custom color slots are kept in the CustomColors option. The constructor
''' parses the saved text into integers. Disposal joins the current slots back with "|" and stores
''' them. An empty saved string leaves the default slots.
''' </summary>
Public Class MRColorDialog
    Inherits ColorDialog

    Public Sub New()
        Dim lp As Integer
        Dim s As String = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.CustomColors).theString

        If s = "" Then

        Else
            ' Each "|"-separated piece must parse as an integer, since CInt throws otherwise.
            Dim arr() As String = Split(s, "|")
            Dim a(arr.GetUpperBound(0)) As Integer

            For lp = 0 To arr.GetUpperBound(0)
                a(lp) = CInt(arr(lp))
            Next

            Me.CustomColors = a
        End If
    End Sub

    Private Sub MRColorDialog_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Dim lp As Integer
        Dim C As String = ""

        For lp = 0 To Me.CustomColors.GetUpperBound(0)
            If lp = 0 Then
                C = Me.CustomColors(lp).ToString
            Else
                C = C & "|" & Me.CustomColors(lp)
            End If
        Next

        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.CustomColors, C)
    End Sub
End Class
