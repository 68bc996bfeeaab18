''' <summary>
''' Drives frmOptions as a user would. OpenOptions shows it at a chosen page; the tests set controls
''' and press OK or Cancel. They then read the stored options, or reopen the dialog to see the
''' values shown again. Options persist across tests, so the values are made to vary by run or are
''' set by the test itself first. The font test relies on ShellTests.WhenShown to accept the font
''' dialog that btnInfoSheetFont opens.
''' </summary>
Public Class OptionsDialogTests

    Private Function OpenOptions(Optional ByVal thePage As OptionGroupType = OptionGroupType.UNKNOWN) As frmOptions
        ' Other tests may set up the floss lists alone, without the colour lists the dialog fills.
        If gFlossLists Is Nothing OrElse gClothColorList.Count = 0 Then InitializePCStitch()
        Dim frm As New frmOptions
        ' UNKNOWN is passed when no page is asked for.
        frm.StartUpGroup = thePage
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub OkSavesEachKindOfValueAndTheDialogShowsItAgain()
        ' n runs from 21 to 70, so a value stored by an earlier run rarely matches and lets the
        ' test pass without OK saving anything.
        Dim n As Integer = 21 + CInt(DateTime.Now.Ticks Mod 50)
        ' The header font is set straight into storage to check that the dialog's label shows it.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.HeaderFontName, "Courier New")
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.HeaderFontSize, n)
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.HeaderFontStyle, FontStyle.Bold)
        Dim frm As frmOptions = OpenOptions()
        frm.txtDefBSWidth.Value = n
        ' Flipping the box changes it whatever was stored.
        frm.chkEmbedFonts.Checked = Not frm.chkEmbedFonts.Checked
        Dim embed As Boolean = frm.chkEmbedFonts.Checked
        frm.txtAuthor.Text = "Author " & n
        ' This picks the other of the first two colours: 0 becomes 1 and 1 becomes 0.
        frm.cmbClothColor.SelectedIndex = (frm.cmbClothColor.SelectedIndex + 1) Mod 2
        Dim cloth As Integer = CType(frm.cmbClothColor.SelectedItem, PCSComboColorItem).theColor.ToArgb
        frm.btnOK.PerformClick()
        Assert.Equal(n, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefBSLineWidth).theNumber)
        Assert.Equal(cloth, PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefClothColor).theNumber)

        frm = OpenOptions()
        Assert.Equal(n, CInt(frm.txtDefBSWidth.Value))
        Assert.Equal(embed, frm.chkEmbedFonts.Checked)
        Assert.Equal("Author " & n, frm.txtAuthor.Text)
        Assert.Equal(cloth, CType(frm.cmbClothColor.SelectedItem, PCSComboColorItem).theColor.ToArgb)
        ' The label reads size, name and style, e.g. 35 pt, Courier New (Bold).
        Assert.Equal(n & " pt, Courier New (Bold)", frm.lblHeaderFont.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub CancelKeepsTheStoredOptions()
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.DefaultCompany, "Kept")
        Dim frm As frmOptions = OpenOptions()
        frm.txtCompany.Text = "Changed"
        ' Cancel must drop the edited company text.
        frm.btnCancel.PerformClick()
        Assert.Equal("Kept", PCStitchOptions.GetOption(PCStitchOptions.PCSOption.DefaultCompany).theString)
    End Sub

    <Fact>
    Public Sub FontChoiceIsStoredByOkAndNotByCancel()
        ' No such font is installed, so the font dialog answers with another one.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.InfoSheetFontName, "No Such Font")
        Dim frm As frmOptions = OpenOptions(OptionGroupType.LegendOptions)
        ' The handler is set up before the click that opens the font dialog, and it accepts the
        ' dialog.
        ShellTests.WhenShown("Font", Sub(f) f.AcceptButton.PerformClick())
        frm.btnInfoSheetFont.PerformClick()
        ' The label shows the substitute font, not the stored name.
        Assert.DoesNotContain("No Such Font", frm.lblInfoSheetFont.Text)
        frm.btnCancel.PerformClick()
        ' Cancel leaves the stored name as it was.
        Assert.Equal("No Such Font", PCStitchOptions.GetOption(PCStitchOptions.PCSOption.InfoSheetFontName).theString)

        frm = OpenOptions(OptionGroupType.LegendOptions)
        ShellTests.WhenShown("Font", Sub(f) f.AcceptButton.PerformClick())
        frm.btnInfoSheetFont.PerformClick()
        Dim chosen As String = frm.lblInfoSheetFont.Text
        frm.btnOK.PerformClick()
        frm = OpenOptions()
        ' A fresh dialog shows the font chosen before OK, so OK stored it.
        Assert.Equal(chosen, frm.lblInfoSheetFont.Text)
        frm.Close()
    End Sub

End Class
