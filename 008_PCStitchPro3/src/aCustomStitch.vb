' Wraps an aPattern as a custom stitch stored in a .CXS file. MyLoad reads the first 23 characters
' of the file. If they equal the signature, LoadRel8CustomStitch reads header fields, then pattern
' data, then an optional instruction note. Otherwise the whole file goes to aPattern.Load. Save
' always writes the signature layout, deletes any existing file first, and makes a unique path
' from Name and DefaultPath when there is none. Name is mirrored into the pattern and note titles,
' and a change to the note triggers Save. QuickLoad reads only partial pattern data and leaves
' NeedsLoaded True.
Option Strict Off
Option Explicit On

Imports System.IO

Public Class aCustomStitch
    ''' <summary>
    ''' Read from and written to the file; Equals compares stitches by this value alone.
    ''' </summary>
    Public ID As String
    ''' <summary>
    ''' Folder used by FullFileName to build a path; it is also stored in and restored from the
    ''' file.
    ''' </summary>
    Public DefaultPath As String
    Private thePat As aPattern
    Public ReadOnly Property theStitchPat() As aPattern
        Get
            Return thePat
        End Get
    End Property
    Public ReadOnly Property theThumbnail() As Bitmap
        Get
            If thePat IsNot Nothing Then
                Return thePat.theThumbNail
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Setting it only changes the stored path; nothing is loaded until Load or QuickLoad runs.
    ''' </summary>
    Public Property thePath() As String
        Get
            Return lpath
        End Get
        Set(ByVal value As String)
            lpath = value
        End Set
    End Property

    Public ReadOnly Property FullFileName(ByVal ifThisIsName As String) As String
        Get
            Dim theFileName As String = ifThisIsName & ".CXS"
            MakeSafeFileName(theFileName)
            'define default path from preferences parameters...
            'on first call, will use the Custom directory...
            ' For example, name "Heart" with DefaultPath "Custom" gives "Custom\Heart.CXS", before
            ' MakeSafeFileName is applied.
            Return DefaultPath & IO.Path.DirectorySeparatorChar & theFileName
        End Get
    End Property

    ''' <summary>
    ''' Same as the overload above but uses the current Name; Save relies on it when the stitch has
    ''' no path yet.
    ''' </summary>
    Public ReadOnly Property FullFileName() As String
        Get
            Dim theFileName As String = lName & ".CXS"
            MakeSafeFileName(theFileName)
            'define default path from preferences parameters...
            'on first call, will use the Custom directory...
            Return DefaultPath & IO.Path.DirectorySeparatorChar & theFileName
        End Get
    End Property

    Private ReadOnly Property FileName() As String
        Get
            Return IO.Path.GetFileName(FullFileName)
        End Get
    End Property

    Private ReadOnly Property FileNameWithoutExtension() As String
        Get
            'return the file name without the extension and path
            Return Path.GetFileNameWithoutExtension(lpath)
        End Get
    End Property

    ''' <summary>
    ''' Stays True until a full load succeeds; a quick load leaves it True, and MyLoad only trims
    ''' the pattern when it is False.
    ''' </summary>
    Public NeedsLoaded As Boolean
    Private WithEvents lNote As aNote
    Public Property InstructionNote() As aNote
        Get
            Return lNote
        End Get
        Set(ByVal value As aNote)
            ' The value must not be Nothing, because it is dereferenced straight away. The note's
            ' type and title are forced, and aNoteChange is hooked so that edits to the note
            ' re-save this stitch.
            lNote = value
            lNote.theNoteType = aNote.aNoteType.ObjectInstructionNote
            lNote.Title = lName
            AddHandler lNote.NoteChange, AddressOf aNoteChange
        End Set
    End Property
    Public Property Name() As String
        Get
            Return lName
        End Get
        Set(ByVal value As String)
            ' The name is pushed into the note and pattern titles so all three stay in step.
            lName = value
            If lNote IsNot Nothing Then lNote.Title = lName
            If thePat IsNot Nothing Then thePat.Title = lName
        End Set
    End Property
    Private lpath As String
    Private lName As String
    Private SaveVersion As Integer
    Private lQuickLoadFlag As Boolean
    ''' <summary>
    ''' The first bytes of a file written by Save. MyLoad compares the start of a file with this to
    ''' choose the reader.
    ''' </summary>
    Private Const PCS_REL8CSTITCH = "PCStitch 8 CustomStitch"
    ''' <summary>
    ''' Must equal the length of the signature: "PCStitch 8 CustomStitch" has 23 characters, and
    ''' MyLoad reads exactly that many.
    ''' </summary>
    Private Const PCS_REL_LEN = 23 'length of pcstitch signature


    Public Sub New()
        ' init leaves thePat as Nothing, so the empty pattern has to be created after it.
        init()
        thePat = New aPattern
    End Sub

    'used to create a new custom stitch from a pattern...
    Public Sub New(ByVal P As aPattern)
        init()
        thePat = P
        ' Reduces P to a single floss colour and trims it; P is worked on directly.
        AdjustPalette()
        thePat.Trim()
    End Sub

    Private Sub init()
        Name = ""
        ID = ""
        lpath = ""
        ' Starts at the running program's version; Save refreshes it and LoadRel8CustomStitch
        ' overwrites it from the file.
        SaveVersion = GetAppVersion()

        thePat = Nothing
        lNote = Nothing

        lQuickLoadFlag = False
        NeedsLoaded = True
    End Sub

    Public Sub Initialize(ByVal PatWithOptions As aPattern)
        ' thePat must already exist, as the parameterless constructor ensures.
        thePat.Initialize()
        thePat.CopyPatternSettingsFrom(PatWithOptions)
    End Sub

    Private Sub aNoteChange(ByVal sender As Object, ByVal e As NoteEventArgs)
        Select Case e.TheEvent
            Case NoteEventArgs.NoteEventType.Changed
                ' Any note change rewrites the whole stitch file, since the note is stored inside
                ' it.
                Save()
            Case NoteEventArgs.NoteEventType.Destroy
                ' On Destroy the handler is unhooked and the reference dropped, so the next Save
                ' writes no note block.
                RemoveHandler lNote.NoteChange, AddressOf aNoteChange
                lNote = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Same steps as New(P), plus a new thumbnail built from the trimmed pattern.
    ''' </summary>
    Public Sub BuildFromPattern(ByVal P As aPattern)
        'builds a custom stitch from a pattern...
        thePat = P
        AdjustPalette()
        thePat.Trim()
        Dim theThumb As New aThumbnail(thePat)
        thePat.theThumbNail = theThumb.GetThumbnail
        theThumb.Dispose()
    End Sub

    Public Function QuickLoad(ByVal strFilePath As String) As Integer
        ' The flag stays set until Load() clears it, so a later MyLoad called without going
        ' through Load() would also be quick.
        lQuickLoadFlag = True
        lpath = strFilePath
        Return MyLoad()
    End Function

    Public Sub Load(ByVal strFilePath As String)
        lpath = strFilePath
        Load()
    End Sub

    Public Function Load() As Integer
        lQuickLoadFlag = False
        Return MyLoad()

    End Function

    Private Function MyLoad() As Integer
        Dim theSample As String
        Dim theSigLen As Integer
        Dim FN As Integer
        Dim OldFormat As Boolean = True

        'first, see if it is old format...
        '5.0 or later...
        If Not (File.Exists(thePath)) Then
            ' -10 is returned before the pattern is touched, so a missing file leaves the stitch
            ' unchanged.
            Return -10
        End If


        FN = FreeFile()
        theSample = Space(PCS_REL_LEN)
        FileOpen(FN, thePath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared, -1)
        ' The True argument reads the string as fixed length, so exactly Len(theSample) bytes are
        ' taken from the start of the file.
        FileGet(FN, theSample, , True)
        FileClose(FN)
        theSample = Left(theSample, PCS_REL_LEN)

        Dim nRet As Integer
        If theSample = PCS_REL8CSTITCH Then
            nRet = LoadRel8CustomStitch(thePath)
        Else
            'it is rel 9...
            nRet = thePat.Load(thePath, 0, -1)
            If nRet = 0 Then
                Name = thePat.Title
                NeedsLoaded = False
            End If
        End If
        ' The type and title are set whatever the load result was.
        thePat.thePatternType = aPattern.PatternType.CustomStitch
        thePat.Title = Name

        If Not NeedsLoaded Then thePat.Trim()
        Return nRet
    End Function

    ''' <summary>
    ''' Fields are read in the same order Save writes them: signature, version, Name, ID,
    ''' DefaultPath, note flag, pattern data, then the note. In quick mode the note block is not
    ''' read even when the flag says one is present.
    ''' </summary>
    Private Function LoadRel8CustomStitch(ByVal strFileName As String) As Integer
        Dim theDescriptionBlock As Boolean
        Dim FN As Integer

        Try
            FN = FreeFile()
            Try
                FileOpen(FN, strFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared, -1)
            Catch ex As Exception
                PCStitchError(ex, "LoadRel8CustomStitch")
                Return Err.Number
            End Try

            Dim theSignature As String
            theSignature = Space(Len(PCS_REL8CSTITCH))
            ' The signature is read only to move past it; MyLoad has already checked it.
            FileGet(FN, theSignature)
            FileGet(FN, SaveVersion)

            Name = ReadStringBytes(FN)
            ID = ReadStringBytes(FN)
            DefaultPath = ReadStringBytes(FN)

            'PC Stitch 4/5 Stuff
            FileGet(FN, theDescriptionBlock)

            Dim theError As Integer
            If lQuickLoadFlag Then
                theError = thePat.QuickLoad("", FN, -1, 0)
                NeedsLoaded = True
            Else
                theError = thePat.Load("", FN, -1)
                ' On failure it returns early; Finally still closes the file.
                If theError <> 0 Then Return theError
                If theDescriptionBlock Then
                    InstructionNote = New aNote
                    InstructionNote.Load(FN)
                End If

                NeedsLoaded = False
            End If
            FileClose(FN)

            Return theError
        Catch Ex As Exception
            PCStitchError(Ex, "LoadRel8CustomStitch")
            ' Errors are reported through PCStitchError and returned as Err.Number.
            Return Err.Number
        Finally
            FileClose(FN)
        End Try
    End Function

    ''' <summary>
    ''' Returns Err.Number on failure, otherwise the function's default value of 0.
    ''' </summary>
    Public Function Save() As Integer
        Try
            ' The old file is deleted first because a Binary open does not truncate, so a shorter
            ' new stitch would leave stale bytes at the end. Errors during this step are ignored.
            If lpath <> "" And FileExists(lpath) Then
                If Not DocumentFileCheck(lpath, False) Then Exit Function
                Kill(lpath)
            End If
        Catch ex As Exception
        End Try

        Dim theDescriptionBlock As Boolean
        Dim FN As Integer

        Try
            ' The flag is written before the pattern so the loader knows whether a note follows
            ' the pattern data.
            theDescriptionBlock = True
            If lNote Is Nothing Then theDescriptionBlock = False
            FN = FreeFile()

            ' A stitch that was never saved gets its path from Name and DefaultPath, made unique in
            ' that folder so it does not write over another stitch of the same name.
            If lpath = "" Then lpath = MakeUniqueNameInDir(FullFileName)

            Try
                FileOpen(FN, lpath, OpenMode.Binary)
            Catch ex As Exception
                PCStitchError(ex, "CustomStitchSave")
                Return Err.Number
            End Try

            FilePut(FN, PCS_REL8CSTITCH)

            SaveVersion = GetAppVersion()
            FilePut(FN, SaveVersion)

            WriteStringBytes(FN, Name)
            WriteStringBytes(FN, ID)
            WriteStringBytes(FN, DefaultPath)

            FilePut(FN, theDescriptionBlock)
            ' The thumbnail is rebuilt on every save so it matches the pattern being written.
            Dim theThumb As New aThumbnail(thePat)
            thePat.theThumbNail = theThumb.GetThumbnail
            theThumb.Dispose()

            ' Fonts are not embedded and the type is forced to custom stitch before the pattern is
            ' written into the same open file.
            thePat.thePalette.EmbedFonts = False
            thePat.thePatternType = aPattern.PatternType.CustomStitch
            thePat.Save("", FN)

            'save the instruction note
            If theDescriptionBlock Then
                lNote.Save(FN)
            End If
            FileClose(FN)


        Catch Ex As Exception
            PCStitchError(Ex, "CustomStitch:Save")
            Return Err.Number
        Finally
            FileClose(FN)
        End Try
    End Function

    Private Sub AdjustPalette()
        ' Every palette entry is replaced by one fixed floss, and every stitch is mapped to index
        ' 0, so a custom stitch keeps only its shape.
        thePat.thePalette.ClearAllEntries()
        thePat.thePalette.AddEntry(gFlossLists, "DMC", "310", True)
        thePat.AdjustAllToPaletteIndex(0)
    End Sub

    Public Sub CreateNewInstructionNote()
        InstructionNote = New aNote()
        InstructionNote.Title = Name
    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim lEqual As Boolean = False

        ' obj is cast without a type check; two stitches are equal when their IDs match, whatever
        ' their names or patterns.
        If ID = CType(obj, aCustomStitch).ID Then
            lEqual = True
        End If
        Return lEqual
    End Function

    Private Function GetAppVersion() As Integer
        Dim appVersion As Integer
        ' The version packs as major*10000 + minor*100 + build; for example, 3.5.12 gives 30000 +
        ' 500 + 12 = 30512.
        appVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart * 10000
        appVersion = appVersion + System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart * 100
        appVersion = appVersion + System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileBuildPart
        Return appVersion
    End Function

End Class
