Option Strict Off
Option Explicit On
Partial Public Class aPattern
	Implements System.IDisposable
	''' <summary>
	''' When True, CheckSecurity shows no dialogs or messages but still returns the same codes it
	''' would otherwise return.
	''' </summary>
	Public DispableLoadMessages As Boolean
	''' <summary>
	''' Target bitmap for BuildNon8Thumbnail, which reads its Width and Height, so it must already
	''' exist at its final size before that call.
	''' </summary>
	Private theThumb As System.Drawing.Bitmap

	''' <summary>
	''' Reads a pattern in the layout that this method expects, from the file at lPath, in a fixed
	''' order: header text and ids, sizes, text fields, palette, stitch runs, extra stitches per
	''' square, French knots, lines, and for newer saves styled knots and line styles. With
	''' lQuickLoad set it stops after the text fields and returns LoadStatus.QuickLoaded. A full
	''' load returns 0. On any exception the handle is closed and the exception is thrown again.
	''' </summary>
	Private Function LoadRel5Pattern() As Integer 'pts_file

		Dim SaveSym As Byte
		Dim SaveMode As Byte
		Dim TmpLngVar, TmpLngVarY, i, j As Integer
		Dim intFHandle As Integer
		Dim StitchCount As Short
		Dim NumberLines As Integer
		Dim lFlags, lDateTime As Integer
		Dim TempStr As String
		Dim TempFrenchKnot As aFrenchKnot
		Dim TempLine As aLine
		Dim DoubleX, DoubleY As Short
		Dim LinePoint1, LineX2, LineY2, LinePoint2 As Short
		Dim intX, intY As Integer
		Dim b As Boolean
		Dim strHeader As String
		Dim intID, intID2 As Integer
		Dim Temp2Byte, Temp2Byte2 As Short

		' The handle is closed on each exit: after a quick load, after a full load, and in the
		' Catch block.
		intFHandle = FreeFile 'get a free file handle
		FileOpen(intFHandle, lPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
		Try

		' b is set here and never changed, so the quick-load branch always closes the handle.
		b = True

		' Space pre-sizes the string, so this binary read takes exactly HEADER_LEN characters; the
		' licensee name is cut from this text further down.
		TempStr = Space(HEADER_LEN)
		FileGet(intFHandle, TempStr, , False)
		' This Short is used as the second argument to AddIDs below before Temp2Byte is reused for
		' the sizes.
		FileGet(intFHandle, Temp2Byte)
		' SaveVersion is kept in the class field; the check near the end uses it to decide whether
		' the newer sections follow the lines.
		FileGet(intFHandle, SaveVersion)

		FileGet(intFHandle, intID)
		Me.Security.CustomerID = intID

		' A second id of zero means there is none, so AddIDs only runs for a nonzero value.
		FileGet(intFHandle, intID2)
		If intID2 <> 0 Then
			Me.Security.AddIDs(intID2, Temp2Byte, 0, "")
		End If

		' This 187-character block is read only to move past it; strHeader is overwritten before
		' anything uses it.
		strHeader = Space(187)
		FileGet(intFHandle, strHeader, , False)

		' The flags are stored first because IsLicensed, tested just below, depends on them.
		FileGet(intFHandle, lFlags)
		Me.Security.SetFlags(lFlags)

		FileGet(intFHandle, lDateTime)
		Me.Security.CRC = lDateTime

		' For licensed files the name comes from the fixed header text at LIC_OFFSET for
		' LIC_LENGTH characters, and it also becomes the first pattern source when at least one
		' pattern id exists.
		If Me.Security.IsLicensed Then
			Me.Security.LicensedTo = Mid(TempStr, LIC_OFFSET, LIC_LENGTH)
			If Me.Security.PatternIDCount > 0 Then
				Me.Security.PatternSource(0) = Me.Security.LicensedTo
			End If
		End If

		' Width and height are Shorts, and the pattern is sized from them before the quick-load
		' exit, so a quick load still knows its dimensions.
		FileGet(intFHandle, Temp2Byte)
		FileGet(intFHandle, Temp2Byte2)
		Resize(Temp2Byte, Temp2Byte2)
		FileGet(intFHandle, Temp2Byte)
		ClothCountX = Temp2Byte
		FileGet(intFHandle, Temp2Byte)
		ClothCountY = Temp2Byte

		FileGet(intFHandle, Temp2Byte)
		strHeader = Space(CInt(Temp2Byte))
		FileGet(intFHandle, strHeader, , False)
		Author = strHeader

		FileGet(intFHandle, Temp2Byte)
		strHeader = Space(CInt(Temp2Byte))
		FileGet(intFHandle, strHeader, , False)
		Copyright = strHeader

		FileGet(intFHandle, Temp2Byte)
		strHeader = Space(CInt(Temp2Byte))
		FileGet(intFHandle, strHeader, , False)
		Title = strHeader

		FileGet(intFHandle, Temp2Byte)
		strHeader = Space(CInt(Temp2Byte))
		FileGet(intFHandle, strHeader, , False)
		Fabric = strHeader

		FileGet(intFHandle, Temp2Byte)
		strHeader = Space(CInt(Temp2Byte))
		FileGet(intFHandle, strHeader, , False)
		Instructions = strHeader

		' A quick load reads only the header and text fields; the file is closed before the stitch
		' data is reached.
		If lQuickLoad Then
			If b Then
				Dim arrFileHandle(0) As Integer
				arrFileHandle(0) = intFHandle
				FileClose(arrFileHandle)
			End If
			LoadRel5Pattern = LoadStatus.QuickLoaded
			Exit Function
		Else

			Resize(lWidth, lHeight)
			ConfigureZoom(0)
			' The palette reads from the same open handle, and the stitch data is read from
			' wherever the palette read leaves the file position.
			myPalette.Load(lPath, intFHandle)

			' The grid is run-length coded: each run is a Short count, a symbol byte and a mode
			' byte. Runs cover the cells down each column in turn, so intY is the inner loop. File
			' coordinates and symbols are 1-based, which is why every call below subtracts 1.
			FileGet(intFHandle, StitchCount)
			FileGet(intFHandle, SaveSym)
			FileGet(intFHandle, SaveMode)
			' A run whose mode is NO_STITCH also gets NO_STITCH as its symbol, whatever the file
			' holds.
			If (SaveMode = NO_STITCH) Then SaveSym = NO_STITCH

			For intX = 1 To lWidth
				For intY = 1 To lHeight
					' Mode codes: 1 is full; 2 to 5 are three-quarter stitches at UL, UR, LL and
					' LR; 6 and 7 are half stitches; 9 to 12 are quarter stitches. 8, 13 to 16 and
					' NO_STITCH set nothing. Map7Type writes the same numbering.
					Select Case SaveMode
						Case NO_STITCH
						Case 1
							SetStitch(New aGridPoint(intX - 1, intY - 1), aStitch.stitchType.Full, SaveSym - 1)
						Case 2
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.ThreeQuarter, SaveSym - 1)
						Case 3
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.UpperRight), aStitch.stitchType.ThreeQuarter, SaveSym - 1)
						Case 4
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.LowerLeft), aStitch.stitchType.ThreeQuarter, SaveSym - 1)
						Case 5
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.LowerRight), aStitch.stitchType.ThreeQuarter, SaveSym - 1)
						Case 6
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.Half, SaveSym - 1)
						Case 7
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.LowerLeft), aStitch.stitchType.Half, SaveSym - 1)
						Case 8
						Case 9
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.Quarter, SaveSym - 1)
						Case 10
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.UpperRight), aStitch.stitchType.Quarter, SaveSym - 1)
						Case 11
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.LowerLeft), aStitch.stitchType.Quarter, SaveSym - 1)
						Case 12
							SetStitch(New aGridPoint(intX - 1, intY - 1, aGridPoint.subPoint.LowerRight), aStitch.stitchType.Quarter, SaveSym - 1)
						Case 13, 14, 15
						Case 16
					End Select
					' The next run is read only when the count reaches 0 before the last cell.
					' Example, a 3 by 2 grid with runs of 4 and 2: the first run covers columns 1
					' and 2, hits 0 at (2,2), which is not the last cell, so the second run is
					' read and fills column 3.
					StitchCount = StitchCount - 1
					If (StitchCount = 0 And ((intX <> lWidth) Or (intY <> lHeight))) Then
						FileGet(intFHandle, StitchCount)
						FileGet(intFHandle, SaveSym)
						FileGet(intFHandle, SaveMode)
						If (SaveMode = NO_STITCH) Then SaveSym = NO_STITCH
					End If
				Next intY
			Next intX

			' Extra stitches per square: an Integer count, then for each square 1-based Short x
			' and y and exactly four symbol/mode byte pairs. These use the combined corner stitch
			' types on a plain grid point, and unmatched modes leave a slot empty.
			FileGet(intFHandle, NumberLines)
			For i = 1 To NumberLines
				FileGet(intFHandle, DoubleX)
				FileGet(intFHandle, DoubleY)
				For j = 1 To 4
					FileGet(intFHandle, SaveSym)
					FileGet(intFHandle, SaveMode)
					Select Case SaveMode
						Case 1
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.Full, SaveSym - 1)
						Case 2
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.ULThreeQuarter, SaveSym - 1)
						Case 3
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.URThreeQuarter, SaveSym - 1)
						Case 4
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.LLThreeQuarter, SaveSym - 1)
						Case 5
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.LRThreeQuarter, SaveSym - 1)
						Case 6
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.ULHalf, SaveSym - 1)
						Case 7
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.LLHalf, SaveSym - 1)
						Case 8
						Case 9
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.ULQuarter, SaveSym - 1)
						Case 10
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.URQuarter, SaveSym - 1)
						Case 11
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.LLQuarter, SaveSym - 1)
						Case 12
							SetStitch(New aGridPoint(DoubleX - 1, DoubleY - 1), aStitch.stitchType.LRQuarter, SaveSym - 1)
						Case 13, 14, 15
						Case 16
					End Select
				Next j
			Next i

			' French knots: an Integer count, then for each knot x and y in 1-based half-square
			' units and a symbol byte. Every knot in this section gets the Normal style.
			FileGet(intFHandle, NumberLines)
			For i = 1 To NumberLines
				FileGet(intFHandle, DoubleX)
				FileGet(intFHandle, DoubleY)
				FileGet(intFHandle, SaveSym)
				TempFrenchKnot = New aFrenchKnot()
				' Converting to 0-based half-square units makes the square number the coordinate
				' divided by 2, and an odd value marks the middle of the square. Example: file
				' (4,3) becomes (3,2), giving X=1 with odd, Y=1 with even, so UpperMiddle of
				' square (1,1).
				DoubleX = DoubleX - 1
				DoubleY = DoubleY - 1
				If DoubleX Mod 2 = 0 Then
					TempFrenchKnot.thePoint.X = CInt(DoubleX / 2.0#)
					TmpLngVar = 0
				Else
					' Subtracting 1 first keeps the division exact; CInt would otherwise round a
					' .5 result to the even number.
					TempFrenchKnot.thePoint.X = CInt((DoubleX - 1) / 2.0#)
					TmpLngVar = 1
				End If

				If DoubleY Mod 2 = 0 Then
					TempFrenchKnot.thePoint.Y = CInt(DoubleY / 2.0#)
					TmpLngVarY = 0
				Else
					TempFrenchKnot.thePoint.Y = CInt((DoubleY - 1) / 2.0#)
					TmpLngVarY = 1
				End If

				' The two parities choose among four subpoints: both even is a corner, odd x is
				' the top middle, odd y is the left middle, and both odd is the centre. Together
				' these reach every half-square position.
				If (TmpLngVar = 0 And TmpLngVarY = 0) Then
					TempFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.UpperLeft
				ElseIf (TmpLngVar = 1 And TmpLngVarY = 0) Then
					TempFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.UpperMiddle
				ElseIf (TmpLngVar = 1 And TmpLngVarY = 1) Then
					TempFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.Center
				ElseIf (TmpLngVar = 0 And TmpLngVarY = 1) Then
					TempFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.CenterLeft
				End If

				TempFrenchKnot.thepaletteindex = SaveSym - 1
				TempFrenchKnot.theStyle = aFrenchKnot.KnotStyle.Normal
				Me.SetStitch(Me.theBackgroundGrid, TempFrenchKnot)
			Next i

			' Lines: an Integer count, then for each line the 1-based start x and y and start
			' subpoint, the 1-based end x and y and end subpoint, and a symbol. This is the same
			' order SaveRel7Pattern writes.
			FileGet(intFHandle, NumberLines)
			For i = 1 To NumberLines
				FileGet(intFHandle, DoubleX)
				FileGet(intFHandle, DoubleY)
				FileGet(intFHandle, LinePoint1)
				FileGet(intFHandle, LineX2)
				FileGet(intFHandle, LineY2)
				FileGet(intFHandle, LinePoint2)
				FileGet(intFHandle, SaveSym)
				TempLine = New aLine(DoubleX - 1, DoubleY - 1, LinePoint1, LineX2 - 1, LineY2 - 1, LinePoint2, SaveSym - 1, aLine.LineStyle.First)
				SetLine(TempLine)
			Next i

			' The styled-knot and line-style sections are read only for SaveVersion 50200 or
			' later, when SaveVersion is not the excluded value, and when data remains. Otherwise
			' the file is taken to end after the lines.
			If SaveVersion >= 50200 And SaveVersion <> &H20202020 And Not EOF(intFHandle) Then
				' Styled knots use the same position decoding as above plus a style byte. Styles 0
				' to 4 are mapped, and any other value leaves the style a new aFrenchKnot starts
				' with.
				FileGet(intFHandle, NumberLines)
				For i = 1 To NumberLines
					FileGet(intFHandle, DoubleX)
					FileGet(intFHandle, DoubleY)
					FileGet(intFHandle, SaveSym)
					FileGet(intFHandle, SaveMode)
					TempFrenchKnot = New aFrenchKnot()
					DoubleX = DoubleX - 1
					DoubleY = DoubleY - 1
					If DoubleX Mod 2 = 0 Then
						TempFrenchKnot.thePoint.X = CInt(DoubleX / 2.0#)
						TmpLngVar = 0
					Else
						TempFrenchKnot.thePoint.X = CInt((DoubleX - 1) / 2.0#)
						TmpLngVar = 1
					End If

					If DoubleY Mod 2 = 0 Then
						TempFrenchKnot.thePoint.Y = CInt(DoubleY / 2.0#)
						TmpLngVarY = 0
					Else
						TempFrenchKnot.thePoint.Y = CInt((DoubleY - 1) / 2.0#)
						TmpLngVarY = 1
					End If

					If (TmpLngVar = 0 And TmpLngVarY = 0) Then
						TempFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.UpperLeft
					ElseIf (TmpLngVar = 1 And TmpLngVarY = 0) Then
						TempFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.UpperMiddle
					ElseIf (TmpLngVar = 1 And TmpLngVarY = 1) Then
						TempFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.Center
					ElseIf (TmpLngVar = 0 And TmpLngVarY = 1) Then
						TempFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.CenterLeft
					End If

					TempFrenchKnot.thepaletteindex = SaveSym - 1
					Select Case SaveMode
						Case 0
							TempFrenchKnot.theStyle = aFrenchKnot.KnotStyle.Normal
						Case 1
							TempFrenchKnot.theStyle = aFrenchKnot.KnotStyle.HorizontalOval
						Case 2
							TempFrenchKnot.theStyle = aFrenchKnot.KnotStyle.UpperLeftDiag
						Case 3
							TempFrenchKnot.theStyle = aFrenchKnot.KnotStyle.VerticalOval
						Case 4
							TempFrenchKnot.theStyle = aFrenchKnot.KnotStyle.UpperRightDiag
					End Select
					SetStitch(Me.theBackgroundGrid, TempFrenchKnot)
				Next i

				' Line style table: an Integer count of Short and byte pairs, each handed to
				' ChangeLineStyle.
				FileGet(intFHandle, NumberLines)
				For i = 1 To NumberLines
					FileGet(intFHandle, Temp2Byte)
					FileGet(intFHandle, SaveMode)
					Me.theBackgroundGrid.ChangeLineStyle(Temp2Byte, SaveMode)
				Next i
			End If

			Dim intArr(0) As Integer
			intArr(0) = intFHandle
			FileClose(intArr)

			' Both modified flags are cleared after loading, so a freshly loaded pattern does not
			' count as changed.
			lModified = False

			Me.theBackgroundGrid.Modified = False
			LoadRel5Pattern = 0
		End If
		Catch
			FileClose(intFHandle)
			Throw
		End Try

	End Function
	''' <summary>
	''' Chooses an embedded bitmap by lver (7, 6, 5, or a generic one for any other value) and draws
	''' it centred in theThumb, scaled down to fit but never enlarged. Example: a 100x80 thumb and a
	''' 200x100 source give zoom min(0.5, 0.8) = 0.5, so the image is drawn 100x50 at (0,15).
	''' </summary>
	Private Sub BuildNon8Thumbnail(ByVal lver As Integer)
		Dim lGridImageArea As System.Drawing.Rectangle
		Dim fZoom As Double
		Dim gsfxImage As System.Drawing.Graphics
		Dim lSourceArea As System.Drawing.Rectangle
		Dim pcsThumb As System.Drawing.Bitmap

		Select Case lver
			Case 7
				pcsThumb = GetEmbeddedBitmap("PCS7Thumb.bmp")
			Case 6
				pcsThumb = GetEmbeddedBitmap("PCS6Thumb.bmp")
			Case 5
				pcsThumb = GetEmbeddedBitmap("PCS5Thumb.bmp")
			Case Else
				pcsThumb = GetEmbeddedBitmap("PCSPat.bmp")

		End Select

		gsfxImage = Graphics.FromImage(theThumb)
		gsfxImage.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

		' Clearing to transparent keeps the margins around the centred image transparent.
		gsfxImage.Clear(Color.FromKnownColor(KnownColor.Transparent))

		lGridImageArea.X = 0
		lGridImageArea.Y = 0
		lGridImageArea.Width = theThumb.Width
		lGridImageArea.Height = theThumb.Height

		' The / operator divides in Double, so the ratios keep their fractions; capping at 1 stops
		' small sources from being enlarged.
		fZoom = Math.Min(lGridImageArea.Width / pcsThumb.Width, lGridImageArea.Height / pcsThumb.Height)
		If fZoom > 1 Then
			fZoom = 1
		End If

		lSourceArea.Width = CInt(fZoom * pcsThumb.Width)
		lSourceArea.Height = CInt(fZoom * pcsThumb.Height)
		' Integer division centres the image; an odd pixel left over goes to the right or bottom
		' margin.
		lSourceArea.X = lGridImageArea.X + ((lGridImageArea.Width - lSourceArea.Width) \ 2)
		lSourceArea.Y = lGridImageArea.Y + ((lGridImageArea.Height - lSourceArea.Height) \ 2)

		gsfxImage.DrawImage(pcsThumb, lSourceArea)

		gsfxImage.Dispose()

	End Sub
	''' <summary>
	''' For each pattern id, DesignerID picks an override. Code 1 sets every palette entry's default
	''' symbol font to a fixed name and sets grid and line widths. Code 99 sets a different font.
	''' Code 2 turns off mapping. Other codes do nothing. When several ids match, the later one in
	''' loop order wins for the settings they share.
	''' </summary>
	Private Sub ApplyDesignerOverrides()
		' This local hides the class field of the same name; it only holds the palette's flag, so
		' the pattern's own modified state is untouched.
		Dim lModified As Boolean
		Dim intLoop, intLoop2 As Integer

		' The palette's Modified flag is saved first and restored after the font changes, so the
		' overrides alone do not mark the palette as changed.
		lModified = myPalette.Modified

		For intLoop = 0 To Me.Security.PatternIDCount - 1
			Select Case CShort(Me.Security.DesignerID(intLoop))

				Case 1
					For intLoop2 = 0 To myPalette.EntryCount - 1
						myPalette.Entry(intLoop2).SymbolSettings(aStitch.StitchStyle.Def).TheFontName = "PatMak9c"
					Next intLoop2

					lBoldGridLineWidth = 10
					lNormalGridLineWidth = 5
					myPalette.DefaultLineWidth = 20
					myPalette.Modified = lModified

				Case 99
					For intLoop2 = 0 To myPalette.EntryCount - 1
						myPalette.Entry(intLoop2).SymbolSettings(aStitch.StitchStyle.Def).TheFontName = "EMS Stitch Symbols"
					Next intLoop2
					myPalette.Modified = lModified

				Case 2
					Me.Security.AllowMapping = False
			End Select
		Next intLoop

	End Sub

	''' <summary>
	''' Returns 0 to allow the load, 101 for a customer id problem, or 106 when pattern libraries
	''' are unregistered. Files that are not licensed return 0 at once. PCStitch_Pro_3.Security is
	''' the program's own security state, while Me.Security holds what was read from the file.
	''' </summary>
	Private Function CheckSecurity() As Integer
		Dim intLoop As Integer
		Dim strPatternLibs, strFontsToInstall As String
		Dim fNoCDs As frmNoPatternCDs
		Dim fRegister As frmPolRegister
		If Not Me.Security.IsLicensed Then
			CheckSecurity = 0
			Exit Function
		ElseIf PCStitch_Pro_3.Security.GetCustomerID = 0 Then
			CheckSecurity = 101
			Exit Function
		ElseIf Me.Security.CustomerID = -2 Then
			strPatternLibs = ""
			strFontsToInstall = ""
			For intLoop = 0 To Me.Security.PatternIDCount - 1
				If Not PCStitch_Pro_3.Security.IsPatternRegistered(Me.Security.PatternID(intLoop), strFontsToInstall) Then
					strPatternLibs = strPatternLibs & Me.Security.PatternSource(intLoop) & vbNewLine
				End If
			Next intLoop
			If strPatternLibs <> "" Then
				If Not DispableLoadMessages Then
					fNoCDs = New frmNoPatternCDs
					fNoCDs.txtPatternLibraries.Text = strPatternLibs
					ShowPCSDialog(fNoCDs)
					fNoCDs.Dispose()
				End If
				CheckSecurity = 106
				Exit Function
			Else
				Me.Security.PatternSource(0) = Me.Security.LicensedTo
				Me.Security.LicensedTo = PCStitch_Pro_3.Security.strGetPatternRegistryName
			End If
		ElseIf PCStitch_Pro_3.Security.GetCustomerID <> Me.Security.CustomerID And Me.Security.CustomerID <> 0 And Me.Security.CustomerID <> &H20202020 Then
			If Not DispableLoadMessages Then
				If blnLimitedUser() Then
					PCStitchError("Limited Users do not have permission to register PatternsOnline.com patterns.", MsgBoxStyle.Exclamation)
				Else
					fRegister = New frmPolRegister
					fRegister.PatCustomerID = Me.Security.CustomerID
					fRegister.PatCustomerName = Me.Security.LicensedTo.Trim
					fRegister.PatPatternID = Me.Security.PatternID(0)
					ShowPCSDialog(fRegister)
					fRegister.Dispose()
				End If
			End If
			If PCStitch_Pro_3.Security.GetCustomerID <> Me.Security.CustomerID Then
				CheckSecurity = 101
				Exit Function
			End If
		End If
		CheckSecurity = 0
	End Function

	''' <summary>
	''' Splits the header on spaces and compares the numeric value of the second word with the
	''' running assembly's file major version. It returns True only when the file's number is
	''' higher. Fewer than two words gives False. Val turns non-numeric text into 0. Example: "A 4
	''' B" against major 3 gives True.
	''' </summary>
	Private Function CheckForMajorUpdate(ByVal strHeader As String) As Boolean
		Dim vstring() As String
		Dim strAssemblyLocation As String

		vstring = Split(strHeader, " ", , CompareMethod.Binary)

		If UBound(vstring) < 1 Then
			CheckForMajorUpdate = False
			Exit Function
		Else
			strAssemblyLocation = System.Reflection.Assembly.GetExecutingAssembly.Location
			If Val(vstring(1)) > System.Diagnostics.FileVersionInfo.GetVersionInfo(strAssemblyLocation).FileMajorPart Then
				CheckForMajorUpdate = True
			Else
				CheckForMajorUpdate = False
			End If
		End If

	End Function
	''' <summary>
	''' For intFileVersion below 2, the minor number is (intVersion Mod 10000) \ 100, compared with
	''' the assembly's minor version. Example: 50200 gives 200 \ 100 = 2. Values above 2 always
	''' return True, and exactly 2 returns False.
	''' </summary>
	Private Function CheckForMinorUpdate(ByVal intVersion As Integer, ByVal intFileVersion As Integer) As Boolean
		Dim intMinorVer As Integer

		If intFileVersion < 2 Then
			intMinorVer = CInt(((intVersion Mod 10000) \ 100))
			If intMinorVer > System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart Then
				CheckForMinorUpdate = True
			Else
				CheckForMinorUpdate = False
			End If
		ElseIf intFileVersion > 2 Then
			CheckForMinorUpdate = True
			Exit Function
		Else
			CheckForMinorUpdate = False
		End If

	End Function
	''' <summary>
	''' Returns the first stitch on square (x,y) as a 1-based palette index and a Map7Type code.
	''' Beads and French knots are excluded because SaveRel7Pattern writes them separately. The 2nd
	''' to 5th stitches go into one DupStitch_7 record with 1-based coordinates; any beyond the
	''' fifth are not written. An empty square gives NO_STITCH for both values and no record.
	''' </summary>
	Private Sub GetRel7Stitch(ByVal x As Integer, ByVal y As Integer, ByRef PalIdx As Byte, ByRef Stype As Byte, ByVal DupStitches As Collection)
		Dim Stitches As System.Collections.ArrayList
		Dim gp As aGridPoint
		Dim i As Integer
		Dim STForBackstitch As aStitch
		Dim DupStitchEntry As DupStitch_7

		gp = New aGridPoint(x, y)
		Stitches = theBackgroundGrid.GetStitches(gp)
		If Not Stitches Is Nothing Then
			i = 0
			' The index is not advanced after RemoveAt, because removal shifts the next item into
			' position i.
			Do While i < Stitches.Count
				STForBackstitch = CType(Stitches.Item(i), aStitch)
				If STForBackstitch.theType = aStitch.stitchType.Bead Or STForBackstitch.theType = aStitch.stitchType.FrenchKnot Then
					Stitches.RemoveAt(i)
				Else
					i = i + 1
				End If
			Loop
			If Stitches.Count = 0 Then
				Stitches = Nothing
			End If
		End If

		If Stitches Is Nothing Then
			PalIdx = NO_STITCH 'Chr(255)
			Stype = NO_STITCH 'Chr(255)
		Else
			STForBackstitch = CType(Stitches.Item(0), aStitch)
			If STForBackstitch.theType = aStitch.stitchType.Bead Or STForBackstitch.theType = aStitch.stitchType.FrenchKnot Then
				PalIdx = NO_STITCH
				Stype = NO_STITCH
			Else
				PalIdx = CByte(STForBackstitch.PaletteIndex + 1)
				Stype = Map7Type(STForBackstitch.theType)
			End If

			' Every type slot is preset to NO_STITCH, so slots left unfilled read back as empty.
			' Example: three stitches fill slots 1 and 2, and slots 3 and 4 stay NO_STITCH.
			If Stitches.Count > 1 Then
				DupStitchEntry = New DupStitch_7()
				DupStitchEntry.Stype1 = NO_STITCH
				DupStitchEntry.Stype2 = NO_STITCH
				DupStitchEntry.Stype3 = NO_STITCH
				DupStitchEntry.Stype4 = NO_STITCH
				DupStitchEntry.x = CShort(x + 1)
				DupStitchEntry.y = CShort(y + 1)

				STForBackstitch = CType(Stitches.Item(1), aStitch)
				DupStitchEntry.PalIdx1 = CByte(STForBackstitch.PaletteIndex + 1)
				DupStitchEntry.Stype1 = Map7Type(STForBackstitch.theType)
				If Stitches.Count > 2 Then
					STForBackstitch = CType(Stitches.Item(2), aStitch)
					DupStitchEntry.PalIdx2 = CByte(STForBackstitch.PaletteIndex + 1)
					DupStitchEntry.Stype2 = Map7Type(STForBackstitch.theType)
					If Stitches.Count > 3 Then
						STForBackstitch = CType(Stitches.Item(3), aStitch)
						DupStitchEntry.PalIdx3 = CByte(STForBackstitch.PaletteIndex + 1)
						DupStitchEntry.Stype3 = Map7Type(STForBackstitch.theType)
					End If
					If Stitches.Count > 4 Then
						STForBackstitch = CType(Stitches.Item(4), aStitch)
						DupStitchEntry.PalIdx4 = CByte(STForBackstitch.PaletteIndex + 1)
						DupStitchEntry.Stype4 = Map7Type(STForBackstitch.theType)
					End If
				End If

				DupStitches.Add(DupStitchEntry)
			End If
		End If

	End Sub
	''' <summary>
	''' Reverses the mode numbering that LoadRel5Pattern reads. Petite and quarter stitches share a
	''' code, so petites load back as quarters. Any type not listed, the full stitch included,
	''' becomes 1.
	''' </summary>
	Private Function Map7Type(ByVal st As aStitch.stitchType) As Byte
		Select Case st
			Case aStitch.stitchType.LLHalf
				Map7Type = 7
			Case aStitch.stitchType.LLPetite, aStitch.stitchType.LLQuarter
				Map7Type = 11
			Case aStitch.stitchType.LLThreeQuarter
				Map7Type = 4
			Case aStitch.stitchType.LRPetite, aStitch.stitchType.LRQuarter
				Map7Type = 12
			Case aStitch.stitchType.LRThreeQuarter
				Map7Type = 5
			Case aStitch.stitchType.ULHalf
				Map7Type = 6
			Case aStitch.stitchType.ULPetite, aStitch.stitchType.ULQuarter
				Map7Type = 9
			Case aStitch.stitchType.ULThreeQuarter
				Map7Type = 2
			Case aStitch.stitchType.URPetite, aStitch.stitchType.URQuarter
				Map7Type = 10
			Case aStitch.stitchType.URThreeQuarter
				Map7Type = 3
			Case Else
				Map7Type = 1
		End Select
	End Function

	''' <summary>
	''' Turns a grid point into 1-based half-square coordinates. Square*2+1 is the upper-left
	''' corner, and the subpoint adds 0, 1 or 2 on each axis. Example: LowerRight of square (3,5)
	''' gives (7+2, 11+2) = (9,13). UpperLeft and unlisted subpoints keep the base value.
	''' </summary>
	Private Sub GetRel7FKPoint(ByVal gp As aGridPoint, ByRef x As Short, ByRef y As Short)
		x = CShort((gp.X * 2) + 1)
		y = CShort((gp.Y * 2) + 1)

		Select Case gp.theGridPoint

			Case aGridPoint.subPoint.Center
				x = CShort(x + 1)
				y = CShort(y + 1)
			Case aGridPoint.subPoint.CenterLeft
				y = CShort(y + 1)
			Case aGridPoint.subPoint.CenterRight
				x = CShort(x + 2)
				y = CShort(y + 1)
			Case aGridPoint.subPoint.LowerLeft
				y = CShort(y + 2)
			Case aGridPoint.subPoint.LowerMiddle
				x = CShort(x + 1)
				y = CShort(y + 2)
			Case aGridPoint.subPoint.LowerRight
				x = CShort(x + 2)
				y = CShort(y + 2)
			Case aGridPoint.subPoint.UpperMiddle
				x = CShort(x + 1)
			Case aGridPoint.subPoint.UpperRight
				x = CShort(x + 2)
		End Select

	End Sub

	''' <summary>
	''' Writes the pattern in the release 7 layout that LoadRel7Pattern reads, its objects merged
	''' into the stitches. Stitch kinds go as Map7Type decides. Returns 0.
	''' </summary>
	Public Function SaveRel7Pattern(ByVal thePathName As String) As Integer
		' The work is done on a clone, so merging objects into the background leaves this pattern
		' unchanged; the clone is disposed in Finally.
		Dim thePat As aPattern = Clone()
		Dim strHeader As String = Replace(PCS_REL9PAT, "09", "7").PadRight(LIC_OFFSET - 1)
		Dim DupStitches As New Collection
		Dim PalIdx, Stype, LastIdx, LastType As Byte
		Dim RunCount As Short = 0
		Dim i, j As Integer
		Dim x, y As Short
		Dim fn As Integer = FreeFile()
		thePat.MergeAllObjectsToBackground()
		' The old file is deleted first because Binary mode writes over an existing file without
		' truncating it, which would leave old bytes after a shorter save.
		If IO.File.Exists(thePathName) Then Kill(thePathName)
		FileOpen(fn, thePathName, OpenMode.Binary, OpenAccess.Write)
		Try
			PutHeader(fn, strHeader, 70017)
			FilePut(fn, CShort(lWidth))
			FilePut(fn, CShort(lHeight))
			FilePut(fn, CShort(ClothCountX))
			FilePut(fn, CShort(ClothCountY))
			' The cloth colour is stored as a single RGB integer.
			FilePut(fn, RGB(ClothColor.R, ClothColor.G, ClothColor.B))
			' Each string is a Short length followed by its characters; "" & s turns Nothing into
			' an empty string, so zero characters are written for it.
			For Each s As String In New String() {Author, Copyright, Title, Fabric, Instructions, KeyWords, WebSite}
				FilePut(fn, CShort(Len(s)))
				FilePut(fn, "" & s, , False)
			Next
			FilePut(fn, CShort(myPalette.GetDefaultStrands(aStitch.StitchStyle.FullStitch)))
			FilePut(fn, CShort(myPalette.GetDefaultStrands(aStitch.StitchStyle.BackStitch)))
			thePat.myPalette.SaveVersion7("", fn)

			' Runs of like stitches, down each column in turn; the other stitches of a square follow.
			For i = 0 To lWidth - 1
				For j = 0 To lHeight - 1
					thePat.GetRel7Stitch(i, j, PalIdx, Stype, DupStitches)
					' The current run is flushed when the colour or type changes, or when it
					' reaches Short.MaxValue so the Short count cannot overflow. RunCount > 0
					' skips the flush on the very first cell. Runs are not cut at column ends,
					' which matches how LoadRel5Pattern spans columns.
					If RunCount > 0 And (PalIdx <> LastIdx Or Stype <> LastType Or RunCount = Short.MaxValue) Then
						FilePut(fn, RunCount)
						FilePut(fn, LastIdx)
						FilePut(fn, LastType)
						RunCount = 0
					End If
					LastIdx = PalIdx
					LastType = Stype
					RunCount = RunCount + 1
				Next
			Next
			' The last run is written after the loops, since a flush only happens when the next
			' cell differs.
			FilePut(fn, RunCount)
			FilePut(fn, LastIdx)
			FilePut(fn, LastType)
			' The extra-stitch record count is an Integer, followed by each DupStitch_7 structure
			' in the order GetRel7Stitch added them.
			FilePut(fn, DupStitches.Count)
			For Each theDup As DupStitch_7 In DupStitches
				FilePut(fn, theDup)
			Next

			' French knots and beads (style 5), at half-square positions.
			Dim KnotStyles() As aFrenchKnot.KnotStyle = {aFrenchKnot.KnotStyle.Normal, aFrenchKnot.KnotStyle.HorizontalOval, aFrenchKnot.KnotStyle.UpperLeftDiag, aFrenchKnot.KnotStyle.VerticalOval, aFrenchKnot.KnotStyle.UpperRightDiag}
			' One Integer counts knots and beads together, so both loops below must write exactly
			' that many entries; beads use style code 5.
			FilePut(fn, thePat.GetAllFrenchKnots().Count + thePat.GetAllBeads().Count)
			For Each theKnot As aFrenchKnot In thePat.GetAllFrenchKnots()
				GetRel7FKPoint(theKnot.thePoint, x, y)
				FilePut(fn, x)
				FilePut(fn, y)
				FilePut(fn, CByte(theKnot.thepaletteindex + 1))
				FilePut(fn, CByte(Math.Max(Array.IndexOf(KnotStyles, theKnot.theStyle), 0)))
			Next
			For Each theBead As aBead In thePat.GetAllBeads()
				GetRel7FKPoint(theBead.thePoint, x, y)
				FilePut(fn, x)
				FilePut(fn, y)
				FilePut(fn, CByte(theBead.thepaletteindex + 1))
				FilePut(fn, CByte(5))
			Next

			' Back stitch lines: both end points, then colour and style.
			Dim theLines As ArrayList = thePat.theBackgroundGrid.GetLinesOfType(aLine.aLineType.PatternLine)
			' A missing line list is replaced by an empty one, so a count of 0 is written. Each
			' line then writes two endpoints of 1-based x, 1-based y and subpoint as Shorts,
			' followed by a colour byte and a style byte.
			If theLines Is Nothing Then theLines = New ArrayList
			FilePut(fn, theLines.Count)
			For Each theLine As aLine In theLines
				For Each gp As aGridPoint In New aGridPoint() {theLine.Point1, theLine.Point2}
					FilePut(fn, CShort(gp.X + 1))
					FilePut(fn, CShort(gp.Y + 1))
					FilePut(fn, CShort(gp.theGridPoint))
				Next
				FilePut(fn, CByte(theLine.thepaletteindex + 1))
				FilePut(fn, CByte(theLine.theStyle))
			Next

			' The pattern ids after the first, which the header holds.
			FilePut(fn, Math.Max(Security.PatternIDCount - 1, 0))
			For i = 1 To Security.PatternIDCount - 1
				FilePut(fn, Security.PatternID(i))
				FilePut(fn, CShort(Len(Security.PatternSource(i))))
				FilePut(fn, "" & Security.PatternSource(i), , False)
			Next
		Finally
			' Finally closes the file and disposes the clone even when a write fails; a partly
			' written file stays on disk.
			FileClose(fn)
			thePat.Dispose()
		End Try
		Return 0
	End Function

#Region "Print options"
	' Each pattern keeps its own print settings; a new pattern starts from the printing options.
	' The options code the size as 2 = page count and 3 = SPI, the pattern as 2 = SPI and 3 = page count.
	Public Property PrintSizeOption As Integer = CInt(Choose(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintSizeOption).theNumber, 1, 3, 2, 4))
	''' <summary>
	''' Each setting is copied from the global option when the pattern is created, so later option
	''' changes do not reach existing patterns.
	''' </summary>
	Public Property PrintSizeSPI As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintSizeSPI).theNumber
	Public Property PrintSizeFitToPageCount As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.SizeFitToPageCount).theNumber
	Public Property PrintSizeOptimalSPI As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.OptimalSPI).theNumber
	Public Property PrintStitchesPrintAs As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.StitchesPrintAs).theNumber
	Public Property PrintLinesPrintAs As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LinesPrintAs).theNumber
	Public Property PrintInfoSheetPrint As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintInfoSheet).theBoolean
	Public Property PrintHeader As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.HeaderPrint).theBoolean
	Public Property PrintHeaderString As String = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.HeaderText).theString
	Public Property PrintFooter As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.FooterPrint).theBoolean
	Public Property PrintFooterString As String = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.FooterText).theString
	Public Property PrintCopyright As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintCopyright).theBoolean
	Public Property PrintGridPalette As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintGridPalette).theBoolean
	Public Property PrintGridPaletteLocation As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.GridPaletteLocation).theNumber
	Public Property PrintGridPalColor As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.GridPaletteColor).theBoolean
	Public Property PrintGridPalDesc As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.GridPaletteDesc).theBoolean
	Public Property PrintPageNumbers As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintPageNumbers).theBoolean
	Public Property PrintNoteIcons As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintNoteIcons).theBoolean
	Public Property PrintOverlap As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintPageOverlap).theBoolean
	Public Property PrintOverlapCount As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageOverlapCount).theNumber
	Public Property PrintGridLines As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintGridlines).theBoolean
	Public Property PrintLineNumbers As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PrintLineNumbers).theBoolean
	Public Property PrintPageMarginLeft As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageMarginLeft).theNumber
	Public Property PrintPageMarginRight As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageMarginRight).theNumber
	Public Property PrintPageMarginTop As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageMarginTop).theNumber
	Public Property PrintPageMarginBottom As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.PageMarginBottom).theNumber
	Public Property PrintHeaderMargin As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.HeaderMargin).theNumber
	Public Property PrintFooterMargin As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.FooterMargin).theNumber
	Public Property PrintGridPalMargin As Integer = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.GridPalMargin).theNumber
	Public Property PrintInfoSheetPrintLegend As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetPrintLegend).theBoolean
	Public Property PrintInfoSheetPrintInstructions As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetPrintInstructions).theBoolean
	Public Property PrintInfoSheetPrintNotes As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetPrintNotes).theBoolean
	Public Property PrintInfoSheetPrintInstNotes As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetPrintInstNotes).theBoolean
	Public Property PrintLegendColor As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LegendColor).theBoolean
	Public Property PrintLegendStrands As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LegendStrands).theBoolean
	Public Property PrintLegendManuKey As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LegendManuKey).theBoolean
	Public Property PrintLegendDescription As Boolean = PCStitchOptions.GetOption(PCStitchOptions.PCSOption.LegendDesc).theBoolean

	''' <summary>
	''' Writes the print options after the rest of the pattern, or reads them back when Reading.
	''' </summary>
	Private Sub FilePrintOptions(ByVal fn As Integer, ByVal Reading As Boolean)
		FilePrintOption(fn, Reading, PrintSizeOption)
		FilePrintOption(fn, Reading, PrintSizeSPI)
		FilePrintOption(fn, Reading, PrintSizeFitToPageCount)
		FilePrintOption(fn, Reading, PrintSizeOptimalSPI)
		FilePrintOption(fn, Reading, PrintStitchesPrintAs)
		FilePrintOption(fn, Reading, PrintLinesPrintAs)
		FilePrintOption(fn, Reading, PrintGridPaletteLocation)
		FilePrintOption(fn, Reading, PrintOverlapCount)
		FilePrintOption(fn, Reading, PrintPageMarginLeft)
		FilePrintOption(fn, Reading, PrintPageMarginRight)
		FilePrintOption(fn, Reading, PrintPageMarginTop)
		FilePrintOption(fn, Reading, PrintPageMarginBottom)
		FilePrintOption(fn, Reading, PrintHeaderMargin)
		FilePrintOption(fn, Reading, PrintFooterMargin)
		FilePrintOption(fn, Reading, PrintGridPalMargin)
		FilePrintOption(fn, Reading, PrintInfoSheetPrint)
		FilePrintOption(fn, Reading, PrintHeader)
		FilePrintOption(fn, Reading, PrintFooter)
		FilePrintOption(fn, Reading, PrintCopyright)
		FilePrintOption(fn, Reading, PrintGridPalette)
		FilePrintOption(fn, Reading, PrintGridPalColor)
		FilePrintOption(fn, Reading, PrintGridPalDesc)
		FilePrintOption(fn, Reading, PrintPageNumbers)
		FilePrintOption(fn, Reading, PrintNoteIcons)
		FilePrintOption(fn, Reading, PrintOverlap)
		FilePrintOption(fn, Reading, PrintGridLines)
		FilePrintOption(fn, Reading, PrintLineNumbers)
		FilePrintOption(fn, Reading, PrintInfoSheetPrintLegend)
		FilePrintOption(fn, Reading, PrintInfoSheetPrintInstructions)
		FilePrintOption(fn, Reading, PrintInfoSheetPrintNotes)
		FilePrintOption(fn, Reading, PrintInfoSheetPrintInstNotes)
		FilePrintOption(fn, Reading, PrintLegendColor)
		FilePrintOption(fn, Reading, PrintLegendStrands)
		FilePrintOption(fn, Reading, PrintLegendManuKey)
		FilePrintOption(fn, Reading, PrintLegendDescription)
		' The header and footer text go last through the DiskFuncs read and write pair, which use
		' their own string format.
		If Reading Then
			PrintHeaderString = DiskFuncs.ReadStringBytes(fn)
			PrintFooterString = DiskFuncs.ReadStringBytes(fn)
		Else
			DiskFuncs.WriteStringBytes(fn, PrintHeaderString)
			DiskFuncs.WriteStringBytes(fn, PrintFooterString)
		End If
	End Sub

	''' <summary>
	''' The properties are passed ByRef, so VB copies each value in and writes the result back after
	''' the call, which lets a read update the property.
	''' </summary>
	Private Sub FilePrintOption(ByVal fn As Integer, ByVal Reading As Boolean, ByRef theValue As Integer)
		If Reading Then FileGet(fn, theValue) Else FilePut(fn, theValue)
	End Sub

	Private Sub FilePrintOption(ByVal fn As Integer, ByVal Reading As Boolean, ByRef theValue As Boolean)
		If Reading Then FileGet(fn, theValue) Else FilePut(fn, theValue)
	End Sub
#End Region
End Class
