Imports Microsoft.Win32
Imports System.windows.Forms.Application

''' <summary>
''' Keeps program settings and registration state in an INI file, reached through the Win32 private
''' profile calls. The INI file sits in a data folder named by a machine-wide registry value, or in
''' the executable's folder when that value is absent or empty. The registration helpers are thin
''' wrappers that fix the section and key names, and the folder helpers append subfolder names to
''' the same data folder. GetUserDataPath is separate: it points at a per-user folder and creates it
''' when needed.
''' </summary>
Module PCSRegistry

  Private Const INI_File As String = "PCSPro.INI"

  Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
  Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

  Sub SetHideRegistryFlag()
    WriteINIValue("Messages", "HideRegistryMessage", "1")
  End Sub

  Function GetRegisteredUserData(ByVal strKey As String) As String
    GetRegisteredUserData = GetINIValue("Registration", strKey, "")
  End Function

  Sub SetRegisteredUserData(ByVal strKey As String, ByVal strValue As String)
    WriteINIValue("Registration", strKey, strValue)
  End Sub


  ''' <summary>
  ''' True only when the program is not in demo mode, the hide flag is unset and the registered flag
  ''' is still "0", so the reminder appears only for unregistered copies that have not asked to hide
  ''' it.
  ''' </summary>
  Function DisplayRegistered() As Boolean

    If DemoMode(False) Then
      DisplayRegistered = False
    ElseIf HideRegisteredMessage() Then
      DisplayRegistered = False
    ElseIf AmIRegistered() = False Then
      DisplayRegistered = True
    Else
      DisplayRegistered = False
    End If
  End Function

  Function AmIRegistered() As Boolean
    ' Any stored value other than "0" counts as registered; a missing key falls back to "0".
    If GetINIValue("Registration", "Registered", "0") = "0" Then
      AmIRegistered = False
    Else
      AmIRegistered = True
    End If
  End Function

  Sub SetMeRegistered()
    WriteINIValue("Registration", "Registered", "1")
  End Sub

  Function HideRegisteredMessage() As Boolean
    ' Val turns the stored text into a number and any non-zero number counts as True, so the "1"
    ' written by SetHideRegistryFlag hides the message, while "0" or text without leading digits
    ' does not.
    If Val(GetINIValue("Messages", "HideRegistryMessage", "0")) Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Returns the value stripped of NULs and outer spaces, or strDefault when the key is missing.
  ''' The buffer holds 255 characters including the terminator, so a longer value comes back cut to
  ''' 254, and any leading or trailing spaces in a stored value are lost.
  ''' </summary>
  Function GetINIValue(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
    ' The path is resolved on the first call and kept for the rest of the run; WriteINIValue keeps
    ' its own copy the same way.
    Static strINIFile As String = ""
    Dim mystring As String
    Dim mylen As Integer

    If strINIFile = "" Then strINIFile = GetAppDataPath() & INI_File
    mystring = Space$(255)
    mylen = GetPrivateProfileString(strSection, strKey, strDefault, mystring, 255, strINIFile)
    mystring = Trim(mystring.Replace(Chr(0), " "))
    GetINIValue = mystring
  End Function

  Sub WriteINIValue(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
    Static strINIFile As String = ""
    Dim buff As Integer

    If strINIFile = "" Then strINIFile = GetAppDataPath() & INI_File
    buff = WritePrivateProfileString(strSection, strKey, strValue, strINIFile)
  End Sub

  Function GetAppDataPath() As String
    Dim tmpstr As String
    Dim RegKey As RegistryKey

    ' Opened read-only; a missing key or value leaves tmpstr empty, and the startup folder is used
    ' instead.
    RegKey = Registry.LocalMachine.OpenSubKey("Software\RENVATEC Technologies, Inc.\Products\209", False)
    If RegKey Is Nothing Then
      tmpstr = ""
    Else
      tmpstr = RegKey.GetValue("AppDataFolder", "")
      RegKey.Close()
    End If

    If tmpstr = "" Then
      tmpstr = StartupPath
    End If
    ' Ensures a trailing separator so callers can append file and folder names directly, as the
    ' folder helpers below do; their results therefore carry no trailing separator.
    If Microsoft.VisualBasic.Right(tmpstr, 1) <> System.IO.Path.DirectorySeparatorChar Then
      tmpstr = tmpstr & System.IO.Path.DirectorySeparatorChar
    End If

    GetAppDataPath = tmpstr
  End Function

  Function GetUserDataPath() As String
    Dim tmpstr As String

    tmpstr = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    If Microsoft.VisualBasic.Right(tmpstr, 1) <> System.IO.Path.DirectorySeparatorChar Then
      tmpstr = tmpstr & System.IO.Path.DirectorySeparatorChar
    End If
    tmpstr = tmpstr & "PCStitch Pro"

    If Not IO.Directory.Exists(tmpstr) Then
      MkDir(tmpstr)
    End If

    tmpstr = tmpstr & System.IO.Path.DirectorySeparatorChar

    GetUserDataPath = tmpstr
  End Function

  Function GetBorderPath() As String
    GetBorderPath = GetAppDataPath() & "Borders"
  End Function

  Function GetCustomStitchPath() As String
    GetCustomStitchPath = GetAppDataPath() & "Custom Stitches"
  End Function

  Function GetLibraryPath() As String
    GetLibraryPath = GetAppDataPath() & "Libraries"
  End Function

  Function GetStitchedFontPath() As String
    GetStitchedFontPath = GetAppDataPath() & "Stitched Fonts"
  End Function

End Module
