Option Strict On

Imports Microsoft.VisualBasic.FileSystem
Imports System.Drawing.Drawing2D
Imports PCStitch_Pro_3.aStitch
Imports System.IO

Partial Public Class aPattern
    Implements IDisposable

#Region "I. Definitions"
    ' 1. Constants

    ' 2. Fields
#End Region

#Region "VIII. File Operations"
    Private Function LoadRel6Pattern(Optional ByVal intParentFileNum As Integer = 0, Optional ByVal lngFileStart As Integer = -1) As Integer
        Dim lVersion As Integer
        Dim lngVal As Integer
        Dim lPType As Short
        Dim lOpenTime As Integer
        Dim lReserved As Byte
        Dim lngIter As Integer
        Dim mgrHdl As Byte
        Dim bOpenHere As Boolean
        Dim intFileNum As Integer

        Dim lngStitchListCount As Integer
        Dim tmpStitchListValue As Byte
        Dim lngStitchListIndex As Integer

        Dim stitchhiGridXRecord As Integer
        Dim stitchhiGridYRecord As Integer
        Dim stitchSubHiGridXRecord As Short

        Dim shtVal As Short
        Dim lngWidth As Integer
        Dim lngHeight As Integer

        Dim theComment As String
        Dim strReserved As String

        Dim stitchGridXRecord As Short
        Dim stitchColorRecord As Short
        Dim stitchDimRecord As Byte
        Dim sEOLMarker As Byte
        Dim lineGridXStart As Short
        Dim lineGridYEnd As Short
        Dim lineGridYStart As Short
        Dim lineGridXEnd As Short
        Dim lineColorRecord As Byte
        Dim lineDimRecord As Byte
        Dim theFrenchTemp As aFrenchKnot

        Dim tmpLine As aLine
        Dim doubledGridX As Integer
        Dim doubledGridY As Integer
        Dim strTemp As String

        ' set defaults
        If intParentFileNum = 0 Then
            intFileNum = FreeFile()
            FileOpen(intFileNum, Me.lPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
            bOpenHere = True
        Else
            intFileNum = intParentFileNum
            bOpenHere = False
        End If

        If lngFileStart >= 0 Then Seek(intFileNum, CLng(lngFileStart))

        ' go to the start of the newly read in file
        ' start reading
        theComment = Space(HEADER_LEN)
        FileGet(intFileNum, theComment, , False) ' comment
        FileGet(intFileNum, lPType)               ' ptype
        FileGet(intFileNum, Me.SaveVersion) ' pversion - used for revision control
        ' The Integer after the save version is stored as the customer ID before any IDs are added
        ' to Security.
        FileGet(intFileNum, lVersion)
        Security.CustomerID = lVersion
        FileGet(intFileNum, lOpenTime)
        ' A zero value means no opening ID was stored, so nothing is registered; a nonzero one is
        ' added along with the pattern type Short read just before.
        If lOpenTime <> 0 Then
            Security.AddIDs(lOpenTime, lPType, 0, "")
        End If
        ' The 187-character block is read only to move the position past it; its contents are
        ' discarded.
        strReserved = Space(187)
        FileGet(intFileNum, strReserved, , False) ' storage space
        FileGet(intFileNum, lngVal)        ' set some generic flags
        Security.SetFlags(lngVal)
        FileGet(intFileNum, lngVal)        ' crc
        Security.CRC = lngVal
        If Security.IsLicensed = True Then
            ' Mid is 1-based, so with LIC_OFFSET 25 and LIC_LENGTH 30 this takes characters 25
            ' through 54 of the header block read at the start.
            Security.LicensedTo = Mid(theComment, LIC_OFFSET, LIC_LENGTH)
            If Security.PatternIDCount > 0 Then
                Security.PatternSource(0) = Security.LicensedTo
            End If
        End If
        ' Width and height are stored as Shorts and widened before Resize sizes the grid that the
        ' stitch runs fill cell by cell.
        FileGet(intFileNum, shtVal)
        lngWidth = shtVal
        FileGet(intFileNum, shtVal)
        lngHeight = shtVal
        Me.Resize(lngWidth, lngHeight)
        FileGet(intFileNum, shtVal) ' cloth count x
        Me.ClothCountX = shtVal
        FileGet(intFileNum, shtVal) ' cloth count y
        Me.ClothCountY = shtVal
        FileGet(intFileNum, shtVal) ' comment length
        strTemp = Space(shtVal)
        FileGet(intFileNum, strTemp, , False) ' comment
        Me.Author = strTemp
        FileGet(intFileNum, shtVal) ' comment length
        strTemp = Space(shtVal)
        FileGet(intFileNum, strTemp, , False) ' comment
        Me.Copyright = strTemp
        FileGet(intFileNum, shtVal) ' comment length
        strTemp = Space(shtVal)
        FileGet(intFileNum, strTemp, , False) ' comment
        Me.Title = strTemp
        FileGet(intFileNum, shtVal) ' comment length
        strTemp = Space(shtVal)
        FileGet(intFileNum, strTemp, , False) ' comment
        Me.Fabric = strTemp
        FileGet(intFileNum, shtVal) ' comment length
        strTemp = Space(shtVal)
        FileGet(intFileNum, strTemp, , False) ' comment
        Me.Instructions = strTemp

        ' A quick load stops here with only header data filled in, skipping palette, stitches,
        ' knots, lines and IDs; a parent handle stays open and positioned just after the
        ' Instructions text.
        If Me.lQuickLoad Then
            If bOpenHere = True Then
                Dim [handles](0) As Integer
                [handles](0) = intFileNum
                FileClose([handles])

            End If
            LoadRel6Pattern = LoadStatus.QuickLoaded
            Exit Function
        End If

        ' First set up the grid
        Me.Resize(Me.lWidth, Me.lHeight)
        ' Zoom is set up after the grid has been sized, so it works from the current lWidth and
        ' lHeight.
        Me.ConfigureZoom(0)

        ' load the palette
        myPalette.Load(Me.lPath, intFileNum)

        ' read the first run
        FileGet(intFileNum, stitchSubHiGridXRecord) ' run length

        ' Each run record is a Short cell count, then a Byte colour stored 1-based, then a Byte
        ' stitch type; the count of the first run was read just above.
        FileGet(intFileNum, mgrHdl) ' color
        FileGet(intFileNum, lReserved) ' stitch type

        ' Type NO_STITCH (255) marks an empty run, and the colour is set to the same marker so
        ' that no palette index is taken from it.
        If lReserved = NO_STITCH Then
            mgrHdl = NO_STITCH
        End If
        ' Runs cover the grid column by column, with Y moving fastest inside each X. For a 2 by 2
        ' grid, a first run of count 3, colour 5 and type 1 places full stitches with palette
        ' index 4 at (0,0), (0,1) and (1,0), and then the next run record is read for (1,1).
        For stitchhiGridXRecord = 1 To lWidth
            For stitchhiGridYRecord = 1 To lHeight
                ' Types 1 to 12 map to full, three-quarter, half and quarter stitches anchored at
                ' a cell corner; 8 and 13 to 16 place nothing but still use up their cells of the
                ' run.
                Select Case CInt(lReserved)
                    Case NO_STITCH
                        ' do nothing
                    Case 1
                        ' The loop counters are 1-based, so one is subtracted for the zero-based
                        ' grid point, and the stored colour likewise becomes a zero-based palette
                        ' index.
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1), aStitch.stitchType.Full, mgrHdl - 1)
                    Case 2
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.ThreeQuarter, mgrHdl - 1)
                    Case 3
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.UpperRight), aStitch.stitchType.ThreeQuarter, mgrHdl - 1)
                    Case 4
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.LowerLeft), aStitch.stitchType.ThreeQuarter, mgrHdl - 1)
                    Case 5
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.LowerRight), aStitch.stitchType.ThreeQuarter, mgrHdl - 1)
                    Case 6
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.Half, mgrHdl - 1)
                    Case 7
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.LowerLeft), aStitch.stitchType.Half, mgrHdl - 1)
                    Case 8
                    Case 9
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.UpperLeft), aStitch.stitchType.Quarter, mgrHdl - 1)
                    Case 10
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.UpperRight), aStitch.stitchType.Quarter, mgrHdl - 1)
                    Case 11
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.LowerLeft), aStitch.stitchType.Quarter, mgrHdl - 1)
                    Case 12
                        SetStitch(New aGridPoint(stitchhiGridXRecord - 1, stitchhiGridYRecord - 1, aGridPoint.subPoint.LowerRight), aStitch.stitchType.Quarter, mgrHdl - 1)
                    Case 13
                    Case 14
                    Case 15
                    Case 16
                End Select
                stitchSubHiGridXRecord = stitchSubHiGridXRecord - 1S
                ' A new run is read only when the current one is used up and cells remain, so
                ' after the last cell the position sits exactly at the start of the next section.
                If stitchSubHiGridXRecord = 0 And Not ((stitchhiGridXRecord = lWidth) And (stitchhiGridYRecord = lHeight)) Then
                    FileGet(intFileNum, stitchSubHiGridXRecord)
                    FileGet(intFileNum, mgrHdl)
                    FileGet(intFileNum, lReserved)
                    If lReserved = NO_STITCH Then
                        mgrHdl = NO_STITCH
                    End If
                End If
            Next stitchhiGridYRecord
        Next stitchhiGridXRecord

        ' we now have several lists of objects to deal with - load these as well

        ' first up, complete cross stitches
        FileGet(intFileNum, lngStitchListCount)
        ' Each entry is an X and a Y Short followed by exactly four (colour, type) Byte pairs, all
        ' applied to the same cell so that several partial stitches can share it; all four pairs
        ' are always read, even when a type places nothing, which keeps the stream aligned.
        For lngStitchListIndex = 1 To lngStitchListCount
            FileGet(intFileNum, stitchGridXRecord)
            FileGet(intFileNum, stitchColorRecord)
            lngIter = 1
            Do
                FileGet(intFileNum, stitchDimRecord)
                FileGet(intFileNum, sEOLMarker)
                Select Case CInt(sEOLMarker)
                    Case 1
                        ' Here the corner is carried by the stitch type itself (ULThreeQuarter and
                        ' so on) rather than by the grid point's sub-position as in the run
                        ' section.
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.Full, stitchDimRecord - 1)
                    Case 2
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.ULThreeQuarter, stitchDimRecord - 1)
                    Case 3
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.URThreeQuarter, stitchDimRecord - 1)
                    Case 4
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.LLThreeQuarter, stitchDimRecord - 1)
                    Case 5
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.LRThreeQuarter, stitchDimRecord - 1)
                    Case 6
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.ULHalf, stitchDimRecord - 1)
                    Case 7
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.LLHalf, stitchDimRecord - 1)
                    Case 8
                    Case 9
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.ULQuarter, stitchDimRecord - 1)
                    Case 10
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.URQuarter, stitchDimRecord - 1)
                    Case 11
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.LLQuarter, stitchDimRecord - 1)
                    Case 12
                        SetStitch(New aGridPoint(stitchGridXRecord - 1, stitchColorRecord - 1), aStitch.stitchType.LRQuarter, stitchDimRecord - 1)
                    Case 13
                    Case 14
                    Case 15
                    Case 16
                End Select
                lngIter = lngIter + 1
            Loop Until lngIter > 4
        Next lngStitchListIndex

        ' now French knots
        FileGet(intFileNum, lngStitchListCount)
        ' Knot positions are stored 1-based in half-cell units, so after one is subtracted, the
        ' even or odd test splits each axis into a whole cell plus an optional half-cell offset.
        For lngStitchListIndex = 1 To lngStitchListCount
            FileGet(intFileNum, stitchGridXRecord)
            FileGet(intFileNum, stitchColorRecord)
            FileGet(intFileNum, stitchDimRecord)
            theFrenchTemp = New aFrenchKnot
            stitchGridXRecord = CShort(stitchGridXRecord - 1)
            stitchColorRecord = CShort(stitchColorRecord - 1)
            ' For example, a stored X of 6 becomes 5, which is odd, giving cell X 2 with a
            ' half-cell offset; a stored Y of 3 becomes 2, which is even, giving cell Y 1 with no
            ' offset.
            If stitchGridXRecord Mod 2 = 0 Then
                ' even
                theFrenchTemp.thePoint.X = CInt(stitchGridXRecord / 2)
                doubledGridX = 0
            Else
                ' odd
                theFrenchTemp.thePoint.X = CInt((stitchGridXRecord - 1) / 2)
                doubledGridX = 1
            End If

            If stitchColorRecord Mod 2 = 0 Then
                ' even
                theFrenchTemp.thePoint.Y = CInt(stitchColorRecord / 2)
                doubledGridY = 0
            Else
                ' odd
                theFrenchTemp.thePoint.Y = CInt((stitchColorRecord - 1) / 2)
                doubledGridY = 1
            End If

            ' The two offsets choose one of four anchors: none gives UpperLeft, X only gives
            ' UpperMiddle, both give Center, and Y only gives CenterLeft; the example above lands
            ' on UpperMiddle of cell (2, 1).
            If doubledGridX = 0 And doubledGridY = 0 Then
                theFrenchTemp.thePoint.theGridPoint = aGridPoint.subPoint.UpperLeft
            ElseIf doubledGridX = 1 And doubledGridY = 0 Then
                theFrenchTemp.thePoint.theGridPoint = aGridPoint.subPoint.UpperMiddle
            ElseIf doubledGridX = 1 And doubledGridY = 1 Then
                theFrenchTemp.thePoint.theGridPoint = aGridPoint.subPoint.Center
            ElseIf doubledGridX = 0 And doubledGridY = 1 Then
                theFrenchTemp.thePoint.theGridPoint = aGridPoint.subPoint.CenterLeft
            End If

            ' Same 1-based to 0-based palette shift as the stitch sections.
            theFrenchTemp.thepaletteindex = stitchDimRecord - 1

            ' This list stores no style byte, so every knot read from it gets the Normal style.
            theFrenchTemp.theStyle = aFrenchKnot.KnotStyle.Normal
            Me.SetStitch(theBackgroundGrid, theFrenchTemp)
        Next lngStitchListIndex

        ' get our lines
        FileGet(intFileNum, lngStitchListCount)
        ' Each line record is six Shorts and two Bytes. The first, second, fourth and fifth Shorts
        ' and the colour Byte are shifted from 1-based to 0-based, the third and sixth Shorts pass
        ' through unchanged, and the last Byte is cast directly to aLine.LineStyle.
        For lngStitchListIndex = 1 To lngStitchListCount
            FileGet(intFileNum, stitchGridXRecord)
            FileGet(intFileNum, stitchColorRecord)
            FileGet(intFileNum, lineGridXStart)
            FileGet(intFileNum, lineGridYEnd)
            FileGet(intFileNum, lineGridYStart)
            FileGet(intFileNum, lineGridXEnd)
            FileGet(intFileNum, lineColorRecord)
            FileGet(intFileNum, lineDimRecord)
            tmpLine = New aLine(stitchGridXRecord - 1, stitchColorRecord - 1, CInt(lineGridXStart), lineGridYEnd - 1, lineGridYStart - 1, CInt(lineGridXEnd), lineColorRecord - 1, CType(lineDimRecord, aLine.LineStyle))
            Me.SetLine(tmpLine)
        Next lngStitchListIndex

        ' here we will be dealing with the generic point setting system
        ' will have to take GRID_DIVISOR into account here
        ' look for "x2" and divide by 2

        If Me.SaveVersion >= 50200 And Me.SaveVersion <> 538976288 Then
            ' also French knots - new style
            ' we will add a 3rd value to the
            ' end of each French knot
            FileGet(intFileNum, lngStitchListCount)
            ' This second knot list is present only for save versions of 50200 or later, other
            ' than the single value 538976288. Its entries match the first list, with a style Byte
            ' added at the end.
            For lngStitchListIndex = 1 To lngStitchListCount
                FileGet(intFileNum, stitchGridXRecord) ' x2
                FileGet(intFileNum, stitchColorRecord) ' x2

                FileGet(intFileNum, tmpStitchListValue)
                FileGet(intFileNum, sEOLMarker)

                theFrenchTemp = New aFrenchKnot
                stitchGridXRecord = CShort(stitchGridXRecord - 1)
                stitchColorRecord = CShort(stitchColorRecord - 1)
                If stitchGridXRecord Mod 2 = 0 Then
                    ' even
                    theFrenchTemp.thePoint.X = CInt(stitchGridXRecord / 2)
                    doubledGridX = 0
                Else
                    ' odd
                    theFrenchTemp.thePoint.X = CInt((stitchGridXRecord - 1) / 2)
                    doubledGridX = 1
                End If

                If stitchColorRecord Mod 2 = 0 Then
                    ' even
                    theFrenchTemp.thePoint.Y = CInt(stitchColorRecord / 2)
                    doubledGridY = 0
                Else
                    ' odd
                    theFrenchTemp.thePoint.Y = CInt((stitchColorRecord - 1) / 2)
                    doubledGridY = 1
                End If

                If doubledGridX = 0 And doubledGridY = 0 Then
                    theFrenchTemp.thePoint.theGridPoint = aGridPoint.subPoint.UpperLeft
                ElseIf doubledGridX = 1 And doubledGridY = 0 Then
                    theFrenchTemp.thePoint.theGridPoint = aGridPoint.subPoint.UpperMiddle
                ElseIf doubledGridX = 1 And doubledGridY = 1 Then
                    theFrenchTemp.thePoint.theGridPoint = aGridPoint.subPoint.Center
                ElseIf doubledGridX = 0 And doubledGridY = 1 Then
                    theFrenchTemp.thePoint.theGridPoint = aGridPoint.subPoint.CenterLeft
                End If

                ' The colour Byte becomes a zero-based palette index; the coordinate handling
                ' above is the same as in the first knot list.
                theFrenchTemp.thepaletteindex = tmpStitchListValue - 1

                ' Style codes 0 to 4 select a knot shape; any other code leaves theStyle as the
                ' new aFrenchKnot set it.
                Select Case CInt(sEOLMarker)
                    Case 0
                        theFrenchTemp.theStyle = aFrenchKnot.KnotStyle.Normal
                    Case 1
                        theFrenchTemp.theStyle = aFrenchKnot.KnotStyle.HorizontalOval
                    Case 2
                        theFrenchTemp.theStyle = aFrenchKnot.KnotStyle.UpperLeftDiag
                    Case 3
                        theFrenchTemp.theStyle = aFrenchKnot.KnotStyle.VerticalOval
                    Case 4
                        theFrenchTemp.theStyle = aFrenchKnot.KnotStyle.UpperRightDiag
                End Select
                Me.SetStitch(theBackgroundGrid, theFrenchTemp)
            Next lngStitchListIndex
        End If

        ' From save version 60300 the file ends with an ID list: a count, then per entry an
        ' Integer ID and a string read by DiskFuncs.SReadStringBytes, each added to Security.
        ' lVersion and lngStitchListIndex are reused to hold the count and the ID.
        If Me.SaveVersion >= 60300 Then
            FileGet(intFileNum, lVersion) ' id count
            If lVersion <> 0 Then
                Dim stitchGuid As String
                For lngIter = 1 To lVersion
                    FileGet(intFileNum, lngStitchListIndex)
                    stitchGuid = DiskFuncs.SReadStringBytes(intFileNum)
                    Security.AddIDs(lngStitchListIndex, 0, 0, stitchGuid)
                Next
            End If
        End If

        ' done!
        If bOpenHere = True Then
            ' Only a handle opened by this method is closed; a parent's handle is left open for
            ' the caller to read its next section.
            Dim [handles](0) As Integer
            [handles](0) = intFileNum
            FileClose([handles])
        End If

        ' Both flags are cleared so the just-loaded pattern starts out unmodified, whatever the
        ' setter calls above left them as.
        Me.lModified = False
        Me.theBackgroundGrid.Modified = False
        ' Zero signals a full load; the quick-load path returns LoadStatus.QuickLoaded instead.
        LoadRel6Pattern = 0 ' no errors
    End Function
#End Region

End Class
