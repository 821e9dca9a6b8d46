/*
 * Extends IHeadSpindleTurret with two COM getters on a spindle, one returning a FeatureChain for
 * its start turning profile and one its CustomMachineAxis, both marshaled as interface pointers.
 */
namespace Esprit
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [ComImport, TypeLibType((TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)), Guid("A0CF3A4A-24F6-4905-9126-C8A2581339A4")]
    public partial interface ISpindle : IHeadSpindleTurret
    {
        [DispId(60), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        FeatureChain GetStartTurningProfile();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x3d)]
        CustomMachineAxis GetCustomMachineAxis();
    }
}
