Option Strict Off
Option Explicit On
''' <summary>
''' Result codes a document load returns besides 0 (success) and the VB error numbers.
''' </summary>
Public Enum MiscError
    EndUserBrokenFile = 1001
    MRSecurityNotRegistered = 1002
End Enum
