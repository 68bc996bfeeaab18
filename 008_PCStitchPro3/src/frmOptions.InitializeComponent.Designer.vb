Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.tvOptions = New System.Windows.Forms.TreeView()
        Me.ilImages = New System.Windows.Forms.ImageList(Me.components)
        Me.gbGeneral = New System.Windows.Forms.GroupBox()
        Me.cmbDefaultUnits = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.rbStartUpN = New System.Windows.Forms.RadioButton()
        Me.rbStartUpX = New System.Windows.Forms.RadioButton()
        Me.rbStartUpW = New System.Windows.Forms.RadioButton()
        Me.rbStartUpO = New System.Windows.Forms.RadioButton()
        Me.rbStartUpD = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbOptions = New System.Windows.Forms.GroupBox()
        Me.btnClothColor = New System.Windows.Forms.Button()
        Me.cmbClothColor = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCCY = New PCStitch_Pro_3.NumericTextBox()
        Me.txtCCX = New PCStitch_Pro_3.NumericTextBox()
        Me.txtHeight = New PCStitch_Pro_3.NumericTextBox()
        Me.txtWidth = New PCStitch_Pro_3.NumericTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.rbInches = New System.Windows.Forms.RadioButton()
        Me.rbStitches = New System.Windows.Forms.RadioButton()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.chkCCSquare = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCCY = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtBoldGridLineWidth = New System.Windows.Forms.NumericUpDown()
        Me.txtNormalGridLineWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtBoldGridLineAtY = New PCStitch_Pro_3.NumericTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtBoldGridLineAtX = New PCStitch_Pro_3.NumericTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnBoldGridLineColor = New System.Windows.Forms.Button()
        Me.btnNormalGridLineColor = New System.Windows.Forms.Button()
        Me.cmbBoldGridLineColor = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkDisplayGridLines = New System.Windows.Forms.CheckBox()
        Me.cmbNormalGridLineColor = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblGroupDescription = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.gbSecurity = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnImage = New System.Windows.Forms.Button()
        Me.lblLogoPath = New PCStitch_Pro_3.ucTrimLabel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtWebSite = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtCopyright = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtAuthor = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSaveReminder = New System.Windows.Forms.NumericUpDown()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.chkFlexibleBS = New System.Windows.Forms.CheckBox()
        Me.cmbRulerUofM = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbDisplayRulers = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbPrintInfoSheet = New System.Windows.Forms.CheckBox()
        Me.cmbLinesPrintAs = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbStitchesPrintAs = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtOptimalSPI = New PCStitch_Pro_3.NumericTextBox()
        Me.rbSizeOptimze = New System.Windows.Forms.RadioButton()
        Me.txtPrintSizeFitToPage = New PCStitch_Pro_3.NumericTextBox()
        Me.rbSizePageCount = New System.Windows.Forms.RadioButton()
        Me.rbSizeFitToPAge = New System.Windows.Forms.RadioButton()
        Me.txtSizeSPI = New PCStitch_Pro_3.NumericTextBox()
        Me.rbSizeSPI = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cmbSSCCtlLeft = New System.Windows.Forms.ComboBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.cmbSSCShiftLeft = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.cmbSSCAltLeft = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cmbSSCCtlRight = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.cmbSSCShiftRight = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.cmbSSCAltRight = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cmbSSCNoneRight = New System.Windows.Forms.ComboBox()
        Me.lblsscRight = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.gpFooter = New System.Windows.Forms.GroupBox()
        Me.btnFooterFont = New System.Windows.Forms.Button()
        Me.lblFooterFont = New PCStitch_Pro_3.ucTrimLabel()
        Me.cbPrintFooter = New System.Windows.Forms.CheckBox()
        Me.txtFooterText = New System.Windows.Forms.TextBox()
        Me.gpHeader = New System.Windows.Forms.GroupBox()
        Me.btnHeaderFont = New System.Windows.Forms.Button()
        Me.lblHeaderFont = New PCStitch_Pro_3.ucTrimLabel()
        Me.cbPrintHeader = New System.Windows.Forms.CheckBox()
        Me.txtHeaderText = New System.Windows.Forms.TextBox()
        Me.lblHeaderInfo1 = New System.Windows.Forms.Label()
        Me.lblHeaderInfo2 = New System.Windows.Forms.Label()
        Me.lblHeaderInfo4 = New System.Windows.Forms.Label()
        Me.lblHeaderInfo3 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lblOverlapColor2 = New System.Windows.Forms.Label()
        Me.lblOverlapColor1 = New System.Windows.Forms.Label()
        Me.btnOverlapColor2 = New System.Windows.Forms.Button()
        Me.btnOverlapColor1 = New System.Windows.Forms.Button()
        Me.cmbOverlapHatch = New System.Windows.Forms.ComboBox()
        Me.lblOverlapHatch = New System.Windows.Forms.Label()
        Me.txtOverlap = New System.Windows.Forms.NumericUpDown()
        Me.lblPOGPFont2 = New PCStitch_Pro_3.ucTrimLabel()
        Me.lblPOGPFont1 = New System.Windows.Forms.Label()
        Me.cbPrintCopyright = New System.Windows.Forms.CheckBox()
        Me.btnLineNumbers = New System.Windows.Forms.Button()
        Me.cbGridPalDesc = New System.Windows.Forms.CheckBox()
        Me.cbGridPalColor = New System.Windows.Forms.CheckBox()
        Me.btnGridPalFont = New System.Windows.Forms.Button()
        Me.cbLineNumbers = New System.Windows.Forms.CheckBox()
        Me.cbOverlap = New System.Windows.Forms.CheckBox()
        Me.cbNoteIcons = New System.Windows.Forms.CheckBox()
        Me.cbPageNumbers = New System.Windows.Forms.CheckBox()
        Me.cmbGridPalLocation = New System.Windows.Forms.ComboBox()
        Me.lblPOGPLocation = New System.Windows.Forms.Label()
        Me.cbPaletteOnGridPage = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblFlossMap2 = New System.Windows.Forms.Label()
        Me.cmbDefaultFlossFamily = New System.Windows.Forms.ComboBox()
        Me.lblFlossMap1 = New System.Windows.Forms.Label()
        Me.rbFlossOption2 = New System.Windows.Forms.RadioButton()
        Me.rbFlossOption1 = New System.Windows.Forms.RadioButton()
        Me.cmbMapFamilies = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.btnPBoldGridLineColor = New System.Windows.Forms.Button()
        Me.btnPNormalGridLineColor = New System.Windows.Forms.Button()
        Me.cmbPBoldGridLineColor = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtPBoldGridLineWidth = New PCStitch_Pro_3.NumericTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cbPrintGridLines = New System.Windows.Forms.CheckBox()
        Me.cmbPNormalGridLineColor = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtPNormalGridLineWidth = New PCStitch_Pro_3.NumericTextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cbLEStrands = New System.Windows.Forms.CheckBox()
        Me.cbInfoPrintInstNotes = New System.Windows.Forms.CheckBox()
        Me.cbInfoPrintInstructions = New System.Windows.Forms.CheckBox()
        Me.cbInfoPrintLegend = New System.Windows.Forms.CheckBox()
        Me.cbInfoPrintNotes = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblInfoSheetHeaderFont = New PCStitch_Pro_3.ucTrimLabel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.btnInfoSheetHeaderFont = New System.Windows.Forms.Button()
        Me.lblLegendFont = New PCStitch_Pro_3.ucTrimLabel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.btnLegendFont = New System.Windows.Forms.Button()
        Me.lblInfoSheetFont = New PCStitch_Pro_3.ucTrimLabel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.btnInfoSheetFont = New System.Windows.Forms.Button()
        Me.cbLEManuKey = New System.Windows.Forms.CheckBox()
        Me.cbLEColor = New System.Windows.Forms.CheckBox()
        Me.cbLEDescription = New System.Windows.Forms.CheckBox()
        Me.lblLegendFields = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.txtMarginFooter = New System.Windows.Forms.NumericUpDown()
        Me.txtMarginHeader = New System.Windows.Forms.NumericUpDown()
        Me.txtMarginGridPalette = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.gbPageMargins = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblPageMarginTop = New System.Windows.Forms.Label()
        Me.txtMarginTop = New System.Windows.Forms.NumericUpDown()
        Me.txtMarginLeft = New System.Windows.Forms.NumericUpDown()
        Me.txtMarginRight = New System.Windows.Forms.NumericUpDown()
        Me.txtMarginBottom = New System.Windows.Forms.NumericUpDown()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtHighlightSetting = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.chkEmbedFonts = New System.Windows.Forms.CheckBox()
        Me.lblDefaultSymbolFont = New PCStitch_Pro_3.ucTrimLabel()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.btnDefaultSymbolFont = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.chkUseSystemSizes = New System.Windows.Forms.CheckBox()
        Me.txtDefBSWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtDefBeadHeight = New System.Windows.Forms.NumericUpDown()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtDefBeadWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtDefFKnotWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.ColorDialog = New PCStitch_Pro_3.MRColorDialog()
        Me.gbGeneral.SuspendLayout()
        Me.gbOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtBoldGridLineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNormalGridLineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSecurity.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtSaveReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.gpFooter.SuspendLayout()
        Me.gpHeader.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.txtOverlap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.txtMarginFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginGridPalette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPageMargins.SuspendLayout()
        CType(Me.txtMarginTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMarginBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        CType(Me.txtHighlightSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.txtDefBSWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDefBeadHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDefBeadWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDefFKnotWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tvOptions
        '
        Me.tvOptions.HotTracking = True
        Me.tvOptions.Location = New System.Drawing.Point(8, 8)
        Me.tvOptions.Name = "tvOptions"
        Me.tvOptions.ShowLines = False
        Me.tvOptions.Size = New System.Drawing.Size(180, 264)
        Me.tvOptions.TabIndex = 0
        '
        'ilImages
        '
        Me.ilImages.ImageStream = CType(resources.GetObject("ilImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilImages.TransparentColor = System.Drawing.Color.Red
        Me.ilImages.Images.SetKeyName(0, "")
        Me.ilImages.Images.SetKeyName(1, "")
        Me.ilImages.Images.SetKeyName(2, "")
        Me.ilImages.Images.SetKeyName(3, "")
        '
        'gbGeneral
        '
        Me.gbGeneral.Controls.Add(Me.cmbDefaultUnits)
        Me.gbGeneral.Controls.Add(Me.Label27)
        Me.gbGeneral.Controls.Add(Me.rbStartUpN)
        Me.gbGeneral.Controls.Add(Me.rbStartUpX)
        Me.gbGeneral.Controls.Add(Me.rbStartUpW)
        Me.gbGeneral.Controls.Add(Me.rbStartUpO)
        Me.gbGeneral.Controls.Add(Me.rbStartUpD)
        Me.gbGeneral.Controls.Add(Me.Label2)
        Me.gbGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbGeneral.Location = New System.Drawing.Point(665, 6)
        Me.gbGeneral.Name = "gbGeneral"
        Me.gbGeneral.Size = New System.Drawing.Size(300, 232)
        Me.gbGeneral.TabIndex = 1
        Me.gbGeneral.TabStop = False
        Me.gbGeneral.Tag = "51"
        '
        'cmbDefaultUnits
        '
        Me.cmbDefaultUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultUnits.Location = New System.Drawing.Point(138, 165)
        Me.cmbDefaultUnits.Name = "cmbDefaultUnits"
        Me.cmbDefaultUnits.Size = New System.Drawing.Size(114, 21)
        Me.cmbDefaultUnits.TabIndex = 6
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(16, 170)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(122, 13)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Default Unit of Measure:"
        '
        'rbStartUpN
        '
        Me.rbStartUpN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbStartUpN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStartUpN.Location = New System.Drawing.Point(36, 92)
        Me.rbStartUpN.Name = "rbStartUpN"
        Me.rbStartUpN.Size = New System.Drawing.Size(240, 16)
        Me.rbStartUpN.TabIndex = 3
        Me.rbStartUpN.Text = "Display the New Pattern dialog"
        '
        'rbStartUpX
        '
        Me.rbStartUpX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbStartUpX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStartUpX.Location = New System.Drawing.Point(36, 132)
        Me.rbStartUpX.Name = "rbStartUpX"
        Me.rbStartUpX.Size = New System.Drawing.Size(240, 16)
        Me.rbStartUpX.TabIndex = 5
        Me.rbStartUpX.Text = "Do Nothing"
        '
        'rbStartUpW
        '
        Me.rbStartUpW.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbStartUpW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStartUpW.Location = New System.Drawing.Point(36, 52)
        Me.rbStartUpW.Name = "rbStartUpW"
        Me.rbStartUpW.Size = New System.Drawing.Size(240, 16)
        Me.rbStartUpW.TabIndex = 1
        Me.rbStartUpW.Text = "Display the Welcome screen"
        '
        'rbStartUpO
        '
        Me.rbStartUpO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbStartUpO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStartUpO.Location = New System.Drawing.Point(36, 72)
        Me.rbStartUpO.Name = "rbStartUpO"
        Me.rbStartUpO.Size = New System.Drawing.Size(240, 16)
        Me.rbStartUpO.TabIndex = 2
        Me.rbStartUpO.Text = "Display the Open pattern dialog"
        '
        'rbStartUpD
        '
        Me.rbStartUpD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbStartUpD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStartUpD.Location = New System.Drawing.Point(36, 112)
        Me.rbStartUpD.Name = "rbStartUpD"
        Me.rbStartUpD.Size = New System.Drawing.Size(240, 16)
        Me.rbStartUpD.TabIndex = 4
        Me.rbStartUpD.Text = "Create a new pattern with Default settings"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "At Start Up:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(332, 280)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 110
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(416, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 111
        Me.btnCancel.Text = "Cancel"
        '
        'gbOptions
        '
        Me.gbOptions.Controls.Add(Me.btnClothColor)
        Me.gbOptions.Controls.Add(Me.cmbClothColor)
        Me.gbOptions.Controls.Add(Me.Label15)
        Me.gbOptions.Controls.Add(Me.Label4)
        Me.gbOptions.Controls.Add(Me.txtCCY)
        Me.gbOptions.Controls.Add(Me.txtCCX)
        Me.gbOptions.Controls.Add(Me.txtHeight)
        Me.gbOptions.Controls.Add(Me.txtWidth)
        Me.gbOptions.Controls.Add(Me.Label5)
        Me.gbOptions.Controls.Add(Me.lblHeight)
        Me.gbOptions.Controls.Add(Me.rbInches)
        Me.gbOptions.Controls.Add(Me.rbStitches)
        Me.gbOptions.Controls.Add(Me.lblWidth)
        Me.gbOptions.Controls.Add(Me.chkCCSquare)
        Me.gbOptions.Controls.Add(Me.Label3)
        Me.gbOptions.Controls.Add(Me.lblCCY)
        Me.gbOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbOptions.Location = New System.Drawing.Point(813, 37)
        Me.gbOptions.Name = "gbOptions"
        Me.gbOptions.Size = New System.Drawing.Size(300, 235)
        Me.gbOptions.TabIndex = 5
        Me.gbOptions.TabStop = False
        Me.gbOptions.Tag = "41"
        '
        'btnClothColor
        '
        Me.btnClothColor.BackgroundImage = CType(resources.GetObject("btnClothColor.BackgroundImage"), System.Drawing.Image)
        Me.btnClothColor.Location = New System.Drawing.Point(260, 188)
        Me.btnClothColor.Name = "btnClothColor"
        Me.btnClothColor.Size = New System.Drawing.Size(20, 20)
        Me.btnClothColor.TabIndex = 15
        '
        'cmbClothColor
        '
        Me.cmbClothColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClothColor.Location = New System.Drawing.Point(128, 188)
        Me.cmbClothColor.Name = "cmbClothColor"
        Me.cmbClothColor.Size = New System.Drawing.Size(128, 21)
        Me.cmbClothColor.TabIndex = 14
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 192)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(108, 16)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "Cloth Color:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Size By:"
        '
        'txtCCY
        '
        Me.txtCCY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCY.Location = New System.Drawing.Point(228, 144)
        Me.txtCCY.MaxDecimalPlaces = 0
        Me.txtCCY.MaxIntegerPlaces = 3
        Me.txtCCY.Name = "txtCCY"
        Me.txtCCY.Size = New System.Drawing.Size(48, 20)
        Me.txtCCY.TabIndex = 13
        Me.txtCCY.Text = "0"
        Me.txtCCY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCCY.Value = 0.0R
        '
        'txtCCX
        '
        Me.txtCCX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCX.Location = New System.Drawing.Point(228, 120)
        Me.txtCCX.MaxDecimalPlaces = 0
        Me.txtCCX.MaxIntegerPlaces = 3
        Me.txtCCX.Name = "txtCCX"
        Me.txtCCX.Size = New System.Drawing.Size(48, 20)
        Me.txtCCX.TabIndex = 12
        Me.txtCCX.Text = "0"
        Me.txtCCX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCCX.Value = 0.0R
        '
        'txtHeight
        '
        Me.txtHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeight.Location = New System.Drawing.Point(228, 66)
        Me.txtHeight.MaxDecimalPlaces = 0
        Me.txtHeight.MaxIntegerPlaces = 3
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(48, 20)
        Me.txtHeight.TabIndex = 10
        Me.txtHeight.Text = "0"
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHeight.Value = 0.0R
        '
        'txtWidth
        '
        Me.txtWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth.Location = New System.Drawing.Point(228, 42)
        Me.txtWidth.MaxDecimalPlaces = 0
        Me.txtWidth.MaxIntegerPlaces = 3
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(48, 20)
        Me.txtWidth.TabIndex = 9
        Me.txtWidth.Text = "0"
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWidth.Value = 0.0R
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(96, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 15)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Square Weave:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeight
        '
        Me.lblHeight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(168, 69)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(52, 16)
        Me.lblHeight.TabIndex = 21
        Me.lblHeight.Text = "Height:"
        Me.lblHeight.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'rbInches
        '
        Me.rbInches.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbInches.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbInches.Location = New System.Drawing.Point(27, 60)
        Me.rbInches.Name = "rbInches"
        Me.rbInches.Size = New System.Drawing.Size(88, 16)
        Me.rbInches.TabIndex = 8
        Me.rbInches.Text = "Inches:"
        '
        'rbStitches
        '
        Me.rbStitches.Checked = True
        Me.rbStitches.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbStitches.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStitches.Location = New System.Drawing.Point(27, 40)
        Me.rbStitches.Name = "rbStitches"
        Me.rbStitches.Size = New System.Drawing.Size(84, 16)
        Me.rbStitches.TabIndex = 7
        Me.rbStitches.TabStop = True
        Me.rbStitches.Text = "Stitches"
        '
        'lblWidth
        '
        Me.lblWidth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(168, 45)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(52, 16)
        Me.lblWidth.TabIndex = 18
        Me.lblWidth.Text = "Width:"
        Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkCCSquare
        '
        Me.chkCCSquare.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkCCSquare.Checked = True
        Me.chkCCSquare.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCCSquare.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCCSquare.Location = New System.Drawing.Point(228, 96)
        Me.chkCCSquare.Name = "chkCCSquare"
        Me.chkCCSquare.Size = New System.Drawing.Size(24, 16)
        Me.chkCCSquare.TabIndex = 11
        Me.chkCCSquare.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(96, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 15)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Horizontal Cloth Count"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCCY
        '
        Me.lblCCY.Enabled = False
        Me.lblCCY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCCY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCY.Location = New System.Drawing.Point(92, 147)
        Me.lblCCY.Name = "lblCCY"
        Me.lblCCY.Size = New System.Drawing.Size(128, 15)
        Me.lblCCY.TabIndex = 22
        Me.lblCCY.Text = "Vertical Cloth Count:"
        Me.lblCCY.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtBoldGridLineWidth)
        Me.GroupBox1.Controls.Add(Me.txtNormalGridLineWidth)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtBoldGridLineAtY)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtBoldGridLineAtX)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.btnBoldGridLineColor)
        Me.GroupBox1.Controls.Add(Me.btnNormalGridLineColor)
        Me.GroupBox1.Controls.Add(Me.cmbBoldGridLineColor)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.chkDisplayGridLines)
        Me.GroupBox1.Controls.Add(Me.cmbNormalGridLineColor)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(738, 126)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "42"
        '
        'txtBoldGridLineWidth
        '
        Me.txtBoldGridLineWidth.Location = New System.Drawing.Point(164, 108)
        Me.txtBoldGridLineWidth.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtBoldGridLineWidth.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtBoldGridLineWidth.Name = "txtBoldGridLineWidth"
        Me.txtBoldGridLineWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtBoldGridLineWidth.TabIndex = 27
        Me.txtBoldGridLineWidth.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'txtNormalGridLineWidth
        '
        Me.txtNormalGridLineWidth.Location = New System.Drawing.Point(164, 48)
        Me.txtNormalGridLineWidth.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtNormalGridLineWidth.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtNormalGridLineWidth.Name = "txtNormalGridLineWidth"
        Me.txtNormalGridLineWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtNormalGridLineWidth.TabIndex = 24
        Me.txtNormalGridLineWidth.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(204, 200)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 42
        Me.Label13.Text = "Stitches."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBoldGridLineAtY
        '
        Me.txtBoldGridLineAtY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoldGridLineAtY.Location = New System.Drawing.Point(168, 196)
        Me.txtBoldGridLineAtY.MaxDecimalPlaces = 0
        Me.txtBoldGridLineAtY.MaxIntegerPlaces = 3
        Me.txtBoldGridLineAtY.Name = "txtBoldGridLineAtY"
        Me.txtBoldGridLineAtY.Size = New System.Drawing.Size(28, 20)
        Me.txtBoldGridLineAtY.TabIndex = 31
        Me.txtBoldGridLineAtY.Text = "0"
        Me.txtBoldGridLineAtY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBoldGridLineAtY.Value = 0.0R
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(19, 200)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(133, 13)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "Horizontal Bold Line every:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(204, 176)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "Stitches."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBoldGridLineAtX
        '
        Me.txtBoldGridLineAtX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoldGridLineAtX.Location = New System.Drawing.Point(168, 172)
        Me.txtBoldGridLineAtX.MaxDecimalPlaces = 0
        Me.txtBoldGridLineAtX.MaxIntegerPlaces = 3
        Me.txtBoldGridLineAtX.Name = "txtBoldGridLineAtX"
        Me.txtBoldGridLineAtX.Size = New System.Drawing.Size(28, 20)
        Me.txtBoldGridLineAtX.TabIndex = 30
        Me.txtBoldGridLineAtX.Text = "0"
        Me.txtBoldGridLineAtX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBoldGridLineAtX.Value = 0.0R
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(31, 176)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 13)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Vertical Bold Line every:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBoldGridLineColor
        '
        Me.btnBoldGridLineColor.BackgroundImage = CType(resources.GetObject("btnBoldGridLineColor.BackgroundImage"), System.Drawing.Image)
        Me.btnBoldGridLineColor.Location = New System.Drawing.Point(272, 132)
        Me.btnBoldGridLineColor.Name = "btnBoldGridLineColor"
        Me.btnBoldGridLineColor.Size = New System.Drawing.Size(20, 20)
        Me.btnBoldGridLineColor.TabIndex = 29
        '
        'btnNormalGridLineColor
        '
        Me.btnNormalGridLineColor.BackgroundImage = CType(resources.GetObject("btnNormalGridLineColor.BackgroundImage"), System.Drawing.Image)
        Me.btnNormalGridLineColor.Location = New System.Drawing.Point(272, 72)
        Me.btnNormalGridLineColor.Name = "btnNormalGridLineColor"
        Me.btnNormalGridLineColor.Size = New System.Drawing.Size(20, 20)
        Me.btnNormalGridLineColor.TabIndex = 26
        '
        'cmbBoldGridLineColor
        '
        Me.cmbBoldGridLineColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoldGridLineColor.Location = New System.Drawing.Point(164, 132)
        Me.cmbBoldGridLineColor.Name = "cmbBoldGridLineColor"
        Me.cmbBoldGridLineColor.Size = New System.Drawing.Size(104, 21)
        Me.cmbBoldGridLineColor.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(47, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "Boldl Grid Line Color:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(45, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Bold Grid Line Width:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(65, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Display Gridlines:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDisplayGridLines
        '
        Me.chkDisplayGridLines.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkDisplayGridLines.Checked = True
        Me.chkDisplayGridLines.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDisplayGridLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDisplayGridLines.Location = New System.Drawing.Point(168, 16)
        Me.chkDisplayGridLines.Name = "chkDisplayGridLines"
        Me.chkDisplayGridLines.Size = New System.Drawing.Size(24, 16)
        Me.chkDisplayGridLines.TabIndex = 23
        Me.chkDisplayGridLines.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmbNormalGridLineColor
        '
        Me.cmbNormalGridLineColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNormalGridLineColor.Location = New System.Drawing.Point(164, 72)
        Me.cmbNormalGridLineColor.Name = "cmbNormalGridLineColor"
        Me.cmbNormalGridLineColor.Size = New System.Drawing.Size(104, 21)
        Me.cmbNormalGridLineColor.TabIndex = 25
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(37, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Normal Grid Line Color:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(33, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Normal Grid Line Width:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGroupDescription
        '
        Me.lblGroupDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupDescription.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblGroupDescription.Location = New System.Drawing.Point(193, 7)
        Me.lblGroupDescription.Name = "lblGroupDescription"
        Me.lblGroupDescription.Size = New System.Drawing.Size(304, 21)
        Me.lblGroupDescription.TabIndex = 43
        Me.lblGroupDescription.Text = "Group Description:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(29, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "Author:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbSecurity
        '
        Me.gbSecurity.Controls.Add(Me.btnDelete)
        Me.gbSecurity.Controls.Add(Me.btnImage)
        Me.gbSecurity.Controls.Add(Me.lblLogoPath)
        Me.gbSecurity.Controls.Add(Me.picLogo)
        Me.gbSecurity.Controls.Add(Me.Label43)
        Me.gbSecurity.Controls.Add(Me.txtWebSite)
        Me.gbSecurity.Controls.Add(Me.Label42)
        Me.gbSecurity.Controls.Add(Me.txtCompany)
        Me.gbSecurity.Controls.Add(Me.Label41)
        Me.gbSecurity.Controls.Add(Me.txtCopyright)
        Me.gbSecurity.Controls.Add(Me.Label17)
        Me.gbSecurity.Controls.Add(Me.txtAuthor)
        Me.gbSecurity.Controls.Add(Me.Label16)
        Me.gbSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSecurity.Location = New System.Drawing.Point(697, 157)
        Me.gbSecurity.Name = "gbSecurity"
        Me.gbSecurity.Size = New System.Drawing.Size(300, 232)
        Me.gbSecurity.TabIndex = 44
        Me.gbSecurity.TabStop = False
        Me.gbSecurity.Tag = "43"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(224, 172)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(20, 20)
        Me.btnDelete.TabIndex = 37
        '
        'btnImage
        '
        Me.btnImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImage.BackgroundImage = CType(resources.GetObject("btnImage.BackgroundImage"), System.Drawing.Image)
        Me.btnImage.Location = New System.Drawing.Point(200, 172)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(20, 20)
        Me.btnImage.TabIndex = 36
        '
        'lblLogoPath
        '
        Me.lblLogoPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogoPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogoPath.Location = New System.Drawing.Point(76, 196)
        Me.lblLogoPath.Name = "lblLogoPath"
        Me.lblLogoPath.Size = New System.Drawing.Size(212, 16)
        Me.lblLogoPath.TabIndex = 46
        Me.lblLogoPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLogoPath.TrimMethod = System.Drawing.StringTrimming.EllipsisPath
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.White
        Me.picLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLogo.Location = New System.Drawing.Point(76, 116)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(112, 76)
        Me.picLogo.TabIndex = 45
        Me.picLogo.TabStop = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(36, 119)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(34, 13)
        Me.Label43.TabIndex = 44
        Me.Label43.Text = "Logo:"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(76, 64)
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(172, 20)
        Me.txtWebSite.TabIndex = 34
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(16, 67)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(54, 13)
        Me.Label42.TabIndex = 42
        Me.Label42.Text = "Web Site:"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(76, 40)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(172, 20)
        Me.txtCompany.TabIndex = 33
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(16, 43)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(54, 13)
        Me.Label41.TabIndex = 40
        Me.Label41.Text = "Company:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCopyright
        '
        Me.txtCopyright.Location = New System.Drawing.Point(76, 88)
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.Size = New System.Drawing.Size(172, 20)
        Me.txtCopyright.TabIndex = 35
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(16, 91)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 13)
        Me.Label17.TabIndex = 38
        Me.Label17.Text = "Copyright:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAuthor
        '
        Me.txtAuthor.Location = New System.Drawing.Point(76, 16)
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.Size = New System.Drawing.Size(172, 20)
        Me.txtAuthor.TabIndex = 32
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSaveReminder)
        Me.GroupBox2.Controls.Add(Me.Label76)
        Me.GroupBox2.Controls.Add(Me.Label57)
        Me.GroupBox2.Controls.Add(Me.chkFlexibleBS)
        Me.GroupBox2.Controls.Add(Me.cmbRulerUofM)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.cmbDisplayRulers)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(497, 318)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "44"
        '
        'txtSaveReminder
        '
        Me.txtSaveReminder.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtSaveReminder.Location = New System.Drawing.Point(148, 130)
        Me.txtSaveReminder.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtSaveReminder.Name = "txtSaveReminder"
        Me.txtSaveReminder.Size = New System.Drawing.Size(40, 20)
        Me.txtSaveReminder.TabIndex = 41
        Me.txtSaveReminder.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(15, 133)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(123, 13)
        Me.Label76.TabIndex = 104
        Me.Label76.Text = "Save Reminder Minutes:"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(27, 102)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(117, 13)
        Me.Label57.TabIndex = 42
        Me.Label57.Text = "Flexible Back Stitching:"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkFlexibleBS
        '
        Me.chkFlexibleBS.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkFlexibleBS.Checked = True
        Me.chkFlexibleBS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlexibleBS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFlexibleBS.Location = New System.Drawing.Point(148, 100)
        Me.chkFlexibleBS.Name = "chkFlexibleBS"
        Me.chkFlexibleBS.Size = New System.Drawing.Size(24, 16)
        Me.chkFlexibleBS.TabIndex = 40
        Me.chkFlexibleBS.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmbRulerUofM
        '
        Me.cmbRulerUofM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRulerUofM.Location = New System.Drawing.Point(148, 64)
        Me.cmbRulerUofM.Name = "cmbRulerUofM"
        Me.cmbRulerUofM.Size = New System.Drawing.Size(128, 21)
        Me.cmbRulerUofM.TabIndex = 39
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(26, 70)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(118, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Rulers Unit of Measure:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDisplayRulers
        '
        Me.cmbDisplayRulers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisplayRulers.Location = New System.Drawing.Point(148, 32)
        Me.cmbDisplayRulers.Name = "cmbDisplayRulers"
        Me.cmbDisplayRulers.Size = New System.Drawing.Size(76, 21)
        Me.cmbDisplayRulers.TabIndex = 38
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(67, 38)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "Display Rulers:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cbPrintInfoSheet)
        Me.GroupBox3.Controls.Add(Me.cmbLinesPrintAs)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.cmbStitchesPrintAs)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(281, 391)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox3.TabIndex = 46
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "30"
        '
        'cbPrintInfoSheet
        '
        Me.cbPrintInfoSheet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintInfoSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPrintInfoSheet.Location = New System.Drawing.Point(12, 208)
        Me.cbPrintInfoSheet.Name = "cbPrintInfoSheet"
        Me.cbPrintInfoSheet.Size = New System.Drawing.Size(172, 16)
        Me.cbPrintInfoSheet.TabIndex = 59
        Me.cbPrintInfoSheet.Text = "Print Information Sheet"
        '
        'cmbLinesPrintAs
        '
        Me.cmbLinesPrintAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLinesPrintAs.Location = New System.Drawing.Point(12, 180)
        Me.cmbLinesPrintAs.Name = "cmbLinesPrintAs"
        Me.cmbLinesPrintAs.Size = New System.Drawing.Size(204, 21)
        Me.cmbLinesPrintAs.TabIndex = 58
        '
        'Label20
        '
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label20.Location = New System.Drawing.Point(12, 164)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(136, 16)
        Me.Label20.TabIndex = 66
        Me.Label20.Text = "Print Lines As:"
        '
        'cmbStitchesPrintAs
        '
        Me.cmbStitchesPrintAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStitchesPrintAs.ItemHeight = 13
        Me.cmbStitchesPrintAs.Location = New System.Drawing.Point(12, 136)
        Me.cmbStitchesPrintAs.Name = "cmbStitchesPrintAs"
        Me.cmbStitchesPrintAs.Size = New System.Drawing.Size(204, 21)
        Me.cmbStitchesPrintAs.TabIndex = 57
        '
        'Label21
        '
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.Location = New System.Drawing.Point(12, 120)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(136, 16)
        Me.Label21.TabIndex = 64
        Me.Label21.Text = "Print Stitches As:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtOptimalSPI)
        Me.GroupBox4.Controls.Add(Me.rbSizeOptimze)
        Me.GroupBox4.Controls.Add(Me.txtPrintSizeFitToPage)
        Me.GroupBox4.Controls.Add(Me.rbSizePageCount)
        Me.GroupBox4.Controls.Add(Me.rbSizeFitToPAge)
        Me.GroupBox4.Controls.Add(Me.txtSizeSPI)
        Me.GroupBox4.Controls.Add(Me.rbSizeSPI)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(10, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(284, 104)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Grid Sizing Options:"
        '
        'txtOptimalSPI
        '
        Me.txtOptimalSPI.Enabled = False
        Me.txtOptimalSPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOptimalSPI.Location = New System.Drawing.Point(184, 76)
        Me.txtOptimalSPI.MaxDecimalPlaces = 0
        Me.txtOptimalSPI.MaxIntegerPlaces = 3
        Me.txtOptimalSPI.Name = "txtOptimalSPI"
        Me.txtOptimalSPI.Size = New System.Drawing.Size(32, 20)
        Me.txtOptimalSPI.TabIndex = 56
        Me.txtOptimalSPI.Text = "0"
        Me.txtOptimalSPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOptimalSPI.Value = 0.0R
        '
        'rbSizeOptimze
        '
        Me.rbSizeOptimze.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbSizeOptimze.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSizeOptimze.Location = New System.Drawing.Point(12, 80)
        Me.rbSizeOptimze.Name = "rbSizeOptimze"
        Me.rbSizeOptimze.Size = New System.Drawing.Size(172, 16)
        Me.rbSizeOptimze.TabIndex = 55
        Me.rbSizeOptimze.Text = "Automatic (Minimum SPI):"
        '
        'txtPrintSizeFitToPage
        '
        Me.txtPrintSizeFitToPage.Enabled = False
        Me.txtPrintSizeFitToPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintSizeFitToPage.Location = New System.Drawing.Point(184, 56)
        Me.txtPrintSizeFitToPage.MaxDecimalPlaces = 0
        Me.txtPrintSizeFitToPage.MaxIntegerPlaces = 3
        Me.txtPrintSizeFitToPage.Name = "txtPrintSizeFitToPage"
        Me.txtPrintSizeFitToPage.Size = New System.Drawing.Size(32, 20)
        Me.txtPrintSizeFitToPage.TabIndex = 54
        Me.txtPrintSizeFitToPage.Text = "0"
        Me.txtPrintSizeFitToPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrintSizeFitToPage.Value = 0.0R
        '
        'rbSizePageCount
        '
        Me.rbSizePageCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbSizePageCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSizePageCount.Location = New System.Drawing.Point(12, 60)
        Me.rbSizePageCount.Name = "rbSizePageCount"
        Me.rbSizePageCount.Size = New System.Drawing.Size(176, 16)
        Me.rbSizePageCount.TabIndex = 53
        Me.rbSizePageCount.Text = "Fit To Page Count:"
        '
        'rbSizeFitToPAge
        '
        Me.rbSizeFitToPAge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbSizeFitToPAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSizeFitToPAge.Location = New System.Drawing.Point(12, 20)
        Me.rbSizeFitToPAge.Name = "rbSizeFitToPAge"
        Me.rbSizeFitToPAge.Size = New System.Drawing.Size(176, 16)
        Me.rbSizeFitToPAge.TabIndex = 50
        Me.rbSizeFitToPAge.Text = "Fit to a Single Page:"
        '
        'txtSizeSPI
        '
        Me.txtSizeSPI.Enabled = False
        Me.txtSizeSPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSizeSPI.Location = New System.Drawing.Point(184, 36)
        Me.txtSizeSPI.MaxDecimalPlaces = 0
        Me.txtSizeSPI.MaxIntegerPlaces = 3
        Me.txtSizeSPI.Name = "txtSizeSPI"
        Me.txtSizeSPI.Size = New System.Drawing.Size(32, 20)
        Me.txtSizeSPI.TabIndex = 52
        Me.txtSizeSPI.Text = "0"
        Me.txtSizeSPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSizeSPI.Value = 0.0R
        '
        'rbSizeSPI
        '
        Me.rbSizeSPI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbSizeSPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSizeSPI.Location = New System.Drawing.Point(12, 40)
        Me.rbSizeSPI.Name = "rbSizeSPI"
        Me.rbSizeSPI.Size = New System.Drawing.Size(176, 16)
        Me.rbSizeSPI.TabIndex = 51
        Me.rbSizeSPI.Text = "Specific Stitches Per Inch:"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label55)
        Me.GroupBox12.Controls.Add(Me.cmbSSCCtlLeft)
        Me.GroupBox12.Controls.Add(Me.Label56)
        Me.GroupBox12.Controls.Add(Me.Label53)
        Me.GroupBox12.Controls.Add(Me.cmbSSCShiftLeft)
        Me.GroupBox12.Controls.Add(Me.Label54)
        Me.GroupBox12.Controls.Add(Me.Label51)
        Me.GroupBox12.Controls.Add(Me.cmbSSCAltLeft)
        Me.GroupBox12.Controls.Add(Me.Label52)
        Me.GroupBox12.Controls.Add(Me.Label49)
        Me.GroupBox12.Controls.Add(Me.cmbSSCCtlRight)
        Me.GroupBox12.Controls.Add(Me.Label50)
        Me.GroupBox12.Controls.Add(Me.Label47)
        Me.GroupBox12.Controls.Add(Me.cmbSSCShiftRight)
        Me.GroupBox12.Controls.Add(Me.Label48)
        Me.GroupBox12.Controls.Add(Me.Label46)
        Me.GroupBox12.Controls.Add(Me.cmbSSCAltRight)
        Me.GroupBox12.Controls.Add(Me.Label45)
        Me.GroupBox12.Controls.Add(Me.cmbSSCNoneRight)
        Me.GroupBox12.Controls.Add(Me.lblsscRight)
        Me.GroupBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.Location = New System.Drawing.Point(641, 185)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox12.TabIndex = 55
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Tag = "3"
        '
        'Label55
        '
        Me.Label55.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(8, 192)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(40, 16)
        Me.Label55.TabIndex = 56
        Me.Label55.Text = "CTL-"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSSCCtlLeft
        '
        Me.cmbSSCCtlLeft.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSSCCtlLeft.Location = New System.Drawing.Point(100, 188)
        Me.cmbSSCCtlLeft.Name = "cmbSSCCtlLeft"
        Me.cmbSSCCtlLeft.Size = New System.Drawing.Size(128, 21)
        Me.cmbSSCCtlLeft.TabIndex = 49
        '
        'Label56
        '
        Me.Label56.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(52, 192)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(40, 16)
        Me.Label56.TabIndex = 54
        Me.Label56.Text = "Left:"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label53
        '
        Me.Label53.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(8, 164)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(40, 16)
        Me.Label53.TabIndex = 53
        Me.Label53.Text = "Shift-"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSSCShiftLeft
        '
        Me.cmbSSCShiftLeft.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSSCShiftLeft.Location = New System.Drawing.Point(100, 160)
        Me.cmbSSCShiftLeft.Name = "cmbSSCShiftLeft"
        Me.cmbSSCShiftLeft.Size = New System.Drawing.Size(128, 21)
        Me.cmbSSCShiftLeft.TabIndex = 48
        '
        'Label54
        '
        Me.Label54.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(52, 164)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(40, 16)
        Me.Label54.TabIndex = 51
        Me.Label54.Text = "Left:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label51
        '
        Me.Label51.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(8, 136)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(40, 16)
        Me.Label51.TabIndex = 50
        Me.Label51.Text = "ALT-"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSSCAltLeft
        '
        Me.cmbSSCAltLeft.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSSCAltLeft.Location = New System.Drawing.Point(100, 132)
        Me.cmbSSCAltLeft.Name = "cmbSSCAltLeft"
        Me.cmbSSCAltLeft.Size = New System.Drawing.Size(128, 21)
        Me.cmbSSCAltLeft.TabIndex = 47
        '
        'Label52
        '
        Me.Label52.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(52, 136)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(40, 16)
        Me.Label52.TabIndex = 48
        Me.Label52.Text = "Left:"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(8, 108)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(40, 16)
        Me.Label49.TabIndex = 47
        Me.Label49.Text = "CTL-"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSSCCtlRight
        '
        Me.cmbSSCCtlRight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSSCCtlRight.Location = New System.Drawing.Point(100, 104)
        Me.cmbSSCCtlRight.Name = "cmbSSCCtlRight"
        Me.cmbSSCCtlRight.Size = New System.Drawing.Size(128, 21)
        Me.cmbSSCCtlRight.TabIndex = 46
        '
        'Label50
        '
        Me.Label50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(52, 108)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(40, 16)
        Me.Label50.TabIndex = 45
        Me.Label50.Text = "Right:"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label47
        '
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(8, 80)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(40, 16)
        Me.Label47.TabIndex = 44
        Me.Label47.Text = "Shift-"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSSCShiftRight
        '
        Me.cmbSSCShiftRight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSSCShiftRight.Location = New System.Drawing.Point(100, 76)
        Me.cmbSSCShiftRight.Name = "cmbSSCShiftRight"
        Me.cmbSSCShiftRight.Size = New System.Drawing.Size(128, 21)
        Me.cmbSSCShiftRight.TabIndex = 45
        '
        'Label48
        '
        Me.Label48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(52, 80)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(40, 16)
        Me.Label48.TabIndex = 42
        Me.Label48.Text = "Right:"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label46
        '
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(8, 52)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(40, 16)
        Me.Label46.TabIndex = 41
        Me.Label46.Text = "ALT-"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSSCAltRight
        '
        Me.cmbSSCAltRight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSSCAltRight.Location = New System.Drawing.Point(100, 48)
        Me.cmbSSCAltRight.Name = "cmbSSCAltRight"
        Me.cmbSSCAltRight.Size = New System.Drawing.Size(128, 21)
        Me.cmbSSCAltRight.TabIndex = 44
        '
        'Label45
        '
        Me.Label45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(52, 52)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(40, 16)
        Me.Label45.TabIndex = 39
        Me.Label45.Text = "Right:"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbSSCNoneRight
        '
        Me.cmbSSCNoneRight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSSCNoneRight.Location = New System.Drawing.Point(100, 20)
        Me.cmbSSCNoneRight.Name = "cmbSSCNoneRight"
        Me.cmbSSCNoneRight.Size = New System.Drawing.Size(128, 21)
        Me.cmbSSCNoneRight.TabIndex = 43
        '
        'lblsscRight
        '
        Me.lblsscRight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblsscRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsscRight.Location = New System.Drawing.Point(52, 24)
        Me.lblsscRight.Name = "lblsscRight"
        Me.lblsscRight.Size = New System.Drawing.Size(40, 16)
        Me.lblsscRight.TabIndex = 37
        Me.lblsscRight.Text = "Right:"
        Me.lblsscRight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label74)
        Me.GroupBox5.Controls.Add(Me.Label75)
        Me.GroupBox5.Controls.Add(Me.Label72)
        Me.GroupBox5.Controls.Add(Me.Label73)
        Me.GroupBox5.Controls.Add(Me.Label70)
        Me.GroupBox5.Controls.Add(Me.Label71)
        Me.GroupBox5.Controls.Add(Me.gpFooter)
        Me.GroupBox5.Controls.Add(Me.gpHeader)
        Me.GroupBox5.Controls.Add(Me.lblHeaderInfo1)
        Me.GroupBox5.Controls.Add(Me.lblHeaderInfo2)
        Me.GroupBox5.Controls.Add(Me.lblHeaderInfo4)
        Me.GroupBox5.Controls.Add(Me.lblHeaderInfo3)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(273, 29)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox5.TabIndex = 32
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Tag = "32"
        '
        'Label74
        '
        Me.Label74.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label74.Location = New System.Drawing.Point(196, 199)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(28, 16)
        Me.Label74.TabIndex = 93
        Me.Label74.Text = "<TM>"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label75
        '
        Me.Label75.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(224, 199)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(56, 16)
        Me.Label75.TabIndex = 94
        Me.Label75.Text = "= Print Time"
        '
        'Label72
        '
        Me.Label72.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label72.Location = New System.Drawing.Point(196, 181)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(28, 16)
        Me.Label72.TabIndex = 91
        Me.Label72.Text = "<DT>"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label73
        '
        Me.Label73.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(224, 181)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(56, 16)
        Me.Label73.TabIndex = 92
        Me.Label73.Text = "= Print Date"
        '
        'Label70
        '
        Me.Label70.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(126, 199)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(72, 16)
        Me.Label70.TabIndex = 90
        Me.Label70.Text = "= Copywrite"
        '
        'Label71
        '
        Me.Label71.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label71.Location = New System.Drawing.Point(98, 199)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(28, 16)
        Me.Label71.TabIndex = 89
        Me.Label71.Text = "<CR>"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gpFooter
        '
        Me.gpFooter.Controls.Add(Me.btnFooterFont)
        Me.gpFooter.Controls.Add(Me.lblFooterFont)
        Me.gpFooter.Controls.Add(Me.cbPrintFooter)
        Me.gpFooter.Controls.Add(Me.txtFooterText)
        Me.gpFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpFooter.Location = New System.Drawing.Point(8, 96)
        Me.gpFooter.Name = "gpFooter"
        Me.gpFooter.Size = New System.Drawing.Size(280, 80)
        Me.gpFooter.TabIndex = 15
        Me.gpFooter.TabStop = False
        Me.gpFooter.Text = "Footer"
        '
        'btnFooterFont
        '
        Me.btnFooterFont.BackgroundImage = CType(resources.GetObject("btnFooterFont.BackgroundImage"), System.Drawing.Image)
        Me.btnFooterFont.Location = New System.Drawing.Point(8, 56)
        Me.btnFooterFont.Name = "btnFooterFont"
        Me.btnFooterFont.Size = New System.Drawing.Size(20, 20)
        Me.btnFooterFont.TabIndex = 80
        '
        'lblFooterFont
        '
        Me.lblFooterFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooterFont.Location = New System.Drawing.Point(32, 60)
        Me.lblFooterFont.Name = "lblFooterFont"
        Me.lblFooterFont.Size = New System.Drawing.Size(208, 16)
        Me.lblFooterFont.TabIndex = 14
        Me.lblFooterFont.Text = "Font"
        Me.lblFooterFont.TrimMethod = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'cbPrintFooter
        '
        Me.cbPrintFooter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPrintFooter.Location = New System.Drawing.Point(8, 16)
        Me.cbPrintFooter.Name = "cbPrintFooter"
        Me.cbPrintFooter.Size = New System.Drawing.Size(232, 16)
        Me.cbPrintFooter.TabIndex = 78
        Me.cbPrintFooter.Text = "Print Footer on Grid Pages"
        '
        'txtFooterText
        '
        Me.txtFooterText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFooterText.Location = New System.Drawing.Point(8, 36)
        Me.txtFooterText.Name = "txtFooterText"
        Me.txtFooterText.Size = New System.Drawing.Size(232, 20)
        Me.txtFooterText.TabIndex = 79
        '
        'gpHeader
        '
        Me.gpHeader.Controls.Add(Me.btnHeaderFont)
        Me.gpHeader.Controls.Add(Me.lblHeaderFont)
        Me.gpHeader.Controls.Add(Me.cbPrintHeader)
        Me.gpHeader.Controls.Add(Me.txtHeaderText)
        Me.gpHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpHeader.Location = New System.Drawing.Point(8, 8)
        Me.gpHeader.Name = "gpHeader"
        Me.gpHeader.Size = New System.Drawing.Size(280, 84)
        Me.gpHeader.TabIndex = 14
        Me.gpHeader.TabStop = False
        Me.gpHeader.Text = "Header"
        '
        'btnHeaderFont
        '
        Me.btnHeaderFont.BackgroundImage = CType(resources.GetObject("btnHeaderFont.BackgroundImage"), System.Drawing.Image)
        Me.btnHeaderFont.Location = New System.Drawing.Point(8, 60)
        Me.btnHeaderFont.Name = "btnHeaderFont"
        Me.btnHeaderFont.Size = New System.Drawing.Size(20, 20)
        Me.btnHeaderFont.TabIndex = 77
        '
        'lblHeaderFont
        '
        Me.lblHeaderFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderFont.Location = New System.Drawing.Point(32, 64)
        Me.lblHeaderFont.Name = "lblHeaderFont"
        Me.lblHeaderFont.Size = New System.Drawing.Size(208, 16)
        Me.lblHeaderFont.TabIndex = 12
        Me.lblHeaderFont.Text = "Font"
        Me.lblHeaderFont.TrimMethod = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'cbPrintHeader
        '
        Me.cbPrintHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPrintHeader.Location = New System.Drawing.Point(8, 20)
        Me.cbPrintHeader.Name = "cbPrintHeader"
        Me.cbPrintHeader.Size = New System.Drawing.Size(228, 16)
        Me.cbPrintHeader.TabIndex = 75
        Me.cbPrintHeader.Text = "Print Header on Grid Pages"
        '
        'txtHeaderText
        '
        Me.txtHeaderText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderText.Location = New System.Drawing.Point(8, 40)
        Me.txtHeaderText.Name = "txtHeaderText"
        Me.txtHeaderText.Size = New System.Drawing.Size(232, 20)
        Me.txtHeaderText.TabIndex = 76
        '
        'lblHeaderInfo1
        '
        Me.lblHeaderInfo1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeaderInfo1.Location = New System.Drawing.Point(9, 179)
        Me.lblHeaderInfo1.Name = "lblHeaderInfo1"
        Me.lblHeaderInfo1.Size = New System.Drawing.Size(28, 16)
        Me.lblHeaderInfo1.TabIndex = 77
        Me.lblHeaderInfo1.Text = "<T>"
        Me.lblHeaderInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHeaderInfo2
        '
        Me.lblHeaderInfo2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeaderInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderInfo2.Location = New System.Drawing.Point(37, 179)
        Me.lblHeaderInfo2.Name = "lblHeaderInfo2"
        Me.lblHeaderInfo2.Size = New System.Drawing.Size(56, 16)
        Me.lblHeaderInfo2.TabIndex = 78
        Me.lblHeaderInfo2.Text = "= Title"
        '
        'lblHeaderInfo4
        '
        Me.lblHeaderInfo4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeaderInfo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderInfo4.Location = New System.Drawing.Point(37, 195)
        Me.lblHeaderInfo4.Name = "lblHeaderInfo4"
        Me.lblHeaderInfo4.Size = New System.Drawing.Size(56, 16)
        Me.lblHeaderInfo4.TabIndex = 80
        Me.lblHeaderInfo4.Text = "= Author"
        '
        'lblHeaderInfo3
        '
        Me.lblHeaderInfo3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeaderInfo3.Location = New System.Drawing.Point(9, 195)
        Me.lblHeaderInfo3.Name = "lblHeaderInfo3"
        Me.lblHeaderInfo3.Size = New System.Drawing.Size(28, 16)
        Me.lblHeaderInfo3.TabIndex = 79
        Me.lblHeaderInfo3.Text = "<A>"
        Me.lblHeaderInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(126, 181)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 16)
        Me.Label24.TabIndex = 88
        Me.Label24.Text = "= Web Site"
        '
        'Label25
        '
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(98, 181)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(28, 16)
        Me.Label25.TabIndex = 87
        Me.Label25.Text = "<W>"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(36, 211)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 86
        Me.Label22.Text = "= Company"
        '
        'Label23
        '
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.Location = New System.Drawing.Point(19, 211)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(17, 16)
        Me.Label23.TabIndex = 85
        Me.Label23.Text = "<C>"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblOverlapColor2)
        Me.GroupBox8.Controls.Add(Me.lblOverlapColor1)
        Me.GroupBox8.Controls.Add(Me.btnOverlapColor2)
        Me.GroupBox8.Controls.Add(Me.btnOverlapColor1)
        Me.GroupBox8.Controls.Add(Me.cmbOverlapHatch)
        Me.GroupBox8.Controls.Add(Me.lblOverlapHatch)
        Me.GroupBox8.Controls.Add(Me.txtOverlap)
        Me.GroupBox8.Controls.Add(Me.lblPOGPFont2)
        Me.GroupBox8.Controls.Add(Me.lblPOGPFont1)
        Me.GroupBox8.Controls.Add(Me.cbPrintCopyright)
        Me.GroupBox8.Controls.Add(Me.btnLineNumbers)
        Me.GroupBox8.Controls.Add(Me.cbGridPalDesc)
        Me.GroupBox8.Controls.Add(Me.cbGridPalColor)
        Me.GroupBox8.Controls.Add(Me.btnGridPalFont)
        Me.GroupBox8.Controls.Add(Me.cbLineNumbers)
        Me.GroupBox8.Controls.Add(Me.cbOverlap)
        Me.GroupBox8.Controls.Add(Me.cbNoteIcons)
        Me.GroupBox8.Controls.Add(Me.cbPageNumbers)
        Me.GroupBox8.Controls.Add(Me.cmbGridPalLocation)
        Me.GroupBox8.Controls.Add(Me.lblPOGPLocation)
        Me.GroupBox8.Controls.Add(Me.cbPaletteOnGridPage)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(587, 216)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Tag = "31"
        '
        'lblOverlapColor2
        '
        Me.lblOverlapColor2.AutoSize = True
        Me.lblOverlapColor2.Enabled = False
        Me.lblOverlapColor2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOverlapColor2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverlapColor2.Location = New System.Drawing.Point(163, 211)
        Me.lblOverlapColor2.Name = "lblOverlapColor2"
        Me.lblOverlapColor2.Size = New System.Drawing.Size(100, 13)
        Me.lblOverlapColor2.TabIndex = 91
        Me.lblOverlapColor2.Text = "Hatch Background:"
        '
        'lblOverlapColor1
        '
        Me.lblOverlapColor1.AutoSize = True
        Me.lblOverlapColor1.Enabled = False
        Me.lblOverlapColor1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOverlapColor1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverlapColor1.Location = New System.Drawing.Point(163, 189)
        Me.lblOverlapColor1.Name = "lblOverlapColor1"
        Me.lblOverlapColor1.Size = New System.Drawing.Size(96, 13)
        Me.lblOverlapColor1.TabIndex = 90
        Me.lblOverlapColor1.Text = "Hatch Foreground:"
        '
        'btnOverlapColor2
        '
        Me.btnOverlapColor2.BackgroundImage = CType(resources.GetObject("btnOverlapColor2.BackgroundImage"), System.Drawing.Image)
        Me.btnOverlapColor2.Location = New System.Drawing.Point(274, 207)
        Me.btnOverlapColor2.Name = "btnOverlapColor2"
        Me.btnOverlapColor2.Size = New System.Drawing.Size(20, 20)
        Me.btnOverlapColor2.TabIndex = 74
        '
        'btnOverlapColor1
        '
        Me.btnOverlapColor1.BackgroundImage = CType(resources.GetObject("btnOverlapColor1.BackgroundImage"), System.Drawing.Image)
        Me.btnOverlapColor1.Location = New System.Drawing.Point(274, 185)
        Me.btnOverlapColor1.Name = "btnOverlapColor1"
        Me.btnOverlapColor1.Size = New System.Drawing.Size(20, 20)
        Me.btnOverlapColor1.TabIndex = 73
        '
        'cmbOverlapHatch
        '
        Me.cmbOverlapHatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOverlapHatch.Location = New System.Drawing.Point(200, 160)
        Me.cmbOverlapHatch.Name = "cmbOverlapHatch"
        Me.cmbOverlapHatch.Size = New System.Drawing.Size(94, 21)
        Me.cmbOverlapHatch.TabIndex = 72
        '
        'lblOverlapHatch
        '
        Me.lblOverlapHatch.AutoSize = True
        Me.lblOverlapHatch.Enabled = False
        Me.lblOverlapHatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOverlapHatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverlapHatch.Location = New System.Drawing.Point(163, 166)
        Me.lblOverlapHatch.Name = "lblOverlapHatch"
        Me.lblOverlapHatch.Size = New System.Drawing.Size(39, 13)
        Me.lblOverlapHatch.TabIndex = 86
        Me.lblOverlapHatch.Text = "Hatch:"
        '
        'txtOverlap
        '
        Me.txtOverlap.Location = New System.Drawing.Point(257, 136)
        Me.txtOverlap.Name = "txtOverlap"
        Me.txtOverlap.Size = New System.Drawing.Size(37, 20)
        Me.txtOverlap.TabIndex = 71
        Me.txtOverlap.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPOGPFont2
        '
        Me.lblPOGPFont2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPOGPFont2.Enabled = False
        Me.lblPOGPFont2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOGPFont2.Location = New System.Drawing.Point(104, 68)
        Me.lblPOGPFont2.Name = "lblPOGPFont2"
        Me.lblPOGPFont2.Size = New System.Drawing.Size(156, 16)
        Me.lblPOGPFont2.TabIndex = 8
        Me.lblPOGPFont2.TrimMethod = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'lblPOGPFont1
        '
        Me.lblPOGPFont1.AutoSize = True
        Me.lblPOGPFont1.Enabled = False
        Me.lblPOGPFont1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPOGPFont1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOGPFont1.Location = New System.Drawing.Point(67, 71)
        Me.lblPOGPFont1.Name = "lblPOGPFont1"
        Me.lblPOGPFont1.Size = New System.Drawing.Size(31, 13)
        Me.lblPOGPFont1.TabIndex = 81
        Me.lblPOGPFont1.Text = "Font:"
        '
        'cbPrintCopyright
        '
        Me.cbPrintCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPrintCopyright.Location = New System.Drawing.Point(12, 204)
        Me.cbPrintCopyright.Name = "cbPrintCopyright"
        Me.cbPrintCopyright.Size = New System.Drawing.Size(128, 16)
        Me.cbPrintCopyright.TabIndex = 69
        Me.cbPrintCopyright.Text = "Copyright Below Grid"
        '
        'btnLineNumbers
        '
        Me.btnLineNumbers.BackgroundImage = CType(resources.GetObject("btnLineNumbers.BackgroundImage"), System.Drawing.Image)
        Me.btnLineNumbers.Location = New System.Drawing.Point(104, 133)
        Me.btnLineNumbers.Name = "btnLineNumbers"
        Me.btnLineNumbers.Size = New System.Drawing.Size(20, 20)
        Me.btnLineNumbers.TabIndex = 66
        '
        'cbGridPalDesc
        '
        Me.cbGridPalDesc.Enabled = False
        Me.cbGridPalDesc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbGridPalDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGridPalDesc.Location = New System.Drawing.Point(108, 88)
        Me.cbGridPalDesc.Name = "cbGridPalDesc"
        Me.cbGridPalDesc.Size = New System.Drawing.Size(64, 20)
        Me.cbGridPalDesc.TabIndex = 63
        Me.cbGridPalDesc.Text = "Desc:"
        '
        'cbGridPalColor
        '
        Me.cbGridPalColor.Enabled = False
        Me.cbGridPalColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbGridPalColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGridPalColor.Location = New System.Drawing.Point(176, 88)
        Me.cbGridPalColor.Name = "cbGridPalColor"
        Me.cbGridPalColor.Size = New System.Drawing.Size(56, 20)
        Me.cbGridPalColor.TabIndex = 64
        Me.cbGridPalColor.Text = "Color:"
        '
        'btnGridPalFont
        '
        Me.btnGridPalFont.BackgroundImage = CType(resources.GetObject("btnGridPalFont.BackgroundImage"), System.Drawing.Image)
        Me.btnGridPalFont.Enabled = False
        Me.btnGridPalFont.Location = New System.Drawing.Point(264, 64)
        Me.btnGridPalFont.Name = "btnGridPalFont"
        Me.btnGridPalFont.Size = New System.Drawing.Size(20, 20)
        Me.btnGridPalFont.TabIndex = 62
        '
        'cbLineNumbers
        '
        Me.cbLineNumbers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLineNumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLineNumbers.Location = New System.Drawing.Point(12, 133)
        Me.cbLineNumbers.Name = "cbLineNumbers"
        Me.cbLineNumbers.Size = New System.Drawing.Size(116, 20)
        Me.cbLineNumbers.TabIndex = 65
        Me.cbLineNumbers.Text = "Line Numbers:"
        '
        'cbOverlap
        '
        Me.cbOverlap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbOverlap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOverlap.Location = New System.Drawing.Point(160, 136)
        Me.cbOverlap.Name = "cbOverlap"
        Me.cbOverlap.Size = New System.Drawing.Size(116, 20)
        Me.cbOverlap.TabIndex = 70
        Me.cbOverlap.Text = "Overlap Pages: "
        '
        'cbNoteIcons
        '
        Me.cbNoteIcons.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbNoteIcons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNoteIcons.Location = New System.Drawing.Point(12, 180)
        Me.cbNoteIcons.Name = "cbNoteIcons"
        Me.cbNoteIcons.Size = New System.Drawing.Size(128, 20)
        Me.cbNoteIcons.TabIndex = 68
        Me.cbNoteIcons.Text = "Note Icons:"
        '
        'cbPageNumbers
        '
        Me.cbPageNumbers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPageNumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPageNumbers.Location = New System.Drawing.Point(12, 156)
        Me.cbPageNumbers.Name = "cbPageNumbers"
        Me.cbPageNumbers.Size = New System.Drawing.Size(128, 20)
        Me.cbPageNumbers.TabIndex = 67
        Me.cbPageNumbers.Text = "Page Numbers:"
        '
        'cmbGridPalLocation
        '
        Me.cmbGridPalLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGridPalLocation.Enabled = False
        Me.cmbGridPalLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGridPalLocation.Location = New System.Drawing.Point(104, 44)
        Me.cmbGridPalLocation.Name = "cmbGridPalLocation"
        Me.cmbGridPalLocation.Size = New System.Drawing.Size(92, 21)
        Me.cmbGridPalLocation.TabIndex = 61
        '
        'lblPOGPLocation
        '
        Me.lblPOGPLocation.AutoSize = True
        Me.lblPOGPLocation.Enabled = False
        Me.lblPOGPLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPOGPLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOGPLocation.Location = New System.Drawing.Point(47, 47)
        Me.lblPOGPLocation.Name = "lblPOGPLocation"
        Me.lblPOGPLocation.Size = New System.Drawing.Size(51, 13)
        Me.lblPOGPLocation.TabIndex = 64
        Me.lblPOGPLocation.Text = "Location:"
        '
        'cbPaletteOnGridPage
        '
        Me.cbPaletteOnGridPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPaletteOnGridPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPaletteOnGridPage.Location = New System.Drawing.Point(8, 24)
        Me.cbPaletteOnGridPage.Name = "cbPaletteOnGridPage"
        Me.cbPaletteOnGridPage.Size = New System.Drawing.Size(132, 16)
        Me.cbPaletteOnGridPage.TabIndex = 60
        Me.cbPaletteOnGridPage.Text = "Print Palette on Grid:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblFlossMap2)
        Me.GroupBox6.Controls.Add(Me.cmbDefaultFlossFamily)
        Me.GroupBox6.Controls.Add(Me.lblFlossMap1)
        Me.GroupBox6.Controls.Add(Me.rbFlossOption2)
        Me.GroupBox6.Controls.Add(Me.rbFlossOption1)
        Me.GroupBox6.Controls.Add(Me.cmbMapFamilies)
        Me.GroupBox6.Location = New System.Drawing.Point(628, 118)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox6.TabIndex = 34
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = "34"
        '
        'lblFlossMap2
        '
        Me.lblFlossMap2.Enabled = False
        Me.lblFlossMap2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFlossMap2.Location = New System.Drawing.Point(37, 135)
        Me.lblFlossMap2.Name = "lblFlossMap2"
        Me.lblFlossMap2.Size = New System.Drawing.Size(116, 16)
        Me.lblFlossMap2.TabIndex = 4
        Me.lblFlossMap2.Text = "Map Entries To:"
        '
        'cmbDefaultFlossFamily
        '
        Me.cmbDefaultFlossFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultFlossFamily.Enabled = False
        Me.cmbDefaultFlossFamily.Location = New System.Drawing.Point(37, 104)
        Me.cmbDefaultFlossFamily.Name = "cmbDefaultFlossFamily"
        Me.cmbDefaultFlossFamily.Size = New System.Drawing.Size(172, 21)
        Me.cmbDefaultFlossFamily.TabIndex = 101
        '
        'lblFlossMap1
        '
        Me.lblFlossMap1.Enabled = False
        Me.lblFlossMap1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFlossMap1.Location = New System.Drawing.Point(37, 88)
        Me.lblFlossMap1.Name = "lblFlossMap1"
        Me.lblFlossMap1.Size = New System.Drawing.Size(116, 16)
        Me.lblFlossMap1.TabIndex = 2
        Me.lblFlossMap1.Text = "Default Floss Family:"
        '
        'rbFlossOption2
        '
        Me.rbFlossOption2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbFlossOption2.Location = New System.Drawing.Point(20, 64)
        Me.rbFlossOption2.Name = "rbFlossOption2"
        Me.rbFlossOption2.Size = New System.Drawing.Size(224, 16)
        Me.rbFlossOption2.TabIndex = 100
        Me.rbFlossOption2.Tag = "1"
        Me.rbFlossOption2.Text = "Map flosses to multiple Families:"
        '
        'rbFlossOption1
        '
        Me.rbFlossOption1.Checked = True
        Me.rbFlossOption1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbFlossOption1.Location = New System.Drawing.Point(20, 32)
        Me.rbFlossOption1.Name = "rbFlossOption1"
        Me.rbFlossOption1.Size = New System.Drawing.Size(224, 16)
        Me.rbFlossOption1.TabIndex = 99
        Me.rbFlossOption1.TabStop = True
        Me.rbFlossOption1.Tag = "0"
        Me.rbFlossOption1.Text = "Show only flosses in the Pattern:"
        '
        'cmbMapFamilies
        '
        Me.cmbMapFamilies.CheckOnClick = True
        Me.cmbMapFamilies.Enabled = False
        Me.cmbMapFamilies.Location = New System.Drawing.Point(37, 151)
        Me.cmbMapFamilies.Name = "cmbMapFamilies"
        Me.cmbMapFamilies.Size = New System.Drawing.Size(168, 64)
        Me.cmbMapFamilies.TabIndex = 102
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btnPBoldGridLineColor)
        Me.GroupBox9.Controls.Add(Me.btnPNormalGridLineColor)
        Me.GroupBox9.Controls.Add(Me.cmbPBoldGridLineColor)
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Controls.Add(Me.txtPBoldGridLineWidth)
        Me.GroupBox9.Controls.Add(Me.Label33)
        Me.GroupBox9.Controls.Add(Me.Label34)
        Me.GroupBox9.Controls.Add(Me.cbPrintGridLines)
        Me.GroupBox9.Controls.Add(Me.cmbPNormalGridLineColor)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.txtPNormalGridLineWidth)
        Me.GroupBox9.Controls.Add(Me.Label36)
        Me.GroupBox9.Location = New System.Drawing.Point(223, 86)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox9.TabIndex = 53
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Tag = "33"
        '
        'btnPBoldGridLineColor
        '
        Me.btnPBoldGridLineColor.BackgroundImage = CType(resources.GetObject("btnPBoldGridLineColor.BackgroundImage"), System.Drawing.Image)
        Me.btnPBoldGridLineColor.Location = New System.Drawing.Point(272, 156)
        Me.btnPBoldGridLineColor.Name = "btnPBoldGridLineColor"
        Me.btnPBoldGridLineColor.Size = New System.Drawing.Size(20, 20)
        Me.btnPBoldGridLineColor.TabIndex = 87
        '
        'btnPNormalGridLineColor
        '
        Me.btnPNormalGridLineColor.BackgroundImage = CType(resources.GetObject("btnPNormalGridLineColor.BackgroundImage"), System.Drawing.Image)
        Me.btnPNormalGridLineColor.Location = New System.Drawing.Point(272, 96)
        Me.btnPNormalGridLineColor.Name = "btnPNormalGridLineColor"
        Me.btnPNormalGridLineColor.Size = New System.Drawing.Size(20, 20)
        Me.btnPNormalGridLineColor.TabIndex = 84
        '
        'cmbPBoldGridLineColor
        '
        Me.cmbPBoldGridLineColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPBoldGridLineColor.Location = New System.Drawing.Point(164, 156)
        Me.cmbPBoldGridLineColor.Name = "cmbPBoldGridLineColor"
        Me.cmbPBoldGridLineColor.Size = New System.Drawing.Size(104, 21)
        Me.cmbPBoldGridLineColor.TabIndex = 86
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(48, 160)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(105, 13)
        Me.Label32.TabIndex = 33
        Me.Label32.Text = "Boldl Grid Line Color:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPBoldGridLineWidth
        '
        Me.txtPBoldGridLineWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPBoldGridLineWidth.Location = New System.Drawing.Point(164, 132)
        Me.txtPBoldGridLineWidth.MaxDecimalPlaces = 0
        Me.txtPBoldGridLineWidth.MaxIntegerPlaces = 3
        Me.txtPBoldGridLineWidth.Name = "txtPBoldGridLineWidth"
        Me.txtPBoldGridLineWidth.Size = New System.Drawing.Size(28, 20)
        Me.txtPBoldGridLineWidth.TabIndex = 85
        Me.txtPBoldGridLineWidth.Text = "0"
        Me.txtPBoldGridLineWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPBoldGridLineWidth.Value = 0.0R
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(46, 136)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(107, 13)
        Me.Label33.TabIndex = 31
        Me.Label33.Text = "Bold Grid Line Width:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(79, 40)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(74, 13)
        Me.Label34.TabIndex = 30
        Me.Label34.Text = "Print Gridlines:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbPrintGridLines
        '
        Me.cbPrintGridLines.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cbPrintGridLines.Checked = True
        Me.cbPrintGridLines.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbPrintGridLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbPrintGridLines.Location = New System.Drawing.Point(168, 40)
        Me.cbPrintGridLines.Name = "cbPrintGridLines"
        Me.cbPrintGridLines.Size = New System.Drawing.Size(24, 16)
        Me.cbPrintGridLines.TabIndex = 81
        Me.cbPrintGridLines.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmbPNormalGridLineColor
        '
        Me.cmbPNormalGridLineColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPNormalGridLineColor.Location = New System.Drawing.Point(164, 96)
        Me.cmbPNormalGridLineColor.Name = "cmbPNormalGridLineColor"
        Me.cmbPNormalGridLineColor.Size = New System.Drawing.Size(104, 21)
        Me.cmbPNormalGridLineColor.TabIndex = 83
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(38, 100)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(115, 13)
        Me.Label35.TabIndex = 27
        Me.Label35.Text = "Normal Grid Line Color:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPNormalGridLineWidth
        '
        Me.txtPNormalGridLineWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPNormalGridLineWidth.Location = New System.Drawing.Point(164, 72)
        Me.txtPNormalGridLineWidth.MaxDecimalPlaces = 0
        Me.txtPNormalGridLineWidth.MaxIntegerPlaces = 3
        Me.txtPNormalGridLineWidth.Name = "txtPNormalGridLineWidth"
        Me.txtPNormalGridLineWidth.Size = New System.Drawing.Size(28, 20)
        Me.txtPNormalGridLineWidth.TabIndex = 82
        Me.txtPNormalGridLineWidth.Text = "0"
        Me.txtPNormalGridLineWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPNormalGridLineWidth.Value = 0.0R
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(34, 76)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(119, 13)
        Me.Label36.TabIndex = 25
        Me.Label36.Text = "Normal Grid Line Width:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cbLEStrands)
        Me.GroupBox7.Controls.Add(Me.cbInfoPrintInstNotes)
        Me.GroupBox7.Controls.Add(Me.cbInfoPrintInstructions)
        Me.GroupBox7.Controls.Add(Me.cbInfoPrintLegend)
        Me.GroupBox7.Controls.Add(Me.cbInfoPrintNotes)
        Me.GroupBox7.Controls.Add(Me.Label44)
        Me.GroupBox7.Controls.Add(Me.lblInfoSheetHeaderFont)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.btnInfoSheetHeaderFont)
        Me.GroupBox7.Controls.Add(Me.lblLegendFont)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.btnLegendFont)
        Me.GroupBox7.Controls.Add(Me.lblInfoSheetFont)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.btnInfoSheetFont)
        Me.GroupBox7.Controls.Add(Me.cbLEManuKey)
        Me.GroupBox7.Controls.Add(Me.cbLEColor)
        Me.GroupBox7.Controls.Add(Me.cbLEDescription)
        Me.GroupBox7.Controls.Add(Me.lblLegendFields)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(197, 138)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox7.TabIndex = 35
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Tag = "35"
        '
        'cbLEStrands
        '
        Me.cbLEStrands.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLEStrands.Location = New System.Drawing.Point(180, 168)
        Me.cbLEStrands.Name = "cbLEStrands"
        Me.cbLEStrands.Size = New System.Drawing.Size(116, 16)
        Me.cbLEStrands.TabIndex = 96
        Me.cbLEStrands.Text = "Strand Count:"
        '
        'cbInfoPrintInstNotes
        '
        Me.cbInfoPrintInstNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInfoPrintInstNotes.Location = New System.Drawing.Point(36, 208)
        Me.cbInfoPrintInstNotes.Name = "cbInfoPrintInstNotes"
        Me.cbInfoPrintInstNotes.Size = New System.Drawing.Size(116, 16)
        Me.cbInfoPrintInstNotes.TabIndex = 94
        Me.cbInfoPrintInstNotes.Text = "Instruction Notes:"
        '
        'cbInfoPrintInstructions
        '
        Me.cbInfoPrintInstructions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInfoPrintInstructions.Location = New System.Drawing.Point(36, 168)
        Me.cbInfoPrintInstructions.Name = "cbInfoPrintInstructions"
        Me.cbInfoPrintInstructions.Size = New System.Drawing.Size(116, 16)
        Me.cbInfoPrintInstructions.TabIndex = 92
        Me.cbInfoPrintInstructions.Text = "Instructions:"
        '
        'cbInfoPrintLegend
        '
        Me.cbInfoPrintLegend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInfoPrintLegend.Location = New System.Drawing.Point(36, 148)
        Me.cbInfoPrintLegend.Name = "cbInfoPrintLegend"
        Me.cbInfoPrintLegend.Size = New System.Drawing.Size(116, 16)
        Me.cbInfoPrintLegend.TabIndex = 91
        Me.cbInfoPrintLegend.Text = "Legend"
        '
        'cbInfoPrintNotes
        '
        Me.cbInfoPrintNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInfoPrintNotes.Location = New System.Drawing.Point(36, 188)
        Me.cbInfoPrintNotes.Name = "cbInfoPrintNotes"
        Me.cbInfoPrintNotes.Size = New System.Drawing.Size(116, 16)
        Me.cbInfoPrintNotes.TabIndex = 93
        Me.cbInfoPrintNotes.Text = "Notes:"
        '
        'Label44
        '
        Me.Label44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label44.Location = New System.Drawing.Point(16, 132)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(116, 16)
        Me.Label44.TabIndex = 92
        Me.Label44.Text = "Info Sheet Sections:"
        '
        'lblInfoSheetHeaderFont
        '
        Me.lblInfoSheetHeaderFont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfoSheetHeaderFont.Enabled = False
        Me.lblInfoSheetHeaderFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoSheetHeaderFont.Location = New System.Drawing.Point(36, 32)
        Me.lblInfoSheetHeaderFont.Name = "lblInfoSheetHeaderFont"
        Me.lblInfoSheetHeaderFont.Size = New System.Drawing.Size(232, 16)
        Me.lblInfoSheetHeaderFont.TabIndex = 91
        Me.lblInfoSheetHeaderFont.TrimMethod = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'Label29
        '
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(16, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(196, 16)
        Me.Label29.TabIndex = 90
        Me.Label29.Text = "Information Sheet Header Font:"
        '
        'btnInfoSheetHeaderFont
        '
        Me.btnInfoSheetHeaderFont.BackgroundImage = CType(resources.GetObject("btnInfoSheetHeaderFont.BackgroundImage"), System.Drawing.Image)
        Me.btnInfoSheetHeaderFont.Location = New System.Drawing.Point(268, 28)
        Me.btnInfoSheetHeaderFont.Name = "btnInfoSheetHeaderFont"
        Me.btnInfoSheetHeaderFont.Size = New System.Drawing.Size(20, 20)
        Me.btnInfoSheetHeaderFont.TabIndex = 88
        '
        'lblLegendFont
        '
        Me.lblLegendFont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLegendFont.Enabled = False
        Me.lblLegendFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegendFont.Location = New System.Drawing.Point(36, 104)
        Me.lblLegendFont.Name = "lblLegendFont"
        Me.lblLegendFont.Size = New System.Drawing.Size(232, 16)
        Me.lblLegendFont.TabIndex = 88
        Me.lblLegendFont.TrimMethod = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'Label28
        '
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(16, 88)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(124, 16)
        Me.Label28.TabIndex = 87
        Me.Label28.Text = "Legend Entry Font:"
        '
        'btnLegendFont
        '
        Me.btnLegendFont.BackgroundImage = CType(resources.GetObject("btnLegendFont.BackgroundImage"), System.Drawing.Image)
        Me.btnLegendFont.Location = New System.Drawing.Point(268, 100)
        Me.btnLegendFont.Name = "btnLegendFont"
        Me.btnLegendFont.Size = New System.Drawing.Size(20, 20)
        Me.btnLegendFont.TabIndex = 90
        '
        'lblInfoSheetFont
        '
        Me.lblInfoSheetFont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfoSheetFont.Enabled = False
        Me.lblInfoSheetFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoSheetFont.Location = New System.Drawing.Point(36, 68)
        Me.lblInfoSheetFont.Name = "lblInfoSheetFont"
        Me.lblInfoSheetFont.Size = New System.Drawing.Size(232, 16)
        Me.lblInfoSheetFont.TabIndex = 85
        Me.lblInfoSheetFont.TrimMethod = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'Label26
        '
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(16, 52)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(196, 16)
        Me.Label26.TabIndex = 84
        Me.Label26.Text = "Information Sheet  Font:"
        '
        'btnInfoSheetFont
        '
        Me.btnInfoSheetFont.BackgroundImage = CType(resources.GetObject("btnInfoSheetFont.BackgroundImage"), System.Drawing.Image)
        Me.btnInfoSheetFont.Location = New System.Drawing.Point(268, 64)
        Me.btnInfoSheetFont.Name = "btnInfoSheetFont"
        Me.btnInfoSheetFont.Size = New System.Drawing.Size(20, 20)
        Me.btnInfoSheetFont.TabIndex = 89
        '
        'cbLEManuKey
        '
        Me.cbLEManuKey.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLEManuKey.Location = New System.Drawing.Point(180, 188)
        Me.cbLEManuKey.Name = "cbLEManuKey"
        Me.cbLEManuKey.Size = New System.Drawing.Size(116, 16)
        Me.cbLEManuKey.TabIndex = 97
        Me.cbLEManuKey.Text = "Manufacturer Key:"
        '
        'cbLEColor
        '
        Me.cbLEColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLEColor.Location = New System.Drawing.Point(180, 148)
        Me.cbLEColor.Name = "cbLEColor"
        Me.cbLEColor.Size = New System.Drawing.Size(116, 16)
        Me.cbLEColor.TabIndex = 95
        Me.cbLEColor.Text = "Color:"
        '
        'cbLEDescription
        '
        Me.cbLEDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbLEDescription.Location = New System.Drawing.Point(180, 208)
        Me.cbLEDescription.Name = "cbLEDescription"
        Me.cbLEDescription.Size = New System.Drawing.Size(116, 16)
        Me.cbLEDescription.TabIndex = 98
        Me.cbLEDescription.Text = "Description:"
        '
        'lblLegendFields
        '
        Me.lblLegendFields.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLegendFields.Location = New System.Drawing.Point(156, 132)
        Me.lblLegendFields.Name = "lblLegendFields"
        Me.lblLegendFields.Size = New System.Drawing.Size(116, 16)
        Me.lblLegendFields.TabIndex = 9
        Me.lblLegendFields.Text = "Legend Entry Fields:"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.GroupBox11)
        Me.GroupBox10.Controls.Add(Me.gbPageMargins)
        Me.GroupBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(35, 416)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox10.TabIndex = 54
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Tag = "36"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtMarginFooter)
        Me.GroupBox11.Controls.Add(Me.txtMarginHeader)
        Me.GroupBox11.Controls.Add(Me.txtMarginGridPalette)
        Me.GroupBox11.Controls.Add(Me.Label30)
        Me.GroupBox11.Controls.Add(Me.Label31)
        Me.GroupBox11.Controls.Add(Me.Label37)
        Me.GroupBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(276, 116)
        Me.GroupBox11.TabIndex = 3
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Grid Page Margins:"
        '
        'txtMarginFooter
        '
        Me.txtMarginFooter.DecimalPlaces = 2
        Me.txtMarginFooter.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginFooter.Location = New System.Drawing.Point(140, 52)
        Me.txtMarginFooter.Name = "txtMarginFooter"
        Me.txtMarginFooter.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginFooter.TabIndex = 108
        '
        'txtMarginHeader
        '
        Me.txtMarginHeader.DecimalPlaces = 2
        Me.txtMarginHeader.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginHeader.Location = New System.Drawing.Point(140, 24)
        Me.txtMarginHeader.Name = "txtMarginHeader"
        Me.txtMarginHeader.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginHeader.TabIndex = 107
        '
        'txtMarginGridPalette
        '
        Me.txtMarginGridPalette.DecimalPlaces = 2
        Me.txtMarginGridPalette.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginGridPalette.Location = New System.Drawing.Point(140, 80)
        Me.txtMarginGridPalette.Name = "txtMarginGridPalette"
        Me.txtMarginGridPalette.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginGridPalette.TabIndex = 109
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(35, 82)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(99, 13)
        Me.Label30.TabIndex = 76
        Me.Label30.Text = "Before Grid Palette:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(60, 54)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(74, 13)
        Me.Label31.TabIndex = 74
        Me.Label31.Text = "Before Footer:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(64, 26)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(70, 13)
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "After Header:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbPageMargins
        '
        Me.gbPageMargins.Controls.Add(Me.Label38)
        Me.gbPageMargins.Controls.Add(Me.Label39)
        Me.gbPageMargins.Controls.Add(Me.Label40)
        Me.gbPageMargins.Controls.Add(Me.lblPageMarginTop)
        Me.gbPageMargins.Controls.Add(Me.txtMarginTop)
        Me.gbPageMargins.Controls.Add(Me.txtMarginLeft)
        Me.gbPageMargins.Controls.Add(Me.txtMarginRight)
        Me.gbPageMargins.Controls.Add(Me.txtMarginBottom)
        Me.gbPageMargins.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPageMargins.Location = New System.Drawing.Point(8, 12)
        Me.gbPageMargins.Name = "gbPageMargins"
        Me.gbPageMargins.Size = New System.Drawing.Size(276, 84)
        Me.gbPageMargins.TabIndex = 2
        Me.gbPageMargins.TabStop = False
        Me.gbPageMargins.Text = "Page Margins:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(131, 52)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(43, 13)
        Me.Label38.TabIndex = 78
        Me.Label38.Text = "Bottom:"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(139, 28)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(35, 13)
        Me.Label39.TabIndex = 76
        Me.Label39.Text = "Right:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(30, 50)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(28, 13)
        Me.Label40.TabIndex = 74
        Me.Label40.Text = "Left:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPageMarginTop
        '
        Me.lblPageMarginTop.AutoSize = True
        Me.lblPageMarginTop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPageMarginTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageMarginTop.Location = New System.Drawing.Point(29, 26)
        Me.lblPageMarginTop.Name = "lblPageMarginTop"
        Me.lblPageMarginTop.Size = New System.Drawing.Size(29, 13)
        Me.lblPageMarginTop.TabIndex = 1
        Me.lblPageMarginTop.Text = "Top:"
        Me.lblPageMarginTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMarginTop
        '
        Me.txtMarginTop.DecimalPlaces = 2
        Me.txtMarginTop.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginTop.Location = New System.Drawing.Point(64, 24)
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginTop.TabIndex = 103
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.DecimalPlaces = 2
        Me.txtMarginLeft.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginLeft.Location = New System.Drawing.Point(64, 48)
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginLeft.TabIndex = 105
        '
        'txtMarginRight
        '
        Me.txtMarginRight.DecimalPlaces = 2
        Me.txtMarginRight.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginRight.Location = New System.Drawing.Point(180, 24)
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginRight.TabIndex = 104
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.DecimalPlaces = 2
        Me.txtMarginBottom.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.txtMarginBottom.Location = New System.Drawing.Point(180, 48)
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.Size = New System.Drawing.Size(52, 20)
        Me.txtMarginBottom.TabIndex = 106
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label62)
        Me.GroupBox13.Controls.Add(Me.Label61)
        Me.GroupBox13.Controls.Add(Me.Label60)
        Me.GroupBox13.Controls.Add(Me.Label59)
        Me.GroupBox13.Controls.Add(Me.Label58)
        Me.GroupBox13.Controls.Add(Me.txtHighlightSetting)
        Me.GroupBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(449, 349)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox13.TabIndex = 56
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Tag = "45"
        '
        'Label62
        '
        Me.Label62.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label62.Location = New System.Drawing.Point(88, 128)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(204, 40)
        Me.Label62.TabIndex = 95
        Me.Label62.Text = "A setting of 100 will show no difference between the highlighted entry and the ot" & _
            "her entries."
        '
        'Label61
        '
        Me.Label61.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(12, 88)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(60, 15)
        Me.Label61.TabIndex = 94
        Me.Label61.Text = "Example:"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Me.Label60.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label60.Location = New System.Drawing.Point(88, 88)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(204, 32)
        Me.Label60.TabIndex = 93
        Me.Label60.Text = "A setting of 0 will make non-highlighted characters invisible."
        '
        'Label59
        '
        Me.Label59.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label59.Location = New System.Drawing.Point(12, 24)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(280, 60)
        Me.Label59.TabIndex = 92
        Me.Label59.Text = "Highlight Setting below determines how dim non-highlighted stitches will be when " & _
            "highlighting a palette entry.  The higher the setting, the brighter the non-high" & _
            "lighted stitches will display. "
        '
        'Label58
        '
        Me.Label58.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(20, 188)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(192, 15)
        Me.Label58.TabIndex = 91
        Me.Label58.Text = "Highlight Palette Entry Setting:"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHighlightSetting
        '
        Me.txtHighlightSetting.Location = New System.Drawing.Point(224, 184)
        Me.txtHighlightSetting.Name = "txtHighlightSetting"
        Me.txtHighlightSetting.Size = New System.Drawing.Size(48, 20)
        Me.txtHighlightSetting.TabIndex = 42
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.chkEmbedFonts)
        Me.GroupBox14.Controls.Add(Me.lblDefaultSymbolFont)
        Me.GroupBox14.Controls.Add(Me.Label66)
        Me.GroupBox14.Controls.Add(Me.Label64)
        Me.GroupBox14.Controls.Add(Me.btnDefaultSymbolFont)
        Me.GroupBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox14.Location = New System.Drawing.Point(789, 69)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox14.TabIndex = 57
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Tag = "46"
        '
        'chkEmbedFonts
        '
        Me.chkEmbedFonts.AutoSize = True
        Me.chkEmbedFonts.Location = New System.Drawing.Point(36, 114)
        Me.chkEmbedFonts.Name = "chkEmbedFonts"
        Me.chkEmbedFonts.Size = New System.Drawing.Size(200, 17)
        Me.chkEmbedFonts.TabIndex = 17
        Me.chkEmbedFonts.Text = "Store True Type fonts in pattern files:"
        Me.chkEmbedFonts.UseVisualStyleBackColor = True
        '
        'lblDefaultSymbolFont
        '
        Me.lblDefaultSymbolFont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDefaultSymbolFont.Enabled = False
        Me.lblDefaultSymbolFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultSymbolFont.Location = New System.Drawing.Point(36, 36)
        Me.lblDefaultSymbolFont.Name = "lblDefaultSymbolFont"
        Me.lblDefaultSymbolFont.Size = New System.Drawing.Size(232, 20)
        Me.lblDefaultSymbolFont.TabIndex = 91
        Me.lblDefaultSymbolFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefaultSymbolFont.TrimMethod = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(12, 95)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(196, 16)
        Me.Label66.TabIndex = 90
        Me.Label66.Text = "Embed Symbol Fonts:"
        '
        'Label64
        '
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(12, 20)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(196, 16)
        Me.Label64.TabIndex = 90
        Me.Label64.Text = "Default Symbol Font:"
        '
        'btnDefaultSymbolFont
        '
        Me.btnDefaultSymbolFont.BackgroundImage = CType(resources.GetObject("btnDefaultSymbolFont.BackgroundImage"), System.Drawing.Image)
        Me.btnDefaultSymbolFont.Location = New System.Drawing.Point(268, 36)
        Me.btnDefaultSymbolFont.Name = "btnDefaultSymbolFont"
        Me.btnDefaultSymbolFont.Size = New System.Drawing.Size(20, 20)
        Me.btnDefaultSymbolFont.TabIndex = 16
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.chkUseSystemSizes)
        Me.GroupBox15.Controls.Add(Me.txtDefBSWidth)
        Me.GroupBox15.Controls.Add(Me.Label69)
        Me.GroupBox15.Controls.Add(Me.txtDefBeadHeight)
        Me.GroupBox15.Controls.Add(Me.Label65)
        Me.GroupBox15.Controls.Add(Me.txtDefBeadWidth)
        Me.GroupBox15.Controls.Add(Me.Label63)
        Me.GroupBox15.Controls.Add(Me.txtDefFKnotWidth)
        Me.GroupBox15.Controls.Add(Me.Label68)
        Me.GroupBox15.Controls.Add(Me.Label67)
        Me.GroupBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox15.Location = New System.Drawing.Point(765, 96)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(300, 232)
        Me.GroupBox15.TabIndex = 58
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Tag = "47"
        '
        'chkUseSystemSizes
        '
        Me.chkUseSystemSizes.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkUseSystemSizes.Checked = True
        Me.chkUseSystemSizes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseSystemSizes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseSystemSizes.Location = New System.Drawing.Point(16, 196)
        Me.chkUseSystemSizes.Name = "chkUseSystemSizes"
        Me.chkUseSystemSizes.Size = New System.Drawing.Size(276, 16)
        Me.chkUseSystemSizes.TabIndex = 22
        Me.chkUseSystemSizes.Text = "Override pattern size settings with system settings"
        Me.chkUseSystemSizes.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtDefBSWidth
        '
        Me.txtDefBSWidth.Location = New System.Drawing.Point(172, 84)
        Me.txtDefBSWidth.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtDefBSWidth.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtDefBSWidth.Name = "txtDefBSWidth"
        Me.txtDefBSWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtDefBSWidth.TabIndex = 18
        Me.txtDefBSWidth.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(52, 157)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(69, 13)
        Me.Label69.TabIndex = 100
        Me.Label69.Text = "Bead Height:"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDefBeadHeight
        '
        Me.txtDefBeadHeight.Location = New System.Drawing.Point(172, 156)
        Me.txtDefBeadHeight.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtDefBeadHeight.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtDefBeadHeight.Name = "txtDefBeadHeight"
        Me.txtDefBeadHeight.Size = New System.Drawing.Size(40, 20)
        Me.txtDefBeadHeight.TabIndex = 21
        Me.txtDefBeadHeight.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(52, 133)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(66, 13)
        Me.Label65.TabIndex = 98
        Me.Label65.Text = "Bead Width:"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDefBeadWidth
        '
        Me.txtDefBeadWidth.Location = New System.Drawing.Point(172, 132)
        Me.txtDefBeadWidth.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtDefBeadWidth.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtDefBeadWidth.Name = "txtDefBeadWidth"
        Me.txtDefBeadWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtDefBeadWidth.TabIndex = 20
        Me.txtDefBeadWidth.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(52, 109)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(99, 13)
        Me.Label63.TabIndex = 96
        Me.Label63.Text = "French Knot Width:"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDefFKnotWidth
        '
        Me.txtDefFKnotWidth.Location = New System.Drawing.Point(172, 108)
        Me.txtDefFKnotWidth.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtDefFKnotWidth.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtDefFKnotWidth.Name = "txtDefFKnotWidth"
        Me.txtDefFKnotWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtDefFKnotWidth.TabIndex = 19
        Me.txtDefFKnotWidth.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label68
        '
        Me.Label68.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label68.Location = New System.Drawing.Point(4, 12)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(280, 60)
        Me.Label68.TabIndex = 95
        Me.Label68.Text = "This set of options allows you to determine default size of certain stitches or b" & _
            "eads, as they will be drawn or printed in your designs.  The values below are bas" & _
            "ed on the percentage of a grid square."
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(52, 85)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(114, 13)
        Me.Label67.TabIndex = 92
        Me.Label67.Text = "Backstitch Line Width:"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1286, 880)
        Me.Controls.Add(Me.gbGeneral)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbSecurity)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.gbOptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tvOptions)
        Me.Controls.Add(Me.lblGroupDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.gbGeneral.ResumeLayout(False)
        Me.gbGeneral.PerformLayout()
        Me.gbOptions.ResumeLayout(False)
        Me.gbOptions.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtBoldGridLineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNormalGridLineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSecurity.ResumeLayout(False)
        Me.gbSecurity.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtSaveReminder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.gpFooter.ResumeLayout(False)
        Me.gpFooter.PerformLayout()
        Me.gpHeader.ResumeLayout(False)
        Me.gpHeader.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.txtOverlap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.txtMarginFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginGridPalette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPageMargins.ResumeLayout(False)
        Me.gbPageMargins.PerformLayout()
        CType(Me.txtMarginTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMarginBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        CType(Me.txtHighlightSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.txtDefBSWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDefBeadHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDefBeadWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDefFKnotWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
