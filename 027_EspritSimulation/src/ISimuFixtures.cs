/*
 * Declares the COM collection interface for SimuFixture objects, with a default indexer, Add,
 * Count, Remove and an enumerator for foreach. The indexer and Remove take Index as a VARIANT, so
 * one call shape covers whatever key type the component accepts.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    [ComImport,
    Guid("2F480B98-2267-4A03-8776-3CCB03CC64F4"),
    TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuFixtures : System.Collections.IEnumerable
    {
        [DispId(0)]
        SimuFixture this[[In, MarshalAs(UnmanagedType.Struct)] Object Index] { [MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)][DispId(0)]get; }
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] SimuFixture pObj);
        
        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall)][DispId(2)]get;  }
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] Object Index);
        
        /// <summary>
        /// DispId -4 marks the standard new-enumerator member. The custom marshaler wraps the COM
        /// enumerator as an IEnumerator, which lets foreach over IEnumerable work. FRestricted
        /// hides it from scripting views.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        System.Collections.IEnumerator GetEnumerator();
    }
}
