/*
 * Declares the dispatch interface through which a COM source raises eight callbacks, DispIds 1 to
 * 8, named for progress, load info, file pages, ready state, marker transforms, save buffers, tags
 * and geo keys. The file also declares a one-member enum for a file-info flag.
 */
namespace LTRASTERIOLib
{
    using LTRASTERVARIANTLib;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("00140711-B1BA-11CE-ABC6-F5B2E79D9E3F")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _LEADRasterIOEvents
    {
        
        /// <summary>
        /// Each member keeps PreserveSig and its DispId; the source calls members by these ids, so
        /// renumbering them breaks delivery.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ProgressStatus([In()] short iPercent);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void LoadInfo();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void FilePage();
        
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ReadyStateChange(int ReadyState);
        
        /// <summary>
        /// pvData is marshalled as a LEADRasterVariant interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        void TransformMarker(short iMarker, int lSize, [MarshalAs(UnmanagedType.Interface)] LEADRasterVariant pvData, short iTransform);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        void OnSaveBuffer(int uRequiredSize);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        void EnumTags(int uTag, int uType, int uCount);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(8)]
        void EnumGeoKeys(int uTag, int uType, int uCount);
    }

    /// <summary>
    /// FILEINFO_TOTALPAGES is the only member, with the value 1.
    /// </summary>
    public enum __MIDL___MIDL_itf_LTRASTERIO_0000_0001
    {
        
        FILEINFO_TOTALPAGES = 1,
    }
}
