/*
 * Declares the dual COM interface through which managed code reads and edits a hatch graphic
 * object held by the native host. Every member is an InternalCall stub, so each property access or
 * call goes through the runtime's COM wrapper to the host, and the DispIds serve late-bound
 * callers. The members repeat the graphic-object surface of IGraphicObject and add
 * AnnotationSegments. Their declaration order fixes the vtable slots, so reordering or inserting
 * members sends early-bound calls to the wrong slot.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport()]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[Guid("ACA6B58F-3698-4197-9D98-C9E739C40876")]
	public interface Hatch : IGraphicObject
	{
		[DispId(11)]
		string TypeName
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(11)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		/// <summary>
		/// FHidden hides this from type-library browsers, but it can still be called; the value is
		/// the unsigned 32-bit handle the host reports.
		/// </summary>
		[DispId(12)]
		uint Handle
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(12)]
			[TypeLibFunc(TypeLibFuncFlags.FHidden)]
			get;
		}

		[DispId(13)]
		string Key
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(13)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		[DispId(14)]
		Layer Layer
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(14)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;

			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(14)]
			[param: In]
			[param: MarshalAs(UnmanagedType.Interface)]
			set;
		}

		/// <summary>
		/// Carried as a uint tagged stdole.OLE_COLOR, so values use the OLE_COLOR encoding rather
		/// than System.Drawing.Color; ColorTranslator.FromOle and ToOle convert between the two.
		/// </summary>
		[ComAliasName("stdole.OLE_COLOR")]
		[DispId(15)]
		uint Color
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(15)]
			[return: ComAliasName("stdole.OLE_COLOR")]
			get;

			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(15)]
			[param: In]
			[param: ComAliasName("stdole.OLE_COLOR")]
			set;
		}

		[DispId(16)]
		EspritConstants.espLineType LineType
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(16)]
			get;

			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(16)]
			[param: In]
			set;
		}

		[DispId(17)]
		Document Document
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(17)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(18)]
		EspritConstants.espGraphicObjectType GraphicObjectType
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(18)]
			get;
		}

		[DispId(1610743819)]
		int Number
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[TypeLibFunc(TypeLibFuncFlags.FHidden)]
			[DispId(1610743819)]
			get;
		}

		/// <summary>
		/// Fills the caller's array with a fixed block of 15 doubles, as SizeConst sets, so pass an
		/// array with at least 15 elements.
		/// </summary>
		[DispId(1610743820)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		/// <summary>
		/// Sends 15 doubles in the same layout that GetElement fills, so read, edit and write back
		/// to change single values.
		/// </summary>
		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		[DispId(19)]
		bool Grouped
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(19)]
			get;

			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(19)]
			[param: In]
			set;
		}

		[DispId(20)]
		EspritConstants.espLineWeight LineWeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(20)]
			get;

			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(20)]
			[param: In]
			set;
		}

		/// <summary>
		/// Returned as a late-bound IDispatch typed as object, so its members are reached through
		/// dynamic or reflection rather than a typed interface.
		/// </summary>
		[DispId(21)]
		object CustomProperties
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(21)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}

		[DispId(22)]
		string GuiTypeName
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(22)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		[DispId(23)]
		int GraphicsCollectionIndex
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(23)]
			get;
		}

		[DispId(24)]
		object ComGraphicObject
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(24)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}

		[DispId(25)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void FireProgrammableEvent();

		/// <summary>
		/// This is the one hatch-specific member; the others mirror the shared graphic-object set.
		/// </summary>
		[DispId(101)]
		AnnotationSegments AnnotationSegments
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(101)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
	}
}
