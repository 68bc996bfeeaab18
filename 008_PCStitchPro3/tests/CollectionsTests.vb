''' <summary>
''' Round-trips libraries, borders, custom stitches, stitched fonts and palette floss through files
''' written under a temporary folder. Each test then reads them back through a new collection or
''' object, so only what reached disk is checked. NewPattern builds small patterns with one palette
''' entry (DMC 310) and full stitches at the given points. HasStitch checks one cell of the
''' background grid. The constructor depends on the shared gFlossLists and creates it when it is
''' missing or has no DMC list.
''' </summary>
Public Class CollectionsTests

    ''' <summary>
    ''' The GUID keeps the folder apart from others; xUnit makes a new instance for each test, so
    ''' each test gets a folder of its own.
    ''' </summary>
    Private lDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "pcs-coll-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(lDir)
        ' AddEntry in NewPattern looks DMC up in gFlossLists, so the shared lists are rebuilt if
        ' another test left them unset or without that list.
        If gFlossLists Is Nothing OrElse gFlossLists.GetColorList("DMC") Is Nothing Then gFlossLists = New AvailableColors
    End Sub

    Private Function NewPattern(ByVal w As Integer, ByVal h As Integer, ByVal ParamArray pts As Point()) As aPattern
        Dim p As New aPattern
        p.Initialize(w, h, 14, 14)
        ' Every pattern from NewPattern has this single palette entry, DMC 310, before any stitch
        ' is set.
        p.thePalette.AddEntry(gFlossLists, "DMC", "310")
        For Each pt As Point In pts
            p.SetStitch(New aGridPoint(pt.X, pt.Y))
        Next
        Return p
    End Function

    Private Function HasStitch(ByVal p As aPattern, ByVal x As Integer, ByVal y As Integer) As Boolean
        ' A cell with nothing stitched gives Nothing here, so any list means something is there.
        Return p.theBackgroundGrid.GetStitches(New aGridPoint(x, y)) IsNot Nothing
    End Function

    <Fact>
    Public Sub PatternAddedToALibraryIsReadBack()
        Dim theLib As New aLibrary
        theLib.DefaultPath = lDir
        theLib.Title = "Flowers"
        theLib.Description = ""
        ' The empty library is saved first; AddPatternToLibrary then adds to it, and the reload
        ' through thePath reads that file.
        theLib.Save()
        Dim p As aPattern = NewPattern(12, 8, New Point(3, 2))
        p.Title = "Rose"
        theLib.AddPatternToLibrary(p)

        Dim back As New aLibrary
        ' Load returns 0 on success, and a fresh instance proves that title, entry and pattern all
        ' came from the file.
        Assert.Equal(0, back.Load(theLib.thePath))
        Assert.Equal("Flowers", back.Title)
        Assert.Equal(1, back.EntryCount)
        Assert.Equal("Rose", back.GetEntryInfo(0).Title)
        Dim q As aPattern = back.GetEntry(0, True)
        Assert.Equal(12, q.Width)
        Assert.True(HasStitch(q, 3, 2))
        Assert.Equal(aPattern.PatternType.LibraryPattern, q.thePatternType)
    End Sub

    <Fact>
    Public Sub BorderSavedIsListedLoadedAndApplied()
        Dim b As New aBorder
        b.Initialize()
        b.DefaultPath = lDir
        b.Title = "Vine"
        ' Of the six values, the first comes back as LeftWidth and the fifth as RepeatWidth below.
        b.Adjust(3, 3, 2, 2, 4, 4)
        b.theBorderPattern.SetStitch(New aGridPoint(1, 1))
        Assert.Equal(0, b.Save())

        Dim theBorders As New aBorderCollection
        ' With theBasePath on the temp folder, Load lists only the border saved there, so there is
        ' exactly one entry.
        theBorders.theBasePath = lDir
        theBorders.Load()
        Assert.Equal(1, theBorders.EntryCount)
        Assert.Equal("Vine", theBorders.GetEntry(0).Title)
        Dim back As aBorder = theBorders.GetCurrentBorder()
        Assert.Equal(3, back.LeftWidth)
        Assert.Equal(4, back.RepeatWidth)
        Assert.True(HasStitch(back.theBorderPattern, 1, 1))

        Dim p As aPattern = NewPattern(20, 20)
        ' Applying the reloaded border shows that the loaded data is usable, not just listed.
        p.ApplyBorder(back, True)
        Assert.True(p.HasBorder)
    End Sub

    <Fact>
    Public Sub CustomStitchAddedIsLoadedFromItsFolder()
        Dim cs As New aCustomStitch(NewPattern(10, 10, New Point(2, 2), New Point(3, 3)))
        cs.DefaultPath = lDir
        cs.Name = "Cross"
        Dim theStitches As New aCustomStitchCollection
        theStitches.theBasePath = lDir
        ' Add gives the stitch a non-empty ID and writes it under theBasePath, where the second
        ' collection finds it.
        theStitches.Add(cs)
        Assert.NotEqual("", cs.ID)

        Dim back As New aCustomStitchCollection
        back.theBasePath = lDir
        back.Load()
        Assert.Equal(1, back.EntryCount)
        Assert.Equal("Cross", back.CurrentStitch().Name)
        Assert.Equal(cs.ID, back.CurrentStitch().ID)
        ' Stitches at (2,2) and (3,3) span 2 columns and 2 rows, so the size reads 2 x 2.
        Assert.Equal("2 x 2", back.GetEntrySize(0))

        ' A new stitch of the same name gets a file of its own.
        Dim other As New aCustomStitch(NewPattern(10, 10, New Point(1, 1), New Point(5, 1)))
        other.DefaultPath = lDir
        other.Name = "Cross"
        theStitches.Add(other)
        ' Reloading the same collection replaces its entries rather than appending: the count is
        ' 2, not 3.
        back.Load()
        Assert.Equal(2, back.EntryCount)
        ' The two entries have no fixed order, so the 2 x 2 one may be either.
        Assert.Contains("2 x 2", {back.GetEntrySize(0), back.GetEntrySize(1)})
    End Sub

    <Fact>
    Public Sub StitchedFontSavedIsLoadedAndTypedByTheTextTool()
        Dim f As New aStitchedFont
        f.Initialize(CType(Nothing, Graphics))
        ' The font goes to the shared stitched-font folder, not lDir, and InitSettings below gets
        ' only its FontName; the random suffix keeps it apart from other fonts there.
        f.DefaultPath = GetStitchedFontPath()
        IO.Directory.CreateDirectory(f.DefaultPath)
        f.FontName = "Test" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' The first value comes back as MaxCharacterWidth.
        f.SetValues(6, 8, 2, True, False, False, "")
        Dim r As Rectangle = f.GetLetterLocation("B")
        ' One stitch is set inside B's cell, offset (2,3) from its corner.
        f.theFontPattern.SetStitch(New aGridPoint(r.X + 2, r.Y + 3))
        Try
            Assert.Equal(0, f.Save())
            Dim back As New aStitchedFont
            Assert.Equal(0, back.Initialize(f.FullFileName))
            Assert.Equal(f.FontName, back.FontName)
            Assert.Equal(6, back.MaxCharacterWidth)
            ' Trimming B's cell to its stitches leaves a width of 1, the single stitch set above.
            Assert.Equal(1, back.theFontPattern.theBackgroundGrid.GetTrimRect(back.GetLetterLocation("B")).Width)

            Dim run As New PCSText(NewPattern(30, 30))
            run.theFontType = PCSText.aFontType.StitchedFont
            run.InitSettings(f.FontName, "Arial", False, False, False, False, 8, PCSText.aFontAlingment.Left)
            ' Only B's cell was drawn, yet typing lower-case b must stitch something into the
            ' empty 30x30 pattern.
            run.ProcessKey("b"c)
            Assert.False(run.thePattern.IsEmpty)

            ' A file that is no stitched font is refused.
            Dim junk As String = IO.Path.Combine(lDir, "Junk.stf")
            IO.File.WriteAllText(junk, "not a stitched font")
            Assert.NotEqual(0, New aStitchedFont().Initialize(junk))
        Finally
            ' The font folder is shared and outlives lDir, so the file is removed even when an
            ' assert fails.
            IO.File.Delete(f.FullFileName)
        End Try
    End Sub

    <Fact>
    Public Sub FlossFromAColourListJoinsThePaletteAndTakesANewSymbol()
        Dim p As New aPattern
        p.Initialize(10, 10, 14, 14)
        Dim theList As ColorList = gFlossLists.GetColorList("DMC")
        ' The first floss of the DMC list is added by its list key and manufacturer ID.
        p.thePalette.AddEntry(gFlossLists, theList.ListKey, theList.GetFloss(0).ManufacturerID)
        Assert.Equal(1, p.thePalette.EntryCount)
        Dim pe As PaletteEntry = p.thePalette.Entry(0)
        Assert.Equal(theList.GetFloss(0).ManufacturerID, pe.theFloss.ManufacturerID)
        pe.SymbolSettings(aStitch.StitchStyle.Def).TheSymbolCharacter = "#"c
        ' A symbol set for the Def style is what the palette gives for FullStitch.
        Assert.Equal("#"c, p.thePalette.theSymbolChar(0, aStitch.StitchStyle.FullStitch))
    End Sub

End Class
