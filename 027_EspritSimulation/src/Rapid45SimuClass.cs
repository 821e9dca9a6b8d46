/*
 * Wraps a second creatable COM simulation object under its own class GUID, so constructing
 * Rapid45SimuClass starts a native object separate from any Rapid3SimuClass instance. It shares
 * the IBaseSimu surface and the _ISimuEvents event source, and adds setters for the number of
 * cuts, a cut boundary and a milling type, plus a slice query. None of these members has a managed
 * body; each call is forwarded to the native object. Calls through an IBaseSimu reference bind to
 * the explicit stubs lower in the class, and calls on a class reference bind to the public virtual
 * ones.
 */
namespace EspritSimulation {
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfaces("EspritSimulation._ISimuEvents\0\0")]
    [System.Runtime.InteropServices.Guid("DE6019E2-FC67-483F-A38A-9858C3F7B73C")]
    public partial class Rapid45SimuClass : EspritSimulation.IRapid45Simu, EspritSimulation.Rapid45Simu, EspritSimulation._ISimuEvents_Event, EspritSimulation.IBaseSimu {
        /// <summary>
        /// DispId 1 is how late-bound callers reach Begin on this object. Without PreserveSig, a
        /// failing HRESULT is thrown as an exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        public virtual extern void Begin();
        /// <summary>
        /// End has no managed state to clear; whatever it ends is held by the native object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2)]
        public virtual extern void End();
        /// <summary>
        /// MinPt and MaxPt come back as runtime callable wrappers over IDispatch objects. They must
        /// be used late-bound or cast to a known interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(7)]
        public virtual extern void GetBoundingBox([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MinPt, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MaxPt);
        /// <summary>
        /// FHidden removes the member from type listings only; it can still be called directly or
        /// through DispId 9.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(9)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        public virtual extern void ResetSystem();
        /// <summary>
        /// The three object arguments must be marshalable as IDispatch. The returned System.Array
        /// holds COM wrappers from a VT_DISPATCH SAFEARRAY, and the caller casts each element.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(10)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        public virtual extern System.Array DoGridQuery([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V2, [System.Runtime.InteropServices.In()] int Num1, [System.Runtime.InteropServices.In()] int Num2, [System.Runtime.InteropServices.In()] double Spacing);
        /// <summary>
        /// Returns two separate arrays through out parameters instead of one result. Matching
        /// ppPoints to ppNormals by index depends on the native side filling both in the same
        /// order.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(16)]
        public virtual extern void DoGridQuery1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V2, [System.Runtime.InteropServices.In()] int Num1, [System.Runtime.InteropServices.In()] int Num2, [System.Runtime.InteropServices.In()] double Spacing, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] out System.Array ppPoints, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] out System.Array ppNormals);
        /// <summary>
        /// Z and GridStep cross as plain doubles with no managed range check, and the result is an
        /// ISimuProfiles interface pointer. DispId 21 here names GenerateSlice, while in
        /// Rapid3SimuClass it names GenerateGougeList. Dispatch identifiers are scoped to each
        /// object's interface, so late-bound code must resolve the number per object and not reuse
        /// it across the two classes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.InteropServices.DispId(21)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern EspritSimulation.ISimuProfiles GenerateSlice([System.Runtime.InteropServices.In()] double Z, [System.Runtime.InteropServices.In()] double GridStep);
        /// <summary>
        /// newVal crosses as a 32-bit int. Zero, negative or very large counts are not rejected
        /// here; if the native object refuses the value, its failing HRESULT surfaces as an
        /// exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(22)]
        public virtual extern void SetNumberOfCuts([System.Runtime.InteropServices.In()] int newVal);
        /// <summary>
        /// Pt1 and Pt2 must be marshalable as IDispatch. The objects themselves, not copied
        /// coordinates, are handed across, so this declaration does not settle whether the native
        /// side keeps them.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(23)]
        public virtual extern void SetCutBoundary([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt2);
        /// <summary>
        /// The milling type travels as its underlying integer, so a cast value with no named member
        /// reaches the native object without a managed check.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(24)]
        public virtual extern void SetMillingType([System.Runtime.InteropServices.In()] EspritSimulation.espSimuRapid45MillingType newVal);
        /// <summary>
        /// Explicit IBaseSimu mapping. An IBaseSimu reference binds Begin here, not to the public
        /// virtual Begin, because C# prefers the explicit implementation for that interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void EspritSimulation.IBaseSimu.Begin();
        /// <summary>
        /// End is reachable on this path only after a cast to IBaseSimu.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void EspritSimulation.IBaseSimu.End();
        /// <summary>
        /// Views, Stocks, Targets and Tools exist only as get-only IBaseSimu members, so a
        /// reference typed as Rapid45SimuClass must be cast before reading them.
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
        /// Carries the same IDispatch out-parameter contract as the public GetBoundingBox.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void EspritSimulation.IBaseSimu.GetBoundingBox([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MinPt, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object MaxPt);
        /// <summary>
        /// The property has a setter but no getter, so the mode cannot be read back from managed
        /// code and callers have to remember the last value they set.
        /// </summary>
        extern bool EspritSimulation.IBaseSimu.LowToleranceMode {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// The FHidden flag hides this IBaseSimu ResetSystem from listings without blocking the
        /// forwarded call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        extern void EspritSimulation.IBaseSimu.ResetSystem();
        /// <summary>
        /// Has the same SAFEARRAY of IDispatch result as the public DoGridQuery, reached through
        /// IBaseSimu.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        extern System.Array EspritSimulation.IBaseSimu.DoGridQuery([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V2, [System.Runtime.InteropServices.In()] int Num1, [System.Runtime.InteropServices.In()] int Num2, [System.Runtime.InteropServices.In()] double Spacing);
        /// <summary>
        /// Read-write. Values cross as the enum's underlying integer without validation on the
        /// managed side, so only the native object can reject an unexpected mode.
        /// </summary>
        extern EspritSimulation.espSimuCollisionMode EspritSimulation.IBaseSimu.CollisionMode {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// ToolHolders, Fixtures, Clamps and ToolShanks are get-only like Views, and each returns a
        /// wrapped interface pointer.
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
        /// The IBaseSimu path to DoGridQuery1, with the same two out arrays and the same index
        /// pairing between points and normals.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void EspritSimulation.IBaseSimu.DoGridQuery1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V2, [System.Runtime.InteropServices.In()] int Num1, [System.Runtime.InteropServices.In()] int Num2, [System.Runtime.InteropServices.In()] double Spacing, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] out System.Array ppPoints, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] out System.Array ppNormals);
        extern EspritSimulation.ISimuToolShanks EspritSimulation.IBaseSimu.ToolShanks {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Typed only as object over an IDispatch pointer, so callers must read it late-bound or
        /// cast it to a known interface.
        /// </summary>
        extern object EspritSimulation.IBaseSimu.LastCollisionPoint {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            get;
        }
    }
}
