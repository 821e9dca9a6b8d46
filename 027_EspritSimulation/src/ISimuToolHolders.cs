/*
 * Declares how .NET calls a COM collection of ISimuToolHolder objects, such as the one
 * ISimuTool.ToolHolders returns. It matches the ISimuTargets layout: an indexer, Add, Count and
 * Remove at dispatch IDs 0 to 3, plus an enumerator at -4. Unlike ISimuTargets, Add takes the
 * interface type rather than a class type.
 */
using System;
using System.Collections;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation{
   [ComImport()]
   [Guid("AACF9F86-9194-4809-9C8F-9D1BEB9A57E0")]
   [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
   public interface ISimuToolHolders : IEnumerable {
      /// <summary>
      /// Dispatch ID 0 makes this the default member. The index crosses as a VARIANT, so its valid
      /// types depend on the COM side.
      /// </summary>
      [DispId(0)]
      EspritSimulation.ISimuToolHolder this[
      [In()] [MarshalAs(UnmanagedType.Struct)] object Index] {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.Interface)]
         [DispId(0)]
         get;
      }
      [DispId(1)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void Add([In()] [MarshalAs(UnmanagedType.Interface)] EspritSimulation.ISimuToolHolder pObj);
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
      /// DISPID_NEWENUM (-4) and the custom marshaler adapt the COM enumerator so foreach can walk
      /// the holders.
      /// </summary>
      [DispId(-4)]
[MethodImpl(MethodImplOptions.InternalCall)]
[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
      IEnumerator GetEnumerator();
   }
}
