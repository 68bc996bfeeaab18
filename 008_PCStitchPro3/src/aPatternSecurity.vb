''' <summary>
''' Holds a pattern's licensing data: CRC, licensee name, customer ID, three flags, and parallel
''' arrays of pattern, designer and publisher IDs with a source string. lIDCount gives how many
''' array entries are in use; each array keeps one spare slot past that count. Save and Load stream
''' the fields in a fixed order that must stay matched. CopyTo merges this object's data into
''' another instance through AddIDs and the CustomerID setter, so their rules apply during merging.
''' Dispose releases nothing and only logs once.
''' </summary>
Public Class aPatternSecurity
Implements IDisposable 'CA1001
    Public CRC As Integer
    Public LicensedTo As String
    Public IsReadOnly As Boolean
    Public IsLicensed As Boolean
    Public AllowMapping As Boolean
    Private lCustomerID As Integer
    Private lIDCount As Integer
    Public PublisherID() As Integer
    Public DesignerID() As Integer
    Public PatternID() As Integer
    Public PatternSource() As String
    Private Disposed As Boolean = False


    Public Sub New()
        MyBase.New()
        PCStitchDEBUG.DebugInfo("New Instance:", "aPatternSecurity")
        lIDCount = 0
        LicensedTo = ""
        ' ReDim(1) creates two elements while the count stays 0, which matches the spare-slot
        ' layout AddIDs keeps.
        ReDim PatternID(1)
        ReDim DesignerID(1)
        ReDim PublisherID(1)
        ReDim PatternSource(1)

        PatternID(0) = 0
        DesignerID(0) = 0
        PublisherID(0) = 0
        PatternSource(0) = ""
        AllowMapping = True
    End Sub

    ' Do it this way as we HAVE to inherit it.
    ' To create a non-sealed class that implements Idisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The Disposed flag ensures the log line appears only on the first call.
        If Not Me.Disposed Then
            If disposing Then
            End If
            PCStitchDEBUG.DebugInfo("Disposed:", "aPatternSecurity")
        End If
        Me.Disposed = True
    End Sub
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public ReadOnly Property PatternIDCount() As Integer
        Get
            PatternIDCount = lIDCount
        End Get
    End Property
    Public Property CustomerID() As Integer
        Get
            CustomerID = lCustomerID
        End Get
        Set(ByVal Value As Integer)
            ' While the stored ID is 0, any value is accepted. After that, 0 and -2 are ignored.
            ' Example: 0 → set -2 gives -2; setting 0 is ignored; setting 57 gives 57.
            If (lCustomerID = 0) Or ((Not Value = -2) And (Not Value = 0)) Then
                lCustomerID = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Bit 8 sets read-only, bit 4 sets licensed, and bit 16 turns mapping off; other bits are
    ''' ignored. Example: 12 is read-only and licensed with mapping allowed.
    ''' </summary>
    Public Sub SetFlags(ByVal Flags As Integer)
        If (Flags And 8) <> 0 Then
            IsReadOnly = True
        Else
            IsReadOnly = False
        End If
        If (Flags And 4) <> 0 Then
            IsLicensed = True
        Else
            IsLicensed = False
        End If
        If (Flags And 16) <> 0 Then
            AllowMapping = False
        Else
            AllowMapping = True
        End If
    End Sub

    ''' <summary>
    ''' Entries are unique by the pattern/publisher pair. For a duplicate, the new designer and
    ''' source are dropped. Each addition grows the arrays to count+1 elements and fills index
    ''' count-1.
    ''' </summary>
    Public Sub AddIDs(ByVal intPattern As Integer, ByVal intDesigner As Integer, ByVal intPublisher As Integer, ByVal strSource As String)
        Dim i As Integer
        For i = 0 To lIDCount - 1
            If (PatternID(i) = intPattern) And (PublisherID(i) = intPublisher) Then
                Exit Sub
            End If
        Next
        lIDCount = lIDCount + 1
        ReDim Preserve DesignerID(lIDCount)
        ReDim Preserve PatternID(lIDCount)
        ReDim Preserve PublisherID(lIDCount)
        ReDim Preserve PatternSource(lIDCount)
        PatternID(lIDCount - 1) = intPattern
        DesignerID(lIDCount - 1) = intDesigner
        PublisherID(lIDCount - 1) = intPublisher
        PatternSource(lIDCount - 1) = strSource
    End Sub
    Public Function Save(ByVal intFnum As Integer) As Integer
        Dim i As Integer
        ' The per-entry order is publisher, designer, pattern, source, which differs from AddIDs'
        ' parameter order; Load reads it the same way.
        FilePut(intFnum, CRC)
        WriteStringBytes(intFnum, LicensedTo)
        FilePut(intFnum, lCustomerID)
        FilePut(intFnum, IsReadOnly)
        FilePut(intFnum, IsLicensed)
        FilePut(intFnum, AllowMapping)
        FilePut(intFnum, lIDCount)
        For i = 0 To lIDCount - 1
            FilePut(intFnum, PublisherID(i))
            FilePut(intFnum, DesignerID(i))
            FilePut(intFnum, PatternID(i))
            WriteStringBytes(intFnum, PatternSource(i))
        Next
    End Function
    Public Function Load(ByVal intFnum As Integer) As Integer
        Dim i As Integer
        FileGet(intFnum, CRC)
        LicensedTo = ReadStringBytes(intFnum)
        FileGet(intFnum, lCustomerID)
        FileGet(intFnum, IsReadOnly)
        FileGet(intFnum, IsLicensed)
        FileGet(intFnum, AllowMapping)
        FileGet(intFnum, lIDCount)
        ' every entry holds at least three Integer values (12 bytes)
        If (lIDCount < 0) OrElse (CLng(lIDCount) * 12 > LOF(intFnum) - Seek(intFnum) + 1) Then
            lIDCount = 0
            Throw New System.IO.InvalidDataException("Invalid pattern ID count.")
        End If
        ReDim Preserve PatternID(lIDCount)
        ReDim Preserve DesignerID(lIDCount)
        ReDim Preserve PublisherID(lIDCount)
        ReDim Preserve PatternSource(lIDCount)
        For i = 0 To lIDCount - 1
            FileGet(intFnum, PublisherID(i))
            FileGet(intFnum, DesignerID(i))
            FileGet(intFnum, PatternID(i))
            PatternSource(i) = ReadStringBytes(intFnum)
        Next
    End Function
    ''' <summary>
    ''' Merges into NewSec rather than replacing it. LicensedTo fills only a blank name, IDs go
    ''' through the duplicate check, and mapping and read-only restrictions can be added but never
    ''' removed. The target always ends up licensed, and CRC is not copied.
    ''' </summary>
    Public Sub CopyTo(ByVal NewSec As aPatternSecurity)
        Dim i As Integer
        If NewSec.LicensedTo = "" Then
            NewSec.LicensedTo = LicensedTo
        End If
        For i = 0 To lIDCount - 1
            NewSec.AddIDs(PatternID(i), DesignerID(i), PublisherID(i), PatternSource(i))
        Next
        If AllowMapping = False Then
            NewSec.AllowMapping = False
        End If
        NewSec.CustomerID = CustomerID
        If IsReadOnly Then
            NewSec.IsReadOnly = True
        End If
        NewSec.IsLicensed = True
    End Sub
End Class
