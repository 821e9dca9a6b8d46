namespace EspritSimulation
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Because of ComImport with FCanCreate, `new InternalClass()` asks COM to create the coclass
    /// registered under this GUID, so creation fails unless that class is registered.
    /// ClassInterfaceType.None means no class interface is generated, so callers reach members only
    /// through the implemented interfaces. FHidden and FRestricted keep the type out of
    /// type-library browsers and macro or scripting clients.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.GuidAttribute("C11F6133-EABF-42CC-97FE-4321D46941F3")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FRestricted)]
    public class InternalClass : ISimuToolInternal, Internal, ISimuObjectInternal, ISimuWireToolInternal, ISimuCollectionInternal
    {
        /// <summary>
        /// DISPID 1
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern int GetNumberOfCuts();
        
        /// <summary>
        /// DISPID 2
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern double GetCutVector([System.Runtime.InteropServices.InAttribute()] int Cut, [System.Runtime.InteropServices.InAttribute()] int TotalCuts);
        
        /// <summary>
        /// DISPID 3
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ISimuAssembly GetToolAssembly();
        
        /// <summary>
        /// DISPID 4
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ISimuAssembly GetStockAssembly();
        
        /// <summary>
        /// DISPID 5
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern void PlotTrace();
        
        /// <summary>
        /// DISPID 6
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void OnStockAssemTranslate([System.Runtime.InteropServices.InAttribute()] ref double V);
        
        /// <summary>
        /// DISPID 7
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern void OnStockAssemRotate([System.Runtime.InteropServices.InAttribute()] ref double Pt, [System.Runtime.InteropServices.InAttribute()] ref double V, [System.Runtime.InteropServices.InAttribute()] double Angle);
        
        /// <summary>
        /// DISPID 8
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern void GetTraceBounds([System.Runtime.InteropServices.InAttribute()] ref int pBounds);
        
        /// <summary>
        /// The four session hooks are plain extern calls, and nothing in this declaration enforces
        /// calling Before ahead of After or Begin ahead of End. Any such order is kept only by the
        /// native side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void BeforeSessionBegin();
        
        /// <summary>
        /// Session is passed by value as a 32-bit int, so the native side receives a copy and
        /// cannot hand a value back through it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AfterSessionBegin([System.Runtime.InteropServices.InAttribute()] int Session);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void BeforeSessionEnd();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AfterSessionEnd();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetSolidsPref();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetPrim();
        
        /// <summary>
        /// SetPrim and GetPrim exchange the same int value type, which also appears as the Prim
        /// argument of IntOnToolSelect.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetPrim([System.Runtime.InteropServices.InAttribute()] int newVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetMwAssembly();
        
        /// <summary>
        /// Returns the parent through the same ISimuObjectInternal interface type that
        /// IntSetInternalParent accepts. A null result is possible if the native side holds no
        /// parent.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ISimuObjectInternal GetInternalParent();
        
        /// <summary>
        /// Begin and end calls for movements and steps are declared as matching pairs, but nothing
        /// here tracks whether they are nested or balanced.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntBeginSyncMovement();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntBeginSyncStep();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntMoveDirect([System.Runtime.InteropServices.InAttribute()] double Val);
        
        /// <summary>
        /// V is passed by reference, so the native side works on the caller's variable rather than
        /// a copy. For COM interop, bHandled is marshalled by default as a VARIANT_BOOL, not a
        /// one-byte value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntTranslateFromParent([System.Runtime.InteropServices.InAttribute()] ref double V, bool bHandled);
        
        /// <summary>
        /// Each point and vector argument is a reference to a single double in the caller's
        /// storage. The angle travels by value, and bHandled uses the default VARIANT_BOOL
        /// marshalling.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntRotateFromParent([System.Runtime.InteropServices.InAttribute()] ref double InitPt, [System.Runtime.InteropServices.InAttribute()] ref double InitV, [System.Runtime.InteropServices.InAttribute()] ref double CurrPt, [System.Runtime.InteropServices.InAttribute()] ref double CurrV, [System.Runtime.InteropServices.InAttribute()] double ang, [System.Runtime.InteropServices.InAttribute()] bool bHandled);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntGetAxisMovement(ref double pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntEndSyncStep();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntEndSyncMovement();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntOnToolSelect([System.Runtime.InteropServices.InAttribute()] int Prim, [System.Runtime.InteropServices.InAttribute()] bool bSelect);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntGetPosition([System.Runtime.InteropServices.InAttribute()] ref double Pos);
        
        /// <summary>
        /// The parent is marshalled as an interface pointer of type ISimuObjectInternal, so the
        /// argument must implement that COM interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntSetInternalParent([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuObjectInternal pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntSetInternalSim([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuBaseInternal pVal);
        
        /// <summary>
        /// The bSet flag chooses between linking and unlinking the given Internal object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntLinkToolAssem([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Internal pTool, [System.Runtime.InteropServices.InAttribute()] bool bSet);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetIsLathe();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void IntGetOriginOffset([System.Runtime.InteropServices.InAttribute()] ref double Pos);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RenderModeChanged();
        
        /// <summary>
        /// Being public and virtual with a matching signature, this member implicitly implements
        /// ISimuWireToolInternal.GetUpperObject. Calls made through that interface use its DispId
        /// 1.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern Internal GetUpperObject();
        
        /// <summary>
        /// This member implicitly implements ISimuWireToolInternal.GetLowerObject in the same way,
        /// and calls through that interface use its DispId 2.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern Internal GetLowerObject();
        
        /// <summary>
        /// pObj is marshalled as an IDispatch pointer, so the object passed in must be exposable to
        /// COM through IDispatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddObject([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pObj);
    }
}
