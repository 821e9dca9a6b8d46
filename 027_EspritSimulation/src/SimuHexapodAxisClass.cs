/*
 * Declares a managed wrapper for a second COM class whose members are all supplied by the runtime
 * and forwarded to the registered COM object. It shares only SaveAsSTL and Key with the fixture
 * class through ISimuSolid, and its DispIds are numbered separately: CreateSTL is 25 here but 24
 * on the fixture, where 25 belongs to CreateExtruded.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("333F9847-3F37-45FD-854E-9F29775AB705")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class SimuHexapodAxisClass : ISimuHexapodAxis, SimuHexapodAxis, ISimuSolid
	{
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(6)]
		public virtual extern void SaveAsSTL([MarshalAs(UnmanagedType.BStr)][In] string filename, bool bBinary);

		/// <summary>
		/// Unlike the fixture's CreateBar, this one takes four plain doubles and no points,
		/// tolerance or optional VARIANT.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(24)]
		public virtual extern void CreateBar([In] double StartLength, [In] double Length, [In] double OD, [In] double ID);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(25)]
		public virtual extern void CreateSTL([MarshalAs(UnmanagedType.BStr)][In] string filename);

		extern string ISimuSolid.Key
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuSolid.SaveAsSTL([MarshalAs(UnmanagedType.BStr)][In] string filename, bool bBinary);
	}
}
