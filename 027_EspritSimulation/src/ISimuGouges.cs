/*
 * Declares the COM collection interface for ISimuGouge items: a default indexer taking a VARIANT
 * Index, Add, Count, Remove and an enumerator for foreach. Add and Remove carry FHidden, so
 * type-library browsers do not list them, but managed code can still call them.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    [ComImport,
    TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable),
    Guid("C1CC912D-93EA-469B-B8F8-43CB81503160")]
    public interface ISimuGouges : System.Collections.IEnumerable
    {
        [DispId(0)]
        ISimuGouge this[[In, MarshalAs(UnmanagedType.Struct)] Object Index] { [MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)][DispId(0)]get; }
        [MethodImpl(MethodImplOptions.InternalCall)][TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] ISimuGouge pObj);
        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall)][DispId(2)]get;  }
        
        [MethodImpl(MethodImplOptions.InternalCall)][TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] Object Index);
        
        /// <summary>
        /// The custom marshaler turns the COM enumerator behind DispId -4 into an IEnumerator.
        /// foreach over this interface therefore yields each element typed as object, which callers
        /// cast as needed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)][TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        System.Collections.IEnumerator GetEnumerator();
    }
}
