/*
 * Exposes a COM simulation object to .NET as a class whose members are declared extern with
 * InternalCall, so the runtime forwards each call to the COM object identified by the class GUID
 * rather than running managed code. Most operations appear twice: once as a public virtual method
 * with a DispId, and once as an explicit IBaseSimu implementation, so callers reach the same
 * native object through either the class or the interface. Points, vectors and results cross the
 * boundary as IDispatch objects or SAFEARRAYs of IDispatch. Events come back through the
 * _ISimuEvents source interface named in ComSourceInterfaces.
 */
namespace EspritSimulation
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	
	[ComImport]
	[ComSourceInterfaces("EspritSimulation._ISimuEvents\0\0")]
	[Guid("3A48D8EE-6166-4A77-ACC8-E342ADAF27F0")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public partial class FullSimuClass : IFullSimu, FullSimu, _ISimuEvents_Event, IBaseSimu
	{
		/// <summary>
		/// DispId 1 is the dispatch ID that late-bound callers use for this call, and the explicit
		/// IBaseSimu.Begin further down serves calls made through the interface.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1)]
		public virtual extern void Begin();
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		public virtual extern void End();
		
		/// <summary>
		/// Both corners come back as untyped objects marshaled from IDispatch, so reading their
		/// values needs late binding or a cast to the matching COM interface.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(7)]
		public virtual extern void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);
		
		/// <summary>
		/// FHidden keeps this member out of type library browsers, but it remains callable like any
		/// other member.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(9)]
		public virtual extern void ResetSystem();
		
		/// <summary>
		/// Returns one SAFEARRAY of IDispatch objects as a System.Array, whereas DoGridQuery1 takes
		/// the same six inputs and hands back two arrays through out parameters instead.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(10)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH)]
		public virtual extern System.Array DoGridQuery([MarshalAs(UnmanagedType.IDispatch), In] object Pt, [MarshalAs(UnmanagedType.IDispatch), In] object V1, [MarshalAs(UnmanagedType.IDispatch), In] object V2, [In] int Num1, [In] int Num2, [In] double Spacing);
		
		/// <summary>
		/// Nothing in this declaration ties the lengths of ppPoints and ppNormals together, so
		/// check both arrays rather than indexing one by the other's length.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(16)]
		public virtual extern void DoGridQuery1([MarshalAs(UnmanagedType.IDispatch), In] object Pt, [MarshalAs(UnmanagedType.IDispatch), In] object V1, [MarshalAs(UnmanagedType.IDispatch), In] object V2, [In] int Num1, [In] int Num2, [In] double Spacing, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH)] out System.Array ppPoints, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH)] out System.Array ppNormals);
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(21)]
		public virtual extern void BeginSyncMovement();
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(22)]
		public virtual extern void EndSyncMovement();
		
		/// <summary>
		/// The enum value goes in by value and nothing is returned, so the caller gets no
		/// confirmation of the new view type from this call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(29)]
		public virtual extern void CutSectionView([In] espSimuSectionViewType newVal);
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(30)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void ResetStockOrientations();
		
		/// <summary>
		/// Explicit interface properties like this one can be reached only through an IBaseSimu
		/// reference, not through a FullSimuClass variable. The getter wraps the returned COM
		/// pointer as the named interface type.
		/// </summary>
		extern ISimuViews IBaseSimu.Views
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		extern ISimuStocks IBaseSimu.Stocks
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		extern ISimuTargets IBaseSimu.Targets
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		extern ISimuTools IBaseSimu.Tools
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern void IBaseSimu.GetBoundingBox(
			[MarshalAs(UnmanagedType.IDispatch)] out object MinPt, 
			[MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);
		
		/// <summary>
		/// This property is write-only: there is no getter, so the current mode cannot be read back
		/// through IBaseSimu.
		/// </summary>
		extern bool IBaseSimu.LowToleranceMode
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[param: In]
			set;
		}
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		extern void IBaseSimu.ResetSystem();
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH)]
		extern System.Array IBaseSimu.DoGridQuery(
			[MarshalAs(UnmanagedType.IDispatch), In] object Pt, 
			[MarshalAs(UnmanagedType.IDispatch), In] object V1, 
			[MarshalAs(UnmanagedType.IDispatch), In] object V2, [In] int Num1, [In] int Num2, 
			[In] double Spacing);
		
		/// <summary>
		/// Unlike LowToleranceMode, this property can be both read and written through IBaseSimu.
		/// </summary>
		extern espSimuCollisionMode IBaseSimu.CollisionMode
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[param: In]
			set;
		}
		
		extern ISimuToolHolders IBaseSimu.ToolHolders
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		extern ISimuFixtures IBaseSimu.Fixtures
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		extern ISimuClamps IBaseSimu.Clamps
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern void IBaseSimu.DoGridQuery1(
			[MarshalAs(UnmanagedType.IDispatch), In] object Pt, 
			[MarshalAs(UnmanagedType.IDispatch), In] object V1, 
			[MarshalAs(UnmanagedType.IDispatch), In] object V2, [In] int Num1, [In] int Num2, 
			[In] double Spacing, 
			[MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH)] out System.Array ppPoints, 
			[MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH)] out System.Array ppNormals);
		
		extern ISimuToolShanks IBaseSimu.ToolShanks
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		/// <summary>
		/// Typed as object because the COM side returns an IDispatch, and it is read-only.
		/// </summary>
		extern object IBaseSimu.LastCollisionPoint
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}
		
		/// <summary>
		/// Begin and End are also public methods with DispIds 1 and 2, and these explicit versions
		/// answer calls made through IBaseSimu.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern void IBaseSimu.Begin();
		
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern void IBaseSimu.End();
	}
}
