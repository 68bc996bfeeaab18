' Keeps a list of skins, each with a path, name, menu key and an ordered list of flavors that pair
' a color scheme and font size with an INI file. Callers fill in an aSkin, add flavors, then
' register it with AddASkin. Lookups go either from a menu key and flavor index to a path or INI
' file, or from a path and INI file back to a color scheme or font size. Every lookup returns an
' empty string when nothing matches.
Option Strict Off
Option Explicit On
Public Class SkinCollection
    ''' <summary>
    ''' Skins are kept in the order they were added, and menu-key lookups stop at the first match,
    ''' so a later skin with the same key is never found.
    ''' </summary>
    Public theSkins As New ArrayList
    Private lLocalSkins As String
    Private mSkinFramework As AxXtremeSkinFramework.AxSkinFramework

    ''' <summary>
    ''' Only stores the directory; the skin list stays empty until AddASkin is called.
    ''' </summary>
    Public Sub New(ByVal LocalSkinsDir As String)
        lLocalSkins = LocalSkinsDir
    End Sub

    Public Class aSkin
        Public Path As String = ""
        Public Name As String = ""
        Public MenuKey As Integer = 0
        Public Flavors As New ArrayList

        Public Class aFlavor
            Public ColorScheme As String
            Public FontSize As String
            Public INIFile As String
        End Class

        ''' <summary>
        ''' Flavors are indexed in the order they are added, so the first flavor added is index 0
        ''' for GetINIFile.
        ''' </summary>
        Public Sub AddFlavor(ByVal lColorScheme As String, ByVal lFontSize As String, ByVal lINIFile As String)
            Dim newFlavor As New aFlavor
            With newFlavor
                .ColorScheme = lColorScheme
                .FontSize = lFontSize
                .INIFile = lINIFile
            End With
            Flavors.Add(newFlavor)
        End Sub

        Public Function GetINIFile(ByVal Flavor As Integer) As String
            Dim lINIFile As String = ""

            ' An index at or past the count returns an empty string; for example, with two
            ' flavors, index 2 gives "".
            If Flavor < Flavors.Count Then
                With CType(Flavors.Item(Flavor), aFlavor)
                    lINIFile = .INIFile
                End With
            End If
            GetINIFile = lINIFile
        End Function
    End Class

    Public Sub AddASkin(ByVal theSkin As aSkin)
        theSkins.Add(theSkin)
    End Sub
    Public Function GetPathFromMenuKey(ByVal lKey As Integer, ByVal lFlavor As Integer) As String
        Dim lPath As String = ""
        For Each theSkin As aSkin In theSkins
            If theSkin.MenuKey = lKey Then
                lPath = theSkin.Path
                Exit For
            End If
        Next
        GetPathFromMenuKey = lPath
    End Function

    ''' <summary>
    ''' The flavor index is passed to GetINIFile, so the result is also empty when the key matches
    ''' but the index is too large.
    ''' </summary>
    Public Function GetINIfileFromMenuKey(ByVal lKey As Integer, ByVal lFlavor As Integer) As String
        Dim lINIfile As String = ""
        For Each theSkin As aSkin In theSkins
            If theSkin.MenuKey = lKey Then
                lINIfile = theSkin.GetINIFile(lFlavor)
                Exit For
            End If
        Next
        GetINIfileFromMenuKey = lINIfile
    End Function

    Public Function GetColorScheme(ByVal lPath As String, ByVal lINI As String) As String
        Dim lColorScheme As String = ""
        Dim i As Integer
        For Each theskin As aSkin In theSkins
            ' Path and INI names are compared case-insensitively through ToUpper, so "C:\Skins\A"
            ' matches "c:\skins\a".
            If theskin.Path.ToUpper() = lPath.ToUpper() Then
                For i = 0 To theskin.Flavors.Count() - 1
                    If CType(theskin.Flavors.Item(i), aSkin.aFlavor).INIFile.ToUpper() = lINI.ToUpper() Then
                        lColorScheme = CType(theskin.Flavors.Item(i), aSkin.aFlavor).ColorScheme
                        ' Exit For leaves only the flavor loop while the skin loop goes on, so a
                        ' later skin with the same path and a matching INI file overwrites the
                        ' result.
                        Exit For
                    End If
                Next
            End If
        Next
        GetColorScheme = lColorScheme
    End Function


    Public Function GetFontSize(ByVal lPath As String, ByVal lINI As String) As String
        Dim lFontSize As String = ""
        Dim i As Integer
        For Each theskin As aSkin In theSkins
            If theskin.Path.ToUpper() = lPath.ToUpper() Then
                ' Uses the same matching as GetColorScheme but returns the flavor's font size.
                For i = 0 To theskin.Flavors.Count() - 1
                    If CType(theskin.Flavors.Item(i), aSkin.aFlavor).INIFile.ToUpper() = lINI.ToUpper() Then
                        lFontSize = CType(theskin.Flavors.Item(i), aSkin.aFlavor).FontSize
                        Exit For
                    End If
                Next
            End If
        Next
        GetFontSize = lFontSize
    End Function

End Class
