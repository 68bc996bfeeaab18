' Shows Windows Forms common dialogs, the MRColorDialog and ordinary forms modally, and returns
' the DialogResult to the caller. The main command bars control becomes the owner window when it
' is available. ShowPCSDialog picks a ShowDialog call from the runtime type of the object it
' receives. InitializePCSForm branches on a form ID.
Option Strict Off
Option Explicit On

Imports AxXtremeCommandBars


Module PCStitchForms

    'This routine initializes the form with theFormID
    Public Sub InitializePCSForm(ByVal theFormID As PCStitchDefines.PCSForms, ByVal TheForm As Form)


        Select Case theFormID

            Case PCStitchDefines.PCSForms.PCS_FRM_MAINFORM

        End Select

    End Sub

    'Show pcs-specific dialogs
    Public Function ShowPCSDialog(ByVal frmX As Object) As System.Windows.Forms.DialogResult

        ' The command bars become the owner only when both the main form and the command bars
        ' exist; otherwise Nothing is passed as the owner.
        Dim MainComBars As AxCommandBars = PCStitchExecute.MainCommandBars()
        Dim MyIWin32window As IWin32Window = Nothing
        If gfrmMainForm IsNot Nothing AndAlso MainComBars IsNot Nothing Then
            MyIWin32window = MainComBars
        End If

        If TypeOf frmX Is OpenFileDialog Then
            ShowPCSDialog = CType(frmX, OpenFileDialog).ShowDialog(MyIWin32window)
        ElseIf TypeOf frmX Is PrintDialog Then
            ShowPCSDialog = CType(frmX, PrintDialog).ShowDialog(MyIWin32window)
        ElseIf TypeOf frmX Is SaveFileDialog Then
            ShowPCSDialog = CType(frmX, SaveFileDialog).ShowDialog(MyIWin32window)
        ElseIf TypeOf frmX Is PrintPreviewDialog Then
            ShowPCSDialog = CType(frmX, PrintPreviewDialog).ShowDialog(MyIWin32window)
        ElseIf TypeOf frmX Is PageSetupDialog Then
            ShowPCSDialog = CType(frmX, PageSetupDialog).ShowDialog(MyIWin32window)
        ElseIf TypeOf frmX Is MRColorDialog Then
            ShowPCSDialog = CType(frmX, MRColorDialog).ShowDialog(MyIWin32window)
        ElseIf TypeOf frmX Is System.Windows.Forms.FontDialog Then
            'Need to make sure standalone fonts can be read
            Try
                ' Any exception from the font dialog is reported and converted to Cancel, so
                ' callers handle it as a dismissed dialog.
                ShowPCSDialog = CType(frmX, FontDialog).ShowDialog(MyIWin32window)
            Catch ex As Exception
                Call PCStitchError(ex.Message, MsgBoxStyle.Exclamation)
                ShowPCSDialog = System.Windows.Forms.DialogResult.Cancel
            End Try
        Else
            ' Objects matching no listed type must be Forms, or this cast throws uncaught.
            ShowPCSDialog = CType(frmX, Form).ShowDialog(MyIWin32window)
        End If

    End Function


End Module
