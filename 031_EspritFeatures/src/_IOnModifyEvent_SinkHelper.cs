/*
 * Receives the two modify notifications from a COM event source and forwards each one to its
 * managed delegate, doing nothing when that delegate is null. The delegates and the cookie are
 * public fields, so code that connects the sink sets them directly.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritFeatures
{
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _IOnModifyEvent_SinkHelper : EspritGeometryBase._IOnModifyEvent
    {
        public _IOnModifyEvent_OnModifyEventHandler m_OnModifyDelegate;
        public _IOnModifyEvent_OnBeforeModifyEventHandler m_OnBeforeModifyDelegate;
        /// <summary>
        /// The constructor sets this to 0; it stores the number that identifies this sink's
        /// connection.
        /// </summary>
        public int m_dwCookie;

        #region _IOnModifyEvent Members

        public void OnBeforeModify()
        {
            if (m_OnBeforeModifyDelegate != null)
            {
                m_OnBeforeModifyDelegate.Invoke();
            }
        }

        public void OnModify()
        {
            if (m_OnModifyDelegate != null)
            {
                m_OnModifyDelegate.Invoke();
            }
        }

        #endregion

        internal _IOnModifyEvent_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnBeforeModifyDelegate = null;
            m_OnModifyDelegate = null;
        }
    }
}
