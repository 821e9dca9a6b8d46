/*
 * Wraps a creatable COM simulation object for .NET. Constructing Rapid3SimuClass makes the runtime
 * create the native object registered under the class GUID. Every member is an extern stub with no
 * managed body: the runtime forwards each call to that object, and any state lives inside it. Most
 * operations appear twice, as public virtual members and as explicit IBaseSimu members, so the
 * stub that runs depends on whether the caller holds a class reference or an IBaseSimu reference.
 * Geometry and results cross the boundary as IDispatch objects or SAFEARRAYs of IDispatch, and
 * events come from the _ISimuEvents source named on the class.
 */
namespace EspritSimulation {
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.ComSourceInterfaces("EspritSimulation._ISimuEvents\0\0")]
    [System.Runtime.InteropServices.Guid("1DE3B5FE-D3BA-4737-B255-AF0CA542D22B")]
    [System.Runtime.InteropServices.ComConversionLoss()]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public partial class Rapid3SimuClass : EspritSimulation.IRapid3Simu, EspritSimulation.Rapid3Simu, EspritSimulation._ISimuEvents_Event, EspritSimulation.IBaseSimu, EspritSimulation.IRapid3RestSimu {
        /// <summary>
        /// DispId 1 is the identifier that late-bound callers, such as dynamic or scripting code,
        /// use to reach this member. The method has no PreserveSig, so a failing HRESULT from the
        /// native object surfaces as an exception rather than as a return code.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        public virtual extern void Begin();
        /// <summary>
        /// Sits beside Begin at DispId 2; whatever it changes is held by the native object, not by
        /// any managed field.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2)]
        public virtual extern void End();
        /// <summary>
        /// Both outputs are marshaled as IDispatch pointers and come back as runtime callable
        /// wrappers over native objects. The caller therefore gets COM objects, not managed values,
        /// and needs late binding or a cast to a known interface to read them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(7)]
        public virtual extern void GetBoundingBox([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MinPt, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MaxPt);
        /// <summary>
        /// FHidden only keeps the member out of type browsers and completion lists; it stays
        /// callable here and through DispId 9.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(9)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        public virtual extern void ResetSystem();
        /// <summary>
        /// Pt, V1 and V2 must be marshalable as IDispatch, so a boxed number or struct cannot be
        /// passed. The result is a SAFEARRAY of VT_DISPATCH elements, surfaced as a System.Array of
        /// COM wrappers that the caller casts one element at a time.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(10)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        public virtual extern System.Array DoGridQuery([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V2, [System.Runtime.InteropServices.In()] int Num1, [System.Runtime.InteropServices.In()] int Num2, [System.Runtime.InteropServices.In()] double Spacing);
        /// <summary>
        /// Takes the same six inputs as DoGridQuery but hands back two SAFEARRAYs of IDispatch
        /// through out parameters instead of one return value. ppPoints and ppNormals are separate
        /// arrays, so any code that pairs them by index relies on the native side filling both in
        /// step.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(16)]
        public virtual extern void DoGridQuery1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V2, [System.Runtime.InteropServices.In()] int Num1, [System.Runtime.InteropServices.In()] int Num2, [System.Runtime.InteropServices.In()] double Spacing, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] out System.Array ppPoints, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] out System.Array ppNormals);
        /// <summary>
        /// Tolerance is passed by value. The ISimuGouges result is marshaled as a plain interface
        /// pointer rather than IDispatch, so callers can use it early-bound through that interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(21)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritSimulation.ISimuGouges GenerateGougeList([System.Runtime.InteropServices.In()] double Tolerance);
        /// <summary>
        /// Follows the same pattern as GenerateGougeList: a double passed in, and an interface
        /// pointer (here ISimuRestMaterials) returned.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(22)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritSimulation.ISimuRestMaterials GenerateRestMaterialList([System.Runtime.InteropServices.In()] double Tolerance);
        /// <summary>
        /// Unlike the two Generate methods above it takes no tolerance, so any precision it applies
        /// is settled inside the native object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(23)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritSimulation.ISimuClashes GenerateClashList();
        /// <summary>
        /// Explicit IBaseSimu implementation. A call through an IBaseSimu reference binds here
        /// rather than to the public Begin, because C# maps an interface member to its explicit
        /// implementation first.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void EspritSimulation.IBaseSimu.Begin();
        /// <summary>
        /// Code typed as Rapid3SimuClass reaches this End only after casting to IBaseSimu.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void EspritSimulation.IBaseSimu.End();
        /// <summary>
        /// Views, Stocks, Targets and Tools are get-only and exist only through IBaseSimu, so a
        /// class-typed reference must be cast before they can be read; each getter returns a
        /// wrapped interface pointer.
        /// </summary>
        extern EspritSimulation.ISimuViews EspritSimulation.IBaseSimu.Views {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        extern EspritSimulation.ISimuStocks EspritSimulation.IBaseSimu.Stocks {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        extern EspritSimulation.ISimuTargets EspritSimulation.IBaseSimu.Targets {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        extern EspritSimulation.ISimuTools EspritSimulation.IBaseSimu.Tools {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Same out-IDispatch contract as the public GetBoundingBox, reached through the IBaseSimu
        /// mapping.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void EspritSimulation.IBaseSimu.GetBoundingBox([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MinPt, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MaxPt);
        /// <summary>
        /// The property is set-only and has no getter, so managed code cannot read the current mode
        /// back; a caller that needs it must keep track of what it last assigned.
        /// </summary>
        extern bool EspritSimulation.IBaseSimu.LowToleranceMode {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// Hidden like the public ResetSystem; FHidden affects listings only, not whether the call
        /// is forwarded.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        extern void EspritSimulation.IBaseSimu.ResetSystem();
        /// <summary>
        /// Returns the same SAFEARRAY of IDispatch as the public DoGridQuery, dispatched through
        /// IBaseSimu.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        extern System.Array EspritSimulation.IBaseSimu.DoGridQuery([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V2, [System.Runtime.InteropServices.In()] int Num1, [System.Runtime.InteropServices.In()] int Num2, [System.Runtime.InteropServices.In()] double Spacing);
        /// <summary>
        /// The enum value crosses the boundary as its underlying integer. A value outside
        /// espSimuCollisionMode's named members is passed on unchanged, and only the native object
        /// decides whether to accept it.
        /// </summary>
        extern EspritSimulation.espSimuCollisionMode EspritSimulation.IBaseSimu.CollisionMode {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// ToolHolders, Fixtures, Clamps and ToolShanks below follow the same get-only,
        /// interface-pointer pattern as Views.
        /// </summary>
        extern EspritSimulation.ISimuToolHolders EspritSimulation.IBaseSimu.ToolHolders {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        extern EspritSimulation.ISimuFixtures EspritSimulation.IBaseSimu.Fixtures {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        extern EspritSimulation.ISimuClamps EspritSimulation.IBaseSimu.Clamps {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// The IBaseSimu route to DoGridQuery1; the same rule for pairing ppPoints with ppNormals
        /// applies.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void EspritSimulation.IBaseSimu.DoGridQuery1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V2, [System.Runtime.InteropServices.In()] int Num1, [System.Runtime.InteropServices.In()] int Num2, [System.Runtime.InteropServices.In()] double Spacing, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] out System.Array ppPoints, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] out System.Array ppNormals);
        extern EspritSimulation.ISimuToolShanks EspritSimulation.IBaseSimu.ToolShanks {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Comes back as an object wrapping an IDispatch pointer, not as a typed interface, so
        /// callers read it late-bound or cast it.
        /// </summary>
        extern object EspritSimulation.IBaseSimu.LastCollisionPoint {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            get;
        }
        /// <summary>
        /// Takes a raw IntPtr with no MarshalAs and no DispId, so the runtime marshals nothing and
        /// the pointer goes across unchanged. What it must point to, and who owns any data written
        /// through it, is set by the native object, not by this declaration.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetGridData(System.IntPtr ppData);
    }
}
