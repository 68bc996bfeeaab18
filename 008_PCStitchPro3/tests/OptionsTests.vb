''' <summary>
''' Checks that PCStitchOptions writes values through to the INI file and reads numbers, lists and
''' yes/no values back as stored, including an option given by name.
''' </summary>
Public Class OptionsTests

    <Fact>
    Public Sub OptionWrittenIsReadBackFromTheIniFile()
        ' The width falls between 100 and 999 and varies by run, so a value left in the INI file
        ' is unlikely to pass.
        Dim width As Integer = 100 + CInt(DateTime.Now.Ticks Mod 900)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefPatWidth, width)
        Assert.Equal(width, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefPatWidth).theNumber)
        Assert.Equal(CStr(width), PCSRegistry.GetINIValue("Options", "DefPatWidth", ""))
    End Sub

    <Fact>
    Public Sub ListAndYesNoOptionsRoundTrip()
        Dim families As New ArrayList From {"DMC", "ANC"}
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.FlossMapFamilies, families)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.MapFlossFamilies, True)
        Assert.Equal(families, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.FlossMapFamilies).theList)
        Assert.True(PCStitchOptions.GetOption(PCStitchOptions.PCSOption.MapFlossFamilies).theBoolean)
        PCStitchOptions.SetOption("UnitTestRulers", "FALSE")
        ' The stored FALSE wins over the TRUE default passed to GetOption.
        Assert.False(PCStitchOptions.GetOption("UnitTestRulers", "TRUE").theBoolean)
    End Sub

End Class
