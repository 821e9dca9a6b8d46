/*
 * Declares the COM collection interface for SimuHexapodAxis objects, with the same layout as the
 * fixture collection. It has the default indexer at DispId 0, Add, Count, Remove and the
 * new-enumerator member at DispId -4. Both the indexer and Remove marshal Index as a VARIANT.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    [ComImport,
    Guid("D5721C57-E54D-4B05-9C36-01FAB0E85BD6"),
    TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuHexapodAxes : System.Collections.IEnumerable
    {
        /// <summary>
        /// Index is typed object, so a wrong key type is not caught at compile time. It reaches the
        /// COM object as a VARIANT, and a failing HRESULT surfaces in C# as an exception.
        /// </summary>
        [DispId(0)]
        SimuHexapodAxis this[[In, MarshalAs(UnmanagedType.Struct)] Object Index]  { [MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)][DispId(0)]get; }

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] SimuHexapodAxis pObj);

        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall)][DispId(2)]get;  }
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] Object Index);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        System.Collections.IEnumerator GetEnumerator();
    }
}
