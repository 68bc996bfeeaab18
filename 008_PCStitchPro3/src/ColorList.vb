''' <summary>
''' Holds one catalogue read from a .col file. Its entries stay in file order until Sort is called.
''' Code translations to other lists are loaded on first use and kept.
''' </summary>
Public Class ColorList

    Public Manufacturer As String
    Public ListKey As String
    Public Description As String
    Public ShortDescription As String
    Public PaletteType As PaletteEntry.PaletteEntryType
    Public theEntries As New ArrayList

    Private mFileName As String = ""    'Name of associated availlable color list, if any
    ''' <summary>
    ''' Row k holds the mapping to the list in strMapsLoaded(k). Column i matches theEntries(i);
    ''' Sort moves the columns along with the entries.
    ''' </summary>
    Private strMapIDs(,) As String      'Array of mapped Manufacturer IDs (other flosses mapped to)
    Private intMapCount As Integer      'Number of Flosses mapped to
    ''' <summary>
    ''' Holds intMapCount keys, one per row of strMapIDs.
    ''' </summary>
    Private strMapsLoaded() As String   'Array of other Flosses whose IDs have been loaded

    Public Enum SortByTypes
        FlossID
        Description
        Color
    End Enum

    Public ReadOnly Property EntryCount() As Integer
        Get
            Dim Result As Integer

            Result = theEntries.Count

            EntryCount = Result

        End Get
    End Property

    Public Sub Sort(ByVal SortType As SortByTypes)

        Dim Comparer As New ColorListSort
        Dim OldOrder As New ArrayList(theEntries)

        Comparer.SortBy = SortType

        theEntries.Sort(Comparer)

        'Move the mapped IDs to the entries' new positions
        If intMapCount > 0 AndAlso UBound(strMapIDs, 2) = theEntries.Count - 1 Then
            Dim strOldMap(,) As String = CType(strMapIDs.Clone(), String(,))
            Dim i As Integer
            Dim k As Integer
            For i = 0 To theEntries.Count - 1
                Dim intOld As Integer = OldOrder.IndexOf(theEntries(i))
                For k = 0 To intMapCount - 1
                    strMapIDs(k, i) = strOldMap(k, intOld)
                Next k
            Next i
        End If

    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns -10 when the header version is not supported, otherwise 0.
    ''' </summary>
    Public Function LoadFromFile(ByVal strFilePath As String) As Integer

        'Open the file
        Dim intRefNum As Integer
        Dim blnIsOpen As Boolean

        Try


            'Save filename for logging
            mFileName = strFilePath

            'Get next free reference number
            intRefNum = FreeFile()

            'Open the file for input
            FileOpen(intRefNum, mFileName, OpenMode.Binary, OpenAccess.Read)
            blnIsOpen = True

            'Read header record
            Dim header As New AvailHeaderRec

            '
            'Read record from file
            '
            FileGet(intRefNum, header)

            'Check version to determine if we can read format
            If Microsoft.VisualBasic.Left(CStr(header.Version), 1) = "7" Then  'Got versions from 7.0 to 7.5

                'Save values
                Manufacturer = header.Manufacturer
                ListKey = header.ListKey
                Description = header.Description
                ShortDescription = header.ShortDescription

                'Set list palette type
                Select Case header.PaletteType

                    Case 1
                        PaletteType = PaletteEntry.PaletteEntryType.Floss
                    Case 2
                        PaletteType = PaletteEntry.PaletteEntryType.Bead
                    Case Else
                        PaletteType = PaletteEntry.PaletteEntryType.Unknown

                End Select

                'Read Contents
                Dim FL As New AvailFlossEntry
                Dim NewFloss As Floss
                ' Every entry is stamped with this list's key, manufacturer and palette type, so a
                ' floss still names its list once it is separated from it.
                Do While Not EOF(intRefNum)

                    ' FL is reused for each record. Its fields are strings and Shorts that are
                    ' copied by value or immutable, so earlier flosses are unaffected.
                    FileGet(intRefNum, FL)

                    NewFloss = New Floss

                    NewFloss.ManufacturerKey = ListKey
                    NewFloss.ManufacturerID = FL.ManufacturerID
                    NewFloss.Manufacturer = Manufacturer
                    NewFloss.Description = FL.Description
                    NewFloss.Red = FL.Red
                    NewFloss.Green = FL.Green
                    NewFloss.blue = FL.Blue
                    NewFloss.IDSort = FL.IDSort
                    NewFloss.ColorCardColumn = FL.ColorCardColumn
                    NewFloss.ColorCardRow = FL.ColorCardRow
                    NewFloss.PaletteEntryType = Me.PaletteType

                    theEntries.Add(NewFloss)

                Loop

            Else

                'Close the file
                FileClose(intRefNum)

                'Failure: version not supported
                Return -10

            End If

            'Close the file
            FileClose(intRefNum)

        Catch ex As Exception

            PCStitchError(ex, "")

            If blnIsOpen Then FileClose(intRefNum)

        End Try

        Return 0

    End Function

    ''' <summary>
    ''' The code is matched with spaces trimmed, case included. The first match wins, and Nothing is
    ''' returned when none matches. The list's own object is returned, so changes to it show in the
    ''' list.
    ''' </summary>
    Public Function GetFloss(ByVal theID As String) As Floss

        'Return the floss object with the specified ID, or nothing

        Dim objFloss As Floss    'Current floss object
        Dim FindFloss As Floss = Nothing

        Dim i As Integer

        For i = 0 To theEntries.Count - 1

            objFloss = CType(theEntries(i), Floss)

            If objFloss.ManufacturerID.Trim() = theID.Trim() Then

                FindFloss = objFloss

                'Kill loop
                i = theEntries.Count

            End If

        Next i

        Return FindFloss

    End Function

    ''' <summary>
    ''' Returns Nothing for any index outside 0 to EntryCount - 1, negatives included.
    ''' </summary>
    Public Function GetFloss(ByVal theIndex As Integer) As Floss

        Dim objFloss As Floss = Nothing

        'Return a reference to the floss object at the specified index
        If theIndex >= 0 And theIndex < theEntries.Count Then objFloss = CType(theEntries(theIndex), Floss)

        Return objFloss

    End Function

    ''' <summary>
    ''' The code match ignores case and spaces. The result is "" when the code is not in this list
    ''' or has no mapping.
    ''' </summary>
    Public Function GetMappedManuID(ByVal strMapKey As String, _
                                    ByVal strOrigID As String) As String


        'Retur the Manufacturer ID of the floss in the list, as mapped to
        'the specified list.  Uses the associated XXX.MAP file for the list.

        Dim objFloss As Floss
        Dim i As Integer

        'Get index of mapping data for specified theList
        Dim intMapIndex As Integer = GetMapIndex(strMapKey)

        If intMapIndex = -1 Then

            Return ""

        End If

        'Loop thru the flosses
        For i = 0 To theEntries.Count - 1

            objFloss = CType(theEntries(i), Floss)

            If Trim(LCase(objFloss.ManufacturerID)) = LCase(Trim(strOrigID)) Then

                ' Column i of the map row belongs to entry i.
                Return strMapIDs(intMapIndex, i)

            End If

        Next i

        Return ""

    End Function

    ''' <summary>
    ''' Loads the map file for strListKey once and caches it as a new row. Later calls with the same
    ''' key return that row without reading the disk.
    ''' </summary>
    Private Function GetMapIndex(ByVal strListKey As String) As Integer

        'Returns:
        '   > 0 Index of data in string array for strColorKey
        '   -1 Map between source and target could not be determined

        'Data required
        Dim intRefNum As Integer
        Dim blnIsOpen As Boolean
        Dim objFloss As Floss
        Dim strOldID As String = ""
        Dim i As Integer
        Dim strLocalArray(,) As String = Nothing

        On Error GoTo ErrCatch

        '
        'Loop thru maps loaded to find matching theList, if any
        '
        Dim strManuID As String = ""

        ' Cached keys are compared exactly, case included.
        For i = 0 To intMapCount - 1

            'Map data already loaded
            If strMapsLoaded(i) = strListKey Then

                'Return index in array of loaded maps
                Return i

            End If

        Next i

        '
        'Map data for theList is not loaded, re-allocate array
        '
        If intMapCount > 0 Then

            ' ReDim Preserve can only grow the last dimension, and adding a row grows the first
            ' one. So the existing rows are copied out before strMapIDs is re-dimensioned below.
            ReDim strLocalArray(intMapCount - 1, theEntries.Count - 1)
            Dim o As Integer
            Dim p As Integer

            For o = 0 To UBound(strMapIDs, 1)

                For p = 0 To UBound(strMapIDs, 2)

                    strLocalArray(o, p) = strMapIDs(o, p)

                Next p

            Next o

        End If

        '
        'Get the name of the map file for s
        '
        Dim strPathToMap As String

        'Get path to Colors folder
        strPathToMap = PCSRegistry.GetAppDataPath() & "Flosses\"

        'Add name of Colors file (from app path)
        strPathToMap = strPathToMap & ListKey & strListKey & ".map"

        'Create map data entry for this theColors
        intMapCount = intMapCount + 1

        ReDim Preserve strMapsLoaded(intMapCount - 1)
        ' Without Preserve this clears every row. The old rows are restored from strLocalArray
        ' just below.
        ReDim strMapIDs(intMapCount - 1, theEntries.Count - 1)

        '
        'Set all entries to empty, until replaced (Happens when old .MAP file contains IDs no longer in theEntries
        'list).
        '
        If intMapCount > 1 Then

            Dim n As Integer
            Dim m As Integer

            For n = 0 To UBound(strLocalArray, 1)

                For m = 0 To UBound(strLocalArray, 2)

                    strMapIDs(n, m) = strLocalArray(n, m)

                Next m

            Next n

        End If

        'Save key of theList whose specific mapping data we're retrieving
        strMapsLoaded(intMapCount - 1) = strListKey

        'Initialize array of IDs to empty strings
        For i = 0 To theEntries.Count - 1

            ' Entries that the map file never names keep "" as their mapped code.
            strMapIDs(intMapCount - 1, i) = ""

        Next i

        'Check for existence of map file
        If Not FileExists(strPathToMap) Then

            ' A missing file still leaves a cached row of empty strings, so this key always maps
            ' to "".
            Return (intMapCount - 1)

        End If

        'Get next free ref number for file
        intRefNum = FreeFile()

        'Open file and read data
        FileOpen(intRefNum, strPathToMap, OpenMode.Input)

        'Set is open flag
        blnIsOpen = True

        'Read contents of file, until EOF()
        Do While Not EOF(intRefNum)

            'Read current record, test for NewMapID vs OldMapID
            Input(intRefNum, strManuID)

            'Read current values
            Input(intRefNum, strOldID)

            'Test for match between ManuID for this color, and NewMapID from file
            For i = 0 To theEntries.Count - 1

                ' Codes are matched ignoring case and spaces. A code listed twice in the file
                ' keeps the later value.
                objFloss = CType(theEntries(i), Floss)

                If LCase(Trim(objFloss.ManufacturerID)) = LCase(Trim(strManuID)) Then

                    'We have a match -- Save Old ID to corresponding array element of strColorMapIDs
                    strMapIDs(intMapCount - 1, i) = strOldID

                    'I guess there will be no more than one match, exit for
                    i = theEntries.Count

                End If

            Next i

        Loop

        'Close the file
        FileClose(intRefNum)

        Return (intMapCount - 1)

ErrCatch:

        PCStitchError(Err, "")

        'Close the map file
        If blnIsOpen Then FileClose(intRefNum)

        Return -1

    End Function

    ''' <summary>
    ''' Field order and widths must match the .col header exactly: 30 + 3 + 4 + 50 + 10 + 2 = 99
    ''' bytes.
    ''' </summary>
    Private Structure AvailHeaderRec
        <VBFixedString(30)> Public Manufacturer As String
        <VBFixedString(3)> Public ListKey As String
        Public Version As Integer
        <VBFixedString(50)> Public Description As String
        <VBFixedString(10)> Public ShortDescription As String
        Public PaletteType As Short
    End Structure

    ''' <summary>
    ''' One record per floss follows the header: 10 + 30 + 6 × 2 + 1 = 53 bytes.
    ''' </summary>
    Private Structure AvailFlossEntry

        <VBFixedString(10)> Public ManufacturerID As String
        <VBFixedString(30)> Public Description As String
        Public Red As Short
        Public Green As Short
        Public Blue As Short
        Public IDSort As Short
        Public ColorCardColumn As Short
        Public ColorCardRow As Short
        <VBFixedString(1)> Public DefaultSymbol As String

    End Structure

End Class
