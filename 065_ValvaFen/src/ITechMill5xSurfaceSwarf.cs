/*
 * Declares a dual COM interface that reads and replaces a COM object's approach strategies, rapid
 * link strategies and feed links. Each is an array of IDispatch objects reached through a
 * get_/set_ pair sharing one DispId. Late-bound callers depend on the numbers 7, 8 and 48, and
 * vtable callers depend on the declaration order.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.Versioning;

namespace ValvaFen
{
    [ComImport, Guid("0F8E66FF-DDF4-402C-9E8A-2E32A195A21C"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ITechMill5xSurfaceSwarf
    {
        /// <summary>
        /// The returned Array holds the elements as objects; callers cast each one to the specific
        /// COM interface they need.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(7)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
        Array get_ApproachStrategies();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(7)]
        void set_ApproachStrategies([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH), In] ref Array pVal);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(8)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
        Array get_RapidLinksStrategies();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(8)]
        void set_RapidLinksStrategies([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH), In] ref Array pVal);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(48)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
        Array get_FeedLinks();

        /// <summary>
        /// DispId 48 must stay identical to the getter's, or IDispatch put and get calls would
        /// address different properties.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(48)]
        void set_FeedLinks([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH), In] ref Array pVal);
    }
}
