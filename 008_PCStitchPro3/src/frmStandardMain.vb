' Runs the main window for a single pattern. It shows either a stitch pattern in UcPattern or a
' PVF file in UcPVF, and the shown view fills the area the command bars leave free. Assigning
' thePattern or thePVFFile swaps the view, moves the PatternChange subscription and the
' gActivePattern and gActivePVFFile globals, and broadcasts the change through
' FormChangeOnPatternAction. aPatChange also routes each pattern event to that broadcast. Docking
' pane contents are created lazily when a pane attaches and are cached in ThePanels, so skin
' changes can reach them later. Closing asks whether to save, disposes the pattern, then stores
' window placement, pane layout and toolbar state, while a timer offers periodic saves measured
' from lSavedTime.
Imports System.ComponentModel
Imports AxXtremeCommandBars
Public Class frmStandardMain
    Inherits System.Windows.Forms.Form

    '##General Declarations
    Friend SkinFramework As AxXtremeSkinFramework.AxSkinFramework

    ''' <summary>
    ''' Cache of pane contents built by DockingPane_AttachPaneEvent, each tagged with its pane Id so
    ''' a re-attached pane reuses its control; SkinChanged walks it to recolour every pane.
    ''' </summary>
    Public ThePanels As ArrayList = New ArrayList
    ''' <summary>
    ''' Which of the two note panes, Notes or Instructions, was activated last; set only by
    ''' DockingPane_Action.
    ''' </summary>
    Public ActiveNotePane As PCSPanels
    ' The note text the Note Format toolbar formats, handed over by FormatRTFToolbar.
    Public NoteRTF As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Path queued for opening; frmStandardMain_Activated reads it once and clears it.
    ''' </summary>
    Public FileToOpen As String

    ''' <summary>
    ''' The shown pattern, Nothing while a PVF file is shown; thePattern and theLibraryPattern both
    ''' read and write it.
    ''' </summary>
    Private lPattern As aPattern = Nothing
    Private lPVFFile As aPVFFile = Nothing
    ''' <summary>
    ''' The stitched font, border and custom stitch hold the pattern that is actually displayed;
    ''' they are kept so their own members, such as CenterCharacters, can still be reached.
    ''' </summary>
    Private lStitchedFont As aStitchedFont
    Private lBorder As aBorder
    Private lCustomStitch As aCustomStitch
    ''' <summary>
    ''' Library location recorded by SetLibraryPatternData and handed back unchanged by
    ''' GetLibraryPatternData; nothing else in this form reads these three fields.
    ''' </summary>
    Private lLibPath As String
    Private lLibEntryIndex As Integer
    Private lLibEntryID As String
    ''' <summary>
    ''' Cursor in place when GoBusy last ran.
    ''' </summary>
    Private lSaveCursor As Cursor
    ''' <summary>
    ''' Start of the auto-save interval. It is reset when a pattern is assigned, when an auto-save
    ''' prompt is declined, and on each timer tick while the pattern is unmodified.
    ''' </summary>
    Private lSavedTime As Date
    ''' <summary>
    ''' Global settings objects for the docking, command bar, skin and task panel controls; the
    ''' constructor sets their License before InitializeComponent creates any of those controls.
    ''' </summary>
    Private settings1 As XtremeDockingPane.DockingPaneGlobalSettings = New XtremeDockingPane.DockingPaneGlobalSettingsClass()
    Private settings2 As XtremeCommandBars.CommandBarsGlobalSettings = New XtremeCommandBars.CommandBarsGlobalSettingsClass()
    Private settings3 As XtremeSkinFramework.SkinFrameworkGlobalSettings = New XtremeSkinFramework.SkinFrameworkGlobalSettingsClass()
    Private settings4 As XtremeTaskPanel.TaskPanelGlobalSettings = New XtremeTaskPanel.TaskPanelGlobalSettingsClass()

    Public Property thePattern() As aPattern
        Get
            Return lPattern
        End Get
        Set(ByVal Value As aPattern)
            ' Showing a pattern hides the PVF view, and the old pattern is unhooked first so its
            ' events stop reaching aPatChange.
            UcPVF.Visible = False
            If Not lPattern Is Nothing Then
                RemoveHandler lPattern.PatternChange, AddressOf aPatChange
                lPattern = Nothing
            End If
            ' A pattern and a PVF file are never active together, so the PVF reference is dropped.
            lPVFFile = Nothing
            lPattern = Value
            ' Value is expected to be a real pattern: the handler is attached to it here and
            ' RefreshDisplay is called on it below.
            AddHandler lPattern.PatternChange, AddressOf aPatChange
            UcPattern.thePattern = Value
            UpdateControls()
            gActivePVFFile = Nothing
            gActivePattern = lPattern
            ' Restarts the auto-save clock so timSaveClock_Tick measures the interval from when
            ' this pattern became active.
            lSavedTime = Now
            SizeControls()
            If Not UcPattern.Visible Then UcPattern.Visible = True
            ' The globals are set before this broadcast, so listeners that read gActivePattern
            ' already see the new pattern.
            FormChangeOnPatternAction(PCSPatternAction.ActivePatternChange)
            gActivePattern.RefreshDisplay()
        End Set
    End Property
    Public Property thePVFFile() As aPVFFile
        Get
            Return lPVFFile
        End Get
        Set(ByVal Value As aPVFFile)
            ' Mirror of thePattern: the pattern view is emptied and hidden and the pattern
            ' unhooked, but the pattern itself is not disposed here.
            UcPattern.Visible = False
            UcPattern.thePattern = Nothing
            If Not lPattern Is Nothing Then
                RemoveHandler lPattern.PatternChange, AddressOf aPatChange
            End If
            lPattern = Nothing
            lPVFFile = Value
            UcPVF.thePVFFile = lPVFFile
            ' gActivePattern becomes Nothing, so other forms see no active pattern while a PVF
            ' file is shown.
            gActivePVFFile = lPVFFile
            gActivePattern = Nothing
            SizeControls()
            If Not UcPVF.Visible Then UcPVF.Visible = True

            FormChangeOnPatternAction(PCSPatternAction.ActivePatternChange)
        End Set
    End Property
    Public Property theStitchedFont() As aStitchedFont
        Get
            Return lStitchedFont
        End Get
        Set(ByVal Value As aStitchedFont)
            ' What is displayed and edited is the font's own pattern, routed through thePattern so
            ' events, globals and sizing are set the same way as for any pattern.
            lStitchedFont = Value
            thePattern = lStitchedFont.theFontPattern
        End Set
    End Property
    Public Property theBorder() As aBorder
        Get
            Return lBorder
        End Get
        Set(ByVal Value As aBorder)
            ' Same routing as theStitchedFont, using the border's pattern.
            lBorder = Value
            thePattern = lBorder.theBorderPattern
        End Set
    End Property
    ''' <summary>
    ''' Alias over the same lPattern field as thePattern; setting it behaves exactly like setting
    ''' thePattern.
    ''' </summary>
    Public Property theLibraryPattern() As aPattern
        Get
            Return lPattern
        End Get
        Set(ByVal Value As aPattern)
            thePattern = Value
        End Set
    End Property
    Public Property theCustomStitch() As aCustomStitch
        Get
            Return lCustomStitch
        End Get
        Set(ByVal Value As aCustomStitch)
            ' Same routing as theStitchedFont, using the custom stitch's pattern.
            lCustomStitch = Value
            thePattern = lCustomStitch.theStitchPat
        End Set
    End Property

    ''' <summary>
    ''' Lets other code read or restart the auto-save interval that timSaveClock_Tick measures from.
    ''' </summary>
    Public Property SavedTime() As Date
        Get
            Return lSavedTime
        End Get
        Set(ByVal value As Date)
            lSavedTime = value
        End Set
    End Property

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' The CR LF pair separates the lines of each license text below.
        Dim CRLF As String = Chr(13) & Chr(10)

        ' Docking Window control license.
        settings1.License = "Docking Panes Control Copyright (c) 2003-2008 Codejock Software" & CRLF & _
        "PRODUCT-ID: Codejock.DockingPane.ActiveX.v12.0" & CRLF & _
        "VALIDATE-CODE: YOUR-VALIDATE-CODE"

        'Command Bars control license.
        settings2.License = "CommandBars Control Copyright (c) 2003-2008 Codejock Software" & CRLF & _
        "PRODUCT-ID: Codejock.CommandBars.ActiveX.v12.0" & CRLF & _
        "VALIDATE-CODE: YOUR-VALIDATE-CODE"

        ' Skin Framework & Task Panel Control license.
        settings3.License = "Skin Framework Control Copyright (c) 2003-2008 Codejock Software" & CRLF & _
        "PRODUCT-ID: Codejock.SkinFramework.ActiveX.v12.0" & CRLF & _
        "VALIDATE-CODE: YOUR-VALIDATE-CODE"

        ' TaskPanel Control license.
        settings4.License = "TaskPanel Control Copyright (c) 2003-2008 Codejock Software" & CRLF & _
        "PRODUCT-ID: Codejock.TaskPanel.ActiveX.v12.0" & CRLF & _
        "VALIDATE-CODE: YOUR-VALIDATE-CODE"

        'Initialize Component has to be called after all licensing
        '  is done but before any other component calls. This includes
        '  any calls to the Windows Forms Control wizard.
        '  Failure to do this results in a runtime error on your form.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Every command bar button and menu command arrives here and is dispatched by PCSExecute with
    ''' the original event arguments.
    ''' </summary>
    Private Sub CommandBars_Execute(ByVal eventSender As Object, ByVal eventArgs As _DCommandBarsEvents_ExecuteEvent) Handles cbMainBars.Execute
        PCSExecute(eventSender, eventArgs)
    End Sub

    '##**  Code begins here
    Private Sub frmStandardMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown

        Dim FileName As String

        FileName = FileToOpen
        ' Cleared before opening because Activated fires each time the window regains focus; a
        ' later activation must not open the same file again. Shown runs it once as well, for a
        ' desktop that never activates the window.
        FileToOpen = ""
        ' gfrmS is hidden whenever this window activates or is shown, whether or not a file is
        ' queued.
        If Not gfrmS Is Nothing Then gfrmS.Visible = False
        If FileName <> "" Then
            OpenDocument(FileName, True)
        End If
    End Sub

    Private Sub frmStandardMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters here: toolbars and panels are built before SetupEnvironment broadcasts
        ' EnvironmentChange. The blank pattern is created only if no pattern or PVF file was
        ' assigned before the form loaded, so a caller that set one first keeps it.
        InitializePCSForm(PCSForms.PCS_FRM_SMAIN, Me)

        Dim thePat As aPattern = Nothing

        Me.Text = gstrAppName

        Me.AllowDrop = True

        SetupToolbars(False)

        BuildPanels(False)

        BuildStatusBar()

        SetupEnvironment()

        UcPattern.RulerDisplay = GetOption(PCSOption.pctl_DisplayRulers).theBoolean
        UcPattern.RulerUnitOfMeasure = GetOption(PCSOption.pctl_RulerUofM).theNumber

        If lPattern Is Nothing And lPVFFile Is Nothing Then
            thePat = New aPattern
            SetDefaultProperties(thePat)
            thePat.Initialize()
            ' ResetModified leaves the new blank pattern unmodified, so closing it without edits
            ' asks nothing and the auto-save timer ignores it.
            thePat.ResetModified()
            thePattern = thePat
        End If
        ' Window placement is restored last, after the content exists.
        SetFormsSettings(Me, PCSOptionForms.StandardMainForm)
    End Sub

    Private Sub frmStandardMain_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        ' The wheel scrolls the pattern view by one SmallChange per event, however large the delta
        ' is beyond one notch; deltas between -119 and 119 are ignored.
        If UcPattern.vsbPat.Enabled = False Then Exit Sub

        If e.Delta <= -120 Then
            ' Maximum - LargeChange + 1 is the highest value a scroll bar reaches through user
            ' input. For example, with Maximum 100, LargeChange 10, SmallChange 5 and Value 88,
            ' the sum 93 exceeds 91, so Value is clamped to 91.
            If UcPattern.vsbPat.Value + UcPattern.vsbPat.SmallChange <= UcPattern.vsbPat.Maximum - UcPattern.vsbPat.LargeChange + 1 Then
                UcPattern.vsbPat.Value += UcPattern.vsbPat.SmallChange
            Else
                UcPattern.vsbPat.Value = UcPattern.vsbPat.Maximum - UcPattern.vsbPat.LargeChange + 1
            End If
        ElseIf e.Delta >= 120 Then
            ' Scrolling up is clamped at Minimum in the same way.
            If UcPattern.vsbPat.Value - UcPattern.vsbPat.SmallChange >= UcPattern.vsbPat.Minimum Then
                UcPattern.vsbPat.Value -= UcPattern.vsbPat.SmallChange
            Else
                UcPattern.vsbPat.Value = UcPattern.vsbPat.Minimum
            End If
        End If
    End Sub

    Private Sub frmStandardMain_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Static flag so that the EnableSkinning option is read and applied only the first time
        ' the window becomes visible.
        Static lSkinningSet As Boolean = True
        If Me.Visible AndAlso lSkinningSet Then
            EnableSkinning(-1)
            lSkinningSet = False
        End If

        Dim bc As Color
        Dim theSkinFramework As AxXtremeSkinFramework.AxSkinFramework = MainSkinFrameWork()
        ' Each time the window becomes visible, it is registered with the skin framework and takes
        ' its back colour from the skin's 3D face colour, or from the system Control colour when
        ' skinning is off.
        If Visible Then
            If Not SkinFramework Is Nothing Then
                SkinFramework.ApplyWindow(Me.Handle.ToInt32)
                bc = theSkinFramework.GetColor(XtremeSkinFramework.XTPColorManagerColor.XPCOLOR_3DFACE)
            Else
                bc = Color.FromKnownColor(System.Drawing.KnownColor.Control)
            End If
            Me.BackColor = bc
        End If
    End Sub

    Private Sub frmStandardMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim theResponse As aPCSMessage.MessageResponse
        Dim theFormsSettings As FormsSettings = New FormsSettings
        Dim aHandled As Boolean
        Dim theLayout As String
        ' gblnShuttingDown is set before any prompt is shown.
        gblnShuttingDown = True

        Dim FileToSave As String = ""
        Dim FilePath As String

        If Not lPattern Is Nothing Then
            ' An open selection is finalized and the selector removed before the pattern is
            ' checked and closed.
            If Not UcPattern.Selector Is Nothing Then
                UcPattern.Selector.FinalizeIt()
                UcPattern.AbortSelector()
            End If

            ' A pattern loaded from the Internet is always offered for saving, whether or not it
            ' is modified or read-only.
            If (lPattern.Modified And Not lPattern.Security.IsReadOnly) Or LoadedFromInternet(lPattern.thePath) Then
                FilePath = lPattern.lPath
                ' The prompt uses the file name (passed through FixBrowserName for Internet
                ' files), else the title, else "<New Pattern>".
                If FilePath <> "" Then

                    If LoadedFromInternet(FilePath) Then
                        FileToSave = FixBrowserName(System.IO.Path.GetFileName(FilePath))
                    Else
                        FileToSave = System.IO.Path.GetFileName(FilePath)
                    End If
                End If

                If FileToSave = "" Then FileToSave = lPattern.Title
                If FileToSave = "" Then FileToSave = "<New Pattern>"
                If LoadedFromInternet(FilePath) Then
                    theResponse = PCSMessage(aPCSMessage.PCSMessageID.LOADED_FROM_INTERNET, FileToSave, "")
                Else
                    theResponse = PCSMessage(aPCSMessage.PCSMessageID.PAT_SAVEONCLOSE, FileToSave, "")
                End If

                ' Cancel keeps the window open. Yes or OK saves unless DemoMode(True) is True, and
                ' a True result from SavePattern also keeps the window open. Any other answer
                ' closes without saving.
                If theResponse = aPCSMessage.MessageResponse.Cancel Then
                    e.Cancel = True
                    Exit Sub
                ElseIf theResponse = aPCSMessage.MessageResponse.Yes Or theResponse = aPCSMessage.MessageResponse.OK Then
                    If DemoMode(True) = False Then
                        If SavePattern(Me) Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Teardown order: Closing, unhook, dispose. ActivePatternClosed is broadcast only when
            ' this pattern was the global active one, and only after gActivePattern is cleared.
            lPattern.Closing()
            RemoveHandler lPattern.PatternChange, AddressOf aPatChange
            aHandled = False
            ' Identity with gActivePattern is captured before Dispose and before the field is set
            ' to Nothing.
            If lPattern Is gActivePattern Then aHandled = True
            lPattern.Dispose()
            lPattern = Nothing
            ' The pattern view is disposed together with its pattern, since the window is closing.
            UcPattern.Dispose()
            If aHandled Then
                gActivePattern = Nothing
                FormChangeOnPatternAction(PCSPatternAction.ActivePatternClosed)
            End If
        End If



        Try
            ' Pending messages are processed before the window geometry, docking layout and
            ' command bar state are saved. A failure in this part is reported through
            ' PCStitchError and does not stop the close.
            Application.DoEvents()

            theFormsSettings.WindowState = Me.WindowState
            theFormsSettings.left = Me.Left
            theFormsSettings.top = Me.Top
            theFormsSettings.width = Me.Width
            theFormsSettings.height = Me.Height

            SaveFormsSettings(PCSOptionForms.StandardMainForm, theFormsSettings)

            ' The docking layout string is stored as an option under PanelStateKey, next to the
            ' window geometry.
            theLayout = dpMainPanels.SaveStateToString()
            SetOption(PanelStateKey, theLayout)
            SaveCommandBarState()
        Catch ex As Exception
            PCStitchError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Navigation and delete keys reach the pattern editor before the focused control sees them;
    ''' returning True marks the key as consumed.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim aHandledKey As Boolean = False
        Dim theKey As System.Windows.Forms.Keys
        theKey = keyData
        Select Case theKey
            ' Delete erases the selection, unless a text run is being typed, in which case the
            ' text run handles the key as an editing key.
            Case Keys.Delete
                If Not UcPattern.Selector Is Nothing Then
                    If lPattern.ActiveTextRun Is Nothing Then
                        UcPattern.Selector.SelectIt()
                        UcPattern.EraseSelector()
                    Else
                        lPattern.ActiveTextRun.ProcessSpecialKey(keyData)
                    End If

                    aHandledKey = True
                End If
            ' Shift+Delete erases the selection even while a text run is active.
            Case Keys.Shift Or Keys.Delete
                If Not UcPattern.Selector Is Nothing Then
                    UcPattern.Selector.SelectIt()
                    UcPattern.EraseSelector()
                    aHandledKey = True
                End If
            ' Returning True stops the focused control's normal handling of the key. With no
            ' pattern loaded, or typed in a text or combo box (a note, the note toolbar's size box),
            ' the key passes through.
            Case Keys.Right, Keys.Left, Keys.Return, Keys.Home, Keys.End, Keys.Down, Keys.Up, Keys.PageUp, Keys.PageDown
                If lPattern Is Nothing OrElse TypeOf Control.FromHandle(msg.HWnd) Is TextBoxBase OrElse TypeOf Control.FromHandle(msg.HWnd) Is ComboBox Then
                    aHandledKey = False
                ElseIf lPattern.ActiveTextRun Is Nothing Then
                    ' With no text run, the arrow and paging keys move within the pattern view
                    ' itself.
                    UcPattern.ProcessSpecialKey(keyData)
                    aHandledKey = True
                Else
                    lPattern.ActiveTextRun.ProcessSpecialKey(keyData)
                    If Not UcPattern.Selector Is Nothing Then
                        ' After the text run moves its cursor, the selector redraws the text
                        ' cursor to match.
                        UcPattern.Selector.RefreshTextCursor()
                    End If

                    aHandledKey = True
                End If
        End Select
        Return aHandledKey
    End Function

    ''' <summary>
    ''' Translates each PatternChange event of the shown pattern into the form-level action
    ''' broadcast by FormChangeOnPatternAction. Event types not listed are ignored. Several events
    ''' collapse onto ActivePatternPropertyChange, and ObjectChange is broadcast as
    ''' PaletteMajorChange.
    ''' </summary>
    Private Sub aPatChange(ByVal sender As Object, ByVal e As PatternEventArgs)
        Dim theNote As aNote
        Dim TheFoot As aInstructionNote
        Select Case e.TheEvent
            Case PatternEventArgs.PatternEventType.ObjectChange
                FormChangeOnPatternAction(PCSPatternAction.PaletteMajorChange)
            Case PatternEventArgs.PatternEventType.SelectorCreated
                FormChangeOnPatternAction(PCSPatternAction.SelectorCreated)
            Case PatternEventArgs.PatternEventType.SelectorDestroyed
                FormChangeOnPatternAction(PCSPatternAction.SelectorDestroyed)
            Case PatternEventArgs.PatternEventType.OverANote
                ' Hovering over a note shows it only when the Notes pane is visible, and the index
                ' is checked against the note count, so an index past the end is skipped.
                If IsPaneVisible(PCSPanels.Notes) Then
                    If e.ObjectIndex < thePattern.theNotes.Count Then
                        theNote = thePattern.theNotes.Item(e.ObjectIndex)
                        DisplayNote(theNote)
                    End If
                End If
            Case PatternEventArgs.PatternEventType.OverAInstNote
                If IsPaneVisible(PCSPanels.Notes) Then
                    If e.ObjectIndex < thePattern.theInstructionNotes.Count Then
                        ' For an instruction note, the Notes pane shows the note it holds.
                        TheFoot = thePattern.theInstructionNotes.Item(e.ObjectIndex)
                        theNote = TheFoot.theNote
                        DisplayNote(theNote)
                    End If
                End If
            ' An erased note is no longer shown in the Notes pane.
            Case PatternEventArgs.PatternEventType.NoteRemoved
                DisplayNote(Nothing)
            Case PatternEventArgs.PatternEventType.MajorChange
                UpdateControls()
            Case PatternEventArgs.PatternEventType.Busy
                FormChangeOnPatternAction(PCSPatternAction.Busy)
            Case PatternEventArgs.PatternEventType.NotBusy
                FormChangeOnPatternAction(PCSPatternAction.NotBusy)
            Case PatternEventArgs.PatternEventType.SDAChange, PatternEventArgs.PatternEventType.LDAChange
                FormChangeOnPatternAction(PCSPatternAction.ActivePatternPropertyChange)
            Case PatternEventArgs.PatternEventType.ZoomChange
                FormChangeOnPatternAction(PCSPatternAction.ActivePatternPropertyChange)
            Case PatternEventArgs.PatternEventType.CurrentStitchTypeChange
                FormChangeOnPatternAction(PCSPatternAction.ActivePatternPropertyChange)
            Case PatternEventArgs.PatternEventType.BorderStatusChange
                FormChangeOnPatternAction(PCSPatternAction.BorderStatusChange)
            Case PatternEventArgs.PatternEventType.ModeChange
                FormChangeOnPatternAction(PCSPatternAction.ActivePatternPropertyChange)
            Case PatternEventArgs.PatternEventType.PaletteIndexChanged
                FormChangeOnPatternAction(PCSPatternAction.ChangePaletteIndex)
            Case PatternEventArgs.PatternEventType.PaletteEntryCountChange
                FormChangeOnPatternAction(PCSPatternAction.PaletteEntryCountChange)
            Case PatternEventArgs.PatternEventType.paletteEntryChange
                FormChangeOnPatternAction(PCSPatternAction.PaletteEntryChange)
            Case PatternEventArgs.PatternEventType.PaletteMajorChange
                FormChangeOnPatternAction(PCSPatternAction.PaletteMajorChange)
            Case PatternEventArgs.PatternEventType.ObjectSelected
                FormChangeOnPatternAction(PCSPatternAction.ActivePatternObjectSelected)
            ' Ruler and property changes both broadcast the change and call UpdateControls.
            Case PatternEventArgs.PatternEventType.RulerStatusChange, PatternEventArgs.PatternEventType.PropertyChange
                FormChangeOnPatternAction(PCSPatternAction.ActivePatternPropertyChange)

                UpdateControls()
            Case PatternEventArgs.PatternEventType.TextRunChange, PatternEventArgs.PatternEventType.TextRunStart, PatternEventArgs.PatternEventType.TextRunClose
                FormChangeOnPatternAction(PCSPatternAction.ActivePatternTextRunChange)


            Case PatternEventArgs.PatternEventType.UndoSet
                FormChangeOnPatternAction(PCSPatternAction.UndoSet)
        End Select
    End Sub
    Private Sub UpdateControls()
    End Sub

    ''' <summary>
    ''' Closes the shown pattern, asking first to save changes. False when the user cancelled.
    ''' </summary>
    Public Function CloseCurrentPattern() As Boolean
        ' With no pattern there is nothing to close, which counts as success.
        If lPattern Is Nothing Then Return True
        UcPattern.FinalizeSelector()
        ' The Notes pane gives a note being edited its text first, so the edit is asked about too.
        DisplayNote(Nothing)
        ' Unlike frmStandardMain_Closing, only Yes saves (OK does not) and Internet-loaded
        ' patterns get no special prompt. A True result from SavePattern is treated as cancelled.
        If lPattern.Modified And Not lPattern.Security.IsReadOnly Then
            Dim strName As String = System.IO.Path.GetFileName(lPattern.lPath)
            If strName = "" Then strName = lPattern.Title
            If strName = "" Then strName = "<New Pattern>"
            Select Case PCSMessage(aPCSMessage.PCSMessageID.PAT_SAVEONCLOSE, strName, "")
                Case aPCSMessage.MessageResponse.Cancel
                    Return False
                Case aPCSMessage.MessageResponse.Yes
                    If DemoMode(True) = False AndAlso SavePattern(Me) Then Return False
            End Select
        End If
        ' The pattern is told it is closing but stays assigned, hooked and undisposed.
        lPattern.Closing()
        Return True
    End Function

    ''' <summary>
    ''' Re-reads the ruler options and broadcasts EnvironmentChange so that listeners pick up
    ''' changed settings.
    ''' </summary>
    Public Sub SetupEnvironment(Optional ByVal DisplayTheme As Integer = -1)
        UcPattern.RulerDisplay = GetOption(PCSOption.pctl_DisplayRulers).theBoolean
        UcPattern.RulerUnitOfMeasure = GetOption(PCSOption.pctl_RulerUofM).theNumber
        FormChangeOnPatternAction(PCSPatternAction.EnvironmentChange)
    End Sub

    ''' <summary>
    ''' The Note Format toolbar now formats ctl, and its buttons show the format of ctl's selection.
    ''' </summary>
    Public Sub FormatRTFToolbar(ByVal ctl As System.Windows.Forms.RichTextBox)
        NoteRTF = ctl
        ' NoteRTF is stored even when the buttons cannot be updated. That happens with no command
        ' bars yet, or when SelectionFont is Nothing, as RichTextBox returns for a selection
        ' spanning several fonts.
        If cbMainBars.Count = 0 OrElse ctl.SelectionFont Is Nothing Then Exit Sub
        ' Controls are found by command id. Combo 340 receives the font name and 341 the size, and
        ' buttons 342 to 347 and 360 are checked for bold, italic, underline, left, centre and
        ' right alignment, and bullets.
        Dim cb As XtremeCommandBars.CommandBarComboBox = cbMainBars.FindControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 340, False, True)
        If cb IsNot Nothing Then cb.Text = ctl.SelectionFont.Name
        cb = cbMainBars.FindControl(XtremeCommandBars.XTPControlType.xtpControlComboBox, 341, False, True)
        If cb IsNot Nothing Then cb.Text = CStr(ctl.SelectionFont.Size)
        SetTBItemChecked(342, ctl.SelectionFont.Bold)
        SetTBItemChecked(343, ctl.SelectionFont.Italic)
        SetTBItemChecked(344, ctl.SelectionFont.Underline)
        SetTBItemChecked(345, ctl.SelectionAlignment = HorizontalAlignment.Left)
        SetTBItemChecked(346, ctl.SelectionAlignment = HorizontalAlignment.Center)
        SetTBItemChecked(347, ctl.SelectionAlignment = HorizontalAlignment.Right)
        SetTBItemChecked(360, ctl.SelectionBullet)
    End Sub

    Public Sub BorderProperties()
    End Sub

    Public Sub CenterStitchedCharacters()
        ' Does nothing unless a stitched font was assigned through theStitchedFont.
        If lStitchedFont IsNot Nothing Then lStitchedFont.CenterCharacters()
    End Sub

    Public Sub StitchedFontProperties()
    End Sub
    Public Sub SetLibraryPatternData(ByVal theLibPath As String, ByVal theEntryIndex As Integer, ByVal theEntryID As String)
        ' Only stores the three values for GetLibraryPatternData to return; nothing is validated.
        lLibPath = theLibPath
        lLibEntryIndex = theEntryIndex
        lLibEntryID = theEntryID
    End Sub
    Public Sub GetLibraryPatternData(ByRef theLibPath As String, ByRef theEntryIndex As Integer, ByRef theEntryID As String)
        theLibPath = lLibPath
        theEntryID = lLibEntryID
        theEntryIndex = lLibEntryIndex
    End Sub

    Public Sub CloseInstructinosPanel()
        Dim NotesAvailable As Boolean

        ' Notes and Instructions share one Note Format toolbar, so it is hidden only when the
        ' Notes pane is not visible either.
        HidePanel(PCSPanels.Instructions)
        NotesAvailable = IsPaneVisible(PCSPanels.Notes)

        If NotesAvailable = False Then
            With cbMainBars
                If .Item(gNoteToolBarIndex).Visible Then .Item(gNoteToolBarIndex).Visible = False
            End With
        End If
    End Sub

    Public Sub ShowHelpIndex()
        System.Windows.Forms.Help.ShowHelpIndex(Me, PCSHelp.HELP_FILE)
    End Sub

    Public Sub ShowHelpFile()
        System.Windows.Forms.Help.ShowHelp(Me, PCSHelp.HELP_FILE)
    End Sub

    Public Sub GoBusy()
        ' The current cursor is remembered and the wait cursor shown; GoNotBusy puts the default
        ' cursor back.
        lSaveCursor = Me.Cursor
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    End Sub
    Public Sub GoNotBusy()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Public Sub CloseNotePanel()
        Dim InstructionsAvailable As Boolean

        ' Mirror of CloseInstructinosPanel: the shared toolbar stays if Instructions is still
        ' visible.
        HidePanel(PCSPanels.Notes)

        InstructionsAvailable = IsPaneVisible(PCSPanels.Instructions)

        If InstructionsAvailable = False Then
            With cbMainBars
                If .Item(gNoteToolBarIndex).Visible Then .Item(gNoteToolBarIndex).Visible = False
            End With
        End If

    End Sub

    Public Sub EnableSkinning(ByVal theOption As Integer)
        Dim TheFileList As XtremeSkinFramework.SkinDescriptions
        Dim TheSkin As XtremeSkinFramework.SkinDescription
        Dim j As Integer
        Dim k As Integer
        Dim doSkin As Boolean = False
        Dim SkinPath As String
        Dim tSkin As SkinCollection.aSkin
        Dim retVal As Integer

        ' theOption -1 reads the EnableSkinning option; otherwise the given value is used. A value
        ' of 0 skins except on Windows NT-family systems with major version 6, 1 skins, 2 does
        ' not, and any other value skins.
        If theOption = -1 Then
            retVal = GetOption(PCSOption.EnableSkinning).theNumber
        Else
            retVal = theOption
        End If
        doSkin = True
        Select Case retVal
            Case 0
                If System.Environment.OSVersion.Platform = PlatformID.Win32NT Then
                    If System.Environment.OSVersion.Version.Major = 6 Then
                        doSkin = False
                    End If
                End If
            Case 1
            Case 2
                doSkin = False
        End Select

        If doSkin Then
            ' The framework is created only once, so a call while it exists and skinning stays on
            ' changes nothing. It is added to Controls between BeginInit and EndInit before any
            ' use.
            If SkinFramework Is Nothing Then
                SkinFramework = New AxXtremeSkinFramework.AxSkinFramework
                SkinFramework.BeginInit()
                Me.Controls.Add(SkinFramework)
                SkinFramework.EndInit()
                SkinFramework.ApplyOptions = SkinFramework.ApplyOptions Or XtremeSkinFramework.SkinFrameworkApplyOptions.xtpSkinApplyMetrics

                SkinPath = GetOption(PCSOption.DIRSkins).theString

                ' Skins found under the skins folder are copied into gSkins with one flavor per
                ' INI file, and a skin with no INI files is left out. An empty result reports
                ' INIT_NOSKINS, but ApplySkin still runs.
                TheFileList = SkinFramework.EnumerateSkinDirectory(SkinPath, True)

                gSkins.theSkins.Clear()

                With gSkins
                    For k = 0 To TheFileList.Count - 1
                        TheSkin = TheFileList.Skin(k)
                        tSkin = New SkinCollection.aSkin
                        tSkin.Name = TheSkin.Name
                        tSkin.Path = TheSkin.Path
                        For j = 0 To TheSkin.Count - 1
                            tSkin.AddFlavor(TheSkin.IniFile(j).ColorScheme, TheSkin.IniFile(j).FontSize, TheSkin.IniFile(j).IniFileName)
                        Next j
                        If tSkin.Flavors.Count > 0 Then gSkins.AddASkin(tSkin)
                    Next
                End With

                If gSkins.theSkins.Count = 0 Then
                    PCSMessage(aPCSMessage.PCSMessageID.INIT_NOSKINS, SkinPath, "")
                End If

                ApplySkin()
            End If
        Else
            ' Turning skinning off disposes the framework, empties gSkins and lets pending
            ' messages run; SkinChanged then recolours everything with the system Control colour.
            If Not SkinFramework Is Nothing Then
                SkinFramework.Dispose()
                SkinFramework = Nothing
                gSkins.theSkins.Clear()
                Application.DoEvents()
                SkinChanged()
            End If
        End If
    End Sub

    Public Sub SelectSkin()
        Dim fSkin As frmSkin

        fSkin = New frmSkin
        ShowPCSDialog(fSkin)

    End Sub

    Public Sub ApplySkin()
        Dim SkinPath As String
        Dim INIFile As String
        Dim ctr As SkinCollection.aSkin
        Dim TBarTheme As Integer
        Dim PanelTheme As Integer

        SkinPath = ""
        INIFile = ""
        TBarTheme = 0
        PanelTheme = 0
        ' Reads the stored skin file, INI file and the two themes. With no stored INI file, the
        ' skin list is searched for the winxp.royale.cjstyles file, compared case-insensitively,
        ' and its first INI file is used; if none matches, the stored values pass through
        ' unchanged.
        SkinPath = GetOption(PCSOption.SKIN_FilePath).theString
        INIFile = GetOption(PCSOption.SKIN_INIFile).theString
        TBarTheme = GetOption(PCSOption.TOOLBAR_VisualTheme).theNumber
        PanelTheme = GetOption(PCSOption.PANEL_VisualTheme).theNumber
        If INIFile = "" Then
            For Each ctr In gSkins.theSkins
                If System.IO.Path.GetFileName(ctr.Path).ToLower = "winxp.royale.cjstyles" Then
                    SkinPath = ctr.Path
                    INIFile = ctr.GetINIFile(0)
                End If
            Next
        End If
        ApplySkin(SkinPath, INIFile, TBarTheme, PanelTheme)
    End Sub
    Public Sub ApplySkin(ByVal Path As String, ByVal INIFile As String, ByVal ToolBarTheme As Integer, ByVal PanelTheme As Integer)
        Dim b As Boolean
        Dim CommandBars As AxXtremeCommandBars.AxCommandBars

        Dim DockingPane As AxXtremeDockingPane.AxDockingPane = MainPanels()

        CommandBars = MainCommandBars()

        ' Themes are applied to the docking pane and command bars in every case. The skin and all
        ' four settings are saved as options only when LoadSkin succeeds, and SkinChanged runs
        ' whenever a framework exists, even after a failed load.
        DockingPane.VisualTheme = PanelTheme
        CommandBars.VisualTheme = ToolBarTheme
        If Not SkinFramework Is Nothing Then
            b = SkinFramework.LoadSkin(Path, INIFile)
            If b Then
                SetOption(PCSOption.SKIN_FilePath, Path)
                SetOption(PCSOption.SKIN_INIFile, INIFile)
                SetOption(PCSOption.TOOLBAR_VisualTheme, ToolBarTheme)
                SetOption(PCSOption.PANEL_VisualTheme, PanelTheme)
            End If
            SkinChanged()
        End If
    End Sub

    Public Sub SkinChanged()
        Dim frm As Form
        Dim ctl As UserControl
        Dim bc As Color
        ' Pushes one background colour, either the skin's 3D face colour or the system Control
        ' colour, to every MDI child, every cached pane, this form and the pattern view. Pane and
        ' form types that have their own SkinChanged then adjust further.
        If SkinFramework Is Nothing Then
            bc = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Else
            bc = SkinFramework.GetColor(XtremeSkinFramework.XTPColorManagerColor.XPCOLOR_3DFACE)
        End If


        For Each frm In Me.MdiChildren
            frm.BackColor = bc
            If TypeOf frm Is frmPattern Then
                DirectCast(frm, frmPattern).SkinChanged()
            End If
            If TypeOf frm Is frmDebugTroy Then
                DirectCast(frm, frmDebugTroy).SkinChanged()
            End If
        Next

        For Each ctl In ThePanels
            ctl.BackColor = bc

            If TypeOf ctl Is pnlLibrary Then
                DirectCast(ctl, pnlLibrary).SkinChanged()
            End If

            If TypeOf ctl Is pnlAvailList Then
                DirectCast(ctl, pnlAvailList).SkinChanged()
            End If

            If TypeOf ctl Is pnlBorder Then
                DirectCast(ctl, pnlBorder).SkinChanged()
            End If

            If TypeOf ctl Is pnlCustomStitches Then
                DirectCast(ctl, pnlCustomStitches).SkinChanged()
            End If

            If TypeOf ctl Is pnlFlossProperties Then
                DirectCast(ctl, pnlFlossProperties).SkinChanged()
            End If

            If TypeOf ctl Is pnlInstructions Then
                DirectCast(ctl, pnlInstructions).SkinChanged()
            End If

            If TypeOf ctl Is pnlLibrarian Then
                DirectCast(ctl, pnlLibrarian).SkinChanged()
            End If

            If TypeOf ctl Is pnlNotes Then
                DirectCast(ctl, pnlNotes).SkinChanged()
            End If

            If TypeOf ctl Is pnlPalette Then
                DirectCast(ctl, pnlPalette).SkinChanged()
            End If

            If TypeOf ctl Is pnlSymbols Then
                DirectCast(ctl, pnlSymbols).SkinChanged()
            End If
        Next
        Me.BackColor = bc
        UcPattern.BackColor = bc
    End Sub

    Private Sub DockingPane_Action(ByVal sender As Object, ByVal e As AxXtremeDockingPane._DDockingPaneEvents_ActionEvent) Handles dpMainPanels.Action

        ' Pane Ids are PCSPanels values, and the enum name of the last activated pane is kept in
        ' gLastActivePanel.
        Dim thePanel As PCSPanels = CType(e.pane.Id, PCSPanels)
        If e.action = XtremeDockingPane.DockingPaneAction.xtpPaneActionActivated Then

            gLastActivePanel = thePanel.ToString

        End If

        Select Case (e.pane.Id)

            Case PCSPanels.Notes 'pnlNotes
                Select Case e.action

                    Case XtremeDockingPane.DockingPaneAction.xtpPaneActionClosing
                        ' Closing Notes lets the current note know first, then hides the shared
                        ' Note Format toolbar unless Instructions is still visible.
                        NotifyCurrentNoteClosure()
                        If IsPaneVisible(PCSPanels.Instructions) = False Then
                            If cbMainBars.Item(gNoteToolBarIndex).Visible = True Then cbMainBars.Item(gNoteToolBarIndex).Visible = False
                        End If
                    Case XtremeDockingPane.DockingPaneAction.xtpPaneActionActivated
                        ' Activating either note pane makes it ActiveNotePane and shows the shared
                        ' toolbar.
                        ActiveNotePane = PCSPanels.Notes
                        If Not cbMainBars.Item(gNoteToolBarIndex).Visible Then cbMainBars.Item(gNoteToolBarIndex).Visible = True


                End Select
            Case PCSPanels.Browser 'pnlBrowser
                Select Case e.action
                    Case XtremeDockingPane.DockingPaneAction.xtpPaneActionClosing
                        BrowserClosed()

                End Select
            Case PCSPanels.Instructions 'pnlInstructions
                Select Case e.action
                    Case XtremeDockingPane.DockingPaneAction.xtpPaneActionClosing
                        ' In Standard mode the toolbar is hidden when Instructions closes, even if
                        ' Notes is still visible.
                        If IsPaneVisible(PCSPanels.Notes) = False Or PCStitchMode = PCStitchModeType.Standard Then
                            If cbMainBars.Item(gNoteToolBarIndex).Visible = True Then cbMainBars.Item(gNoteToolBarIndex).Visible = False
                        End If
                    Case XtremeDockingPane.DockingPaneAction.xtpPaneActionActivated
                        ActiveNotePane = PCSPanels.Instructions
                        If Not cbMainBars.Item(gNoteToolBarIndex).Visible Then cbMainBars.Item(gNoteToolBarIndex).Visible = True
                End Select
            Case PCSPanels.Borders 'pnlBorder
                Select Case e.action
                    Case XtremeDockingPane.DockingPaneAction.xtpPaneActionClosed
                        ' Closing the Borders or Library pane is broadcast so dependent forms
                        ' refresh their state.
                        FormChangeOnPatternAction(PCSPatternAction.BorderStatusChange)
                End Select
            Case PCSPanels.Library 'pnlLibrary
                Select Case e.action
                    Case XtremeDockingPane.DockingPaneAction.xtpPaneActionClosed

                        FormChangeOnPatternAction(PCSPatternAction.LibraryStatusChange)
                End Select
        End Select

    End Sub

    Private Sub DockingPane_AttachPaneEvent(ByVal sender As System.Object, ByVal e As AxXtremeDockingPane._DDockingPaneEvents_AttachPaneEvent) Handles dpMainPanels.AttachPaneEvent
        ' Supplies the window for a pane when it attaches. The cached control with a matching Tag
        ' is reused, and setting i to Count ends the loop at the first match. Otherwise a control
        ' of the pane's type is created, tagged with the Id and cached, with unknown Ids getting a
        ' frmPane. The control's handle then becomes the pane's content.
        Dim i As Integer
        Dim thePanel As System.Windows.Forms.UserControl = Nothing
        Try
            For i = 0 To ThePanels.Count - 1
                If CInt(CType(ThePanels(i), System.Windows.Forms.UserControl).Tag) = e.item.Id Then
                    thePanel = ThePanels(i)
                    i = ThePanels.Count
                End If
            Next

            If thePanel Is Nothing Then
                Select Case e.item.Id
                    Case PCSPanels.Palette
                        thePanel = New pnlPalette
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case PCSPanels.Symbols
                        thePanel = New pnlSymbols
                        thePanel.Tag = e.item.Id
                        AdjustPanelVisuals(thePanel)
                        ThePanels.Add(thePanel)
                    Case PCSPanels.Available
                        thePanel = New pnlAvailList
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case PCSPanels.FlossProperties
                        thePanel = New pnlFlossProperties
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case PCSPanels.Librarian
                        thePanel = New pnlLibrarian
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case PCSPanels.Library
                        thePanel = New pnlLibrary
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case PCSPanels.Borders
                        thePanel = New pnlBorder
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                        ' Creating the Borders or Custom Stitches pane also runs its activation
                        ' routine, and does so only on first creation.
                        BorderPanelActivated()
                    Case PCSPanels.CustomStitches
                        thePanel = New pnlCustomStitches
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                        CustomStitchPanelActivated()
                    Case PCSPanels.Notes
                        thePanel = New pnlNotes
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case PCSPanels.Instructions
                        thePanel = New pnlInstructions
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case PCSPanels.DebugTroy
                        thePanel = New pnlDebug
                        ' The debug pane is also published through PCStitchDEBUG.theDebugPanel.
                        PCStitchDEBUG.theDebugPanel = thePanel
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case PCSPanels.Browser
                        thePanel = New pnlBrowser
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                    Case Else
                        thePanel = New frmPane
                        thePanel.Tag = e.item.Id
                        ThePanels.Add(thePanel)
                End Select
            End If
            e.item.Handle = thePanel.Handle.ToInt32
        Catch ex As Exception
            PCStitchError(ex, "")
        End Try
    End Sub

    Private Sub DockingPane_ResizeEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMainBars.ResizeEvent
        ' Runs whenever the command bars resize, so the view keeps filling the client area.
        SizeControls()
    End Sub

    Private Sub SizeControls()
        Try
            Dim Top As Integer
            Dim Right As Integer
            Dim Bottom As Integer
            Dim Left As Integer

            ' Fits the active view into the area that GetClientRect reports as left, top, right
            ' and bottom. For example, 0, 52, 800, 580 gives a view 800 wide and 528 high at (0,
            ' 52). With neither a pattern nor a PVF file, nothing moves.
            cbMainBars.GetClientRect(Left, Top, Right, Bottom)

            If Not lPattern Is Nothing Then
                UcPattern.SetBounds(Left, Top, Right - Left, Bottom - Top)
            End If
            If Not lPVFFile Is Nothing Then
                UcPVF.SetBounds(Left, Top, Right - Left, Bottom - Top)
            End If
        Catch ex As Exception
            PCStitchError(ex, "")
        End Try
    End Sub


    Private Sub cbMainBars_Customization(ByVal sender As System.Object, ByVal e As AxXtremeCommandBars._DCommandBarsEvents_CustomizationEvent) Handles cbMainBars.Customization


        ' Customization works on the designer control set prepared by ToolBars.CustomizeToolbar;
        ' when it finishes, EnvironmentChange is broadcast.
        ToolBars.CustomizeToolbar(cbMainBars.DesignerControls)
    End Sub
    Private Sub cbMainBars_CustomizationDone(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMainBars.CustomizationDone
        FormChangeOnPatternAction(PCSPatternAction.EnvironmentChange)
    End Sub

    Private Sub cbMainBars_ToolBarVisibleChanged(ByVal sender As Object, ByVal e As AxXtremeCommandBars._DCommandBarsEvents_ToolBarVisibleChangedEvent) Handles cbMainBars.ToolBarVisibleChanged
        Dim t As Integer
        t = 1
    End Sub

    Private Sub timSaveClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSaveClock.Tick

        Dim i As Integer
        ' PatternSaveInterval is in seconds, and 0 disables the prompt. Once a modified pattern
        ' has gone that long since lSavedTime, the user is asked, and the prompt shows whole
        ' minutes, so 600 seconds gives "10". Declining restarts the interval, and an unmodified
        ' pattern keeps it restarted on every tick.
        i = GetOption(PCSOption.PatternSaveInterval).theNumber

        ' Guards against re-entry while the prompt is open, since the timer can tick again during
        ' the modal message.
        Static lInRoutine As Boolean = False
        ' In demo mode the timer does nothing.
        If DemoMode(False) Then Exit Sub

        If Not thePattern Is Nothing Then


            If Not lInRoutine Then
                lInRoutine = True
                If thePattern.Modified And i <> 0 Then
                    If DateDiff(DateInterval.Second, lSavedTime, Now) >= i Then
                        Dim title As String = (i \ 60).ToString
                        If PCSMessage(aPCSMessage.PCSMessageID.PAT_SAVETIME, title, "") = aPCSMessage.MessageResponse.Yes Then
                            SavePattern(Me)
                        Else
                            lSavedTime = Now
                        End If
                    End If
                Else
                    lSavedTime = Now
                End If
                lInRoutine = False
            End If
        End If
    End Sub
End Class
