#pragma warning disable 1591

namespace Esprit
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("5E20C97D-64D7-4CBB-B6C6-E6096CA1C692")]
    public partial interface ICadFiles : IEnumerable
    {
        /// <summary>
        /// The index travels as a VARIANT (UnmanagedType.Struct on object), so a boxed int, a
        /// string or another value keeps its type and the server decides which kinds it accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// DispId -4 is DISPID_NEWENUM: the native side returns IEnumVARIANT, and
        /// EnumeratorToEnumVariantMarshaler wraps it as an IEnumerator. The new modifier hides
        /// IEnumerable.GetEnumerator, so foreach on this interface binds to this marshaled member.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// A bool with no MarshalAs marshals as VARIANT_BOOL in COM interop, so the native true
        /// value becomes a managed true.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        bool Contains([In, MarshalAs(UnmanagedType.Interface)] CadFile pObj);

        /// <summary>
        /// Takes the same CadFile interface pointer as Contains and returns an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        int IndexOf([In, MarshalAs(UnmanagedType.Interface)] CadFile pObj);
    }

    [ComImport]
    [Guid("28BCFD7E-13E9-466D-9A76-AC4355DFE335")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [DefaultMember("data")]
    public partial interface ICircle : IGraphicObject
    {
        /// <summary>
        /// SizeConst fixes the native block at 15 doubles, so allocate the managed array with at
        /// least 15 elements before the call. FHidden only hides it from browsers, not from code.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743820)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// Uses the same 15-double layout that GetElement fills, so one array can be read, edited
        /// and written back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743821)]
        void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// Uses DispId 25, the same number as ICurve.FireProgrammableEvent, so a late-bound caller
        /// reaches both by one number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        void FireProgrammableEvent();
    }

    /// <summary>
    /// Adds circles from a center and a radius; Remove and the enumerator follow the same pattern
    /// as ICadFiles.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("49F12FE2-532A-4EEA-8636-2D3650CE602A")]
    public interface ICircles : IEnumerable
    {
        /// <summary>
        /// The center goes as a Point interface pointer and the radius as a plain double; the new
        /// Circle comes back as an interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Circle Add([In, MarshalAs(UnmanagedType.Interface)] Point CenterPoint, [In] double Radius);

        /// <summary>
        /// Same VARIANT index contract as ICadFiles.Remove, under the same DispId 3.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Items come back as object, so callers cast each one to the element interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Exposes only Remove and enumeration; there is no Add on this collection.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("17ACD2ED-7655-46C2-B03C-2F95C1358E21")]
    public interface IComGraphicObjects : IEnumerable
    {
        /// <summary>
        /// VARIANT index, DispId 3, as in the other collections.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Same DISPID_NEWENUM enumerator and marshaler as ICadFiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    [ComImport]
    [Guid("51E3AF7E-C263-4C68-8934-C002281B1013")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public partial interface IConfiguration
    {
        /// <summary>
        /// The path is marshaled as a BSTR, so a null string reaches the server as a null BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        void SetFileDirectory([In] EspritConstants.espFileType FileType, [In, MarshalAs(UnmanagedType.BStr)] string DirectoryPath);

        /// <summary>
        /// FileLocationType is an optional VARIANT; a C# caller that omits it passes Type.Missing,
        /// which arrives as a missing-parameter VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFileDirectory([In] EspritConstants.espFileType FileType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object FileLocationType);

        /// <summary>
        /// Takes no arguments and uses DispId 79, not the next number in sequence, so late-bound
        /// callers must use this value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(79)]
        void SaveAsUserDefault();
    }

    /// <summary>
    /// Both members take a unit type beside the page setup structure.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("FEC4E359-4265-4012-A1B0-1B132C23C531")]
    public interface IConfigurationPrintSetup
    {
        /// <summary>
        /// ESPPAGESETUP is returned by value, so the caller gets its own copy and edits to it stay
        /// local until passed to SaveSettings.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        ESPPAGESETUP LoadSettings([In] EspritConstants.espUnitType Unit);

        /// <summary>
        /// The struct is passed by ref, which marshals it as a pointer to the caller's struct.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        void SaveSettings([In] EspritConstants.espUnitType Unit, [In] ref ESPPAGESETUP PageSetup);
    }

    /// <summary>
    /// Exposes one COM property, Map, as its raw accessor pair.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("F19B9B04-455A-48D7-B775-45B619C95F72")]
    public interface ICurvatureParameters
    {
        /// <summary>
        /// SpecialName marks get_Map and set_Map as accessors sharing DispId 1; the getter returns
        /// a SAFEARRAY of COLORVALUEPAIR records as a System.Array that callers index with GetValue
        /// or cast.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(COLORVALUEPAIR))]
        Array get_Map();

        /// <summary>
        /// Takes the array by ref; its elements must be COLORVALUEPAIR values, since the marshaler
        /// builds a VT_RECORD SAFEARRAY of that type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(1)]
        void set_Map([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(COLORVALUEPAIR))] ref Array pVal);
    }

    /// <summary>
    /// Shares the GetElement, SetElement and FireProgrammableEvent DispIds with ICircle and adds
    /// end and length operations numbered 109 to 115.
    /// </summary>
    [ComImport]
    [Guid("28003C10-F53F-406C-9366-6969A25A04C7")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ICurve : IGraphicObject
    {
        /// <summary>
        /// Same 15-double contract as ICircle.GetElement.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743820)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// Same 15-double layout as GetElement.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743821)]
        void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// DispId 25, matching ICircle.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        void FireProgrammableEvent();

        /// <summary>
        /// Extermity selects the end; the result is a Point interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(109)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Point Extremity([In] EspritConstants.espExtremityType Extermity);

        /// <summary>
        /// Takes an end and a length; the parabolic form adds BendFactor and the full form takes
        /// only the end.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(110)]
        void ExtensionLinear([In] EspritConstants.espExtremityType Extermity, [In] double Length);

        /// <summary>
        /// BendFactor is a third double beyond end and length.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(111)]
        void ExtensionParabolic([In] EspritConstants.espExtremityType Extermity, [In] double Length, [In] double BendFactor);

        /// <summary>
        /// Takes only the end selector.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(112)]
        void ExtensionFull([In] EspritConstants.espExtremityType Extermity);

        /// <summary>
        /// Takes and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(113)]
        void Reverse();

        /// <summary>
        /// Maps a length to a Point; LengthAlong maps a Point back to a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(114)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Point PointAlong([In] double Length);

        /// <summary>
        /// Takes a Point interface pointer and returns a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(115)]
        double LengthAlong([In, MarshalAs(UnmanagedType.Interface)] Point Pt);
    }

    /// <summary>
    /// Collection whose DispIds differ from the other collections here.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("59A27FDD-0EBE-46ED-A527-A12073CAA0DD")]
    public interface ICurves : IEnumerable
    {
        /// <summary>
        /// Unlike the other enumerators, this one has no FRestricted flag, so scripting clients see
        /// it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// Here DispId 3 is Add and Remove is 4, so late-bound code cannot reuse the numbers from
        /// ICadFiles or ICircles. VarObject is a VARIANT, so which objects it accepts is up to the
        /// server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Curve Add([In, MarshalAs(UnmanagedType.Struct)] object VarObject);

        /// <summary>
        /// VARIANT index as elsewhere, but under DispId 4.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Hidden builder returning Curve; Helix takes the same five arguments but returns
        /// EspritGeometryBase.IComCurve.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Curve AddHelix([In, MarshalAs(UnmanagedType.Interface)] Point AxisPoint1, [In, MarshalAs(UnmanagedType.Interface)] Point AxisPoint2, [In, MarshalAs(UnmanagedType.Interface)] Point StartPoint, [In] double Lead, [In] double TaperAngle);

        /// <summary>
        /// Hidden; FromElement takes the same IGraphicObject but returns IComCurve.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(9)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Curve AddFromElement([In, MarshalAs(UnmanagedType.Interface)] IGraphicObject Element);

        /// <summary>
        /// Returns EspritGeometryBase.IComCurve, a type from another imported namespace, not the
        /// Curve that Add and AddHelix return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.Interface)]
        EspritGeometryBase.IComCurve Helix([In, MarshalAs(UnmanagedType.Interface)] Point AxisPoint1, [In, MarshalAs(UnmanagedType.Interface)] Point AxisPoint2, [In, MarshalAs(UnmanagedType.Interface)] Point StartPoint, [In] double Lead, [In] double TaperAngle);

        /// <summary>
        /// Same argument as AddFromElement, IComCurve result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        [return: MarshalAs(UnmanagedType.Interface)]
        EspritGeometryBase.IComCurve FromElement([In, MarshalAs(UnmanagedType.Interface)] IGraphicObject Element);
    }

    /// <summary>
    /// This and the three collections below share one shape: an argument-free Add, Remove by
    /// VARIANT index, and the marshaled enumerator.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("809F2F8E-6488-47E1-9ECC-79BCFD5CC108")]
    public interface ICustomHexapodSolids : IEnumerable
    {
        /// <summary>
        /// Takes no arguments and returns the new element as an interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CustomHexapodSolid Add();

        /// <summary>
        /// VARIANT index, DispId 3.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Same DISPID_NEWENUM enumerator as ICadFiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    [ComImport]
    [Guid("9098CCF7-8A0C-4F9D-8276-644BA9112216")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public partial interface ICustomMachineAxes : IEnumerable
    {
        /// <summary>
        /// Argument-free Add returning CustomMachineAxis.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CustomMachineAxis Add();

        /// <summary>
        /// VARIANT index, DispId 3.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Marshaled enumerator; items come back as object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Same shape as ICustomHexapodSolids, for CustomMachineSolid.
    /// </summary>
    [ComImport]
    [Guid("BC498B57-B5B6-4E6C-B02C-F2E1394E460D")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ICustomMachineSolids : IEnumerable
    {
        /// <summary>
        /// Argument-free Add returning CustomMachineSolid.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CustomMachineSolid Add();

        /// <summary>
        /// VARIANT index, DispId 3.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Same DISPID_NEWENUM enumerator and marshaler.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Same shape as the other custom collections, for CustomSpindleSolid.
    /// </summary>
    [ComImport]
    [Guid("C14A7473-6AA2-4DB4-94FA-4A3FCA424965")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ICustomSpindleSolids : IEnumerable
    {
        /// <summary>
        /// Argument-free Add returning CustomSpindleSolid.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CustomSpindleSolid Add();

        /// <summary>
        /// VARIANT index, DispId 3.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Same marshaled enumerator; items come back as object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}

#pragma warning restore 1591
