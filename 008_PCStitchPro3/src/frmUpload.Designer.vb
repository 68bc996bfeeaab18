<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpload
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
    Me.btnCancel = New System.Windows.Forms.Button
    Me.lblStatus = New System.Windows.Forms.Label
    Me.txtError = New System.Windows.Forms.TextBox
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.SuspendLayout()
    '
    'ProgressBar1
    '
    Me.ProgressBar1.Location = New System.Drawing.Point(12, 12)
    Me.ProgressBar1.Name = "ProgressBar1"
    Me.ProgressBar1.Size = New System.Drawing.Size(268, 23)
    Me.ProgressBar1.TabIndex = 0
    '
    'btnCancel
    '
    Me.btnCancel.Location = New System.Drawing.Point(106, 62)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(75, 23)
    Me.btnCancel.TabIndex = 1
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'lblStatus
    '
    Me.lblStatus.Location = New System.Drawing.Point(12, 42)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(268, 17)
    Me.lblStatus.TabIndex = 2
    Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtError
    '
    Me.txtError.Location = New System.Drawing.Point(187, 42)
    Me.txtError.Multiline = True
    Me.txtError.Name = "txtError"
    Me.txtError.ReadOnly = True
    Me.txtError.Size = New System.Drawing.Size(93, 65)
    Me.txtError.TabIndex = 3
    Me.txtError.Visible = False
    '
    'Timer1
    '
    Me.Timer1.Interval = 1500
    '
    'frmUpload
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(292, 92)
    Me.ControlBox = False
    Me.Controls.Add(Me.txtError)
    Me.Controls.Add(Me.lblStatus)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.ProgressBar1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Name = "frmUpload"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Uploading ..."
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents lblStatus As System.Windows.Forms.Label
  Friend WithEvents txtError As System.Windows.Forms.TextBox
  Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
