' Reads a printer's physical page geometry and resolution once, at construction, from the device
' context of a Graphics object. It exposes these as read-only properties in device pixels. The
' right and bottom margins are not queried; they are derived from the page size, the printable
' size and the left and top offsets. A separate method opens a named printer and shows its
' properties dialog, owned by a given window.
Option Strict On
Public Class Device
#Region "Private Constants"
    Private Const PHYSICALWIDTH As Int32 = 110
    Private Const PHYSICALHEIGHT As Int32 = 111
    Private Const PHYSICALOFFSETX As Int32 = 112
    Private Const PHYSICALOFFSETY As Int32 = 113
    Private Const HORZRES As Int32 = 8
    Private Const VERTRES As Int32 = 10
    Private Const LOGPIXELSX As Int32 = 88
    Private Const LOGPIXELSY As Int32 = 90
    Private Const STANDARD_RIGHTS_REQUIRED As Int32 = &HF0000
    Private Const PRINTER_ACCESS_ADMINISTER As Int32 = &H4
    Private Const PRINTER_ACCESS_USE As Int32 = &H8
    ''' <summary>
    ''' Combined access mask requested when opening the printer for the properties dialog.
    ''' </summary>
    Private Const PRINTER_ALL_ACCESS As Int32 = STANDARD_RIGHTS_REQUIRED Or PRINTER_ACCESS_ADMINISTER Or PRINTER_ACCESS_USE
#End Region

#Region "Private Declares"
    Public Declare Unicode Function GetDeviceCaps Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nindex As Int32) As Int32
    Private Declare Ansi Function OpenPrinter Lib "winspool.drv" Alias "OpenPrinterA" (ByVal pPrinterName As String, ByRef hPrinter As IntPtr, ByVal pDefault As IntPtr) As Boolean
    Private Declare Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean
    Private Declare Function PrinterProperties Lib "winspool.drv" (ByVal hwnd As IntPtr, ByVal hPrinter As IntPtr) As Int32
#End Region

#Region "Private Variables"
    Private lHeightInPixels As Int32
    Private lWidthInPixels As Int32
    Private lXoffset As Int32
    Private lYoffset As Int32
    Private lHorzRes As Int32
    Private lVertRes As Int32
    Private lLogPixelsX As Int32
    Private lDPIX As Int32
    Private lDPIY As Int32
    Private lPageHeightInPixels As Int32
    Private lPageWidthInPixels As Int32
#End Region

#Region "Private Structures"
    Private Structure PRINTER_DEFAULTS
        Dim pDataType As Int32
        Dim pDevMode As Int32
        Dim pDesiredAccess As Int32
    End Structure

    Private Structure STRUCT_RECT
        Dim left As Int32
        Dim top As Int32
        Dim right As Int32
        Dim bottom As Int32
    End Structure

#End Region

#Region "Properties"
    ''' <summary>
    ''' Rectangle at the origin covering the printable region; X and Y are zero because coordinates
    ''' are relative to the printable area's corner, not the paper's. Width and height are one less
    ''' than the pixel counts, so a HORZRES of 4800 gives a width of 4799.
    ''' </summary>
    Public ReadOnly Property PrintableArea() As Rectangle
        Get
            Dim R As Rectangle
            With R
                .X = 0
                .Y = 0
                .Width = lWidthInPixels - 1
                .Height = lHeightInPixels - 1
            End With
            PrintableArea = R
        End Get
    End Property
    Public ReadOnly Property DpiX() As Int32
        Get
            DpiX = lDPIX
        End Get
    End Property
    Public ReadOnly Property DpiY() As Int32
        Get
            DpiY = lDPIY
        End Get
    End Property
    Public ReadOnly Property NonPrintableLeft() As Int32
        Get
            NonPrintableLeft = lXoffset
        End Get
    End Property
    Public ReadOnly Property NonPrintableTop() As Int32
        Get
            NonPrintableTop = lYoffset
        End Get
    End Property
    ''' <summary>
    ''' The part of the physical page width that is neither printable nor left offset; for example,
    ''' a 5100-pixel page with 4800 printable pixels and a 150-pixel left offset gives 150.
    ''' </summary>
    Public ReadOnly Property NonPrintableRight() As Int32
        Get
            NonPrintableRight = lPageWidthInPixels - lWidthInPixels - lXoffset
        End Get
    End Property
    ''' <summary>
    ''' Same derivation vertically, from the page height, the printable height and the top offset.
    ''' </summary>
    Public ReadOnly Property NonPrintableBottom() As Int32
        Get
            NonPrintableBottom = lPageHeightInPixels - lHeightInPixels - lYoffset
        End Get
    End Property
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' All values are read here once, so a Device reflects only the Graphics it was built from; a
    ''' new instance is needed to see later changes to the printer or page setup.
    ''' </summary>
    Public Sub New(ByVal g As Graphics)
        MyBase.New()
        GetPhysicalSettings(g)
        ' Called only after GetPhysicalSettings has released the device context.
        PCStitchFuncs.FixFPU()
    End Sub
#End Region

#Region "Private Methods"
    Private Sub GetPhysicalSettings(ByVal G As Graphics)
        ' The handle must be returned with ReleaseHdc before the Graphics is used again, so every
        ' query below runs between these two calls.
        Dim hdc As IntPtr = G.GetHdc
        Me.lXoffset = GetDeviceCaps(hdc, PHYSICALOFFSETX)
        Me.lYoffset = GetDeviceCaps(hdc, PHYSICALOFFSETY)
        Me.lHeightInPixels = GetDeviceCaps(hdc, VERTRES)
        Me.lWidthInPixels = GetDeviceCaps(hdc, HORZRES)
        Me.lDPIX = GetDeviceCaps(hdc, LOGPIXELSX)
        Me.lDPIY = GetDeviceCaps(hdc, LOGPIXELSY)
        Me.lPageHeightInPixels = GetDeviceCaps(hdc, PHYSICALHEIGHT)
        Me.lPageWidthInPixels = GetDeviceCaps(hdc, PHYSICALWIDTH)
        G.ReleaseHdc(hdc)
    End Sub
    ''' <summary>
    ''' Returns True only when PrinterProperties reports a nonzero result; any runtime error jumps
    ''' to L0 and leaves the default False.
    ''' </summary>
    Public Function DisplayPrinterProperties(ByVal DeviceName As String, ByVal hwnd As IntPtr) As Boolean
        On Error GoTo L0
        Dim P As IntPtr
        Dim R As Int32
        Dim pPtr As IntPtr
        Dim Success As Boolean
        Dim pd As PRINTER_DEFAULTS
        'Defaults
        With pd
            .pDataType = 0
            .pDesiredAccess = PRINTER_ALL_ACCESS
            .pDevMode = 0
        End With
        ' The defaults structure is copied into unmanaged memory because OpenPrinter takes it as a
        ' raw pointer.
        pPtr = Runtime.InteropServices.Marshal.AllocCoTaskMem(Runtime.InteropServices.Marshal.SizeOf(pd))
        Runtime.InteropServices.Marshal.StructureToPtr(pd, pPtr, False)
        Success = OpenPrinter(DeviceName, P, pPtr)
        R = PrinterProperties(hwnd, P)
        ' The handle is closed only when OpenPrinter reported success.
        If Success Then ClosePrinter(P)
        DisplayPrinterProperties = R <> 0
        Runtime.InteropServices.Marshal.FreeCoTaskMem(pPtr)
L0:
    End Function
#End Region

End Class
