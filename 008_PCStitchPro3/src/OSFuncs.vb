''' <summary>
''' Maps the running system's Environment.OSVersion platform and version numbers to an OSVersionType
''' value. Both functions walk the same decision tree. GetOSVersion lumps NT 3 and 4 together and
''' treats every minor-10 build alike. GetOSVersionEx splits NT 3 from NT 4 and picks out build 2222
''' as the second edition. Cases outside the tree yield UNKNOWN.
''' </summary>
Module OSFuncs

    ''' <summary>
    ''' Values are spaced by family, with the NT variants sharing the 10s.
    ''' </summary>
    Public Enum OSVersionType
        UNKNOWN = 0
        Windows95 = 1
        Windows98 = 2
        Windows982nd = 3
        WindowsME = 4
        WindowsNT = 10
        WindowsNT351 = 11
        WindowsNT40 = 12
        Windows2000 = 20
        WindowsXP = 30
        WindowsServer = 40
    End Enum

    Public Function GetOSVersion() As OSVersionType
        Dim oInfo As OperatingSystem = Environment.OSVersion

        With oInfo
            Select Case .Platform
                Case PlatformID.Win32Windows
                    ' Only the minor version tells these releases apart. Any minor other than 0,
                    ' 10 or 90 leaves the Select with no Return, so the function yields the enum
                    ' default, UNKNOWN (0).
                    Select Case .Version.Minor
                        Case 0
                            Return OSVersionType.Windows95
                        Case 10
                            Return OSVersionType.Windows98
                        Case 90
                            Return OSVersionType.WindowsME
                    End Select
                Case PlatformID.Win32NT
                    Select Case .Version.Major
                        Case 3
                            ' NT 3 and NT 4 both return the generic WindowsNT here.
                            Return OSVersionType.WindowsNT
                        Case 4
                            Return OSVersionType.WindowsNT
                        Case 5
                            ' For example, version 5.1 gives WindowsXP. Minors other than 0, 1 and
                            ' 2 fall through and give UNKNOWN.
                            Select Case .Version.Minor
                                Case 0
                                    Return OSVersionType.Windows2000
                                Case 1
                                    Return OSVersionType.WindowsXP
                                Case 2
                                    Return OSVersionType.WindowsServer
                            End Select
                        Case Else
                            Return OSVersionType.UNKNOWN
                    End Select
                Case Else
                    Return OSVersionType.UNKNOWN
            End Select
        End With
    End Function

    Public Function GetOSVersionEx() As OSVersionType
        Dim oInfo As OperatingSystem = Environment.OSVersion

        With oInfo
            Select Case .Platform
                Case PlatformID.Win32Windows
                    Select Case .Version.Minor
                        Case 0
                            Return OSVersionType.Windows95
                        Case 10
                            ' Within minor 10, only build 2222 gives Windows982nd. Every other
                            ' build is Windows98.
                            If .Version.Build = 2222 Then   ' Windows 98 Second Edition
                                Return OSVersionType.Windows982nd
                            Else
                                Return OSVersionType.Windows98
                            End If
                        Case 90
                            Return OSVersionType.WindowsME
                    End Select
                Case PlatformID.Win32NT
                    Select Case .Version.Major
                        Case 3
                            ' Major 3 maps to WindowsNT351 whatever its minor version.
                            Return OSVersionType.WindowsNT351
                        Case 4
                            Return OSVersionType.WindowsNT40
                        Case 5
                            Select Case .Version.Minor
                                Case 0
                                    Return OSVersionType.Windows2000
                                Case 1
                                    Return OSVersionType.WindowsXP
                                Case 2
                                    Return OSVersionType.WindowsServer
                            End Select
                        Case Else
                            Return OSVersionType.UNKNOWN
                    End Select
                Case Else
                    Return OSVersionType.UNKNOWN
            End Select
        End With
    End Function

End Module
