Imports LTRASTERTWAINLib
Imports AxLTRASTERVIEWLib

Public Class frmScanFile
    Public Canceled As Boolean = False

    Public Sub New()
        InitializeComponent()
        AddHandler cmdAcquire.Click, AddressOf cmdAcquire_Click
    End Sub

    Private Sub frmScanFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadTwainSources()
    End Sub


    ''' <summary>
    '''   This routine loads the list of TWAIN Data Sources
    '''   which is done when the application is opened
    ''' </summary>
    Sub LoadTwainSources()
        ' The TWAIN session is opened with this form's window handle and ended before returning,
        ' so nothing stays open between loads.
        Dim pTwain As New LTRASTERTWAINLib.LEADRasterTwainClass
        Dim i As Integer

        '  Initialize the twain session
        pTwain.InitSession(Me.Handle.ToInt32)

        ' Check for Twain availability
        If pTwain.IsAvailable(Me.Handle.ToInt32) = True Then
            ' Enumerate the Twain Data Sources
            ' and add the descriptions to the combobox
            For i = 0 To pTwain.SourceCount - 1
                cmbSource.Items.Add(pTwain.SourceName(i))
            Next i

            ' Check if a compatible Scanner has been installed
            ' Display warning message if none are found
            If cmbSource.Items.Count < 1 Then
                ' If TWAIN is not available at all, the list stays empty and the original
                ' instruction text is left in place.
                lblMessage.Text = "No compatible scanners have been detected."
            Else
                ' Choose the first item in the combo
                cmbSource.Text = pTwain.SelectedSourceName
            End If
        End If

        ' End the twain session
        pTwain.EndSession()

    End Sub
    ''' <summary>
    ''' Scans one page from the source chosen in cmbSource. The scanner hands the page to
    ''' AcquireBitmap.
    ''' </summary>
    Private Sub cmdAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pTwain As New LTRASTERTWAINLib.LEADRasterTwainClass

        pTwain.InitSession(Me.Handle.ToInt32)
        pTwain.SelectedSourceName = cmbSource.Text
        AddHandler pTwain.AcquirePageEvent, AddressOf AcquireBitmap
        pTwain.Acquire(0)
        pTwain.EndSession()
    End Sub

    ''' <summary>
    ''' this function displays the image in the preview picturebox
    ''' </summary>
    ''' <param name="pBitmap">the pointer important for the 
    ''' preview picturebox to aquire the bitmap. 
    ''' It is supplied by the Twain class</param>
    ''' <remarks></remarks>
    Public Sub AcquireBitmap(ByVal pBitmap As Integer)
        lpicImage.Raster.Bitmap = pBitmap
        ' Hiding rather than closing keeps the form, and the bitmap in the hidden control,
        ' readable by the caller.
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Canceled = True

        Me.Hide()
    End Sub
End Class
