''' <summary>
''' Holds the font a palette symbol is drawn with and rebuilds it only when a setting changes.
''' </summary>
Public Class aSymbolFont
    Implements IDisposable

    Private lFont As Font
    Private lName As String
    Private lHeight As Integer
    Private lStyle As FontStyle

    Public Sub New(ByVal theName As String, ByVal theHeight As Integer, ByVal theStyle As FontStyle, ByVal Bold As Boolean, ByVal Italic As Boolean)
        SetProperties(theName, theHeight, theStyle, Bold, Italic)
    End Sub

    ''' <summary>
    ''' Bold and Italic are added to theStyle. The height is in pixels, at least 1.
    ''' </summary>
    Public Sub SetProperties(ByVal theName As String, ByVal theHeight As Integer, ByVal theStyle As FontStyle, ByVal Bold As Boolean, ByVal Italic As Boolean)
        If Bold Then theStyle = theStyle Or FontStyle.Bold
        If Italic Then theStyle = theStyle Or FontStyle.Italic
        If theHeight < 1 Then theHeight = 1
        If Not lFont Is Nothing AndAlso theName = lName AndAlso theHeight = lHeight AndAlso theStyle = lStyle Then Exit Sub
        lName = theName
        lHeight = theHeight
        lStyle = theStyle
        If Not lFont Is Nothing Then lFont.Dispose()
        lFont = New Font(theName, theHeight, FontFuncs.GetSafeStyleForFontFamily(theName, theStyle), GraphicsUnit.Pixel)
    End Sub

    Public ReadOnly Property theFont() As Font
        Get
            Return lFont
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not lFont Is Nothing Then lFont.Dispose()
        lFont = Nothing
    End Sub
End Class
