/*
 * Declares COM interop views of a host application's machining-technology object model, plus event
 * sink helpers that receive that model's callbacks. Two milling interfaces expose the same three
 * list properties (approach, rapid-link and feed-link entries) as SAFEARRAYs of IDispatch objects,
 * each property as a get/set pair. ITechnology is the general technology object: it covers
 * defaults, modified tracking, file and string persistence, copying, parameter arrays, pictures
 * and enumeration. Calls on these interfaces go through the runtime's COM marshalling, because
 * every method is InternalCall with no managed body. The two sink helper classes are the other
 * direction: the COM side calls their public methods, and each method forwards its arguments to a
 * delegate field only when one is assigned.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.CustomMarshalers;
using System.Collections;
using System.Collections.Generic;
using stdole;

#pragma warning disable 108

namespace ValvaFen
{
	/// <summary>
	/// Each getter and setter pair shares one DispId, so to IDispatch callers it is a single
	/// property with a get and a put accessor.
	/// </summary>
	[Guid("9FDC5C3F-9E5A-42AF-9B28-4770970F980E")]
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface ITechMill5xSwarf
	{
		/// <summary>
		/// The SAFEARRAY of VT_DISPATCH comes back as a System.Array whose elements are COM objects
		/// typed as object, so callers cast each element to the interface they expect.
		/// </summary>
		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		Array get_ApproachStrategies();

		/// <summary>
		/// The array is passed by ref to match the COM put signature; the In attribute marks it as
		/// input only, so changes the callee makes are not copied back.
		/// </summary>
		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_ApproachStrategies([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] ref Array pVal);

		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		Array get_RapidLinksStrategies();

		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_RapidLinksStrategies([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] ref Array pVal);

		[DispId(15)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		Array get_FeedLinks();

		[DispId(15)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_FeedLinks([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] ref Array pVal);
	}

	/// <summary>
	/// Same three properties as ITechMill5xSwarf but under DispIds 34, 32 and 37, so late-bound
	/// callers must use this interface's ids rather than reuse the other's.
	/// </summary>
	[Guid("8995C962-7979-447D-828A-512C9AC35BB5")]
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface ITechMill5xTrochoidalChannelRoughing
	{
		[DispId(32)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		Array get_RapidLinksStrategies();

		[DispId(32)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_RapidLinksStrategies([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] ref Array pVal);

		[DispId(34)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		Array get_FeedLinks();

		[DispId(34)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_FeedLinks([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] ref Array pVal);

		[DispId(37)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)]
		Array get_ApproachStrategies();

		[DispId(37)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_ApproachStrategies([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] ref Array pVal);
	}

	[Guid("CD4C0B39-1EAB-4B28-9E17-A937DECE1934")]
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public partial interface ITechnology : IEnumerable
	{
		/// <summary>
		/// Resets values according to the unit system passed in.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Defaults([In] EspritConstants.espUnitType Unit);

		/// <summary>
		/// Pairs with AnyModified: after ClearModified, AnyModified reports whether anything
		/// changed since that point.
		/// </summary>
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void ClearModified();

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.VariantBool)]
		bool AnyModified();

		/// <summary>
		/// Loads from and, in Save, writes to the path given as a BSTR.
		/// </summary>
		[DispId(9)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Open([In] [MarshalAs(UnmanagedType.BStr)] string File);

		[DispId(10)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Save([In] [MarshalAs(UnmanagedType.BStr)] string File);

		/// <summary>
		/// Copies into an existing Destination object; the flag states whether events accompany the
		/// copy. Duplicate, by contrast, returns a new object.
		/// </summary>
		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void CopyTo([In] [MarshalAs(UnmanagedType.Interface)] ITechnology Destination, [In] [MarshalAs(UnmanagedType.VariantBool)] bool WithEvents);

		/// <summary>
		/// object marshalled as Struct travels as a VARIANT, so the code can be any
		/// VARIANT-compatible value; RemoveClCode takes its code the same way.
		/// </summary>
		[DispId(12)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.VariantBool)]
		bool HasClCode([In] [MarshalAs(UnmanagedType.Struct)] object ClCode);

		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ITechnology Duplicate();

		/// <summary>
		/// DispId -4 is the standard new-enumerator id; the custom marshaler wraps the returned
		/// IEnumVARIANT as an IEnumerator, which lets foreach work through the IEnumerable base.
		/// </summary>
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef = typeof(EnumeratorToEnumVariantMarshaler))]
		IEnumerator GetEnumerator();

		/// <summary>
		/// Returns an OLE picture; the flag and size select which icon variant is produced.
		/// </summary>
		[DispId(18)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[return: ComAliasName("stdole.IPictureDisp")]
		IPictureDisp Icon([In] [MarshalAs(UnmanagedType.VariantBool)] bool IsDirty, [In] int size);

		/// <summary>
		/// FHidden hides this and the other combo-string and FireOnLoadTool members from
		/// type-library browsers, though they stay callable.
		/// </summary>
		[DispId(19)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void SetComboStrings([In] [MarshalAs(UnmanagedType.Struct)] object NameOrIndex1, [In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_BSTR)] ref Array pBstrArray);

		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void AddComboString([In] [MarshalAs(UnmanagedType.Struct)] object NameOrIndex1, [In] [MarshalAs(UnmanagedType.BStr)] string Bstr);

		[DispId(23)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void FireOnLoadTool([In] int ClCode);

		[DispId(24)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void RemoveComboString([In] [MarshalAs(UnmanagedType.Struct)] object NameOrIndex1, [In] [MarshalAs(UnmanagedType.BStr)] string Bstr);

		[DispId(26)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[return: ComAliasName("stdole.IPictureDisp")]
		IPictureDisp GetPicture([In] EspritConstants.espTechnologyPictureType PicType);

		/// <summary>
		/// The argument is Optional, so callers may leave it out; an omitted optional VARIANT is
		/// sent as missing.
		/// </summary>
		[DispId(28)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		Array GetParameters([In] [Optional] [MarshalAs(UnmanagedType.Struct)] object aVal);

		/// <summary>
		/// Takes the array by ref with default SAFEARRAY marshalling, the counterpart of
		/// GetParameters.
		/// </summary>
		[DispId(29)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void SetParameters([In] ref Array ppParamStructArray);

		[DispId(30)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void RemoveClCode([In] [MarshalAs(UnmanagedType.Struct)] object ClCode);

		[DispId(31)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void UpdateVersion();

		/// <summary>
		/// Pairs with OpenFromString: the returned BSTR can be passed back to restore the state in
		/// memory without a file.
		/// </summary>
		[DispId(32)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string SaveToString();

		[DispId(33)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void OpenFromString([In] [MarshalAs(UnmanagedType.BStr)] string ProcessString);
	}

	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed partial class _IParameterEvents_SinkHelper
	{
		/// <summary>
		/// Each forwarding method checks its delegate for null first, so a callback with no
		/// subscriber does nothing instead of throwing a NullReferenceException back into the COM
		/// caller.
		/// </summary>
		public void OnModify()
		{
			if (m_OnModifyDelegate != null)
			{
				m_OnModifyDelegate();
			}
		}

		/// <summary>
		/// The integer argument is passed through unchanged.
		/// </summary>
		public void OnUpdate(int a)
		{
			if (m_OnUpdateDelegate != null)
			{
				m_OnUpdateDelegate(a);
			}
		}

		/// <summary>
		/// Internal, so only this assembly creates helpers; the cookie and every delegate start
		/// cleared, so no handler runs until one is assigned.
		/// </summary>
		internal _IParameterEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnModifyDelegate = null;
			m_OnUpdateDelegate = null;
		}
	}

	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed partial class _ITechnologyEvents_SinkHelper
	{
		/// <summary>
		/// Arguments keep their COM order; VariantBool marshals the flag from a VARIANT_BOOL.
		/// </summary>
		public void OnModify(int a, [MarshalAs(UnmanagedType.VariantBool)] bool b, EspritConstants.espTechEditType c)
		{
			if (m_OnModifyDelegate != null)
			{
				m_OnModifyDelegate(a, b, c);
			}
		}

		public void OnCYBERIOPageCommand(EspritConstants.cyberioPageMenuCommand a)
		{
			if (m_OnCYBERIOPageCommandDelegate != null)
			{
				m_OnCYBERIOPageCommandDelegate(a);
			}
		}

		public void OnCYBERIOItemCommand(EspritConstants.cyberioItemMenuCommand a, int b)
		{
			if (m_OnCYBERIOItemCommandDelegate != null)
			{
				m_OnCYBERIOItemCommandDelegate(a, b);
			}
		}

		/// <summary>
		/// The last two flags are ref, so values the delegate writes to g and h return to the COM
		/// caller; with no delegate they return as received.
		/// </summary>
		public void OnExpression(int a, EspritConstants.espTechEditType b, [MarshalAs(UnmanagedType.VariantBool)] bool c, [MarshalAs(UnmanagedType.Struct)] object d, string e, string f, [MarshalAs(UnmanagedType.VariantBool)] ref bool g, [MarshalAs(UnmanagedType.VariantBool)] ref bool h)
		{
			if (m_OnExpressionDelegate != null)
			{
				m_OnExpressionDelegate(a, b, c, d, e, f, ref g, ref h);
			}
		}

		/// <summary>
		/// A handler can change b, and the changed value returns to the caller before the data is
		/// set.
		/// </summary>
		public void OnBeforeCtrlSetData(int a, [MarshalAs(UnmanagedType.VariantBool)] ref bool b)
		{
			if (m_OnBeforeCtrlSetDataDelegate != null)
			{
				m_OnBeforeCtrlSetDataDelegate(a, ref b);
			}
		}

		public void OnDigitize(int a)
		{
			if (m_OnDigitizeDelegate != null)
			{
				m_OnDigitizeDelegate(a);
			}
		}

		public void OnShutdown(int a)
		{
			if (m_OnShutdownDelegate != null)
			{
				m_OnShutdownDelegate(a);
			}
		}

		public void OnLoadTool(int a)
		{
			if (m_OnLoadToolDelegate != null)
			{
				m_OnLoadToolDelegate(a);
			}
		}

		public void OnFeedSpeed(int a, [MarshalAs(UnmanagedType.VariantBool)] bool b, EspritConstants.espTechEditType c)
		{
			if (m_OnFeedSpeedDelegate != null)
			{
				m_OnFeedSpeedDelegate(a, b, c);
			}
		}

		/// <summary>
		/// All three parameters are ref, so a handler can report back a flag, an integer code and a
		/// BSTR message; unchanged values return as given.
		/// </summary>
		public void OnDataValidation([MarshalAs(UnmanagedType.VariantBool)] ref bool a, ref int b, [MarshalAs(UnmanagedType.BStr)] ref string c)
		{
			if (m_OnDataValidationDelegate != null)
			{
				m_OnDataValidationDelegate(ref a, ref b, ref c);
			}
		}

		/// <summary>
		/// The ITechnology reference is ref, so a handler can replace it with another object, which
		/// returns to the COM caller.
		/// </summary>
		public void OnGetTool(int a, ref ITechnology b)
		{
			if (m_OnGetToolDelegate != null)
			{
				m_OnGetToolDelegate(a, ref b);
			}
		}

		public void OnSetTool(int a)
		{
			if (m_OnSetToolDelegate != null)
			{
				m_OnSetToolDelegate(a);
			}
		}

		/// <summary>
		/// Clears the connection cookie and all twelve handler delegates, matching the twelve
		/// forwarding methods above.
		/// </summary>
		internal _ITechnologyEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnModifyDelegate = null;
			m_OnCYBERIOPageCommandDelegate = null;
			m_OnCYBERIOItemCommandDelegate = null;
			m_OnExpressionDelegate = null;
			m_OnBeforeCtrlSetDataDelegate = null;
			m_OnDigitizeDelegate = null;
			m_OnShutdownDelegate = null;
			m_OnLoadToolDelegate = null;
			m_OnFeedSpeedDelegate = null;
			m_OnDataValidationDelegate = null;
			m_OnGetToolDelegate = null;
			m_OnSetToolDelegate = null;
		}
	}
}
