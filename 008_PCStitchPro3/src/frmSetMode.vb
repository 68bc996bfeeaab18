''' <summary>
''' Lets the user pick a mode: on load it preselects an option from Security.PCStitchMode, and on
''' close it stores the choice as a number in SelectedMode.
''' </summary>
Public Class frmSetMode
    Public SelectedMode As Integer

    Private Sub blnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles blnClose.Click
        If optPro.Checked Then
            SelectedMode = 3
        ElseIf optStandard.Checked Then
            SelectedMode = 2
        Else
            ' If neither option is checked, SelectedMode becomes 0 rather than 3 or 2.
            SelectedMode = 0
        End If
        ' Hiding instead of closing keeps the form instance, so the caller can still read
        ' SelectedMode.
        Me.Hide()
    End Sub

    Private Sub frmSetMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'check the open mode
        Select Case Security.PCStitchMode()
            Case Security.PCStitchModeType.PRO
                optPro.Checked = True
            Case Security.PCStitchModeType.Standard
                optStandard.Checked = True
            ' An unknown mode preselects the Pro option.
            Case Security.PCStitchModeType.Unknown
                optPro.Checked = True
        End Select
    End Sub
End Class
