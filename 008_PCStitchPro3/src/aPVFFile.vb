Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class aPVFFile
    Implements IDisposable

    Dim BrandData As PVF_Branding_Data
    Dim HdrData As PVF_Control_Data
    ''' <summary>
    ''' Path of a temporary copy of the PDF payload, owned by this instance: Load and CreatePVFFile
    ''' fill it with a fresh GetTempFileName path, Dispose deletes it, and Save returns -1 while it
    ''' is empty.
    ''' </summary>
    Dim TmpPDFFile As String
    Dim TmpImageFile As String
    Public Author As String
    Public Copyright As String
    Public Title As String
    Public keywords As String
    Public WebSite As String
    Public thePath As String
    ''' <summary>
    ''' Only Save and Load touch this in the class, and both set it to False when they finish
    ''' without a runtime error.
    ''' </summary>
    Public NeedsSaved As Boolean
    Public DisableLoadMessages As Boolean
    Public theImage As System.Drawing.Bitmap

    ''' <summary>
    ''' Equals the 24-character length of PVF_Header, so the CRC field sits right after the header
    ''' string.
    ''' </summary>
    Private Const PVF_CRC_OFFSET As Integer = 24
    Private Const PVF_FILE_VERSION As Integer = 10000

    Private Const CT_CROSS_STITCH As Integer = 1

    Private Const PV_Ext As String = "PVF"
    Private Const PVF_Header As String = "Pattern Viewer Data File"


    ''' <summary>
    ''' Delegates to the branding rule: a file counts as licensed only with a nonzero PatternID and
    ''' a CustomerID other than 538976288.
    ''' </summary>
    Public ReadOnly Property IsLicensed() As Boolean
        Get
            IsLicensed = BrandData.IsLicensed
        End Get
    End Property
    Public ReadOnly Property LicensedTo() As String
        Get
            LicensedTo = BrandData.CustomerName
        End Get
    End Property
    Private Class PVF_Branding_Data
        Public CRC As Integer

        Public PatternID As Integer
        Public CustomerID As Integer

        Public CustomerName As String

        ''' <summary>
        ''' Save and Load both use this fixed width, and SetBrandingData truncates longer names to
        ''' it so the field fits.
        ''' </summary>
        Public Const CustomerNameLength As Integer = 30

#Region "Availible Properties"
        Public ReadOnly Property IsLicensed() As Boolean
            Get
                Dim bLicensed As Boolean = False

                ' For example, CustomerID 0 with PatternID 7 counts as licensed, while CustomerID
                ' 538976288 never does, whatever the PatternID.
                If CustomerID <> 538976288 Then
                    If Me.PatternID <> 0 Then bLicensed = True
                End If

                IsLicensed = bLicensed
            End Get
        End Property
#End Region

    End Class
    Private Class PVF_Control_Data
        Public FileVersion As Integer
        Public DesignerID As Integer
        Public CraftType As Integer
        Public PDFEncrypted As String
        Public PDFPassword As String

        Public Const PDFEncryptedLength As Integer = 1
        Public Const PDFPasswordLength As Integer = 10
    End Class

    Public Sub New()
        PCStitchDEBUG.DebugInfo("New Instance", "aPVFFile")
        DisableLoadMessages = False
        BrandData = New PVF_Branding_Data
        HdrData = New PVF_Control_Data
    End Sub
    ''' <summary>
    ''' On Error Resume Next keeps a failed delete of a locked temp file silent, so disposal always
    ''' reaches the flag at the end, and the flag stops a second call from repeating the work.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                On Error Resume Next
                If TmpPDFFile <> "" Then
                    If System.IO.File.Exists(TmpPDFFile) Then
                        System.IO.File.Delete(TmpPDFFile)
                    End If
                End If
                If TmpImageFile <> "" Then
                    If System.IO.File.Exists(TmpImageFile) Then
                        System.IO.File.Delete(TmpImageFile)
                    End If
                End If
            End If
            PCStitchDEBUG.DebugInfo("Disposed: ", "PVFFile")
        End If
        Me.disposed = True
    End Sub
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Protected disposed As Boolean = False

    ''' <summary>
    ''' Writes the whole file in one pass and returns 0, or -1 when there is no PDF payload or no
    ''' target path, or else the runtime error number; a payload must come from Load or
    ''' CreatePVFFile first.
    ''' </summary>
    Public Function Save(Optional ByVal strFileName As String = "") As Integer
        Dim fNum As Integer
        Dim lngHdrOffset As Integer
        Dim lngFileEnd As Integer

        If TmpPDFFile = "" Then Return -1
        If strFileName = "" Then strFileName = thePath
        If strFileName = "" Then Return -1

        On Error GoTo PVFSaveError
        ' Deleting the old file first ensures that a longer older file leaves no trailing bytes
        ' beyond what this pass writes.
        If IO.File.Exists(strFileName) Then Kill(strFileName)
        fNum = FreeFile()
        FileOpen(fNum, strFileName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)

        ' Errors after the open go through Error_Exit, which closes the handle and then falls
        ' through to the shared error report.
        On Error GoTo Error_Exit

        ' On a freshly opened file Loc is 0, so the offset is 1, the first position in the 1-based
        ' numbering that Seek uses.
        lngHdrOffset = Loc(fNum) + 1
        HdrData.FileVersion = PVF_FILE_VERSION

        WriteStringBytes(fNum, PVF_Header, PVF_Header.Length)

        ' The current CRC is only a placeholder here; it is replaced once the checksum over the
        ' finished file is known.
        FilePut(fNum, BrandData.CRC)
        FilePut(fNum, BrandData.PatternID)
        FilePut(fNum, BrandData.CustomerID)
        WriteStringBytes(fNum, BrandData.CustomerName, PVF_Branding_Data.CustomerNameLength)

        FilePut(fNum, HdrData.FileVersion)
        FilePut(fNum, HdrData.DesignerID)
        FilePut(fNum, HdrData.CraftType)
        WriteStringBytes(fNum, HdrData.PDFEncrypted, PVF_Control_Data.PDFEncryptedLength)
        WriteStringBytes(fNum, HdrData.PDFPassword, PVF_Control_Data.PDFPasswordLength)

        SWriteStringBytes(fNum, Author)
        SWriteStringBytes(fNum, Copyright)
        SWriteStringBytes(fNum, Title)
        SWriteStringBytes(fNum, keywords)
        SWriteStringBytes(fNum, WebSite)

        ' The picture is saved from theImage, not from TmpImageFile.
        WriteBitmap(fNum, theImage)
        WriteFile(fNum, TmpPDFFile)
        lngFileEnd = Loc(fNum)

        ' The checksum covers the range from the header start to the last written byte, with
        ' PVF_CRC_OFFSET passed along.
        BrandData.CRC = CalculateCRC("", PVF_CRC_OFFSET, fNum, lngHdrOffset, lngFileEnd)

        ' With lngHdrOffset 1 this seeks to byte 25, the first byte after the 24-byte header, so
        ' the placeholder written earlier is overwritten.
        Seek(fNum, lngHdrOffset + PVF_CRC_OFFSET)

        FilePut(fNum, BrandData.CRC)

        FileClose(fNum)

        thePath = strFileName
        NeedsSaved = False
        Return 0

Error_Exit:
        FileClose(fNum)
PVFSaveError:
        PCStitchError(Err, "")
        Return Err.Number

    End Function
    ''' <summary>
    ''' Fields are read in exactly the order Save writes them, so any layout change must be made in
    ''' both. Returns 0, -1 for a wrong header, a security code, or the runtime error number.
    ''' </summary>
    Public Function Load(ByVal strFileName As String, Optional ByVal BypassSecurity As Boolean = False) As Integer
        Dim fNum As Integer
        Dim strTmp As String
        Dim lngHdrOffset As Integer
        Dim lngFileEnd As Integer
        Dim lngCRC As Integer

        ' Temp files from a previous load are removed first; a failed delete is ignored, and the
        ' fields are cleared either way.
        On Error Resume Next
        If TmpPDFFile <> "" Then Kill(TmpPDFFile)
        TmpPDFFile = ""
        If TmpImageFile <> "" Then Kill(TmpImageFile)
        TmpImageFile = ""

        On Error GoTo PVFLoadError
        fNum = FreeFile()
        FileOpen(fNum, strFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

        On Error GoTo Error_Exit

        lngHdrOffset = Loc(fNum) + 1

        strTmp = Space(Len(PVF_Header))
        strTmp = ReadStringBytes(fNum, PVF_Header.Length)

        ' A mismatch ends the load before any further field is read and leaves thePath unchanged.
        If strTmp <> PVF_Header Then
            FileClose(fNum)
            Load = -1
            Exit Function
        Else
            FileGet(fNum, BrandData.CRC)
            FileGet(fNum, BrandData.PatternID)
            FileGet(fNum, BrandData.CustomerID)
            BrandData.CustomerName = ReadStringBytes(fNum, PVF_Branding_Data.CustomerNameLength)

            FileGet(fNum, HdrData.FileVersion)
            FileGet(fNum, HdrData.DesignerID)
            FileGet(fNum, HdrData.CraftType)
            HdrData.PDFEncrypted = ReadStringBytes(fNum, PVF_Control_Data.PDFEncryptedLength)
            HdrData.PDFPassword = ReadStringBytes(fNum, PVF_Control_Data.PDFPasswordLength)

            Author = SReadStringBytes(fNum)
            Copyright = SReadStringBytes(fNum)
            Title = SReadStringBytes(fNum)
            keywords = SReadStringBytes(fNum)
            WebSite = SReadStringBytes(fNum)
            ' The image is read into theImage; TmpImageFile stays empty after a load, so
            ' ImagePresent then reports False.
            ReadBitmap(fNum, theImage)

            ' TmpPDFFile was cleared above, so every load extracts into a fresh temporary file.
            If TmpPDFFile = "" Then TmpPDFFile = System.IO.Path.GetTempFileName()

            ReadFile(fNum, TmpPDFFile)
            lngFileEnd = Loc(fNum)

            Load = 0
            ' The checksum and registration are checked only for licensed files, and only when
            ' PriroNoOverrideSecurity returns False; unlicensed files load with 0.
            If Not PriroNoOverrideSecurity() Then
                If BrandData.IsLicensed Then
                    lngCRC = CalculateCRC("", PVF_CRC_OFFSET, fNum, lngHdrOffset, lngFileEnd)
                    If lngCRC <> BrandData.CRC Then
                        ' A mismatch means the bytes from the header to the end differ from what
                        ' Save checksummed, and registration is then not checked at all.
                        Load = MiscError.EndUserBrokenFile
                    Else
                        Load = CheckSecurity()
                    End If
                End If
            End If

        End If

        FileClose(fNum)

        ' This line is also reached when a security check failed, so the path is recorded and the
        ' PDF stays extracted even with a nonzero result.
        thePath = strFileName
        NeedsSaved = False
        Exit Function

Error_Exit:
        FileClose(fNum)

PVFLoadError:
        If Not DisableLoadMessages Then
            PCStitchError(Err, "")
        End If
        Load = Err.Number
        Exit Function

        Resume
    End Function

    ''' <summary>
    ''' Returns 0 when the file may be opened on this installation, else
    ''' MiscError.MRSecurityNotRegistered.
    ''' </summary>
    Private Function CheckSecurity() As Integer

        If BrandData.PatternID = 0 Then
            CheckSecurity = 0
            Exit Function
        End If

        ' Do we have a customer number
        If GetCustomerID() = 0 Then
            ' A zero customer number from GetCustomerID means this installation is not registered,
            ' so any pattern with a nonzero PatternID is refused.
            CheckSecurity = MiscError.MRSecurityNotRegistered
            Exit Function
        End If

        ' Check for licensing from a different source
        If GetCustomerID() <> BrandData.CustomerID And BrandData.CustomerID <> 0 And BrandData.CustomerID <> 538976288 Then
            ' The dialog is reached only when the file names a different real customer: with a
            ' local ID of 100 and a file ID of 200 it is offered, while a file ID of 0 or
            ' 538976288 passes with any nonzero local ID.
            If Not DisableLoadMessages Then
                If blnLimitedUser() Then
                    PCStitchError("Limited Users do not have permission to register needlework-store.example patterns.", MsgBoxStyle.Exclamation)
                Else
                    Dim frmTmp As New frmPolRegister
                    frmTmp.PatCustomerID = BrandData.CustomerID
                    frmTmp.PatCustomerName = BrandData.CustomerName
                    frmTmp.PatPatternID = BrandData.PatternID
                    ShowPCSDialog(frmTmp)
                    frmTmp.Dispose()
                End If
            End If
            ' GetCustomerID is queried again because the dialog may have changed the registration;
            ' if the IDs still differ, for instance when messages are disabled, the file is
            ' refused.
            If GetCustomerID() <> BrandData.CustomerID Then
                CheckSecurity = MiscError.MRSecurityNotRegistered
                Exit Function
            End If
        End If

        CheckSecurity = 0

    End Function

    Public Function GetCustomerName() As String

        GetCustomerName = BrandData.CustomerName

    End Function

    ''' <summary>
    ''' Points the temp fields at fixed source files only for the Save call and clears them
    ''' afterwards, so Dispose will not delete those sources.
    ''' </summary>
    Public Sub CreateTestFile()
        BrandData.CustomerID = 0
        BrandData.CustomerName = ""
        BrandData.PatternID = 0

        ' Create Designer Header
        HdrData.CraftType = CT_CROSS_STITCH
        HdrData.DesignerID = 2
        HdrData.PDFEncrypted = "N"
        HdrData.PDFPassword = ""

        ' Setup Document Header
        Author = "Anna Example"
        ' this author info does not come from the file
        Copyright = "Designs from Anna Example"
        keywords = ""
        WebSite = ""
        ' title does come from the file
        Title = "Stair Step Basket"

        TmpImageFile = "c:\tmp\user1\image.jpg"
        TmpPDFFile = "c:\tmp\user1\founders3.pdf"

        Save("C:\tmp\user1\founders.pvf")
        TmpImageFile = ""
        TmpPDFFile = ""
    End Sub
    Public Function GetPDFFile() As String
        GetPDFFile = TmpPDFFile
    End Function
    Public Function Encrypted() As Boolean
        ' The comparison ignores case, so both "y" and "Y" mark the PDF as encrypted.
        If VB.UCase(HdrData.PDFEncrypted) = "Y" Then
            Encrypted = True
        Else
            Encrypted = False
        End If
    End Function
    ''' <summary>
    ''' A blank stored password falls back to the pattern number; for example, PatternID 1234 gives
    ''' "1234".
    ''' </summary>
    Public Function GetPassword() As String
        If Trim(HdrData.PDFPassword) <> "" Then
            GetPassword = Trim(HdrData.PDFPassword)
        Else
            GetPassword = CStr(BrandData.PatternID)
        End If
    End Function

    Public Function ImagePresent() As Boolean
        If TmpImageFile = "" Then
            ImagePresent = False
        Else
            ImagePresent = True
        End If
    End Function

    Public Function GetImageFile() As String
        GetImageFile = TmpImageFile
    End Function

    ''' <summary>
    ''' Works on copies of the given files in fresh temporary files, so later deletes by Load or
    ''' Dispose never touch the originals; returns 0 or the runtime error number. Branding data is
    ''' left unchanged and is set separately through SetBrandingData before Save.
    ''' </summary>
    Public Function CreatePVFFile(ByVal strPDFFile As String, Optional ByVal strImageFile As String = "", Optional ByVal lngCraftType As Integer = 0) As Long

        On Error Resume Next
        If TmpPDFFile <> "" Then Kill(TmpPDFFile)
        If TmpImageFile <> "" Then Kill(TmpImageFile)

        On Error GoTo PVFCreateError
        TmpPDFFile = System.IO.Path.GetTempFileName()
        FileCopy(strPDFFile, TmpPDFFile)
        If strImageFile <> "" Then
            TmpImageFile = System.IO.Path.GetTempFileName()
            FileCopy(strImageFile, TmpImageFile)
        Else
            TmpImageFile = ""
        End If
        ' Create Designer Header
        HdrData.CraftType = lngCraftType
        HdrData.PDFEncrypted = "N"
        HdrData.PDFPassword = ""
        CreatePVFFile = 0
        Exit Function

PVFCreateError:
        CreatePVFFile = Err.Number
        Exit Function

    End Function

    ''' <summary>
    ''' Stores the branding values for the next Save; a name of 35 characters keeps only its first
    ''' 30.
    ''' </summary>
    Public Sub SetBrandingData(ByVal lDesignerID As Integer, ByVal lCustomerID As Integer, ByVal lPatternID As Integer, ByVal strCustomerName As String)

        BrandData.CustomerID = lCustomerID
        BrandData.PatternID = lPatternID
        If Len(strCustomerName) > PVF_Branding_Data.CustomerNameLength Then
            BrandData.CustomerName = Left(strCustomerName, PVF_Branding_Data.CustomerNameLength)
        Else
            BrandData.CustomerName = strCustomerName
        End If
        HdrData.DesignerID = lDesignerID

    End Sub

End Class
