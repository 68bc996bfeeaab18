' Orders FileInfo entries by file name, ignoring case, for use as an IComparer in sorts. Names
' that differ only in case compare as equal and return 0.
Option Strict On
Imports System
Imports System.Collections
Imports System.IO
Public Class FileInfoSort
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim FileInfo1 As FileInfo = CType(x, FileInfo)
        Dim FileInfo2 As FileInfo = CType(y, FileInfo)

        Dim FileInfoComp As Integer = 0

        If FileInfo1.Name.ToString.ToUpper <> FileInfo2.Name.ToString.ToUpper Then

            ' For example, "a.txt" versus "B.txt" becomes "A.TXT" < "B.TXT", so the result is -1
            ' and a.txt sorts first.
            If FileInfo1.Name.ToString.ToUpper > FileInfo2.Name.ToString.ToUpper Then
                FileInfoComp = 1
            Else
                FileInfoComp = -1
            End If

        End If

        Return FileInfoComp

    End Function 'Compare

End Class
