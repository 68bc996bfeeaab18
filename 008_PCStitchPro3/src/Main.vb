''' <summary>
''' Starts the application and holds its process-wide state. Main installs error handlers, reads the
''' first command-line argument, and uses a named mutex so that a second instance, instead of
''' starting, finds the first through the splash window's title, brings it forward and hands it the
''' file path with WM_COPYDATA. On a start with no file it may show the update dialog, copy
''' pattern-support files left in older install folders into the data folder, and show registration;
''' then it builds the Standard or Pro main form, shows the splash and runs the message loop. The
''' skin, file and setup helpers forward calls to whichever main form type was built, and after the
''' loop ends the mutex is released and the process restarts or exits according to RESTART_FLAG.
''' </summary>
Module Main

    Public gfrmMainForm As Form
    Public gClipBoard As PCSClipBoard
    Public gstrAppName As String
    Public gblnShuttingDown As Boolean
    ''' <summary>
    ''' Read only after the main form's message loop returns, to choose Application.Restart over
    ''' Application.Exit.
    ''' </summary>
    Public RESTART_FLAG As Boolean = False
    ''' <summary>
    ''' Set when the first command-line argument is "-standard" in any letter case.
    ''' </summary>
    Public blnForceStandard As Boolean = False

    ''' <summary>
    ''' Window title given to the splash form; a second instance passes it to FindWindow to locate
    ''' the running one.
    ''' </summary>
    Public Const FIND_ME As String = "frmFindMe"
    Public Const PCSSUPPORT_ADDR As String = "help@contact.example"

    Public gMutex As System.Threading.Mutex

    ''' <summary>
    ''' Field order and types follow the Win32 COPYDATASTRUCT that WM_COPYDATA expects: a caller
    ''' value, a byte count, then a pointer to the bytes.
    ''' </summary>
    Public Structure CopyData
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure

    Private Declare Auto Function FindWindow Lib "user32" _
        (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' Passing the structure ByRef makes lParam a pointer to it, as WM_COPYDATA requires.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32.dll" _
    Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal msg As Integer, _
    ByVal wParam As IntPtr, ByRef lParam As CopyData) As IntPtr


    Public Declare Function GetWindowThreadProcessId Lib "user32" _
                    (ByVal hwnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer

    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_USER As Integer = &H400
    ''' <summary>
    ''' A private message number, &amp;H401, at the start of the range that WM_USER leaves free for
    ''' applications.
    ''' </summary>
    Public Const WM_MY_ACTIVATE As Integer = WM_USER + 1

    Private Declare Ansi Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, ByVal minimumWorkingSetSize As Integer, ByVal maximumWorkingSetSize As Integer) As Integer

    Public gLastMenuOption As String = ""
    Public gLastActivePanel As String = ""

    Public gfrmS As frmSplash

    Sub Main()


        PCSHelp.SetHelpFile()
        AddHandler Application.ThreadException, AddressOf MyErrorHandler
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf MyHandler

        DemoFuncs.DemoMode(False)
        ' Element 0 is the program path, so only the first real argument is used and any later
        ' ones are ignored.
        Dim strArray() As String = Environment.GetCommandLineArgs
        Dim strFile As String
        If UBound(strArray) > 0 Then
            strFile = strArray(1)
        Else
            strFile = ""
        End If

        If strFile.ToLower = "-standard" Then
            blnForceStandard = True
            strFile = ""
        End If

        ' Every instance opens the same named mutex; the 200 ms wait fails when another process
        ' already owns it, and this one then hands off its file and ends.
        gMutex = New System.Threading.Mutex(False, "PCStitchRunningFlagMutex")

        If Not gMutex.WaitOne(200, False) Then
            AlreadyRunning(strFile)
            End
        End If

        ' Update checks, syncing old files and the registration prompt run only on a plain start,
        ' not when the program is opened with a file.
        If strFile = "" Then
            CheckForUpdates()

            SyncUpOldFiles()

            If PCSRegistry.DisplayRegistered Then

                Dim frm As New frmRegister
                PCStitchForms.ShowPCSDialog(frm)

                frm.Dispose()

            End If
        End If

        Select Case Security.PCStitchMode()

            Case Security.PCStitchModeType.Standard
                gstrAppName = "PCStitch"
                gfrmMainForm = New frmStandardMain

            Case Else
                ' Pro, and also when no edition was chosen (the evaluation dialog was closed
                ' without one), as Pro is the evaluation's default.
                Security.SetPCStitchMode(Security.PCStitchModeType.PRO)
                gstrAppName = "PCStitch Pro"
                gfrmMainForm = New frmMain
        End Select

        ' This must come after the main form is built, because SetFileToOpen does nothing while
        ' gfrmMainForm is Nothing; Dir supplies the file name as found on disk, joined to the
        ' absolute folder.
        If strFile <> "" Then
            SetFileToOpen(IO.Path.GetDirectoryName(IO.Path.GetFullPath(strFile)) & IO.Path.DirectorySeparatorChar & Dir(strFile))
        End If

        gClipBoard = New PCSClipBoard

        ' The splash carries the FIND_ME title and is not closed here until the message loop ends,
        ' so a later instance can find this process's window for the whole session.
        gfrmS = New frmSplash
        gfrmS.Text = FIND_ME
        gfrmS.Show()
        ' Lets the splash paint before InitializePCStitch runs on this thread.
        Application.DoEvents()

        PCStitchFuncs.InitializePCStitch()

        ' Blocks until the main form closes; everything below is shutdown.
        Application.Run(gfrmMainForm)


        If gMutex IsNot Nothing Then
            gMutex.ReleaseMutex()

        End If

        If gfrmS IsNot Nothing Then
            gfrmS.Hide()
            gfrmS.Close()
        End If

        FlushMemory()
        gfrmMainForm.Dispose()
        gfrmMainForm = Nothing
        Application.DoEvents()

        If RESTART_FLAG Then
            Application.Restart()
        Else
            Application.Exit()
        End If

    End Sub

    ''' <summary>
    ''' gfrmMainForm is typed as Form, so each helper casts it to whichever main form type Main
    ''' created; when it is Nothing or of another type the call does nothing.
    ''' </summary>
    Public Sub EnableSkinning(ByVal theOption As Integer)
        If gfrmMainForm IsNot Nothing Then
            If TypeOf gfrmMainForm Is frmMain Then
                CType(gfrmMainForm, frmMain).EnableSkinning(theOption)
            ElseIf TypeOf gfrmMainForm Is frmStandardMain Then
                CType(gfrmMainForm, frmStandardMain).EnableSkinning(theOption)
            End If
        End If
    End Sub

    Public Sub MainApplySkin(ByVal Path As String, ByVal INIFile As String, ByVal ToolbarTheme As Integer, ByVal PanelTheme As Integer)
        If gfrmMainForm IsNot Nothing Then
            If TypeOf gfrmMainForm Is frmMain Then
                CType(gfrmMainForm, frmMain).ApplySkin(Path, INIFile, ToolbarTheme, PanelTheme)
            ElseIf TypeOf gfrmMainForm Is frmStandardMain Then
                CType(gfrmMainForm, frmStandardMain).ApplySkin(Path, INIFile, ToolbarTheme, PanelTheme)
            End If
        End If
    End Sub

    Public Sub SetFileToOpen(ByVal lValue As String)
        If gfrmMainForm IsNot Nothing Then
            If TypeOf gfrmMainForm Is frmMain Then
                CType(gfrmMainForm, frmMain).FileToOpen = lValue
            ElseIf TypeOf gfrmMainForm Is frmStandardMain Then
                CType(gfrmMainForm, frmStandardMain).FileToOpen = lValue
            End If
        End If
    End Sub

    Public Sub SetupEnvironment()
        If gfrmMainForm IsNot Nothing Then
            If TypeOf gfrmMainForm Is frmMain Then
                ' Both main form types receive the same -1 argument.
                CType(gfrmMainForm, frmMain).SetupEnvironment(-1)
            ElseIf TypeOf gfrmMainForm Is frmStandardMain Then
                CType(gfrmMainForm, frmStandardMain).SetupEnvironment(-1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles exceptions that escape Windows Forms message processing on the UI thread, offering
    ''' to send the message and stack trace through the bug-report form.
    ''' </summary>
    Private Sub MyErrorHandler(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Dim first As String = "System Error: " & e.Exception.Message & vbCrLf & vbCrLf & "Do you want to email this information to PCStitch Technical Support?"
        If MessageBox.Show(first, "An unexpected error has occurred:", MessageBoxButtons.YesNo, MessageBoxIcon.Hand) = System.Windows.Forms.DialogResult.Yes Then
            Dim frm As New frmMailBug()

            frm.ERROR_MESSAGE = e.Exception.Message
            frm.STACK_TRACE = e.Exception.StackTrace
            PCStitchForms.ShowPCSDialog(frm)
            frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Handles exceptions that reach the application domain unhandled, including any on threads
    ''' outside the message loop.
    ''' </summary>
    Private Sub MyHandler(ByVal sender As Object, ByVal args As UnhandledExceptionEventArgs)
        Dim Ex As Exception = CType(args.ExceptionObject, Exception)
        Dim strMsg As String = "System Error: " & Ex.Message & vbCrLf & vbCrLf & "Do you want to email this information to PCStitch Technical Support?"

        If MessageBox.Show(strMsg, "An unexpected error has occurred:", MessageBoxButtons.YesNo, MessageBoxIcon.Hand) = Windows.Forms.DialogResult.Yes Then
            Dim frm As New frmMailBug()

            frm.ERROR_MESSAGE = Ex.Message
            frm.STACK_TRACE = Ex.StackTrace
            PCStitchForms.ShowPCSDialog(frm)
            frm.Dispose()
        End If
    End Sub

    Public Sub FlushMemory()

    End Sub

    ''' <summary>
    ''' Decides whether to show the update dialog from the days since the last recorded update and
    ''' the update-interval option.
    ''' </summary>
    Public Sub CheckForUpdates()
        Dim iDayFlag As Integer
        Dim iInterval As Integer
        Dim strLast As String

        strLast = PCSRegistry.GetINIValue("Updates", "LastUpdate", "NEVER")
        If strLast = "NEVER" Then
            ' -1 marks a missing or unparsable date, which is treated as a first-time check.
            iDayFlag = -1
        Else
            If IsDate(strLast) Then
                iDayFlag = DateDiff("d", CDate(strLast), Now)
            Else
                iDayFlag = -1
            End If


        End If

        'check to see if an update should occur
        'just display the frmUpdate dialog

        iInterval = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.UpdateInterval).theNumber

        ' An interval of 0 turns off automatic checks, but a first-time check still shows; for
        ' example, a last update 10 days ago with an interval of 7 gives 10 > 7 and an Automatic
        ' check, while 7 days gives none.
        If iDayFlag = -1 Or (iDayFlag > iInterval And iInterval <> 0) Then
            Dim frm As New frmUpdate
            If iDayFlag = -1 Then
                frm.UPDATE_CHECK_TYPE = frmUpdate.UpdateType.FirstTime
            Else
                frm.UPDATE_CHECK_TYPE = frmUpdate.UpdateType.Automatic
            End If
            PCStitchForms.ShowPCSDialog(frm)

            frm.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Collects files from older installs that are missing in the data folder, asks the user, then
    ''' copies them and records each destination in FilesCopied.dat so later runs do not offer them
    ''' again.
    ''' </summary>
    Public Sub SyncUpOldFiles()
        Dim strPath As String = "C:\Program Files\PCStitch 6"
        Dim strPath7 As String = "C:\Program Files\PCStitch 7"
        Dim strPathPro As String = "C:\Program Files\PCStitch Pro"
        Dim rk As Microsoft.Win32.RegistryKey
        Dim strFirst As String
        Dim iFileHandle As Integer
        Dim i As Integer
        Dim PROstrArray As ArrayList
        Dim strArray As ArrayList
        Dim strAppData As String
        Dim strRegPath As String
        Dim strTargetDIR As String
        Dim strProTargetDIR As String

        Dim CommandLineArgs As String = Environment.CommandLine
        ' The whole command line is searched, so "x86" anywhere in it switches the fallback
        ' folders to the 32-bit Program Files paths.
        If CommandLineArgs.Contains("x86") Then
            strPath = "C:\Program Files (x86)\PCStitch 6"
            strPath7 = "C:\Program Files (x86)\PCStitch 7"
            strPathPro = "C:\Program Files (x86)\PCStitch Pro"
        End If

        strAppData = PCSRegistry.GetAppDataPath()

        strRegPath = "Software\RENVATEC Technologies, Inc.\Products\207"
        rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strRegPath, False)
        If rk IsNot Nothing Then
            ' The hard-coded folder is only the default used when the key exists without a
            ' TARGETDIR value; a missing key leaves an empty path.
            strTargetDIR = rk.GetValue("TARGETDIR", strPath7)
            rk.Close()
        Else
            strTargetDIR = ""
        End If

        strRegPath = "Software\RENVATEC Technologies, Inc.\Products\208"
        rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strRegPath, False)
        If rk IsNot Nothing Then
            strProTargetDIR = rk.GetValue("TARGETDIR", strPathPro)
            rk.Close()
        Else
            strProTargetDIR = ""
        End If

        ' PROstrArray holds sources and strArray destinations at matching indexes, filled together
        ' by GetMissingFiles.
        PROstrArray = New ArrayList

        strArray = New ArrayList
        ' Sources are scanned in this order, and a destination already queued is skipped, so the
        ' earliest folder wins; if the Pro folder and the registered folder both hold
        ' Libraries\a.plb and the data folder lacks it, only the Pro copy is queued.
        If DiskFuncs.FolderExists(strProTargetDIR) Then
            GetMissingFiles(strProTargetDIR, strAppData, PROstrArray, strArray)
        End If

        If DiskFuncs.FolderExists(strTargetDIR) Then
            GetMissingFiles(strTargetDIR, strAppData, PROstrArray, strArray)
        End If

        If DiskFuncs.FolderExists(strPath) Then
            GetMissingFiles(strPath, strAppData, PROstrArray, strArray)
        End If

        If PROstrArray.Count > 0 Then
            ' Any answer but Yes skips all copying.
            If PCStitchFuncs.PCSMessage(aPCSMessage.PCSMessageID.SYNC_OLD_FILES, "", "") <> aPCSMessage.MessageResponse.Yes Then
                GoTo exit_nicely
            End If


            Dim tmpWaitForm As aPCSWait
            tmpWaitForm = PCStitchFuncs.PCSWaitMessage(aPCSMessage.PCSMessageID.UNKNOWN)

            ' Progress runs over indexes 0 to Count - 1, matching the loop value i.
            tmpWaitForm.SetupMinMax(0, PROstrArray.Count - 1)
            tmpWaitForm.StartWait()

            ' InitializePCStitch makes the data folders only later, so they are made here for the copies.
            CreateDataFolders()

            iFileHandle = FreeFile()

            strFirst = PCSRegistry.GetAppDataPath & "FilesCopied.dat"
            ' Append mode keeps destinations recorded by earlier runs.
            FileOpen(iFileHandle, strFirst, OpenMode.Append)

            ' Finally closes the list file and ends the wait form even when a copy throws; the
            ' exception still propagates out of SyncUpOldFiles.
            Try
                For i = 0 To PROstrArray.Count - 1
                    FileCopy(PROstrArray.Item(i), strArray.Item(i))
                    PrintLine(iFileHandle, strArray.Item(i))
                    tmpWaitForm.Value = i
                Next
            Finally
                FileClose(iFileHandle)
                tmpWaitForm.EndWait()
            End Try
        End If
exit_nicely:
    End Sub
    ''' <summary>
    ''' Appends to strSrc and strDst each .plb, .cxs, .stf and .bdr file in the source's Libraries,
    ''' Custom Stitches, Stitched Fonts and Borders folders that FileNeedsCopied accepts for the
    ''' same place under strDstPath.
    ''' </summary>
    Public Sub GetMissingFiles(ByVal strSrcPath As String, ByVal strDstPath As String, ByRef strSrc As ArrayList, ByRef strDst As ArrayList)
        Dim strSrcLoc As String
        Dim strDstLoc As String
        Dim strFiles() As String
        Dim i As Integer
        Dim strTest As String

        strSrcLoc = strSrcPath & "\Libraries"
        strDstLoc = strDstPath & "\Libraries"
        If DiskFuncs.FolderExists(strSrcLoc) Then
            strFiles = System.IO.Directory.GetFiles(strSrcLoc, "*.plb")
            ' An empty folder gives GetUpperBound(0) = -1, so the loop does not run.
            For i = 0 To strFiles.GetUpperBound(0)
                strFiles(i) = System.IO.Path.GetFileName(strFiles(i))

                strTest = strDstLoc & "\" & strFiles(i)
                If FileNeedsCopied(strTest, strDst) Then
                    strSrc.Add(strSrcLoc & "\" & strFiles(i))
                    strDst.Add(strDstLoc & "\" & strFiles(i))
                End If
            Next
        End If

        strSrcLoc = strSrcPath & "\Custom Stitches"
        strDstLoc = strDstPath & "\Custom Stitches"
        If DiskFuncs.FolderExists(strSrcLoc) Then
            strFiles = System.IO.Directory.GetFiles(strSrcLoc, "*.cxs")
            For i = 0 To strFiles.GetUpperBound(0)
                strFiles(i) = System.IO.Path.GetFileName(strFiles(i))

                strTest = strDstLoc & "\" & strFiles(i)
                If FileNeedsCopied(strTest, strDst) Then
                    strSrc.Add(strSrcLoc & "\" & strFiles(i))
                    strDst.Add(strDstLoc & "\" & strFiles(i))
                End If
            Next
        End If

        strSrcLoc = strSrcPath & "\Stitched Fonts"
        strDstLoc = strDstPath & "\Stitched Fonts"
        If DiskFuncs.FolderExists(strSrcLoc) Then
            strFiles = System.IO.Directory.GetFiles(strSrcLoc, "*.stf")
            For i = 0 To strFiles.GetUpperBound(0)
                strFiles(i) = System.IO.Path.GetFileName(strFiles(i))

                strTest = strDstLoc & "\" & strFiles(i)
                If FileNeedsCopied(strTest, strDst) Then
                    strSrc.Add(strSrcLoc & "\" & strFiles(i))
                    strDst.Add(strDstLoc & "\" & strFiles(i))
                End If
            Next
        End If


        strSrcLoc = strSrcPath & "\Borders"
        strDstLoc = strDstPath & "\Borders"
        If DiskFuncs.FolderExists(strSrcLoc) Then
            strFiles = System.IO.Directory.GetFiles(strSrcLoc, "*.bdr")
            For i = 0 To strFiles.GetUpperBound(0)
                strFiles(i) = System.IO.Path.GetFileName(strFiles(i))

                strTest = strDstLoc & "\" & strFiles(i)
                If FileNeedsCopied(strTest, strDst) Then
                    strSrc.Add(strSrcLoc & "\" & strFiles(i))
                    strDst.Add(strDstLoc & "\" & strFiles(i))
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Returns False when the destination exists, is already queued in strDst, or is listed in
    ''' FilesCopied.dat, and True otherwise.
    ''' </summary>
    Public Function FileNeedsCopied(ByVal strFileName As String, ByVal strDst As ArrayList) As Boolean
        ' Static, so the list file is read at most once per process; lines appended later in the
        ' same run are not seen, but the strDst check covers those.
        Static strCopiedFiles As ArrayList = Nothing
        Dim iFileHandle As Integer
        Dim i As Integer
        Dim strTmp As String

        If DiskFuncs.FileExists(strFileName) Then
            FileNeedsCopied = False
            Exit Function
        End If

        For i = 0 To strDst.Count - 1
            If CStr(strDst.Item(i)) = strFileName Then
                FileNeedsCopied = False
                Exit Function
            End If
        Next

        If strCopiedFiles Is Nothing Then
            Dim strCopiedListPath As String = PCSRegistry.GetAppDataPath() & "FilesCopied.dat"
            ' When the list file is absent nothing is cached, so each later call checks for the
            ' file again.
            If DiskFuncs.FileExists(strCopiedListPath) = False Then
                FileNeedsCopied = True
                Exit Function
            End If

            iFileHandle = FreeFile()

            strCopiedFiles = New ArrayList
            FileOpen(iFileHandle, strCopiedListPath, OpenMode.Input)
            While Not EOF(iFileHandle)
                strTmp = LineInput(iFileHandle)
                strCopiedFiles.Add(strTmp)
            End While
            FileClose(iFileHandle)
        End If

        For i = 0 To strCopiedFiles.Count - 1
            If CStr(strCopiedFiles.Item(i)) = strFileName Then
                FileNeedsCopied = False
                Exit Function
            End If
        Next

        FileNeedsCopied = True
    End Function

    ''' <summary>
    ''' Runs in a second instance: finds the first instance's FIND_ME window, sends it
    ''' WM_MY_ACTIVATE, brings its process forward, and passes it the full path of the requested
    ''' file.
    ''' </summary>
    Private Sub AlreadyRunning(ByVal strArg As String)
        Dim hWnd As IntPtr
        Dim cdData As CopyData

        Try
            hWnd = FindWindow(Nothing, FIND_ME)

            ' No window found means the mutex is held but the window cannot be reached, so the
            ' user is told and Main then ends this process.
            If hWnd.ToInt32 = 0 Then

                PCStitchFuncs.PCSMessage(aPCSMessage.PCSMessageID.SWITCH_PROCESS, "", "")
                Return

            Else

                SendMessage(hWnd, WM_MY_ACTIVATE, IntPtr.Zero, cdData)

            End If

            Dim dwProcID As Integer
            Dim dwThreadID As Integer

            ' The return value is the thread id; only the process id written to dwProcID is passed
            ' to AppActivate.
            dwThreadID = GetWindowThreadProcessId(hWnd, dwProcID)
            AppActivate(dwProcID)

            If strArg <> "" Then
                ' Builds the path the same way Main does, because the relative path would be
                ' resolved against the other process's working folder.
                strArg = IO.Path.GetDirectoryName(IO.Path.GetFullPath(strArg)) & IO.Path.DirectorySeparatorChar & Dir(strArg)
                Dim msOS As String = strArg
                cdData.lpData = Runtime.InteropServices.Marshal.StringToHGlobalAuto(msOS)
                cdData.cbData = msOS.Length * Runtime.InteropServices.Marshal.SystemDefaultCharSize
                ' SendMessage returns only after the receiving window has processed the message,
                ' so the unmanaged copy can be freed straight after.
                SendMessage(hWnd, WM_COPYDATA, IntPtr.Zero, cdData)
                Runtime.InteropServices.Marshal.FreeHGlobal(cdData.lpData)
            End If


        Catch ex As Exception
        End Try

    End Sub

End Module
