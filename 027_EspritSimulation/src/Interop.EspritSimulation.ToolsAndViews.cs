/*
 * Declares the managed views of native simulation COM interfaces: tools and their internal hooks,
 * tool shanks, turning tools and holders, rendering views, and three collections of these. Every
 * interface here is ComImport and dual, and every member is InternalCall, so a call goes through
 * the runtime-created wrapper to the native object's vtable, while the DispIds serve late-bound
 * IDispatch callers. The three collections share one shape: a default indexer taking a VARIANT
 * index, Add, Count, Remove, and a DISPID_NEWENUM enumerator that a custom marshaler turns into an
 * IEnumerator for foreach. Geometry crosses the boundary either as IDispatch objects or as
 * pointers to doubles and ints, and the native side defines what those hold.
 */
namespace EspritSimulation {

    /// <summary>
    /// FHidden marks this interface as hidden in the type library, so object browsers and scripting
    /// hosts don't list it, while early-bound .NET code can still cast a wrapper to it. The Guid
    /// must equal the native IID exactly; if QueryInterface fails for it, the cast throws
    /// InvalidCastException.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("655D8441-A0FA-4CCE-A820-BBD3D011EF69")]
    public interface ISimuToolInternal {
        
        /// <summary>
        /// The runtime builds this interface's vtable from these declarations in order, after the
        /// IUnknown and IDispatch slots, so moving, inserting or removing a member shifts every
        /// later call onto a different native function; DispIds only steer late-bound calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        int GetNumberOfCuts();
        
        /// <summary>
        /// Both integers go to native code by value, and the result comes back as one double. A
        /// failing HRESULT from the native method is not returned as a value; the runtime raises it
        /// as an exception, as it does for every member here, since none uses PreserveSig.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2)]
        double GetCutVector([System.Runtime.InteropServices.In()] int Cut, [System.Runtime.InteropServices.In()] int TotalCuts);
        
        /// <summary>
        /// MarshalAs Interface passes the ISimuAssembly vtable pointer itself rather than
        /// IDispatch, and the runtime wraps it in a runtime callable wrapper; a null pointer from
        /// native code arrives as null.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(3)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ISimuAssembly GetToolAssembly();
        
        /// <summary>
        /// Marshals like GetToolAssembly: an ISimuAssembly interface pointer wrapped for managed
        /// use, null when the native side returns none.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ISimuAssembly GetStockAssembly();
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(5)]
        void PlotTrace();
        
        /// <summary>
        /// A ref double marshals as a pointer to double, so the native method receives the address
        /// of V rather than a copy of its value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(6)]
        void OnStockAssemTranslate([System.Runtime.InteropServices.In()] ref double V);
        
        /// <summary>
        /// Pt and V reach native code as pointers to double, while Angle is copied by value; the
        /// unit of Angle is set by the native implementation.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(7)]
        void OnStockAssemRotate([System.Runtime.InteropServices.In()] ref double Pt, [System.Runtime.InteropServices.In()] ref double V, [System.Runtime.InteropServices.In()] double Angle);
        
        /// <summary>
        /// pBounds reaches native code as a pointer to int, not as an int value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(8)]
        void GetTraceBounds([System.Runtime.InteropServices.In()] ref int pBounds);
    }

    /// <summary>
    /// Deriving from ISimuSolid lets a shank be used where a solid is expected in managed code, but
    /// the vtable used for calls through this interface comes only from the members declared below,
    /// in their written order.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("91A7D139-6F0C-4FDC-A9CF-A4A2CE3F2BB0")]
    public interface ISimuToolShank : ISimuSolid {
        
        /// <summary>
        /// ComAliasName only records the OLE_COLOR alias from the type library; the value marshals
        /// as a plain 32-bit uint. OLE_COLOR follows the Windows 0x00BBGGRR layout, so pure red is
        /// 0x000000FF, i.e. 255, the value ColorTranslator.ToOle(Color.Red) gives.
        /// </summary>
        [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        [System.Runtime.InteropServices.DispId(1)]
        uint Color {
            // Each property takes two vtable slots, getter first and then setter, in the order
            // written, so swapping accessors or removing the setter shifts every later slot.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(1)]
            [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(1)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
            set;
        }
        
        [System.Runtime.InteropServices.DispId(2)]
        int Transparency {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(2)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(2)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// A bool on a COM interface method marshals as VARIANT_BOOL by default, where true is -1
        /// and false is 0, and the marshaller converts both ways.
        /// </summary>
        [System.Runtime.InteropServices.DispId(3)]
        bool Visible {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(3)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(3)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// The getter's BSTR is copied into a managed string and then freed by the marshaller; the
        /// setter passes a temporary BSTR built from the string, and a null string becomes a null
        /// BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispId(4)]
        string Key {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(4)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(4)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            set;
        }
        
        [System.Runtime.InteropServices.DispId(5)]
        bool Enabled {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(5)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(5)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// filename is sent as a BSTR and bBinary as a VARIANT_BOOL; the native code resolves the
        /// path and picks the file format from the flag.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(6)]
        void SaveAsSTL([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, bool bBinary);

        /// <summary>
        /// DispIds jump here from 6 to 21, which only matters to late-bound callers; the vtable
        /// slot still follows directly after SaveAsSTL because slot position comes from declaration
        /// order alone.
        /// </summary>
        [System.Runtime.InteropServices.DispId(21)]
        double Tolerance {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(21)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(21)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Get-only, so it takes a single vtable slot; the returned ISimuTool pointer is wrapped
        /// for managed use, and null comes back as null.
        /// </summary>
        [System.Runtime.InteropServices.DispId(22)]
        ISimuTool Tool {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(22)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Marshaled as IDispatch, so any object exposing IDispatch can be assigned and the
        /// compiler can't check its kind; a managed object is passed through a COM callable
        /// wrapper, and the native setter decides whether it accepts it.
        /// </summary>
        [System.Runtime.InteropServices.DispId(23)]
        object OrientationPoint {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(23)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(23)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            set;
        }
        
        /// <summary>
        /// Same IDispatch marshaling as OrientationPoint, in both directions.
        /// </summary>
        [System.Runtime.InteropServices.DispId(24)]
        object OrientationU {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(24)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(24)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            set;
        }
        
        /// <summary>
        /// Same IDispatch marshaling as OrientationU; the getter returns a wrapper, not a managed
        /// copy.
        /// </summary>
        [System.Runtime.InteropServices.DispId(25)]
        object OrientationV {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(25)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(25)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            set;
        }
        
        /// <summary>
        /// filename goes to native code as a BSTR; the file is opened and read there, and a failure
        /// comes back as an exception through the failed HRESULT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(26)]
        void DefineSTL([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
    }

    /// <summary>
    /// Implementing IEnumerable lets callers use foreach on the wrapper; the runtime routes
    /// GetEnumerator to the DISPID_NEWENUM member declared below.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("E8AFC5E6-40FE-4ED0-B926-B2E990893D3C")]
    public interface ISimuToolShanks : System.Collections.IEnumerable {
        
        /// <summary>
        /// DispId 0 is DISPID_VALUE, so this is the default member for late-bound callers.
        /// MarshalAs Struct on object means a VARIANT: a boxed int becomes VT_I4 and a string
        /// becomes VT_BSTR, and the native collection decides which index kinds and bases it
        /// accepts.
        /// </summary>
        [System.Runtime.InteropServices.DispId(0)]
        ISimuToolShank this[[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index] {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(0)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// pObj is passed as an ISimuToolShank interface pointer; a null reference sends a null
        /// pointer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        void Add([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuToolShank pObj);
        
        [System.Runtime.InteropServices.DispId(2)]
        int Count {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(2)]
            get;
        }
        
        /// <summary>
        /// Index uses the same VARIANT form as the indexer, so an int or a string is passed
        /// unchanged in type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(3)]
        void Remove([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM, and FRestricted hides it from scripting languages. `new`
        /// replaces IEnumerable.GetEnumerator so the COM slot is called, and the custom marshaler
        /// wraps the native IEnumVARIANT in an IEnumerator whose items arrive as object and must be
        /// cast to ISimuToolShank.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Same collection pattern as ISimuToolShanks with ISimuTool items; writing the Guid attribute
    /// before TypeLibType has no effect on the interface.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("50F5AC84-D768-4E4D-AEB4-B3CF360B8EB4")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ISimuTools : System.Collections.IEnumerable {
        
        /// <summary>
        /// DISPID_VALUE default member taking a VARIANT index, as in the shank collection.
        /// </summary>
        [System.Runtime.InteropServices.DispId(0)]
        ISimuTool this[[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index] {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(0)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// A null reference reaches native code as a null ISimuTool pointer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        void Add([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuTool pObj);
        
        [System.Runtime.InteropServices.DispId(2)]
        int Count {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(2)]
            get;
        }
        
        /// <summary>
        /// Index is a VARIANT, in the same form the indexer takes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(3)]
        void Remove([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// Enumerates through DISPID_NEWENUM and the custom marshaler; items come back as object
        /// and must be cast to ISimuTool.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Calls through this interface use only the slots declared below, in order, after IDispatch;
    /// members reached through the ISimuTool base use that interface's own vtable.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("659ED581-F115-40E1-8515-456D9355D73B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ISimuTurningTool : ISimuTool {
        
        /// <summary>
        /// Same DispId and signature as ISimuToolShank.SaveAsSTL: filename as a BSTR and bBinary as
        /// a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(6)]
        void SaveAsSTL([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, bool bBinary);
        
        /// <summary>
        /// bSelect marshals as a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(28)]
        void Select(bool bSelect);
        
        /// <summary>
        /// Pt has no In attribute, but an interface pointer passed by value only flows into native
        /// code anyway; any IDispatch object can be passed, and the native side checks its kind.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(29)]
        void FeedSegment([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt);
        
        /// <summary>
        /// Same marshaling as FeedSegment: one IDispatch argument that the compiler can't
        /// type-check.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(30)]
        void RapidSegment([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Pt);
        
        /// <summary>
        /// pArc is passed as IDispatch, so the compiler can't check that it holds an arc.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(31)]
        void FeedArc([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pArc);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(36)]
        void ClearTrace();
        
        /// <summary>
        /// U and V are sent as IDispatch pointers; GetOrientation reads the pair back through two
        /// out parameters.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(38)]
        void SetOrientation([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object U, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object V);
        
        /// <summary>
        /// TypeLibFunc FHidden hides the method from type library browsers only; it stays callable
        /// early-bound here and by DispId 42.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(42)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void SetClashMode();
        
        /// <summary>
        /// newVal is copied by value as a double.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(44)]
        void SetCylinderThreadMode([System.Runtime.InteropServices.In()] double newVal);
        
        /// <summary>
        /// Each out parameter receives an IDispatch pointer that is wrapped for managed use; a null
        /// pointer from native code yields null.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(46)]
        void GetOrientation([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object ppU, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] out object ppV);
        
        /// <summary>
        /// pProfile is marshaled as an interface pointer and both depths as doubles; the DispId
        /// here is 51, while ISimuTurningToolHolder.Define uses 41, so late-bound callers must use
        /// the DispId of the interface they hold.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(51)]
        void Define([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile pProfile, [System.Runtime.InteropServices.In()] double MinDepth, [System.Runtime.InteropServices.In()] double MaxDepth);
    }

    /// <summary>
    /// Calls through this interface use the slots declared below in order; ISimuToolHolder members
    /// go through that interface's own vtable.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("314E600A-7B8B-4A45-B1D2-6BB14799EDAD")]
    public interface ISimuTurningToolHolder : ISimuToolHolder {
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(6)]
        void SaveAsSTL([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, bool bBinary);
        
        /// <summary>
        /// filename is passed as a BSTR; DispId 26 matches ISimuToolShank.DefineSTL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(26)]
        void DefineSTL([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// pProfile is passed as an interface pointer and MinDepth and MaxDepth by value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(41)]
        void Define([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile pProfile, [System.Runtime.InteropServices.In()] double MinDepth, [System.Runtime.InteropServices.In()] double MaxDepth);
        
        /// <summary>
        /// All five values are copied by value, with LeftHand sent as a VARIANT_BOOL; their units
        /// are set by the native side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(42)]
        void DefineBoringBar([System.Runtime.InteropServices.In()] double Diameter, [System.Runtime.InteropServices.In()] double Length, [System.Runtime.InteropServices.In()] double Length2, [System.Runtime.InteropServices.In()] double LeadAngle, [System.Runtime.InteropServices.In()] bool LeftHand);
        
        /// <summary>
        /// The profile goes as an interface pointer, the two depths as doubles and LeftHand as a
        /// VARIANT_BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(43)]
        void SubtractInsert([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SimuProfile pToolProfile, [System.Runtime.InteropServices.In()] double MinDepth, [System.Runtime.InteropServices.In()] double MaxDepth, [System.Runtime.InteropServices.In()] bool LeftHand);
    }

    /// <summary>
    /// DispIds here start at 6, which has no bearing on the vtable: Render takes the first slot
    /// after the IDispatch methods.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("D07D7AC6-C983-4830-B621-E860104DF756")]
    public interface ISimuView {
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(6)]
        void Render();
        
        /// <summary>
        /// cx and cy are copied by value, so the lack of In attributes changes nothing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(7)]
        void SetSize(int cx, int cy);
        
        /// <summary>
        /// Without In or Out, a ref double is marshaled in and out as a pointer to double, so
        /// values the native method writes at Mat or Box are visible to the caller afterwards.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(8)]
        void SetMatrixOrientation(ref double Mat, ref double Box);
        
        /// <summary>
        /// The two points and the up vector go as IDispatch pointers and Scale by value; the native
        /// method decides which object kinds it accepts.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(9)]
        void SetCameraOrientation([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object PtFrom, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object PtTo, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object VUp, [System.Runtime.InteropServices.In()] double Scale);
        
        /// <summary>
        /// All four are ref ints with no In attribute, so they reach native code as in/out int
        /// pointers, and values the native side stores there show up in the caller's variables.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(10)]
        void GetDirtyArea(ref int pX, ref int pY, ref int pCX, ref int pCY);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(11)]
        void ResetDirtyArea();
        
        /// <summary>
        /// filename is sent as a BSTR with the width and height in cx and cy; the file is written
        /// by native code, and a failure comes back as an exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(13)]
        void RenderToBmp([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, [System.Runtime.InteropServices.In()] int cx, [System.Runtime.InteropServices.In()] int cy);
        
        /// <summary>
        /// Same marshaling as RenderToBmp: a BSTR path and two integer sizes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(14)]
        void RenderToJpg([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, [System.Runtime.InteropServices.In()] int cx, [System.Runtime.InteropServices.In()] int cy);
    }

    /// <summary>
    /// Collection of views in the same pattern as ISimuTools, except that the indexer and Add use
    /// SimuView rather than an ISimu interface.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("F45E3BB6-ECFA-463C-9DDA-60A567D58228")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ISimuViews : System.Collections.IEnumerable {
        
        /// <summary>
        /// DISPID_VALUE default member with a VARIANT index; the SimuView result is marshaled as an
        /// interface pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispId(0)]
        SimuView this[[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index] {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(0)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// pObj is passed as an interface pointer; a null reference sends null.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        void Add([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SimuView pObj);
        
        [System.Runtime.InteropServices.DispId(2)]
        int Count {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(2)]
            get;
        }
        
        /// <summary>
        /// Index takes the same VARIANT form as the indexer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(3)]
        void Remove([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// Enumerates through DISPID_NEWENUM and the custom marshaler; each item arrives as object
        /// and needs a cast to SimuView.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }
}
