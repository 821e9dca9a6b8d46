/*
 * Declares two COM coclass wrappers that let managed code create native simulation objects and
 * call into them: a view with render, sizing, camera, dirty-area, image-export and band settings,
 * and a wire tool that takes feed, rapid and arc moves and keeps a trace. Neither class has
 * managed logic. Every member is extern with InternalCall, so the runtime forwards each call to
 * the COM object created from the class GUID. Strings are marshaled as BSTR, points and arcs as
 * IDispatch, and colors as 32-bit OLE_COLOR values. The wire tool answers to several interfaces,
 * so some native operations can be reached through both its public members and its explicit
 * ISimuTool or ISimuSolid members.
 */
namespace EspritSimulation
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// The Guid is the CLSID, so `new SimuViewClass()` makes the runtime create the native object
    /// from it. FCanCreate marks the class as creatable. ClassInterfaceType.None generates no extra
    /// class interface, so callers reach members only through the class or its listed interfaces.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("F6B15C70-429D-4391-A110-EA7B15359002"), ClassInterface(ClassInterfaceType.None)]
    public class SimuViewClass : ISimuView, SimuView, ISimuComparison
    {
        /// <summary>
        /// Late-bound callers reach each member by its DispId: 6 through 11, then 13 and 14. If a
        /// number changes here without matching the native type library, IDispatch calls reach a
        /// different native member or fail.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        public virtual extern void Render();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        public virtual extern void SetSize(int cx, int cy);
        /// <summary>
        /// Both arguments are passed by reference, so the native side receives the address of the
        /// caller's variable. Any value it writes there is visible to the caller after the call
        /// returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
        public virtual extern void SetMatrixOrientation(ref double Mat, ref double Box);
        /// <summary>
        /// The three points are passed as IDispatch pointers to caller-supplied COM objects, while
        /// the scale goes by value as a plain double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
        public virtual extern void SetCameraOrientation([In, MarshalAs(UnmanagedType.IDispatch)] object PtFrom, [In, MarshalAs(UnmanagedType.IDispatch)] object PtTo, [In, MarshalAs(UnmanagedType.IDispatch)] object VUp, [In] double Scale);
        /// <summary>
        /// All four ints are by reference, so the caller must pass variables and read the results
        /// from them after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        public virtual extern void GetDirtyArea(ref int pX, ref int pY, ref int pCX, ref int pCY);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        public virtual extern void ResetDirtyArea();
        /// <summary>
        /// The file name crosses as a BSTR and the pixel size as two ints by value. RenderToJpg
        /// below uses the same argument layout with the next DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
        public virtual extern void RenderToBmp([In, MarshalAs(UnmanagedType.BStr)] string filename, [In] int cx, [In] int cy);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
        public virtual extern void RenderToJpg([In, MarshalAs(UnmanagedType.BStr)] string filename, [In] int cx, [In] int cy);
        /// <summary>
        /// Band settings are addressed by an integer index, with tolerances as doubles and colors
        /// as uint OLE_COLOR values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double GetBandTolerance([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetBandTolerance([In] int Index, [In] double newVal);
        /// <summary>
        /// An OLE_COLOR keeps red in the low byte, green in the next byte and blue in the third, so
        /// pure green is 0x0000FF00.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint GetBandColor([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetBandColor([In] int Index, [In, ComAliasName("stdole.OLE_COLOR")] uint newVal);
    }

    /// <summary>
    /// Created from its own CLSID like the view, but implements four interfaces. Several operations
    /// therefore appear twice: once as a public member and once as an explicit interface member.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("675CB426-DFB6-4E6A-A757-EC75314BB0BE"), ClassInterface(ClassInterfaceType.None)]
    public class SimuWireToolClass : ISimuWireTool, SimuWireTool, ISimuTool, ISimuSolid
    {
        /// <summary>
        /// This public SaveAsSTL sits beside the explicit ISimuTool and ISimuSolid versions further
        /// down, giving the same native object three entry points with one signature.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        public virtual extern void SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
        /// <summary>
        /// The DispIds mix hex and decimal but run in order: 0x1c is 28, 0x1d is 29, then 30, and
        /// 0x1f is 31.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1c)]
        public virtual extern void Select(bool bSelect);
        /// <summary>
        /// The point is passed as an IDispatch pointer, so the caller must supply a COM object
        /// rather than managed coordinates.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1d)]
        public virtual extern void FeedSegment([MarshalAs(UnmanagedType.IDispatch)] object Pt);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(30)]
        public virtual extern void RapidSegment([MarshalAs(UnmanagedType.IDispatch)] object Pt);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1f)]
        public virtual extern void FeedArc([MarshalAs(UnmanagedType.IDispatch)] object pArc);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x24)]
        public virtual extern void ClearTrace();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x26)]
        public virtual extern void SetOrientation([In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// FHidden hides this member from type-library browsers, but it can still be called. It
        /// takes no arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(0x2a)]
        public virtual extern void SetClashMode();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2c)]
        public virtual extern void SetCylinderThreadMode([In] double newVal);
        /// <summary>
        /// Both parameters are out, so the caller's initial values are ignored and the two
        /// IDispatch objects are available only after the call returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2e)]
        public virtual extern void GetOrientation([MarshalAs(UnmanagedType.IDispatch)] out object ppU, [MarshalAs(UnmanagedType.IDispatch)] out object ppV);
        /// <summary>
        /// Define (0x33, 51) and ReDefine (0x34, 52) share one signature but are separate native
        /// members, told apart only by DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x33)]
        public virtual extern void Define(double CutDiameter, double WireDiameter);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x34)]
        public virtual extern void ReDefine(double CutDiameter, double WireDiameter);
        /// <summary>
        /// UnmanagedType.Struct on an object marshals it as a VARIANT. Because both parameters are
        /// Optional, a C# caller may omit either one, and the runtime then passes Type.Missing,
        /// which reaches the native side as a missing-parameter VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x40)]
        public virtual extern void FeedXYUV([Optional, In, MarshalAs(UnmanagedType.Struct)] object XY, [Optional, In, MarshalAs(UnmanagedType.Struct)] object UV);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x41)]
        public virtual extern void RapidXYUV([Optional, In, MarshalAs(UnmanagedType.Struct)] object XY, [Optional, In, MarshalAs(UnmanagedType.Struct)] object UV);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x42)]
        public virtual extern void AddTraceMatchLine();
        /// <summary>
        /// From here on, members are explicit interface implementations, reachable only through a
        /// reference typed as ISimuTool or ISimuSolid.
        /// </summary>
        [ComAliasName("stdole.OLE_COLOR")]
        extern uint ISimuTool.Color { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int ISimuTool.Transparency { [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool ISimuTool.Visible { [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern string ISimuTool.Key { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool ISimuTool.Enabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
        [ComAliasName("stdole.OLE_COLOR")]
        extern uint ISimuTool.CutColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [ComAliasName("stdole.OLE_COLOR")]
        extern uint ISimuTool.RapidCutColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern object ISimuTool.Position { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// StockAssembly and Station are marshaled as typed interface pointers, unlike the
        /// IDispatch objects used for Position and ControlPointOffset.
        /// </summary>
        extern ISimuAssembly ISimuTool.StockAssembly { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern SimuStation ISimuTool.Station { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Selected is read-only. The selection state is changed through the Select method.
        /// </summary>
        extern bool ISimuTool.Selected { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern ISimuToolHolders ISimuTool.ToolHolders { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.Select(bool bSelect);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.FeedSegment([MarshalAs(UnmanagedType.IDispatch)] object Pt);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.RapidSegment([MarshalAs(UnmanagedType.IDispatch)] object Pt);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.FeedArc([MarshalAs(UnmanagedType.IDispatch)] object pArc);
        extern double ISimuTool.Tolerance { [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool ISimuTool.Trace { [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [ComAliasName("stdole.OLE_COLOR")]
        extern uint ISimuTool.TraceFeedColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [ComAliasName("stdole.OLE_COLOR")]
        extern uint ISimuTool.TraceRapidColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.ClearTrace();
        /// <summary>
        /// LengthComp exposes only a getter that returns an IDispatch object.
        /// </summary>
        extern object ISimuTool.LengthComp { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.SetOrientation([In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        extern bool ISimuTool.Active { [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern object ISimuTool.ControlPointOffset { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool ISimuTool.TraceLimitBuffer { [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.SetClashMode();
        extern bool ISimuTool.FiveAxisTipControl { [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.SetCylinderThreadMode([In] double newVal);
        /// <summary>
        /// ToolShanks, like ToolHolders, is read-only and returns a typed interface pointer.
        /// </summary>
        extern ISimuToolShanks ISimuTool.ToolShanks { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuTool.GetOrientation([MarshalAs(UnmanagedType.IDispatch)] out object ppU, [MarshalAs(UnmanagedType.IDispatch)] out object ppV);
        /// <summary>
        /// ISimuSolid.Key is a separate member from ISimuTool.Key. Each is called through its own
        /// interface on the same COM object.
        /// </summary>
        extern string ISimuSolid.Key { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void ISimuSolid.SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
    }
}
