/*
 * Exposes a COM tool-holder solid to .NET, and every call goes to the COM object behind it. It
 * repeats the six ISimuSolid members, then adds its own members from dispatch ID 21. These are a
 * tolerance, a read-only link to its tool, an orientation made of a point plus U and V objects,
 * and DefineSTL, which hands a file name to the COM side. Instances can be added to an
 * ISimuToolHolders collection, such as the one ISimuTool.ToolHolders returns.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation{
   [ComImport()]
   [Guid("3F3A7918-0CB7-4288-98AD-F4B70075652B")]
   [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
   public interface ISimuToolHolder : ISimuSolid {
      /// <summary>
      /// These redeclarations keep ISimuSolid's dispatch IDs 1 to 6 and their order. COM interop in
      /// .NET does not lay out base-interface slots for a derived ComImport interface, so changing
      /// them would misroute every later call.
      /// </summary>
      [DispId(1)]
      [ComAliasName("stdole.OLE_COLOR")]
      new uint Color {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: ComAliasName("stdole.OLE_COLOR")]
         [DispId(1)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(1)]
         [param: In()]
         [param: ComAliasName("stdole.OLE_COLOR")]
         set;
      }
      [DispId(2)]
      new int Transparency {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(2)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(2)]
         [param: In()]
         set;
      }
      [DispId(3)]
      new bool Visible {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(3)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(3)]
         [param: In()]
         set;
      }
      [DispId(4)]
      new string Key {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.BStr)]
         [DispId(4)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(4)]
         [param: In()]
         [param: MarshalAs(UnmanagedType.BStr)]
         set;
      }
      [DispId(5)]
      new bool Enabled {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(5)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(5)]
         [param: In()]
         set;
      }
      [DispId(6)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      new void SaveAsSTL([In()] [MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
      [DispId(21)]
      double Tolerance {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(21)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(21)]
         [param: In()]
         set;
      }
      /// <summary>
      /// Tool has no setter, so the holder's tool cannot be swapped through this interface.
      /// </summary>
      [DispId(22)]
      EspritSimulation.ISimuTool Tool {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.Interface)]
         [DispId(22)]
         get;
      }
      /// <summary>
      /// OrientationPoint, OrientationU and OrientationV are three separate IDispatch properties
      /// that can be set one at a time. ISimuTool instead sets U and V together through
      /// SetOrientation.
      /// </summary>
      [DispId(23)]
      object OrientationPoint {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.IDispatch)]
         [DispId(23)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(23)]
         [param: In()]
         [param: MarshalAs(UnmanagedType.IDispatch)]
         set;
      }
      [DispId(24)]
      object OrientationU {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.IDispatch)]
         [DispId(24)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(24)]
         [param: In()]
         [param: MarshalAs(UnmanagedType.IDispatch)]
         set;
      }
      [DispId(25)]
      object OrientationV {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.IDispatch)]
         [DispId(25)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(25)]
         [param: In()]
         [param: MarshalAs(UnmanagedType.IDispatch)]
         set;
      }
      /// <summary>
      /// The file name is marshaled as a BSTR, and the method returns nothing, so a failure shows
      /// up only as a COM exception.
      /// </summary>
      [DispId(26)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void DefineSTL([In()] [MarshalAs(UnmanagedType.BStr)] string filename);
   }
}
