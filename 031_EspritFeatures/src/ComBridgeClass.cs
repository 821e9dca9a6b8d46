/*
 * Wraps two COM classes, a single bridge and a collection of bridges, as runtime-callable
 * wrappers, each bound through its Guid to a COM class that can be created. Every method is an
 * extern InternalCall declaration, so the runtime forwards each call to the underlying COM object
 * and marshals arguments and results; no managed logic runs in these classes. Both classes expose
 * the same clone, geometry manipulation and stream persistence members, and both declare the
 * modify event interface in ComSourceInterfaces as their event source. The collection adds
 * enumeration plus add, remove, insert and clear operations on ComBridge items.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace EspritFeatures
{
	[ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("CD569320-CB9C-46D1-AAE8-C2C6F1562676"), ComSourceInterfaces("EspritGeometryBase._IOnModifyEvent, Interop.EspritGeometryBase, Version=2.0.0.0, Culture=neutral, PublicKeyToken=null\0\0")]
	public partial class ComBridgeClass : ComBridge, IComBridge, _IOnModifyEvent_Event, EspritConstants.IClone, EspritGeometryBase.IManipulation, IPersistStream
	{
        #region _CoComBridge member methods

		/// <summary>
		/// FHidden keeps this member out of type library browsers, and the DispId fixes the
		/// dispatch number that late-bound callers use, so it must stay equal to the number in the
		/// COM type library.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030004), TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void SetBeforeModify();
		/// <summary>
		/// Whether this call raises OnModify to connected sinks is up to the COM object; the
		/// managed declaration only forwards the call and adds no ordering rules of its own.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030005), TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void SetModified();

        #endregion

		#region EspritConstants.IClone Members

		/// <summary>
		/// The copy comes back marshalled as IDispatch and typed object, so callers get a
		/// late-bound reference and must cast it to the interface they need.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Clone();

		#endregion

		#region EspritGeometryBase.IManipulation Members

		/// <summary>
		/// IClone and IManipulation both declare a Clone method with the same signature, so this
		/// explicit implementation is reached only through an IManipulation reference, while the
		/// public Clone serves IClone and direct calls.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		extern object EspritGeometryBase.IManipulation.Clone();
		/// <summary>
		/// Each manipulation returns its result as an IDispatch object, and the Copy flag passes
		/// through unchanged, so which object comes back is decided by the COM object.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object ManipulateByMatrix([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComMatrix Matrix, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object SymmetryByPoint([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComPoint Point, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object SymmetryByLine([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComLine Line, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Mirror([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComMatrix Matrix, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object ProjectZ([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComMatrix Matrix);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object ProjectW([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComMatrix Matrix);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Rotate([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComLine Line, [In] double Angle, [In] bool fCopy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Translate([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComVector Vector, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Scale([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComPoint CenterPoint, [In] double Factor, [In] bool Copy);
		/// <summary>
		/// Unlike Scale, this takes one factor per axis and no Copy flag, so callers have no copy
		/// choice here.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object ScaleXYZ([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComPoint CenterPoint, [In] double FactorX, [In] double FactorY, [In] double FactorZ);

		#endregion

		#region IPersistStream member methods

		/// <summary>
		/// The COM object writes the class identifier through the out parameter.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void GetClassID(out Guid pClassID);
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void IsDirty();
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Load([In, MarshalAs(UnmanagedType.Interface)] IStream pstm);
		/// <summary>
		/// fClearDirty is a COM BOOL carried as an int, where nonzero asks the object to clear its
		/// dirty state after writing and zero leaves that state unchanged.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Save([In, MarshalAs(UnmanagedType.Interface)] IStream pstm, [In] int fClearDirty);
		/// <summary>
		/// The out ULARGE_INTEGER reports the largest byte count Save may need, which lets a caller
		/// size a stream before saving.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void GetSizeMax(out _ULARGE_INTEGER pcbSize);


		#endregion
	}
	[ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("D4B5CF4B-116B-400C-8ABF-C997C4F33D3E"), ComSourceInterfaces("EspritGeometryBase._IOnModifyEvent, Interop.EspritGeometryBase, Version=2.0.0.0, Culture=neutral, PublicKeyToken=null\0\0")]
	public partial class ComBridgesClass : EspritGeometryBase.IManipulation, EspritConstants.IClone, IEnumerable, IComBridges, _IOnModifyEvent_Event, ComBridges, IPersistStream
	{
		#region ComBridges member methods

		/// <summary>
		/// DispId -4 is the standard DISPID_NEWENUM, and the custom marshaler wraps the returned
		/// IEnumVARIANT in an IEnumerator so that foreach works on the collection.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(-4)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
		[MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
		public virtual extern void Add([In, MarshalAs(UnmanagedType.Interface)] ComBridge Item);
		/// <summary>
		/// The index goes to the COM object without any managed range check, so its base and its
		/// valid range are enforced there.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
		public virtual extern void Remove([In] int Index);
		[MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
		public virtual extern void RemoveAll();
		/// <summary>
		/// InsertBeforeIndex is forwarded unchecked, in the same way as the index in Remove.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
		public virtual extern void Insert([In] int InsertBeforeIndex, [In, MarshalAs(UnmanagedType.Interface)] ComBridge pIBridge);

		#endregion

		#region EspritConstants.IClone Members

		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Clone();

		#endregion

		#region EspritGeometryBase.IManipulation Members

		/// <summary>
		/// This is reached only through an IManipulation reference, for the same reason as in the
		/// single bridge class.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		extern object EspritGeometryBase.IManipulation.Clone();
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object ManipulateByMatrix([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComMatrix Matrix, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object SymmetryByPoint([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComPoint Point, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object SymmetryByLine([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComLine Line, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Mirror([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComMatrix Matrix, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object ProjectZ([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComMatrix Matrix);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object ProjectW([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComMatrix Matrix);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Rotate([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComLine Line, [In] double Angle, [In] bool fCopy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Translate([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComVector Vector, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Scale([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComPoint CenterPoint, [In] double Factor, [In] bool Copy);
		[MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object ScaleXYZ([In, MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComPoint CenterPoint, [In] double FactorX, [In] double FactorY, [In] double FactorZ);

		#endregion

		#region IPersistStream member methods

		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void GetClassID(out Guid pClassID);
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void IsDirty();
		/// <summary>
		/// The stream is marshalled as a COM interface pointer and read by the COM object itself.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Load([In, MarshalAs(UnmanagedType.Interface)] IStream pstm);
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Save([In, MarshalAs(UnmanagedType.Interface)] IStream pstm, [In] int fClearDirty);
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void GetSizeMax(out _ULARGE_INTEGER pcbSize);


		#endregion
	}
}
