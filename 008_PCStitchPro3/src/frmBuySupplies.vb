' Builds a floss shopping list from the active pattern's palette, checks it with the shop server,
' and can send the chosen items to a web cart. On load, palette entries in use are written to a
' temp file and uploaded through frmUpload. The server's reply prices the known flosses and moves
' the unknown ones to a second list. intVariantIds carries each accepted entry's server variant ID
' from the load step to the buy step, which uploads the checked rows and opens the returned cart
' in a browser.
Imports PCStitch_Pro_3.PCStitchFuncs
Imports PCStitch_Pro_3.PCStitchOptions

Public Class frmBuySupplies

    ''' <summary>
    ''' Indexed by palette entry index, the same value kept in each row's Tag; it is filled only for
    ''' entries the server accepts, so the rest stay 0.
    ''' </summary>
    Private intVariantIds() As Int32

    ''' <summary>
    ''' Skeins to buy for a palette entry's FlossUsage (after CountStitches).
    ''' </summary>
    Friend Shared Function SkeinsFor(ByVal theUsage As Double) As Int32
        Dim lngStitchesPerSkein As Double
        lngStitchesPerSkein = GetOption(PCSOption.InchesPerSkein).theNumber / 10 * GetOption(PCSOption.StrandsPerSkein).theNumber * 0.8
        Return CInt(0.51 + theUsage / lngStitchesPerSkein)
    End Function

    Private Sub frmBuySupplies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim hndTempFile As Int32
        Dim i As Int32
        Dim itmFloss As ListViewItem
        Dim lngSkeinQty As Int32
        Dim tmpEntry As PaletteEntry
        Dim frmUpload As frmUpload
        Dim dlgResult As DialogResult
        Dim strLines() As String
        Dim strFields() As String
        Dim strData As String
        Dim strEntry As String
        Dim strMatch As String
        Dim lngPos As Int32

        Dim strTempfile As String = System.IO.Path.GetTempFileName
        strMatch = ""
        lngPos = InStr(lblEXSLink.Text, "Needlework Outlet")
        ' Stitch counting must run first, because the loop below reads each entry's FlossUsage and
        ' StitchCount.
        gActivePattern.CountStitches()

        On Error GoTo ERROR_HANDLER

        hndTempFile = FreeFile()
        FileOpen(hndTempFile, strTempfile, OpenMode.Output)

        ' Sized one past the last palette index, so that any index sent back by the server fits.
        ReDim intVariantIds(gActivePattern.thePalette.EntryCount)
        For i = 0 To gActivePattern.thePalette.EntryCount - 1
            tmpEntry = gActivePattern.thePalette.Entry(i)
            ' Palette entries with no usage and no stitches are left out of both the list and the
            ' upload.
            If (tmpEntry.FlossUsage <> 0 Or tmpEntry.StitchCount <> 0) Then
                strEntry = tmpEntry.Manufacturer.Trim() & " " & tmpEntry.theFloss.ManufacturerID.Trim() & " " & tmpEntry.theFloss.Description
                itmFloss = New ListViewItem(strEntry)
                itmFloss.Tag = i
                lngSkeinQty = SkeinsFor(tmpEntry.FlossUsage)
                itmFloss.SubItems.Add("")
                itmFloss.SubItems.Add(lngSkeinQty.ToString)
                lvFlosses.Items.Add(itmFloss)
                ' Each upload line is "index|key|id", with the ID in lowercase; the index is what
                ' the reply uses to match a row.
                strMatch = i.ToString() & "|" & tmpEntry.theFloss.ManufacturerKey.Trim() & "|" & tmpEntry.theFloss.ManufacturerID.Trim().ToLower()
                PrintLine(hndTempFile, strMatch)
            End If
        Next

        FileClose(hndTempFile)
        hndTempFile = 0

        frmUpload = New frmUpload
        frmUpload.StatusMessage = "Verifying Supply List"
        frmUpload.LocalFile = strTempfile
        frmUpload.HostName = GetOption(PCSOption.ShopHostName).theString
        frmUpload.HostPath = "/ordersupplies.aspx"
        ' The CHECKFLOSSES flag asks the server only to verify the list; nothing is added to a
        ' cart here.
        frmUpload.AddParam("CHECKFLOSSES", "YES")
        dlgResult = frmUpload.ShowDialog(Me)
        strData = frmUpload.ReturnData
        frmUpload.Close()
        frmUpload = Nothing
        System.IO.File.Delete(strTempfile)

        strLines = Split(strData, vbCrLf)
        For i = 0 To strLines.GetUpperBound(0)
            ' Reply lines are read as "index|flag|price|variantId". A line whose index matches no
            ' row changes nothing.
            strFields = Split(strLines(i), "|")

            For j As Integer = 0 To lvFlosses.Items.Count - 1
                If lvFlosses.Items(j).Tag.ToString() = strFields(0) Then
                    ' A "Y" flag prices the row, stores its variant ID for cmdBuyFlosses_Click and
                    ' checks it. Any other flag moves the row, with its skein quantity, to the
                    ' missing list.
                    If strFields(1) = "Y" Then
                        lvFlosses.Items(j).SubItems(1).Text = Format(strFields(2), "currency")
                        intVariantIds(CInt(strFields(0))) = CInt(strFields(3))
                        lvFlosses.Items(j).Checked = True
                    Else
                        itmFloss = New ListViewItem(lvFlosses.Items(j).Text)
                        itmFloss.SubItems.Add(lvFlosses.Items(j).SubItems(2))
                        lvMissingFlosses.Items.Add(itmFloss)
                        lvFlosses.Items.RemoveAt(j)
                        ' Removing an item shifts the later indices, so the inner loop stops at
                        ' once.
                        Exit For
                    End If
                End If
            Next
        Next

        If (lvMissingFlosses.Items.Count > 0) Then
            ' The form is made taller only when there are missing flosses to show.
            Me.Height = 611
        End If

        Exit Sub

ERROR_HANDLER:
        ' The error is reported and the temp file is closed if it is still open and then deleted.
        ' The lists keep whatever was filled before the error.
        PCStitchError(Err)
        If hndTempFile <> 0 Then FileClose(hndTempFile)
        System.IO.File.Delete(strTempfile)
    End Sub

    Private Sub cmdBuyFlosses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuyFlosses.Click
        Dim i As Int32
        Dim hndTempFile As Int32
        Dim frmUpload As frmUpload
        Dim dlgResult As DialogResult
        Dim strData As String
        Dim strEntry As String

        Dim strTempfile As String = System.IO.Path.GetTempFileName
        strEntry = ""
        On Error GoTo ERROR_HANDLER

        hndTempFile = FreeFile()
        FileOpen(hndTempFile, strTempfile, OpenMode.Output)

        For i = 0 To lvFlosses.Items.Count - 1
            ' Only checked rows are sent, one line each as "variantId|skein quantity".
            If lvFlosses.Items(i).Checked Then
                strEntry = intVariantIds(CInt(lvFlosses.Items(i).Tag)) & "|" & lvFlosses.Items(i).SubItems(2).Text
                PrintLine(hndTempFile, strEntry)
            End If
        Next

        FileClose(hndTempFile)

        frmUpload = New frmUpload
        frmUpload.LocalFile = strTempfile
        frmUpload.StatusMessage = "Adding Supplies to Cart"
        frmUpload.HostName = GetOption(PCSOption.ShopHostName).theString
        frmUpload.HostPath = "/ordersupplies.aspx"
        frmUpload.AddParam("BUYFLOSSES", "YES")
        dlgResult = frmUpload.ShowDialog(Me)
        strData = frmUpload.ReturnData
        frmUpload.Close()
        frmUpload = Nothing

        System.IO.File.Delete(strTempfile)

        ' A reply that reads as a nonzero number is taken as the cart ID. Otherwise no browser
        ' opens, but the form still closes.
        If Val(strData) <> 0 Then
            Dim strTarget As String = "http://" & GetOption(PCSOption.ShopHostName).theString & "/ordersupplies.aspx?CARTID=" & strData
            If optShowFabrics.Checked Then strTarget = strTarget & "&SHOWFABRIC=1"
            System.Diagnostics.Process.Start(strTarget)
        End If

        Me.Close()

        Exit Sub

ERROR_HANDLER:
        PCStitchError(Err)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub lblEXSLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblEXSLink.LinkClicked
        System.Diagnostics.Process.Start("http://" & GetOption(PCSOption.ShopHostName).theString)
    End Sub

    Private Sub frmBuySupplies_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim temp As AxXtremeSkinFramework.AxSkinFramework
        temp = PCStitchExecute.MainSkinFrameWork
        ' Skinning is applied only while the form is visible and a skin framework exists.
        If Me.Visible AndAlso Not temp Is Nothing Then
            temp.ApplyWindow(Me.Handle.ToInt32)
            Me.SkinChanged()
        End If
    End Sub

    Public Sub SkinChanged()
        Dim temp As AxXtremeSkinFramework.AxSkinFramework
        Dim bclBackColor As System.Drawing.Color
        Dim bclInactiveColor As System.Drawing.Color

        temp = PCStitchExecute.MainSkinFrameWork
        ' With no skin framework, the system Control colour is used as the back colour.
        If temp Is Nothing Then
            bclBackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
            bclInactiveColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Else
            temp.ApplyWindow(Me.Handle.ToInt32)
            bclBackColor = temp.GetColor(XtremeSkinFramework.XTPColorManagerColor.XPCOLOR_3DFACE)
            bclInactiveColor = temp.GetColor(XtremeSkinFramework.XTPColorManagerColor.XPCOLOR_HIGHLIGHT)
        End If
        Me.BackColor = bclBackColor
    End Sub
End Class
