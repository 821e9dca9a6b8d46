/*
 * Declares the dual COM interface for a CAD feature. It gives count-and-index access to pattern
 * feature names and keeps a list of solid ids that can be added, removed by index or cleared.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport]
	[Guid("6916EFFF-5343-4BC1-8E9D-A738C3B91361")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[DefaultMember("Name")]
	public partial interface ICadFeature
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(7)]
		int GetPatternFeatureCount();

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetPatternFeatureName([In] int Index);

		[DispId(10)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddSolidId([In] int SolidId);

		/// <summary>
		/// Removes by position, not by id, unlike AddSolidId, which takes the id itself.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(11)]
		void RemoveSolidId([In] int Index);

		[DispId(12)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void RemoveAllSolidIds();
	}
}
