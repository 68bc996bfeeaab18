''' <summary>
''' Tests the supply-ordering forms against a local shop process. The constructor asks the OS for a
''' free loopback port by opening a listener on port 0 and reading the port it gets. It then starts
''' python3 with the script and that port, and retries a TCP connect until the shop accepts. Every
''' test reaches the shop through the shared host field. Dispose kills the process and waits for it
''' to exit, so each test's shop ends with that test.
''' </summary>
Public Class SuppliesTests
    Implements IDisposable

    ' Each test talks to its own stand-in shop (stubs/shop/shop.py) on a free port of 127.0.0.1.
    Private shop As Process
    Private host As String

    Public Sub New()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        host = "127.0.0.1:" & CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim script As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/shop/shop.py")
        shop = Process.Start(New ProcessStartInfo("python3", """" & script & """ " & host.Split(":"c)(1)) With {.UseShellExecute = False, .RedirectStandardError = True})
        ' Up to 100 tries with 50 ms pauses give the shop about five seconds to start listening;
        ' after that the loop ends without raising anything.
        For i As Integer = 1 To 100
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", CInt(host.Split(":"c)(1)))
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(50)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        shop.Kill()
        shop.WaitForExit()
    End Sub

    ' Shows frmUpload without waiting on it and lets it post lines to the shop with the given request.
    Private Function Upload(ByVal request As String, ByVal ParamArray lines() As String) As frmUpload
        Dim file As String = IO.Path.GetTempFileName
        IO.File.WriteAllLines(file, lines)
        Dim frm As New frmUpload
        frm.HostName = host
        frm.HostPath = "/ordersupplies.aspx"
        frm.LocalFile = file
        frm.AddParam(request, "YES")
        frm.Show()
        Dim t As Date = Now.AddSeconds(20)
        ' The cancel button's caption turning to "Close" is the only completion signal. DoEvents
        ' keeps the form's messages flowing so the upload can progress, and the 20-second deadline
        ' stops a stuck upload from hanging the test.
        Do While frm.btnCancel.Text <> "Close" And Now < t
            Application.DoEvents()
        Loop
        IO.File.Delete(file)
        Return frm
    End Function

    <Fact>
    Public Sub SupplyListShowsTheShopsPriceAndSkeinsAndWhatItDoesNotCarry()
        Dim pat As New aPattern
        pat.Initialize(20, 20, 14, 14)
        pat.thePalette.ClearAllEntries()
        For Each k As String() In New String()() {New String() {"DMC", "310"}, New String() {"ANC", "403"}, New String() {"DMC", "321"}}
            Dim f As New Floss
            f.ManufacturerKey = k(0)
            f.ManufacturerID = k(1)
            pat.thePalette.AddEntry(f, False, False)
        Next
        ' Row 0 gets twenty stitches of entry 0 (DMC 310) and row 1 twenty of entry 1 (ANC 403).
        ' Entry 2 (DMC 321) is never stitched, and neither list is expected to show it.
        For x As Integer = 0 To 19
            pat.SetStitch(New aGridPoint(x, 0), aStitch.stitchType.Full, 0)
            pat.SetStitch(New aGridPoint(x, 1), aStitch.stitchType.Full, 1)
        Next
        gActivePattern = pat
        ' The option points at the local shop only while Show runs, so the form has to talk to the
        ' shop during Show. Finally restores the option even if Show throws.
        PCStitchOptions.SetOption(PCStitchOptions.PCSOption.ShopHostName, host)
        Dim frm As New frmBuySupplies
        Try
            frm.Show()
        Finally
            PCStitchOptions.SetOption(PCStitchOptions.PCSOption.ShopHostName, "www.needleworkoutlet.example")
        End Try
        Assert.True(frm.Enabled)
        Assert.Equal(1, frm.lvFlosses.Items.Count)
        Assert.Contains("310", frm.lvFlosses.Items(0).Text)
        Assert.Equal(Format("0.89", "currency"), frm.lvFlosses.Items(0).SubItems(1).Text)
        Assert.Equal("1", frm.lvFlosses.Items(0).SubItems(2).Text)
        Assert.True(frm.lvFlosses.Items(0).Checked)
        Assert.Equal(1, frm.lvMissingFlosses.Items.Count)
        Assert.Contains("403", frm.lvMissingFlosses.Items(0).Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CartReplyGivesTheCartIdAndNoErrorAndHidesTheForm()
        ' Each line is an id and a quantity separated by "|".
        Dim frm As frmUpload = Upload("BUYFLOSSES", "123|2", "456|1")
        Assert.Equal("1", frm.ReturnData)
        Assert.Equal("", frm.txtError.Text)
        Assert.False(frm.Visible)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ShopMessageWithoutDataIsShownAndTheFormStaysOpen()
        ' With no lines, an empty file is posted.
        Dim frm As frmUpload = Upload("BUYFLOSSES")
        Assert.Equal("No supplies were sent.", frm.txtError.Text)
        Assert.True(frm.Visible)
        frm.Dispose()
    End Sub

End Class
