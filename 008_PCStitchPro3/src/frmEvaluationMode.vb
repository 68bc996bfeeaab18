''' <summary>
''' Lets the user pick which edition the program runs as during evaluation. On load, the saved
''' evaluation-mode option selects the matching radio button. On OK, a numeric code for the choice
''' is stored, the matching mode is applied through Security, and the form closes.
''' </summary>
Public Class frmEvaluationMode

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim theNewMode As PCStitch_Pro_3.Security.PCStitchModeType

        ' Unknown is only a starting value, because every branch below replaces it.
        theNewMode = PCStitch_Pro_3.Security.PCStitchModeType.Unknown

        If optStandard.Checked = True Then

            theNewMode = PCStitch_Pro_3.Security.PCStitchModeType.Standard
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PCSEvaluationMode, 2)

        ElseIf optPro.Checked = True Then

            theNewMode = PCStitch_Pro_3.Security.PCStitchModeType.PRO
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PCSEvaluationMode, 3)

        Else

            ' If neither option is checked, the program runs as PRO but stores 0 instead of the
            ' PRO code.
            theNewMode = PCStitch_Pro_3.Security.PCStitchModeType.PRO
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PCSEvaluationMode, 0)
            'set pro automatic

        End If

        PCStitch_Pro_3.Security.SetPCStitchMode(theNewMode)
        Me.Close()

    End Sub

    Private Sub frmEvaluationMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitControls()
        Me.Focus()
    End Sub

    Private Sub InitControls()

        Dim theMode As Security.PCStitchModeType

        theMode = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PCSEvaluationMode).theNumber

        Select Case theMode

            Case Security.PCStitchModeType.Standard

                optStandard.Checked = True

            Case Security.PCStitchModeType.PRO

                optPro.Checked = True

            ' Any other stored value, including 0, still checks Pro, which matches the fallback in
            ' btnOK_Click.
            Case Else

                optPro.Checked = True

        End Select

    End Sub
End Class
