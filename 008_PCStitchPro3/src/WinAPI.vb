Option Strict Off
Option Explicit On
''' <summary>
''' Windows key codes and accelerator flags used for the keyboard short-cuts.
''' </summary>
Public Module WinAPI

    ''' <summary>
    ''' Accelerator modifier flags, combinable with Or.
    ''' </summary>
    Public Const FSHIFT As Short = &H4S
    Public Const FCONTROL As Short = &H8S
    Public Const FALT As Short = &H10S

    ''' <summary>
    ''' Virtual-key codes of the function keys.
    ''' </summary>
    Public Enum TC
        VK_F1 = &H70
        VK_F2 = &H71
        VK_F3 = &H72
        VK_F4 = &H73
    End Enum

End Module
