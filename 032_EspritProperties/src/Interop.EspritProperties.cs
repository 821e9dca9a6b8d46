/*
 * Declares managed views of COM interfaces so .NET code can call an unmanaged custom-property
 * component through runtime callable wrappers. None of these interfaces has a managed
 * implementation here, and every call is forwarded to the COM object behind the wrapper. The
 * collection interfaces (ICustomProperties, ICustomPropertyList, IEnumerations) add, find and
 * remove properties, list items and enumeration pairs. IAttributeDataSource, IAttributeEnumerate
 * and ICustomPropertyUI each take or return CustomProperty objects to supply defaults, check
 * values, list choices or build editing controls. ICAttrSupport and IUtility pass raw integers and
 * pointers instead of typed objects. COM binds calls by vtable slot and dispatch id, so member
 * order and every DispId must stay exactly as declared.
 */
namespace EspritProperties
{
    using System;
    using System.Runtime.InteropServices;
    using System.Collections;
    
    
/// <summary>
/// Without an InterfaceType attribute this interface is dual: IDispatch's slots come first, then
/// the members in listed order. The GUID is the IID requested when a wrapper is cast to this type,
/// and the cast throws InvalidCastException if the object does not support it.
/// </summary>
[System.Runtime.InteropServices.GuidAttribute("67B44606-5071-48A5-BA5C-021F4FFC8D3D")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public interface IAttributeDataSource
    {
        
        /// <summary>
        /// The CustomProperty travels as a plain interface pointer. DispIds 1 to 4 are what
        /// late-bound callers use, so they must match the component's type library.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
                void Connect([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] CustomProperty Property);
        
        /// <summary>
        /// Takes no arguments and sits in the slot right after Connect, so inserting a member above
        /// it would send early-bound calls to the wrong method.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
                void Disconnect();
        
        /// <summary>
        /// UnmanagedType.Struct means the result is a VARIANT converted to object: a VT_I4 arrives
        /// as a boxed int, a VT_BSTR as a string, and VT_EMPTY as null.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
                object GetDefault([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] CustomProperty Property);
        
        /// <summary>
        /// Value is sent as a VARIANT, so a C# int becomes VT_I4 and a string becomes VT_BSTR. The
        /// bool result has no MarshalAs, so in a COM interface method it is marshalled by default
        /// as a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
                bool IsValid([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] CustomProperty Property, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Value);
    }
    
    /// <summary>
    /// A dual interface with two members. It returns choice pairs for a property instead of
    /// free-form values.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("8FB924FA-EFC3-4C3F-8B0F-15177451E281")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public interface IAttributeEnumerate
    {
        
        /// <summary>
        /// Returns a SAFEARRAY of VT_RECORD elements laid out as ENUMPAIR. It is typed as
        /// System.Array instead of ENUMPAIR[] so the marshaler can accept any lower bound. Iterate
        /// from GetLowerBound(0) to GetUpperBound(0) rather than from zero; for example, a
        /// one-based array of three pairs spans indexes 1 to 3.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(EspritConstants.ENUMPAIR))]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
                System.Array GetValues([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] CustomProperty Property);
        
        /// <summary>
        /// Returns a single ENUMPAIR struct directly, not a VARIANT as
        /// IAttributeDataSource.GetDefault does. The two methods share a name but live in separate
        /// vtables, so the one called depends on which interface the reference is cast to.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
                EspritConstants.ENUMPAIR GetDefault([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] CustomProperty Property);
    }
    
    /// <summary>
    /// InterfaceType 1 is ComInterfaceType.InterfaceIsIUnknown. Managed calls go straight to the
    /// vtable slots after IUnknown's three methods, and the DispIds are not used by managed
    /// callers. The TypeLibType flags only describe the type library entry.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(1)))]
    [System.Runtime.InteropServices.GuidAttribute("FE60C1A3-AEE2-484E-A632-5941E7AF4D9C")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(((System.Runtime.InteropServices.TypeLibTypeFlags.FDual 
                    | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible) 
                    | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden))))]
    public interface ICAttrSupport
    {
        
        /// <summary>
        /// The int is passed by reference, so the callee receives the address of the caller's
        /// variable rather than its value. The bool has no MarshalAs and goes as a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
                [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)))]
                void GetCAttrs([System.Runtime.InteropServices.InAttribute()] ref int pCAttrList, [System.Runtime.InteropServices.InAttribute()] bool bIncludeReadOnly);
        
        /// <summary>
        /// Like GetCAttrs, this passes an int's address rather than its value. It must stay in the
        /// slot directly after GetCAttrs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
                [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)))]
                void SetCAttrs([System.Runtime.InteropServices.InAttribute()] ref int pCAttr);
    }
    
    /// <summary>
    /// A hidden IUnknown-based interface with one method. Only early-bound vtable calls reach it
    /// from managed code.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("11151CC3-0386-44FD-B7FF-75ED9424213C")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(1)))]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(((System.Runtime.InteropServices.TypeLibTypeFlags.FDual 
                    | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible) 
                    | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden))))]
    public interface ICopy
    {
        
        /// <summary>
        /// The destination is passed as a bare IUnknown, so any COM-visible object can be given. A
        /// managed object is exposed to the callee through a COM callable wrapper.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610678272)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)))]
        void CopyTo([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IUnknown)] object pDest);
    }
    
    [System.Runtime.InteropServices.GuidAttribute("5FD4857E-C900-4C7A-9228-E13EBD7B7578")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public partial interface ICustomProperties : System.Collections.IEnumerable
    {
        
        /// <summary>
        /// Because the interface extends IEnumerable, foreach works over it.
        /// EnumeratorToEnumVariantMarshaler wraps the IEnumVARIANT returned for DispId -4
        /// (DISPID_NEWENUM) as an IEnumerator, and items arrive as object and must be cast. The
        /// marshaler is named by its strong name, so the CustomMarshalers assembly must resolve at
        /// run time.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, " +
            "CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50" +
            "a3a")]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
                System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// Name and Caption go as BSTRs, and Type goes as the enum's integer value. Value is
        /// optional: C# callers may omit it, and the compiler then supplies Type.Missing, which
        /// reaches the component as a parameter-not-found VARIANT.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
                CustomProperty Add([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Caption, [System.Runtime.InteropServices.InAttribute()] EspritConstants.espPropertyType Type, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Value);
        
        /// <summary>
        /// NameOrIndex is a VARIANT, so Remove("A") sends VT_BSTR and Remove(1) sends VT_I4 through
        /// the same slot. The component decides how each type is read.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
                void Remove([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object NameOrIndex);
        
        /// <summary>
        /// Takes an existing CustomProperty object instead of building one from name, caption and
        /// type as Add does.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
                void AddProperty([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] CustomProperty Property);
        
        /// <summary>
        /// Same shape as Add, except that the type argument is replaced by a CustomPropertyList
        /// interface pointer. Value is again optional and becomes Type.Missing when omitted.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
                CustomProperty AddPropertyList([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Caption, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] CustomPropertyList List, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Value);
        
        /// <summary>
        /// Both the default and the result travel as VARIANTs, so the returned object's runtime
        /// type need not match vDefault's. The large DispIds from here on come from the type
        /// library and must be kept exactly.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743817)]
                
                object ValueByNameDefault([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object vDefault);
        
        /// <summary>
        /// The enum is passed by value as its underlying integer. An integer cast to
        /// espReservedCustomPropertyType that the enum does not define is still sent unchanged.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743819)]
                CustomProperty AddByEnumeration([System.Runtime.InteropServices.InAttribute()] espReservedCustomPropertyType eType);
        
        /// <summary>
        /// Value travels as a VARIANT and, unlike Add's Value, is not optional, so every call must
        /// supply it.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743820)]
                CustomProperty AssignByEnumeration([System.Runtime.InteropServices.InAttribute()] espReservedCustomPropertyType eType, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Value);
        
        /// <summary>
        /// Returns an interface pointer wrapped as CustomProperty. A null pointer from the
        /// component arrives as null, so check the result before use.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743821)]
                CustomProperty ItemByEnumeration([System.Runtime.InteropServices.InAttribute()] espReservedCustomPropertyType eType);
        
        /// <summary>
        /// The VARIANT result is converted to object, so VT_EMPTY comes back as null and numbers
        /// come back boxed.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743822)]
                object ValueByEnumeration([System.Runtime.InteropServices.InAttribute()] espReservedCustomPropertyType eType);
        
        /// <summary>
        /// Same VARIANT-in, VARIANT-out shape as ValueByNameDefault, but keyed by enumeration value
        /// instead of name.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743823)]
                
                object ValueByEnumerationDefault([System.Runtime.InteropServices.InAttribute()] espReservedCustomPropertyType eType, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object vDefault);
        
        /// <summary>
        /// Keyed by the enum's integer value, whereas Remove accepts a VARIANT holding either a
        /// name or an index.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610743824)]
                void RemoveByEnumeration([System.Runtime.InteropServices.InAttribute()] espReservedCustomPropertyType eType);
        
        /// <summary>
        /// The returned BSTR is copied into a managed string and then freed by the marshaler, so
        /// the caller owns only the managed string.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743825)]
                string NameByEnumeration([System.Runtime.InteropServices.InAttribute()] espReservedCustomPropertyType eType);
        
        /// <summary>
        /// The enum result has no MarshalAs and is mapped onto espReservedCustomPropertyType
        /// without a range check. An undefined value arrives as-is; use Enum.IsDefined when that
        /// matters.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610743826)]
                
                espReservedCustomPropertyType EnumerationByName([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name);
    }
    
    /// <summary>
    /// A hidden IUnknown-based interface, so it is reachable only through early-bound vtable calls
    /// from managed code.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(1)))]
    [System.Runtime.InteropServices.GuidAttribute("68177BE5-99D1-4073-AF98-2B47185BD2AC")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(((System.Runtime.InteropServices.TypeLibTypeFlags.FDual 
                    | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible) 
                    | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden))))]
    public interface ICustomPropertiesInternal
    {
        
        /// <summary>
        /// The marshaler builds a BSTR for the call and frees it afterwards. A null string is sent
        /// as a null BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610678272)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)))]
        void SetName([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name);
        
        /// <summary>
        /// Occupies the slot after SetName; swapping the two declarations would swap which method
        /// the component runs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610678273)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)))]
        void SetCaption([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Caption);
    }
    
    [System.Runtime.InteropServices.GuidAttribute("B46CEFD5-5BEA-4BCC-81C9-C29838CFC0E7")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public partial interface ICustomProperty
    {
        
        /// <summary>
        /// DispId 10 names this Copy for late-bound callers. It is distinct from
        /// ICustomPropertyUI.Copy, which uses DispId 2 on a separate interface.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
                CustomProperty Copy();
    }
    
    /// <summary>
    /// A dual interface whose members both return IDispatch objects. Callers can use those objects
    /// late-bound, for example through dynamic.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("7E67FB5A-EB7B-4E0E-8718-87B5F885F1A9")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public interface ICustomPropertyContainer
    {
        
        /// <summary>
        /// The ProgId goes as a BSTR, and the result is an IDispatch pointer wrapped as object.
        /// This differs from ICustomPropertyUI.CreateControl, which takes a container object
        /// instead of a string.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
                object CreateControl([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ProgId);

        /// <summary>
        /// The argument and the result are both IDispatch. Passing a managed object makes the
        /// runtime build a COM callable wrapper exposing IDispatch for it.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
                object AttachControl([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pControl);
    }
    
    /// <summary>
    /// IUnknown-based, and its TypeLibType carries only FHidden. Neither member has a DispId, so
    /// neither can be called late-bound by id.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(1)))]
    [System.Runtime.InteropServices.GuidAttribute("763FEC25-CC83-4259-87DA-A270F00AFE52")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public interface ICustomPropertyDataSource
    {
        
                /// <summary>
                /// Takes no arguments, returns nothing, and is reached only through its vtable
                /// slot.
                /// </summary>
                void BindDataSource();
        
                /// <summary>
                /// Must stay in the slot immediately after BindDataSource for early-bound calls to
                /// reach the right method.
                /// </summary>
                void UnbindDataSource();
    }
    
    /// <summary>
    /// A dual interface with a single string property.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("558739A0-7BB9-11D6-91F7-00C0F06D5651")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public interface ICustomPropertyExtender
    {
        
        /// <summary>
        /// The getter and setter share DispId 1001. Late-bound callers tell them apart by
        /// property-get versus property-put invoke flags, while early-bound calls use two separate
        /// vtable slots.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1001)]
        string ToolTipText
        {
            // The returned BSTR is copied into a managed string and freed by the marshaler.
            [System.Runtime.InteropServices.DispIdAttribute(1001)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            // The assigned string is sent in-only as a BSTR created for the call; null is sent as
            // a null BSTR.
            [System.Runtime.InteropServices.DispIdAttribute(1001)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
            set;
        }
    }
    
    [System.Runtime.InteropServices.GuidAttribute("848358C5-5BE0-4807-9CFB-CCFFBDF92FE2")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public partial interface ICustomPropertyList : System.Collections.IEnumerable
    {
        
        /// <summary>
        /// Uses the same DISPID_NEWENUM enumerator marshalling as ICustomProperties, so foreach
        /// yields plain objects that must be cast.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, " +
            "CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50" +
            "a3a")]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
                System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// Takes a CustomPropertyListItem as an interface pointer, not its separate values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
                void Add([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] CustomPropertyListItem ListItem);
        
        /// <summary>
        /// Takes a plain int index, unlike ICustomProperties.Remove, which accepts a VARIANT
        /// holding a name or an index.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
                void Remove([System.Runtime.InteropServices.InAttribute()] int Index);
        
        /// <summary>
        /// Takes no arguments; it has its own vtable slot, separate from Remove.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
                void RemoveAll();
        
        /// <summary>
        /// Value goes as a VARIANT, so a boxed 5 and the string "5" arrive as different variant
        /// types. Any comparison happens inside the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
                bool Contains([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Value);
        
        /// <summary>
        /// Takes the same VARIANT input as Contains but returns a plain 32-bit int, with no VARIANT
        /// conversion.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
                int IndexOf([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Value);
    }
    
    /// <summary>
    /// A dual interface that pairs control creation and updating with copying a property.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("BA31A6EB-8F90-4AED-BD89-978F8C7DCBFE")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public interface ICustomPropertyUI
    {
        
        /// <summary>
        /// Container is passed as IDispatch, and the created control returns as an IDispatch object
        /// usable late-bound.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
                object CreateControl([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Container);
        
        /// <summary>
        /// Returns an interface pointer wrapped as CustomProperty; a null pointer arrives as null.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
                CustomProperty Copy();
        
        /// <summary>
        /// Control is sent as IDispatch, so a managed object passed here is exposed through a COM
        /// callable wrapper.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
                void Update([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Control);
    }
    
    /// <summary>
    /// A dual interface for adding and removing ENUMPAIR entries.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("933FAE8F-43BF-4985-B85C-88E7E5A9D808")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public interface IEnumerations
    {
        
        /// <summary>
        /// The ENUMPAIR is passed by reference and marked in-only, so the callee receives a pointer
        /// to the caller's record.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
                void Add([System.Runtime.InteropServices.InAttribute()] ref EspritConstants.ENUMPAIR Enumeration);
        
        /// <summary>
        /// Index is a VARIANT, so its variant type depends on the runtime type of the argument
        /// passed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
                void Remove([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
    }
    
    /// <summary>
    /// A dual interface whose members build property objects from documents or from raw attribute
    /// pointers.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("E6E97655-D22F-4E54-A30E-74BDF09AF1C3")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public interface IUtility
    {
        
        /// <summary>
        /// Document and Parent go as IDispatch, and Compat2003 goes as a VARIANT_BOOL. The result
        /// is typed only as object, so casting it to a specific interface throws
        /// InvalidCastException if the object does not support that interface.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743808)]
                object CreateProperties([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Document, [System.Runtime.InteropServices.InAttribute()] bool Compat2003, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Parent);
        
        /// <summary>
        /// pAttrList is an IntPtr passed through unchanged, and the runtime does nothing with the
        /// memory it points to. The caller must keep that memory valid for the whole call;
        /// IntPtr.Zero is sent as a null pointer.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743809)]
                CustomProperties IPropsFromAttrList([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object lpDocument, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object lpParent, [System.Runtime.InteropServices.InAttribute()] System.IntPtr pAttrList);
        
        /// <summary>
        /// Follows the same raw-pointer rule as IPropsFromAttrList, but returns a single
        /// CustomProperty instead of a collection.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(1610743810)]
                CustomProperty IPropFromAttr([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object lpParent, [System.Runtime.InteropServices.InAttribute()] System.IntPtr pAttr);
    }
    
    /// <summary>
    /// A dual interface exposing one read-only value.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("45E5055C-DA85-4AF3-9B1F-1931F78FCCAD")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((System.Int16)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible)))]
    public interface IWindowControl
    {
        
        /// <summary>
        /// Exposed as a 32-bit int. APIs that expect an IntPtr need it wrapped with new
        /// IntPtr(value).
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
                int WindowHandle
        {
            
            // Only a getter is declared, so no setter slot exists and assigning the property will
            // not compile.
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            get;
        }
    }
}
