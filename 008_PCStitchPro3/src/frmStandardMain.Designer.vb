<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStandardMain
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStandardMain))
        Me.dpMainPanels = New AxXtremeDockingPane.AxDockingPane()
        Me.cbMainBars = New AxXtremeCommandBars.AxCommandBars()
        Me.imMainImages = New AxXtremeCommandBars.AxImageManager()
        Me.UcPattern = New PCStitch_Pro_3.ucPattern()
        Me.UcPVF = New PCStitch_Pro_3.ucPVF()
        Me.timSaveClock = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dpMainPanels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbMainBars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imMainImages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dpMainPanels
        '
        Me.dpMainPanels.Enabled = True
        Me.dpMainPanels.Location = New System.Drawing.Point(21, 53)
        Me.dpMainPanels.Name = "dpMainPanels"
        Me.dpMainPanels.OcxState = CType(resources.GetObject("dpMainPanels.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dpMainPanels.Size = New System.Drawing.Size(24, 24)
        Me.dpMainPanels.TabIndex = 3
        '
        'cbMainBars
        '
        Me.cbMainBars.Enabled = True
        Me.cbMainBars.Location = New System.Drawing.Point(21, 23)
        Me.cbMainBars.Name = "cbMainBars"
        Me.cbMainBars.OcxState = CType(resources.GetObject("cbMainBars.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cbMainBars.Size = New System.Drawing.Size(24, 24)
        Me.cbMainBars.TabIndex = 4
        '
        'imMainImages
        '
        Me.imMainImages.Enabled = True
        Me.imMainImages.Location = New System.Drawing.Point(21, 83)
        Me.imMainImages.Name = "imMainImages"
        Me.imMainImages.OcxState = CType(resources.GetObject("imMainImages.OcxState"), System.Windows.Forms.AxHost.State)
        Me.imMainImages.Size = New System.Drawing.Size(24, 24)
        Me.imMainImages.TabIndex = 5
        '
        'UcPattern
        '
        Me.UcPattern.AllowDrop = True
        Me.UcPattern.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.UcPattern.BackColor = System.Drawing.SystemColors.Control
        Me.UcPattern.Location = New System.Drawing.Point(120, 73)
        Me.UcPattern.Name = "UcPattern"
        Me.UcPattern.RulerDisplay = True
        Me.UcPattern.RulerUnitOfMeasure = PCStitch_Pro_3.aRuler.UnitsOfMeasure.[Inches]
        Me.UcPattern.Selector = Nothing
        Me.UcPattern.Size = New System.Drawing.Size(195, 156)
        Me.UcPattern.TabIndex = 6
        Me.UcPattern.thePattern = Nothing
        Me.UcPattern.WorkAreaBorder = 10
        '
        'UcPVF
        '
        Me.UcPVF.BackColor = System.Drawing.SystemColors.Control
        Me.UcPVF.Location = New System.Drawing.Point(387, 101)
        Me.UcPVF.Name = "UcPVF"
        Me.UcPVF.Size = New System.Drawing.Size(360, 338)
        Me.UcPVF.TabIndex = 7
        Me.UcPVF.thePVFFile = Nothing
        Me.UcPVF.Visible = False
        '
        'timSaveClock
        '
        Me.timSaveClock.Enabled = True
        Me.timSaveClock.Interval = 5000
        '
        'frmStandardMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 645)
        Me.Controls.Add(Me.UcPVF)
        Me.Controls.Add(Me.UcPattern)
        Me.Controls.Add(Me.imMainImages)
        Me.Controls.Add(Me.cbMainBars)
        Me.Controls.Add(Me.dpMainPanels)
        Me.Name = "frmStandardMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PCStitch"
        CType(Me.dpMainPanels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbMainBars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imMainImages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dpMainPanels As AxXtremeDockingPane.AxDockingPane
    Friend WithEvents cbMainBars As AxXtremeCommandBars.AxCommandBars
    Friend WithEvents imMainImages As AxXtremeCommandBars.AxImageManager
    Friend WithEvents UcPattern As PCStitch_Pro_3.ucPattern
    Friend WithEvents UcPVF As PCStitch_Pro_3.ucPVF
    Friend WithEvents timSaveClock As System.Windows.Forms.Timer
#End Region
End Class
