/*
 * Describes a dual COM interface exposing approach strategies, rapid link strategies and feed
 * links as arrays of IDispatch objects. The DispIds are consecutive (14, 15, 16), and each is
 * shared by its get_ and set_ methods. Callers read an array, build or change one, and pass the
 * result to the matching setter.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.Versioning;

namespace ValvaFen
{
    [ComImport, Guid("C3FEADE0-C20B-4539-80A9-F81E068DA06B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ITechMill5xImpeller
    {
        /// <summary>
        /// No managed code runs here; the call goes to the COM object, and the returned SAFEARRAY
        /// becomes a managed Array.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
        Array get_ApproachStrategies();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(14)]
        void set_ApproachStrategies([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH), In] ref Array pVal);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(15)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
        Array get_RapidLinksStrategies();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(15)]
        void set_RapidLinksStrategies([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH), In] ref Array pVal);

        /// <summary>
        /// FeedLinks is the third pair in this interface. Its position fixes its vtable slot, so
        /// moving it would send calls to the wrong method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(16)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
        Array get_FeedLinks();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(16)]
        void set_FeedLinks([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH), In] ref Array pVal);
    }
}
