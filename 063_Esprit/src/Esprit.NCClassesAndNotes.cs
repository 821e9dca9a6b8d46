/*
 * Declares managed COM wrappers for a mill machine setup that saves and opens setup files, an NC
 * code object that takes operations and produces NC output, an NC output with its postprocessor
 * list, and a collection of NC outputs. It also declares the Notes interface. The classes have no
 * bodies, so calls go through COM interop to the registered objects. Classes that name a source
 * interface also expose that COM event interface as .NET events. Notes is a dual interface, and
 * its declaration order fixes its vtable layout.
 */
#pragma warning disable 1591

namespace Esprit
{
    using System;
    using System.Collections;
    using System.Diagnostics.CodeAnalysis;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using EspritConstants;
    
    
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfaces("Esprit._IMachineSetupEvents\000\000")]
    [Guid("9465BF78-9FBD-41D7-ACF3-CB10517E7F1E")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    public partial class MillMachineSetupClass : IMillMachineSetup, MillMachineSetup, _IMachineSetupEvents_Event
    {
        
        /// <summary>
        /// The file name crosses as a BSTR; a failing HRESULT from the COM object is thrown as a
        /// .NET exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(67)]
        public virtual extern void Save([In(), MarshalAs(UnmanagedType.BStr)] string FileName);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(68)]
        public virtual extern void Open([In(), MarshalAs(UnmanagedType.BStr)] string FileName);
    }

    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfaces("Esprit._INCCodeEvents\000\000")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    [Guid("F27FBF8D-CBF1-4243-B65D-68747F2E1130")]
    public partial class NCCodeClass : INCCode, NCCode, _INCCodeEvents_Event
    {
        /// <summary>
        /// Operations travels as a VARIANT, and the COM object decides what it accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Add([In(), MarshalAs(UnmanagedType.Struct)] object Operations);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern void AddAll();

        /// <summary>
        /// Both names cross as BSTRs. PostOption is optional; a caller may pass Type.Missing, which
        /// is marshalled as a missing VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void Execute([In(), MarshalAs(UnmanagedType.BStr)] string MachineFormat, [In(), MarshalAs(UnmanagedType.BStr)] string NCCodefileName, [Optional(), In(), MarshalAs(UnmanagedType.Struct)] object PostOption);

        [DispId(8)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ListCutterLocationFile();

        /// <summary>
        /// Takes an NCOutput interface pointer and returns a BSTR converted to a managed string;
        /// PostOption is handled as in Execute.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string CreateNCOutput([In(), MarshalAs(UnmanagedType.Interface)] NCOutput ppNCOutput, [Optional(), In(), MarshalAs(UnmanagedType.Struct)] object PostOption);

        /// <summary>
        /// Returns a SAFEARRAY of BSTR, seen here as a managed Array whose elements are strings.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_BSTR)]
        public virtual extern Array CreateNCOutputAll([Optional(), In(), MarshalAs(UnmanagedType.Struct)] object PostOption);
    }

    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("827D3000-1BFF-4078-B105-263067EEE70A")]
    [ComImport()]
    public partial class NCOutputClass : INCOutput, NCOutput
    {
        /// <summary>
        /// Hidden from type library browsers; the postprocessor name crosses as a BSTR.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void AddPostProcessorFile([In(), MarshalAs(UnmanagedType.BStr)] string postProcessorName);

        /// <summary>
        /// The index travels as a VARIANT, as in the other Remove members.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void RemovePostProcessorFile([In(), MarshalAs(UnmanagedType.Struct)] object vbIndex);

        [DispId(8)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void RemoveAllPostProcessors();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("0BE145AA-66C0-4EB4-A76A-F8F36477923A")]
    [ComImport()]
    public partial class NCOutputsClass : INCOutputs, NCOutputs, IEnumerable
    {
        /// <summary>
        /// Adds an existing NCOutput by interface pointer, while Add below creates a new one from
        /// file names.
        /// </summary>
        [DispId(1)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddNCOutput([In(), MarshalAs(UnmanagedType.Interface)] NCOutput ppNCOutput);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Remove([In(), MarshalAs(UnmanagedType.Struct)] object vbIndex);

        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemoveAll();
        
        /// <summary>
        /// PostProcessorFileNames is a SAFEARRAY of BSTR passed by reference, and the folder, name
        /// and extension cross as BSTRs; the new output comes back as the NCOutput interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern NCOutput Add([In(), MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_BSTR)] ref Array PostProcessorFileNames, [In(), MarshalAs(UnmanagedType.BStr)] string NCFolderName, [In(), MarshalAs(UnmanagedType.BStr)] string NCFileName, [In(), MarshalAs(UnmanagedType.BStr)] string NCFileExtension);

        /// <summary>
        /// As in the lines collection, dispatch ID -4 and the marshaller let foreach walk the
        /// outputs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Dual, non-extensible and dispatchable, so it can be called through the vtable or IDispatch,
    /// and no members are added at run time. Members are listed in vtable order, so inserting or
    /// moving one shifts the slots of those after it.
    /// </summary>
    [ComImport()]
    [Guid("33011EB0-9362-438D-AB97-FE1593BE78FB")]
    [TypeLibType(((TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible) 
                | TypeLibTypeFlags.FDispatchable))]
    public interface Notes : IGraphicObject
    {
        /// <summary>
        /// The dispatch ID is given on both the property and its accessor, and both carry the same
        /// value.
        /// </summary>
        [DispId(11)]
        string TypeName
        {
            [DispId(11)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Hidden getter that returns an unsigned 32-bit value.
        /// </summary>
        [DispId(12)]
        uint Handle
        {
            [DispId(12)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        [DispId(13)]
        string Key
        {
            [DispId(13)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// The getter returns an interface pointer, and the setter passes one in only.
        /// </summary>
        [DispId(14)]
        Layer Layer
        {
            [DispId(14)]
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(14)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }

        /// <summary>
        /// The color is an unsigned 32-bit value typed as OLE_COLOR in the type library, on both
        /// the getter and the setter.
        /// </summary>
        [DispId(15)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint Color
        {
            [DispId(15)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(15)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }

        [DispId(16)]
        espLineType LineType
        {
            [DispId(16)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(16)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }

        [DispId(17)]
        Document Document
        {
            [DispId(17)]
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(18)]
        espGraphicObjectType GraphicObjectType
        {
            [DispId(18)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Hidden getter marshalled as a 32-bit signed integer.
        /// </summary>
        [DispId(1610743819)]
        int Number
        {
            [DispId(1610743819)]
            [return: MarshalAs(UnmanagedType.I4)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        /// <summary>
        /// Same contract as the line's GetElement: a caller-supplied array that the COM object
        /// fills with 15 doubles.
        /// </summary>
        [DispId(1610743820)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);

        /// <summary>
        /// The 15 doubles are marshalled in only and are not copied back.
        /// </summary>
        [DispId(1610743821)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetElement([In()] [MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);

        [DispId(19)]
        bool Grouped
        {
            [DispId(19)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(19)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }

        [DispId(20)]
        espLineWeight LineWeight
        {
            [DispId(20)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
            [DispId(20)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Returned as an IDispatch pointer, so it is used late-bound or cast to a known interface;
        /// ComGraphicObject below comes back the same way.
        /// </summary>
        [DispId(21)]
        object CustomProperties
        {
            [DispId(21)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(22)]
        string GuiTypeName
        {
            [DispId(22)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(23)]
        int GraphicsCollectionIndex
        {
            [DispId(23)]
            [return: MarshalAs(UnmanagedType.I4)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(24)]
        object ComGraphicObject
        {
            [DispId(24)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        void FireProgrammableEvent();

        /// <summary>
        /// Unlike the collections' Remove members, the index here is a 32-bit integer rather than a
        /// VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(102)]
        void Remove([In()] [MarshalAs(UnmanagedType.I4)] int vbIndex);

        /// <summary>
        /// Takes no arguments and returns the new element as the Note interface pointer.
        /// </summary>
        [DispId(103)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        Note Add();
    }
}

#pragma warning restore 1591
