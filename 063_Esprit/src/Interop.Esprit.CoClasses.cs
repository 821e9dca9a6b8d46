/*
 * Declares .NET classes that stand for creatable COM classes of a type library, so that managed
 * code can create and drive those COM objects directly. Each class is marked ComImport with a
 * Guid, so `new` on it asks COM to create the object registered under that CLSID. Every method is
 * an extern InternalCall with no managed body, so the runtime forwards each call to the COM object
 * through the interfaces the class lists. A failing HRESULT from the server surfaces as a managed
 * exception. Collection classes expose the server's enumerator, event sources expose their
 * connection-point interfaces, and two structs carry value data across the boundary.
 */
namespace Esprit
{
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    

    #pragma warning disable 1591

    /// <summary>
    /// ClassInterfaceType.None means the runtime generates no class interface, so callers reach
    /// members only through the listed interfaces. The DispId on each member is the id that
    /// late-bound IDispatch callers use for the same call.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("1B01C167-FF57-406D-AB7A-CC5E87045F83")]
    [ComImport]
    public class AnnotationsClass : IAnnotations, Annotations
    {
        /// <summary>
        /// Index is marshaled as a VARIANT, so whatever type the caller boxes is handed to the
        /// server unchanged for it to interpret.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// The returned COM interface pointer is wrapped in a runtime-callable wrapper typed as
        /// Notes.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern Notes AddNotes();
        /// <summary>
        /// Both points cross as COM interface pointers, so they must be objects the server created
        /// rather than plain managed objects.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Leader AddLeader([In, MarshalAs(UnmanagedType.Interface)] Point Pt1, [In, MarshalAs(UnmanagedType.Interface)] Point Pt2);
        /// <summary>
        /// Returns the server's new Dimension as an interface wrapper.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Dimension AddDimension();
    }

    [Guid("BAA0D110-9538-45C1-944F-DA8C275B4D8B"), TypeLibType(TypeLibTypeFlags.FAppObject | TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FPreDeclId), ComSourceInterfaces("Esprit._IApplicationEvents\0\0"), ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public partial class ApplicationClass : IDualApplication, Application, _IApplicationEvents_Event
    {
        /// <summary>
        /// A COM method with no PreserveSig attribute, so a failure HRESULT from the server is
        /// raised as an exception rather than returned.
        /// </summary>
        [DispId(103), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Quit();
        /// <summary>
        /// Val is Optional and marshaled as a VARIANT. A caller may omit it, and in that case the
        /// missing-argument marker is sent instead of a value.
        /// </summary>
        [DispId(107), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Document Open([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In, Optional,MarshalAs(UnmanagedType.Struct)] object Val);
        /// <summary>
        /// Command travels as a VARIANT, so its accepted form is decided by the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(115)]
        public virtual extern void RunCommand([In, MarshalAs(UnmanagedType.Struct)] object Command);
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(121)]
        public virtual extern void RecalcLayout();
        /// <summary>
        /// TemplateFileName is an optional VARIANT, so it may be omitted like Val in Open.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(122)]
        public virtual extern void New([In, Optional,MarshalAs(UnmanagedType.Struct)] object TemplateFileName);
        /// <summary>
        /// FHidden only hides this member from type browsers; managed callers can still call it
        /// normally.
        /// </summary>
        [DispId(125), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern bool OptionIsValid([In] int OptionNumber);
        /// <summary>
        /// For COM interop, a bool parameter is marshaled by default as a VARIANT_BOOL (true as -1,
        /// false as 0).
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(130)]
        public virtual extern void EnableServerBusyDialog([In] bool newVal);
        /// <summary>
        /// The bool result is converted back from the server's VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(131)]
        public virtual extern bool OptionLicensed([In] int OptionNumber);
    }

    /// <summary>
    /// Implementing System.Collections.IEnumerable lets `foreach` run over the COM collection
    /// through GetEnumerator.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("5BC1F3F1-144D-426C-94FB-428DC47DEADC")]
    [ComImport]
    public class ArcsClass : IArcs, Arcs, System.Collections.IEnumerable
    {
        /// <summary>
        /// Radius and both angles are passed as raw doubles; any units or ranges are defined by the
        /// server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Arc Add([In, MarshalAs(UnmanagedType.Interface)] Point CenterPoint, [In] double Radius, [In] double StartAngle, [In] double EndAngle);
        /// <summary>
        /// Index is passed as a VARIANT, matching the Remove on most other collections here.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// DispId -4 is the standard DISPID_NEWENUM. The custom marshaler wraps the IEnumVARIANT
        /// the server returns in a managed IEnumerator, so each MoveNext pulls the next VARIANT
        /// from the server. FRestricted hides the member from scripting clients.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Unlike the other collections, this one has no enumerator and takes a plain int index.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("0BF8A5BE-CE3C-4441-B2AC-F61027545503")]
    [ComImport]
    public class ArrowedObjectsClass : IArrowedObjects, ArrowedObjects
    {
        /// <summary>
        /// vbIndex is a plain 32-bit int, not a VARIANT, so only numeric positions can be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Remove([In] int vbIndex);
        /// <summary>
        /// Accepts any object that implements IGraphicObject, passed as an interface pointer.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Add([In, MarshalAs(UnmanagedType.Interface)] IGraphicObject pSegArc);
    }

    /// <summary>
    /// Sequential layout with Pack = 8 puts Color (4 bytes) at offset 0, then 4 padding bytes, then
    /// Curvature at offset 8. That gives a 16-byte record, and it must match the server's record
    /// layout for SafeArray marshaling in CurvatureParameters.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 8), Guid("0D24FEB2-565A-4374-B164-E3376B68302F")]
    public struct COLORVALUEPAIR
    {
        /// <summary>
        /// Holds an OLE_COLOR, which the type library aliases as an unsigned 32-bit value.
        /// </summary>
        [ComAliasName("stdole.OLE_COLOR")]
        public uint Color;
        /// <summary>
        /// Curvature is paired with Color, so each array element maps one value to one color.
        /// </summary>
        public double Curvature;
    }

    [Guid("C573F71A-293A-44FF-87B1-7301139C2E9D"), TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("Name"), ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public partial class CadFeatureClass : ICadFeature, CadFeature
    {
        /// <summary>
        /// Returns a count that pairs with GetPatternFeatureName, which takes an index for a single
        /// name.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int GetPatternFeatureCount();
        /// <summary>
        /// The name comes back as a BSTR and is converted into a managed string.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern string GetPatternFeatureName([In] int Index);
        /// <summary>
        /// Takes a solid id value, while RemoveSolidId takes an index, so the two arguments are not
        /// interchangeable.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddSolidId([In] int SolidId);
        /// <summary>
        /// Index refers to a position in the server's list, not to a solid id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        public virtual extern void RemoveSolidId([In] int Index);
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        public virtual extern void RemoveAllSolidIds();
    }

    [TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("0026E21C-5269-4590-AE75-9A41D32762F1"), ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public partial class CadFeaturesClass : ICadFeatures, CadFeatures, System.Collections.IEnumerable
    {
        /// <summary>
        /// pItem must be a COM CadFeature object, because it crosses as an interface pointer.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Add([In, MarshalAs(UnmanagedType.Interface)] CadFeature pItem);
        /// <summary>
        /// Index is a VARIANT, interpreted by the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Works the same way as the DISPID_NEWENUM enumerator on ArcsClass.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        /// <summary>
        /// Faces is passed by ref as a SafeArray of VT_DISPATCH, so every element must be an object
        /// that exposes IDispatch. The server returns the result as a new CadFeatures collection.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern CadFeatures GetCadFeaturesFromFaces([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH)] ref Array Faces);
        /// <summary>
        /// The result is typed only as IDispatch, so its members must be reached late-bound, for
        /// example through `dynamic` or reflection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetNonVariantProperties();
        /// <summary>
        /// Also returned as a bare IDispatch, like GetNonVariantProperties.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetCommonProperties();
        /// <summary>
        /// Takes a second CadFeatures collection as an interface pointer.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PropagatePatternFeatures([In, MarshalAs(UnmanagedType.Interface)] CadFeatures pAllCadFeatures);
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemovePatternFeatures();
        /// <summary>
        /// Name is sent as a BSTR, and the match is returned wrapped as a CadFeature.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern CadFeature LookUpByName([In, MarshalAs(UnmanagedType.BStr)] string Name);
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemoveAll();
    }

    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("A0DBF3E5-9BA6-46D2-9C43-7510131D6071")]
    [ComImport]
    public partial class CadFileClass : ICadFile, CadFile
    {
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern void Update();
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Restore();
        /// <summary>
        /// The property takes an argument, so it appears as a SpecialName get_ method rather than a
        /// C# property. The result is a SafeArray of VT_INT, which arrives as a managed int array
        /// typed as Array.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_INT)]
        public virtual extern Array get_SolidIds([In] bool IncludeChildren);
    }

    [Guid("447310F7-74C1-4336-9CFD-01878BA90400"), TypeLibType(TypeLibTypeFlags.FCanCreate), ComSourceInterfaces("Esprit._ICadFilesEvents\0\0"), ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public partial class CadFilesClass : ICadFiles, CadFiles, _ICadFilesEvents_Event, System.Collections.IEnumerable
    {
        /// <summary>
        /// Index is a VARIANT, interpreted by the server.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Works the same way as the DISPID_NEWENUM enumerator on ArcsClass.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        /// <summary>
        /// pObj crosses as an interface pointer, so the server compares it against its own CadFile
        /// objects.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool Contains([In, MarshalAs(UnmanagedType.Interface)] CadFile pObj);
        /// <summary>
        /// Returns an int position computed by the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern int IndexOf([In, MarshalAs(UnmanagedType.Interface)] CadFile pObj);
    }

    /// <summary>
    /// A collection class with a creating Add, a Remove and a DISPID_NEWENUM enumerator.
    /// </summary>
    [Guid("7EB453D6-C25E-4100-B002-BEFF539DDA0F"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport]
    public class CirclesClass : ICircles, Circles, System.Collections.IEnumerable
    {
        /// <summary>
        /// The center point must be a server Point object, and the radius is passed as a raw
        /// double.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Circle Add([In, MarshalAs(UnmanagedType.Interface)] Point CenterPoint, [In] double Radius);
        /// <summary>
        /// Index is passed as a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Works the same way as the DISPID_NEWENUM enumerator on ArcsClass.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// A collection class with only Remove and an enumerator; it has no Add method.
    /// </summary>
    [Guid("4CC42AAD-FEB8-4D84-BA1D-5BB063AA4360"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class ComGraphicObjectsClass : IComGraphicObjects, ComGraphicObjects, System.Collections.IEnumerable
    {
        /// <summary>
        /// Index is passed as a VARIANT.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Works the same way as the DISPID_NEWENUM enumerator on ArcsClass.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }

    [ClassInterface(ClassInterfaceType.None), Guid("1D4AE12B-F544-41DB-A1A5-D23D78E5C818"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport]
    public partial class ConfigurationClass : IConfiguration, Configuration
    {
        /// <summary>
        /// The enum argument crosses as its underlying integer, and DirectoryPath as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern void SetFileDirectory([In] EspritConstants.espFileType FileType, [In, MarshalAs(UnmanagedType.BStr)] string DirectoryPath);
        /// <summary>
        /// FileLocationType is an optional VARIANT and may be omitted, in which case the
        /// missing-argument marker is sent.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetFileDirectory([In] EspritConstants.espFileType FileType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object FileLocationType);
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(79)]
        public virtual extern void SaveAsUserDefault();
    }

    /// <summary>
    /// Page settings travel as the ESPPAGESETUP value struct rather than as a COM object.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("123B6733-F57D-4EA2-A543-4AF7B5BD942D")]
    [ComImport]
    public class ConfigurationPrintSetupClass : IConfigurationPrintSetup, ConfigurationPrintSetup
    {
        /// <summary>
        /// Returns the struct by value, so the caller gets its own copy of the settings for the
        /// given unit.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern ESPPAGESETUP LoadSettings([In] EspritConstants.espUnitType Unit);
        /// <summary>
        /// PageSetup is passed by ref but marked [In], so it is marshaled only toward the server;
        /// changes the server makes are not copied back.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SaveSettings([In] EspritConstants.espUnitType Unit, [In] ref ESPPAGESETUP PageSetup);
    }

    [Guid("C6A50087-4BF7-4E52-B103-4F6D542FD9F9"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public partial class CurvatureParametersClass : ICurvatureParameters, CurvatureParameters
    {
        /// <summary>
        /// Map is one property split into get and set methods that share DispId 1. It returns a
        /// SafeArray of VT_RECORD whose elements are COLORVALUEPAIR, and it arrives as a managed
        /// Array.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(COLORVALUEPAIR))]
        public virtual extern Array get_Map();
        /// <summary>
        /// The array must hold COLORVALUEPAIR elements, because the SafeArray is marshaled with
        /// that record type.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_Map([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(COLORVALUEPAIR))] ref Array pVal);
    }


    #pragma warning restore 1591
}
