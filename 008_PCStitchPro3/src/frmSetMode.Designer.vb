<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetMode
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optStandard = New System.Windows.Forms.RadioButton
        Me.optPro = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.blnClose = New System.Windows.Forms.Button
        Me.optUnknown = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'optStandard
        '
        Me.optStandard.AutoSize = True
        Me.optStandard.Location = New System.Drawing.Point(50, 51)
        Me.optStandard.Name = "optStandard"
        Me.optStandard.Size = New System.Drawing.Size(98, 17)
        Me.optStandard.TabIndex = 0
        Me.optStandard.TabStop = True
        Me.optStandard.Text = "Standard Mode"
        Me.optStandard.UseVisualStyleBackColor = True
        '
        'optPro
        '
        Me.optPro.AutoSize = True
        Me.optPro.Location = New System.Drawing.Point(50, 74)
        Me.optPro.Name = "optPro"
        Me.optPro.Size = New System.Drawing.Size(71, 17)
        Me.optPro.TabIndex = 1
        Me.optPro.TabStop = True
        Me.optPro.Text = "Pro Mode"
        Me.optPro.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select Version of PCStitch to Run"
        '
        'blnClose
        '
        Me.blnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.blnClose.Location = New System.Drawing.Point(91, 141)
        Me.blnClose.Name = "blnClose"
        Me.blnClose.Size = New System.Drawing.Size(75, 23)
        Me.blnClose.TabIndex = 3
        Me.blnClose.Text = "Continue"
        Me.blnClose.UseVisualStyleBackColor = True
        '
        'optUnknown
        '
        Me.optUnknown.AutoSize = True
        Me.optUnknown.Location = New System.Drawing.Point(50, 97)
        Me.optUnknown.Name = "optUnknown"
        Me.optUnknown.Size = New System.Drawing.Size(71, 17)
        Me.optUnknown.TabIndex = 4
        Me.optUnknown.TabStop = True
        Me.optUnknown.Text = "Unknown"
        Me.optUnknown.UseVisualStyleBackColor = True
        '
        'frmSetMode
        '
        Me.AcceptButton = Me.blnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.blnClose
        Me.ClientSize = New System.Drawing.Size(257, 187)
        Me.Controls.Add(Me.optUnknown)
        Me.Controls.Add(Me.blnClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.optPro)
        Me.Controls.Add(Me.optStandard)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSetMode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set PCStitch Mode"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optStandard As System.Windows.Forms.RadioButton
    Friend WithEvents optPro As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents blnClose As System.Windows.Forms.Button
    Friend WithEvents optUnknown As System.Windows.Forms.RadioButton
End Class
