' Reads and writes records in a VB binary file opened by number, so each Read routine must be
' called in the same order as the Write routine that produced the data. Strings carry a 4-byte
' (Integer) or 2-byte (Short) length prefix. Embedded files, printer settings, icons and bitmaps
' are stored as a 4-byte length followed by raw bytes, with 0 meaning nothing was stored. Blobs
' pass through temporary files, and CopyFileSection moves their bytes in chunks. File-name helpers
' and a byte-sum checksum share the same chunk size.
Option Strict On

Imports System.IO

Module DiskFuncs
  ''' <summary>
  ''' Chunk size in bytes for CopyFileSection and CalculateCRC; a 70000-byte copy runs as 32768,
  ''' 32768 and 4464.
  ''' </summary>
  Private Const BUFF_SIZE As Integer = 32768

  ''' <summary>
  ''' Limits what ReadPrinterSettings may deserialize. Only two kinds of type are bound: types in
  ''' the System.Drawing.Printing namespace of the assembly holding PrinterSettings, and primitive
  ''' types or String from the core library. Any other assembly or type name ends deserialization
  ''' with a SerializationException.
  ''' </summary>
  Private NotInheritable Class PrinterSettingsBinder
    Inherits System.Runtime.Serialization.SerializationBinder
    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
      ' Only the simple name is compared, so the version and key parts of the requested assembly
      ' name play no part.
      Dim requestedName As String = New System.Reflection.AssemblyName(assemblyName).Name
      Dim printingAssembly As System.Reflection.Assembly = GetType(System.Drawing.Printing.PrinterSettings).Assembly
      Dim coreAssembly As System.Reflection.Assembly = GetType(Object).Assembly
      Dim boundType As Type = Nothing
      If String.Equals(requestedName, printingAssembly.GetName().Name, StringComparison.OrdinalIgnoreCase) Then
        boundType = printingAssembly.GetType(typeName, False)
        If boundType IsNot Nothing AndAlso String.Equals(boundType.Namespace, "System.Drawing.Printing", StringComparison.Ordinal) Then
          Return boundType
        End If
      ElseIf String.Equals(requestedName, coreAssembly.GetName().Name, StringComparison.OrdinalIgnoreCase) Then
        boundType = coreAssembly.GetType(typeName, False)
        If boundType IsNot Nothing AndAlso (boundType.IsPrimitive OrElse boundType Is GetType(String)) Then
          Return boundType
        End If
      End If
      Throw New System.Runtime.Serialization.SerializationException("Unexpected type in printer settings: " & typeName)
    End Function
  End Class

  ''' <summary>
  ''' Splits a full path and defers to the directory/file overload.
  ''' </summary>
  Public Function MakeUniqueNameInDir(ByVal TheFilePath As String) As String
    Dim theDir As String = Path.GetDirectoryName(TheFilePath)
    Dim theFile As String = Path.GetFileName(TheFilePath)

    Return MakeUniqueNameInDir(theDir, theFile)

  End Function
  ''' <summary>
  ''' Returns the joined path unchanged when nothing exists there. Otherwise it tries name[1].ext,
  ''' name[2].ext and so on; for example, pattern.pat becomes pattern[1].pat if that name is free.
  ''' The loop stops after name[99].ext and returns that path whether or not it exists.
  ''' </summary>
  Public Function MakeUniqueNameInDir(ByVal theDirectory As String, ByVal theFileName As String) As String
    Dim strDir As String = theDirectory
    Dim strFile As String = theFileName
    Dim strOutFile As String
    Dim strOutPath As String = strDir & Path.DirectorySeparatorChar & strFile
    Dim strName As String = Path.GetFileNameWithoutExtension(strOutPath)
    Dim strExt As String = Path.GetExtension(strOutPath)
    If File.Exists(strOutPath) Then
      Dim X As Integer = 1
      While True
        strOutFile = strName & "[" & Trim(CStr(X)) & "]" & strExt
        strOutPath = strDir & Path.DirectorySeparatorChar & strOutFile
        If Not File.Exists(strOutPath) Then Exit While
        If X >= 99 Then Exit While
        X += 1
      End While
    End If
    MakeUniqueNameInDir = strOutPath
  End Function
  ''' <summary>
  ''' Replaces each of the ten characters &lt; &gt; " ? * \ / | : ' with an underscore, in place, so
  ''' "a:b?.pat" becomes "a_b_.pat".
  ''' </summary>
  Public Sub MakeSafeFileName(ByRef Filename As String)
    Const SAFE_CHAR As String = "_"
    Filename = Filename.Replace("<", SAFE_CHAR)
    Filename = Filename.Replace(">", SAFE_CHAR)
    Filename = Filename.Replace("""", SAFE_CHAR)
    Filename = Filename.Replace("?", SAFE_CHAR)
    Filename = Filename.Replace("*", SAFE_CHAR)
    Filename = Filename.Replace("\", SAFE_CHAR)
    Filename = Filename.Replace("/", SAFE_CHAR)
    Filename = Filename.Replace("|", SAFE_CHAR)
    Filename = Filename.Replace(":", SAFE_CHAR)
    Filename = Filename.Replace("'", SAFE_CHAR)

  End Sub
  ''' <summary>
  ''' Works on a local copy and returns the result, leaving the caller's variable as it was.
  ''' </summary>
  Public Function MakeSafeFileNameCopy(ByVal Filename As String) As String
    Dim strOut As String
    strOut = Filename
    MakeSafeFileName(strOut)
    MakeSafeFileNameCopy = strOut
  End Function

  ''' <summary>
  ''' Writes a 4-byte Integer character count and then the characters; ReadStringBytes(intFnum)
  ''' reads this layout back.
  ''' </summary>
  Public Function WriteStringBytes(ByVal intFnum As Integer, ByVal strValue As String) As Integer
    Dim lngLength As Integer = Len(strValue)
    FilePut(intFnum, lngLength)
    FilePut(intFnum, strValue, , False)
  End Function
  ''' <summary>
  ''' Writes a fixed-width field with no length prefix. The text is cut or space-padded to exactly
  ''' intLength, so "ABC" with 5 stores "ABC  ". Read it with ReadStringBytes(intFnum, intLength),
  ''' which returns the padding too.
  ''' </summary>
  Public Function WriteStringBytes(ByVal intFNum As Integer, ByVal strValue As String, ByVal intLength As Integer) As Integer
    Dim newstring As String
    If strValue.Length > intLength Then
      newstring = strValue.Substring(0, intLength)
    Else
      newstring = strValue.PadRight(intLength, CChar(" "))
    End If
    FilePut(intFNum, newstring, , False)
  End Function
  ''' <summary>
  ''' Writes the Short-prefixed form that SReadStringBytes reads. CShort throws OverflowException
  ''' for strings longer than 32767 characters.
  ''' </summary>
  Public Function SWriteStringBytes(ByVal intFnum As Integer, ByVal strValue As String) As Integer
    Dim intLength As Short = CShort(Len(strValue))
    FilePut(intFnum, intLength)
    FilePut(intFnum, strValue, , False)
  End Function
  Public Function SReadStringBytes(ByVal intFnum As Integer) As String
    Dim strName As String
    Dim strReturn As String
    Dim lngLength As Short
    FileGet(intFnum, lngLength)
    If lngLength <> 0 Then
      ' FileGet fills a string up to its current length, so the buffer is pre-sized with Space to
      ' the stored count. A count of 0 returns an empty string without reading further.
      strName = Space(lngLength)
      FileGet(intFnum, strName, , False)
      strReturn = strName
    Else
      strReturn = ""
    End If
    SReadStringBytes = strReturn
  End Function
  ''' <summary>
  ''' Counterpart of WriteStringBytes(intFnum, strValue): the same read pattern with a 4-byte
  ''' Integer count.
  ''' </summary>
  Public Function ReadStringBytes(ByVal intFnum As Integer) As String
    Dim strName As String
    Dim strReturn As String
    Dim lngLength As Integer
    FileGet(intFnum, lngLength)
    If lngLength <> 0 Then
      strName = Space(lngLength)
      FileGet(intFnum, strName, , False)
      strReturn = strName
    Else
      strReturn = ""
    End If
    ReadStringBytes = strReturn
  End Function
  ''' <summary>
  ''' Reads a fixed-width field of intLength characters; a zero or negative length reads nothing and
  ''' returns an empty string.
  ''' </summary>
  Public Function ReadStringBytes(ByVal intFnum As Integer, ByVal intLength As Integer) As String
    Dim strName As String = ""
    If intLength > 0 Then
      strName = Space(intLength)
      FileGet(intFnum, strName, , False)
    End If
    ReadStringBytes = strName
  End Function
  ''' <summary>
  ''' Embeds a whole file as a 4-byte length followed by its bytes; ReadFile extracts it.
  ''' </summary>
  Public Function WriteFile(ByVal intFnum As Integer, ByVal strFileName As String) As Integer
    Dim lngLen As Integer = CInt(FileLen(strFileName))
    FilePut(intFnum, lngLen)
    InsertFile(intFnum, strFileName)
  End Function
  ''' <summary>
  ''' Appends the file's bytes with no length prefix. The file is opened read-only on its own free
  ''' file number and closed afterwards.
  ''' </summary>
  Public Function InsertFile(ByVal intFnum As Integer, ByVal strFileName As String) As Integer
    Dim intInfnum As Integer = FreeFile()
    FileOpen(intInfnum, strFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
    Dim lngLength As Integer = CInt(FileLen(strFileName))
    CopyFileSection(intInfnum, intFnum, lngLength)
    FileClose(intInfnum)

  End Function
  ''' <summary>
  ''' Reads the length prefix and, if it is not zero, replaces any file at strPath with the embedded
  ''' bytes. The length is returned, so 0 means no file was written and only the 4-byte prefix was
  ''' consumed.
  ''' </summary>
  Public Function ReadFile(ByVal intFnum As Integer, ByVal strPath As String) As Integer
    Dim intOutFnum As Integer
    Dim lngLen As Integer
    FileGet(intFnum, lngLen)
    If lngLen <> 0 Then
      intOutFnum = FreeFile()
      If File.Exists(strPath) Then File.Delete(strPath)
      FileOpen(intOutFnum, strPath, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
      CopyFileSection(intFnum, intOutFnum, lngLen)
      FileClose(intOutFnum)
    End If
    ReadFile = lngLen
  End Function
  ''' <summary>
  ''' Copies exactly lngLength bytes from the current position of one open file to the current
  ''' position of another, in chunks of at most BUFF_SIZE. A length of 0 or less copies nothing.
  ''' </summary>
  Public Sub CopyFileSection(ByVal intInFnum As Integer, ByVal intOutFnum As Integer, ByVal lngLength As Integer)
    Dim lngTransferred As Integer = 0
    Dim lngThisTime As Integer
    Dim mybuff As Array

    While lngTransferred < lngLength
      If lngTransferred + BUFF_SIZE <= lngLength Then
        lngThisTime = BUFF_SIZE
      Else
        lngThisTime = lngLength - lngTransferred
      End If
      ' A fresh byte array is sized to this chunk, because FileGet on an array reads as many bytes
      ' as the array holds.
      mybuff = Array.CreateInstance(GetType(Byte), lngThisTime)
      FileGet(intInFnum, mybuff, , False, False)
      FilePut(intOutFnum, mybuff, , False, False)
      lngTransferred += lngThisTime
    End While


  End Sub
  ''' <summary>
  ''' Reads a length-prefixed BinaryFormatter blob written by WritePrinterSettings. When the length
  ''' is 0, lPS keeps whatever the caller passed in.
  ''' </summary>
  Public Sub ReadPrinterSettings(ByVal intFnum As Integer, ByRef lPS As System.Drawing.Printing.PrinterSettings)
    Dim lngFileLength As Integer
    Dim intOutFileNum As Integer
    FileGet(intFnum, lngFileLength)

    If lngFileLength <> 0 Then
      ' The blob is copied to a temp file and then deserialized from it. The Finally block closes
      ' the reader and deletes the temp file even when deserialization throws.
      Dim myTempFile As String = Path.GetTempFileName()
      intOutFileNum = FreeFile()
      FileOpen(intOutFileNum, myTempFile, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
      CopyFileSection(intFnum, intOutFileNum, lngFileLength)
      FileClose(intOutFileNum)

      Dim myRead As New StreamReader(myTempFile)
      Try
        Dim myBinary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        ' The binder is set before Deserialize so that each type named in the stream passes
        ' through PrinterSettingsBinder.
        myBinary.Binder = New PrinterSettingsBinder()
        lPS = CType(myBinary.Deserialize(myRead.BaseStream), System.Drawing.Printing.PrinterSettings)
      Finally
        myRead.Close()
        Kill(myTempFile)
      End Try

    End If

  End Sub
  ''' <summary>
  ''' Serializes to a temp file first so the byte length is known before the prefix is written.
  ''' Nothing writes a lone 0 prefix, which the reader treats as absent.
  ''' </summary>
  Public Sub WritePrinterSettings(ByVal intFnum As Integer, ByVal lPS As System.Drawing.Printing.PrinterSettings)
    Dim lngFileLength As Integer
    Dim intOutFileNum As Integer
    Dim myTempFile As String
    If lPS IsNot Nothing Then
      myTempFile = Path.GetTempFileName()
      Dim myWrite As New StreamWriter(myTempFile, False)
      Dim myBinary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
      myBinary.Serialize(myWrite.BaseStream, lPS)
      myWrite.Close()
      lngFileLength = CInt(FileLen(myTempFile))
      FilePut(intFnum, lngFileLength)
      InsertFile(intFnum, myTempFile)
      Kill(myTempFile)
    Else
      lngFileLength = 0
      FilePut(intFnum, lngFileLength)

    End If

  End Sub
  ''' <summary>
  ''' Uses the same layout as WritePrinterSettings, holding the bytes of the saved icon.
  ''' </summary>
  Public Sub WriteIcon(ByVal intFnum As Integer, ByVal lIcon As System.Drawing.Icon)
    Dim lngFileLength As Integer
    Dim intOutFileNum As Integer
    Dim myTempFile As String
    If lIcon IsNot Nothing Then
      myTempFile = Path.GetTempFileName()
      ' FileMode.Open succeeds because GetTempFileName has already created the empty file.
      Dim myWrite As New FileStream(myTempFile, IO.FileMode.Open)
      lIcon.Save(myWrite)
      myWrite.Close()
      lngFileLength = CInt(FileLen(myTempFile))
      FilePut(intFnum, lngFileLength)
      InsertFile(intFnum, myTempFile)
      Kill(myTempFile)
    Else
      lngFileLength = 0
      FilePut(intFnum, lngFileLength)

    End If

  End Sub
  ''' <summary>
  ''' Loads the icon from a temp file, then copies it into a new Icon so the temp file can be
  ''' deleted in Finally. With a 0 length, lIcon is left unchanged.
  ''' </summary>
  Public Sub ReadIcon(ByVal intFnum As Integer, ByRef lIcon As System.Drawing.Icon)
    Dim lngFileLength As Integer
    Dim intOutFileNum As Integer
    FileGet(intFnum, lngFileLength)

    If lngFileLength <> 0 Then
      Dim myTempFile As String = Path.GetTempFileName()
      intOutFileNum = FreeFile()
      FileOpen(intOutFileNum, myTempFile, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
      CopyFileSection(intFnum, intOutFileNum, lngFileLength)
      FileClose(intOutFileNum)
      Try
        Dim newIcon As System.Drawing.Icon = New Icon(myTempFile)
        lIcon = New Icon(newIcon, newIcon.Width, newIcon.Height)
        newIcon.Dispose()
      Finally
        Kill(myTempFile)
      End Try

    End If

  End Sub
  ''' <summary>
  ''' Uses the same length-prefixed layout, holding the bytes that Bitmap.Save wrote to the temp
  ''' file.
  ''' </summary>
  Public Sub WriteBitmap(ByVal intFnum As Integer, ByVal lImage As System.Drawing.Bitmap)
    Dim lngFileLength As Integer
    Dim intOutFileNum As Integer
    Dim myTempFile As String
    If lImage IsNot Nothing Then
      myTempFile = Path.GetTempFileName()
      lImage.Save(myTempFile)
      lngFileLength = CInt(FileLen(myTempFile))
      FilePut(intFnum, lngFileLength)
      InsertFile(intFnum, myTempFile)
      Kill(myTempFile)
    Else
      lngFileLength = 0
      FilePut(intFnum, lngFileLength)

    End If

  End Sub
  Public Sub ReadBitmap(ByVal intFnum As Integer, ByRef lImage As System.Drawing.Bitmap)
    Dim lngFileLength As Integer
    Dim intOutFileNum As Integer
    FileGet(intFnum, lngFileLength)

    If lngFileLength <> 0 Then
      Dim myTempFile As String = Path.GetTempFileName()
      intOutFileNum = FreeFile()
      FileOpen(intOutFileNum, myTempFile, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
      CopyFileSection(intFnum, intOutFileNum, lngFileLength)
      FileClose(intOutFileNum)
      Try
        ' A Bitmap loaded from a file keeps that file locked. The pixels are therefore copied into
        ' a new Bitmap and the loaded one disposed before Kill deletes the temp file.
        Dim newBitmap As System.Drawing.Bitmap = New Bitmap(myTempFile)
        lImage = New Bitmap(newBitmap)
        newBitmap.Dispose()
      Finally
        Kill(myTempFile)
      End Try

    End If

  End Sub
  ''' <summary>
  ''' Reads the four RECT fields in the order Left, Top, Right, Bottom, each at the size of its
  ''' declared type.
  ''' </summary>
  Public Sub ReadRect(ByVal intFnum As Integer, ByRef lRect As FontFuncs.RECT)
    FileGet(intFnum, lRect.Left)
    FileGet(intFnum, lRect.Top)
    FileGet(intFnum, lRect.Right)
    FileGet(intFnum, lRect.Bottom)
  End Sub
  ''' <summary>
  ''' Stores four bytes in the order A, R, G, B; ReadColor expects the same order.
  ''' </summary>
  Public Sub WriteColor(ByVal intFNum As Integer, ByVal lcolor As System.Drawing.Color)
    Dim bytA, bytR, bytG, bytB As Byte
    bytR = lcolor.R
    bytG = lcolor.G
    bytB = lcolor.B
    bytA = lcolor.A
    FilePut(intFNum, bytA)
    FilePut(intFNum, bytR)
    FilePut(intFNum, bytG)
    FilePut(intFNum, bytB)
  End Sub
  Public Sub ReadColor(ByVal intFNum As Integer, ByRef lcolor As System.Drawing.Color)
    Dim bytA, bytR, bytG, bytB As Byte
    FileGet(intFNum, bytA)
    FileGet(intFNum, bytR)
    FileGet(intFNum, bytG)
    FileGet(intFNum, bytB)
    ' Any color with alpha 0 comes back as Color.Empty, so its R, G and B values are dropped on
    ' reading.
    If bytA = 0 Then
      lcolor = System.Drawing.Color.Empty
    Else
      lcolor = Color.FromArgb(CInt(bytA), CInt(bytR), CInt(bytG), CInt(bytB))
    End If
  End Sub
  ''' <summary>
  ''' Sums each byte of a whole file, or of a 1-based byte range in an already open file. The 4
  ''' bytes at intOffset, counted from 0 at the start of the range, are skipped; with intOffset 10,
  ''' bytes 10 to 13 are left out. The result is a plain byte sum.
  ''' </summary>
  Public Function CalculateCRC(ByVal strFileName As String, ByVal intOffset As Integer, _
  Optional ByVal intParentFileNum As Integer = 0, Optional ByVal lngFileStart As Integer = 1, _
  Optional ByVal lngFileStop As Integer = 0) As Integer
    'Note - this Function actually reads chunks of the file in
    Dim intX As Integer
    Dim lngLen As Integer
    Dim lngLoops As Integer
    Dim lngLargeBuff As Integer = BUFF_SIZE
    Dim mybytebuff As Array = Array.CreateInstance(GetType(Byte), BUFF_SIZE)
    Dim blnCloseFile As Boolean
    Dim lngfilenum As Integer
    Dim lngTotal As Integer
    Dim blncomplete As Boolean
    Dim bytCurrent As Byte
    ' With no parent file number, the whole file is opened and closed here. Otherwise the caller's
    ' file is read from lngFileStart, and a lngFileStop of 0 means up to its end; for example,
    ' start 101 in a 1000-byte file gives 900 bytes.
    If intParentFileNum = 0 Then
      blnCloseFile = True
      lngfilenum = FreeFile()
      FileOpen(lngfilenum, strFileName, OpenMode.Binary, _
           OpenAccess.Read, OpenShare.Shared)
      lngLen = CInt(LOF(lngfilenum))
    Else
      blnCloseFile = False
      lngfilenum = intParentFileNum
      If lngFileStop = 0 Then
        lngLen = CInt(LOF(lngfilenum) - CInt(lngFileStart) + 1)
      Else
        lngLen = lngFileStop - lngFileStart + 1
      End If
      Seek(lngfilenum, lngFileStart)
    End If
    lngLoops = 0
    lngLargeBuff = BUFF_SIZE
    lngTotal = 0
    blncomplete = False
    While Not blncomplete
      ' The last pass shrinks the buffer to the bytes left: for 40000 bytes the passes read 32768
      ' and then 7232.
      If lngLoops + BUFF_SIZE >= lngLen Then
        lngLargeBuff = lngLen - lngLoops
        mybytebuff = Array.CreateInstance(GetType(Byte), lngLargeBuff)
        blncomplete = True
      End If
      FileGet(lngfilenum, mybytebuff, , False, False)
      For intX = 0 To lngLargeBuff - 1
        ' lngLoops counts bytes from the start of the range, so it doubles as the position tested
        ' against the skipped 4-byte window.
        If lngLoops < intOffset Or lngLoops >= intOffset + 4 Then
          lngTotal = lngTotal + CByte(mybytebuff.GetValue(intX))
        End If
        lngLoops = lngLoops + 1
      Next
    End While
    ' Only a file opened here is closed; a parent file stays open at the position just after the
    ' range.
    If blnCloseFile Then
      FileClose(lngfilenum)
    End If
    Return lngTotal
  End Function
  Public Function FileExists(ByVal strFileName As String) As Boolean
    Return File.Exists(strFileName)
  End Function
  Public Function FolderExists(ByVal strFolder As String) As Boolean
    Return Directory.Exists(strFolder)
  End Function


End Module
