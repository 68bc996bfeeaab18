''' <summary>
''' Checks the DMC colour list shipped in the Flosses folder beside the assembly: it loads, finds
''' flosses by ID or by name, and gives Nothing for an unknown ID. A copy whose format version is
''' changed is refused with -10.
''' </summary>
Public Class ColorListTests

    Private Function ShippedList() As String
        Return IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ColorList).Assembly.Location), "Flosses", "DMC.col")
    End Function

    <Fact>
    Public Sub ShippedDmcListLoadsAndFindsAFloss()
        Dim theList As New ColorList
        Assert.Equal(0, theList.LoadFromFile(ShippedList()))
        Assert.Equal("DMC", theList.ListKey)
        Dim f As Floss = theList.GetFloss("310")
        Assert.NotNull(f)
        Assert.Equal("Black", f.Description.Trim)
        Assert.Equal(Color.Black.ToArgb, f.Color.ToArgb)
        Assert.NotNull(theList.GetFloss("White"))
        Assert.Null(theList.GetFloss("99999"))
        ' Mapping from an unknown family ZZZ gives an empty string.
        Assert.Equal("", New AvailableColors().GetMappedManuID("ZZZ", "310", "DMC"))
    End Sub

    <Fact>
    Public Sub ListOfAnotherFormatVersionIsRefused()
        Dim b() As Byte = IO.File.ReadAllBytes(ShippedList())
        ' Offset 33 is overwritten with 80000 so that only the version differs from the shipped
        ' file.
        BitConverter.GetBytes(80000).CopyTo(b, 33)
        Dim path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(path, b)
        Assert.Equal(-10, New ColorList().LoadFromFile(path))
        IO.File.Delete(path)
    End Sub

End Class
