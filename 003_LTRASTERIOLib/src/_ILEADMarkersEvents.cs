/*
 * Declares the dispatch callback interface with its one method, EnumerateMarkers, and a delegate
 * with the same signature for .NET handlers; ComVisible(false) hides that delegate from COM.
 */
namespace LTRASTERIOLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("00140C0A-B1BA-11CE-ABC6-F5B2E79D9E3F")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _ILEADMarkersEvents
    {
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void EnumerateMarkers([In()] int lType, [In()] int ElementCount);
    }

    [ComVisible(false)]
    public delegate void _ILEADMarkersEvents_EnumerateMarkersEventHandler([In()] int lType, [In()] int ElementCount);
}
