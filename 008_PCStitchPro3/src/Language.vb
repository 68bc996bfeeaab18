Option Strict Off
Option Explicit On
''' <summary>
''' Captions of menus, panes and dialogs. The program ships in one language, so a caption is
''' shown as given.
''' </summary>
Public Module Language

    Public Function CLang(ByVal theCaption As String) As String
        Return theCaption
    End Function

    Public Function CLang(ByVal theForm As PCSForms, ByVal theType As CL_Control_Type, ByVal theCaption As String) As String
        Return theCaption
    End Function

End Module
