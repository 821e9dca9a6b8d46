/*
 * Declares COM interop interfaces through which managed code calls into a native object model: a
 * line element and its collection, a mill machine setup that saves and opens files, NC code output
 * and its collection, and operations with child operations, technologies and machine axes. Each
 * interface is ComImport and dual, so every call is routed by the runtime into the native object,
 * with strings marshaled as BSTRs, loosely typed indexes and axes as VARIANTs, and lists as
 * SAFEARRAYs. Collections expose DispId -4 enumerators, which a custom marshaler adapts so foreach
 * works. Objects returned by one interface, such as the NCOutput from INCOutputs.Add, are passed
 * into others, such as INCCode.CreateNCOutput and INCOutputs.AddNCOutput.
 */
namespace Esprit
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;
    using System.Runtime.Versioning;
    
    
    [Guid("369F511A-A1E4-4260-8B87-6554279D3C09")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [DefaultMember("data")]
    [ComImport()]
    public partial interface ILine : IGraphicObject
    {
        /// <summary>
        /// The array is declared with a fixed size of 15 doubles, so allocate new double[15] before
        /// calling; the native object writes its values into that buffer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x6002000C)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out()] [MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        /// <summary>
        /// Takes the same 15-double layout that GetElement fills, so a round trip reads the array,
        /// changes entries and passes it back. Hidden only hides it from type-library browsers; it
        /// stays callable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x6002000D)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void SetElement([In()] [MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        /// <summary>
        /// Declared after the inherited IGraphicObject members and the two element accessors. For
        /// early-bound calls the order of members in this interface is the native vtable order, so
        /// inserting or reordering members sends calls to the wrong native method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000019)]
        void FireProgrammableEvent();
    }
    
    [Guid("6CCC56DE-B23A-4C95-8AA6-7394A07542E8")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    public partial interface ILines : System.Collections.IEnumerable
    {
        /// <summary>
        /// The Point and the three direction components Ux, Uy, Uz go to the native collection,
        /// which creates the Line and returns it as an interface pointer. Use the returned object
        /// rather than constructing one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000001)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Esprit.Line Add([In()] [MarshalAs(UnmanagedType.Interface)] Esprit.Point Point, [In()] double Ux, [In()] double Uy, [In()] double Uz);
        
        /// <summary>
        /// Index is marshaled as a VARIANT, so the native side decides which index types and ranges
        /// it accepts and what happens when one is missing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000003)]
        void Remove([In()] [MarshalAs(UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// DispId -4 is the standard COM enumeration id. The custom marshaler wraps the native
        /// IEnumVARIANT as an IEnumerator, which is what lets foreach run over an ILines. The new
        /// modifier hides IEnumerable.GetEnumerator so that this declaration, with its marshaling,
        /// is the one called.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMa" +
            "rshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03" +
            "f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }
    
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("2E0B5F80-83EF-4583-815C-AD241E98B19A")]
    [ComImport()]
    public partial interface IMillMachineSetup
    {
        /// <summary>
        /// FileName goes across as a BSTR, and Save is declared before Open to match their vtable
        /// slots.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000043)]
        void Save([In()] [MarshalAs(UnmanagedType.BStr)] string FileName);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000044)]
        void Open([In()] [MarshalAs(UnmanagedType.BStr)] string FileName);
    }
    
    /// <summary>
    /// Unlike the other interfaces here this one is not partial, so its full vtable layout is the
    /// five methods below in this order.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("5C69DE6C-3FB6-4BA2-AC04-B628D6347DF6")]
    [ComImport()]
    public interface INCCode
    {
        /// <summary>
        /// Operations is a VARIANT, so the value can carry a single object or an array; the native
        /// side decides which forms it accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000003)]
        void Add([In()] [MarshalAs(UnmanagedType.Struct)] object Operations);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000004)]
        void AddAll();
        
        /// <summary>
        /// PostOption is optional: when C# callers omit it, Type.Missing is passed, which reaches
        /// the native side as a VARIANT meaning the parameter was not found. MachineFormat and
        /// NCCodefileName are always required BSTRs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000006)]
        void Execute([In()] [MarshalAs(UnmanagedType.BStr)] string MachineFormat, [In()] [MarshalAs(UnmanagedType.BStr)] string NCCodefileName, [In()] [Optional()] [MarshalAs(UnmanagedType.Struct)] object PostOption);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000008)]
        void ListCutterLocationFile();
        
        /// <summary>
        /// Despite the pp prefix, ppNCOutput is an input interface pointer, for example the object
        /// INCOutputs.Add returns. The result comes back as a single BSTR string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000009)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string CreateNCOutput([In()] [MarshalAs(UnmanagedType.Interface)] Esprit.NCOutput ppNCOutput, [In()] [Optional()] [MarshalAs(UnmanagedType.Struct)] object PostOption);
        
        /// <summary>
        /// Returns a SAFEARRAY of BSTRs as System.Array. Read it with GetLowerBound(0) and
        /// GetUpperBound(0) rather than assuming zero-based indexing; bounds 0 to 2, for example,
        /// mean three strings.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x0000000A)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_BSTR)]
        System.Array CreateNCOutputAll([In()] [Optional()] [MarshalAs(UnmanagedType.Struct)] object PostOption);
    }
    
    [Guid("36A546EB-0280-4BF4-89AB-968C9666B630")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    public partial interface INCOutput
    {
        /// <summary>
        /// The post-processor name is passed as a BSTR. The three post-processor members are hidden
        /// from type-library browsers but remain callable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000006)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void AddPostProcessorFile([In()] [MarshalAs(UnmanagedType.BStr)] string postProcessorName);
        
        /// <summary>
        /// vbIndex is a VARIANT, so index type and range handling belong to the native side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000007)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void RemovePostProcessorFile([In()] [MarshalAs(UnmanagedType.Struct)] object vbIndex);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000008)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void RemoveAllPostProcessors();
    }
    
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("AEA93889-657D-4403-9FC9-5EB83D788ACA")]
    [ComImport()]
    public partial interface INCOutputs : System.Collections.IEnumerable
    {
        /// <summary>
        /// Attaches an NCOutput the caller already holds. Add below instead builds a new one from
        /// file names and returns it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000001)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void AddNCOutput([In()] [MarshalAs(UnmanagedType.Interface)] Esprit.NCOutput ppNCOutput);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000003)]
        void Remove([In()] [MarshalAs(UnmanagedType.Struct)] object vbIndex);
        
        /// <summary>
        /// Takes no arguments and clears the collection through the native object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000004)]
        void RemoveAll();
        
        /// <summary>
        /// PostProcessorFileNames is passed by reference but marked In, so the array is copied to
        /// the native side and changes made there are not copied back. Build a string array, assign
        /// it to a System.Array variable and pass that with ref. Folder, file name and extension
        /// are three separate BSTRs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000005)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Esprit.NCOutput Add([In()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_BSTR)] ref System.Array PostProcessorFileNames, [In()] [MarshalAs(UnmanagedType.BStr)] string NCFolderName, [In()] [MarshalAs(UnmanagedType.BStr)] string NCFileName, [In()] [MarshalAs(UnmanagedType.BStr)] string NCFileExtension);
        
        /// <summary>
        /// This enumerator, unlike those on ILines and IOperation, lacks the Restricted flag, so
        /// type-library browsers list it; foreach behaves the same.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMa" +
            "rshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03" +
            "f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }
    
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("DD69EDA0-293A-416A-B801-4EAFEC44D434")]
    [ComImport()]
    public partial interface IOperation : IGraphicObject, System.Collections.IEnumerable
    {
        /// <summary>
        /// Same DispId and 15-double layout as ILine.GetElement, so code that reads elements can
        /// treat lines and operations alike.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x6002000C)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out()] [MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x6002000D)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void SetElement([In()] [MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000019)]
        void FireProgrammableEvent();
        
        /// <summary>
        /// Adds a child operation, and the foreach enumerator below then walks what the native
        /// enumerator yields. Remove takes a plain int here, not the VARIANT the other collections
        /// use.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000001)]
        void Add([In()] [MarshalAs(UnmanagedType.Interface)] Esprit.Operation ChildpOperation);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000003)]
        void Remove([In()] int Index);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMa" +
            "rshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03" +
            "f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000062)]
        void Rebuild();
        
        /// <summary>
        /// The return type has no MarshalAs, so default interface marshaling applies and the result
        /// is a RotaryAngleSolutions object from the native side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000028)]
        Esprit.RotaryAngleSolutions GetRotaryAngleSolutions();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000063)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void Reexecute();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x0000006D)]
        void MakeDirty();
        
        /// <summary>
        /// Both file names come back as out BSTR strings; the caller supplies no values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x0000006F)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetEDMSimulationFile([MarshalAs(UnmanagedType.BStr)] out string pFileName1, [MarshalAs(UnmanagedType.BStr)] out string pFileName2);
        
        /// <summary>
        /// Returns a value of the espGuiReturnVal enum; compare it against that enum's members
        /// rather than raw numbers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000070)]
        EspritConstants.espGuiReturnVal EditTechnology();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x00000071)]
        Esprit.FeatureChain GetStartTurningProfile();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x00000072)]
        Esprit.FeatureChain GetEndTurningProfile();
        
        /// <summary>
        /// Axis is a VARIANT and Mode an espCollinearAxisMode enum value. CollinearAxisMode and
        /// CollinearAxisPosition below take the same Axis form, so values set here can be read back
        /// for the same axis.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000074)]
        void FixCollinearAxis([In()] [MarshalAs(UnmanagedType.Struct)] object Axis, [In()] EspritConstants.espCollinearAxisMode Mode, [In()] double Position);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000075)]
        EspritConstants.espCollinearAxisMode CollinearAxisMode([In()] [MarshalAs(UnmanagedType.Struct)] object Axis);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000076)]
        double CollinearAxisPosition([In()] [MarshalAs(UnmanagedType.Struct)] object Axis);
        
        /// <summary>
        /// Pair with FixedCollinearAxisCount to loop over the fixed axes; the valid index range and
        /// its base are decided natively.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x00000077)]
        Esprit.CustomMachineAxis FixedCollinearAxis([In()] int Index);
        
        /// <summary>
        /// Technology is passed as a raw IDispatch object, and ToolPathIndex says where it applies.
        /// get_InsertTechnologyItem and RemoveInsertTechnology then address these entries by their
        /// own InsertTechnologyIndex.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000079)]
        void InsertTechnology([In()] int ToolPathIndex, [In()] [MarshalAs(UnmanagedType.IDispatch)] object Technology);
        
        /// <summary>
        /// SpecialName marks this as the getter of a COM indexed property. C# cannot declare such a
        /// property on an interface, so it appears as a method taking the index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [SpecialName()]
        [DispId(0x0000007B)]
        object get_InsertTechnologyItem([In()] int InsertTechnologyIndex);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x0000007C)]
        void RemoveInsertTechnology([In()] int InsertTechnologyIndex);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x0000007E)]
        void PartialRebuild();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x0000007F)]
        int FixedCollinearAxisCount();
        
        /// <summary>
        /// The bool result and the out SAFEARRAY of BSTRs come back separately. Check both, since
        /// the array is an out value the native side fills.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000080)]
        bool GetStartStock([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_BSTR)] out System.Array pStartStockSimFiles);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000081)]
        bool GetEndStock([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_BSTR)] out System.Array pEndStockSimFiles);
        
        /// <summary>
        /// Each element of the returned SAFEARRAY is an IDispatch that the user-defined subtype
        /// marks as CustomMachineAxis, so elements can be cast to that interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(Esprit.CustomMachineAxis))]
        [DispId(0x00000083)]
        System.Array GetRotaryAxes();
        
        /// <summary>
        /// Axis is a VARIANT here, as in GetRotaryAxisPosition and SetRotaryAxisPosition, so an
        /// axis object from GetRotaryAxes can be passed boxed as object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000084)]
        bool GetRotaryAxisFixed([In()] [MarshalAs(UnmanagedType.Struct)] object Axis);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000085)]
        double GetRotaryAxisPosition([In()] [MarshalAs(UnmanagedType.Struct)] object Axis);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000086)]
        void SetRotaryAxisPosition([In()] [MarshalAs(UnmanagedType.Struct)] object Axis, [In()] double Pos);
        
        /// <summary>
        /// Returns both axes through out interface pointers. SetRotaryMotionAxes below takes
        /// VARIANTs instead, so the getter and setter are not symmetric in type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000087)]
        void GetRotaryMotionAxes([MarshalAs(UnmanagedType.Interface)] out Esprit.CustomMachineAxis pAxis1, [MarshalAs(UnmanagedType.Interface)] out Esprit.CustomMachineAxis pAxis2);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x00000088)]
        void SetRotaryMotionAxes([In()] [MarshalAs(UnmanagedType.Struct)] object Axis1, [In()] [MarshalAs(UnmanagedType.Struct)] object Axis2);
        
        /// <summary>
        /// Returns linear axes in the same SAFEARRAY-of-CustomMachineAxis form as GetRotaryAxes,
        /// and is read the same way with its array bounds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(Esprit.CustomMachineAxis))]
        [DispId(0x00000089)]
        System.Array GetLinearAxes();
    }
}
