/*
 * Declares a COM interface that reports, for a given operation, the stock automation state, and
 * for a spindle the stock files at the start and end of that operation.
 */
namespace Esprit
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [Guid("F6727A9A-296E-4F61-9ADA-928895E126F4"), TypeLibType((TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)), ComImport]
    public interface IStockAutomation
    {
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        EspritConstants.espStockAutomationState GetState([In, MarshalAs(UnmanagedType.Interface)] Esprit.Operation Operation);
        /// <summary>
        /// Both stock queries return a bool and hand back file names through an out SAFEARRAY of
        /// BSTRs exposed as System.Array. Cast it to string[] to read the names. spindleID is a
        /// plain int with no managed-side check.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        bool GetSpindleStartStocks([In] int spindleID, [In, MarshalAs(UnmanagedType.Interface)] Esprit.Operation Operation, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_BSTR)] out Array pSimFiles);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        bool GetSpindleEndStocks([In] int spindleID, [In, MarshalAs(UnmanagedType.Interface)] Esprit.Operation Operation, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_BSTR)] out Array pSimFiles);
    }
}
