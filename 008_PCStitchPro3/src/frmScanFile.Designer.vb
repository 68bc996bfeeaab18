<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScanFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScanFile))
        Me.cmdAcquire = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSource = New System.Windows.Forms.ComboBox
        Me.lblMessage = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lpicImage = New AxLTRASTERVIEWLib.AxLEADRasterView
        CType(Me.lpicImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAcquire
        '
        Me.cmdAcquire.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAcquire.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAcquire.Location = New System.Drawing.Point(259, 70)
        Me.cmdAcquire.Name = "cmdAcquire"
        Me.cmdAcquire.Size = New System.Drawing.Size(75, 25)
        Me.cmdAcquire.TabIndex = 22
        Me.cmdAcquire.Text = "Acquire"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 14)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Source:"
        '
        'cmbSource
        '
        Me.cmbSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSource.Location = New System.Drawing.Point(81, 70)
        Me.cmbSource.Name = "cmbSource"
        Me.cmbSource.Size = New System.Drawing.Size(154, 21)
        Me.cmbSource.TabIndex = 23
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(12, 23)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(347, 21)
        Me.lblMessage.TabIndex = 24
        Me.lblMessage.Text = "Select your scanner and click the Acquire button to scan your image."
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(259, 101)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 25
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lpicImage
        '
        Me.lpicImage.Location = New System.Drawing.Point(50, 110)
        Me.lpicImage.Name = "lpicImage"
        Me.lpicImage.OcxState = CType(resources.GetObject("lpicImage.OcxState"), System.Windows.Forms.AxHost.State)
        Me.lpicImage.Size = New System.Drawing.Size(96, 84)
        Me.lpicImage.TabIndex = 26
        Me.lpicImage.Visible = False
        '
        'frmScanFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(371, 152)
        Me.ControlBox = False
        Me.Controls.Add(Me.lpicImage)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.cmdAcquire)
        Me.Controls.Add(Me.cmbSource)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmScanFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scan Image"
        CType(Me.lpicImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdAcquire As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lpicImage As AxLTRASTERVIEWLib.AxLEADRasterView
End Class
