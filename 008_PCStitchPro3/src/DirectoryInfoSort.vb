' Orders DirectoryInfo entries by folder name, ignoring case, for use as an IComparer in sorts.
' Names that differ only in case compare as equal and return 0.
Option Strict On
Imports System
Imports System.Collections
Imports System.IO
Public Class DirectoryInfoSort
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim DirInfo1 As DirectoryInfo = CType(x, DirectoryInfo)
        Dim DirInfo2 As DirectoryInfo = CType(y, DirectoryInfo)

        Dim DirInfoComp As Integer = 0

        If DirInfo1.Name.ToString.ToUpper <> DirInfo2.Name.ToString.ToUpper Then

            ' For example, "docs" versus "Apps" becomes "DOCS" > "APPS", so the result is 1 and
            ' docs sorts after Apps.
            If DirInfo1.Name.ToString.ToUpper > DirInfo2.Name.ToString.ToUpper Then
                DirInfoComp = 1
            Else
                DirInfoComp = -1
            End If

        End If

        Return DirInfoComp

    End Function 'Compare

End Class
