''' <summary>
''' Brings pattern data in from two outside sources: files in an older format read through a native
''' library, and bitmaps turned into full stitches by nearest colour. LoadOldPattern drives the
''' library in a fixed order: load the file, then read the size, palette, stitches, French knots,
''' lines and comments, copying each into an aPattern and turning the library's 1-based grid into
''' 0-based points. InitializePattern gives a fresh pattern a starter palette. ImportPicture gets a
''' picture from a scan dialog or a file, passes it to PatternFromBitmap, and then replaces the
''' pattern shown in the main window.
''' </summary>
Module PatternFuncs

	'CQ Stitch Data
	Private Const PCS4_STITCH_WHOLE As Integer = 0
	Private Const PCS4_STITCH_ULQ As Integer = 1
	Private Const PCS4_STITCH_URQ As Integer = 2
	Private Const PCS4_STITCH_LLQ As Integer = 3
	Private Const PCS4_STITCH_LRQ As Integer = 4
	Private Const PCS4_STITCH_TBH As Integer = 5
	Private Const PCS4_STITCH_BTH As Integer = 6
	Private Const PCS4_STITCH_ULLRQ As Integer = 7
	Private Const PCS4_STITCH_URLLQ As Integer = 8
	Private Const PCS4_STITCH_FKNOT As Integer = 10
	Private Const DMCText As String = "the dmc corporation."

	'LIBRARY FUNCTIONS
	Public Declare Function load_pat Lib "pcs7.dll" (ByVal strFname As String, ByVal intFlag As Short) As Short  'bo_01er
	Public Declare Function get_pattern_width Lib "pcs7.dll" () As Short 'ho_6  'att
	Public Declare Function get_pattern_height Lib "pcs7.dll" () As Short 'ho_8  'att
	Public Declare Function get_pattern_stp Lib "pcs7.dll" () As Short 'ho_2  'att
	Public Declare Function get_pallette_info Lib "pcs7.dll" (ByVal count As Short, ByVal Desc As String, ByVal Symbol As String, ByRef DMC As Integer, ByRef anc As Integer, ByRef jp As Integer) As Integer 'no_1er  'att
	Public Declare Function get_color_count Lib "pcs7.dll" () As Short 'ho_4  'att
	Public Declare Function get_stitch Lib "pcs7.dll" (ByVal x As Short, ByVal y As Short) As Short 'ho_16  'att
	Public Declare Function get_second_stitch Lib "pcs7.dll" (ByVal x As Short, ByVal y As Short) As Short 'ho_16  'att
	Public Declare Function GetFrenchKnot Lib "pcs7.dll" (ByVal sx As Short, ByVal sy As Short, ByVal ex As Short, ByVal ey As Short, ByRef Idx As Short, ByRef x As Short, ByRef y As Short) As Short 'ho_16  'att  'att
	Public Declare Function get_line Lib "pcs7.dll" (ByVal lnum As Short, ByRef sx As Short, ByRef sy As Short, ByRef ex As Short, ByRef ey As Short, ByRef col As Short) As Short 'ho_16  'att
	Public Declare Sub get_comments Lib "pcs7.dll" (ByVal com As String) 'ho_10


	''' <summary>
	''' The two diagonal codes, 7 and 8, become three-quarter stitches on their first corner, and
	''' LoadOldPattern adds the opposite corner from the second stitch. A code not listed here, such
	''' as the French knot code, gives the enum's zero value.
	''' </summary>
	Private Function MapStitchType(ByVal intOldStype As Integer) As aStitch.stitchType
		Select Case intOldStype
			Case PCS4_STITCH_WHOLE : Return aStitch.stitchType.Full
			Case PCS4_STITCH_ULQ : Return aStitch.stitchType.ULThreeQuarter
			Case PCS4_STITCH_URQ : Return aStitch.stitchType.URThreeQuarter
			Case PCS4_STITCH_LLQ : Return aStitch.stitchType.LLThreeQuarter
			Case PCS4_STITCH_LRQ : Return aStitch.stitchType.LRThreeQuarter
			Case PCS4_STITCH_TBH : Return aStitch.stitchType.ULHalf
			Case PCS4_STITCH_BTH : Return aStitch.stitchType.LLHalf
			Case PCS4_STITCH_ULLRQ : Return aStitch.stitchType.ULThreeQuarter
			Case PCS4_STITCH_URLLQ : Return aStitch.stitchType.URThreeQuarter
		End Select
	End Function

	''' <summary>
	''' Returns 0 on success, or the non-zero code from load_pat, in which case NewPat is not
	''' touched.
	''' </summary>
	Function LoadOldPattern(ByVal NewPat As aPattern, ByVal strFname As String) As Integer
		Dim stitchX1, stitchY1 As Short
		Dim tmpPoint As aGridPoint
		Dim intRetCode As Short

		Dim FKnotIdx As Short

		Dim width, height, stp As Short
		Dim tmpi As Integer
		Dim Desc, Symbol As String
		Dim DMC As Integer
		Dim anch, jp As Integer
		Dim retval As Short

		Dim ccol As Short
		Dim stype As Short
		Dim lnum As Short
		Dim usestr As String

		Dim strInstr As String
		Dim tmpRTB As RichTextBox

		Dim curLine As aLine
		Dim LX1 As Short
		Dim LY1 As Short
		Dim LX2 As Short
		Dim LY2 As Short

		intRetCode = 0
		retval = load_pat(strFname, 0) '0=FALSE= DONT use a big pat

		If retval Then
			intRetCode = retval
		Else
			width = get_pattern_width()
			height = get_pattern_height()
			' The cloth count is the stored value plus 8, and it is used for both directions.
			stp = get_pattern_stp() + 8
			NewPat.Initialize(width, height, stp, stp)
			NewPat.thePalette.ClearAllEntries()
			' Entries are added in the library's order, so the colour index stored in each stitch
			' matches the palette position.
			For stitchX1 = 0 To get_color_count() - 1
				Desc = StrDup(30, "x")
				Symbol = "x"
				tmpi = get_pallette_info(stitchX1, Desc, Symbol, DMC, anch, jp)
				If InStr(Desc, Chr(0)) > 0 Then Desc = Microsoft.VisualBasic.Left(Desc, InStr(Desc, Chr(0)) - 1)
				usestr = ""
				' A non-zero number becomes the floss ID as text; otherwise only a description of
				' ecru or white, in any case and with spaces trimmed, gives an ID, and any other
				' entry keeps an empty one.
				If DMC <> 0 Then
					usestr = DMC
				Else
					If LCase(Trim(Desc)) = "ecru" Then
						usestr = "Ecru"
					ElseIf LCase(Trim(Desc)) = "white" Then
						usestr = "White"
					End If
				End If
        NewPat.thePalette.AddEntry(gFlossLists, "DMC", usestr, True)
      Next stitchX1

      For stitchX1 = 1 To width
				For stitchY1 = 1 To height
					stype = get_stitch(stitchX1, stitchY1)
					' 255 marks an empty cell. Otherwise the value packs type and colour: for 304,
					' type code 3 goes to ccol and colour index 4 stays in stype.
					If stype <> 255 Then
						ccol = stype \ 100
						stype = stype Mod 100
						tmpPoint = New aGridPoint(stitchX1 - 1, stitchY1 - 1)
						NewPat.SetStitch(tmpPoint, MapStitchType(ccol), stype)
						' A non-negative result adds a second stitch in its own colour on the
						' other corner: lower-right after code 7, lower-left otherwise.
						stype = get_second_stitch(stitchX1, stitchY1)
						If stype >= 0 Then
							If ccol = PCS4_STITCH_ULLRQ Then
								ccol = PCS4_STITCH_LRQ
							Else
								ccol = PCS4_STITCH_LLQ
							End If
							stype = stype Mod 100
							NewPat.SetStitch(tmpPoint, MapStitchType(ccol), stype)
						End If
					End If
        Next stitchY1
      Next stitchX1

      ' Knots are fetched by index across the whole grid; the result is the knot's colour, and
      ' stitchX1 and stitchY1 are reused to receive its position, until -1 ends the list.
      retval = GetFrenchKnot(1, 1, width, height, FKnotIdx, stitchX1, stitchY1)
      While (retval <> -1)
        tmpPoint = New aGridPoint(stitchX1 - 1, stitchY1 - 1)
        NewPat.SetStitch(tmpPoint, aStitch.stitchType.FrenchKnot, retval)
        FKnotIdx += 1
        retval = GetFrenchKnot(1, 1, width, height, FKnotIdx, stitchX1, stitchY1)
      End While

      lnum = 0
      Do While get_line(lnum, LX1, LY1, LX2, LY2, stype) <> -1
        curLine = New aLine(LX1 - 1, LY1 - 1, 1, LX2 - 1, LY2 - 1, 1, CByte(stype), aLine.LineStyle.First)
        NewPat.SetLine(curLine)
        lnum += 1
      Loop

      ' Comments come back in a 256-character buffer cut at the first NUL, and the plain text is
      ' turned into RTF through a temporary RichTextBox before it goes into Instructions.
      strInstr = Space(256)
      get_comments(strInstr)
      If InStr(strInstr, Chr(0)) > 0 Then
        strInstr = Microsoft.VisualBasic.Left(strInstr, InStr(strInstr, Chr(0)) - 1)
      End If
      If strInstr <> "" Then
        tmpRTB = New RichTextBox
        tmpRTB.Text = strInstr
        NewPat.Instructions = tmpRTB.Rtf
        tmpRTB.Dispose()
      End If
    End If
    Return intRetCode
  End Function

  ''' <summary>
  ''' Adds sixteen fixed entries after whatever the palette already holds, then applies the default
  ''' properties.
  ''' </summary>
  Public Sub InitializePattern(ByVal thePat As aPattern)
    Dim CurPal As Palette
    CurPal = thePat.thePalette

    CurPal.AddEntry(gFlossLists, "DMC", "310", True)
    CurPal.AddEntry(gFlossLists, "DMC", "820", True)
    CurPal.AddEntry(gFlossLists, "DMC", "702", True)
    CurPal.AddEntry(gFlossLists, "DMC", "561", True)
    CurPal.AddEntry(gFlossLists, "DMC", "898", True)
    CurPal.AddEntry(gFlossLists, "DMC", "550", True)
    CurPal.AddEntry(gFlossLists, "DMC", "580", True)
    CurPal.AddEntry(gFlossLists, "DMC", "318", True)
    CurPal.AddEntry(gFlossLists, "DMC", "317", True)
    CurPal.AddEntry(gFlossLists, "DMC", "995", True)
    CurPal.AddEntry(gFlossLists, "DMC", "700", True)
    CurPal.AddEntry(gFlossLists, "DMC", "964", True)
    CurPal.AddEntry(gFlossLists, "DMC", "606", True)
    CurPal.AddEntry(gFlossLists, "DMC", "3805", True)
    CurPal.AddEntry(gFlossLists, "DMC", "743", True)
    CurPal.AddEntry(gFlossLists, "DMC", "White", True)

    SetDefaultProperties(thePat)
  End Sub

  ''' <summary>
  ''' Command 110: makes a new pattern from a picture, scanned (Yes) or read from a file (No), and
  ''' opens it in the main window. The pattern has the default size from the options.
  ''' </summary>
  Public Sub ImportPicture()
    Dim bmp As Bitmap = Nothing
    Dim NewPat As aPattern

    Select Case MsgBox("Scan the picture? Choose No to open a picture file.", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, gstrAppName)
      Case MsgBoxResult.Yes
        Dim frm As New frmScanFile
        ShowPCSDialog(frm)
        bmp = frm.lpicImage.Image
        frm.Dispose()
      Case MsgBoxResult.No
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Pictures|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.tif;*.tiff"
        If ShowPCSDialog(dlg) = DialogResult.OK Then bmp = New Bitmap(dlg.FileName)
    End Select
    ' Cancel, a dismissed file dialog or a scan that leaves no image all keep bmp as Nothing, and
    ' nothing changes.
    If bmp Is Nothing Then Exit Sub

    NewPat = PatternFromBitmap(bmp, GetOption(PCSOption.DefPatWidth).theNumber, GetOption(PCSOption.DefPatHeight).theNumber)
    bmp.Dispose()
    ' frmMain is a frmStandardMain too. The shown pattern is closed first, as New and Open do.
    If Not CType(gfrmMainForm, frmStandardMain).CloseCurrentPattern() Then Exit Sub
    ' Reached only once the current pattern has closed; if closing is refused, the new pattern is
    ' dropped.
    CType(gfrmMainForm, frmStandardMain).thePattern = NewPat
  End Sub

  ''' <summary>
  ''' Makes a w x h pattern of full stitches from the picture. Each cell takes the pixel at the same
  ''' relative place and becomes the DMC floss nearest to it in RGB; each floss used is added to the
  ''' palette once.
  ''' </summary>
  Public Function PatternFromBitmap(ByVal bmp As Bitmap, ByVal w As Integer, ByVal h As Integer) As aPattern
    Dim NewPat As New aPattern
    Dim DMCList As ColorList = gFlossLists.GetColorList("DMC")
    Dim PalIndexes As New Hashtable
    Dim x, y, i, dist, bestDist As Integer
    Dim c As Color
    Dim f As Floss
    Dim best As Floss = Nothing

    ' Defaults are applied before Initialize sets the size and cloth count, and the palette is
    ' then cleared so it holds only the colours the picture uses.
    SetDefaultProperties(NewPat)
    NewPat.Initialize(w, h, GetOption(PCSOption.DefPatClothCountX).theNumber, GetOption(PCSOption.DefPatClothCountY).theNumber)
    NewPat.thePalette.ClearAllEntries()
    For x = 0 To w - 1
      For y = 0 To h - 1
        ' Nearest-pixel sampling: for a 400-pixel-wide picture and w = 100, column 37 reads pixel
        ' 37 * 400 \ 100 = 148. Multiplying before the integer division keeps the largest index
        ' below the picture's size.
        c = bmp.GetPixel(x * bmp.Width \ w, y * bmp.Height \ h)
        bestDist = Integer.MaxValue
        For i = 0 To DMCList.EntryCount - 1
          f = DMCList.GetFloss(i)
          ' Squared RGB distance: a floss of 255,255,255 against a pixel of 250,240,255 scores 25
          ' + 225 + 0 = 250. The strict < keeps the earlier floss on a tie.
          dist = (f.Red - c.R) ^ 2 + (f.Green - c.G) ^ 2 + (f.Blue - c.B) ^ 2
          If dist < bestDist Then
            bestDist = dist
            best = f
          End If
        Next i
        ' PalIndexes maps each floss ID to its palette index, taken as the entry count just before
        ' the add. If the colour list is empty, best stays Nothing and this line throws.
        If Not PalIndexes.ContainsKey(best.ManufacturerID) Then
          PalIndexes.Add(best.ManufacturerID, NewPat.thePalette.EntryCount)
          NewPat.thePalette.AddEntry(gFlossLists, "DMC", best.ManufacturerID, True)
        End If
        NewPat.SetStitch(New aGridPoint(x, y), aStitch.stitchType.Full, PalIndexes(best.ManufacturerID))
      Next y
    Next x
    Return NewPat
  End Function

End Module
