' Uploads one local file plus name/value parameters to a web host with Chilkat.Upload, showing
' progress, a cancel button and the server's reply. Callers set HostName, HostPath, LocalFile and
' StatusMessage and call AddParam before the form is shown. Load makes the form visible and starts
' Timer1, whose tick switches itself off and runs the blocking upload. During the upload, the
' abort-check event pumps window messages and honours Cancel, and the percent event drives the
' progress bar. The response is decoded as UTF-8 and parsed into ReturnData and a status message.
Imports Chilkat
Public Class frmUpload
  ''' <summary>
  ''' One form field sent with the upload, kept in myParams in the order it was added.
  ''' </summary>
  Private Class aParam
    Public Name As String = ""
    Public Value As String = ""
  End Class
  Public HostName As String
  Public HostPath As String
  Public LocalFile As String
  Public ReturnData As String
  Public StatusMessage As String
  Private WithEvents upload As Chilkat.Upload
  Private AbortUpload As Boolean = False
  Private myParams As New ArrayList
  Public Sub AddParam(ByVal theName As String, ByVal theValue As String)
    Dim myParam As New aParam
    With myParam
      .Name = theName
      .Value = theValue
    End With
    myParams.Add(myParam)
  End Sub
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' The same button cancels a running upload and, once its text reads Close, closes the form.
    ' Cancel only sets a flag, which the next abort check passes on to Chilkat.
    If btnCancel.Text.ToUpper = "CANCEL" Then
      AbortUpload = True
    Else
      Me.Close()
    End If
  End Sub
  Public Sub UploadFileInBackground()

    upload = New Chilkat.Upload
    ProgressBar1.Minimum = 0
    ProgressBar1.Maximum = 100
    upload.EnableEvents = True
    ' HeartbeatMs sets how often OnAbortCheck fires while BlockingUpload runs, which keeps the
    ' form responsive to Cancel.
    upload.HeartbeatMs = 100
    Dim myParam As aParam
    For Each myParam In myParams
      upload.AddParam(myParam.Name, myParam.Value)
    Next
    ' The file is sent as the form field named File1, after all the added parameters.
    upload.AddFileReference("File1", LocalFile)

    upload.Hostname = HostName
    upload.Path = HostPath
    Dim success As Boolean = upload.BlockingUpload()
    If success <> True Then
      ' A failure caused by Cancel shows only a short status; any other failure shows Chilkat's
      ' error text.
      If AbortUpload Then
        lblStatus.Text = "Aborted...."
      Else
        ShowError(upload.LastErrorText)
      End If
      btnCancel.Text = "Close"
      Exit Sub
    End If
    ParseResponse(System.Text.Encoding.UTF8.GetString(upload.ResponseBody))

    lblStatus.Text = "Upload Completed..."
    btnCancel.Text = "Close"
    ' Closing a form shown with ShowDialog only hides it, so the caller can still read ReturnData
    ' (Mono leaves the owner disabled after Hide). A reply without data leaves it open on the
    ' shop's message until Close is pressed.
    If ReturnData <> "" Then Me.Close()
  End Sub

  Private Sub upload_OnAbortCheck(ByVal sender As Object, ByVal args As Chilkat.AbortCheckEventArgs) Handles upload.OnAbortCheck
    ' DoEvents lets a Cancel click be processed while BlockingUpload holds the UI thread.
    Application.DoEvents()
    If AbortUpload Then
      args.Abort = True
    End If
  End Sub

  Private Sub upload_OnPercentDone(ByVal sender As Object, ByVal args As Chilkat.PercentDoneEventArgs) Handles upload.OnPercentDone
    Me.ProgressBar1.Value = args.PercentDone
    lblStatus.Text = args.PercentDone.ToString & "% completed..."
  End Sub
  Private Sub ShowError(ByVal theError As String)
    Me.Height = 200
    btnCancel.Top = Me.Height - btnCancel.Height - 30
    ProgressBar1.Visible = False
    lblStatus.Visible = False
    txtError.Left = ProgressBar1.Left
    txtError.Width = ProgressBar1.Width
    txtError.Top = ProgressBar1.Top
    txtError.Height = btnCancel.Top - txtError.Top
    txtError.Visible = True
    txtError.Text = theError
  End Sub
  ''' <summary>
  ''' Fills ReturnData first, then extracts the status message. The text from |STATUSHEADER| onward
  ''' is split at each |, and the field after STATUSMESSAGE is taken. For
  ''' "|STATUSHEADER|STATUSMESSAGE|Saved|STATUSTRAILER|" the fields are "", STATUSHEADER,
  ''' STATUSMESSAGE, Saved and STATUSTRAILER, which gives "Saved".
  ''' </summary>
  Private Sub ParseResponse(ByVal strContents As String)
    Dim lngLen As Integer
    Dim lngX As Integer
    Dim mychar As String
    Dim lngEnd As Integer
    Dim blnParsed As Boolean = False
    Dim myData As String

    Dim StatusData As String = ""
    ParseData(strContents)
    Dim lngStart As Integer = InStr(strContents, "|STATUSHEADER|")
    lngEnd = InStr(strContents, "|STATUSTRAILER|")
    If lngStart > 0 And lngEnd > 0 Then
      blnParsed = True
    End If
    If lngStart >= 0 And lngEnd > lngStart Then
      ' The extra 20 characters reach past the 15-character trailer. Text after the last | is
      ' never stored as a field.
      myData = Mid$(strContents, lngStart, (lngEnd - lngStart) + 20)
      lngLen = Len(myData)
      Dim mystring As String = ""
      Dim aryFields() As String = Nothing
      Dim cntFields As Integer = 0
      For lngX = 1 To lngLen
        mychar = Mid$(myData, lngX, 1)
        If mychar = "|" Then
          cntFields += 1
          ReDim Preserve aryFields(cntFields)
          aryFields(cntFields) = Trim(mystring)
          mystring = ""
        Else
          mystring = mystring & mychar
        End If
      Next
      For lngX = 1 To cntFields
        mystring = aryFields(lngX)
        Select Case UCase(mystring)
          Case "STATUSMESSAGE"
            ' Advancing the loop variable skips the value, so it is not itself tested as a
            ' keyword.
            lngX += 1
            StatusData = Trim(aryFields(lngX))
        End Select
      Next

    End If
    If StatusData = "" Then
      StatusData = "No data returned from Everything Cross Stitch server ..."
    End If

    ' The error panel appears only when no data block was found, and it shows the server's status
    ' or the default text.
    If ReturnData = "" Then ShowError(StatusData)

  End Sub
  ''' <summary>
  ''' &lt;BR&gt; is turned into line breaks before the search. The 13 extra characters cover
  ''' |DATATRAILER|, and both markers are then removed, so "x|DATAHEADER|abc|DATATRAILER|" yields
  ''' "abc".
  ''' </summary>
  Private Sub ParseData(ByVal strContents As String)
    strContents = strContents.Replace("<BR>", vbCrLf)
    Dim lngEnd As Integer
    Dim lngStart As Integer = InStr(strContents, "|DATAHEADER|")
    lngEnd = InStr(strContents, "|DATATRAILER|")
    If lngStart >= 0 And lngEnd > lngStart Then
      ReturnData = Mid$(strContents, lngStart, (lngEnd - lngStart) + 13)
      ReturnData = ReturnData.Replace("|DATAHEADER|", "")
      ReturnData = ReturnData.Replace("|DATATRAILER|", "")
    End If
  End Sub

  ''' <summary>
  ''' Starting the upload from a timer tick lets Load finish and the form appear before the blocking
  ''' call begins.
  ''' </summary>
  Private Sub frmUpload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Text = StatusMessage
    Me.Visible = True
    Timer1.Enabled = True
  End Sub

  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    ' The timer is disabled first so the upload runs only once.
    Timer1.Enabled = False
    UploadFileInBackground()
  End Sub
End Class
