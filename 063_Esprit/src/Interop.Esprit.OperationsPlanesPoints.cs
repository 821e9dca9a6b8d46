/*
 * Declares managed views of the host's COM interfaces for an operations collection,
 * program-manager tabs, planes, points, output and project-manager docking bars, and ruled
 * features. Each method is an InternalCall stub with no managed body: the runtime marshals
 * arguments as the MarshalAs attributes describe, calls the COM object, and turns a failing
 * HRESULT into an exception. Collection interfaces expose the standard new-enum member (DispId -4)
 * so foreach works on them. Dual and IUnknown interfaces are called through the vtable, so member
 * declaration order must match the COM layout, and inherited members redeclared here with new take
 * their place in the derived interface's own layout.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("FBBA7A9B-5916-46C5-AFAA-18FDCF6B59F2")]
    [ComImport]
    public partial interface IOperations : IEnumerable
    {
        /// <summary>
        /// pIFeature and vOptArg are optional VARIANT-marshaled parameters, so C# callers may leave
        /// them out and the runtime sends a missing-argument marker instead. The technology goes as
        /// IDispatch, so any automation object can be passed, and the new Operation comes back
        /// wrapped in a runtime callable wrapper.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Operation Add([In] [MarshalAs(UnmanagedType.IDispatch)] object pITechnology, [Optional] [In] [MarshalAs(UnmanagedType.Interface)] IGraphicObject pIFeature, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object vOptArg);

        /// <summary>
        /// Index is marshaled as a VARIANT, so this declaration does not limit which kinds of value
        /// are accepted; the COM side decides.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// The custom marshaler wraps the returned IEnumVARIANT as an IEnumerator. The new modifier
        /// hides IEnumerable.GetEnumerator, so a call through IOperations uses this marshaling, and
        /// FRestricted keeps the member out of scripting views.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// Ops is a SAFEARRAY of IDispatch holding Operation objects. Because it is passed by ref,
        /// it is marshaled in both directions, and the caller's variable may refer to a different
        /// array after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        void Reorder([In][MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType = typeof(Operation))] ref Array Ops, [In] int Position, [In] bool InsertBefore);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        void RebuildAllDirty();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        void MakeAllDirty();

        /// <summary>
        /// SpecialName marks this as the getter of a parameterized property. C# cannot declare such
        /// a property, so it appears as a method that takes FileName as a BSTR and returns the
        /// double directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(11)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        double get_TotalCycleTimeLog([In][MarshalAs(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Features goes in by ref as a SAFEARRAY of IDispatch, and the result comes back as a new
        /// SAFEARRAY of Operation pointers. The result is typed as Array, which keeps the
        /// SAFEARRAY's own bounds, so index it from GetLowerBound(0) rather than assuming zero.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType = typeof(Operation))]
        Array AddByArray([In][MarshalAs(UnmanagedType.IDispatch)] object Technology, [In][MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType = typeof(IGraphicObject))] ref Array Features);

        /// <summary>
        /// Returns the same array marshaling as AddByArray, but only the technology crosses the
        /// boundary; no feature list is passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(13)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType = typeof(Operation))]
        Array AddByGroup([In][MarshalAs(UnmanagedType.IDispatch)] object Technology);

        /// <summary>
        /// Like Reorder, Ops travels by ref in both directions. The two enum arguments are
        /// marshaled as their integer values, and StartFeature is an optional VARIANT that may be
        /// left out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(14)]
        void ReorderEdm([In][MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType = typeof(Operation))] ref Array Ops, [In] EspritConstants.espSortType SortType, [In] EspritConstants.espReorderEdmStrategy Strategy, [In] int Position, [In] bool InsertBefore, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object StartFeature);
    }

    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("FCB4C85E-3FEC-4849-A0D5-A29E9130507D")]
    [ComImport]
    public partial interface IPMTab
    {
        /// <summary>
        /// Icon is a plain 32-bit integer, and this declaration places no range on it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        void SetIcon([In] int Icon);
    }

    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("4152E522-2B36-46DB-9BDF-F7C699225858")]
    [ComImport]
    public partial interface IPMTabs : IEnumerable
    {
        /// <summary>
        /// Unlike the other collection enumerators in this file, this one lacks FRestricted, so
        /// type-library browsers list it; its marshaling is the same.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// The window handle crosses as a 32-bit int. An IntPtr handle therefore has to be
        /// converted with ToInt32, which throws OverflowException when the value does not fit.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        void Remove([In] int HWND);

        /// <summary>
        /// Caption is sent as a BSTR and HWND as a 32-bit int, as in Remove. Order is an optional
        /// VARIANT that C# callers may leave out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PMTab Add([In] int HWND, [In] [MarshalAs(UnmanagedType.BStr)] string Caption, [In] int Icon, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Order);

        /// <summary>
        /// FHidden hides this member from type-library browsing, but it stays callable. Whether
        /// Index counts from zero or one is not fixed by this declaration.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void ActivateTab([In] int Index);
    }

    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("364CB1C4-8CBC-4654-A1AB-E516E5DD2A87")]
    [ComImport]
    public partial interface IPlane
    {
        /// <summary>
        /// The caller must pass a double array of at least 15 elements. SizeConst = 15 describes
        /// the native buffer length, and [Out] makes the values written by the server visible in
        /// that array after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743840)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// The rotation axis is passed as a Line interface pointer and the angle as a double; this
        /// declaration does not fix the angle's units.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(30)]
        void Rotate([In][MarshalAs(UnmanagedType.Interface)] Line RotateLine, [In] double Angle);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(31)]
        void RotateUVW([In] double UAngle, [In] double VAngle, [In] double WAngle);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(32)]
        void Translate([In] double X, [In] double Y, [In] double Z);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(33)]
        void Parallel([In] double X, [In] double Y, [In] double Z);

        /// <summary>
        /// MirrorPlane is marshaled as an interface pointer, so another Plane wrapper, or this one,
        /// can be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(34)]
        void Mirror([In][MarshalAs(UnmanagedType.Interface)] Plane MirrorPlane);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(35)]
        void Activate();
    }

    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("D06DC678-EB2A-4F5B-A0B2-363E355FECF3")]
    [ComImport]
    public partial interface IPlanes : IEnumerable
    {
        /// <summary>
        /// Name is sent as a BSTR; a null string marshals as a null BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Plane Add([In] [MarshalAs(UnmanagedType.BStr)] string Name);

        /// <summary>
        /// NameOrIndex is a VARIANT, so either kind of key fits: a C# string marshals as VT_BSTR
        /// and an int as VT_I4.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In] [MarshalAs(UnmanagedType.Struct)] object NameOrIndex);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        new IEnumerator GetEnumerator();
    }

    [DefaultMember("data")]
    [Guid("F325553B-9037-4C99-B736-964A31DEA03A")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public partial interface IPoint : IGraphicObject
    {
        /// <summary>
        /// GetElement and SetElement share the same 15-double buffer size, so any array passed to
        /// either must hold at least 15 values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743820)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void SetElement([In][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// Redeclared with new because IGraphicObject already declares this member. It keeps DispId
        /// 25, the same DispId IRuledFeature uses for its redeclaration.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        new void FireProgrammableEvent();

        /// <summary>
        /// The three out doubles are written by the server, so the caller does not need to
        /// initialize them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(103)]
        void GetXyz(out double px, out double py, out double pz);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(104)]
        void SetXyz([In] double X, [In] double Y, [In] double Z);
    }

    /// <summary>
    /// IUnknown-only interface: it has no IDispatch and no DispIds, so each call goes purely
    /// through a vtable slot in declaration order, and reordering these methods would invoke the
    /// wrong native functions. Casting a COM wrapper to this type makes the runtime query for this
    /// Guid, and the cast throws InvalidCastException if the object does not support it.
    /// </summary>
    [Guid("E6F3C264-F71B-42C2-9B04-95765F8917EF")]
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface IPointInternal
    {
        /// <summary>
        /// Same signature as IPoint.GetXyz, but reached through this interface's vtable rather than
        /// the dual one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetXyz(out double px, out double py, out double pz);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetXyz([In] double X, [In] double Y, [In] double Z);

        /// <summary>
        /// Pt is a raw address passed by value, and the marshaler does nothing beyond passing it.
        /// The caller must allocate the native memory and keep it valid during the call, and
        /// [In][Out] has no effect on an IntPtr.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetCXyz([In][Out] IntPtr Pt);
    }

    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("6B5C1181-00AF-4815-A6CE-16F6BC1B87D9")]
    [ComImport]
    public partial interface IPoints : IEnumerable
    {
        /// <summary>
        /// Only X carries [In], but by-value doubles are always passed in, so all three coordinates
        /// cross the boundary the same way.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Point Add([In] double X, double Y, double Z);

        /// <summary>
        /// Index is a VARIANT, as in the other collection Remove methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        new IEnumerator GetEnumerator();
    }

    [Guid("A14AFEC4-43D3-4604-BC13-C8010DEE744A")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public partial interface IOutputWindow : IDockingBar
    {
        /// <summary>
        /// Move, Dock and Float are redeclared from IDockingBar with new and keep DispIds 7 to 9,
        /// so they precede Clear and Text in this interface's layout. Every argument of Move is
        /// optional, and any that are left out are sent as missing-argument markers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        new void Move([Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Left, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Top, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Width, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Height);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        new void Dock([In] EspritConstants.espToolBarPosition DockLocation);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        new void Float([In] int Top, [In] int Left);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(102)]
        void Clear();

        /// <summary>
        /// OutputText is sent as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(103)]
        void Text([In] [MarshalAs(UnmanagedType.BStr)] string OutputText);
    }

    [Guid("69C7DFAD-DC52-4E7C-9320-1F1D5AC2875C")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public partial interface IProjectManager : IDockingBar
    {
        /// <summary>
        /// Redeclares the same three IDockingBar members, with the same DispIds, that IOutputWindow
        /// redeclares.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        new void Move([Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Left, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Top, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Width, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] object Height);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        new void Dock([In] EspritConstants.espToolBarPosition DockLocation);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        new void Float([In] int Top, [In] int Left);
    }

    [Guid("81CBD328-EE7A-4539-97D1-2AB80E0272E6")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public partial interface IRuledFeature : IFeature, IEnumerable
    {
        /// <summary>
        /// GetElement, SetElement and FireProgrammableEvent are redeclared from IFeature with new.
        /// Their DispIds match IPoint's, and the element buffer is again 15 doubles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743820)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        new void GetElement([Out][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        new void SetElement([In][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        new void FireProgrammableEvent();

        /// <summary>
        /// The element comes from the EspritFeatures interop namespace and is marshaled as an
        /// interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(201)]
        void Add([In] [MarshalAs(UnmanagedType.Interface)] EspritFeatures.ComFeatureElement pIComFeatureElement);

        /// <summary>
        /// Index here is a plain int rather than a VARIANT, so only numeric positions can be
        /// passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(203)]
        void Remove([In] int Index);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(204)]
        void RemoveAll();

        /// <summary>
        /// IRuledFeature inherits IEnumerable alongside IFeature, and new hides the base
        /// GetEnumerator so this marshaled version is used.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// Like Remove, this uses a plain int index, here naming the position before which the
        /// element goes in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(205)]
        void Insert([In] int InsertBeforeIndex, [In] [MarshalAs(UnmanagedType.Interface)] EspritFeatures.ComFeatureElement pIComFeatureElement);

        /// <summary>
        /// The espExtremityType value is sent as its integer, and a Point wrapper comes back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(251)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Point Extremity([In] EspritConstants.espExtremityType ExtModif);
    }

    [Guid("E7F0BB9C-79BC-4363-A892-59EF06DF66D2")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public partial interface IRuledFeatures : IEnumerable
    {
        /// <summary>
        /// Index is marshaled as a VARIANT, as in the other collection Remove methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// The attributes are in a different order from the other enumerators, which has no effect;
        /// the marshaling is the same.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}
