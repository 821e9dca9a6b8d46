/*
 * Declares managed COM interop views of a CAD/CAM automation server's feature, geometry, group,
 * layer, head, machine setup and GUI objects, so .NET code can call them through runtime-generated
 * wrappers. Each method is an InternalCall stub: the runtime marshals the arguments, calls the COM
 * object and turns failure HRESULTs into exceptions. Collection interfaces pair Add and Remove
 * with a DISPID_NEWENUM enumerator, so foreach walks the server's items. Because these are dual
 * ComImport interfaces, member order fixes the vtable slots, so reordering, inserting or removing
 * members sends early-bound calls to the wrong native method.
 */
namespace Esprit
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using EspritConstants;
    using EspritFeatures;

    [Guid("7973FBC5-0796-4F77-BE66-2419F0EFA988"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), ComImport]
    public partial interface IFeatureSet : IFeature
    {
        /// <summary>
        /// Hidden member; the caller supplies the array and, with [Out], the runtime copies the 15
        /// doubles fixed by SizeConst back into it, so pass an array at least 15 long.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000c), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        /// <summary>
        /// Sends exactly 15 doubles from the caller's array to the object; a shorter array leaves
        /// the native side reading past its end.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000d), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        /// <summary>
        /// Takes and returns nothing, so any effect happens only inside the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x19)]
        void FireProgrammableEvent();
        /// <summary>
        /// Marshals the argument through its COM interface pointer, so it must be a COM-backed
        /// graphic object and not an arbitrary managed instance.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6a)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] IGraphicObject pIGraphicObject);
        /// <summary>
        /// Takes a plain integer position, unlike the collection interfaces whose Remove takes a
        /// VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6b)]
        void Remove([In] int Index);
    }

    [Guid("64D64494-84C8-4699-A6D8-767270B3821D"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), ComImport]
    public partial interface IFeatureSets : IEnumerable
    {
        /// <summary>
        /// Optional VARIANT: if the caller omits it, C# passes Type.Missing, which reaches the
        /// server as VT_ERROR/DISP_E_PARAMNOTFOUND and lets it choose its default type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        FeatureSet Add([In, MarshalAs(UnmanagedType.Struct), Optional] object FeatureType);
        /// <summary>
        /// Index travels as a VARIANT, so the server decides which argument kinds it accepts; an
        /// unsupported one fails as a COM exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// DISPID -4 is DISPID_NEWENUM; the custom marshaler wraps the returned IEnumVARIANT as an
        /// IEnumerator, which is what makes foreach work over this collection.
        /// </summary>
        [DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
    }

    [Guid("588C8065-2906-4FD1-876C-68CC9519F088"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public partial interface IFreeFormFeature : IFeature, IEnumerable
    {
        /// <summary>
        /// Same 15-double [Out] contract as IFeatureSet.GetElement: allocate the buffer before
        /// calling.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000c), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        /// <summary>
        /// Expects exactly 15 doubles in the caller's array, the same layout GetElement fills.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000d), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        /// <summary>
        /// Shares DISPID 0x19 with the other graphic interfaces in this namespace, so late-bound
        /// callers reach it by the same ID.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x19)]
        void FireProgrammableEvent();
        /// <summary>
        /// GO is passed as IDispatch, so the object must expose IDispatch; the element type value
        /// selects how the server treats it, and the new element comes back as its interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xc9)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ComFreeFormFeatureElement Add([In, MarshalAs(UnmanagedType.IDispatch)] object GO, [In] espFreeFormElementType FreeFormFeatureElementType);
        /// <summary>
        /// Integer position of the element to drop; out-of-range values are rejected by the server
        /// as a COM error.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcb)]
        void Remove([In] int Index);
        /// <summary>
        /// Empties the whole element list in one call, so there is no need to loop Remove over
        /// shifting indices.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcc)]
        void RemoveAll();
        /// <summary>
        /// Enumerates the feature's elements through the same IEnumVARIANT-to-IEnumerator marshaler
        /// as the collections.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
    }

    [Guid("9A26FB2A-3332-457E-BE60-6F7E4CC3965A"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), ComImport]
    public partial interface IFreeFormFeatures : IEnumerable
    {
        /// <summary>
        /// Takes no arguments; the server creates the feature and returns it already wrapped.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        FreeFormFeature Add();
        /// <summary>
        /// VARIANT index, left to the server to interpret.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Restricted member hidden from type-library browsers but still reachable through foreach.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Calls into the host application's own dialogs and commands; several methods return a status
    /// enum that callers should check before trusting any changes.
    /// </summary>
    [Guid("840BDCE1-D13F-465E-83AE-3243C1FCEC8D"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), ComImport]
    public interface IGUI
    {
        /// <summary>
        /// Tool is passed as IDispatch; the returned value reports how the dialog ended.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        espGuiReturnVal EditTool([In, MarshalAs(UnmanagedType.IDispatch)] object Tool);
        /// <summary>
        /// Same pattern as EditTool, applied to a technology object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        espGuiReturnVal EditTechnology([In, MarshalAs(UnmanagedType.IDispatch)] object Tech);
        /// <summary>
        /// No argument: works on the current machine setup.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        espGuiReturnVal EditMachineSetup();
        /// <summary>
        /// ResetCL is a plain bool argument passed into the NC code generation command.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        void NCCode([In] bool ResetCL);
        /// <summary>
        /// FileName is an out BSTR filled by the server; both optional VARIANTs arrive as
        /// DISP_E_PARAMNOTFOUND when omitted, and the return value tells whether a file was opened.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        espFileOpenRetVal OpenFile([MarshalAs(UnmanagedType.BStr)] out string FileName, [In, MarshalAs(UnmanagedType.Struct), Optional] object MergeOption, [In, MarshalAs(UnmanagedType.Struct), Optional] object FileType);
        /// <summary>
        /// Passed by interface pointer, so it must be the server's own WorkCoordinate object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        espGuiReturnVal EditWorkCoordinate([In, MarshalAs(UnmanagedType.Interface)] WorkCoordinate WorkCoordinate);
        /// <summary>
        /// Both indices are plain integers the server validates; this returns no status.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)]
        void EditStation([In] int turretIndex, [In] int stationIndex);
        /// <summary>
        /// Turret selected by integer index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)]
        void EditTurret([In] int turretIndex);
        /// <summary>
        /// Same bool argument as NCCode, sent to a separate DISPID.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void NCCodeAdvanced([In] bool ResetCL);
        /// <summary>
        /// No arguments and no result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        void NCCodeSettings();
    }

    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), Guid("AB4D5FF3-17FB-4AE6-9BBB-D2FE25A02693"), ComImport]
    public partial interface IGraphicObject
    {
        /// <summary>
        /// Base form of the hidden 15-double read shared by the feature interfaces: the caller owns
        /// and sizes the buffer.
        /// </summary>
        [DispId(0x6002000c), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        /// <summary>
        /// Writes 15 doubles back; pair it with GetElement to change values without losing the
        /// other entries.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000d), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        /// <summary>
        /// Common DISPID 0x19 entry point.
        /// </summary>
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireProgrammableEvent();
    }

    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), Guid("4631990C-1845-4721-90B6-B0CDA3EE93A1"), ComImport]
    public partial interface IGraphicsArray : IEnumerable
    {
        /// <summary>
        /// The only member; iterate with foreach to read the array's items.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
    }

    [Guid("E449A63A-468F-44F8-B179-ED15FE3DC42E"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public partial interface IGraphicsCollection : IEnumerable
    {
        /// <summary>
        /// DISPID_NEWENUM enumerator over the collection's graphic objects.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
        /// <summary>
        /// Accepts any COM object as IUnknown and returns the resulting graphic object, so callers
        /// get a usable interface back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IGraphicObject Add([In, MarshalAs(UnmanagedType.IUnknown)] object pIComGeoBase);
        /// <summary>
        /// Integer position, unlike the VARIANT-based Remove elsewhere.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void Remove([In] int Index);
        /// <summary>
        /// Geos is a by-ref VARIANT the server may rewrite; the result is a SAFEARRAY of IDispatch
        /// marshaled into an Array whose items are IGraphicObject.
        /// </summary>
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        Array AddElements([In, MarshalAs(UnmanagedType.Struct)] ref object Geos);
        /// <summary>
        /// Hidden lookup from a raw IUnknown to the collection's matching graphic object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020007), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IGraphicObject FindComObject([In, MarshalAs(UnmanagedType.IUnknown)] object pUnk);
        /// <summary>
        /// Finds an object by type plus a BSTR key.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IGraphicObject ItemByLookup([In] espGraphicObjectType goType, [In, MarshalAs(UnmanagedType.BStr)] string Key);
    }

    [Guid("BE358234-1792-44C0-A6DC-4AF800AF1268"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), ComImport]
    public partial interface IGroup
    {
        /// <summary>
        /// DigitizeInformation is an optional VARIANT; omitting it sends DISP_E_PARAMNOTFOUND.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.Struct)] object Item, [MarshalAs(UnmanagedType.Struct), In, Optional] object DigitizeInformation);
        /// <summary>
        /// vIndex is a VARIANT, so the server decides which kinds of index it takes.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object vIndex);
        /// <summary>
        /// Separate DISPID from DeleteAll.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void Clear();
        /// <summary>
        /// Distinct from Clear by DISPID.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DeleteAll();
        /// <summary>
        /// Item must expose IDispatch; the integer result comes from the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        int IndexOf([In, MarshalAs(UnmanagedType.IDispatch)] object Item);
        /// <summary>
        /// Marshaled as a bool; the same IDispatch requirement as IndexOf applies.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool Contains([In, MarshalAs(UnmanagedType.IDispatch)] object Item);
    }

    [Guid("C7C99611-C9CE-4B48-BAC9-BC801D37D03A"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public partial interface IGroupDisplay
    {
        /// <summary>
        /// Single call with no arguments.
        /// </summary>
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Reset();
    }

    [Guid("76760A7F-97F9-4023-A4D3-C1EF466117FB"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), ComImport]
    public partial interface IHeads : IEnumerable
    {
        /// <summary>
        /// Creates and returns a new Head with no arguments.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Head Add();
        /// <summary>
        /// VARIANT index interpreted by the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Lets foreach walk the heads.
        /// </summary>
        [DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
    }

    [Guid("BFFBB58D-B8F5-4794-A3EF-216222C64C92"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public partial interface ILatheMachineSetup
    {
        /// <summary>
        /// FileName is sent as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xd3)]
        void Save([In, MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// Counterpart to Save, reading from the named file.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xd4)]
        void Open([In, MarshalAs(UnmanagedType.BStr)] string FileName);
    }

    [Guid("5B3577CA-AB75-40AF-8FF1-9E0C9982EAEF"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public partial interface ILayers : IEnumerable
    {
        /// <summary>
        /// The layer name goes in as a BSTR, and the new Layer comes back wrapped.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Layer Add([In, MarshalAs(UnmanagedType.BStr)] string Name);
        /// <summary>
        /// VARIANT index; the server decides which kinds it accepts.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Enumerator for foreach over layers.
        /// </summary>
        [DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Has no enumerator member, so callers cannot iterate it with foreach through this
    /// declaration.
    /// </summary>
    [Guid("224538D4-5364-4995-A86B-949B439033F1"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), ComImport]
    public interface ILeaderPoints
    {
        /// <summary>
        /// Integer index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void Remove([In] int vbIndex);
        /// <summary>
        /// Pnt is marshaled as an interface pointer to the server's Point object.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] Point Pnt);
    }
}
