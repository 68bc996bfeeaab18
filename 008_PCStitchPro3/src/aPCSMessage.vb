Option Strict Off
Option Explicit On
''' <summary>
''' The program's messages to the user and the answers PCStitchFuncs.PCSMessage gives back.
''' </summary>
Public Class aPCSMessage

    Public Enum PCSMessageID
        UNKNOWN = 0
        GENERIC
        SYNC_OLD_FILES
        SWITCH_PROCESS
        LOADED_FROM_INTERNET
        PAT_SAVEONCLOSE
        PAT_SAVETIME
        INIT_NOSKINS
        PALETTE_SAMEFLOSS
        FILE_READONLY
        ROTATE_WONT_WORK
        PAT_NOTFOUND
        PAT_INVALIDFORMAT
        PAT_BADCRC
        PAT_WRONGCUSTOMER
        PAT_NEEDUPDATE
    End Enum

    Public Enum MessageResponse
        OK = 1
        Cancel = 2
        Yes = 6
        No = 7
    End Enum

End Class
