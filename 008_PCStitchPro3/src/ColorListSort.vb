''' <summary>
''' Orders Floss objects for ColorList.Sort by the SortBy setting, returning -1, 0 or 1. Color
''' sorting follows color-card column, then row; Description compares the text; FlossID puts numeric
''' IDs first in numeric order, then the rest in string order.
''' </summary>
Public Class ColorListSort
    Implements IComparer

    Public SortBy As ColorList.SortByTypes = ColorList.SortByTypes.FlossID

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        'Returns less than zero if x is less than y -- 1 if x is greater than y -- 0 if equal
        Dim FlossX As Floss = CType(x, Floss)
        Dim FlossY As Floss = CType(y, Floss)

        Dim Result As Integer = 0

        Select Case SortBy

            Case ColorList.SortByTypes.Color

                ' Row only breaks ties within a column: column 2 row 5 sorts before column 3 row
                ' 1.
                If FlossX.ColorCardColumn > FlossY.ColorCardColumn Then Result = 1
                If FlossX.ColorCardColumn < FlossY.ColorCardColumn Then Result = -1
                If FlossX.ColorCardColumn = FlossY.ColorCardColumn Then

                    If FlossX.ColorCardRow > FlossY.ColorCardRow Then Result = 1
                    If FlossX.ColorCardRow < FlossY.ColorCardRow Then Result = -1

                End If

            Case ColorList.SortByTypes.Description

                If FlossX.Description > FlossY.Description Then Result = 1
                If FlossX.Description < FlossY.Description Then Result = -1

            Case ColorList.SortByTypes.FlossID

                ' Both IDs numeric: compared as integers, so "9" sorts before "10", which a string
                ' comparison would reverse.
                If IsNumeric(FlossX.ManufacturerID) And _
                    IsNumeric(FlossY.ManufacturerID) Then

                    If CInt(FlossX.ManufacturerID) > CInt(FlossY.ManufacturerID) Then Result = 1
                    If CInt(FlossX.ManufacturerID) < CInt(FlossY.ManufacturerID) Then Result = -1

                ElseIf IsNumeric(FlossX.ManufacturerID) And _
                       Not IsNumeric(FlossY.ManufacturerID) Then

                    Result = -1

                ElseIf Not IsNumeric(FlossX.ManufacturerID) And _
                          IsNumeric(FlossY.ManufacturerID) Then

                    Result = 1

                ElseIf Not IsNumeric(FlossX.ManufacturerID) And _
                         Not IsNumeric(FlossY.ManufacturerID) Then

                    ' Neither ID numeric: VB string comparison decides, and equal strings leave
                    ' Result at 0.
                    If FlossX.ManufacturerID > FlossY.ManufacturerID Then Result = 1
                    If FlossX.ManufacturerID < FlossY.ManufacturerID Then Result = -1

                End If

        End Select

        ' Pairs that no branch separates keep the starting value 0 and count as equal.
        Compare = Result

    End Function
End Class
