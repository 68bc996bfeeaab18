Option Strict Off
Option Explicit On
''' <summary>
''' Font helpers for the palette symbols: fonts a palette carries inside it are installed for this
''' run in a private collection, and fonts a palette uses are read from their files to be
''' carried along.
''' </summary>
Public Module FontFuncs

    ''' <summary>
    ''' A rectangle as stored in release 7 files: four Int32 in this order.
    ''' </summary>
    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Private lPrivateFonts As New System.Drawing.Text.PrivateFontCollection
    ' Bytes of the fonts installed from palettes, by family name, so they can be saved again.
    Private lPrivateFontBytes As New Hashtable(StringComparer.OrdinalIgnoreCase)
    ' Font files of the system, by family name; filled on first use.
    Private lFontFiles As Hashtable = Nothing

    ''' <summary>
    ''' The family of that name, from the fonts installed by palettes or from the system. An
    ''' unknown name gives the generic sans serif family.
    ''' </summary>
    Public Function GetSymbolFontFamily(ByVal theName As String) As FontFamily
        Dim ff As FontFamily
        For Each ff In lPrivateFonts.Families
            If String.Compare(ff.Name, theName, True) = 0 Then Return ff
        Next
        For Each ff In FontFamily.Families
            If String.Compare(ff.Name, theName, True) = 0 Then Return ff
        Next
        Return FontFamily.GenericSansSerif
    End Function

    ''' <summary>
    ''' The wanted style if the family has it, else the first of Regular, Bold, Italic and Bold
    ''' Italic that it has.
    ''' </summary>
    Public Function GetSafeStyleForFontFamily(ByVal theName As String, ByVal theStyle As FontStyle) As FontStyle
        Dim ff As FontFamily = GetSymbolFontFamily(theName)
        If ff.IsStyleAvailable(theStyle) Then Return theStyle
        Dim s As FontStyle
        For Each s In New FontStyle() {FontStyle.Regular, FontStyle.Bold, FontStyle.Italic, FontStyle.Bold Or FontStyle.Italic}
            If ff.IsStyleAvailable(s) Then Return s
        Next
        Return theStyle
    End Function

    ''' <summary>
    ''' True when the font draws a glyph for that character code: something is drawn, and not the
    ''' box it draws for a character it lacks.
    ''' </summary>
    Public Function GlyphExists(ByVal theChar As Integer, ByVal theFont As Font) As Boolean
        Dim drawn As String = DrawGlyph(ChrW(theChar), theFont)
        If drawn = "" Then Return False
        Return drawn <> DrawGlyph(ChrW(&HFFFF), theFont)
    End Function

    ' The character drawn black on white, as a string of its dark pixels ("" when none).
    Private Function DrawGlyph(ByVal c As String, ByVal theFont As Font) As String
        Dim sz As Integer = CInt(theFont.Height * 2)
        Dim sb As New System.Text.StringBuilder
        Using bmp As New Bitmap(sz, sz)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.DrawString(c, theFont, Brushes.Black, 0, 0)
            End Using
            For y As Integer = 0 To sz - 1
                For x As Integer = 0 To sz - 1
                    If bmp.GetPixel(x, y).R < 128 Then sb.Append(x).Append(","c).Append(y).Append(";"c)
                Next
            Next
        End Using
        Return sb.ToString
    End Function

    ''' <summary>
    ''' True when a font of that name is installed on the system or by a palette. With
    ''' ReportMissing a missing font is reported to the user.
    ''' </summary>
    Public Function IsFontLoaded(ByVal theName As String, ByVal ReportMissing As Boolean) As Boolean
        If String.Compare(GetSymbolFontFamily(theName).Name, theName, True) = 0 Then Return True
        If ReportMissing Then PCStitchError("The font " & theName & " is not installed.")
        Return False
    End Function

    ''' <summary>
    ''' True when a text's font is at hand: a TrueType font installed, or a stitched font's file in the
    ''' stitched fonts folder.
    ''' </summary>
    Public Function DoesFontExist(ByVal theName As String, ByVal theType As PCSText.aFontType) As Boolean
        If theType = PCSText.aFontType.TrueType Then Return IsFontLoaded(theName, False)
        Dim theFont As New aStitchedFont
        theFont.DefaultPath = GetStitchedFontPath()
        theFont.FontName = theName
        Return IO.File.Exists(theFont.FullFileName)
    End Function

    ''' <summary>
    ''' Installs a font file image, as carried in a palette, for the rest of this run.
    ''' </summary>
    Public Sub InstallFontData(ByVal theData() As Byte)
        Dim before As Integer = lPrivateFonts.Families.Length
        ' The collection reads the font from this memory for as long as the program runs.
        Dim p As IntPtr = Runtime.InteropServices.Marshal.AllocCoTaskMem(theData.Length)
        Runtime.InteropServices.Marshal.Copy(theData, 0, p, theData.Length)
        lPrivateFonts.AddMemoryFont(p, theData.Length)
        If lPrivateFonts.Families.Length > before Then
            lPrivateFontBytes(lPrivateFonts.Families(lPrivateFonts.Families.Length - 1).Name) = theData
        End If
    End Sub

    ''' <summary>
    ''' The font file of that family, or Nothing when it can't be found.
    ''' </summary>
    Public Function GetFontBytes(ByVal theName As String) As Byte()
        If lPrivateFontBytes.ContainsKey(theName) Then Return CType(lPrivateFontBytes(theName), Byte())
        Dim f As String = FindFontFile(theName)
        If f = "" Then Return Nothing
        Return IO.File.ReadAllBytes(f)
    End Function

    ''' <summary>
    ''' True when the font's file can be found and its licence (the OS/2 fsType flags) allows it
    ''' to be embedded in a document: anything but "restricted licence" alone.
    ''' </summary>
    Public Function CanEmbed(ByVal theName As String) As Boolean
        Dim b() As Byte = GetFontBytes(theName)
        If b Is Nothing OrElse b.Length < 12 Then Return False
        Dim numTables As Integer = b(4) * 256 + b(5)
        For t As Integer = 0 To numTables - 1
            Dim rec As Integer = 12 + t * 16
            If rec + 16 > b.Length Then Exit For
            If System.Text.Encoding.ASCII.GetString(b, rec, 4) = "OS/2" Then
                Dim ofs As Integer = ((b(rec + 8) * 256 + b(rec + 9)) * 256 + b(rec + 10)) * 256 + b(rec + 11)
                If ofs + 10 > b.Length Then Return False
                Return ((b(ofs + 8) * 256 + b(ofs + 9)) And &HF) <> 2
            End If
        Next
        Return False
    End Function

    ' Looks the family up among the .ttf/.otf files of the usual font folders.
    Private Function FindFontFile(ByVal theName As String) As String
        If lFontFiles Is Nothing Then
            lFontFiles = New Hashtable(StringComparer.OrdinalIgnoreCase)
            Dim dirs() As String = {Environment.GetFolderPath(Environment.SpecialFolder.Fonts), _
                "/usr/share/fonts", "/usr/local/share/fonts", _
                IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".fonts")}
            For Each d As String In dirs
                If d <> "" AndAlso IO.Directory.Exists(d) Then
                    For Each f As String In IO.Directory.GetFiles(d, "*.*", IO.SearchOption.AllDirectories)
                        Dim ext As String = IO.Path.GetExtension(f).ToLower
                        If ext = ".ttf" Or ext = ".otf" Then
                            Using pfc As New System.Drawing.Text.PrivateFontCollection
                                Try
                                    pfc.AddFontFile(f)
                                    For Each ff As FontFamily In pfc.Families
                                        If Not lFontFiles.ContainsKey(ff.Name) Then lFontFiles(ff.Name) = f
                                    Next
                                Catch ex As Exception
                                    ' A file the system can't read as a font is skipped.
                                End Try
                            End Using
                        End If
                    Next
                End If
            Next
        End If
        If lFontFiles.ContainsKey(theName) Then Return CStr(lFontFiles(theName))
        Return ""
    End Function

End Module
