/*
 * Declares a COM dual interface extending ISimuSolid with three members. SaveAsSTL takes a BStr
 * file name and a bool, CreateBar takes four doubles, and CreateSTL takes only a file name. Each
 * call goes to the COM object through InternalCall.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    [ComImport, Guid("366250E9-88D6-476D-9FD4-F27820F2306D"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuHexapodAxis : ISimuSolid
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        void SaveAsSTL(
            [In, MarshalAs(UnmanagedType.BStr)] string filename, 
            bool bBinary);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        void CreateBar([In] double StartLength, [In] double Length, [In] double OD, [In] double ID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        void CreateSTL([In, MarshalAs(UnmanagedType.BStr)] string filename);
    }
}
