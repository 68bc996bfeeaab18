Option Strict Off
Option Explicit On
''' <summary>
''' Program-wide state, start-up, messages and error reports.
''' </summary>
Public Module PCStitchFuncs

    Public gActivePattern As aPattern
    Public gActivePVFFile As aPVFFile
    Public gFlossLists As AvailableColors
    Public gSkins As SkinCollection

    ''' <summary>
    ''' Choice lists of the options and print dialogs: aPCSColor in the colour lists, aListEntry in
    ''' the print lists.
    ''' </summary>
    Public gGridLineColorList As New ArrayList
    Public gClothColorList As New ArrayList
    Public gStitchesPrintAs As New ArrayList
    Public gLinesPrintAs As New ArrayList
    Public gGridPalPrintAt As New ArrayList

    ''' <summary>
    ''' aShortCutClick entries, one per mouse button and modifier, from the options.
    ''' </summary>
    Public gShortCutClicks As New ArrayList
    ''' <summary>
    ''' aPCSLineStyle entries offered in the selector's Line Style menu (command 380 + index).
    ''' </summary>
    Public gLineStyle As New ArrayList

    ' Index of these command bars, set when the toolbars are built.
    Public gNoteToolBarIndex As Integer
    Public gTextToolBarIndex As Integer
    Public gBrowserBarIndex As Integer
    Public gUnderlayBarIndex As Integer

    ''' <summary>
    ''' Makes the data folders that are not there yet.
    ''' </summary>
    Public Sub CreateDataFolders()
        Dim thePath As String
        For Each thePath In New String() {GetLibraryPath(), GetBorderPath(), GetCustomStitchPath(), GetStitchedFontPath()}
            If Not IO.Directory.Exists(thePath) Then IO.Directory.CreateDirectory(thePath)
        Next
    End Sub

    ''' <summary>
    ''' Runs once at start-up, before the main window opens: makes the data folders, loads the floss
    ''' lists and fills the program's lists.
    ''' </summary>
    Public Sub InitializePCStitch()
        CreateDataFolders()

        gFlossLists = New AvailableColors
        gSkins = New SkinCollection(GetOption(PCSOption.DIRSkins).theString)

        gGridLineColorList.Clear()
        gGridLineColorList.Add(New aPCSColor(Color.Black, "Black", 1, PCSComboColorItem.cComboColorFlag.Normal))
        gGridLineColorList.Add(New aPCSColor(Color.DimGray, "Dark Gray", 2, PCSComboColorItem.cComboColorFlag.Normal))
        gGridLineColorList.Add(New aPCSColor(Color.Gray, "Gray", 3, PCSComboColorItem.cComboColorFlag.Normal))
        gGridLineColorList.Add(New aPCSColor(Color.Silver, "Light Gray", 4, PCSComboColorItem.cComboColorFlag.Normal))
        gGridLineColorList.Add(New aPCSColor(Color.Blue, "Blue", 5, PCSComboColorItem.cComboColorFlag.Normal))
        gGridLineColorList.Add(New aPCSColor(Color.Red, "Red", 6, PCSComboColorItem.cComboColorFlag.Normal))
        gGridLineColorList.Add(New aPCSColor(Color.Black, "Custom Color", 7, PCSComboColorItem.cComboColorFlag.GetColor))

        gClothColorList.Clear()
        gClothColorList.Add(New aPCSColor(Color.White, "White", 1, PCSComboColorItem.cComboColorFlag.Normal))
        gClothColorList.Add(New aPCSColor(Color.FromArgb(240, 234, 218), "Ecru", 2, PCSComboColorItem.cComboColorFlag.Normal))
        gClothColorList.Add(New aPCSColor(Color.FromArgb(250, 240, 200), "Cream", 3, PCSComboColorItem.cComboColorFlag.Normal))
        gClothColorList.Add(New aPCSColor(Color.FromArgb(200, 220, 240), "Light Blue", 4, PCSComboColorItem.cComboColorFlag.Normal))
        gClothColorList.Add(New aPCSColor(Color.Black, "Black", 5, PCSComboColorItem.cComboColorFlag.Normal))
        gClothColorList.Add(New aPCSColor(Color.White, "Custom Color", 6, PCSComboColorItem.cComboColorFlag.GetColor))

        gStitchesPrintAs.Clear()
        gStitchesPrintAs.Add(New aListEntry(aPattern.StitchesRenderAs.Symbols, "Symbols"))
        gStitchesPrintAs.Add(New aListEntry(aPattern.StitchesRenderAs.SolidBlocks, "Color Blocks"))
        gStitchesPrintAs.Add(New aListEntry(aPattern.StitchesRenderAs.VisibleSymbols, "Symbols on Color Blocks"))
        gStitchesPrintAs.Add(New aListEntry(aPattern.StitchesRenderAs.Stitches, "Stitches"))
        gStitchesPrintAs.Add(New aListEntry(aPattern.StitchesRenderAs.None, "None"))

        gLinesPrintAs.Clear()
        gLinesPrintAs.Add(New aListEntry(aPattern.LinesRenderAs.SymbolColorWithStyle, "Symbol Color with Style"))
        gLinesPrintAs.Add(New aListEntry(aPattern.LinesRenderAs.SymbolColor, "Symbol Color"))
        gLinesPrintAs.Add(New aListEntry(aPattern.LinesRenderAs.FlossColorWithStyle, "Floss Color with Style"))
        gLinesPrintAs.Add(New aListEntry(aPattern.LinesRenderAs.FlossColor, "Floss Color"))
        gLinesPrintAs.Add(New aListEntry(aPattern.LinesRenderAs.None, "None"))

        gGridPalPrintAt.Clear()
        gGridPalPrintAt.Add(New aListEntry(1, "Top"))
        gGridPalPrintAt.Add(New aListEntry(2, "Bottom"))
        gGridPalPrintAt.Add(New aListEntry(3, "Left"))
        gGridPalPrintAt.Add(New aListEntry(4, "Right"))

        gLineStyle.Clear()
        gLineStyle.Add(New aPCSLineStyle(aLine.LineStyle.Solid, "Solid"))
        gLineStyle.Add(New aPCSLineStyle(aLine.LineStyle.Dashed, "Dashed"))
        gLineStyle.Add(New aPCSLineStyle(aLine.LineStyle.Squiggle, "Squiggle"))
        gLineStyle.Add(New aPCSLineStyle(aLine.LineStyle.Tracks, "Tracks"))
        gLineStyle.Add(New aPCSLineStyle(aLine.LineStyle.Dots, "Dots"))
        gLineStyle.Add(New aPCSLineStyle(aLine.LineStyle.Plus, "Plus"))

        gShortCutClicks.Clear()
        gShortCutClicks.Add(New aShortCutClick(aShortCutClick.ShortCutClickType.NoneRight, GetOption(PCSOption.SSCNoneRight).theNumber))
        gShortCutClicks.Add(New aShortCutClick(aShortCutClick.ShortCutClickType.AltRight, GetOption(PCSOption.SSCAltRight).theNumber))
        gShortCutClicks.Add(New aShortCutClick(aShortCutClick.ShortCutClickType.ShiftRight, GetOption(PCSOption.SSCShiftRight).theNumber))
        gShortCutClicks.Add(New aShortCutClick(aShortCutClick.ShortCutClickType.CtlRight, GetOption(PCSOption.SSCCtlRight).theNumber))
        gShortCutClicks.Add(New aShortCutClick(aShortCutClick.ShortCutClickType.AltLeft, GetOption(PCSOption.SSCAltLeft).theNumber))
        gShortCutClicks.Add(New aShortCutClick(aShortCutClick.ShortCutClickType.ShiftLeft, GetOption(PCSOption.SSCShiftLeft).theNumber))
        gShortCutClicks.Add(New aShortCutClick(aShortCutClick.ShortCutClickType.CtlLeft, GetOption(PCSOption.SSCCtlLeft).theNumber))
    End Sub

    ''' <summary>
    ''' Gives a pattern the settings of the options' Default Pattern Settings pages: palette object
    ''' sizes, grid lines, cloth colour and designer information.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal thePat As aPattern)
        With thePat.thePalette
            .DefaultLineWidth = GetOption(PCSOption.DefBSLineWidth).theNumber
            .DefaultFrenchKnotWidth = GetOption(PCSOption.DefFKnotWidth).theNumber
            .DefaultBeadWidth = GetOption(PCSOption.DefBeadWidth).theNumber
            .DefaultBeadHeight = GetOption(PCSOption.DefBeadHeight).theNumber
            .UseSystemObjSizes = GetOption(PCSOption.UseSystemObjSizes).theBoolean
            .EmbedFonts = GetOption(PCSOption.EmbedFonts).theBoolean
        End With
        thePat.SetupGridLines(GetOption(PCSOption.NormalGridLineWidth).theNumber, GetOption(PCSOption.NormalGridLineColor).theNumber, _
            GetOption(PCSOption.BoldGridLineWidth).theNumber, GetOption(PCSOption.BoldGridLineColor).theNumber, _
            GetOption(PCSOption.BoldGridLineXat).theNumber, GetOption(PCSOption.BoldGridLineYat).theNumber)
        thePat.DisplayGridLines = GetOption(PCSOption.DisplayGridLines).theBoolean
        thePat.ClothColor = Color.FromArgb(GetOption(PCSOption.DefClothColor).theNumber)
        thePat.HighlightSetting = GetOption(PCSOption.HighLightSetting).theNumber
        thePat.Author = GetOption(PCSOption.DefaultAuthor).theString
        thePat.Copyright = GetOption(PCSOption.DefaultCopyright).theString
        thePat.WebSite = GetOption(PCSOption.DefaultWebSite).theString
    End Sub

    ''' <summary>
    ''' A new text run starts with the text tool's defaults: TrueType Arial, 12 stitches high, left
    ''' aligned.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal theText As PCSText)
        theText.InitSettings("", "Arial", False, False, False, False, 12, PCSText.aFontAlingment.Left)
        theText.theFontType = PCSText.aFontType.TrueType
    End Sub

    ''' <summary>
    ''' Shows the message and returns the user's answer. strOne is the name or text the message is
    ''' about; strTwo adds detail.
    ''' </summary>
    Public Function PCSMessage(ByVal theID As aPCSMessage.PCSMessageID, ByVal strOne As String, ByVal strTwo As String) As aPCSMessage.MessageResponse
        Dim strMsg As String
        Dim theStyle As MsgBoxStyle
        Select Case theID
            Case aPCSMessage.PCSMessageID.SYNC_OLD_FILES
                strMsg = "Libraries, custom stitches, stitched fonts and borders of an earlier version were found. Do you want to copy them to this version?"
                theStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
            Case aPCSMessage.PCSMessageID.SWITCH_PROCESS
                strMsg = gstrAppName & " is already running, but its window could not be found."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation
            Case aPCSMessage.PCSMessageID.LOADED_FROM_INTERNET
                strMsg = strOne & " was opened from the Internet. Do you want to save a copy of it?"
                theStyle = MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question
            Case aPCSMessage.PCSMessageID.PAT_SAVEONCLOSE
                strMsg = "Do you want to save the changes to " & strOne & "?"
                theStyle = MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question
            Case aPCSMessage.PCSMessageID.PAT_SAVETIME
                strMsg = "Your pattern has not been saved for " & strOne & " minutes. Do you want to save it now?"
                theStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
            Case aPCSMessage.PCSMessageID.INIT_NOSKINS
                strMsg = "No skins were found in " & strOne & "."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Information
            Case aPCSMessage.PCSMessageID.PALETTE_SAMEFLOSS
                strMsg = strOne & " is already in the palette."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Information
            Case aPCSMessage.PCSMessageID.FILE_READONLY
                strMsg = strOne & " is read-only and cannot be changed."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation
            Case aPCSMessage.PCSMessageID.ROTATE_WONT_WORK
                strMsg = "The selection cannot be rotated: turned, it would not fit in the pattern."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation
            Case aPCSMessage.PCSMessageID.PAT_NOTFOUND
                strMsg = strOne & " was not found."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation
            Case aPCSMessage.PCSMessageID.PAT_INVALIDFORMAT
                strMsg = strOne & " is not a pattern file, or it is damaged, and cannot be opened."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation
            Case aPCSMessage.PCSMessageID.PAT_BADCRC
                strMsg = strOne & " has been changed since it was licensed and cannot be opened."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation
            Case aPCSMessage.PCSMessageID.PAT_WRONGCUSTOMER
                strMsg = strOne & " is a licensed pattern that is not registered to you and cannot be opened."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation
            Case aPCSMessage.PCSMessageID.PAT_NEEDUPDATE
                strMsg = strOne & " was saved by a newer version of " & gstrAppName & ". Check for updates to open it."
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation
            Case Else
                strMsg = strOne
                theStyle = MsgBoxStyle.OkOnly Or MsgBoxStyle.Information
        End Select
        If strTwo <> "" Then strMsg = strMsg & vbCrLf & vbCrLf & strTwo
        ' The answers have the values of MsgBoxResult.
        Return CType(MsgBox(strMsg, theStyle, gstrAppName), aPCSMessage.MessageResponse)
    End Function

    ''' <summary>
    ''' A progress report for a long task; the mouse pointer shows the wait while it runs.
    ''' </summary>
    Public Function PCSWaitMessage(ByVal theID As aPCSMessage.PCSMessageID) As aPCSWait
        Dim theWait As New aPCSWait
        AddHandler theWait.PCSWaitUpdate, AddressOf WaitUpdate
        Return theWait
    End Function

    Private Sub WaitUpdate(ByVal sender As Object, ByVal e As PCSMessageEventArgs)
        Select Case e.TheEvent
            Case PCSMessageEventArgs.MessageEventType.StartWait
                Cursor.Current = Cursors.WaitCursor
            Case PCSMessageEventArgs.MessageEventType.EndWait
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Error reports: the error's text, and where it happened, are shown to the user.
    ''' </summary>
    Public Sub PCStitchError(ByVal theErr As ErrObject, Optional ByVal strWhere As String = "")
        PCStitchError(theErr.Description, strWhere)
    End Sub

    Public Sub PCStitchError(ByVal ex As Exception, ByVal strWhere As String)
        PCStitchError(ex.Message, strWhere)
    End Sub

    Public Sub PCStitchError(ByVal strMsg As String, ByVal strDetail As String)
        If strDetail <> "" Then strMsg = strMsg & vbCrLf & vbCrLf & strDetail
        PCStitchError(strMsg, MsgBoxStyle.Critical)
    End Sub

    Public Sub PCStitchError(ByVal strMsg As String)
        PCStitchError(strMsg, MsgBoxStyle.Critical)
    End Sub

    Public Sub PCStitchError(ByVal strMsg As String, ByVal theStyle As MsgBoxStyle)
        MsgBox(strMsg, theStyle Or MsgBoxStyle.OkOnly, gstrAppName)
    End Sub

    ''' <summary>
    ''' The program's version as major*10000 + minor*100 + build: 9.0.0 gives 90000.
    ''' </summary>
    Public Function GetAppVersion() As Integer
        Dim v As Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version
        Return v.Major * 10000 + v.Minor * 100 + v.Build
    End Function

    ''' <summary>
    ''' A bitmap built into the program, found by its file name; Nothing when there is none.
    ''' </summary>
    Public Function GetEmbeddedBitmap(ByVal theName As String) As Bitmap
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        Dim resName As String
        For Each resName In asm.GetManifestResourceNames
            If resName = theName Or resName.EndsWith("." & theName, StringComparison.OrdinalIgnoreCase) Then
                Return New Bitmap(asm.GetManifestResourceStream(resName))
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' True when the document file may be replaced or deleted; a read-only file is refused, with a
    ''' message when ShowMessage is set.
    ''' </summary>
    Public Function DocumentFileCheck(ByVal thePath As String, ByVal ShowMessage As Boolean) As Boolean
        If thePath <> "" AndAlso IO.File.Exists(thePath) Then
            If (IO.File.GetAttributes(thePath) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                If ShowMessage Then PCSMessage(aPCSMessage.PCSMessageID.FILE_READONLY, IO.Path.GetFileName(thePath), "")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' True when the user runs without administrator rights.
    ''' </summary>
    Public Function blnLimitedUser() As Boolean
        Dim p As New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent)
        Return Not p.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

    ''' <summary>
    ''' Printer drivers may leave the floating-point unit in another mode. The runtime restores the
    ''' floating-point state when it handles an exception, so one is thrown and caught here.
    ''' </summary>
    Public Sub FixFPU()
        Try
            Throw New ArithmeticException
        Catch ex As ArithmeticException
        End Try
    End Sub

End Module
