/*
 * COM sink advised by the event provider: each callback forwards to its delegate only when one is
 * set, so one helper serves either event.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritGeometry;

[TypeLibType(TypeLibTypeFlags.FHidden)]
[ClassInterface(ClassInterfaceType.None)]
public sealed class _IOnModifyEvent_SinkHelper : EspritGeometryBase._IOnModifyEvent
{
	public _IOnModifyEvent_OnBeforeModifyEventHandler m_OnBeforeModifyDelegate;

	public _IOnModifyEvent_OnModifyEventHandler m_OnModifyDelegate;

	/// <summary>
	/// Set by the provider from Advise and passed back to Unadvise on removal.
	/// </summary>
	public int m_dwCookie;

	public void OnBeforeModify()
	{
		if (m_OnBeforeModifyDelegate != null)
		{
			m_OnBeforeModifyDelegate();
		}
	}

	public void OnModify()
	{
		if (m_OnModifyDelegate != null)
		{
			m_OnModifyDelegate();
		}
	}

	internal _IOnModifyEvent_SinkHelper()
	{
		m_dwCookie = 0;
		m_OnBeforeModifyDelegate = null;
		m_OnModifyDelegate = null;
	}
}
