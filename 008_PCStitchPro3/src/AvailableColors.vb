Option Strict On

Public Class AvailableColors

    Private ColorLists As New ArrayList
    Private ActiveList As Integer = -1      'Index of active list, or -1 if none loaded
    Private ColorListsPath As String                    'Directory of Available Colors Lists
    Public Enum SortByTypes
        SortDefault
    End Enum

    Public ReadOnly Property ColorListCount() As Integer
        Get
            Dim Result As Integer

            Result = ColorLists.Count

            ColorListCount = Result

        End Get
    End Property

    Public Sub New()

        'Load color lists from disk at startup
        LoadColorLists()

    End Sub

    Private Sub LoadColorLists()

        Try

            'Set active list to default (if available)
            ActiveList = 0

            'Get path to available color lists
            ColorListsPath = PCSRegistry.GetAppDataPath() & "Flosses"

            'Locate color list files
            Dim strFileSpec As String
            ' Dir returns only a file name, then "" once no more match. Dir() with no arguments
            ' continues the same search, so no other Dir call may run inside this loop.
            strFileSpec = Dir(ColorListsPath & "\*.col")

            Dim strColorListPath As String
            Dim strDescription As String
            Dim intIndex As Integer
            intIndex = 0

            'Loop thru len list files
            Do While strFileSpec <> ""

                'Construct full file path
                strColorListPath = ColorListsPath & "\" & strFileSpec

                'Load list from file
                Dim objColorList As New ColorList
                Dim intError As Integer
                ' Only a load result of 0 keeps the list. A file whose version is not supported
                ' returns -10 and is dropped.
                intError = objColorList.LoadFromFile(strColorListPath)

                'Add list to collection if load is successful
                If intError = 0 Then
                    ColorLists.Add(objColorList)
                End If

                'Save description for debug
                strDescription = objColorList.Description

                'Try to get next file
                strFileSpec = Dir()

            Loop

            'Set the active list to the default, if we loaded something
            If ColorLists.Count > 0 Then

                'Sort the list
                Sort()

                'Set active file to default
                ActiveList = 0

            End If


        Catch ex As Exception

            PCStitchError(ex, "")

        End Try

    End Sub

    ''' <summary>
    ''' Always returns the new GoodFloss, never a list's own entry, so the result is never Nothing.
    ''' An unknown key or code gives an empty Floss. The key match here is exact, case included.
    ''' </summary>
    Public Function GetFloss(ByVal theKey As String, ByVal theID As String) As Floss

        'Retrieve floss with specified ID code
        Dim objList As ColorList
        Dim objFloss As Floss
        Dim GoodFloss As New Floss
        Dim i As Integer

        For i = 0 To ColorLists.Count - 1

            objList = CType(ColorLists.Item(i), ColorList)

            If objList.ListKey = theKey Then

                'Get floss from list
                objFloss = objList.GetFloss(theID)

                'Copy data
                If Not objFloss Is Nothing Then

                    objFloss.CopyTo(GoodFloss)

                End If

                'Kill loop
                i = ColorLists.Count

            End If

        Next i

        'Done 
        Return GoodFloss

    End Function

    ''' <summary>
    ''' The index counts into the lists as sorted by description.
    ''' </summary>
    Public Function GetColorList(ByVal theIndex As Integer) As ColorList

        'Return the color list at the specified index
        If theIndex < ColorLists.Count Then

            Return CType(ColorLists.Item(theIndex), ColorList)

        Else

            Return Nothing

        End If

    End Function

    ''' <summary>
    ''' The key match ignores case. The first match wins, and Nothing is returned when none matches.
    ''' </summary>
    Public Function GetColorList(ByVal theKey As String) As ColorList

        'Return the color list matching specified fileKey
        Dim TheIndex As Integer = -1
        Dim i As Integer

        Dim ColorList As ColorList

        For i = 0 To ColorLists.Count - 1

            'Get next color list from list
            ColorList = CType(ColorLists.Item(i), ColorList)

            'Compare 
            If ColorList.ListKey.ToUpper() = theKey.ToUpper() Then

                'Save index
                TheIndex = i

                'Kill loop
                i = ColorLists.Count

            End If

        Next i

        'Get color list
        If (TheIndex >= 0) Then

            Return CType(ColorLists.Item(TheIndex), ColorList)

        Else

            Return Nothing

        End If

    End Function

    ''' <summary>
    ''' Equal keys return the code unchanged without looking at any list. Otherwise "" comes back
    ''' when no map or no mapped code exists. For example, list "AAA" mapped to "BBB" reads
    ''' AAABBB.map.
    ''' </summary>
    Public Function GetMappedManuID(ByVal theKey As String, ByVal theID As String, ByVal MapToKey As String) As String

        'Return mapped ID
        If theKey = MapToKey Then

            Return theID

        Else

            Dim CL As ColorList = GetColorList(theKey)

            If CL Is Nothing Then Return ""

            'Get mapped ID
            Dim strMapped As String = CL.GetMappedManuID(MapToKey, theID)

            Return strMapped

        End If

    End Function

    Public Function GetListDescription(ByVal theKey As String) As String

        Dim ColorList As ColorList = GetColorList(theKey)

        If Not ColorList Is Nothing Then

            ' Description is read from a fixed-width field, so trailing padding is trimmed off.
            Return Trim(ColorList.Description)

        End If

        Return ""

    End Function

    Public Function GetListManufacturer(ByVal theKey As String) As String

        Dim ColorList As ColorList = GetColorList(theKey)

        If Not ColorList Is Nothing Then

            Return Trim(ColorList.Manufacturer)

        End If

        Return ""

    End Function

    ''' <summary>
    ''' Orders the lists by description, using AvailableListSort.
    ''' </summary>
    Public Sub Sort()

        'Sort the floss list by the specified column
        Dim Comparer As New AvailableListSort

        'Sort ascending
        ColorLists.Sort(Comparer)

    End Sub

End Class
