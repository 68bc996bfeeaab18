Partial Class frmPrintPreview
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintPreview))
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.bgDestination = New System.Windows.Forms.GroupBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnPrinterSetup = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.chkSelectedOnly = New System.Windows.Forms.CheckBox
        Me.cbPrintInfoSheet = New System.Windows.Forms.CheckBox
        Me.gbPages = New System.Windows.Forms.GroupBox
        Me.txtRangeTo = New System.Windows.Forms.NumericUpDown
        Me.txtRangeFrom = New System.Windows.Forms.NumericUpDown
        Me.rbRangeNone = New System.Windows.Forms.RadioButton
        Me.lblRangeTo = New System.Windows.Forms.Label
        Me.rbRangePages = New System.Windows.Forms.RadioButton
        Me.rbRangeAll = New System.Windows.Forms.RadioButton
        Me.lblRangeFrom = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.gbSizing = New System.Windows.Forms.GroupBox
        Me.txtOptimalSPI = New PCStitch_Pro_3.NumericTextBox
        Me.rbSizeOptimze = New System.Windows.Forms.RadioButton
        Me.txtPrintSizeFitToPage = New PCStitch_Pro_3.NumericTextBox
        Me.rbSizePageCount = New System.Windows.Forms.RadioButton
        Me.rbSizeFitToPAge = New System.Windows.Forms.RadioButton
        Me.txtSizeSPI = New PCStitch_Pro_3.NumericTextBox
        Me.rbSizeSPI = New System.Windows.Forms.RadioButton
        Me.gbPrintAs = New System.Windows.Forms.GroupBox
        Me.cmbLinesPrintAs = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbStitchesPrintAs = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ptGridOptions = New System.Windows.Forms.TabPage
        Me.gbOptions = New System.Windows.Forms.GroupBox
        Me.txtOverlap = New System.Windows.Forms.NumericUpDown
        Me.btnLineNumberSetup = New System.Windows.Forms.Button
        Me.cbGridPalDesc = New System.Windows.Forms.CheckBox
        Me.cbGridPalColor = New System.Windows.Forms.CheckBox
        Me.btnGridPalFont = New System.Windows.Forms.Button
        Me.btnGridLineSetup = New System.Windows.Forms.Button
        Me.cbLineNumbers = New System.Windows.Forms.CheckBox
        Me.cbGridlines = New System.Windows.Forms.CheckBox
        Me.cbOverlap = New System.Windows.Forms.CheckBox
        Me.cbNoteIcons = New System.Windows.Forms.CheckBox
        Me.cbPageNumbers = New System.Windows.Forms.CheckBox
        Me.cmbGridPalLocation = New System.Windows.Forms.ComboBox
        Me.lblPaletteOnGridPage = New System.Windows.Forms.Label
        Me.cbPaletteOnGridPage = New System.Windows.Forms.CheckBox
        Me.gbHeader = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbPrintCopyright = New System.Windows.Forms.CheckBox
        Me.btnFooterFont = New System.Windows.Forms.Button
        Me.lblFooterFont = New System.Windows.Forms.Label
        Me.cbPrintFooter = New System.Windows.Forms.CheckBox
        Me.txtFooterText = New System.Windows.Forms.TextBox
        Me.lblheaderinfo8 = New System.Windows.Forms.Label
        Me.lblheaderinfo7 = New System.Windows.Forms.Label
        Me.lblheaderinfo6 = New System.Windows.Forms.Label
        Me.lblheaderinfo5 = New System.Windows.Forms.Label
        Me.lblHeaderInfo4 = New System.Windows.Forms.Label
        Me.lblHeaderInfo3 = New System.Windows.Forms.Label
        Me.lblHeaderInfo2 = New System.Windows.Forms.Label
        Me.lblHeaderInfo1 = New System.Windows.Forms.Label
        Me.btnHeaderFont = New System.Windows.Forms.Button
        Me.lblHeaderFont = New System.Windows.Forms.Label
        Me.cbPrintHeader = New System.Windows.Forms.CheckBox
        Me.txtHeaderText = New System.Windows.Forms.TextBox
        Me.ptInfo = New System.Windows.Forms.TabPage
        Me.cbLEStrands = New System.Windows.Forms.CheckBox
        Me.cbInfoPrintInstNotes = New System.Windows.Forms.CheckBox
        Me.cbInfoPrintInstructions = New System.Windows.Forms.CheckBox
        Me.cbInfoPrintLegend = New System.Windows.Forms.CheckBox
        Me.cbInfoPrintNotes = New System.Windows.Forms.CheckBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.gbInfoSheet = New System.Windows.Forms.GroupBox
        Me.lblFlossMap2 = New System.Windows.Forms.Label
        Me.cmbDefaultFlossFamily = New System.Windows.Forms.ComboBox
        Me.lblFlossMap1 = New System.Windows.Forms.Label
        Me.rbFlossOption2 = New System.Windows.Forms.RadioButton
        Me.rbFlossOption1 = New System.Windows.Forms.RadioButton
        Me.cmbMapFamilies = New System.Windows.Forms.CheckedListBox
        Me.cbLEColor = New System.Windows.Forms.CheckBox
        Me.cbLEManuKey = New System.Windows.Forms.CheckBox
        Me.cbLEDescription = New System.Windows.Forms.CheckBox
        Me.lblLEFields = New System.Windows.Forms.Label
        Me.tpMargins = New System.Windows.Forms.TabPage
        Me.gbGridMargins = New System.Windows.Forms.GroupBox
        Me.txtMarginFooter = New System.Windows.Forms.NumericUpDown
        Me.txtMarginHeader = New System.Windows.Forms.NumericUpDown
        Me.txtMarginGridPalette = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.gbPageMargins = New System.Windows.Forms.GroupBox
        Me.txtMarginBottom = New System.Windows.Forms.NumericUpDown
        Me.txtMarginRight = New System.Windows.Forms.NumericUpDown
        Me.txtMarginLeft = New System.Windows.Forms.NumericUpDown
        Me.txtMarginTop = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPageMarginTop = New System.Windows.Forms.Label
        Me.txtRichText = New System.Windows.Forms.RichTextBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.bgDestination.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.gbPages.SuspendLayout()
        CType(Me.txtRangeTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRangeFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSizing.SuspendLayout()
        Me.gbPrintAs.SuspendLayout()
        Me.ptGridOptions.SuspendLayout()
        Me.gbOptions.SuspendLayout()
        CType(Me.txtOverlap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbHeader.SuspendLayout()
        Me.ptInfo.SuspendLayout()
        Me.gbInfoSheet.SuspendLayout()
        Me.tpMargins.SuspendLayout()
        Me.gbGridMargins.SuspendLayout()
        CType(Me.txtMarginFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginGridPalette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPageMargins.SuspendLayout()
        CType(Me.txtMarginBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(376, 346)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPreview.Location = New System.Drawing.Point(292, 346)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 25)
        Me.btnPreview.TabIndex = 1
        Me.btnPreview.Text = "Preview"
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(208, 346)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 25)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        '
        'bgDestination
        '
        Me.bgDestination.Controls.Add(Me.lblPrinter)
        Me.bgDestination.Controls.Add(Me.Label1)
        Me.bgDestination.Controls.Add(Me.btnPrinterSetup)
        Me.bgDestination.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bgDestination.Location = New System.Drawing.Point(68, 8)
        Me.bgDestination.Name = "bgDestination"
        Me.bgDestination.Size = New System.Drawing.Size(360, 60)
        Me.bgDestination.TabIndex = 3
        Me.bgDestination.TabStop = False
        Me.bgDestination.Text = "Destination"
        '
        'lblPrinter
        '
        Me.lblPrinter.BackColor = System.Drawing.SystemColors.Window
        Me.lblPrinter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrinter.Location = New System.Drawing.Point(64, 24)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(182, 20)
        Me.lblPrinter.TabIndex = 7
        Me.lblPrinter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPrinterSetup
        '
        Me.btnPrinterSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrinterSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrinterSetup.Location = New System.Drawing.Point(255, 19)
        Me.btnPrinterSetup.Name = "btnPrinterSetup"
        Me.btnPrinterSetup.Size = New System.Drawing.Size(99, 25)
        Me.btnPrinterSetup.TabIndex = 4
        Me.btnPrinterSetup.Text = "Printer Setup"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpGeneral)
        Me.TabControl1.Controls.Add(Me.ptGridOptions)
        Me.TabControl1.Controls.Add(Me.ptInfo)
        Me.TabControl1.Controls.Add(Me.tpMargins)
        Me.TabControl1.Location = New System.Drawing.Point(4, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(448, 332)
        Me.TabControl1.TabIndex = 5
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.chkSelectedOnly)
        Me.tpGeneral.Controls.Add(Me.cbPrintInfoSheet)
        Me.tpGeneral.Controls.Add(Me.gbPages)
        Me.tpGeneral.Controls.Add(Me.PictureBox1)
        Me.tpGeneral.Controls.Add(Me.gbSizing)
        Me.tpGeneral.Controls.Add(Me.bgDestination)
        Me.tpGeneral.Controls.Add(Me.gbPrintAs)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(440, 306)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        '
        'chkSelectedOnly
        '
        Me.chkSelectedOnly.Enabled = False
        Me.chkSelectedOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSelectedOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectedOnly.Location = New System.Drawing.Point(240, 248)
        Me.chkSelectedOnly.Name = "chkSelectedOnly"
        Me.chkSelectedOnly.Size = New System.Drawing.Size(172, 16)
        Me.chkSelectedOnly.TabIndex = 11
        Me.chkSelectedOnly.Text = "Print Selected Area Only"
        '
        'cbPrintInfoSheet
        '
        Me.cbPrintInfoSheet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintInfoSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPrintInfoSheet.Location = New System.Drawing.Point(240, 220)
        Me.cbPrintInfoSheet.Name = "cbPrintInfoSheet"
        Me.cbPrintInfoSheet.Size = New System.Drawing.Size(172, 16)
        Me.cbPrintInfoSheet.TabIndex = 10
        Me.cbPrintInfoSheet.Text = "Print the Information Sheet(s)"
        '
        'gbPages
        '
        Me.gbPages.Controls.Add(Me.txtRangeTo)
        Me.gbPages.Controls.Add(Me.txtRangeFrom)
        Me.gbPages.Controls.Add(Me.rbRangeNone)
        Me.gbPages.Controls.Add(Me.lblRangeTo)
        Me.gbPages.Controls.Add(Me.rbRangePages)
        Me.gbPages.Controls.Add(Me.rbRangeAll)
        Me.gbPages.Controls.Add(Me.lblRangeFrom)
        Me.gbPages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPages.Location = New System.Drawing.Point(228, 80)
        Me.gbPages.Name = "gbPages"
        Me.gbPages.Size = New System.Drawing.Size(200, 108)
        Me.gbPages.TabIndex = 9
        Me.gbPages.TabStop = False
        Me.gbPages.Text = "Grid Pages Print Range:"
        '
        'txtRangeTo
        '
        Me.txtRangeTo.Enabled = False
        Me.txtRangeTo.Location = New System.Drawing.Point(144, 40)
        Me.txtRangeTo.Name = "txtRangeTo"
        Me.txtRangeTo.Size = New System.Drawing.Size(46, 20)
        Me.txtRangeTo.TabIndex = 13
        Me.txtRangeTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRangeFrom
        '
        Me.txtRangeFrom.Enabled = False
        Me.txtRangeFrom.Location = New System.Drawing.Point(87, 40)
        Me.txtRangeFrom.Name = "txtRangeFrom"
        Me.txtRangeFrom.Size = New System.Drawing.Size(46, 20)
        Me.txtRangeFrom.TabIndex = 10
        Me.txtRangeFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rbRangeNone
        '
        Me.rbRangeNone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbRangeNone.Location = New System.Drawing.Point(12, 66)
        Me.rbRangeNone.Name = "rbRangeNone"
        Me.rbRangeNone.Size = New System.Drawing.Size(52, 16)
        Me.rbRangeNone.TabIndex = 15
        Me.rbRangeNone.Text = "None"
        '
        'lblRangeTo
        '
        Me.lblRangeTo.AutoSize = True
        Me.lblRangeTo.Enabled = False
        Me.lblRangeTo.Location = New System.Drawing.Point(144, 24)
        Me.lblRangeTo.Name = "lblRangeTo"
        Me.lblRangeTo.Size = New System.Drawing.Size(26, 13)
        Me.lblRangeTo.TabIndex = 14
        Me.lblRangeTo.Text = "To:"
        '
        'rbRangePages
        '
        Me.rbRangePages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbRangePages.Location = New System.Drawing.Point(12, 44)
        Me.rbRangePages.Name = "rbRangePages"
        Me.rbRangePages.Size = New System.Drawing.Size(56, 16)
        Me.rbRangePages.TabIndex = 11
        Me.rbRangePages.Text = "Pages"
        '
        'rbRangeAll
        '
        Me.rbRangeAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbRangeAll.Location = New System.Drawing.Point(12, 24)
        Me.rbRangeAll.Name = "rbRangeAll"
        Me.rbRangeAll.Size = New System.Drawing.Size(44, 16)
        Me.rbRangeAll.TabIndex = 10
        Me.rbRangeAll.Text = "All"
        '
        'lblRangeFrom
        '
        Me.lblRangeFrom.AutoSize = True
        Me.lblRangeFrom.Enabled = False
        Me.lblRangeFrom.Location = New System.Drawing.Point(87, 24)
        Me.lblRangeFrom.Name = "lblRangeFrom"
        Me.lblRangeFrom.Size = New System.Drawing.Size(34, 13)
        Me.lblRangeFrom.TabIndex = 6
        Me.lblRangeFrom.Text = "From"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 60)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'gbSizing
        '
        Me.gbSizing.Controls.Add(Me.txtOptimalSPI)
        Me.gbSizing.Controls.Add(Me.rbSizeOptimze)
        Me.gbSizing.Controls.Add(Me.txtPrintSizeFitToPage)
        Me.gbSizing.Controls.Add(Me.rbSizePageCount)
        Me.gbSizing.Controls.Add(Me.rbSizeFitToPAge)
        Me.gbSizing.Controls.Add(Me.txtSizeSPI)
        Me.gbSizing.Controls.Add(Me.rbSizeSPI)
        Me.gbSizing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSizing.Location = New System.Drawing.Point(8, 80)
        Me.gbSizing.Name = "gbSizing"
        Me.gbSizing.Size = New System.Drawing.Size(212, 108)
        Me.gbSizing.TabIndex = 4
        Me.gbSizing.TabStop = False
        Me.gbSizing.Text = "Sizing Options:"
        '
        'txtOptimalSPI
        '
        Me.txtOptimalSPI.Enabled = False
        Me.txtOptimalSPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOptimalSPI.Location = New System.Drawing.Point(168, 80)
        Me.txtOptimalSPI.MaxDecimalPlaces = 0
        Me.txtOptimalSPI.MaxIntegerPlaces = 3
        Me.txtOptimalSPI.Name = "txtOptimalSPI"
        Me.txtOptimalSPI.Size = New System.Drawing.Size(32, 20)
        Me.txtOptimalSPI.TabIndex = 21
        Me.txtOptimalSPI.Text = "0"
        Me.txtOptimalSPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOptimalSPI.Value = 0
        '
        'rbSizeOptimze
        '
        Me.rbSizeOptimze.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbSizeOptimze.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSizeOptimze.Location = New System.Drawing.Point(12, 84)
        Me.rbSizeOptimze.Name = "rbSizeOptimze"
        Me.rbSizeOptimze.Size = New System.Drawing.Size(156, 16)
        Me.rbSizeOptimze.TabIndex = 18
        Me.rbSizeOptimze.Text = "Automatic (Minimum SPI):"
        '
        'txtPrintSizeFitToPage
        '
        Me.txtPrintSizeFitToPage.Enabled = False
        Me.txtPrintSizeFitToPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintSizeFitToPage.Location = New System.Drawing.Point(168, 60)
        Me.txtPrintSizeFitToPage.MaxDecimalPlaces = 0
        Me.txtPrintSizeFitToPage.MaxIntegerPlaces = 3
        Me.txtPrintSizeFitToPage.Name = "txtPrintSizeFitToPage"
        Me.txtPrintSizeFitToPage.Size = New System.Drawing.Size(32, 20)
        Me.txtPrintSizeFitToPage.TabIndex = 17
        Me.txtPrintSizeFitToPage.Text = "0"
        Me.txtPrintSizeFitToPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrintSizeFitToPage.Value = 0
        '
        'rbSizePageCount
        '
        Me.rbSizePageCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbSizePageCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSizePageCount.Location = New System.Drawing.Point(12, 64)
        Me.rbSizePageCount.Name = "rbSizePageCount"
        Me.rbSizePageCount.Size = New System.Drawing.Size(156, 16)
        Me.rbSizePageCount.TabIndex = 15
        Me.rbSizePageCount.Text = "Fit To Page Count:"
        '
        'rbSizeFitToPAge
        '
        Me.rbSizeFitToPAge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbSizeFitToPAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSizeFitToPAge.Location = New System.Drawing.Point(12, 24)
        Me.rbSizeFitToPAge.Name = "rbSizeFitToPAge"
        Me.rbSizeFitToPAge.Size = New System.Drawing.Size(156, 16)
        Me.rbSizeFitToPAge.TabIndex = 14
        Me.rbSizeFitToPAge.Text = "Fit to a Single Page:"
        '
        'txtSizeSPI
        '
        Me.txtSizeSPI.Enabled = False
        Me.txtSizeSPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSizeSPI.Location = New System.Drawing.Point(168, 40)
        Me.txtSizeSPI.MaxDecimalPlaces = 0
        Me.txtSizeSPI.MaxIntegerPlaces = 3
        Me.txtSizeSPI.Name = "txtSizeSPI"
        Me.txtSizeSPI.Size = New System.Drawing.Size(32, 20)
        Me.txtSizeSPI.TabIndex = 13
        Me.txtSizeSPI.Text = "0"
        Me.txtSizeSPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSizeSPI.Value = 0
        '
        'rbSizeSPI
        '
        Me.rbSizeSPI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbSizeSPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSizeSPI.Location = New System.Drawing.Point(12, 44)
        Me.rbSizeSPI.Name = "rbSizeSPI"
        Me.rbSizeSPI.Size = New System.Drawing.Size(156, 16)
        Me.rbSizeSPI.TabIndex = 5
        Me.rbSizeSPI.Text = "Specific Stitches Per Inch:"
        '
        'gbPrintAs
        '
        Me.gbPrintAs.Controls.Add(Me.cmbLinesPrintAs)
        Me.gbPrintAs.Controls.Add(Me.Label7)
        Me.gbPrintAs.Controls.Add(Me.cmbStitchesPrintAs)
        Me.gbPrintAs.Controls.Add(Me.Label6)
        Me.gbPrintAs.Location = New System.Drawing.Point(8, 188)
        Me.gbPrintAs.Name = "gbPrintAs"
        Me.gbPrintAs.Size = New System.Drawing.Size(212, 108)
        Me.gbPrintAs.TabIndex = 8
        Me.gbPrintAs.TabStop = False
        '
        'cmbLinesPrintAs
        '
        Me.cmbLinesPrintAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLinesPrintAs.Location = New System.Drawing.Point(8, 76)
        Me.cmbLinesPrintAs.Name = "cmbLinesPrintAs"
        Me.cmbLinesPrintAs.Size = New System.Drawing.Size(196, 21)
        Me.cmbLinesPrintAs.TabIndex = 65
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 16)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "Print Lines As:"
        '
        'cmbStitchesPrintAs
        '
        Me.cmbStitchesPrintAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStitchesPrintAs.Location = New System.Drawing.Point(8, 32)
        Me.cmbStitchesPrintAs.Name = "cmbStitchesPrintAs"
        Me.cmbStitchesPrintAs.Size = New System.Drawing.Size(196, 21)
        Me.cmbStitchesPrintAs.TabIndex = 63
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Print Stitches As:"
        '
        'ptGridOptions
        '
        Me.ptGridOptions.Controls.Add(Me.gbOptions)
        Me.ptGridOptions.Controls.Add(Me.gbHeader)
        Me.ptGridOptions.Location = New System.Drawing.Point(4, 22)
        Me.ptGridOptions.Name = "ptGridOptions"
        Me.ptGridOptions.Size = New System.Drawing.Size(440, 306)
        Me.ptGridOptions.TabIndex = 1
        Me.ptGridOptions.Text = "Grid Page Options"
        '
        'gbOptions
        '
        Me.gbOptions.Controls.Add(Me.txtOverlap)
        Me.gbOptions.Controls.Add(Me.btnLineNumberSetup)
        Me.gbOptions.Controls.Add(Me.cbGridPalDesc)
        Me.gbOptions.Controls.Add(Me.cbGridPalColor)
        Me.gbOptions.Controls.Add(Me.btnGridPalFont)
        Me.gbOptions.Controls.Add(Me.btnGridLineSetup)
        Me.gbOptions.Controls.Add(Me.cbLineNumbers)
        Me.gbOptions.Controls.Add(Me.cbGridlines)
        Me.gbOptions.Controls.Add(Me.cbOverlap)
        Me.gbOptions.Controls.Add(Me.cbNoteIcons)
        Me.gbOptions.Controls.Add(Me.cbPageNumbers)
        Me.gbOptions.Controls.Add(Me.cmbGridPalLocation)
        Me.gbOptions.Controls.Add(Me.lblPaletteOnGridPage)
        Me.gbOptions.Controls.Add(Me.cbPaletteOnGridPage)
        Me.gbOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbOptions.Location = New System.Drawing.Point(272, 16)
        Me.gbOptions.Name = "gbOptions"
        Me.gbOptions.Size = New System.Drawing.Size(160, 276)
        Me.gbOptions.TabIndex = 8
        Me.gbOptions.TabStop = False
        Me.gbOptions.Text = "Options:"
        '
        'txtOverlap
        '
        Me.txtOverlap.Location = New System.Drawing.Point(120, 188)
        Me.txtOverlap.Name = "txtOverlap"
        Me.txtOverlap.Size = New System.Drawing.Size(32, 20)
        Me.txtOverlap.TabIndex = 80
        Me.txtOverlap.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnLineNumberSetup
        '
        Me.btnLineNumberSetup.BackgroundImage = CType(resources.GetObject("btnLineNumberSetup.BackgroundImage"), System.Drawing.Image)
        Me.btnLineNumberSetup.Location = New System.Drawing.Point(128, 236)
        Me.btnLineNumberSetup.Name = "btnLineNumberSetup"
        Me.btnLineNumberSetup.Size = New System.Drawing.Size(20, 20)
        Me.btnLineNumberSetup.TabIndex = 79
        Me.btnLineNumberSetup.Visible = False
        '
        'cbGridPalDesc
        '
        Me.cbGridPalDesc.Enabled = False
        Me.cbGridPalDesc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbGridPalDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGridPalDesc.Location = New System.Drawing.Point(32, 92)
        Me.cbGridPalDesc.Name = "cbGridPalDesc"
        Me.cbGridPalDesc.Size = New System.Drawing.Size(64, 20)
        Me.cbGridPalDesc.TabIndex = 77
        Me.cbGridPalDesc.Text = "Desc:"
        '
        'cbGridPalColor
        '
        Me.cbGridPalColor.Enabled = False
        Me.cbGridPalColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbGridPalColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGridPalColor.Location = New System.Drawing.Point(100, 92)
        Me.cbGridPalColor.Name = "cbGridPalColor"
        Me.cbGridPalColor.Size = New System.Drawing.Size(56, 20)
        Me.cbGridPalColor.TabIndex = 76
        Me.cbGridPalColor.Text = "Color:"
        '
        'btnGridPalFont
        '
        Me.btnGridPalFont.BackgroundImage = CType(resources.GetObject("btnGridPalFont.BackgroundImage"), System.Drawing.Image)
        Me.btnGridPalFont.Enabled = False
        Me.btnGridPalFont.Location = New System.Drawing.Point(128, 56)
        Me.btnGridPalFont.Name = "btnGridPalFont"
        Me.btnGridPalFont.Size = New System.Drawing.Size(20, 20)
        Me.btnGridPalFont.TabIndex = 74
        '
        'btnGridLineSetup
        '
        Me.btnGridLineSetup.BackgroundImage = CType(resources.GetObject("btnGridLineSetup.BackgroundImage"), System.Drawing.Image)
        Me.btnGridLineSetup.Location = New System.Drawing.Point(128, 212)
        Me.btnGridLineSetup.Name = "btnGridLineSetup"
        Me.btnGridLineSetup.Size = New System.Drawing.Size(20, 20)
        Me.btnGridLineSetup.TabIndex = 70
        Me.btnGridLineSetup.Visible = False
        '
        'cbLineNumbers
        '
        Me.cbLineNumbers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLineNumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLineNumbers.Location = New System.Drawing.Point(8, 236)
        Me.cbLineNumbers.Name = "cbLineNumbers"
        Me.cbLineNumbers.Size = New System.Drawing.Size(116, 20)
        Me.cbLineNumbers.TabIndex = 71
        Me.cbLineNumbers.Text = "Line Numbers"
        '
        'cbGridlines
        '
        Me.cbGridlines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbGridlines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGridlines.Location = New System.Drawing.Point(8, 212)
        Me.cbGridlines.Name = "cbGridlines"
        Me.cbGridlines.Size = New System.Drawing.Size(116, 20)
        Me.cbGridlines.TabIndex = 69
        Me.cbGridlines.Text = "Print Gridlines"
        '
        'cbOverlap
        '
        Me.cbOverlap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbOverlap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOverlap.Location = New System.Drawing.Point(8, 188)
        Me.cbOverlap.Name = "cbOverlap"
        Me.cbOverlap.Size = New System.Drawing.Size(116, 20)
        Me.cbOverlap.TabIndex = 68
        Me.cbOverlap.Text = "Overlap Pages"
        '
        'cbNoteIcons
        '
        Me.cbNoteIcons.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbNoteIcons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNoteIcons.Location = New System.Drawing.Point(8, 164)
        Me.cbNoteIcons.Name = "cbNoteIcons"
        Me.cbNoteIcons.Size = New System.Drawing.Size(128, 20)
        Me.cbNoteIcons.TabIndex = 67
        Me.cbNoteIcons.Text = "Note Icons"
        '
        'cbPageNumbers
        '
        Me.cbPageNumbers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPageNumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPageNumbers.Location = New System.Drawing.Point(8, 140)
        Me.cbPageNumbers.Name = "cbPageNumbers"
        Me.cbPageNumbers.Size = New System.Drawing.Size(128, 20)
        Me.cbPageNumbers.TabIndex = 66
        Me.cbPageNumbers.Text = "Page Numbers"
        '
        'cmbGridPalLocation
        '
        Me.cmbGridPalLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGridPalLocation.Enabled = False
        Me.cmbGridPalLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGridPalLocation.Location = New System.Drawing.Point(32, 64)
        Me.cmbGridPalLocation.Name = "cmbGridPalLocation"
        Me.cmbGridPalLocation.Size = New System.Drawing.Size(92, 21)
        Me.cmbGridPalLocation.TabIndex = 65
        '
        'lblPaletteOnGridPage
        '
        Me.lblPaletteOnGridPage.Enabled = False
        Me.lblPaletteOnGridPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaletteOnGridPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaletteOnGridPage.Location = New System.Drawing.Point(32, 48)
        Me.lblPaletteOnGridPage.Name = "lblPaletteOnGridPage"
        Me.lblPaletteOnGridPage.Size = New System.Drawing.Size(100, 16)
        Me.lblPaletteOnGridPage.TabIndex = 64
        Me.lblPaletteOnGridPage.Text = "Location / Font"
        '
        'cbPaletteOnGridPage
        '
        Me.cbPaletteOnGridPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPaletteOnGridPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPaletteOnGridPage.Location = New System.Drawing.Point(8, 28)
        Me.cbPaletteOnGridPage.Name = "cbPaletteOnGridPage"
        Me.cbPaletteOnGridPage.Size = New System.Drawing.Size(132, 16)
        Me.cbPaletteOnGridPage.TabIndex = 6
        Me.cbPaletteOnGridPage.Text = "Grid Page Palette"
        '
        'gbHeader
        '
        Me.gbHeader.Controls.Add(Me.Label11)
        Me.gbHeader.Controls.Add(Me.Label15)
        Me.gbHeader.Controls.Add(Me.Label4)
        Me.gbHeader.Controls.Add(Me.Label5)
        Me.gbHeader.Controls.Add(Me.Label2)
        Me.gbHeader.Controls.Add(Me.Label3)
        Me.gbHeader.Controls.Add(Me.cbPrintCopyright)
        Me.gbHeader.Controls.Add(Me.btnFooterFont)
        Me.gbHeader.Controls.Add(Me.lblFooterFont)
        Me.gbHeader.Controls.Add(Me.cbPrintFooter)
        Me.gbHeader.Controls.Add(Me.txtFooterText)
        Me.gbHeader.Controls.Add(Me.lblheaderinfo8)
        Me.gbHeader.Controls.Add(Me.lblheaderinfo7)
        Me.gbHeader.Controls.Add(Me.lblheaderinfo6)
        Me.gbHeader.Controls.Add(Me.lblheaderinfo5)
        Me.gbHeader.Controls.Add(Me.lblHeaderInfo4)
        Me.gbHeader.Controls.Add(Me.lblHeaderInfo3)
        Me.gbHeader.Controls.Add(Me.lblHeaderInfo2)
        Me.gbHeader.Controls.Add(Me.lblHeaderInfo1)
        Me.gbHeader.Controls.Add(Me.btnHeaderFont)
        Me.gbHeader.Controls.Add(Me.lblHeaderFont)
        Me.gbHeader.Controls.Add(Me.cbPrintHeader)
        Me.gbHeader.Controls.Add(Me.txtHeaderText)
        Me.gbHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbHeader.Location = New System.Drawing.Point(8, 16)
        Me.gbHeader.Name = "gbHeader"
        Me.gbHeader.Size = New System.Drawing.Size(252, 276)
        Me.gbHeader.TabIndex = 6
        Me.gbHeader.TabStop = False
        '
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(163, 199)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 86
        Me.Label11.Text = "= Print Time"
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(128, 199)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 16)
        Me.Label15.TabIndex = 85
        Me.Label15.Text = "<TM>"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(163, 183)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 84
        Me.Label4.Text = "= Print Date"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(128, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 16)
        Me.Label5.TabIndex = 83
        Me.Label5.Text = "<DT>"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(163, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "= Copyright"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(128, 165)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 16)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "<CR>"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbPrintCopyright
        '
        Me.cbPrintCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPrintCopyright.Location = New System.Drawing.Point(6, 236)
        Me.cbPrintCopyright.Name = "cbPrintCopyright"
        Me.cbPrintCopyright.Size = New System.Drawing.Size(228, 20)
        Me.cbPrintCopyright.TabIndex = 13
        Me.cbPrintCopyright.Text = "Print Copyright Below Grid"
        '
        'btnFooterFont
        '
        Me.btnFooterFont.BackgroundImage = CType(resources.GetObject("btnFooterFont.BackgroundImage"), System.Drawing.Image)
        Me.btnFooterFont.Location = New System.Drawing.Point(8, 132)
        Me.btnFooterFont.Name = "btnFooterFont"
        Me.btnFooterFont.Size = New System.Drawing.Size(20, 20)
        Me.btnFooterFont.TabIndex = 80
        '
        'lblFooterFont
        '
        Me.lblFooterFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooterFont.Location = New System.Drawing.Point(32, 136)
        Me.lblFooterFont.Name = "lblFooterFont"
        Me.lblFooterFont.Size = New System.Drawing.Size(208, 16)
        Me.lblFooterFont.TabIndex = 79
        Me.lblFooterFont.Text = "Font"
        '
        'cbPrintFooter
        '
        Me.cbPrintFooter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPrintFooter.Location = New System.Drawing.Point(8, 92)
        Me.cbPrintFooter.Name = "cbPrintFooter"
        Me.cbPrintFooter.Size = New System.Drawing.Size(232, 16)
        Me.cbPrintFooter.TabIndex = 78
        Me.cbPrintFooter.Text = "Print Footer on Grid Pages"
        '
        'txtFooterText
        '
        Me.txtFooterText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFooterText.Location = New System.Drawing.Point(8, 112)
        Me.txtFooterText.Name = "txtFooterText"
        Me.txtFooterText.Size = New System.Drawing.Size(232, 20)
        Me.txtFooterText.TabIndex = 77
        '
        'lblheaderinfo8
        '
        Me.lblheaderinfo8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblheaderinfo8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblheaderinfo8.Location = New System.Drawing.Point(48, 213)
        Me.lblheaderinfo8.Name = "lblheaderinfo8"
        Me.lblheaderinfo8.Size = New System.Drawing.Size(72, 16)
        Me.lblheaderinfo8.TabIndex = 76
        Me.lblheaderinfo8.Text = "= Company"
        '
        'lblheaderinfo7
        '
        Me.lblheaderinfo7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblheaderinfo7.Location = New System.Drawing.Point(22, 213)
        Me.lblheaderinfo7.Name = "lblheaderinfo7"
        Me.lblheaderinfo7.Size = New System.Drawing.Size(26, 16)
        Me.lblheaderinfo7.TabIndex = 75
        Me.lblheaderinfo7.Text = "<C>"
        Me.lblheaderinfo7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblheaderinfo6
        '
        Me.lblheaderinfo6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblheaderinfo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblheaderinfo6.Location = New System.Drawing.Point(48, 197)
        Me.lblheaderinfo6.Name = "lblheaderinfo6"
        Me.lblheaderinfo6.Size = New System.Drawing.Size(72, 16)
        Me.lblheaderinfo6.TabIndex = 74
        Me.lblheaderinfo6.Text = "= Web Site"
        '
        'lblheaderinfo5
        '
        Me.lblheaderinfo5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblheaderinfo5.Location = New System.Drawing.Point(22, 197)
        Me.lblheaderinfo5.Name = "lblheaderinfo5"
        Me.lblheaderinfo5.Size = New System.Drawing.Size(26, 16)
        Me.lblheaderinfo5.TabIndex = 73
        Me.lblheaderinfo5.Text = "<W>"
        Me.lblheaderinfo5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeaderInfo4
        '
        Me.lblHeaderInfo4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeaderInfo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderInfo4.Location = New System.Drawing.Point(48, 180)
        Me.lblHeaderInfo4.Name = "lblHeaderInfo4"
        Me.lblHeaderInfo4.Size = New System.Drawing.Size(56, 16)
        Me.lblHeaderInfo4.TabIndex = 72
        Me.lblHeaderInfo4.Text = "= Author"
        '
        'lblHeaderInfo3
        '
        Me.lblHeaderInfo3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeaderInfo3.Location = New System.Drawing.Point(22, 181)
        Me.lblHeaderInfo3.Name = "lblHeaderInfo3"
        Me.lblHeaderInfo3.Size = New System.Drawing.Size(28, 16)
        Me.lblHeaderInfo3.TabIndex = 71
        Me.lblHeaderInfo3.Text = "<A>"
        Me.lblHeaderInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeaderInfo2
        '
        Me.lblHeaderInfo2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeaderInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderInfo2.Location = New System.Drawing.Point(48, 164)
        Me.lblHeaderInfo2.Name = "lblHeaderInfo2"
        Me.lblHeaderInfo2.Size = New System.Drawing.Size(56, 16)
        Me.lblHeaderInfo2.TabIndex = 70
        Me.lblHeaderInfo2.Text = "= Title"
        '
        'lblHeaderInfo1
        '
        Me.lblHeaderInfo1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeaderInfo1.Location = New System.Drawing.Point(22, 165)
        Me.lblHeaderInfo1.Name = "lblHeaderInfo1"
        Me.lblHeaderInfo1.Size = New System.Drawing.Size(28, 16)
        Me.lblHeaderInfo1.TabIndex = 69
        Me.lblHeaderInfo1.Text = "<T>"
        Me.lblHeaderInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnHeaderFont
        '
        Me.btnHeaderFont.BackgroundImage = CType(resources.GetObject("btnHeaderFont.BackgroundImage"), System.Drawing.Image)
        Me.btnHeaderFont.Location = New System.Drawing.Point(8, 52)
        Me.btnHeaderFont.Name = "btnHeaderFont"
        Me.btnHeaderFont.Size = New System.Drawing.Size(20, 20)
        Me.btnHeaderFont.TabIndex = 68
        '
        'lblHeaderFont
        '
        Me.lblHeaderFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderFont.Location = New System.Drawing.Point(32, 56)
        Me.lblHeaderFont.Name = "lblHeaderFont"
        Me.lblHeaderFont.Size = New System.Drawing.Size(204, 16)
        Me.lblHeaderFont.TabIndex = 12
        Me.lblHeaderFont.Text = "Font "
        '
        'cbPrintHeader
        '
        Me.cbPrintHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPrintHeader.Location = New System.Drawing.Point(8, 12)
        Me.cbPrintHeader.Name = "cbPrintHeader"
        Me.cbPrintHeader.Size = New System.Drawing.Size(232, 16)
        Me.cbPrintHeader.TabIndex = 11
        Me.cbPrintHeader.Text = "Print Header on Grid Pages"
        '
        'txtHeaderText
        '
        Me.txtHeaderText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderText.Location = New System.Drawing.Point(8, 32)
        Me.txtHeaderText.Name = "txtHeaderText"
        Me.txtHeaderText.Size = New System.Drawing.Size(232, 20)
        Me.txtHeaderText.TabIndex = 10
        '
        'ptInfo
        '
        Me.ptInfo.Controls.Add(Me.cbLEStrands)
        Me.ptInfo.Controls.Add(Me.cbInfoPrintInstNotes)
        Me.ptInfo.Controls.Add(Me.cbInfoPrintInstructions)
        Me.ptInfo.Controls.Add(Me.cbInfoPrintLegend)
        Me.ptInfo.Controls.Add(Me.cbInfoPrintNotes)
        Me.ptInfo.Controls.Add(Me.Label44)
        Me.ptInfo.Controls.Add(Me.gbInfoSheet)
        Me.ptInfo.Controls.Add(Me.cbLEColor)
        Me.ptInfo.Controls.Add(Me.cbLEManuKey)
        Me.ptInfo.Controls.Add(Me.cbLEDescription)
        Me.ptInfo.Controls.Add(Me.lblLEFields)
        Me.ptInfo.Location = New System.Drawing.Point(4, 22)
        Me.ptInfo.Name = "ptInfo"
        Me.ptInfo.Size = New System.Drawing.Size(440, 306)
        Me.ptInfo.TabIndex = 2
        Me.ptInfo.Text = "Information Sheet"
        '
        'cbLEStrands
        '
        Me.cbLEStrands.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLEStrands.Location = New System.Drawing.Point(292, 188)
        Me.cbLEStrands.Name = "cbLEStrands"
        Me.cbLEStrands.Size = New System.Drawing.Size(124, 16)
        Me.cbLEStrands.TabIndex = 102
        Me.cbLEStrands.Text = "Strand Count"
        '
        'cbInfoPrintInstNotes
        '
        Me.cbInfoPrintInstNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInfoPrintInstNotes.Location = New System.Drawing.Point(292, 96)
        Me.cbInfoPrintInstNotes.Name = "cbInfoPrintInstNotes"
        Me.cbInfoPrintInstNotes.Size = New System.Drawing.Size(116, 16)
        Me.cbInfoPrintInstNotes.TabIndex = 101
        Me.cbInfoPrintInstNotes.Text = "Instruction Notes"
        '
        'cbInfoPrintInstructions
        '
        Me.cbInfoPrintInstructions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInfoPrintInstructions.Location = New System.Drawing.Point(292, 56)
        Me.cbInfoPrintInstructions.Name = "cbInfoPrintInstructions"
        Me.cbInfoPrintInstructions.Size = New System.Drawing.Size(116, 16)
        Me.cbInfoPrintInstructions.TabIndex = 100
        Me.cbInfoPrintInstructions.Text = "Instructions"
        '
        'cbInfoPrintLegend
        '
        Me.cbInfoPrintLegend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInfoPrintLegend.Location = New System.Drawing.Point(292, 36)
        Me.cbInfoPrintLegend.Name = "cbInfoPrintLegend"
        Me.cbInfoPrintLegend.Size = New System.Drawing.Size(116, 16)
        Me.cbInfoPrintLegend.TabIndex = 99
        Me.cbInfoPrintLegend.Text = "Legend"
        '
        'cbInfoPrintNotes
        '
        Me.cbInfoPrintNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInfoPrintNotes.Location = New System.Drawing.Point(292, 76)
        Me.cbInfoPrintNotes.Name = "cbInfoPrintNotes"
        Me.cbInfoPrintNotes.Size = New System.Drawing.Size(116, 16)
        Me.cbInfoPrintNotes.TabIndex = 98
        Me.cbInfoPrintNotes.Text = "Notes"
        '
        'Label44
        '
        Me.Label44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label44.Location = New System.Drawing.Point(264, 20)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(116, 16)
        Me.Label44.TabIndex = 97
        Me.Label44.Text = "Info Sheet Sections:"
        '
        'gbInfoSheet
        '
        Me.gbInfoSheet.Controls.Add(Me.lblFlossMap2)
        Me.gbInfoSheet.Controls.Add(Me.cmbDefaultFlossFamily)
        Me.gbInfoSheet.Controls.Add(Me.lblFlossMap1)
        Me.gbInfoSheet.Controls.Add(Me.rbFlossOption2)
        Me.gbInfoSheet.Controls.Add(Me.rbFlossOption1)
        Me.gbInfoSheet.Controls.Add(Me.cmbMapFamilies)
        Me.gbInfoSheet.Location = New System.Drawing.Point(8, 4)
        Me.gbInfoSheet.Name = "gbInfoSheet"
        Me.gbInfoSheet.Size = New System.Drawing.Size(240, 292)
        Me.gbInfoSheet.TabIndex = 1
        Me.gbInfoSheet.TabStop = False
        '
        'lblFlossMap2
        '
        Me.lblFlossMap2.Enabled = False
        Me.lblFlossMap2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFlossMap2.Location = New System.Drawing.Point(28, 112)
        Me.lblFlossMap2.Name = "lblFlossMap2"
        Me.lblFlossMap2.Size = New System.Drawing.Size(116, 16)
        Me.lblFlossMap2.TabIndex = 4
        Me.lblFlossMap2.Text = "Map Entries To:"
        '
        'cmbDefaultFlossFamily
        '
        Me.cmbDefaultFlossFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultFlossFamily.Enabled = False
        Me.cmbDefaultFlossFamily.Location = New System.Drawing.Point(28, 84)
        Me.cmbDefaultFlossFamily.Name = "cmbDefaultFlossFamily"
        Me.cmbDefaultFlossFamily.Size = New System.Drawing.Size(172, 21)
        Me.cmbDefaultFlossFamily.TabIndex = 3
        '
        'lblFlossMap1
        '
        Me.lblFlossMap1.Enabled = False
        Me.lblFlossMap1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFlossMap1.Location = New System.Drawing.Point(28, 68)
        Me.lblFlossMap1.Name = "lblFlossMap1"
        Me.lblFlossMap1.Size = New System.Drawing.Size(116, 16)
        Me.lblFlossMap1.TabIndex = 2
        Me.lblFlossMap1.Text = "Default Floss Family:"
        '
        'rbFlossOption2
        '
        Me.rbFlossOption2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbFlossOption2.Location = New System.Drawing.Point(8, 48)
        Me.rbFlossOption2.Name = "rbFlossOption2"
        Me.rbFlossOption2.Size = New System.Drawing.Size(224, 16)
        Me.rbFlossOption2.TabIndex = 1
        Me.rbFlossOption2.Tag = "1"
        Me.rbFlossOption2.Text = "Map flosses to multiple Families"
        '
        'rbFlossOption1
        '
        Me.rbFlossOption1.Checked = True
        Me.rbFlossOption1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbFlossOption1.Location = New System.Drawing.Point(8, 20)
        Me.rbFlossOption1.Name = "rbFlossOption1"
        Me.rbFlossOption1.Size = New System.Drawing.Size(224, 16)
        Me.rbFlossOption1.TabIndex = 0
        Me.rbFlossOption1.TabStop = True
        Me.rbFlossOption1.Tag = "0"
        Me.rbFlossOption1.Text = "Show only flosses in the Pattern"
        '
        'cmbMapFamilies
        '
        Me.cmbMapFamilies.CheckOnClick = True
        Me.cmbMapFamilies.Enabled = False
        Me.cmbMapFamilies.Location = New System.Drawing.Point(28, 128)
        Me.cmbMapFamilies.Name = "cmbMapFamilies"
        Me.cmbMapFamilies.Size = New System.Drawing.Size(168, 139)
        Me.cmbMapFamilies.TabIndex = 2
        '
        'cbLEColor
        '
        Me.cbLEColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLEColor.Location = New System.Drawing.Point(292, 168)
        Me.cbLEColor.Name = "cbLEColor"
        Me.cbLEColor.Size = New System.Drawing.Size(124, 16)
        Me.cbLEColor.TabIndex = 7
        Me.cbLEColor.Text = "Color"
        '
        'cbLEManuKey
        '
        Me.cbLEManuKey.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLEManuKey.Location = New System.Drawing.Point(292, 208)
        Me.cbLEManuKey.Name = "cbLEManuKey"
        Me.cbLEManuKey.Size = New System.Drawing.Size(124, 16)
        Me.cbLEManuKey.TabIndex = 8
        Me.cbLEManuKey.Text = "Manufacturer Key"
        '
        'cbLEDescription
        '
        Me.cbLEDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLEDescription.Location = New System.Drawing.Point(292, 228)
        Me.cbLEDescription.Name = "cbLEDescription"
        Me.cbLEDescription.Size = New System.Drawing.Size(124, 16)
        Me.cbLEDescription.TabIndex = 6
        Me.cbLEDescription.Text = "Description"
        '
        'lblLEFields
        '
        Me.lblLEFields.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLEFields.Location = New System.Drawing.Point(264, 148)
        Me.lblLEFields.Name = "lblLEFields"
        Me.lblLEFields.Size = New System.Drawing.Size(136, 16)
        Me.lblLEFields.TabIndex = 2
        Me.lblLEFields.Text = "Legend Fields:"
        '
        'tpMargins
        '
        Me.tpMargins.Controls.Add(Me.gbGridMargins)
        Me.tpMargins.Controls.Add(Me.gbPageMargins)
        Me.tpMargins.Location = New System.Drawing.Point(4, 22)
        Me.tpMargins.Name = "tpMargins"
        Me.tpMargins.Size = New System.Drawing.Size(440, 306)
        Me.tpMargins.TabIndex = 3
        Me.tpMargins.Text = "Margins"
        '
        'gbGridMargins
        '
        Me.gbGridMargins.Controls.Add(Me.txtMarginFooter)
        Me.gbGridMargins.Controls.Add(Me.txtMarginHeader)
        Me.gbGridMargins.Controls.Add(Me.txtMarginGridPalette)
        Me.gbGridMargins.Controls.Add(Me.Label12)
        Me.gbGridMargins.Controls.Add(Me.Label13)
        Me.gbGridMargins.Controls.Add(Me.Label14)
        Me.gbGridMargins.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbGridMargins.Location = New System.Drawing.Point(8, 152)
        Me.gbGridMargins.Name = "gbGridMargins"
        Me.gbGridMargins.Size = New System.Drawing.Size(188, 128)
        Me.gbGridMargins.TabIndex = 1
        Me.gbGridMargins.TabStop = False
        Me.gbGridMargins.Text = "Grid Page Margins:"
        '
        'txtMarginFooter
        '
        Me.txtMarginFooter.DecimalPlaces = 2
        Me.txtMarginFooter.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginFooter.Location = New System.Drawing.Point(128, 60)
        Me.txtMarginFooter.Name = "txtMarginFooter"
        Me.txtMarginFooter.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginFooter.TabIndex = 83
        '
        'txtMarginHeader
        '
        Me.txtMarginHeader.DecimalPlaces = 2
        Me.txtMarginHeader.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginHeader.Location = New System.Drawing.Point(128, 32)
        Me.txtMarginHeader.Name = "txtMarginHeader"
        Me.txtMarginHeader.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginHeader.TabIndex = 82
        '
        'txtMarginGridPalette
        '
        Me.txtMarginGridPalette.DecimalPlaces = 2
        Me.txtMarginGridPalette.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginGridPalette.Location = New System.Drawing.Point(128, 88)
        Me.txtMarginGridPalette.Name = "txtMarginGridPalette"
        Me.txtMarginGridPalette.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginGridPalette.TabIndex = 81
        '
        'Label12
        '
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(108, 20)
        Me.Label12.TabIndex = 76
        Me.Label12.Text = "Before Grid Palette:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 20)
        Me.Label13.TabIndex = 74
        Me.Label13.Text = "Before Footer:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(16, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 20)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "After Header:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbPageMargins
        '
        Me.gbPageMargins.Controls.Add(Me.txtMarginBottom)
        Me.gbPageMargins.Controls.Add(Me.txtMarginRight)
        Me.gbPageMargins.Controls.Add(Me.txtMarginLeft)
        Me.gbPageMargins.Controls.Add(Me.txtMarginTop)
        Me.gbPageMargins.Controls.Add(Me.Label10)
        Me.gbPageMargins.Controls.Add(Me.Label9)
        Me.gbPageMargins.Controls.Add(Me.Label8)
        Me.gbPageMargins.Controls.Add(Me.lblPageMarginTop)
        Me.gbPageMargins.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPageMargins.Location = New System.Drawing.Point(8, 16)
        Me.gbPageMargins.Name = "gbPageMargins"
        Me.gbPageMargins.Size = New System.Drawing.Size(188, 128)
        Me.gbPageMargins.TabIndex = 0
        Me.gbPageMargins.TabStop = False
        Me.gbPageMargins.Text = "Page Margins:"
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.DecimalPlaces = 2
        Me.txtMarginBottom.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginBottom.Location = New System.Drawing.Point(80, 95)
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginBottom.TabIndex = 83
        '
        'txtMarginRight
        '
        Me.txtMarginRight.DecimalPlaces = 2
        Me.txtMarginRight.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginRight.Location = New System.Drawing.Point(80, 70)
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginRight.TabIndex = 82
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.DecimalPlaces = 2
        Me.txtMarginLeft.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginLeft.Location = New System.Drawing.Point(80, 45)
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginLeft.TabIndex = 81
        '
        'txtMarginTop
        '
        Me.txtMarginTop.DecimalPlaces = 2
        Me.txtMarginTop.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginTop.Location = New System.Drawing.Point(80, 20)
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginTop.TabIndex = 80
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 99)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 78
        Me.Label10.Text = "Bottom:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 76
        Me.Label9.Text = "Right:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = "Left:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPageMarginTop
        '
        Me.lblPageMarginTop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPageMarginTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageMarginTop.Location = New System.Drawing.Point(16, 24)
        Me.lblPageMarginTop.Name = "lblPageMarginTop"
        Me.lblPageMarginTop.Size = New System.Drawing.Size(48, 16)
        Me.lblPageMarginTop.TabIndex = 1
        Me.lblPageMarginTop.Text = "Top:"
        Me.lblPageMarginTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRichText
        '
        Me.txtRichText.Location = New System.Drawing.Point(8, 344)
        Me.txtRichText.Name = "txtRichText"
        Me.txtRichText.Size = New System.Drawing.Size(184, 32)
        Me.txtRichText.TabIndex = 0
        Me.txtRichText.Text = ""
        Me.txtRichText.Visible = False
        '
        'frmPrintPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(463, 382)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtRichText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "frmPrintPreview"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print / Preview:"
        Me.bgDestination.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.gbPages.ResumeLayout(False)
        Me.gbPages.PerformLayout()
        CType(Me.txtRangeTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRangeFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSizing.ResumeLayout(False)
        Me.gbSizing.PerformLayout()
        Me.gbPrintAs.ResumeLayout(False)
        Me.ptGridOptions.ResumeLayout(False)
        Me.gbOptions.ResumeLayout(False)
        CType(Me.txtOverlap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbHeader.ResumeLayout(False)
        Me.gbHeader.PerformLayout()
        Me.ptInfo.ResumeLayout(False)
        Me.gbInfoSheet.ResumeLayout(False)
        Me.tpMargins.ResumeLayout(False)
        Me.gbGridMargins.ResumeLayout(False)
        CType(Me.txtMarginFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginGridPalette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPageMargins.ResumeLayout(False)
        CType(Me.txtMarginBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
