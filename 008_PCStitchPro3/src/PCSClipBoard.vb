''' <summary>
''' Holds at most one pattern for copy and paste. SetPattern builds a new aPattern sized and
''' configured like the source and copies its contents into it, rather than keeping the source
''' reference, and HasPattern reports whether that has happened.
''' </summary>
Public Class PCSClipBoard
    Public thePattern As aPattern

    Public Function HasPattern() As Boolean
        Return Not (thePattern Is Nothing)
    End Function

    Public Sub New()
        thePattern = Nothing
    End Sub

    Public Sub SetPattern(ByVal srcpat As aPattern)
        thePattern = New aPattern
        thePattern.Initialize(srcpat.Width, srcpat.Height, srcpat.ClothCountX, srcpat.ClothCountY)
        thePattern.CopyPatternSettingsFrom(srcpat)
        srcpat.CopyTo(thePattern)
    End Sub

End Class
