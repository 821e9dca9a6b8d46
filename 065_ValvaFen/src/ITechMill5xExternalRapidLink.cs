/*
 * Declares a dual COM interface with a single property, the external rapid link strategies, read
 * and written as a SAFEARRAY of IDispatch objects through a get_/set_ pair sharing DispId 1.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.Versioning;

namespace ValvaFen
{
    [ComImport, Guid("52905EFB-429E-4C9B-A3BA-D1C096F5A08B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ITechMill5xExternalRapidLink
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
        Array get_ExternalRapidLinksStrategies();

        /// <summary>
        /// The array is passed by ref with [In], so marshaling runs only toward the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1)]
        void set_ExternalRapidLinksStrategies([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH), In] ref Array pVal);
    }
}
