/*
 * Lets .NET code receive callbacks from COM objects by declaring their dispatch-only event
 * interfaces with the exact marshaling each callback needs. Each ComImport interface is a source
 * interface that the COM side calls through IDispatch::Invoke. Each call is matched by its DispId
 * number, so the numbers and the interface IIDs, not the member names or their order, bind every
 * callback. Next to every interface except _IPMTabsEvents sits one delegate per method, with the
 * same parameter list and marshaling attributes, so managed handlers can be typed to match each
 * callback exactly. Arrays arrive as SAFEARRAYs of IDispatch or BSTR elements, objects arrive as
 * IDispatch pointers, and ref bool parameters carry a value back to the caller. Nothing here keeps
 * state, and no method has a body.
 */
namespace Esprit {
    using System.Runtime.InteropServices;

    /// <summary>
    /// Handler shape for _ISelectionSetEvents.OnRemove. ComVisibleAttribute(false) keeps this
    /// delegate type out of what COM sees from the assembly, so it serves only managed wiring. The
    /// removed objects arrive as a SAFEARRAY whose elements are VT_DISPATCH, marshaled into a
    /// System.Array. Each element is therefore a late-bound object and must be cast or called
    /// dynamically before use.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISelectionSetEvents_OnRemoveEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Objects);
    
    /// <summary>
    /// Takes two inputs: the added objects as a SAFEARRAY of IDispatch, and DigitizedInfo as a
    /// single IDispatch pointer that reaches managed code as a plain object. Both carry
    /// InAttribute, so the declaration treats them as data flowing only from the source to the
    /// handler, even though Objects is passed by ref.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISelectionSetEvents_OnAddEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Objects, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object DigitizedInfo);
    
    /// <summary>
    /// A parameterless callback, so any void method with no arguments fits it; the same holds for
    /// every other empty delegate in this file.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISelectionSetEvents_OnAbortEventHandler();

    /// <summary>
    /// The GuidAttribute value is the IID by which the source's connection point is found when a
    /// sink is connected, so it must match the IID the source publishes exactly.
    /// InterfaceIsIDispatch together with FDispatchable makes the interface dispatch-only: calls
    /// come in through IDispatch::Invoke and never through a vtable slot.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("CAC3D4C4-C972-469F-9F7A-C7245F685D7A")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _ISelectionSetEvents {
        
        /// <summary>
        /// DispId 1 is what routes the source's call to OnRemove. Renaming the method changes
        /// nothing on the COM side, but changing the number sends the call to a different member or
        /// to none.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void OnRemove([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Objects);
        
        /// <summary>
        /// OnAdd is DispId 2 and OnAbort is DispId 4. The numbers need not be contiguous, because
        /// Invoke looks up each one directly rather than by position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void OnAdd([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Objects, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object DigitizedInfo);
        
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void OnAbort();
    }

    /// <summary>
    /// pPosts is a SAFEARRAY of VT_BSTR, so its elements reach managed code as strings inside a
    /// System.Array. PostOption is passed as the integer value of espNCCodeType. An integer outside
    /// that enum's declared members still arrives typed as the enum, so a handler that switches on
    /// it needs a default branch.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _INCCodeEvents_OnCreateNCOutputEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_BSTR)] ref System.Array pPosts, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string NCCodefileName, [System.Runtime.InteropServices.InAttribute()] EspritConstants.espNCCodeType PostOption);
    
    /// <summary>
    /// MachineFormat and NCCodefileName are marshaled as BSTRs. A null BSTR becomes a null string
    /// in managed code, so a handler should check each string before using it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _INCCodeEvents_OnExecuteEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string MachineFormat, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string NCCodefileName, [System.Runtime.InteropServices.InAttribute()] EspritConstants.espNCCodeType PostOption);

    /// <summary>
    /// This interface declares OnExecute before OnCreateNCOutput, while the delegates above list
    /// them the other way round. For a dispatch-only interface that order has no effect, since each
    /// method is bound by its DispId.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("0076BD45-5B2D-4A3F-AA8E-0789D910F955")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _INCCodeEvents {
        
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void OnExecute([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string MachineFormat, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string NCCodefileName, [System.Runtime.InteropServices.InAttribute()] EspritConstants.espNCCodeType PostOption);
        
        /// <summary>
        /// Shares NCCodefileName and PostOption with OnExecute, but takes a SAFEARRAY of strings,
        /// by ref and input-only, where OnExecute takes the single MachineFormat string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void OnCreateNCOutput([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_BSTR)] ref System.Array pPosts, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string NCCodefileName, [System.Runtime.InteropServices.InAttribute()] EspritConstants.espNCCodeType PostOption);
    }

    /// <summary>
    /// Has the same parameters and marshaling as the selection-set OnAdd handler, yet it is a
    /// separate delegate type. C# does not convert between delegate types, so a method group can be
    /// bound to either, but an instance of one cannot be assigned to a variable of the other.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGroupEvents_OnAddEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Objects, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object DigitizedInfo);
    
    /// <summary>
    /// Carries no data. A handler learns only that the callback fired and must query the source
    /// objects itself for any details.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGroupEvents_OnChangedEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGroupEvents_OnRemoveEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Objects);
    
    /// <summary>
    /// Another parameterless callback. Unlike BeforeDeleteEventHandler below, it has no by-ref
    /// flag, so a handler cannot pass any value back through it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGroupEvents_AfterDeleteEventHandler();
    
    /// <summary>
    /// bOverride is by ref with both InAttribute and OutAttribute. The handler sees the value the
    /// source passed in, and whatever it leaves in the variable is marshaled back to the caller
    /// when it returns. How that returned value is used is decided by the source, not by this
    /// declaration.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGroupEvents_BeforeDeleteEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bOverride);

    /// <summary>
    /// Five callbacks with DispIds 1 through 5 in declaration order. BeforeDelete is the only one
    /// that can return a value, through its by-ref flag.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("57E74CE5-A4D0-4C15-A983-77BC1342D38E")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _IGroupEvents {
        
        /// <summary>
        /// If several handlers of this delegate type are combined into one multicast delegate, they
        /// all receive the same variable by reference. Each sees what the previous one left, and
        /// the value returned to the caller is the last one written.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void BeforeDelete([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bOverride);
        
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void AfterDelete();
        
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void OnChanged();
        
        /// <summary>
        /// OnRemove here is DispId 4 and OnAdd below is DispId 5, while the methods of the same
        /// names on _ISelectionSetEvents use 1 and 2. Code that handles both interfaces must not
        /// assume one numbering.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void OnRemove([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Objects);
        
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void OnAdd([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Objects, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object DigitizedInfo);
    }

    /// <summary>
    /// Parameterless. With BeforeReorder and AfterReorder below, it is one of three argument-free
    /// callbacks on the operation interface.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_OnReorderEventHandler();
    
    /// <summary>
    /// Operation arrives as an IDispatch reference typed as object. bOverride follows the same
    /// in/out rule as in the group BeforeDelete handler: the value left in it after the handler
    /// returns goes back to the caller.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_RebuildEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bOverride);
    
    /// <summary>
    /// Takes only the operation reference, as IDispatch, and has no by-ref flag, so the handler
    /// cannot send a value back through this callback.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_BeforeRebuildEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_AfterRebuildEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_BeforeReorderEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_AfterReorderEventHandler();
    
    /// <summary>
    /// Technology is a single IDispatch reference and arrives as an untyped object. Its members are
    /// reachable only through casting or late-bound calls.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_ProcessRulesEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Technology);
    
    /// <summary>
    /// bPartialRebuild is the second by-ref flag on the operation interface. It goes back to the
    /// caller the same way bOverride does, so the handler's last assignment is what the source
    /// receives.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_OnToolPathChangedEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bPartialRebuild);
    
    /// <summary>
    /// This one and AfterClfileOutputEventHandler below share one signature, a single IDispatch
    /// operation, but stay distinct types that cannot be assigned to each other.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_BeforeClfileOutputEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IOperationEvents_AfterClfileOutputEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation);

    /// <summary>
    /// Declares ten callbacks with DispIds 1 through 10, in numeric order. Every delegate above
    /// maps to one of them by matching name and parameter list.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("9142F47D-6D0E-4DF3-A85E-E13ACD17EB31")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _IOperationEvents {
        
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void OnReorder();
        
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void BeforeRebuild([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation);
        
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void AfterRebuild([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation);
        
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void Rebuild([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bOverride);
        
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void BeforeReorder();
        
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        void AfterReorder();
        
        /// <summary>
        /// FHidden only marks ProcessRules as hidden to type-library browsers. The method stays
        /// reachable under DispId 7 and is invoked exactly like the others.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void ProcessRules([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Technology);
        
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void OnToolPathChanged([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bPartialRebuild);
        
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        void BeforeClfileOutput([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation);
        
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        void AfterClfileOutput([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Operation);
    }

    /// <summary>
    /// Despite its name, GraphicsArray is marshaled as one IDispatch pointer rather than a
    /// SAFEARRAY, so it arrives as a COM object and not as a System.Array. Any element access must
    /// go through calls on that object.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGraphicEvents_OnCreateEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object GraphicsArray);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGraphicEvents_OnModifyEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object GraphicsArray);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGraphicEvents_OnDeleteEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object GraphicsArray);
    
    /// <summary>
    /// Passes GraphicObject as a single IDispatch reference, the same marshaling as the three
    /// GraphicsArray handlers above.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGraphicEvents_OnFiredProgrammableEventEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object GraphicObject);

    /// <summary>
    /// Uses DispIds 1, 2, 4 and 5. OnDelete is 4, not 3, so the number has to be copied as declared
    /// and not inferred from position.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("BCFACA51-3230-4700-A6A5-A150113E8612")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _IGraphicEvents {
        
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void OnCreate([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object GraphicsArray);
        
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void OnModify([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object GraphicsArray);
        
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void OnDelete([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object GraphicsArray);
        
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void OnFiredProgrammableEvent([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object GraphicObject);
    }
    
    /// <summary>
    /// The five document delegates from here to BeforeDocumentSave take no arguments. A handler
    /// receives only the fact that the callback fired.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_AfterDocumentPrintEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_AfterDocumentSaveEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_BeforeDocumentCloseEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_BeforeDocumentPrintEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_BeforeDocumentSaveEventHandler();
    
    /// <summary>
    /// X, Y and Z are plain doubles with no marshaling attributes. Each maps to an 8-byte
    /// floating-point value passed by value, so nothing flows back to the source.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_OnLeftMouseClickEventHandler(double X, double Y, double Z);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_OnDocumentMergeEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string MergeFileName);
    
    /// <summary>
    /// MachineMode is passed as the integer value of espMachiningMode. As with PostOption above, a
    /// value outside the declared members still arrives typed as the enum.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_OnMachineModeChangeEventHandler([System.Runtime.InteropServices.InAttribute()] EspritConstants.espMachiningMode MachineMode);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_OnActiveWorkCoordinateChangedEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object WorkCoordinate);
    
    /// <summary>
    /// RefreshHint is marked OptionalAttribute and marshaled with UnmanagedType.Struct, which on an
    /// object parameter means a VARIANT. It can therefore hold any variant-compatible value, so a
    /// handler should check its runtime type before using it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_OnRefreshEventHandler([System.Runtime.InteropServices.InAttribute()] EspritConstants.espRefreshType RefreshType, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object RefreshHint);
    
    /// <summary>
    /// ElementObject and ParentObject are IDispatch references. GraphicObjectIndex and ItemIndex
    /// are 32-bit integers passed by value, and whether they count from zero or one is set by the
    /// source, not by this declaration.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_OnDigitizeEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ElementObject, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ParentObject, [System.Runtime.InteropServices.InAttribute()] int GraphicObjectIndex, [System.Runtime.InteropServices.InAttribute()] int ItemIndex);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_OnDigitizeAbortEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IDocumentEvents_OnActiveSelectionSetChangedEventHandler();

    /// <summary>
    /// Thirteen callbacks with DispIds spread from 3 to 42. The spacing is kept exactly as
    /// declared, because the source's Invoke calls use these numbers and nothing else.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("7AA04FEC-DA46-4D11-BF2E-0794A97D7617")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _IDocumentEvents {
        
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void AfterDocumentPrint();
        
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void AfterDocumentSave();
        
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void BeforeDocumentClose();
        
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        void BeforeDocumentPrint();
        
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        void BeforeDocumentSave();
        
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        void OnLeftMouseClick(double X, double Y, double Z);
        
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        void OnDocumentMerge([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string MergeFileName);
        
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        void OnMachineModeChange([System.Runtime.InteropServices.InAttribute()] EspritConstants.espMachiningMode MachineMode);
        
        [System.Runtime.InteropServices.DispIdAttribute(33)]
        void OnActiveWorkCoordinateChanged([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object WorkCoordinate);
        
        /// <summary>
        /// The only callback in this file with an optional parameter. The trailing VARIANT may be
        /// left out by the source, which is why it can only come last.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(39)]
        void OnRefresh([System.Runtime.InteropServices.InAttribute()] EspritConstants.espRefreshType RefreshType, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object RefreshHint);
        
        /// <summary>
        /// A handler for this DispId must accept exactly two objects followed by two ints. The
        /// order matters because dispatch arguments are matched by position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(40)]
        void OnDigitize([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ElementObject, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ParentObject, [System.Runtime.InteropServices.InAttribute()] int GraphicObjectIndex, [System.Runtime.InteropServices.InAttribute()] int ItemIndex);
        
        [System.Runtime.InteropServices.DispIdAttribute(41)]
        void OnDigitizeAbort();
        
        [System.Runtime.InteropServices.DispIdAttribute(42)]
        void OnActiveSelectionSetChanged();
    }

    /// <summary>
    /// WorkCoordinate is an IDispatch reference, and bOverride is an in/out flag whose final value
    /// goes back to the caller, just like the flags on the group and operation interfaces.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IGUIEvents_BeforeWorkCoordinateEditEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object WorkCoordinate, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bOverride);

    /// <summary>
    /// A single callback at DispId 4. As a dispatch-only interface it needs no placeholders for the
    /// lower numbers.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("A0D75DEF-E090-4B0B-8F39-7DBC5A520282")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _IGUIEvents {
        
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void BeforeWorkCoordinateEdit([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object WorkCoordinate, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bOverride);
    }

    /// <summary>
    /// Parameterless handler for the machine-setup interface's one callback.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMachineSetupEvents_OnModifyEventHandler();

    /// <summary>
    /// Its only method is DispId 1, so this sink answers a single dispatch number.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("BC81CEAA-CC10-44E8-AE8B-07BCD3563851")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _IMachineSetupEvents {
        
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void OnModify();
    }

    /// <summary>
    /// The only interface here with no delegate next to it. Its one parameter uses
    /// UnmanagedType.Interface typed as PMTab instead of IDispatch, so the handler receives a
    /// reference typed as PMTab rather than object.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("8FD4B42B-A46E-43D6-ABAE-0ED750B1772C")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _IPMTabsEvents {
        
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void OnActivate([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] PMTab ActiveTab);
    }
}
