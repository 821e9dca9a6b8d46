/*
 * Declares the dual COM collection interface for CAD features. Besides add, remove, clear, name
 * lookup and a foreach enumerator, it asks the host to find features from an array of faces and to
 * return property sets as late-bound IDispatch objects. It can also add or strip pattern features
 * across a collection. Every member goes through the runtime's COM wrapper to the host.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[Guid("0120E475-1C1D-4EB9-B2DB-6155D977BA54")]
	public partial interface ICadFeatures : IEnumerable
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Add([In] [MarshalAs(UnmanagedType.Interface)] CadFeature pItem);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

		[DispId(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		IEnumerator GetEnumerator();

		/// <summary>
		/// Faces goes by reference as a SAFEARRAY of IDispatch pointers, so it must hold
		/// COM-visible objects, and the host may replace the array on return.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(6)]
		[return: MarshalAs(UnmanagedType.Interface)]
		CadFeatures GetCadFeaturesFromFaces([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] ref Array Faces);

		/// <summary>
		/// Both property getters return IDispatch objects typed as object, so they are reached
		/// late-bound.
		/// </summary>
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetNonVariantProperties();

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetCommonProperties();

		[DispId(9)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PropagatePatternFeatures([In] [MarshalAs(UnmanagedType.Interface)] CadFeatures pAllCadFeatures);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(10)]
		void RemovePatternFeatures();

		[DispId(11)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		CadFeature LookUpByName([In] [MarshalAs(UnmanagedType.BStr)] string Name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(12)]
		void RemoveAll();
	}
}
