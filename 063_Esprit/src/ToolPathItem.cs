/*
 * Describes one tool path entry as a sequential, 8-byte-packed record so it can cross the COM
 * boundary by value.
 */
using System;
using System.Runtime.InteropServices;

namespace Esprit
{
	// Token: 0x020001FE RID: 510
	[StructLayout(LayoutKind.Sequential, Pack = 8)]
	[Guid("8995AAF4-60D7-4CFD-A4F3-E7E341E34536")]
	public struct ToolPathItem
	{
		public EspritConstants.espToolPathItemType Type;

		public int AuxCode;

		/// <summary>
		/// Marshalled inline as exactly 15 doubles.
		/// </summary>
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 15)]
		public double[] ElementData;

		[MarshalAs(UnmanagedType.IDispatch)]
		public object data;
	}
}
