/*
 * Declares how .NET calls a COM collection of SimuTarget objects. Every member runs in the COM
 * object, so nothing here holds state or logic. Callers use dispatch IDs 0 to 3 to index, add,
 * count and remove items, and foreach works through GetEnumerator.
 */
using System;
using System.Collections;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation{
   [ComImport()]
   [Guid("7B4BEDD0-ADFA-4A18-BFE3-26DEF2A94024")]
   [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
   public interface ISimuTargets : IEnumerable {
      /// <summary>
      /// Dispatch ID 0 makes the indexer the default member, so late-bound callers can write
      /// targets(i). The index is sent as a VARIANT, so the COM side decides which index types it
      /// accepts.
      /// </summary>
      [DispId(0)]
      EspritSimulation.SimuTarget this[
      [In()] [MarshalAs(UnmanagedType.Struct)] object Index] {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.Interface)]
         [DispId(0)]
         get;
      }
      [DispId(1)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void Add([In()] [MarshalAs(UnmanagedType.Interface)] EspritSimulation.SimuTarget pObj);
      [DispId(2)]
      int Count {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(2)]
         get;
      }
      [DispId(3)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void Remove([In()] [MarshalAs(UnmanagedType.Struct)] object Index);
      /// <summary>
      /// DISPID_NEWENUM (-4) and the custom marshaler turn the COM IEnumVARIANT into an
      /// IEnumerator. FRestricted hides it from scripting member lists.
      /// </summary>
      [DispId(-4)]
[MethodImpl(MethodImplOptions.InternalCall)]
[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
      IEnumerator GetEnumerator();
   }
}
