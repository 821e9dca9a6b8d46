/*
 * Declares the COM interfaces through which .NET code drives a simulation server and reads its
 * results. None of these interfaces is implemented here; each is marked ComImport, so the runtime
 * wraps a server object and forwards each call through its vtable or through IDispatch using the
 * given DispId. IBaseSimu holds the shared members. IFullSimu, IRapid3Simu and IRapid45Simu extend
 * it and redeclare some of its methods. ISimuAssemblies is an indexable, enumerable collection.
 * IRapid3RestSimu stands apart and passes a raw pointer.
 */
using System;
using System.Runtime.InteropServices;

namespace EspritSimulation
{


	/// <summary>
	/// Base contract for a simulation object. FDual lets clients bind either early through the
	/// vtable or late through IDispatch, so the DispIds must stay unique within the interface.
	/// </summary>
	[Guid("D63D76FC-A722-4ECC-9314-997B48096BBC")]
	[ComImport()]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	public interface IBaseSimu
	{

		[DispId(1)]
		void Begin();
		[DispId(2)]
		void End();

		[DispId(3)]
		ISimuViews Views
		{
			// The server returns an interface pointer, which the runtime wraps as an ISimuViews;
			// the other collection getters below follow the same pattern.
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(3)]
			get;
		}

		[DispId(4)]
		ISimuStocks Stocks
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(4)]
			get;
		}

		[DispId(5)]
		ISimuTargets Targets
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(5)]
			get;
		}

		[DispId(6)]
		ISimuTools Tools
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(6)]
			get;
		}
		/// <summary>
		/// Both corners come back as untyped IDispatch objects, so callers must cast or late-bind
		/// them to read coordinates.
		/// </summary>
		[DispId(7)]
		void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);

		/// <summary>
		/// Write-only: with no getter, the current mode can't be read back through this interface,
		/// so callers must track what they set.
		/// </summary>
		[DispId(8)]
		bool LowToleranceMode
		{
			[DispId(8)]
			[param: In]
			set;
		}
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(9)]
		void ResetSystem();

		/// <summary>
		/// Returns a SAFEARRAY of IDispatch elements, which the marshaler turns into a System.Array
		/// whose items are objects.
		/// </summary>
		[DispId(10)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		System.Array DoGridQuery([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt, [In] [MarshalAs(UnmanagedType.IDispatch)] object V1, [In] [MarshalAs(UnmanagedType.IDispatch)] object V2, [In] int Num1, [In] int Num2, [In] double Spacing);

		[DispId(11)]
		espSimuCollisionMode CollisionMode
		{
			[DispId(11)]
			get;
			[DispId(11)]
			[param: In]
			set;
		}

		[DispId(12)]
		ISimuToolHolders ToolHolders
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(12)]
			get;
		}

		[DispId(13)]
		ISimuFixtures Fixtures
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(13)]
			get;
		}

		[DispId(14)]
		ISimuClamps Clamps
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(14)]
			get;
		}

		/// <summary>
		/// Takes the same inputs as DoGridQuery but returns two separate SAFEARRAYs through out
		/// parameters instead of one return value.
		/// </summary>
		[DispId(16)]
		void DoGridQuery1([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt, [In] [MarshalAs(UnmanagedType.IDispatch)] object V1, [In] [MarshalAs(UnmanagedType.IDispatch)] object V2, [In] int Num1, [In] int Num2, [In] double Spacing, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out System.Array ppPoints, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out System.Array ppNormals);

		[DispId(17)]
		ISimuToolShanks ToolShanks
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(17)]
			get;
		}

		/// <summary>
		/// Typed as object because the server hands back an IDispatch, so members must be reached
		/// by cast or late binding.
		/// </summary>
		[DispId(18)]
		object LastCollisionPoint
		{
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[DispId(18)]
			get;
		}
	}
	[Guid("69FEBB4B-1812-4EE2-933E-A43722BA7C34")]
	[ComImport()]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	public interface IFullSimu : IBaseSimu
	{
		#region IBaseSimu Members

		/// <summary>
		/// These redeclarations hide the base members in C#. A call made through an IFullSimu
		/// reference binds to these entries, whose DispIds match those in IBaseSimu.
		/// </summary>
		[DispId(1)]
		void Begin();
		[DispId(2)]
		void End();

		[DispId(7)]
		void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(9)]
		void ResetSystem();

		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(10)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		System.Array DoGridQuery([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt, [In] [MarshalAs(UnmanagedType.IDispatch)] object V1, [In] [MarshalAs(UnmanagedType.IDispatch)] object V2, [In] int Num1, [In] int Num2, [In] double Spacing);

		[DispId(16)]
		void DoGridQuery1([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt, [In] [MarshalAs(UnmanagedType.IDispatch)] object V1, [In] [MarshalAs(UnmanagedType.IDispatch)] object V2, [In] int Num1, [In] int Num2, [In] double Spacing, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out System.Array ppPoints, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out System.Array ppNormals);

		#endregion

		/// <summary>
		/// A matched pair with no arguments; the interface itself doesn't enforce that an End call
		/// follows each Begin call.
		/// </summary>
		[DispId(21)]
		void BeginSyncMovement();
		[DispId(22)]
		void EndSyncMovement();

		[DispId(29)]
		void CutSectionView([In] espSimuSectionViewType newVal);
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(30)]
		void ResetStockOrientations();
	}

	/// <summary>
	/// Not derived from IBaseSimu, so a client gets it by casting a server object, which triggers a
	/// QueryInterface. ComConversionLoss marks that some type information could not be expressed in
	/// .NET.
	/// </summary>
	[Guid("D6DE1044-6123-402E-8BD1-636FFC4062B0")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	[ComImport()]
	[ComConversionLoss]
	public interface IRapid3RestSimu
	{
		/// <summary>
		/// The pointer is passed through unchanged with no marshaling, so the caller must supply a
		/// valid address that the server writes through.
		/// </summary>
		[DispId(48)]
		void GetGridData(IntPtr ppData);
	}
	/// <summary>
	/// Adds list generators on top of the base members and redeclares the same base methods that
	/// IFullSimu does.
	/// </summary>
	[Guid("5CFF9D4D-C10A-47F7-9FE7-BC59A28A5DF3")]
	[ComImport()]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	public interface IRapid3Simu : IBaseSimu
	{

		#region IBaseSimu Members
		[DispId(1)]
		void Begin();
		[DispId(2)]
		void End();

		[DispId(7)]
		void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);

		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(9)]
		void ResetSystem();

		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(10)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		System.Array DoGridQuery([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt, [In] [MarshalAs(UnmanagedType.IDispatch)] object V1, [In] [MarshalAs(UnmanagedType.IDispatch)] object V2, [In] int Num1, [In] int Num2, [In] double Spacing);

		[DispId(16)]
		void DoGridQuery1([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt, [In] [MarshalAs(UnmanagedType.IDispatch)] object V1, [In] [MarshalAs(UnmanagedType.IDispatch)] object V2, [In] int Num1, [In] int Num2, [In] double Spacing, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out System.Array ppPoints, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out System.Array ppNormals);
		#endregion

		/// <summary>
		/// Each call returns a new collection wrapper; Tolerance is passed to the server unchanged.
		/// </summary>
		[DispId(21)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ISimuGouges GenerateGougeList([In] double Tolerance);

		[DispId(22)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ISimuRestMaterials GenerateRestMaterialList([In] double Tolerance);

		[DispId(23)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ISimuClashes GenerateClashList();
	}

	/// <summary>
	/// Reuses DispIds 21 to 24 for its own members; that is valid because DispIds only need to be
	/// unique within one interface.
	/// </summary>
	[Guid("0FCA8A62-71B8-4A81-A100-ABF9D8A9F54F")]
	[ComImport()]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	public interface IRapid45Simu : IBaseSimu
	{
		#region IBaseSimu Members

		[DispId(1)]
		void Begin();
		[DispId(2)]
		void End();

		[DispId(7)]
		void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);

		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(9)]
		void ResetSystem();

		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(10)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		System.Array DoGridQuery([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt, [In] [MarshalAs(UnmanagedType.IDispatch)] object V1, [In] [MarshalAs(UnmanagedType.IDispatch)] object V2, [In] int Num1, [In] int Num2, [In] double Spacing);

		[DispId(16)]
		void DoGridQuery1([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt, [In] [MarshalAs(UnmanagedType.IDispatch)] object V1, [In] [MarshalAs(UnmanagedType.IDispatch)] object V2, [In] int Num1, [In] int Num2, [In] double Spacing, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out System.Array ppPoints, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out System.Array ppNormals);
		#endregion

		/// <summary>
		/// Hidden from type-library browsers, but still callable through this declaration.
		/// </summary>
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(21)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ISimuProfiles GenerateSlice([In] double Z, [In] double GridStep);

		/// <summary>
		/// Configuration is exposed as setter methods rather than properties, so none of these
		/// values can be read back here.
		/// </summary>
		[DispId(22)]
		void SetNumberOfCuts([In] int newVal);

		[DispId(23)]
		void SetCutBoundary([In] [MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In] [MarshalAs(UnmanagedType.IDispatch)] object Pt2);

		[DispId(24)]
		void SetMillingType([In] espSimuRapid45MillingType newVal);
	}
	/// <summary>
	/// Collection wrapper: inherits IEnumerable so that foreach works, and exposes indexing, Add,
	/// Remove and Count through the server.
	/// </summary>
	[Guid("826F44F7-D1FE-475D-8F87-B1FF728068C7")]
	[ComImport()]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	public interface ISimuAssemblies : System.Collections.IEnumerable
	{
		/// <summary>
		/// DispId 0 makes this the default member. The index is marshaled as a VARIANT, so the
		/// server decides which key types it accepts.
		/// </summary>
		[DispId(0)]
		ISimuAssembly this[[In] [MarshalAs(UnmanagedType.Struct)] object Index]
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(0)]
			get;
		}
		[DispId(1)]
		void Add([In] [MarshalAs(UnmanagedType.Interface)] ISimuAssembly pObj);
		[DispId(2)]
		int Count
		
		{
			[DispId(2)]
			get;
		}
		/// <summary>
		/// Takes the same VARIANT-typed index as the indexer.
		/// </summary>
		[DispId(3)]
		void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);
		/// <summary>
		/// DispId -4 is the standard new-enumerator id, and FRestricted hides it from scripting
		/// clients. The custom marshaler adapts the server's IEnumVARIANT to IEnumerator, and 'new'
		/// replaces IEnumerable.GetEnumerator so that foreach uses it.
		/// </summary>
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new System.Collections.IEnumerator GetEnumerator();
	}


}
