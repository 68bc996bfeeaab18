''' <summary>
''' Holds one library item's title, bitmap, size and cloth counts, plus file bookkeeping fields;
''' FileOffset and FileOffsetLocation default to -1.
''' </summary>
Public Class aLibraryEntry
    Public Title As String = ""
    Public theImage As Bitmap
    Public Width As Integer
    Public Height As Integer
    Public ClothCountX As Integer
    Public ClothCountY As Integer

    Public FileOffset As Integer = -1
    Public FileOffsetLocation As Integer = -1
    Public SaveVersion As Integer = 0
    Public DeleteFlag As Boolean

    Public ID As String = "" ' used in the library system
End Class
