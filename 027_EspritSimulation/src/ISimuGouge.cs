/*
 * Declares a read-only COM interface whose five properties each have only a getter, at DispIds 1
 * to 5. Depth and Area come back as doubles and CutNumber as an int. Point comes back as an
 * IDispatch object the caller must cast, and Profile as a SimuProfile.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    [ComImport, Guid("F3E59ACC-A073-476E-BF66-0EAC9D29278B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuGouge
    {
        [DispId(1)]
        Double Depth { [MethodImpl(MethodImplOptions.InternalCall)][DispId(1)]get; }
        [DispId(2)]
        Double Area { [MethodImpl(MethodImplOptions.InternalCall)][DispId(2)]get; }
        [DispId(3)]
        int CutNumber { [MethodImpl(MethodImplOptions.InternalCall)][DispId(3)]get; }
        [DispId(4)]
        Object Point { [MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(4)]get; }
        [DispId(5)]
        SimuProfile Profile { [MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
        [DispId(5)]get; }
    }
}
