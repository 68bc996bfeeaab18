''' <summary>
''' Orders catalogues by Description for AvailableColors.Sort.
''' </summary>
Public Class AvailableListSort
    Implements IComparer

    Public SortBy As AvailableColors.SortByTypes = AvailableColors.SortByTypes.SortDefault

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        'Returns less than zero if xItem is less than yItem, 1 if xItem is greater
        'than yItem, and zero if both are equal
        Dim ColorListA As ColorList = CType(x, ColorList)
        Dim ColorListB As ColorList = CType(y, ColorList)

        Dim Result As Integer = 0

        Select Case SortBy

            Case AvailableColors.SortByTypes.SortDefault

                ' Descriptions that differ only in case count as equal. Otherwise the trimmed
                ' texts, ignoring case, decide the order.
                If ColorListA.Description.ToUpper() <> ColorListB.Description.ToUpper() Then

                    'Ascending Sort
                    If ColorListA.Description.Trim().ToUpper() > ColorListB.Description.Trim().ToUpper() Then
                        Result = 1
                    ElseIf ColorListA.Description.Trim().ToUpper() < ColorListB.Description.Trim().ToUpper() Then
                        Result = -1
                    ElseIf String.CompareOrdinal(ColorListA.Description.ToUpper(), ColorListB.Description.ToUpper()) > 0 Then
                        Result = 1
                    Else
                        Result = -1
                    End If

                End If


        End Select

        Return Result

    End Function

End Class
