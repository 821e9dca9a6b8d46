/*
 * Declares a dockable toolbar that extends IDockingBar. Move, Dock and Float control where it
 * sits, and Add, AddSeparator and Remove control what it holds.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using EspritConstants;

namespace Esprit
{
	[Guid("19B93A94-9401-4DBA-93C3-326967C6649E")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[ComImport]
	public partial interface IToolBar : IDockingBar
	{
		/// <summary>
		/// C# callers may leave out any of the four arguments, because an omitted optional object
		/// parameter on a COM interface is sent as a missing VARIANT.
		/// </summary>
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Move([In] [Optional] [MarshalAs(UnmanagedType.Struct)] object Left, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object Top, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object Width, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object Height);

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Dock([In] espToolBarPosition DockLocation);

		/// <summary>
		/// Takes Top before Left, the reverse of Move's Left, Top order, so swapping the arguments
		/// misplaces the toolbar.
		/// </summary>
		[DispId(9)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Float([In] int Top, [In] int Left);

		[DispId(103)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddSeparator([In] [Optional] [MarshalAs(UnmanagedType.Struct)] object Position);

		[DispId(104)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ToolBarControl Add([In] espToolBarControl Type, [In] [MarshalAs(UnmanagedType.BStr)] string Name, [In] int Command, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object Position);

		/// <summary>
		/// Takes a plain int index, unlike IToolBars.Remove, which accepts a VARIANT.
		/// </summary>
		[DispId(105)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] int Index);
	}
}
