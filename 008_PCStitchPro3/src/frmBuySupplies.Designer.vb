<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuySupplies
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBuySupplies))
        Me.lvFlosses = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBuyFlosses = New System.Windows.Forms.Button()
        Me.lvMissingFlosses = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optShowFabrics = New System.Windows.Forms.RadioButton()
        Me.optNoFabric = New System.Windows.Forms.RadioButton()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblEXSLink = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvFlosses
        '
        Me.lvFlosses.CheckBoxes = True
        Me.lvFlosses.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvFlosses.FullRowSelect = True
        Me.lvFlosses.Location = New System.Drawing.Point(18, 67)
        Me.lvFlosses.MultiSelect = False
        Me.lvFlosses.Name = "lvFlosses"
        Me.lvFlosses.Size = New System.Drawing.Size(424, 211)
        Me.lvFlosses.TabIndex = 0
        Me.lvFlosses.UseCompatibleStateImageBehavior = False
        Me.lvFlosses.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Floss"
        Me.ColumnHeader1.Width = 280
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Price"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Qty"
        '
        'cmdBuyFlosses
        '
        Me.cmdBuyFlosses.Location = New System.Drawing.Point(345, 307)
        Me.cmdBuyFlosses.Name = "cmdBuyFlosses"
        Me.cmdBuyFlosses.Size = New System.Drawing.Size(97, 32)
        Me.cmdBuyFlosses.TabIndex = 1
        Me.cmdBuyFlosses.Text = "Order Supplies"
        Me.cmdBuyFlosses.UseVisualStyleBackColor = True
        '
        'lvMissingFlosses
        '
        Me.lvMissingFlosses.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader8})
        Me.lvMissingFlosses.Location = New System.Drawing.Point(23, 478)
        Me.lvMissingFlosses.Name = "lvMissingFlosses"
        Me.lvMissingFlosses.Size = New System.Drawing.Size(424, 86)
        Me.lvMissingFlosses.TabIndex = 2
        Me.lvMissingFlosses.TabStop = False
        Me.lvMissingFlosses.UseCompatibleStateImageBehavior = False
        Me.lvMissingFlosses.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Floss"
        Me.ColumnHeader5.Width = 340
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Qty"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 443)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(422, 32)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "The following supplies are not available from Needlework Outlet.  You will " & _
            "need to find them from another supplier."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optShowFabrics)
        Me.GroupBox1.Controls.Add(Me.optNoFabric)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 293)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(275, 111)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fabric"
        '
        'optShowFabrics
        '
        Me.optShowFabrics.Checked = True
        Me.optShowFabrics.Location = New System.Drawing.Point(23, 52)
        Me.optShowFabrics.Name = "optShowFabrics"
        Me.optShowFabrics.Size = New System.Drawing.Size(241, 47)
        Me.optShowFabrics.TabIndex = 2
        Me.optShowFabrics.TabStop = True
        Me.optShowFabrics.Text = "Let me choose from all fabrics available at Needlework Outlet"
        Me.optShowFabrics.UseVisualStyleBackColor = True
        '
        'optNoFabric
        '
        Me.optNoFabric.AutoSize = True
        Me.optNoFabric.Location = New System.Drawing.Point(23, 29)
        Me.optNoFabric.Name = "optNoFabric"
        Me.optNoFabric.Size = New System.Drawing.Size(168, 17)
        Me.optNoFabric.TabIndex = 0
        Me.optNoFabric.Text = "I don't want to purchase fabric"
        Me.optNoFabric.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(345, 360)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(97, 32)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblEXSLink
        '
        Me.lblEXSLink.LinkArea = New System.Windows.Forms.LinkArea(86, 23)
        Me.lblEXSLink.Location = New System.Drawing.Point(18, 19)
        Me.lblEXSLink.Name = "lblEXSLink"
        Me.lblEXSLink.Size = New System.Drawing.Size(427, 45)
        Me.lblEXSLink.TabIndex = 7
        Me.lblEXSLink.TabStop = True
        Me.lblEXSLink.Text = resources.GetString("lblEXSLink.Text")
        Me.lblEXSLink.UseCompatibleTextRendering = True
        '
        'frmBuySupplies
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 419)
        Me.Controls.Add(Me.lblEXSLink)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvMissingFlosses)
        Me.Controls.Add(Me.cmdBuyFlosses)
        Me.Controls.Add(Me.lvFlosses)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBuySupplies"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Order Supplies from Needlework Outlet"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvFlosses As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdBuyFlosses As System.Windows.Forms.Button
    Friend WithEvents lvMissingFlosses As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optShowFabrics As System.Windows.Forms.RadioButton
    Friend WithEvents optNoFabric As System.Windows.Forms.RadioButton
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblEXSLink As System.Windows.Forms.LinkLabel
End Class
