// Declarations of outside libraries that no interop folder holds: the OLE picture interface (stdole)
// and the LEAD raster variant (LTRASTERVARIANTLib). Type names only, as the interop folders use them.
namespace stdole
{
    using System.Runtime.InteropServices;

    [ComImport, Guid("7BF80981-BF32-101A-8BBB-00AA00300CAB"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IPictureDisp { }
}

namespace LTRASTERVARIANTLib
{
    public interface LEADRasterVariant { }
}
