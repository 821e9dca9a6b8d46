/*
 * Declares a COM dual interface extending ISimuToolHolder with three members. SaveAsSTL takes a
 * BStr file name and a bool, DefineSTL takes only a file name, and Define takes a SimuProfile
 * passed as a COM interface pointer.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    [ComImport, Guid("66EAEF15-ED99-4940-8B6E-E47335867E4B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuMillToolHolder : ISimuToolHolder
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        void SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, Boolean bBinary);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(26)]
        void DefineSTL([In, MarshalAs(UnmanagedType.BStr)] string filename);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(41)]
        void Define([In, MarshalAs(UnmanagedType.Interface)] SimuProfile pProfile);
    }
}
