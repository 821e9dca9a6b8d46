/*
 * Declares the COM interface for one simulated solid, which can save it as an STL file, binary or
 * text, or as a native file, and can read or replace its orientation plane.
 */
namespace Esprit
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [ComImport, Guid("A9B73C12-5A6D-4144-854F-5359E7BDB8C2"), TypeLibType((TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible))]
    public interface ISimulationSolid
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x16)]
        void SaveToStlFile([MarshalAs(UnmanagedType.BStr), In] string File, [In] bool Binary);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1d)]
        void SaveToNativeFile([MarshalAs(UnmanagedType.BStr), In] string File);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x17)]
        Esprit.ESPPLANE get_Orientation();
        /// <summary>
        /// get_Orientation and set_Orientation share DispId 0x17 as a COM property get/put pair but
        /// are declared as methods, so C# callers call them directly. The setter takes the ESPPLANE
        /// struct by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x17)]
        void set_Orientation([In] ref Esprit.ESPPLANE pVal);
    }
}
