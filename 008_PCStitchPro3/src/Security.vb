' Keeps the program's licensing state: which mode it runs in, who it is registered to, a ten-byte
' unlock code and key, and a customer ID used for pattern access. Registration data comes from a
' binary license file. That file holds a creation stamp and then records, and it is accepted only
' when the stored stamp agrees with the file's real creation time. Customer data comes from a
' second binary file whose fields are bitwise-inverted, with registry values as a fallback. Unlock
' codes are checked digit by digit against a ten-per-position lookup table. The module-level ID,
' name, mode cache and registration fields are shared by the readers and writers, so the readers
' must run before callers use those fields.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Module Security
    Private Const BUFF_SIZE As Integer = 512
    ''' <summary>
    ''' Customer name used for pattern access. It is filled by LoadPCSPatsFile, ReadCustomerInfo or
    ''' SetCustomerInfo, and written to disk by blnWritePatternLicenseFile.
    ''' </summary>
    Private strPatCustomerName As String
    Public Const THE_KEY As String = "Software\MiroRex, Inc.\"
    Public Const PRODUCT_REG As String = THE_KEY & "Products"
    Private Const MR_PATTERN_LICENSE_FILE As String = "PCSPATS.DAT"
    Public Const MR_LICENSE_PID As String = "209"
    Public Const MR_LICENSE_STD_PID As String = "210"
    Private Const PAT_REG As String = THE_KEY & "Pattern CDs\PatternData"
    Private Const PATNAME_REG As String = THE_KEY & "Pattern CDs"
    ''' <summary>
    ''' Lookup table read in blocks of ten characters per position: position i (0-based) with digit
    ''' d selects character i*10+d+1. It must therefore hold at least 100 characters for ten
    ''' positions.
    ''' </summary>
    Public Const MR_UNLOCK_CODE As String = "UNLOCK_CODE_TABLE_PLACEHOLDER"

    Public Const MR_LICENSE_FILE As String = "PCS9.LIC"
    Public mblnReadRegistration As Boolean
    Public mstrRegFirstName As String
    Public mstrRegLastName As String
    Public Const MR_LICENSE_PRO_ID As Integer = 150
    Public Const MR_LICENSE_STD_ID As Integer = 151
    Declare Function IsRegistryClean Lib "pcs7.dll" () As Integer
    Declare Function GetCreateTime Lib "pcs7.dll" (ByVal fname As String) As Integer

    ''' <summary>
    ''' Zero means nothing is loaded yet, and GetCustomerID treats any nonzero value as cached. A
    ''' value of -1 is what steers GetCustomerID into its fallback lookups.
    ''' </summary>
    Private intCustomerID As Integer = 0
    ''' <summary>
    ''' Ten bytes each (indexes 0 to 9). They are cleared and refilled by blnReadLicenseFile.
    ''' </summary>
    Public mstrRegUnlockCode(9) As Byte
    Public mstrRegUnlockKey(9) As Byte
    Private mblnStandardMode As Boolean = False

    ''' <summary>
    ''' Cache for PCStitchMode. Unknown (0) means the stored option is read again on the next call.
    ''' </summary>
    Private lPCStitchMode As PCStitchModeType = PCStitchModeType.Unknown

    Public Function PCStitchMode() As PCStitchModeType
        If lPCStitchMode = PCStitchModeType.Unknown Then
            ' If the stored option is itself 0, the cache stays Unknown and the option is re-read
            ' on every call.
            lPCStitchMode = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PCSEvaluationMode).theNumber
        End If

        Return lPCStitchMode
    End Function

    Public Sub SetPCStitchMode(ByVal value As PCStitchModeType)
        lPCStitchMode = value
    End Sub

    Public Sub SetModeInDEBUGMode()
        ' The dialog opens preselected with the current mode, and whatever it holds after closing
        ' becomes the new mode.
        Dim the_form As New frmSetMode
        the_form.SelectedMode = PCStitchMode()
        the_form.ShowDialog()
        SetPCStitchMode(the_form.SelectedMode)
        the_form = Nothing
    End Sub

    Function strRegisteredTo() As String
        ' The outer Trim drops the joining space when a part is blank, so first name " Ann " with
        ' an empty last name gives "Ann".
        strRegisteredTo = VB.Trim(VB.Trim(mstrRegFirstName) & " " & VB.Trim(mstrRegLastName))
    End Function

    Function GetInstallationID() As String
        Dim strNow As Date
        Dim strID1 As String
        Dim strID2 As String
        Dim strstrID3 As String
        strNow = System.DateTime.Now()
        ' The month, day, year, hour, minute and second are appended as plain numbers with no
        ' separators or zero padding.
        strID1 = "PCSPRO" & strNow.Month & _
        strNow.Day & strNow.Year & strNow.Hour & strNow.Minute & strNow.Second
        strID2 = strID1
        ' Only the first call ever stores a value. Every later call returns the stored INI value
        ' and discards the newly built candidate.
        strstrID3 = PCSRegistry.GetINIValue("General", "InstallationID", "NOTFOUND")

        If strstrID3 = "NOTFOUND" Then
            strstrID3 = strID2
            Call PCSRegistry.WriteINIValue("General", "InstallationID", strstrID3)
        End If

        Return strstrID3
    End Function

    Public Function GetCustomerID() As Integer
        Static mblnDisplayError As Boolean = False
        Dim lngRetVal As Integer
        Dim regKey As RegistryKey
        Dim strTestString As String
        Dim strPath As String
        Dim blnSuccess As Boolean

        ' Because -1 is also nonzero, a stored -1 is returned directly on later calls and the file
        ' lookups are not retried.
        If intCustomerID Then
            lngRetVal = intCustomerID

        Else
            ' If this registry key is missing, the result is 0 and no file is read.
            regKey = Registry.LocalMachine.OpenSubKey("Software\MiroRex, Inc.\Zauber", False)

            If regKey Is Nothing Then
                lngRetVal = 0
            Else
                strPath = PCSRegistry.GetAppDataPath & MR_PATTERN_LICENSE_FILE
                ' A matching stamp in the file sets intCustomerID from the record. A stored ID
                ' that decodes to -2 sets it to -1 whether or not the stamps match.
                blnSuccess = LoadPCSPatsFile(strPath)

                If Not blnSuccess Then
                    lngRetVal = 0

                Else
                    ' The key's default value decides which recovery path is taken when the file
                    ' produced -1.
                    strTestString = regKey.GetValue("")
                    regKey.Close()

                    If (intCustomerID = -1) And (strTestString <> vbNullString) Then
                        blnSuccess = ReadCustomerInfo()

                        If blnSuccess Then
                            ' The recovered ID and name are written back into the app-data file.
                            ' The write's result is not used, and the recovered ID is returned
                            ' either way.
                            blnSuccess = blnWritePatternLicenseFile()
                            lngRetVal = intCustomerID

                        Else
                            lngRetVal = 0
                        End If

                    ElseIf intCustomerID = -1 Then
                        ' Next, a copy in the Windows directory is tried, and after that a fixed
                        ' program folder path.
                        strPath = VB.Environ("WINDIR") & MR_PATTERN_LICENSE_FILE
                        blnSuccess = LoadPCSPatsFile(strPath)

                        If blnSuccess Then
                            blnSuccess = blnWritePatternLicenseFile()
                            lngRetVal = intCustomerID
                        Else
                            strPath = "C:\Program Files\PCStitch 5\PCSPATS.DAT"
                            blnSuccess = LoadPCSPatsFile(strPath)
                            If blnSuccess Then
                                blnSuccess = blnWritePatternLicenseFile()
                                lngRetVal = intCustomerID
                            Else
                                ' Returns whatever intCustomerID holds after the failed loads, so
                                ' callers can receive -1 as well as 0 or a real ID.
                                lngRetVal = intCustomerID
                            End If
                        End If

                    Else
                        lngRetVal = intCustomerID
                    End If
                End If
            End If
        End If

        Return lngRetVal

    End Function

    ''' <summary>
    ''' File layout: a 4-byte stamp, then one CustRecord (two Integers and a 30-character fixed
    ''' name) with its fields inverted. The file is read whole in binary mode.
    ''' </summary>
    Private Function LoadPCSPatsFile(ByVal strFileName As String) As Boolean
        On Error GoTo LoadPCSPatsFileErr

        Dim intFileNum As Integer
        Dim utRecord As CustRecord

        Dim inf As System.IO.FileInfo
        Dim lngDateCreated As Integer
        Dim lngFileCreated As Integer
        Dim blnSuccess As Boolean = False

        If FileExists(strFileName) = False Then
            Return False
        End If

        intFileNum = FreeFile()
        FileOpen(intFileNum, strFileName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)

        ' Get the stored date and time the file was created.
        FileGet(intFileNum, lngDateCreated)

        FileGet(intFileNum, utRecord)
        FileClose(intFileNum)

        ' The record is stored inverted, so it is inverted again to get usable values.
        Call NotCrec(utRecord)

        'Get the file's created date.
        inf = New System.IO.FileInfo(strFileName)
        ' The real creation time is converted to whole seconds since the 1970 epoch so it can be
        ' compared with the stored stamp.
        lngFileCreated = VB.DateDiff(DateInterval.Second, CDate("01/01/1970"), inf.CreationTime, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

        If blnDatesMatch(lngDateCreated, lngFileCreated) Then
            intCustomerID = utRecord.CustID
            strPatCustomerName = utRecord.CustName
            blnSuccess = True
        End If
        ' The ID is checked after decoding, so a raw stored 1 becomes Not 1 = -2 here. This runs
        ' even after a date match, so the function can return True while the ID is -1.
        If utRecord.CustID = -2 Then
            intCustomerID = -1
        End If

        Return blnSuccess

LoadPCSPatsFileErr:
        ' Any I/O error is reported and returns False, because blnSuccess is only set True just
        ' before the normal return.
        Call PCStitchFuncs.PCStitchError(Err, "")
        Return blnSuccess

    End Function

    ''' <summary>
    ''' Inversion is its own inverse: one call decodes a record read from disk, and a second call
    ''' re-encodes it before writing.
    ''' </summary>
    Private Sub NotCrec(ByRef CRec As CustRecord)

        ' Integer Not flips every bit, for example 5 becomes -6 and -1 becomes 0.
        CRec.GraceUsed = Not (CRec.GraceUsed)
        CRec.CustID = Not (CRec.CustID)
        Call NotString(CRec.CustName)

    End Sub

    Private Sub NotString(ByRef str As String)
        Dim theByte As Byte
        Dim i As Integer
        Dim strNot As String

        strNot = ""
        For i = 0 To str.Length - 1
            ' Each character code is reduced to one byte and inverted, for example "A" (65)
            ' becomes 190.
            theByte = Math.Abs(Asc(str(i)) Mod 256)
            strNot = strNot & Chr(Not theByte)
        Next i

        str = strNot

    End Sub

    ''' <summary>
    ''' Accepts equal stamps, or stamps a whole number of hours apart up to 23 hours. For example, a
    ''' difference of 7200 matches, while 7201 and 86400 do not.
    ''' </summary>
    Private Function blnDatesMatch(ByVal lngDate1 As Integer, ByVal lngDate2 As Integer) As Boolean
        Dim blnMatch As Boolean
        Dim intDiff As Integer

        blnMatch = False

        intDiff = Math.Abs(lngDate1 - lngDate2)

        If intDiff = 0 Then
            blnMatch = True
            'are the dates a whole number of hours apart, up to 23 hours (82800 seconds)?
        ElseIf (intDiff <= 82800) Then
            'difference will evenly divide by 3600 seconds
            If (intDiff Mod 3600 = 0) Then
                blnMatch = True
            Else
                blnMatch = False
            End If
        Else
            blnMatch = False
        End If

        blnDatesMatch = blnMatch

    End Function
    ''' <summary>
    ''' The POLINFO default value holds inverted text of the form name|id. The Zauber default value
    ''' holds the sum of the decoded character codes. For example, "Al|7" sums 65+108+124+55 = 352,
    ''' which yields ID 7 and name "Al".
    ''' </summary>
    Function ReadCustomerInfo() As Boolean
        Dim intArrayLoc As Integer
        Dim IntSum As Integer
        Dim intFileCheckSum As Integer
        Dim regKey As RegistryKey
        Dim strInfo As String
        Dim strArr() As String

        regKey = Registry.LocalMachine.OpenSubKey("Software\MiroRex, Inc.\POLINFO", False)
        If regKey Is Nothing Then
            Return False
        End If

        strInfo = regKey.GetValue("")
        Call NotString(strInfo)

        For intArrayLoc = 0 To strInfo.Length - 1
            IntSum += Asc(strInfo(intArrayLoc))
        Next

        regKey.Close()

        regKey = Registry.LocalMachine.OpenSubKey("Software\MiroRex, Inc.\Zauber", False)
        ' In GetCustomerID this function runs only after the same key has been opened
        ' successfully.
        intFileCheckSum = regKey.GetValue("")
        regKey.Close()

        If IntSum = intFileCheckSum Then
            'check sum good!
            strArr = Split(strInfo, "|")
            intCustomerID = CInt(strArr(1))
            strPatCustomerName = strArr(0)
            Return True
        Else
            'Bad!
            Return False
        End If

    End Function

    Public Function PriroNoOverrideSecurity() As Boolean

        Const THE_KEY As String = "Software\MiroRex, Inc."
        Dim regKey As RegistryKey
        Dim strPassword As String
        Dim blnOverride As Boolean

        blnOverride = False
        ' A missing key gives "" and a missing value gives "NONE". Only an exact match with the
        ' fixed string returns True.
        regKey = Registry.LocalMachine.OpenSubKey(THE_KEY, False)

        If Not regKey Is Nothing Then
            strPassword = regKey.GetValue("PriroNoPassword", "NONE")
            regKey.Close()
        Else
            strPassword = ""
        End If

        If strPassword = "OVERRIDE_PASSWORD_PLACEHOLDER" Then
            blnOverride = True
        Else
            blnOverride = False
        End If

        PriroNoOverrideSecurity = blnOverride

    End Function

    Public Function SetCustomerInfo(ByVal strName As String, ByVal intCustID As Integer) As Boolean

        intCustomerID = intCustID
        strPatCustomerName = strName
        ' Both shared values are replaced first, so the file write stores them. The result is the
        ' write's success.
        SetCustomerInfo = blnWritePatternLicenseFile()

    End Function

    ''' <summary>
    ''' Each character becomes its three-digit code. A two-digit prefix holds 12 minus the code
    ''' length, and random digits pad the result to 14. Every digit is then shifted by a rotating
    ''' wheel, and the wheel's starting value is put in front.
    ''' </summary>
    Public Function EncryptString(ByVal strIn As String) As String

        On Error GoTo EncryptStringErr

        Dim i As Integer
        Dim j As Integer
        Dim intWheel As Integer
        Dim intPad As Integer
        Dim intTempChar As Integer
        Dim strTemp As String
        Dim strNum As String

        strTemp = ""

        For i = 1 To Len(strIn)
            intTempChar = Asc(VB.Mid(strIn, i, 1))
            strTemp = strTemp & Format(intTempChar, "000")
        Next i

        ' Create the random key.
        intWheel = Rnd() * 9 + 1
        intPad = 12 - Len(Trim(strTemp))

        ' Four or more characters give 12 or more code digits, so the prefix is "00" and nothing
        ' is padded. For example, "ABCD" gives 14 digits exactly.
        If intPad <= 0 Then
            strNum = "00"
        ElseIf ((intPad < 10) And (intPad > 0)) Then
            strNum = "0" & intPad
        Else
            ' This is reached only for empty input, since code length is a multiple of three. It
            ' gives the prefix "12" followed by 12 random digits.
            strNum = intPad
        End If

        strNum = strNum & Trim(strTemp)

        ' Pad random strNum out to 14 digits
        While Len(strNum) < 14
            strNum = strNum & Int(Rnd() * 9 + 1)
        End While

        ' Now encrypt with wheel of 10
        strTemp = strNum           ' save original code
        strNum = ""             ' empty final string
        j = intWheel            ' init rotating wheel

        For i = 1 To Len(strTemp)
            ' Worked example with wheel 3 and digits "09": the first digit uses 4, giving 4, and
            ' the second uses 5, giving 14-10 = 4. The output starts "344".
            j = j + 1           ' step wheel and eliminate carry
            j = j Mod 10
            intTempChar = VB.Mid(strTemp, i, 1)
            intTempChar = intTempChar + j  ' increment digit by wheel value
            If intTempChar > 9 Then
                intTempChar = intTempChar - 10   ' eliminate carry
            End If
            strNum = strNum & intTempChar
        Next i

        ' Finally insert the key back in so that the user will have to enter
        ' It to get the original name code back out.
        EncryptString = intWheel & strNum

EncryptStringExit:
        Exit Function

EncryptStringErr:
        EncryptString = ""
        Exit Function

    End Function

    Public Function DecryptString(ByVal strIn As String) As String
        '*************************************************************************
        'Description:
        '  Reads in encrypted string and decrypts it.
        'Inputs:
        '  strIn - Encrypted string.
        'Outputs:
        '  Returns the decrypted string.
        '*************************************************************************
        On Error GoTo DecryptStringErr

        Dim i As Integer
        Dim intHold As Integer
        Dim intLenString As Integer
        Dim intTemp As Integer
        Dim intWheel As Integer
        Dim intKey As Integer
        Dim strTemp As String
        Dim strDeEncrypt As String
        Dim strHeld As String

        DecryptString = ""
        strHeld = ""

        If strIn = "" Then
            Exit Function
        End If

        ' Read wheel value and trim off of string.
        intWheel = Left(strIn, 1)
        ' The first character is the wheel value, and the remaining characters are the shifted
        ' digits.
        strTemp = VB.Mid(strIn, 2)

        ' Read string into a temporary buffer.
        strDeEncrypt = ""  ' empty final string
        intKey = intWheel       ' init rotating wheel

        For i = 1 To Len(strTemp)
            intKey = intKey + 1     ' step wheel
            intKey = intKey Mod 10  ' eliminate carry
            strHeld = VB.Mid(strTemp, i, 1)
            ' The wheel has already stepped, so a non-digit character still consumes one step even
            ' though it adds nothing.
            If IsNumeric(strHeld) Then
                intHold = strHeld
                intHold = intHold - intKey  ' decrement digit by wheel value
                If intHold < 0 Then
                    intHold = intHold + 10      ' eliminate underflow condition
                End If
                strDeEncrypt = strDeEncrypt & intHold
            End If
        Next i

        ' Calculate length of name.
        intLenString = Len(strDeEncrypt) - CInt(Left(strDeEncrypt, 2)) - 2
        ' Example for "A": the decoded digits are "09065" plus nine random digits, 14 in all. Then
        ' 14-9-2 = 3, so "065" is kept and becomes "A".
        strTemp = VB.Mid(strDeEncrypt, 3, intLenString)
        strDeEncrypt = ""

        ' Read string and convert to characters.
        For i = 1 To Len(strTemp)
            strHeld = VB.Mid(strTemp, i, 3)
            intTemp = strHeld
            strDeEncrypt = strDeEncrypt & Chr(intTemp)
            ' Adding 2 here plus the Next step moves i forward by three, one character code per
            ' pass.
            i = i + 2
        Next i

        DecryptString = strDeEncrypt

DecryptStringExit:
        Exit Function

DecryptStringErr:
        DecryptString = ""
        Exit Function

    End Function

    '************************************************************************
    'Description:
    '  If pattern selected, check to see if it is registered.
    '************************************************************************
    Function IsPatternRegistered(ByVal intPatternID As Integer, ByRef strReturnString As String) As Boolean
        Dim regKey As RegistryKey
        Dim strTestString As String

        ' The native check must return exactly 1. Otherwise the pattern counts as unregistered,
        ' and strReturnString is left unchanged in every false case.
        If IsRegistryClean = 1 Then

            regKey = Registry.LocalMachine.OpenSubKey(PAT_REG, False)

            If regKey Is Nothing Then
                Return False
            End If

            strTestString = regKey.GetValue(intPatternID, "")

            If strTestString = "" Then
                ' Pattern not registered!
                IsPatternRegistered = False

            Else
                strReturnString = strTestString.Trim
                IsPatternRegistered = True
            End If

            regKey.Close()

        Else
            Return False

        End If

    End Function
    Function strGetPatternRegistryName() As String
        Dim strTestString As String
        Dim regKey As RegistryKey

        ' Returns "" when the key or its RegisterName value is missing.
        regKey = Registry.LocalMachine.OpenSubKey(PATNAME_REG, False)

        If regKey Is Nothing Then
            Return ""
        End If

        strTestString = regKey.GetValue("RegisterName", "")
        regKey.Close()

        Return strTestString

    End Function

    Function strWhatIsTheCode(ByVal mstrUnlockCode As String) As String
        Dim intLoop As Integer
        Dim intArrayLoc As Integer
        Dim strBuff As String
        Dim strBuff2 As String
        strBuff2 = ""

        'Converts mstrUnlockCode into numeric string
        'Take the last ten numbers
        'Loop taking each number +((i-1)*10) as an index to the key string
        'String together the letters they refer to to get the registration number

        mstrUnlockCode = VB.Trim(mstrUnlockCode)
        ' Only the digits are kept and the last ten are used. Digit d at position n (1-based)
        ' picks table character (n-1)*10+d+1. For example, a first digit 3 picks character 4, and
        ' a second digit 0 picks character 11.
        strBuff2 = strMakeNumeric(mstrUnlockCode)
        If VB.Len(strBuff2) > 10 Then
            strBuff2 = VB.Right(strBuff2, 10)
        End If

        If VB.Len(strBuff2) < 10 Then
            strWhatIsTheCode = ""

        Else
            strBuff = ""

            For intLoop = 1 To 10

                intArrayLoc = Val(VB.Mid(strBuff2, intLoop, 1)) + ((intLoop - 1) * 10) + 1
                strBuff = strBuff + VB.Mid(MR_UNLOCK_CODE, intArrayLoc, 1)
            Next

            strWhatIsTheCode = strBuff

        End If

    End Function

    Public Function strMakeNumeric(ByVal strText As String) As String
        Dim intLoop As Integer
        Dim strBuffer As String
        Dim strReturnValue As String
        strReturnValue = ""

        ' Keeps only the characters 0 to 9, in order. For example, "A1-2b3" becomes "123".
        For intLoop = 1 To Len(strText)
            strBuffer = VB.Mid(strText, intLoop, 1)

            If (strBuffer >= "0") And (strBuffer <= "9") Then
                strReturnValue = strReturnValue & strBuffer
            End If
        Next intLoop

        Return strReturnValue

    End Function


    ''' <summary>
    ''' Clears the registration fields, then reads the stamp and every record up to EOF. A later
    ''' record with either accepted product ID overwrites an earlier one. Finally the stamp is
    ''' compared with the native creation time and the mode is set.
    ''' </summary>
    Public Function blnReadLicenseFile() As Boolean
        Static blnShowMode As Boolean = True

        Dim lngDateCreated As Integer
        Dim intFileNum As Integer
        Dim intLoop As Integer
        Dim strFile As String
        Dim blnProductFound As Boolean
        Dim udtLicRecord As LicRecord

        On Error GoTo blnReadLicenseFileErr

        ' If debugging and blnShowMode is set, show the mode dialog
        ' * this so it can be set during debugging or testing
        If blnShowMode And AppDebug() Then
            SetModeInDEBUGMode()
            blnShowMode = False
        End If

        blnProductFound = False
        blnReadLicenseFile = False
        mblnReadRegistration = False

        ' Assume no registration.
        mstrRegFirstName = ""
        mstrRegLastName = ""

        For intLoop = 0 To 9
            mstrRegUnlockCode(intLoop) = 0
            mstrRegUnlockKey(intLoop) = 0
        Next intLoop
        strFile = PCSRegistry.GetAppDataPath & MR_LICENSE_FILE

        If FileExists(strFile) = False Then
            ' A missing file returns False here, before any mode is set.
            Return False
        End If

        intFileNum = FreeFile()
        FileOpen(intFileNum, strFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)

        'Get the stored date
        FileGet(intFileNum, lngDateCreated)

        While Not EOF(intFileNum)
            ' After the loop, udtLicRecord holds the last record read, and that record's ProdID is
            ' the one the mode choice below looks at.
            FileGet(intFileNum, udtLicRecord) ' Get licence record.
            With udtLicRecord
                If .ProdID = MR_LICENSE_PRO_ID Or .ProdID = MR_LICENSE_STD_ID Then
                    mstrRegFirstName = VB.Trim(.fname)
                    mstrRegLastName = VB.Trim(.LName)
                    For intLoop = 0 To 9
                        mstrRegUnlockCode(intLoop) = .RegCode(intLoop)
                        mstrRegUnlockKey(intLoop) = .RegKey(intLoop)
                    Next intLoop
                    blnReadLicenseFile = True
                    blnProductFound = True
                End If
            End With

        End While

        FileClose(intFileNum)

        Dim intCreatedDate As Integer
        intCreatedDate = GetCreateTime(strFile)

        ' If we found this registered product's information,
        ' check the date, if the date doesn't agree, deny access.
        If blnProductFound Then

            If Not (blnDatesMatch(lngDateCreated, intCreatedDate)) Then
                blnReadLicenseFile = False
            End If

        End If

        ' Set variables appropriately
        If blnReadLicenseFile Then

            ' And binds tighter than Or, so blnForceStandard alone selects Standard even in debug.
            ' In debug without forcing, neither branch runs and the dialog's choice stands.
            If Not AppDebug() And udtLicRecord.ProdID = MR_LICENSE_STD_ID Or Main.blnForceStandard Then
                SetPCStitchMode(PCStitchModeType.Standard)

            ElseIf Not AppDebug() And udtLicRecord.ProdID = MR_LICENSE_PRO_ID And Not Main.blnForceStandard Then
                SetPCStitchMode(PCStitchModeType.PRO)

            End If

        Else
            ' An unreadable or mismatched license always falls back to Standard.
            SetPCStitchMode(PCStitchModeType.Standard)

        End If

        Exit Function

blnReadLicenseFileErr:
        Dim strError As String
        strError = ""
        strError = Err.Description
        ' Errors return False and leave the mode unchanged.
        blnReadLicenseFile = False
        Exit Function
        Resume

        'Exception occured. Force exit sub.
        Exit Function

    End Function

    Public Function strTheUnlockCode() As String
        Dim strTemp As String
        strTemp = ""
        For i As Integer = 0 To 9
            ' Each of the ten stored code bytes becomes one character.
            strTemp = strTemp & Chr(mstrRegUnlockCode(i))
        Next
        Return strTemp
    End Function

    Public Function blnCodeChecksOut(ByVal mstrUnlockCode As Byte(), ByVal mstrUnlockKey As Byte()) As Boolean
        Dim strUnlockCode As String
        Dim intLoop As Integer

        blnCodeChecksOut = False

        ' Calculate the unlock code and verify with what we have so far
        strUnlockCode = System.Text.Encoding.ASCII.GetString(mstrUnlockCode)
        For intLoop = 0 To 9

            ' The arrays must hold at least ten bytes. The first position that fails GoodByte
            ' returns False.
            If Not (GoodByte(mstrUnlockCode(intLoop), mstrUnlockKey(intLoop), intLoop)) Then
                blnCodeChecksOut = False
                Exit Function
            End If
        Next
        blnCodeChecksOut = True

    End Function


    ''' <summary>
    ''' Requires the pattern file to already exist in app-data, since it is opened for reading
    ''' first. A missing file ends in the error handler with False.
    ''' </summary>
    Public Function blnWritePatternLicenseFile() As Boolean

        Dim utRecord As CustRecord
        Dim blankRec As CustRecord
        Dim strFileName As String
        Dim intFileNum As Integer
        Dim lngDateCreated As Integer

        On Error GoTo blnWritePatternLicenseFilErr

        blnWritePatternLicenseFile = False
        strFileName = PCSRegistry.GetAppDataPath & MR_PATTERN_LICENSE_FILE

        intFileNum = FreeFile()
        FileOpen(intFileNum, strFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)

        FileGet(intFileNum, lngDateCreated)
        FileGet(intFileNum, blankRec)

        utRecord = blankRec

        ' Decode the record
        NotCrec(utRecord)
        utRecord.CustID = intCustomerID
        utRecord.CustName = strPatCustomerName
        ' After encoding, this -1 is stored on disk as Not -1 = 0.
        utRecord.GraceUsed = -1
        FileClose(intFileNum)


        ' The file is not recreated, so this stores its existing creation time as the new stamp.
        lngDateCreated = GetCreateTime(strFileName)

        ' Encode the record
        NotCrec(utRecord)

        ' Open the file
        FileOpen(intFileNum, strFileName, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, -1)

        ' Write the new date and revised record
        FilePut(intFileNum, lngDateCreated)        ' save new dt
        FilePut(intFileNum, utRecord)         ' save revised rec
        FileClose(intFileNum)

        blnWritePatternLicenseFile = True
        Exit Function

blnWritePatternLicenseFilErr:
        PCStitchError(Err, "")
        Exit Function

    End Function

    ''' <summary>
    ''' Builds the same record layout as blnWriteLicenseFile, but writes it to a separate test file.
    ''' A mode other than Standard or PRO leaves ProdID at 0.
    ''' </summary>
    Public Function blnWriteTestFile(ByVal strFirstName As String, ByVal strLastName As String, ByVal strUnlockKey As String, ByVal strUnlockCode As String, Optional ByVal HideErrors As Boolean = True) As Boolean
        Dim intFile As Integer
        Dim udtLicRecord As LicRecord
        Dim intNowDate As Integer
        Dim intLoop As Integer
        Dim strFileName As String = ""

        blnWriteTestFile = False
        On Error GoTo blnWriteTestFileError

        udtLicRecord.RegCode = New Byte(9) {}
        udtLicRecord.RegKey = New Byte(9) {}

        strFileName = PCSRegistry.GetAppDataPath & "PCS_TEST.DAT"

        intFile = FreeFile()

        ' Opening and closing the file first ensures it exists, so GetCreateTime can read its
        ' creation time before the record is written.
        FileOpen(intFile, strFileName, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, -1)
        FileClose(intFile)

        ' Get Date Created
        intNowDate = GetCreateTime(strFileName)

        udtLicRecord.fname = strFirstName
        udtLicRecord.LName = strLastName

        Select Case PCStitchMode()
            Case PCStitchModeType.Standard
                udtLicRecord.ProdID = MR_LICENSE_STD_ID

            Case PCStitchModeType.PRO
                udtLicRecord.ProdID = MR_LICENSE_PRO_ID

        End Select

        ' RegCode receives the characters of strUnlockKey and RegKey those of strUnlockCode. A key
        ' longer than ten characters, or a shorter code string, raises an error and returns False.
        For intLoop = 0 To Len(strUnlockKey) - 1
            udtLicRecord.RegCode(intLoop) = Asc(Mid(strUnlockKey, intLoop + 1, 1))
            udtLicRecord.RegKey(intLoop) = Asc(Mid(strUnlockCode, intLoop + 1, 1))
        Next

        ' Save Date Created and Reg Code
        FileOpen(intFile, strFileName, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, -1)

        FilePut(intFile, intNowDate)
        FilePut(intFile, udtLicRecord)

        FileClose(intFile)

        blnWriteTestFile = True
        Exit Function

blnWriteTestFileError:
        ' On error the result stays False, and a message box appears only when HideErrors is
        ' False.
        If HideErrors = False Then
            MsgBox(Err.Description, , "Unlock")
        End If
    End Function
    Public Function blnWriteLicenseFile(ByVal strFirstName As String, ByVal strLastName As String, ByVal strUnlockKey As String, ByVal strUnlockCode As String, Optional ByVal HideErrors As Boolean = True, Optional ByVal ForceProUnlock As Boolean = False) As Boolean
        Dim intFile As Integer
        Dim udtLicRecord As LicRecord
        Dim intNowDate As Integer
        Dim intLoop As Integer
        Dim strFileName As String = ""

        blnWriteLicenseFile = False
        On Error GoTo blnWriteRegistrationFileError

        udtLicRecord.RegCode = New Byte(9) {}
        udtLicRecord.RegKey = New Byte(9) {}

        strFileName = PCSRegistry.GetAppDataPath & MR_LICENSE_FILE

        intFile = FreeFile()

        FileOpen(intFile, strFileName, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, -1)
        FileClose(intFile)

        ' Get Date Created
        intNowDate = GetCreateTime(strFileName)

        udtLicRecord.fname = strFirstName
        udtLicRecord.LName = strLastName

        ' Any mode other than PRO, including Unknown and PatternViewer, is written as the standard
        ' product unless ForceProUnlock is set.
        If ForceProUnlock Or PCStitchMode() = PCStitchModeType.PRO Then
            udtLicRecord.ProdID = MR_LICENSE_PRO_ID

        Else
            udtLicRecord.ProdID = MR_LICENSE_STD_ID
        End If

        For intLoop = 0 To Len(strUnlockKey) - 1
            udtLicRecord.RegCode(intLoop) = Asc(Mid(strUnlockKey, intLoop + 1, 1))
            udtLicRecord.RegKey(intLoop) = Asc(Mid(strUnlockCode, intLoop + 1, 1))
        Next

        ' Save Date Created and Reg Code
        FileOpen(intFile, strFileName, OpenMode.Binary, OpenAccess.Write, OpenShare.Default, -1)

        FilePut(intFile, intNowDate)
        FilePut(intFile, udtLicRecord)

        FileClose(intFile)

        blnWriteLicenseFile = True
        Exit Function

blnWriteRegistrationFileError:
        If HideErrors = False Then
            MsgBox(Err.Description, , "Unlock")
        End If
    End Function
    Public Function GoodByte(ByVal ULCode As Byte, ByVal ULKey As Byte, ByVal Idx As Integer) As Boolean
        GoodByte = False
        ' Val of a non-digit code byte gives 0. For example, code byte 55 ("7") at index 2 selects
        ' table character 28, which must equal the upper-cased key character.
        If VB.Mid(MR_UNLOCK_CODE, Idx * 10 + Val(Chr(ULCode)) + 1, 1) <> UCase(Chr(ULKey)) Then Exit Function
        GoodByte = True
    End Function

    ''' <summary>
    ''' Fixed-size layout, so binary reads and writes always cover the same byte range of the
    ''' pattern file.
    ''' </summary>
    Private Structure CustRecord
        Public GraceUsed As Integer
        Public CustID As Integer
        <VBFixedString(30)> Public CustName As String
    End Structure

    ''' <summary>
    ''' A two-byte product ID, two 25-character names and two ten-byte arrays (VBFixedArray(9) means
    ''' indexes 0 to 9).
    ''' </summary>
    Public Structure LicRecord
        Public ProdID As Short
        <VBFixedString(25)> Public fname As String
        <VBFixedString(25)> Public LName As String
        <VBFixedArray(9)> Public RegCode() As Byte
        <VBFixedArray(9)> Public RegKey() As Byte
    End Structure

    Public Enum PCStitchModeType As Integer
        ''' <summary>
        ''' Zero doubles as the "not loaded yet" marker for the mode cache.
        ''' </summary>
        Unknown = 0
        PatternViewer = 1
        Standard = 2
        PRO = 3
    End Enum
End Module
