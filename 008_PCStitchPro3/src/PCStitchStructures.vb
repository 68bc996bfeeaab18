Option Strict Off
Option Explicit On
''' <summary>
''' Small records shared by the option lists, combo boxes and popup menus.
''' </summary>
Public Module PCStitchStructures

    ''' <summary>
    ''' A combo box entry: the text shown and the key it stands for, as a number (Key) or as text
    ''' (KeyString).
    ''' </summary>
    Public Class PCSComboItem
        Public Key As Integer
        Public KeyString As String
        Public Text As String

        Public Sub New(ByVal theKey As Integer, ByVal theText As String)
            Key = theKey
            KeyString = CStr(theKey)
            Text = theText
        End Sub

        Public Sub New(ByVal theKey As String, ByVal theText As String)
            KeyString = theKey
            If IsNumeric(theKey) Then Key = CInt(theKey)
            Text = theText
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>
    ''' A colour choice. The GetColor entry stands for a colour picked by the user and takes it
    ''' through UpdateColor.
    ''' </summary>
    Public Class PCSComboColorItem
        Public Enum cComboColorFlag
            Normal = 0
            GetColor = 1
        End Enum

        Public theColor As Color
        Public Description As String
        Public ID As Integer
        Public Flag As cComboColorFlag

        Public Sub New(ByVal aColor As Color, ByVal aDescription As String, ByVal anID As Integer, ByVal aFlag As cComboColorFlag)
            theColor = aColor
            Description = aDescription
            ID = anID
            Flag = aFlag
        End Sub

        Public Sub UpdateColor(ByVal aColor As Color)
            theColor = aColor
        End Sub

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    ''' <summary>
    ''' An entry of the colour lists offered for grid lines and cloth.
    ''' </summary>
    Public Class aPCSColor
        Public theColor As Color
        Public Description As String
        Public ID As Integer
        Public Flag As PCSComboColorItem.cComboColorFlag

        Public Sub New(ByVal aColor As Color, ByVal aDescription As String, ByVal anID As Integer, ByVal aFlag As PCSComboColorItem.cComboColorFlag)
            theColor = aColor
            Description = aDescription
            ID = anID
            Flag = aFlag
        End Sub
    End Class

    ''' <summary>
    ''' An entry of the print choice lists.
    ''' </summary>
    Public Class aListEntry
        Public ID As Integer
        Public Text As String

        Public Sub New(ByVal anID As Integer, ByVal aText As String)
            ID = anID
            Text = aText
        End Sub
    End Class

    ''' <summary>
    ''' What a mouse button does with a modifier key held: theAction is the id of the short-cut
    ''' click lists of the options dialog (0 None, 1 Popup Menu ... 10 Select Area).
    ''' </summary>
    Public Class aShortCutClick
        Public Enum ShortCutClickType
            NoneRight = 0
            AltRight
            ShiftRight
            CtlRight
            AltLeft
            ShiftLeft
            CtlLeft
        End Enum

        Public theType As ShortCutClickType
        Public theAction As Integer

        Public Sub New(ByVal aType As ShortCutClickType, ByVal anAction As Integer)
            theType = aType
            theAction = anAction
        End Sub
    End Class

    ''' <summary>
    ''' A back-stitch line style as offered in the selector's Line Style menu.
    ''' </summary>
    Public Class aPCSLineStyle
        Public theStyle As aLine.LineStyle
        Public Description As String

        Public Sub New(ByVal aStyle As aLine.LineStyle, ByVal aDescription As String)
            theStyle = aStyle
            Description = aDescription
        End Sub
    End Class

End Module
