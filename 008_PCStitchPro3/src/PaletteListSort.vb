''' <summary>
''' Orders Palette.aSortEntry items for the palette's sorted view by the field chosen in SortBy.
''' </summary>
Public Class PaletteListSort
    Implements IComparer

    Public SortBy As Palette.SortByTypes = Palette.SortByTypes.FlossID

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim ex As Palette.aSortEntry = CType(x, Palette.aSortEntry)
        Dim ey As Palette.aSortEntry = CType(y, Palette.aSortEntry)
        Dim Result As Integer = 0

        Select Case SortBy
            Case Palette.SortByTypes.FlossID
                ' Grouped by manufacturer; numeric codes before text codes, numbers by value.
                Result = String.Compare(ex.Manufacturer, ey.Manufacturer, True)
                If Result = 0 Then
                    If IsNumeric(ex.ID) And IsNumeric(ey.ID) Then
                        Result = CDbl(ex.ID).CompareTo(CDbl(ey.ID))
                    ElseIf IsNumeric(ex.ID) Then
                        Result = -1
                    ElseIf IsNumeric(ey.ID) Then
                        Result = 1
                    Else
                        Result = String.Compare(ex.ID, ey.ID, True)
                    End If
                End If
            Case Palette.SortByTypes.Description
                Result = String.Compare(ex.Description, ey.Description, True)
            Case Palette.SortByTypes.Color
                ' Colour-card order: column, then row.
                Result = ex.ColorCardColumn.CompareTo(ey.ColorCardColumn)
                If Result = 0 Then Result = ex.ColorCardRow.CompareTo(ey.ColorCardRow)
            Case Palette.SortByTypes.UserDefined
                Result = ex.UserSortValue.CompareTo(ey.UserSortValue)
        End Select
        ' Equal keys (and OrderAdded) keep the order the entries were added in.
        If Result = 0 Then Result = ex.Index.CompareTo(ey.Index)
        Compare = Result
    End Function
End Class

''' <summary>
''' A palette index with its user sort value, for renumbering the user sort order.
''' </summary>
Public Class anIndexValue
    Public Index As Integer
    Public UserValue As Integer

    Public Sub New(ByVal theIndex As Integer, ByVal theUserValue As Integer)
        Index = theIndex
        UserValue = theUserValue
    End Sub
End Class

''' <summary>
''' Orders anIndexValue items by UserValue.
''' </summary>
Public Class anIndexValueSort
    Implements IComparer

    Public Enum IVSortBy
        Asending = 0
        Descending = 1
    End Enum

    Private lSortBy As IVSortBy

    Public Sub New(ByVal theSortBy As IVSortBy)
        lSortBy = theSortBy
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim Result As Integer = CType(x, anIndexValue).UserValue.CompareTo(CType(y, anIndexValue).UserValue)
        If lSortBy = IVSortBy.Descending Then Result = -Result
        Compare = Result
    End Function
End Class
