Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports stdole
Partial Public Class aPattern
	Implements System.IDisposable
	
	''' <summary>
	''' Security gathers the customer ID, flags, CRC, licensee and pattern IDs that the loaders read
	''' from each file's header and ID list.
	''' </summary>
	Public Security As aPatternSecurity 'class to control issues related to distribution
	''' <summary>
	''' The format version read from the file header; LoadRel6Pattern compares it with thresholds to
	''' decide which trailing sections to read.
	''' </summary>
	Public SaveVersion As Integer
	Public Fabric As String
	Public Instructions As String
	Public KeyWords As String
	Public WebSite As String
	Public Copyright As String
	Public Author As String
	Public Title As String
	Public lPath As String
	''' <summary>
	''' When set, the loaders return LoadStatus.QuickLoaded right after the header text fields,
	''' without building the grid or reading any stitches.
	''' </summary>
	Private lQuickLoad As Boolean
	
	''' <summary>
	''' Used with Mid, which is 1-based, so characters 25 through 54 of the header block supply the
	''' licensee name.
	''' </summary>
	Private Const LIC_OFFSET As Integer = 25
	Private Const LIC_LENGTH As Integer = 30
	''' <summary>
	''' The stitch-type Byte value that marks an empty run; because run bytes are read as Byte, 255
	''' is the largest value they can hold.
	''' </summary>
	Private Const NO_STITCH As Integer = 255
	
	
	''' <summary>
	''' Reads a pattern in the release-7 binary layout, following the same section order as
	''' LoadRel6Pattern but adding cloth colour, keywords, web site, default strand counts, beads
	''' among the knots and an ID list read without a version check. It returns 0 on a full load or
	''' LoadStatus.QuickLoaded, closes a handle it opened itself, and leaves a parent's handle open
	''' after the last section.
	''' </summary>
	Private Function LoadRel7Pattern(Optional ByVal intParentFileNum As Integer = 0, Optional ByVal lngFileStart As Integer = 0) As Integer
		Dim lastStitchCount As Short
		Dim currentStitch As Byte
		Dim NumOfSame As Byte
		Dim lOffset As Integer
		Dim Version As Integer
		Dim Count2 As Integer
		Dim X As Integer
		Dim Y As Integer
		Dim PosX As Short
		Dim PosY As Short
		Dim I As Integer
		Dim G As Integer
		Dim Int As Integer
		Dim thisLine As aLine
		Dim subposx As Integer
		Dim subposy As Integer
		Dim RGBCount As Short
		Dim customerID As Integer
		Dim userID As Integer
		Dim licensee As String
		Dim licLen As Short
		Dim useStrands As Byte
		Dim lngStrands As Short
		Dim backStitchStrands As Short
		Dim bsStart As Short
		Dim bsHFlag As Short
		Dim bsColor As Short
		Dim bsWidth As Short
		Dim fLoadedFile As Boolean
		Dim newFrenchKnot As aFrenchKnot
		Dim newBead As aBead
		
		If intParentFileNum = 0 Then
			fLoadedFile = True
			Count2 = FreeFile
			FileOpen(Count2, lPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
			' The seek happens only for a file opened here and only when the start is positive; a
			' parent handle is read from wherever the caller left it.
			If lngFileStart > 0 Then
				Seek(Count2, lngFileStart)
			End If
		Else
			Count2 = intParentFileNum
			fLoadedFile = False
		End If


		Dim Licensed As String
		Dim FormatString As String
		
		Licensed = VB.Space(55)
		' A record number of -1 reads at the current position, and pre-sizing the string with
		' Space makes exactly 55 characters be consumed.
		FileGet(Count2, Licensed,  - 1, False)
		FileGet(Count2, RGBCount,  - 1)
		FileGet(Count2, SaveVersion,  - 1)

		FileGet(Count2, customerID,  - 1)
		FileGet(Count2, userID,  - 1)
		Security.CustomerID = customerID
		' With Option Strict Off the Integer converts to Boolean, so any nonzero userID registers
		' an ID.
		If userID Then
			Security.AddIDs(userID, RGBCount, 0, "")
		End If
		FormatString = VB.Space(187)
		FileGet(Count2, FormatString,  - 1, False)
		
		FileGet(Count2, Int,  - 1)
		Security.SetFlags(Int)
		FileGet(Count2, Int,  - 1)
		Security.CRC = Int
		If Security.IsLicensed Then
			Security.LicensedTo = Mid(Licensed, LIC_OFFSET, LIC_LENGTH)
			If Security.PatternIDCount > 0 Then 'Objects before a 9 didn't have ids... make the first one the original owner
				Security.PatternSource(0) = Security.LicensedTo
			End If
		End If
		
		' licLen serves as the Short scratch value for each header number: the width goes into
		' Version, the height into G, then come both cloth counts.
		FileGet(Count2, licLen,  - 1)
		Version = licLen
		FileGet(Count2, licLen,  - 1)
		G = licLen
		FileGet(Count2, licLen,  - 1)
		ClothCountX = licLen
		FileGet(Count2, licLen,  - 1)
		ClothCountY = licLen
		FileGet(Count2, Int,  - 1)
		' The Integer colour is passed to myPalette.SetupOldRGB together with I, X and Y, and the
		' values those hold afterwards become the red, green and blue of ClothColor at alpha 255.
		myPalette.SetupOldRGB(Int, I, X, Y)
		ClothColor = Color.FromArgb(255, I, X, Y)
		' Seven length-prefixed strings follow in fixed order, each a Short length and that many
		' characters, with KeyWords and WebSite after the five that LoadRel6Pattern reads.
		FileGet(Count2, licLen,  - 1)
		FormatString = VB.Space(licLen)
		FileGet(Count2, FormatString,  - 1, False)
		Author = "" & FormatString
		FileGet(Count2, licLen,  - 1)
		FormatString = VB.Space(licLen)
		FileGet(Count2, FormatString,  - 1, False)
		Copyright = "" & FormatString
		FileGet(Count2, licLen,  - 1)
		FormatString = VB.Space(licLen)
		FileGet(Count2, FormatString,  - 1, False)
		Title = "" & FormatString
		FileGet(Count2, licLen,  - 1)
		FormatString = VB.Space(licLen)
		FileGet(Count2, FormatString,  - 1, False)
		Fabric = "" & FormatString
		FileGet(Count2, licLen,  - 1)
		FormatString = VB.Space(licLen)
		FileGet(Count2, FormatString,  - 1, False)
		Instructions = "" & FormatString
		FileGet(Count2, licLen,  - 1)
		FormatString = VB.Space(licLen)
		FileGet(Count2, FormatString,  - 1, False)
		KeyWords = "" & FormatString
		FileGet(Count2, licLen,  - 1)
		FormatString = VB.Space(licLen)
		FileGet(Count2, FormatString,  - 1, False)
		WebSite = "" & FormatString

		' Two Short strand counts end the header: once the palette is loaded, the first becomes
		' the default for every cross-stitch style and knots, and the second for backstitch.
		FileGet(Count2, lngStrands,  - 1)
		FileGet(Count2, backStitchStrands,  - 1)
		
		' A quick load returns before Resize, so the width and height read above never reach the
		' grid, and the strand counts are dropped.
		If lQuickLoad Then
			If fLoadedFile Then
				Dim filesToClose(0) As Integer
				filesToClose(0) = Count2
				FileClose(filesToClose)
			End If
			LoadRel7Pattern = LoadStatus.QuickLoaded
			Return LoadRel7Pattern
		End If
		
		Resize(Version, G) 'make a new grid
		ConfigureZoom(0) 'get the zoom/scroll setup
		' The palette is read from the same handle at its current position, so this call must come
		' after the header and before the stitch runs.
		myPalette.Load(lPath, Count2)
		myPalette.SetDefaultStrands(aStitch.StitchStyle.FullStitch,lngStrands)
		myPalette.SetDefaultStrands(aStitch.StitchStyle.ThreeQuarter,lngStrands)
		myPalette.SetDefaultStrands(aStitch.StitchStyle.Quarter,lngStrands)
		myPalette.SetDefaultStrands(aStitch.StitchStyle.Petite,lngStrands)
		myPalette.SetDefaultStrands(aStitch.StitchStyle.Half,lngStrands)
		myPalette.SetDefaultStrands(aStitch.StitchStyle.Fnot, lngStrands)
		myPalette.SetDefaultStrands(aStitch.StitchStyle.BackStitch, backStitchStrands)
		
		'Get the stitches
		FileGet(Count2, lastStitchCount,  - 1)
		' The layout is the same run-length scheme as LoadRel6Pattern: a Short count, a Byte
		' colour and a Byte type, walked with Y fastest inside X.
		FileGet(Count2, currentStitch,  - 1)
		FileGet(Count2, useStrands,  - 1)
		If useStrands = NO_STITCH Then currentStitch = NO_STITCH
		For X = 1 To lWidth
            For Y = 1 To lHeight
                Select Case useStrands
                    Case NO_STITCH
                    Case 1 'full
                        SetStitch(New aGridPoint((X - 1),(Y - 1)), aStitch.stitchType.Full, currentStitch - 1)
                    Case 2 'upper left 3/4
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.UpperLeft), aStitch.stitchType.ThreeQuarter, currentStitch - 1)
                    Case 3 'upper right 3/4
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.UpperRight), aStitch.stitchType.ThreeQuarter, currentStitch - 1)
                    Case 4 'lower left 3/4
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.LowerLeft), aStitch.stitchType.ThreeQuarter, currentStitch - 1)
                    Case 5 'lower right 3/4
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.LowerRight), aStitch.stitchType.ThreeQuarter, currentStitch - 1)
                    Case 6 'Top 1/2
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.UpperLeft), aStitch.stitchType.Half, currentStitch - 1)
                    Case 7 'bottom 1/2
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.LowerLeft), aStitch.stitchType.Half, currentStitch - 1)
                    Case 8
                    Case 9 'upper left 1/4
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.UpperLeft), aStitch.stitchType.Quarter, currentStitch - 1)
                    Case 10 'upper right 1/4
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.UpperRight), aStitch.stitchType.Quarter, currentStitch - 1)
                    Case 11 'lower left 1/4
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.LowerLeft), aStitch.stitchType.Quarter, currentStitch - 1)
                    Case 12 'lower right 1/4
                        SetStitch(New aGridPoint((X - 1),(Y - 1), aGridPoint.subPoint.LowerRight), aStitch.stitchType.Quarter, currentStitch - 1)
                    Case 13
                    Case 14
                    Case 15
                    Case 16
                End Select
                lastStitchCount = lastStitchCount - 1
                ' This is the "not the last cell" test: for a 3 by 2 grid, the run that ends at
                ' (3, 2) triggers no further read, so the position stays at the petite section.
                If lastStitchCount = 0 And (X <> lWidth Or Y <> lHeight) Then
                    FileGet(Count2, lastStitchCount,  - 1)
                    FileGet(Count2, currentStitch,  - 1)
                    FileGet(Count2, useStrands,  - 1)
                    If useStrands = NO_STITCH Then currentStitch = NO_STITCH
                End If
            Next Y
        Next X

		'Get the Petite Stitches
		FileGet(Count2, lOffset,  - 1)
		' Each entry is an X and a Y Short plus four (colour, type) Byte pairs, all applied to
		' that cell; all four pairs are always read, so the stream stays aligned.
		For I = 1 To lOffset
			FileGet(Count2, PosX,  - 1)
			FileGet(Count2, PosY,  - 1)
			For G = 1 To 4
				FileGet(Count2, NumOfSame,  - 1)
				FileGet(Count2, useStrands,  - 1)
				Select Case useStrands
					Case 1 'full
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.Full, NumOfSame - 1)
					Case 2 'upper left 3/4
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.ULThreeQuarter, NumOfSame - 1)
                    Case 3 'upper right 3/4
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.URThreeQuarter, NumOfSame - 1)
                    Case 4 'lower left 3/4
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.LLThreeQuarter, NumOfSame - 1)
                    Case 5 'lower right 3/4
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.LRThreeQuarter, NumOfSame - 1)
                    Case 6 'Top 1/2
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.ULHalf, NumOfSame - 1)
                    Case 7 'bottom 1/2
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.LLHalf, NumOfSame - 1)
                    Case 8
                    Case 9 'upper left 1/4
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.ULQuarter, NumOfSame - 1)
                    Case 10 'upper right 1/4
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.URQuarter, NumOfSame - 1)
                    Case 11 'lower left 1/4
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.LLQuarter, NumOfSame - 1)
                    Case 12 'lower right 1/4
						SetStitch(New aGridPoint((PosX - 1),(PosY - 1)), aStitch.stitchType.LRQuarter, NumOfSame - 1)
                    Case 13
                    Case 14
                    Case 15
                    Case 16
			End Select
            Next G
        Next I

        'Get the frech knots
        FileGet(Count2, lOffset, -1)
        For I = 1 To lOffset
            FileGet(Count2, PosX, -1)
            FileGet(Count2, PosY, -1)
            FileGet(Count2, NumOfSame, -1)
            FileGet(Count2, useStrands, -1)
            newFrenchKnot = New aFrenchKnot
            PosX = PosX - 1
            PosY = PosY - 1
            ' Positions are 1-based half-cell units. For example, a stored 4 becomes 3, which is
            ' odd, giving cell 1 plus a half-cell offset on that axis.
            If ((PosX Mod 2) = 0) Then
                newFrenchKnot.thePoint.X = PosX / 2
                subposx = 0
            Else
                newFrenchKnot.thePoint.X = (PosX - 1) / 2
                subposx = 1
            End If
            If ((PosY Mod 2) = 0) Then
                newFrenchKnot.thePoint.Y = PosY / 2
                subposy = 0
            Else
                newFrenchKnot.thePoint.Y = (PosY - 1) / 2
                subposy = 1
            End If
            ' No offset gives UpperLeft, X only gives UpperMiddle, both give Center, and Y only
            ' gives CenterLeft.
            If ((subposx = 0) And (subposy = 0)) Then
                newFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.UpperLeft
            ElseIf ((subposx = 1) And (subposy = 0)) Then
                newFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.UpperMiddle
            ElseIf ((subposx = 1) And (subposy = 1)) Then
                newFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.Center
            ElseIf ((subposx = 0) And (subposy = 1)) Then
                newFrenchKnot.thePoint.theGridPoint = aGridPoint.subPoint.CenterLeft
            End If
            newFrenchKnot.thepaletteindex = NumOfSame - 1
            Select Case useStrands
                Case 0
                    newFrenchKnot.theStyle = aFrenchKnot.KnotStyle.Normal
                Case 1
                    newFrenchKnot.theStyle = aFrenchKnot.KnotStyle.HorizontalOval
                Case 2
                    newFrenchKnot.theStyle = aFrenchKnot.KnotStyle.UpperLeftDiag
                Case 3
                    newFrenchKnot.theStyle = aFrenchKnot.KnotStyle.VerticalOval
                Case 4
                    newFrenchKnot.theStyle = aFrenchKnot.KnotStyle.UpperRightDiag
            End Select
            ' Code 5 is not a knot shape: it creates a bead at the knot's computed point with the
            ' knot's palette index, and the knot itself is not placed. Codes above 5 keep the knot
            ' with its default style.
            If useStrands = 5 Then
                newBead = New aBead(newFrenchKnot.thePoint)
                newBead.thepaletteindex = newFrenchKnot.thepaletteindex
                SetStitch(theBackgroundGrid, newBead)

            Else
                SetStitch(theBackgroundGrid, newFrenchKnot)
            End If
        Next I


        'Get the lines
		FileGet(Count2, lOffset,  - 1)
		For I = 1 To lOffset
			FileGet(Count2, PosX,  - 1)
			FileGet(Count2, PosY,  - 1)
			FileGet(Count2, bsStart,  - 1)
			FileGet(Count2, bsHFlag,  - 1)
			FileGet(Count2, bsColor,  - 1)
			FileGet(Count2, bsWidth,  - 1)
			FileGet(Count2, NumOfSame,  - 1)
			FileGet(Count2, useStrands,  - 1)
			' The values are shifted the same way as in LoadRel6Pattern's line records: the first,
			' second, fourth and fifth Shorts and the colour Byte drop by one, the third and sixth
			' Shorts pass through, and the last Byte becomes the line style.
			thisLine = New aLine((PosX - 1), (PosY - 1),CType(bsStart, Short),(bsHFlag - 1), (bsColor - 1), CType(bsWidth,Short), (NumOfSame - 1), CType(useStrands, aLine.LineStyle))
			theBackgroundGrid.SetLine(thisLine)
		Next I
        ' This ID list is always read here. Each entry is an Integer ID, a Short length and that
        ' many characters, and only nonzero IDs are added to Security.
        FileGet(Count2, lOffset, -1)
        If lOffset <> 0 Then
            For I = 1 To lOffset
                FileGet(Count2, customerID, -1)
                FileGet(Count2, licLen, -1)
                licensee = VB.Space(licLen)
                FileGet(Count2, licensee, -1, False)
                If customerID Then
                    Security.AddIDs(customerID, 0, 0, licensee)
                End If
            Next
        End If
		If fLoadedFile Then 'if loaded as a file, close it
			Dim filesToClose(0) As Integer
			filesToClose(0) = Count2
			FileClose(filesToClose)
		End If
		' The flags are cleared so the loaded pattern starts out unmodified; a return value of 0
		' marks a full load.
		lModified = False
		theBackgroundGrid.Modified = False
		LoadRel7Pattern = 0
	End Function
End Class
