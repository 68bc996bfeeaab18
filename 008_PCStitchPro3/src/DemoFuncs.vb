''' <summary>
''' Decides whether the program runs unlicensed and drives the related dialogs. CheckForDemo returns
''' True unless the license file reads and its stored unlock code and key pass the Security check.
''' DemoMode builds on it to show either the evaluation-mode choice or the registration form. The
''' two Evaluate subs store the chosen mode, set the restart flag and exit.
''' </summary>
Module DemoFuncs
  Public Function DemoMode(Optional ByVal blnShowRegForm As Boolean = False) As Boolean
    Dim blnDemoMode As Boolean = CheckForDemo()
    If blnDemoMode And Not blnShowRegForm Then
      Dim myMode As Security.PCStitchModeType = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PCSEvaluationMode).theNumber
      If myMode = Security.PCStitchModeType.Unknown Then
        Dim myEvalForm As New frmEvaluationMode
        PCStitchForms.ShowPCSDialog(myEvalForm)
        myEvalForm.Dispose()
      End If
    End If
    If blnDemoMode And blnShowRegForm Then
      Dim myReg As New frmRegInfo
      PCStitchForms.ShowPCSDialog(myReg)
      myReg.Dispose()
      ' Checked again after the form closes, so a registration entered there turns the result to
      ' False.
      blnDemoMode = CheckForDemo()
    End If
    DemoMode = blnDemoMode
  End Function
  Public Function CheckForDemo() As Boolean
    CheckForDemo = True
    If Not Security.blnReadLicenseFile() Then
      Exit Function
    End If
    If Not Security.blnCodeChecksOut(Security.mstrRegUnlockCode, Security.mstrRegUnlockKey) Then
      Exit Function
    End If
    'We made it this far so it appears to be fully authorized.



    CheckForDemo = False

  End Function
  Public Sub EvaluatePro()
    PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PCSEvaluationMode, Security.PCStitchModeType.PRO)
    Main.RESTART_FLAG = True
    ExitProgram()

  End Sub
  Public Sub EvaluateStandard()
    PCStitchOptions.SetOption(PCStitchOptions.PCSOption.PCSEvaluationMode, Security.PCStitchModeType.Standard)
    Main.RESTART_FLAG = True
    ExitProgram()

  End Sub

End Module
