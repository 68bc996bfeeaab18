Imports System.IO
Imports PCStitch_Pro_3.DiskFuncs
Imports PCStitch_Pro_3.PCStitchFuncs
Imports PCStitch_Pro_3.PCStitchOptions
''' <summary>
''' Keeps a pattern library in a single binary file: an index of entry records with thumbnails,
''' followed by the saved patterns. Every change writes a complete new copy to a temporary file and
''' then moves that copy over the original.
''' </summary>
Public Class aLibrary
    ''' <summary>
    ''' Path of the library file on disk, empty for a library that has never been saved. Every
    ''' rewrite and every GetEntry opens this path.
    ''' </summary>
    Private lFileName As String
    Private lHeader As String = Space(Head2Len)
    Private lName As String
    Private lDescription As String
    Private lDefaultPatIndex As Integer
    ''' <summary>
    ''' Entry index used by the parameterless GetEntry, GetEntryInfo and RemoveEntry overloads. Load
    ''' sets it to 0 when entries exist, but removing an entry does not adjust it.
    ''' </summary>
    Private lSelectedIndex As Integer
    ''' <summary>
    ''' Holds aLibraryEntry objects in file order. Each pattern's end is derived from the next
    ''' entry's FileOffset, so the list order must match the order of the pattern data in the file.
    ''' </summary>
    Private thePats As New ArrayList
    Dim GR As Graphics
    ''' <summary>
    ''' Fixed-size index record used by release 6 and 7 libraries. VBFixedString(30) makes FileGet
    ''' read exactly 30 characters for Title before the four Shorts and the Integer offset.
    ''' </summary>
    Private Structure PatternLibRec
        <VBFixedString(30)> Public Title As String
        Dim Width As Short
        Dim Height As Short
        Dim ClothCountX As Short
        Dim ClothCountY As Short
        Dim FileOffset As Integer
    End Structure
    Public InstallationID As String
    Public DefaultPath As String
    Public DefaultPattern As New aPattern
    ''' <summary>
    ''' Equals the length of each of the three signature strings below, so Load can read exactly one
    ''' signature and compare it.
    ''' </summary>
    Private Const HeadLen As Integer = 23
    ''' <summary>
    ''' Size of the space-filled block that follows the signature in every release's header. It is
    ''' written as blanks and skipped when read.
    ''' </summary>
    Private Const Head2Len As Integer = 255
    Private Const PCS_REL8LIB As String = "PCStitch 8 Library File"
    Private Const PCS_REL7LIB As String = "PCStitch 7 Library File"
    Private Const PCS_REL6LIB As String = "PCStitch 6 Library File"
    Private Const TMP_FILE As String = "tmplib.$$$"
    Private Const TMP_FILE2 As String = "tmplib2.$$$"

    Public Delegate Sub LibraryEventHandler(ByVal sender As Object, ByVal e As LibraryEventArgs)

    ReadOnly Property EntryCount() As Integer
        Get
            EntryCount = thePats.Count
        End Get
    End Property
    ''' <summary>
    ''' Finds whether any entry was saved by an older release. The quotient of SaveVersion and 10000
    ''' is compared with 8, so a SaveVersion of 71234 gives 7 and makes the property True.
    ''' </summary>
    ReadOnly Property HasOldPatterns() As Boolean
        Get
            Dim tBool As Boolean = False
            Dim tVer As Integer
            Dim entry As aLibraryEntry
            For ZZ As Integer = 0 To thePats.Count - 1
                entry = thePats(ZZ)
                tVer = entry.SaveVersion \ 10000
                If tVer < 8 Then
                    tBool = True
                    ' Pushing the loop variable to Count ends the For loop at the first old entry.
                    ZZ = thePats.Count
                End If
            Next
            HasOldPatterns = tBool
        End Get
    End Property
    Property Title() As String
        Get
            Title = lName
        End Get
        Set(ByVal Value As String)
            lName = Value
        End Set
    End Property
    Property Description() As String
        Get
            Description = lDescription
        End Get
        Set(ByVal Value As String)
            lDescription = Value
        End Set
    End Property
    Property SelectedIndex() As Integer
        Get
            SelectedIndex = lSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            lSelectedIndex = Value
        End Set
    End Property
    ReadOnly Property thePath() As String
        Get
            thePath = lFileName
        End Get
    End Property
    ''' <summary>
    ''' Builds a path in DefaultPath from a candidate name, without touching the current library's
    ''' file name.
    ''' </summary>
    ReadOnly Property FullFileName(ByVal ifThisIsName As String) As String
        Get
            Dim tempPath As String
            Dim tempString As String
            tempString = ifThisIsName & ".PLB"
            MakeSafeFileName(tempString)
            tempPath = DefaultPath & Path.DirectorySeparatorChar & tempString
            FullFileName = tempPath
        End Get
    End Property
    ''' <summary>
    ''' Derives the file name from the Title plus .PLB, kept in the current file's directory or in
    ''' DefaultPath for an unsaved library, and passes it through MakeUniqueNameInDir.
    ''' </summary>
    ReadOnly Property FullFileName() As String
        Get
            Dim tempPath As String
            Dim thisName As String
            Dim thisExtension As String
            Dim thisDir As String
            Dim tempString As String

            thisExtension = ".PLB"
            If lFileName = "" Then
                thisName = lName
                thisDir = DefaultPath
            Else
                thisName = lName
                thisDir = Path.GetDirectoryName(lFileName)
            End If
            tempString = thisName & thisExtension
            MakeSafeFileName(tempString)
            tempPath = MakeUniqueNameInDir(thisDir & Path.DirectorySeparatorChar & tempString)
            FullFileName = tempPath
        End Get
    End Property
    Private ReadOnly Property FileName() As String
        Get
            FileName = Path.GetFileName(Me.FullFileName)
        End Get
    End Property
    Private ReadOnly Property FileNameWithoutExtension() As String
        Get
            FileNameWithoutExtension = Path.GetFileNameWithoutExtension(lFileName)
        End Get
    End Property
    Public Sub Initialize(ByVal theGraphics As System.Drawing.Graphics)
        GR = theGraphics
    End Sub
    Public Function Initialize(ByVal theGraphics As System.Drawing.Graphics, ByVal thePathName As String) As Integer
        GR = theGraphics
        Initialize = Load(thePathName)
    End Function
    ''' <summary>
    ''' Raised through RaiseMyEvent only after the rewritten file has replaced the original, with
    ''' the change type and, where relevant, the affected entry index.
    ''' </summary>
    Public Event LibraryChange As LibraryEventHandler
    Public Function GetEntryImage(ByVal EntryIndex As Integer) As Bitmap
        Dim tempEntry As aLibraryEntry
        If EntryIndex >= 0 And EntryIndex < thePats.Count Then
            tempEntry = thePats(EntryIndex)
            GetEntryImage = tempEntry.theImage
        Else
            GetEntryImage = Nothing
        End If
    End Function
    ''' <summary>
    ''' Unlike GetEntryImage, neither overload checks the index, so an out-of-range value throws
    ''' from the ArrayList.
    ''' </summary>
    Public Function GetEntryInfo() As aLibraryEntry
        GetEntryInfo = GetEntryInfo(lSelectedIndex)
    End Function
    Public Function GetEntryInfo(ByVal EntryIndex As Integer) As aLibraryEntry
        GetEntryInfo = thePats(EntryIndex)
    End Function
    Public Function GetEntry() As aPattern
        GetEntry = GetEntry(lSelectedIndex, False)
    End Function
    ''' <summary>
    ''' Opens the library read-only and shared, then has aPattern.Load read from the entry's stored
    ''' FileOffset. Returns Nothing for an index out of range, for any exception, or when loading
    ''' fails and NoErrors is False.
    ''' </summary>
    Public Function GetEntry(ByVal EntryIndex As Integer, ByVal NoErrors As Boolean) As aPattern
        Dim tempFN As Integer
        Dim tempEntry As aLibraryEntry
        Dim endOffset As Integer
        Dim tempPattern As aPattern
        Dim Ret As Integer
        Try
            If EntryIndex >= 0 And EntryIndex < thePats.Count Then
                tempEntry = thePats(EntryIndex)
                tempFN = FreeFile()
                FileOpen(tempFN, lFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
                tempPattern = New aPattern
                tempPattern.Initialize()
                If EntryIndex = EntryCount - 1 Then
                    endOffset = LOF(tempFN)
                Else
                    endOffset = CType(thePats(EntryIndex + 1), aLibraryEntry).FileOffset - 1
                End If
                ' With NoErrors True, load messages are suppressed and a pattern is returned even
                ' when Load reports a nonzero result.
                tempPattern.DispableLoadMessages = NoErrors
                SetDefaultProperties(tempPattern)
                tempPattern.thePatternType = aPattern.PatternType.LibraryPattern
                Ret = tempPattern.Load("", tempFN, tempEntry.FileOffset)
                If Ret <> 0 And Not NoErrors Then
                    tempPattern = Nothing
                    GetEntry = Nothing
                    FileClose(tempFN)
                    Exit Function
                End If

                FileClose(tempFN)
                tempPattern.Security.IsReadOnly = False
                GetEntry = tempPattern
            Else
                GetEntry = Nothing
            End If
        Catch ex As Exception
            PCStitchError(ex, "") 'DO NOT TOUCH!
            FileClose(tempFN)
            GetEntry = Nothing
        End Try
    End Function
    Public Sub ReplaceFilePath(ByVal lFullFilePath As String)
        lFileName = lFullFilePath
    End Sub
    ''' <summary>
    ''' Rewrites the whole library to a temporary file and swaps it in. The result is always the
    ''' default 0.
    ''' </summary>
    Public Function Save() As Integer
        Dim outFN As Integer
        Dim tempFN As Integer
        Dim tempName As String
        Dim E As LibraryEventArgs

        ' A new library takes its path from FullFileName, based on Title and DefaultPath.
        If lFileName = "" Then
            'New Library
            lFileName = FullFileName
        End If
        ' GetTempFileName creates an empty file; deleting it lets FileOpen start with a fresh file
        ' under that unique name.
        tempName = Path.GetTempFileName()
        Try
            Kill(tempName)
        Catch ex As Exception
        End Try

        outFN = FreeFile()
        FileOpen(outFN, tempName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
        tempFN = FreeFile()
        ' Binary mode creates the library file if it is missing. A new library is then read as an
        ' empty source, and with no entries nothing is copied from it.
        FileOpen(tempFN, lFileName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)

        WriteLibraryData(outFN)
        WriteLibraryRecords(outFN)
        ' The order matters: the header, then the records, which note where each offset field
        ' lies, then the patterns, which patch those offset fields.
        WriteLibraryPatterns(tempFN, outFN)

        FileClose(tempFN)
        FileClose(outFN)
        Try
            Kill(lFileName)
        Catch ex As Exception
        End Try
        ' Recomputed after the old file is deleted, so a changed Title moves the library to a file
        ' named after it in the same directory.
        lFileName = FullFileName
        File.Move(tempName, lFileName)
        E = New LibraryEventArgs(LibraryEventArgs.LibraryEventType.LibraryModified)
        RaiseMyEvent(E)
    End Function
    Public Sub RemoveEntry()
        RemoveEntry(lSelectedIndex)
    End Sub
    ''' <summary>
    ''' Marks the entry deleted, rewrites the file without it, and only then drops it from thePats.
    ''' An invalid index does nothing and raises no event.
    ''' </summary>
    Public Sub RemoveEntry(ByVal lIndex As Integer)
        Dim E As LibraryEventArgs
        If lIndex < 0 Or lIndex >= thePats.Count Then
            Exit Sub
        End If
        Dim tempEntry As aLibraryEntry
        Dim outFN As Integer
        Dim tempFN As Integer
        Dim tempName As String

        tempEntry = thePats(lIndex)
        ' WriteLibraryRecords and WriteLibraryPatterns skip flagged entries. The entry must stay
        ' in the list during the rewrite so the previous pattern's end is still taken from its
        ' offset.
        tempEntry.DeleteFlag = True

        tempName = Path.GetTempFileName()
        Try
            Kill(tempName)
        Catch ex As Exception
        End Try

        outFN = FreeFile()

        FileOpen(outFN, tempName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
        tempFN = FreeFile()
        FileOpen(tempFN, lFileName, OpenMode.Binary)
        WriteLibraryData(outFN)
        WriteLibraryRecords(outFN)
        WriteLibraryPatterns(tempFN, outFN)

        FileClose(tempFN)
        FileClose(outFN)

        Try
            Kill(lFileName)
        Catch ex As Exception
        End Try
        File.Move(tempName, lFileName)
        ' Removed after the rewrite. Later entries shift down one index, and their FileOffsets
        ' already match the new file.
        thePats.RemoveAt(lIndex)
        E = New LibraryEventArgs(LibraryEventArgs.LibraryEventType.EntryRemoved)
        E.EntryIndex = lIndex
        RaiseMyEvent(E)
    End Sub
    ''' <summary>
    ''' Appends an entry built from the pattern, with a thumbnail, then rewrites the file so the new
    ''' pattern is written last. The pattern's ID is overwritten with the library ID; a new ID is
    ''' generated when none is given.
    ''' </summary>
    Public Function AddPatternToLibrary(ByVal lPattern As aPattern, Optional ByVal lID As String = "") As Integer
        Dim E As LibraryEventArgs
        Dim outFN As Integer
        Dim tempFN As Integer
        Dim tempName As String
        Dim tempEntry As New aLibraryEntry
        Dim tempThumbNail As aThumbnail

        If lID = "" Then
            lID = GetNewLibraryID()
        End If
        lPattern.ID = lID

        tempEntry.ID = lID
        tempEntry.Title = lPattern.Title
        ' A placeholder. While the file is rewritten, the previous last entry sees this negative
        ' value and falls back to the source file's length as its end, and the real offset is then
        ' written for this entry.
        tempEntry.FileOffset = -1
        tempEntry.ClothCountX = lPattern.ClothCountX
        tempEntry.ClothCountY = lPattern.ClothCountY
        tempEntry.Height = lPattern.Height
        tempEntry.Width = lPattern.Width
        ' Marks the entry as current, so HasOldPatterns and UpdateLibraryPattern treat it as up to
        ' date.
        tempEntry.SaveVersion = GetAppVersion()
        tempThumbNail = New aThumbnail(lPattern)
        tempEntry.theImage = tempThumbNail.GetThumbnail()
        tempThumbNail.Dispose()
        thePats.Add(tempEntry)

        tempName = Path.GetTempFileName()
        outFN = FreeFile()
        Try
            Kill(tempName)
        Catch ex As Exception
            'If no file existed...
        End Try

        FileOpen(outFN, tempName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
        tempFN = FreeFile()
        FileOpen(tempFN, lFileName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
        WriteLibraryData(outFN)
        WriteLibraryRecords(outFN)
        ' Passing the new last index makes WriteLibraryPatterns save lPattern there instead of
        ' copying bytes from the old file.
        WriteLibraryPatterns(tempFN, outFN, thePats.Count - 1, lPattern)
        FileClose(tempFN)
        FileClose(outFN)
        Try
            Kill(lFileName)
        Catch ex As Exception

        End Try
        File.Move(tempName, lFileName)
        E = New LibraryEventArgs(LibraryEventArgs.LibraryEventType.EntryAdded)
        E.EntryIndex = thePats.Count - 1
        RaiseMyEvent(E)
    End Function
    ''' <summary>
    ''' Overwrites the entry at lIndex with lPattern. When lID is given, the entry carrying that ID
    ''' is used instead of lIndex, and if no entry has it, the pattern is added as a new entry.
    ''' </summary>
    Public Function ReplacePattern(ByVal lPattern As aPattern, ByVal lIndex As Integer, Optional ByVal lID As String = "") As Integer
        Dim E As LibraryEventArgs
        Dim outFN As Integer
        Dim tempFN As Integer
        Dim tempName As String
        Dim ZZ As Integer
        Dim tempEntry As aLibraryEntry
        Dim tempThumbNail As aThumbnail
        Dim wasFound As Boolean
        Dim theEntry As aLibraryEntry
        ' Nothing is written when DocumentFileCheck rejects the library file, and the result stays
        ' 0.
        If Not DocumentFileCheck(lFileName, True) Then
            Exit Function
        End If
        ' Here wasFound means not found: it stays True only when no entry carries lID.
        If lID <> "" Then
            wasFound = True
            For ZZ = 0 To thePats.Count - 1
                tempEntry = thePats(ZZ)
                If tempEntry.ID = lID Then
                    lIndex = ZZ
                    wasFound = False
                    ZZ = thePats.Count
                End If
            Next
            If wasFound Then
                'add this entry to the library
                ReplacePattern = AddPatternToLibrary(lPattern, lID)
                Exit Function
            End If
        Else
            'Should be a random ID (NOTE: THIS IS LIBRARY, NOT PATTERN ID)
            lID = GetNewLibraryID()
            lPattern.ID = lID
        End If

        ' The entry is updated in place. The rewrite then saves lPattern at lIndex while every
        ' other entry is copied from the old file.
        theEntry = thePats(lIndex)
        theEntry.Title = lPattern.Title
        theEntry.ID = lID
        theEntry.ClothCountX = lPattern.ClothCountX
        theEntry.ClothCountY = lPattern.ClothCountY
        theEntry.Height = lPattern.Height
        theEntry.Width = lPattern.Width
        theEntry.SaveVersion = GetAppVersion()
        tempThumbNail = New aThumbnail(lPattern)
        theEntry.theImage = tempThumbNail.GetThumbnail()
        tempThumbNail.Dispose()

        tempName = Path.GetTempFileName()
        outFN = FreeFile()
        Try
            Kill(tempName)
        Catch ex As Exception
            'If no file existed...
        End Try


        FileOpen(outFN, tempName, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
        tempFN = FreeFile()
        FileOpen(tempFN, lFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Default)
        WriteLibraryData(outFN)
        WriteLibraryRecords(outFN)
        WriteLibraryPatterns(tempFN, outFN, lIndex, lPattern)
        FileClose(tempFN)
        FileClose(outFN)
        Try
            Kill(lFileName)
        Catch ex As Exception

        End Try
        File.Move(tempName, lFileName)
        E = New LibraryEventArgs(LibraryEventArgs.LibraryEventType.EntryModified)
        E.EntryIndex = lIndex
        RaiseMyEvent(E)
    End Function
    ''' <summary>
    ''' Writes the release 8 header in the order that Load and LoadRel8Library read it: signature,
    ''' blank block, name, then description.
    ''' </summary>
    Private Sub WriteLibraryData(ByVal fn As Integer)
        Dim tempString As String
        FilePut(fn, PCS_REL8LIB)
        ' A blank block that keeps the reserved header area the same size as in older releases.
        tempString = Space(Head2Len)
        FilePut(fn, tempString)
        WriteStringBytes(fn, lName)
        WriteStringBytes(fn, lDescription)
    End Sub
    ''' <summary>
    ''' Writes the entry count and one record per kept entry. The count is written first as 0 and
    ''' patched at the end, because deleted entries are only known while looping.
    ''' </summary>
    Private Sub WriteLibraryRecords(ByVal fn As Integer)
        Dim tempEntry As aLibraryEntry
        Dim tempCount As Integer = 0
        Dim ZZ As Integer
        Dim posStart2 As Long
        Dim posNow As Long
        ' Loc gives the last byte written, so adding 1 gives the 1-based position that Seek
        ' expects for the count field.
        posStart2 = Loc(fn) + 1
        FilePut(fn, tempCount)
        For ZZ = 0 To thePats.Count - 1
            tempEntry = thePats(ZZ)
            'patterns flagged as deleted are not saved
            If Not tempEntry.DeleteFlag Then
                WriteStringBytes(fn, tempEntry.Title)
                WriteStringBytes(fn, tempEntry.ID)
                FilePut(fn, tempEntry.Width)
                FilePut(fn, tempEntry.Height)
                FilePut(fn, tempEntry.ClothCountX)
                FilePut(fn, tempEntry.ClothCountY)
                ' Remembers where this entry's offset field lies, so WriteLibraryPatterns can seek
                ' back and store the pattern's new position there.
                tempEntry.FileOffsetLocation = CInt(Loc(fn) + 1)
                FilePut(fn, tempEntry.FileOffset)
                FilePut(fn, tempEntry.SaveVersion)
                WriteBitmap(fn, tempEntry.theImage)
                tempCount += 1
            End If
        Next
        'go back and write the pattern count (all patterns must be in before writing this)
        posNow = Loc(fn) + 1
        ' Goes back to write the real count, then returns to the end so the pattern data follows
        ' the records.
        Seek(fn, posStart2)
        FilePut(fn, tempCount)
        Seek(fn, posNow)
    End Sub
    ''' <summary>
    ''' For each kept entry, appends its pattern to fnOut, either copied byte for byte from fnIn or,
    ''' at lIndex, freshly saved from lPat. It also updates each entry's FileOffset in memory and in
    ''' the output record.
    ''' </summary>
    Private Sub WriteLibraryPatterns(ByVal fnIn As Integer, ByVal fnOut As Integer, Optional ByVal lIndex As Integer = -1, Optional ByVal lPat As aPattern = Nothing)
        Dim tempPos As Long
        Dim tempOffset As Integer
        Dim tempEntry As aLibraryEntry
        Dim ZZ As Integer
        Dim tempEOF As Integer
        Dim tLen As Integer

        If thePats.Count > 0 Then
            For ZZ = 0 To thePats.Count - 1
                'check if ZZ (pattern index) = lIndex (external)
                'if not, seek in lfn to the pointer ZZ
                'get eof. If ZZ = thePats.eof then EOF = LOF (library file)
                '   else EOF = ZZ+1 - 1 (pointer to next pattern - 1)
                'save positions (ZZ in lfn, ZZ in library)
                'set tempOffset (current position in output file)
                'set library pointer ZZ to tempoffset and write to outputFile at ZZ's position in library
                'if ZZ <> lIndex, set the position in output file to tempoffset and save pattern
                '   of sourceFN for "len" records (ZZ eof - tempOffset)
                'if ZZ = lIndex, save the new pattern instead
                tempEntry = thePats(ZZ)
                If Not tempEntry.DeleteFlag Then
                    ' The old offset is captured before FileOffset is overwritten. Entries are
                    ' processed in ascending order, so the next entry's offset is still the old
                    ' one when this entry's end is computed.
                    tempOffset = tempEntry.FileOffset
                    If ZZ = thePats.Count - 1 Then
                        'that is, unless this is the last pattern, in which case it is EOF
                        tempEOF = LOF(fnIn)
                    Else
                        tempEOF = CType(thePats(ZZ + 1), aLibraryEntry).FileOffset - 1
                        ' Covers a following entry whose offset is still the -1 placeholder: -1
                        ' minus 1 gives -2, so the copy runs to the end of the source file.
                        If tempEOF <= 0 Then tempEOF = LOF(fnIn)
                    End If
                    ' The end of the output so far becomes this pattern's new start.
                    tempPos = Loc(fnOut) + 1
                    tempEntry.FileOffset = CInt(tempPos)
                    ' Patches the offset field recorded by WriteLibraryRecords, then seeks back to
                    ' the end of the output to append the pattern.
                    Seek(fnOut, tempEntry.FileOffsetLocation)
                    FilePut(fnOut, tempEntry.FileOffset)
                    Seek(fnOut, tempEntry.FileOffset)
                    ' Fonts are not embedded in patterns saved into the library.
                    If ZZ = lIndex Then
                        'save the new pattern
                        lPat.thePalette.EmbedFonts = False
                        lPat.Save("", fnOut)
                    Else
                        'save the existing pattern
                        Seek(fnIn, tempOffset)
                        ' The copy length counts both ends: a pattern starting at 500 whose next
                        ' entry starts at 1200 ends at 1199 and copies 1199 - 500 + 1 = 700 bytes.
                        tLen = tempEOF - tempOffset + 1
                        CopyFileSection(fnIn, fnOut, tLen)
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reads the signature and dispatches to the reader for that release, then selects the first
    ''' entry. It returns -1 for an unknown signature or any exception, both reported through
    ''' PCStitchError; otherwise it returns the reader's result.
    ''' </summary>
    Public Function Load(ByVal strFileName As String) As Integer
        Dim fn As Integer
        Dim Rel8ID As String
        Try
            ' Stays -1 if a reader throws before its result is assigned.
            Load = -1
            fn = FreeFile()
            FileOpen(fn, strFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

            Rel8ID = Space(HeadLen)
            lFileName = strFileName
            ' Passing True reads the string as fixed length, so exactly HeadLen characters are
            ' read.
            FileGet(fn, Rel8ID, , True)
            Select Case Rel8ID
                Case PCS_REL8LIB
                    Load = LoadRel8Library(fn)
                Case PCS_REL7LIB
                    Load = LoadRel7Library(fn)
                Case PCS_REL6LIB
                    Load = LoadRel6Library(fn)
                Case Else
                    PCStitchError("Library " & strFileName & " has been corrupted and cannot be opened")
                    FileClose(fn)
                    Exit Function
            End Select
            FileClose(fn)
            ' An empty library leaves SelectedIndex unchanged.
            If EntryCount > 0 Then SelectedIndex = 0
        Catch ex As Exception
            PCStitchError(ex, "") 'DO NOT TOUCH!
            If fn > 0 Then FileClose(fn)
        End Try
    End Function
    ''' <summary>
    ''' Reads the release 8 layout written by WriteLibraryData and WriteLibraryRecords, with a
    ''' thumbnail stored in each record. The result is the default 0.
    ''' </summary>
    Private Function LoadRel8Library(ByVal intfnum As Integer) As Integer
        Dim I As Integer
        Dim tempVal As Integer
        Dim tempPat As aLibraryEntry
        Dim tempHead As String
        tempHead = Space(Head2Len)
        FileGet(intfnum, tempHead)
        lName = ReadStringBytes(intfnum)
        lDescription = ReadStringBytes(intfnum)
        FileGet(intfnum, tempVal)
        ' A count can't exceed the bytes left, since each record takes at least one byte. For
        ' example, with 1000 bytes in the file and 300 read, counts from 0 to 700 pass. Anything
        ' else throws, and Load turns that into an error.
        If tempVal < 0 OrElse tempVal > LOF(intfnum) - Loc(intfnum) Then
            Throw New InvalidDataException("Library " & lFileName & " has been corrupted and cannot be opened")
        End If
        ' Cleared only after the count passes, though the name and description have already been
        ' replaced.
        thePats.Clear()
        For I = 0 To tempVal - 1
            tempPat = New aLibraryEntry
            tempPat.Title = ReadStringBytes(intfnum)
            tempPat.ID = ReadStringBytes(intfnum)
            FileGet(intfnum, tempPat.Width)
            FileGet(intfnum, tempPat.Height)
            FileGet(intfnum, tempPat.ClothCountX)
            FileGet(intfnum, tempPat.ClothCountY)
            FileGet(intfnum, tempPat.FileOffset)
            FileGet(intfnum, tempPat.SaveVersion)
            ReadBitmap(intfnum, tempPat.theImage)
            thePats.Add(tempPat)
        Next
    End Function
    ''' <summary>
    ''' Reads the release 6 header and fixed-size index records, then builds each thumbnail by
    ''' quick-loading the pattern bytes between its offset and the next entry's offset, or the end
    ''' of the file for the last entry. ID and SaveVersion are not read from this format.
    ''' </summary>
    Private Function LoadRel6Library(ByVal intFnum As Integer) As Integer
        lHeader = Space(Head2Len)
        FileGet(intFnum, lHeader, , True)
        Dim tempEntry As aLibraryEntry
        Dim tempPattern As aPattern
        Dim tempPat As PatternLibRec
        ' The record is read through a boxed ValueType so FileGet fills the whole structure, then
        ' cast back to PatternLibRec.
        Dim tempPat2 As ValueType = New PatternLibRec
        Dim I As Integer
        Dim temp As Short
        Dim tempCount As Integer
        Dim endOffset As Integer
        Dim tempCounter As Integer
        ' Count, name length and description length are stored as Shorts, and the name and
        ' description are read as fixed-length strings of those lengths.
        FileGet(intFnum, temp)
        tempCount = temp
        FileGet(intFnum, temp)
        lName = Space(temp)
        FileGet(intFnum, lName, , True)
        FileGet(intFnum, temp)
        lDescription = Space(temp)
        FileGet(intFnum, lDescription, , True)
        thePats.Clear()
        ' The first pass reads every record before any pattern is read, because each pattern's end
        ' depends on the next record's offset.
        For I = 1 To tempCount
            FileGet(intFnum, tempPat2)
            tempPat = CType(tempPat2, PatternLibRec)
            tempEntry = New aLibraryEntry
            tempEntry.Title = tempPat.Title
            tempEntry.FileOffset = tempPat.FileOffset
            tempEntry.ClothCountX = tempPat.ClothCountX
            tempEntry.ClothCountY = tempPat.ClothCountY
            tempEntry.Height = tempPat.Height
            tempEntry.Width = tempPat.Width
            thePats.Add(tempEntry)
        Next
        For tempCounter = 0 To tempCount - 1
            tempPattern = New aPattern
            tempEntry = CType(thePats(tempCounter), aLibraryEntry)
            tempPattern.Initialize(tempEntry.Width, tempEntry.Height, tempEntry.ClothCountX, tempEntry.ClothCountY)
            If tempCounter = tempCount - 1 Then
                endOffset = LOF(intFnum)
            Else
                endOffset = CType(thePats(tempCounter + 1), aLibraryEntry).FileOffset - 1
            End If
            tempPattern.QuickLoad("", intFnum, tempEntry.FileOffset, endOffset)
            tempEntry.theImage = tempPattern.theThumbNail
            tempPattern = Nothing
        Next
        Return (Nothing)
    End Function
    ''' <summary>
    ''' Same as LoadRel6Library, except that one extra Short after the description is read and
    ''' discarded before the records.
    ''' </summary>
    Private Function LoadRel7Library(ByVal intFnum As Integer) As Integer
        lHeader = Space(Head2Len)
        FileGet(intFnum, lHeader, , True)
        Dim tempEntry As aLibraryEntry
        Dim tempPattern As aPattern
        Dim tempPat As PatternLibRec
        Dim tempPat2 As ValueType
        Dim I As Integer
        Dim temp As Short
        Dim tempCount As Integer
        Dim endOffset As Integer
        Dim tempCounter As Integer
        FileGet(intFnum, temp)
        tempCount = temp
        FileGet(intFnum, temp)
        lName = Space(temp)
        FileGet(intFnum, lName, , True)
        FileGet(intFnum, temp)
        lDescription = Space(temp)
        FileGet(intFnum, lDescription, , True)
        FileGet(intFnum, temp)
        thePats.Clear()
        tempPat2 = New PatternLibRec
        For I = 1 To tempCount
            FileGet(intFnum, tempPat2)
            tempPat = CType(tempPat2, PatternLibRec)
            tempEntry = New aLibraryEntry
            tempEntry.Title = tempPat.Title
            tempEntry.FileOffset = tempPat.FileOffset
            tempEntry.ClothCountX = tempPat.ClothCountX
            tempEntry.ClothCountY = tempPat.ClothCountY
            tempEntry.Height = tempPat.Height
            tempEntry.Width = tempPat.Width
            thePats.Add(tempEntry)
        Next
        For tempCounter = 0 To tempCount - 1
            tempPattern = New aPattern
            tempEntry = CType(thePats(tempCounter), aLibraryEntry)
            tempPattern.Initialize(tempEntry.Width, tempEntry.Height, tempEntry.ClothCountX, tempEntry.ClothCountY)
            If tempCounter = tempCount - 1 Then
                endOffset = LOF(intFnum)
            Else
                endOffset = CType(thePats(tempCounter + 1), aLibraryEntry).FileOffset - 1
            End If
            tempPattern.QuickLoad("", intFnum, tempEntry.FileOffset, endOffset)
            tempEntry.theImage = tempPattern.theThumbNail
            tempPattern = Nothing
        Next
        Return (Nothing)
    End Function
    ''' <summary>
    ''' Rewrites one entry in the current format when its SaveVersion is below the application
    ''' version. Because ReplacePattern gets no ID, the entry receives a newly generated one.
    ''' </summary>
    Public Sub UpdateLibraryPattern(ByVal lIndex As Integer)
        Dim tempEntry As aLibraryEntry
        Dim tempPat As aPattern
        Dim appVer As Integer
        Dim patVer As Integer
        appVer = GetAppVersion()
        tempEntry = thePats(lIndex)
        patVer = tempEntry.SaveVersion
        If patVer < appVer Then
            ' NoErrors is True, so load messages are suppressed and a partly loaded pattern is
            ' still written back.
            tempPat = GetEntry(lIndex, True)
            ReplacePattern(tempPat, lIndex)
        End If
    End Sub
    ''' <summary>
    ''' Builds an ID from InstallationID, the current time's parts and a counter, separated by
    ''' question marks and ending in LIB. The counter is raised until no entry in thePats has the
    ''' same ID.
    ''' </summary>
    Private Function GetNewLibraryID() As String
        Dim tempTime As DateTime = DateTime.Now
        Dim tempTime2 As String
        Dim wasFound As Boolean = True
        Dim N As Integer
        Dim tempPat As aLibraryEntry
        Dim tempString As String
        Dim I As Integer
        ' The parts are joined as plain numbers with no padding or separators.
        tempTime2 = tempTime.Month & tempTime.Day & tempTime.Year & tempTime.Hour & tempTime.Minute & tempTime.Second
        I = 0
        tempString = InstallationID & "?" & tempTime2 & "?" & I & "LIB"
        ' After each clash the counter goes up by one, for example from 0 to 1, and the scan
        ' starts again from the first entry, so the final ID matches no existing entry.
        While wasFound
            wasFound = False
            For N = 0 To thePats.Count - 1
                tempPat = thePats(N)
                If tempPat.ID = tempString Then
                    I += 1
                    tempString = InstallationID & "?" & tempTime2 & "?" & I & "LIB"
                    N = thePats.Count
                    wasFound = True
                End If
            Next
        End While
        GetNewLibraryID = tempString
    End Function
    'Call this to raise the event
    Private Sub RaiseMyEvent(ByVal e As LibraryEventArgs)
        RaiseEvent LibraryChange(Me, e)
    End Sub
End Class
