/*
 * Declares LEADMarkersClass as a ComImport type: the runtime creates the underlying COM object,
 * and each extern method is dispatched to that object, so no method body runs in managed code.
 * ComSourceInterfaces names _ILEADMarkersEvents, with its single EnumerateMarkers callback, as the
 * event source. Every method returns a short; Load's file name is marshalled as a BSTR.
 */
namespace LTRASTERIOLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The CoClass LEADMarkersClass.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfaces("LTRASTERIOLib._ILEADMarkersEvents\0\0")]
    [Guid("001408A2-B1BA-11CE-ABC6-F5B2E79D9E3F")]
    [ComImport()]
    public class LEADMarkersClass : ILEADMarkers, LEADMarkers, _ILEADMarkersEvents_Event
    {
        
        // Methods
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern short Load([In()] [MarshalAs(UnmanagedType.BStr)] string pszFileName, [In()] int lFlags);
        
        /// <summary>
        /// The DispIds skip 6, 10, 13, 15 and 16; each number must stay paired with its method,
        /// because late-bound callers find members by these ids.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern short GetMarkers([In()] int lFlags);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern short Delete([In()] int lType, [In()] short iCount);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        public virtual extern short Create();
        
        /// <summary>
        /// GetMarker and InsertMarker take an int index, but DeleteMarkerAt takes a short, so an
        /// index above 32767 cannot be passed to DeleteMarkerAt.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        public virtual extern short GetMarker([In()] int lIndex);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        public virtual extern short InsertMarker([In()] int lIndex);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(14)]
        public virtual extern short EnumMarkers();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(17)]
        public virtual extern short DeleteMarkerAt([In()] short iIndex);
    }
}
