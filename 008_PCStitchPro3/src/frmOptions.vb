' Declares the state of a Windows Forms options dialog: Friend WithEvents control fields for its
' settings pages, plus a few private values for the logo image, unit handling, a start-up page and
' an update flag. Because frmOptions is a Partial class, every part of it shares these fields, and
' its Handles clauses can bind to any field declared WithEvents. Each field starts as Nothing,
' False or zero. A control must be created and assigned before its members are read, and the
' private values mean nothing until the form's code fills them in.
Imports System.Drawing.Imaging
Imports aRuler
Imports PCStitch.SharedRoutines

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public rather than a property, so any code holding a frmOptions reference can read or
    ''' overwrite it at any time, with no validation step.
    ''' </summary>
    Public StartUpGroup As OptionGroupType
    ''' <summary>
    ''' ArrayList stores Object, so every item read back must be cast to its real type; the field is
    ''' Nothing until a list is assigned.
    ''' </summary>
    Private PanelCollection As ArrayList
    ''' <summary>
    ''' Boolean fields start False, so the flag stays clear until code explicitly sets it.
    ''' </summary>
    Private lUpdating As Boolean
    Private lwidth As Integer 'width of the logo
    Private lHeight As Integer 'height of the logo
    ''' <summary>
    ''' A Bitmap holds unmanaged GDI+ memory. If this field is overwritten without Dispose, the old
    ''' image's memory lingers until finalization.
    ''' </summary>
    Private lLogoBitmap As Bitmap 'bitmap of the actual logo
    ''' <summary>
    ''' Starts at 0.0, so any value multiplied by it before it is assigned comes out as zero.
    ''' </summary>
    Private dblUnitConvFactor As Double
    ''' <summary>
    ''' With WithEvents, assigning a new control to the field detaches Handles-bound handlers from
    ''' the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents chkEmbedFonts As System.Windows.Forms.CheckBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents lblOverlapHatch As System.Windows.Forms.Label
    Friend WithEvents lblOverlapColor1 As System.Windows.Forms.Label
    Friend WithEvents btnOverlapColor2 As System.Windows.Forms.Button
    Friend WithEvents btnOverlapColor1 As System.Windows.Forms.Button
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 until an item is selected, so reading SelectedItem at
    ''' that point gives Nothing.
    ''' </summary>
    Friend WithEvents cmbOverlapHatch As System.Windows.Forms.ComboBox
    Friend WithEvents lblOverlapColor2 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal that must lie between Minimum and Maximum. Assigning a
    ''' value outside that range throws ArgumentOutOfRangeException, so stored settings must fit the
    ''' range before they are loaded.
    ''' </summary>
    Friend WithEvents txtSaveReminder As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label76 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the int prefix, this holds an aRuler.UnitsOfMeasure value. It is written fully
    ''' qualified even though aRuler is imported above.
    ''' </summary>
    Private intMyUnits As aRuler.UnitsOfMeasure
    ''' <summary>
    ''' Nothing unless assigned. When an IContainer is disposed, it disposes every component that
    ''' was added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A TreeView can draw node images only from the ImageList assigned to its ImageList property,
    ''' matched by index or key.
    ''' </summary>
    Friend WithEvents tvOptions As System.Windows.Forms.TreeView
    Friend WithEvents ilImages As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A Button whose DialogResult property is set closes a modal form with that result when
    ''' clicked.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gbGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents gbOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons that share the same parent container uncheck each other automatically, so at
    ''' most one of these can be checked within one container.
    ''' </summary>
    Friend WithEvents rbStartUpD As System.Windows.Forms.RadioButton
    Friend WithEvents rbStartUpO As System.Windows.Forms.RadioButton
    Friend WithEvents rbStartUpX As System.Windows.Forms.RadioButton
    Friend WithEvents rbStartUpW As System.Windows.Forms.RadioButton
    Friend WithEvents rbStartUpN As System.Windows.Forms.RadioButton
    Friend WithEvents txtCCY As NumericTextBox
    Friend WithEvents txtCCX As NumericTextBox
    Friend WithEvents txtHeight As NumericTextBox
    Friend WithEvents txtWidth As NumericTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    ''' <summary>
    ''' These two radio buttons exclude each other only if they sit in the same container.
    ''' </summary>
    Friend WithEvents rbInches As System.Windows.Forms.RadioButton
    Friend WithEvents rbStitches As System.Windows.Forms.RadioButton
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents chkCCSquare As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCCY As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' CheckBox.Checked is a plain Boolean; a third, indeterminate state appears only when
    ''' ThreeState is enabled.
    ''' </summary>
    Friend WithEvents chkDisplayGridLines As System.Windows.Forms.CheckBox
    Friend WithEvents txtBoldGridLineAtY As NumericTextBox
    Friend WithEvents txtBoldGridLineAtX As NumericTextBox
    Friend WithEvents btnBoldGridLineColor As System.Windows.Forms.Button
    Friend WithEvents btnNormalGridLineColor As System.Windows.Forms.Button
    ''' <summary>
    ''' Both grid-line combos start with SelectedIndex -1, so code reading them must handle the
    ''' no-selection case.
    ''' </summary>
    Friend WithEvents cmbBoldGridLineColor As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNormalGridLineColor As System.Windows.Forms.ComboBox
    Friend WithEvents ColorDialog As MRColorDialog
    Friend WithEvents lblGroupDescription As System.Windows.Forms.Label
    Friend WithEvents btnClothColor As System.Windows.Forms.Button
    Friend WithEvents cmbClothColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents gbSecurity As System.Windows.Forms.GroupBox
    Friend WithEvents txtAuthor As System.Windows.Forms.TextBox
    Friend WithEvents txtCopyright As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbDisplayRulers As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRulerUofM As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOptimalSPI As NumericTextBox
    Friend WithEvents rbSizeOptimze As System.Windows.Forms.RadioButton
    Friend WithEvents txtPrintSizeFitToPage As NumericTextBox
    Friend WithEvents btnInfoSheetHeaderFont As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents gbPageMargins As System.Windows.Forms.GroupBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblPageMarginTop As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents lblLogoPath As ucTrimLabel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnImage As System.Windows.Forms.Button
    Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A PictureBox keeps a reference to its Image rather than a copy. Disposing a bitmap it still
    ''' shows makes its next paint fail, so the image should be cleared first.
    ''' </summary>
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' All the margin fields are NumericUpDown controls, so their Value is Decimal. Converting to
    ''' Double or Integer, for example with CDbl or CInt, is needed before arithmetic with other
    ''' numeric types; CInt rounds 2.5 to 2 under banker's rounding.
    ''' </summary>
    Friend WithEvents txtMarginBottom As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMarginRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMarginLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMarginTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMarginFooter As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMarginHeader As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMarginGridPalette As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Also a NumericUpDown, so it shares the Decimal Value and the Minimum-to-Maximum limits of
    ''' the margin fields.
    ''' </summary>
    Friend WithEvents txtOverlap As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Each Checked value is read independently; nothing in the control links these print
    ''' checkboxes to one another.
    ''' </summary>
    Friend WithEvents cbPrintInfoSheet As System.Windows.Forms.CheckBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cbInfoPrintInstructions As System.Windows.Forms.CheckBox
    Friend WithEvents cbInfoPrintLegend As System.Windows.Forms.CheckBox
    Friend WithEvents cbInfoPrintNotes As System.Windows.Forms.CheckBox
    Friend WithEvents cbInfoPrintInstNotes As System.Windows.Forms.CheckBox
    Friend WithEvents lblLegendFields As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbDefaultUnits As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents lblsscRight As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each of these ComboBoxes keeps its own SelectedIndex, so choosing an entry in one does not
    ''' change the others.
    ''' </summary>
    Friend WithEvents cmbSSCAltRight As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSSCShiftRight As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSSCCtlRight As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSSCAltLeft As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSSCShiftLeft As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSSCCtlLeft As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSSCNoneRight As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A HelpProvider adds help text or a help topic to each control it is configured for, shown
    ''' when the user presses F1 on that control.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents chkFlexibleBS As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Value is Decimal and is clamped to the control's Minimum and Maximum; typing a larger
    ''' number resets it to Maximum when focus leaves.
    ''' </summary>
    Friend WithEvents txtHighlightSetting As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents lblDefaultSymbolFont As ucTrimLabel
    Friend WithEvents btnDefaultSymbolFont As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    ''' <summary>
    ''' The default-size fields are NumericUpDown controls, so each value arrives as Decimal within
    ''' its configured range and needs converting before it is stored in a non-Decimal setting.
    ''' </summary>
    Friend WithEvents txtDefFKnotWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDefBeadWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDefBeadHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDefBSWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseSystemSizes As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The grid-line widths are Decimal values as well. With DecimalPlaces at 0, an entry such as
    ''' 1.6 is shown and committed as 2 after rounding.
    ''' </summary>
    Friend WithEvents txtNormalGridLineWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtBoldGridLineWidth As System.Windows.Forms.NumericUpDown
End Class
