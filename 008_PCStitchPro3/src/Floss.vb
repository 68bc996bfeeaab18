''' <summary>
''' One thread or bead colour from a manufacturer's list (a .col file) or from a palette.
''' </summary>
Public Class Floss

    Public ManufacturerKey As String
    Public ManufacturerID As String
    Public Manufacturer As String
    Public Description As String
    Public IDSort As Short
    Public ColorCardColumn As Short
    Public ColorCardRow As Short
    Public PaletteEntryType As PaletteEntry.PaletteEntryType

    Private lColor As Color

    Public Sub New()
        ManufacturerKey = ""
        ManufacturerID = ""
        Manufacturer = ""
        Description = ""
        PaletteEntryType = PaletteEntry.PaletteEntryType.Floss
        lColor = Color.Empty
    End Sub

    Public Property Color() As Color
        Get
            Return lColor
        End Get
        Set(ByVal Value As Color)
            lColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Red, Green and Blue set one channel of Color and keep the other two (alpha is always 255).
    ''' </summary>
    Public Property Red() As Integer
        Get
            Return lColor.R
        End Get
        Set(ByVal Value As Integer)
            lColor = Color.FromArgb(255, Value, lColor.G, lColor.B)
        End Set
    End Property

    Public Property Green() As Integer
        Get
            Return lColor.G
        End Get
        Set(ByVal Value As Integer)
            lColor = Color.FromArgb(255, lColor.R, Value, lColor.B)
        End Set
    End Property

    Public Property Blue() As Integer
        Get
            Return lColor.B
        End Get
        Set(ByVal Value As Integer)
            lColor = Color.FromArgb(255, lColor.R, lColor.G, Value)
        End Set
    End Property

    Public Sub CopyTo(ByVal theFloss As Floss)
        theFloss.ManufacturerKey = ManufacturerKey
        theFloss.ManufacturerID = ManufacturerID
        theFloss.Manufacturer = Manufacturer
        theFloss.Description = Description
        theFloss.IDSort = IDSort
        theFloss.ColorCardColumn = ColorCardColumn
        theFloss.ColorCardRow = ColorCardRow
        theFloss.PaletteEntryType = PaletteEntryType
        theFloss.Color = lColor
    End Sub

    ''' <summary>
    ''' The same floss is the same list key and code, whatever the padding or case. Colours with no
    ''' code (custom colours) are the same floss when their colours match.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim f2 As Floss = TryCast(obj, Floss)
        If f2 Is Nothing Then Return False
        If Trim(ManufacturerID) = "" And Trim(f2.ManufacturerID) = "" Then
            Return lColor.ToArgb = f2.Color.ToArgb
        End If
        Return String.Compare(Trim(ManufacturerKey), Trim(f2.ManufacturerKey), True) = 0 _
            And String.Compare(Trim(ManufacturerID), Trim(f2.ManufacturerID), True) = 0
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return (UCase(Trim(ManufacturerKey)) & "|" & UCase(Trim(ManufacturerID))).GetHashCode
    End Function

    ''' <summary>
    ''' Reads the fields in the order Save writes them.
    ''' </summary>
    Public Sub Load(ByVal intFnum As Integer)
        Dim lintTemp As Integer
        ManufacturerKey = DiskFuncs.ReadStringBytes(intFnum)
        ManufacturerID = DiskFuncs.ReadStringBytes(intFnum)
        Manufacturer = DiskFuncs.ReadStringBytes(intFnum)
        Description = DiskFuncs.ReadStringBytes(intFnum)
        DiskFuncs.ReadColor(intFnum, lColor)
        FileGet(intFnum, IDSort)
        FileGet(intFnum, ColorCardColumn)
        FileGet(intFnum, ColorCardRow)
        FileGet(intFnum, lintTemp)
        PaletteEntryType = CType(lintTemp, PaletteEntry.PaletteEntryType)
    End Sub

    Public Sub Save(ByVal intFnum As Integer)
        DiskFuncs.WriteStringBytes(intFnum, ManufacturerKey)
        DiskFuncs.WriteStringBytes(intFnum, ManufacturerID)
        DiskFuncs.WriteStringBytes(intFnum, Manufacturer)
        DiskFuncs.WriteStringBytes(intFnum, Description)
        DiskFuncs.WriteColor(intFnum, lColor)
        FilePut(intFnum, IDSort)
        FilePut(intFnum, ColorCardColumn)
        FilePut(intFnum, ColorCardRow)
        FilePut(intFnum, CInt(PaletteEntryType))
    End Sub

End Class
