/*
 * Exposes a COM cutting-tool solid to .NET, and the runtime forwards every call to the COM object.
 * The first six members repeat ISimuSolid. The tool's own members start at dispatch ID 21: colors,
 * position, orientation, parent links (StockAssembly, Station), and holder and shank collections.
 * It also takes motion calls (FeedSegment, RapidSegment, FeedArc) and trace settings. Geometry
 * arguments are typed object and marshaled as IDispatch, so points, arcs and vectors stay
 * late-bound and are checked only by the COM side.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation{
   [ComImport()]
   [Guid("498DAD5C-A1B1-4F6B-8AA2-96920C0FB406")]
   [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
   public interface ISimuTool : ISimuSolid {
      /// <summary>
      /// These new members repeat ISimuSolid's properties and SaveAsSTL with the same dispatch IDs
      /// 1 to 6. COM interop in .NET does not carry base-interface vtable slots into a derived
      /// ComImport interface. Deleting or reordering them would shift every later slot, and calls
      /// would reach the wrong COM method.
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
      /// <summary>
      /// The key is marshaled as a BSTR in both directions.
      /// </summary>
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
      /// <summary>
      /// The file name goes to the COM side as a BSTR, and the flag is passed through unchanged.
      /// </summary>
      [DispId(6)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      new void SaveAsSTL([In()] [MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
      /// <summary>
      /// CutColor, RapidCutColor and both trace colors use the same OLE_COLOR uint encoding as
      /// Color. A System.Drawing.Color must be converted first, for example with
      /// ColorTranslator.ToOle cast to uint.
      /// </summary>
      [DispId(21)]
      [ComAliasName("stdole.OLE_COLOR")]
      uint CutColor {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: ComAliasName("stdole.OLE_COLOR")]
         [DispId(21)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(21)]
         [param: In()]
         [param: ComAliasName("stdole.OLE_COLOR")]
         set;
      }
      [DispId(22)]
      [ComAliasName("stdole.OLE_COLOR")]
      uint RapidCutColor {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: ComAliasName("stdole.OLE_COLOR")]
         [DispId(22)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(22)]
         [param: In()]
         [param: ComAliasName("stdole.OLE_COLOR")]
         set;
      }
      /// <summary>
      /// The position is a late-bound IDispatch object in both directions. The setter accepts
      /// whatever the COM side treats as a point.
      /// </summary>
      [DispId(23)]
      object Position {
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
      /// <summary>
      /// StockAssembly is typed by the ISimuAssembly interface. Station uses the SimuStation class
      /// type, so assigning it needs an object of that COM class.
      /// </summary>
      [DispId(24)]
      EspritSimulation.ISimuAssembly StockAssembly {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.Interface)]
         [DispId(24)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(24)]
         [param: In()]
         [param: MarshalAs(UnmanagedType.Interface)]
         set;
      }
      [DispId(25)]
      EspritSimulation.SimuStation Station {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.Interface)]
         [DispId(25)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(25)]
         [param: In()]
         [param: MarshalAs(UnmanagedType.Interface)]
         set;
      }
      /// <summary>
      /// Selected has no setter, so selection changes only through Select(bool).
      /// </summary>
      [DispId(26)]
      bool Selected {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(26)]
         get;
      }
      [DispId(27)]
      EspritSimulation.ISimuToolHolders ToolHolders {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.Interface)]
         [DispId(27)]
         get;
      }
      [DispId(28)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void Select(bool bSelect);
      /// <summary>
      /// Each motion call takes one late-bound object and returns nothing. Any result is seen only
      /// through other members such as the trace settings.
      /// </summary>
      [DispId(29)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void FeedSegment([MarshalAs(UnmanagedType.IDispatch)] object Pt);
      [DispId(30)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void RapidSegment([MarshalAs(UnmanagedType.IDispatch)] object Pt);
      [DispId(31)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void FeedArc([MarshalAs(UnmanagedType.IDispatch)] object pArc);
      /// <summary>
      /// The tolerance is a plain double with no range checked on the .NET side. The COM object
      /// decides what values it accepts.
      /// </summary>
      [DispId(32)]
      double Tolerance {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(32)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(32)]
         [param: In()]
         set;
      }
      [DispId(33)]
      bool Trace {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(33)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(33)]
         [param: In()]
         set;
      }
      [DispId(34)]
      [ComAliasName("stdole.OLE_COLOR")]
      uint TraceFeedColor {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: ComAliasName("stdole.OLE_COLOR")]
         [DispId(34)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(34)]
         [param: In()]
         [param: ComAliasName("stdole.OLE_COLOR")]
         set;
      }
      [DispId(35)]
      [ComAliasName("stdole.OLE_COLOR")]
      uint TraceRapidColor {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: ComAliasName("stdole.OLE_COLOR")]
         [DispId(35)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(35)]
         [param: In()]
         [param: ComAliasName("stdole.OLE_COLOR")]
         set;
      }
      /// <summary>
      /// ClearTrace takes no arguments and is separate from the Trace flag. Turning Trace off does
      /// not call it.
      /// </summary>
      [DispId(36)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void ClearTrace();
      /// <summary>
      /// LengthComp, ToolHolders and ToolShanks are read-only, so callers change their contents
      /// through the returned objects rather than by replacing them.
      /// </summary>
      [DispId(37)]
      object LengthComp {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.IDispatch)]
         [DispId(37)]
         get;
      }
      /// <summary>
      /// U and V are set together in one call. GetOrientation at dispatch ID 46 reads the same pair
      /// back.
      /// </summary>
      [DispId(38)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void SetOrientation([In()] [MarshalAs(UnmanagedType.IDispatch)] object U, [In()] [MarshalAs(UnmanagedType.IDispatch)] object V);
      [DispId(39)]
      bool Active {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(39)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(39)]
         [param: In()]
         set;
      }
      [DispId(40)]
      object ControlPointOffset {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.IDispatch)]
         [DispId(40)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(40)]
         [param: In()]
         [param: MarshalAs(UnmanagedType.IDispatch)]
         set;
      }
      [DispId(41)]
      bool TraceLimitBuffer {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(41)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(41)]
         [param: In()]
         set;
      }
      /// <summary>
      /// FHidden keeps SetClashMode out of type-library browsers, but it is still callable through
      /// this interface.
      /// </summary>
      [DispId(42)]
      [TypeLibFunc(TypeLibFuncFlags.FHidden)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void SetClashMode();
      [DispId(43)]
      bool FiveAxisTipControl {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(43)]
         get;
         [MethodImpl(MethodImplOptions.InternalCall)]
         [DispId(43)]
         [param: In()]
         set;
      }
      /// <summary>
      /// The double is passed in unchanged, and this interface exposes no matching getter.
      /// </summary>
      [DispId(44)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void SetCylinderThreadMode([In()] double newVal);
      [DispId(45)]
      EspritSimulation.ISimuToolShanks ToolShanks {
         [MethodImpl(MethodImplOptions.InternalCall)]
         [return: MarshalAs(UnmanagedType.Interface)]
         [DispId(45)]
         get;
      }
      /// <summary>
      /// Both outputs are out IDispatch references filled by the COM call, so the caller's
      /// variables need no initial value.
      /// </summary>
      [DispId(46)]
      [MethodImpl(MethodImplOptions.InternalCall)]
      void GetOrientation([MarshalAs(UnmanagedType.IDispatch)] out object ppU, [MarshalAs(UnmanagedType.IDispatch)] out object ppV);
   }
}
