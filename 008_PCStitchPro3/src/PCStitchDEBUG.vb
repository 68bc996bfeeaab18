''' <summary>
''' Sends diagnostic text and images to a debug panel held in theDebugPanel, and opens two debug
''' windows as children of the main form. Every routine that writes to the panel returns at once
''' when theDebugPanel is Nothing, so these calls can stay in other code while no panel is open. An
''' exception while a debug window is being opened goes to PCStitchError and does not propagate.
''' </summary>
Module PCStitchDEBUG
	Public theDebugPanel As pnlDebug
	Sub OpenMarkDebug()
		Try
			Dim theDebugWin As frmDebugMark
			theDebugWin = New frmDebugMark
			theDebugWin.MdiParent = gfrmMainForm
			theDebugWin.Show()
			theDebugWin.Focus()
		Catch excep As Exception
			PCStitchError(excep, "")
		End Try
	End Sub

	Sub OpenTroyDebug()
		Try
			Dim theDebugWin As frmDebugTroy
			theDebugWin = New frmDebugTroy
			theDebugWin.MdiParent = gfrmMainForm
			theDebugWin.Show()
			theDebugWin.Focus()
		Catch excep As Exception
			PCStitchError(excep, "")
		End Try
	End Sub

	Sub DebugLabel(ByVal strMsg As String)
		If theDebugPanel Is Nothing Then Exit Sub

		theDebugPanel.lblInfo.Text = strMsg
		theDebugPanel.lblInfo.Refresh()
	End Sub

	Sub DebugInfo(ByVal lFunc As String, ByVal lText As String)
		Dim strBuff As New System.Text.StringBuilder

		If theDebugPanel Is Nothing Then Exit Sub

		' Text is shown as "function:message", for example "Load:done".
		strBuff.AppendFormat("{0}:{1}", lFunc, lText)
		theDebugPanel.SetMessage(strBuff.ToString)
	End Sub

	Sub DebugImage(ByVal thePic As Bitmap)
		Dim DrawRect As Drawing.Rectangle
		If thePic Is Nothing Then Exit Sub

		With DrawRect
			.X = 0
			.Y = 0
			.Width = thePic.Width
			.Height = thePic.Height
		End With
		DebugImage(thePic, DrawRect)
	End Sub

	Sub DebugImage(ByVal thePic As Bitmap, ByVal thearea As Rectangle)
		Dim theBG As SolidBrush
		Dim DrawHere As Graphics
		Dim h As System.Drawing.Drawing2D.HatchBrush
		If theDebugPanel Is Nothing Then Exit Sub

		theBG = New SolidBrush(Color.White)
		h = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Turquoise, Color.White)
		' Drawing goes straight onto the picture box through CreateGraphics, so it is not kept and
		' is gone the next time the control repaints.
		DrawHere = theDebugPanel.picImage.CreateGraphics
		Dim s As Rectangle
		With s
			.X = 0
			.Y = 0
			.Width = theDebugPanel.picImage.Width
			.Height = theDebugPanel.picImage.Height
		End With

		' A white fill goes down first, then a turquoise diagonal-cross hatch over it, so
		' transparent parts of the image show against the hatch; the image is drawn 10 pixels in
		' from the top-left corner.
		DrawHere.FillRectangle(theBG, s)
		DrawHere.FillRectangle(h, s)
		DrawHere.DrawImage(thePic, 10, 10)
		DrawHere.Dispose()
		h.Dispose()
		theBG.Dispose()
		' Besides the drawing, the bitmap is written to a fixed file path, and the label then
		' shows its size, for example "Size: 40x30".
		thePic.Save("C:\tmp\File.bmp")

		theDebugPanel.lblInfo.Text = "Size: " & thePic.Width & "x" & thePic.Height
	End Sub

	Sub DebugIcon(ByVal theIcon As Icon)
		Dim theBG As SolidBrush
		Dim DrawHere As Graphics
		Dim h As System.Drawing.Drawing2D.HatchBrush
		If theDebugPanel Is Nothing Then Exit Sub

		theBG = New SolidBrush(Color.White)
		h = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Turquoise, Color.White)
		DrawHere = theDebugPanel.picImage.CreateGraphics
		Dim s As Rectangle
		With s
			.X = 0
			.Y = 0
			.Width = theDebugPanel.picImage.Width
			.Height = theDebugPanel.picImage.Height
		End With

		DrawHere.FillRectangle(theBG, s)
		DrawHere.DrawIcon(theIcon, 0, 0)
		DrawHere.Dispose()
		h.Dispose()
		theBG.Dispose()
	End Sub

	Sub DebugPatLoc(ByVal x As Integer, ByVal y As Integer, ByVal gp As Integer, ByVal xP As Integer, ByVal yP As Integer)
		Dim strBuff As New System.Text.StringBuilder
		If theDebugPanel Is Nothing Then Exit Sub

		strBuff.AppendFormat("PatLoc: {0},{1},{2}", x, y, gp)
		theDebugPanel.lblGP.Text = strBuff.ToString

		' Setting Length to zero empties the builder so it can be reused for the second label.
		strBuff.Length = 0
		strBuff.AppendFormat("point: {0},{1}", xP, yP)
		theDebugPanel.lblP.Text = strBuff.ToString
	End Sub

	Sub DebugMsg(ByVal strMsg As String)
		' AppDebug returns False in every case, so this reports nothing.
		If AppDebug() Then PCStitchError(strMsg)
	End Sub

	Function AppDebug() As Boolean
		Dim theflag As Boolean
		theflag = False

		Return theflag
	End Function
End Module
