namespace Esprit
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// Helper class to hook the events based on the buddy-class pattern
    /// </summary>
    internal sealed partial class _IApplicationEvents_EventProvider : _IApplicationEvents_Event, IDisposable
    {
        /// <summary>
        /// Held weakly so this provider never keeps the host's connection point container alive on
        /// its own. Init reads Target, so the container has to still be alive when the first
        /// handler is added.
        /// </summary>
        private WeakReference m_wkConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per successful add, across all events. It is null until the first
        /// add and null again once the last helper is removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means not connected. Every add checks this field to decide whether Init must run
        /// first.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Runs only from an add, under the lock, while m_ConnectionPoint is null. If it throws,
        /// both fields keep their old values and the next add tries again.
        /// </summary>
        private void Init()
        {
            IConnectionPoint pCPoint = null;

            // These 16 bytes are the interface ID of the host's event interface.
            // FindConnectionPoint looks up the connection point by this ID, so they must match
            // what the host exposes.
            Guid tmp = new Guid(new byte[] { 194, 79, 194, 51, 244, 28, 127, 68, 188, 219, 7, 194, 34, 8, 158, 67 });
            ((IConnectionPointContainer)(m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref tmp, out pCPoint);
            // The list is created only after the connection point is found, so a failed lookup
            // leaves no empty list behind.
            m_ConnectionPoint = pCPoint;

            // Create the arraylist to store all event sink helpers.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        #region AfterCommandRun event

        /// <summary>
        /// Adds a new delegate to the AfterCommandRun event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_AfterCommandRun(_IApplicationEvents_AfterCommandRunEventHandler handler)
        {
			// Each add makes its own sink helper with its own Advise cookie. Two handlers on any
			// events mean two separate advises on the same connection point.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            // The finally releases the lock even when Init or Advise throws.
            try
            {
                // Only the first add after construction, or after the last removal, connects.
                // Later adds reuse the open connection point.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				// If Advise throws, the helper is never stored, so nothing is left in the list to
				// unadvise later.
				m_ConnectionPoint.Advise(helper, out cookie);
				// The cookie is kept on the helper because Unadvise needs it to detach this exact
				// sink.
				helper.m_dwCookie = cookie;
				// Only this event's delegate is set on the helper. All other delegate fields on it
				// stay null, so remove methods for other events skip it.
				helper.m_AfterCommandRunDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the AfterCommandRun event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_AfterCommandRun(_IApplicationEvents_AfterCommandRunEventHandler handler)
        {
			// Takes the same lock as the adds, so a remove cannot interleave with Init or Advise.
			System.Threading.Monitor.Enter(this);
            try
            {
                // The list is null when nothing is subscribed. Removing in that state does nothing
                // and does not throw.
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// nCount is taken before any removal. A value of 1 means this helper is the
					// last one across every event.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					// Scans in add order and stops at the first match. A handler added twice needs
					// two removes. A handler that was never added leaves everything unchanged.
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						// Delegate Equals compares target and method, so a new delegate built from
						// the same method and object still matches the one that was added.
						if ((helper.m_AfterCommandRunDelegate != null) 
							&& (helper.m_AfterCommandRunDelegate.Equals(handler)))
						{
							// The helper is removed from the list before Unadvise. If Unadvise
							// throws, the helper is already gone and will not be matched again.
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							// Helpers for other events, or other handlers, are still advised, so
							// the connection point stays open.
							if (nCount > 1)
							{
								break;
							}
							// This was the only helper. The connection point is released, and both
							// fields go back to null, so the next add reconnects through Init.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						// The index only advances when there is no match, because a match always
						// ends the loop.
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                // Runs even if Unadvise or ReleaseComObject throws.
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // AfterCommandRun event
        #region BeforeQuit event

        /// <summary>
        /// Adds a new delegate to the BeforeQuit event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_BeforeQuit(_IApplicationEvents_BeforeQuitEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event, not just the first BeforeQuit.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the BeforeQuit delegate is set, so other events' removes skip this helper.
				helper.m_BeforeQuitDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the BeforeQuit event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_BeforeQuit(_IApplicationEvents_BeforeQuitEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means this is the last helper of any
					// kind.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_BeforeQuitDelegate != null) 
							&& (helper.m_BeforeQuitDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							// Other helpers are still advised, so the connection stays open.
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset, so the next add
							// calls Init again.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // BeforeQuit event
        #region BeforeCommandRun event

        /// <summary>
        /// Adds a new delegate to the BeforeCommandRun event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_BeforeCommandRun(_IApplicationEvents_BeforeCommandRunEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the BeforeCommandRun delegate is set on this helper.
				helper.m_BeforeCommandRunDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the BeforeCommandRun event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_BeforeCommandRun(_IApplicationEvents_BeforeCommandRunEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_BeforeCommandRunDelegate != null) 
							&& (helper.m_BeforeCommandRunDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // BeforeCommandRun event
        #region AfterDocumentOpen event

        /// <summary>
        /// Adds a new delegate to the AfterDocumentOpen event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_AfterDocumentOpen(_IApplicationEvents_AfterDocumentOpenEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the AfterDocumentOpen delegate is set on this helper.
				helper.m_AfterDocumentOpenDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the AfterDocumentOpen event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_AfterDocumentOpen(_IApplicationEvents_AfterDocumentOpenEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_AfterDocumentOpenDelegate != null) 
							&& (helper.m_AfterDocumentOpenDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // AfterDocumentOpen event
        #region AfterNewDocumentOpen event

        /// <summary>
        /// Adds a new delegate to the AfterNewDocumentOpen event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_AfterNewDocumentOpen(_IApplicationEvents_AfterNewDocumentOpenEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the AfterNewDocumentOpen delegate is set on this helper.
				helper.m_AfterNewDocumentOpenDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the AfterNewDocumentOpen event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_AfterNewDocumentOpen(_IApplicationEvents_AfterNewDocumentOpenEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_AfterNewDocumentOpenDelegate != null) 
							&& (helper.m_AfterNewDocumentOpenDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // AfterNewDocumentOpen event
        #region AfterTemplateOpen event

        /// <summary>
        /// Adds a new delegate to the AfterTemplateOpen event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_AfterTemplateOpen(_IApplicationEvents_AfterTemplateOpenEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the AfterTemplateOpen delegate is set on this helper.
				helper.m_AfterTemplateOpenDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the AfterTemplateOpen event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_AfterTemplateOpen(_IApplicationEvents_AfterTemplateOpenEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_AfterTemplateOpenDelegate != null) 
							&& (helper.m_AfterTemplateOpenDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // AfterTemplateOpen event
        #region AfterDocumentClose event

        /// <summary>
        /// Adds a new delegate to the AfterDocumentClose event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_AfterDocumentClose(_IApplicationEvents_AfterDocumentCloseEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the AfterDocumentClose delegate is set on this helper.
				helper.m_AfterDocumentCloseDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the AfterDocumentClose event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_AfterDocumentClose(_IApplicationEvents_AfterDocumentCloseEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_AfterDocumentCloseDelegate != null) 
							&& (helper.m_AfterDocumentCloseDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // AfterDocumentClose event
        #region OnError event

        /// <summary>
        /// Adds a new delegate to the OnError event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_OnError(_IApplicationEvents_OnErrorEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the OnError delegate is set on this helper.
				helper.m_OnErrorDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the OnError event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_OnError(_IApplicationEvents_OnErrorEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_OnErrorDelegate != null) 
							&& (helper.m_OnErrorDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // OnError event
        #region OnMessageBox event

        /// <summary>
        /// Adds a new delegate to the OnMessageBox event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_OnMessageBox(_IApplicationEvents_OnMessageBoxEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the OnMessageBox delegate is set on this helper.
				helper.m_OnMessageBoxDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the OnMessageBox event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_OnMessageBox(_IApplicationEvents_OnMessageBoxEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_OnMessageBoxDelegate != null) 
							&& (helper.m_OnMessageBoxDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // OnMessageBox event
        #region BeforePromptDisplayed event

        /// <summary>
        /// Adds a new delegate to the BeforePromptDisplayed event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_BeforePromptDisplayed(_IApplicationEvents_BeforePromptDisplayedEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the BeforePromptDisplayed delegate is set on this helper.
				helper.m_BeforePromptDisplayedDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the BeforePromptDisplayed event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_BeforePromptDisplayed(_IApplicationEvents_BeforePromptDisplayedEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_BeforePromptDisplayedDelegate != null) 
							&& (helper.m_BeforePromptDisplayedDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // BeforePromptDisplayed event
        #region BeforeHelpDisplayed event

        /// <summary>
        /// Adds a new delegate to the BeforeHelpDisplayed event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_BeforeHelpDisplayed(_IApplicationEvents_BeforeHelpDisplayedEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the BeforeHelpDisplayed delegate is set on this helper.
				helper.m_BeforeHelpDisplayedDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the BeforeHelpDisplayed event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_BeforeHelpDisplayed(_IApplicationEvents_BeforeHelpDisplayedEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_BeforeHelpDisplayedDelegate != null) 
							&& (helper.m_BeforeHelpDisplayedDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // BeforeHelpDisplayed event
        #region BeforeToolTipDisplayed event

        /// <summary>
        /// Adds a new delegate to the BeforeToolTipDisplayed event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_BeforeToolTipDisplayed(_IApplicationEvents_BeforeToolTipDisplayedEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the BeforeToolTipDisplayed delegate is set on this helper.
				helper.m_BeforeToolTipDisplayedDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the BeforeToolTipDisplayed event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_BeforeToolTipDisplayed(_IApplicationEvents_BeforeToolTipDisplayedEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_BeforeToolTipDisplayedDelegate != null) 
							&& (helper.m_BeforeToolTipDisplayedDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // BeforeToolTipDisplayed event
        #region AfterToolBarReset event

        /// <summary>
        /// Adds a new delegate to the AfterToolBarReset event.
        /// It will connect to the COM connection point when the
        /// first delegate is added. Subsequent delegates are only added to the
        /// delegate chain.
        /// </summary>
        public void add_AfterToolBarReset(_IApplicationEvents_AfterToolBarResetEventHandler handler)
        {
			// Same pattern as AfterCommandRun: one helper and one cookie for each add.
			_IApplicationEvents_SinkHelper helper;
			int cookie;

            // Since the Add can manipulate the event sink helper list, lock this object
            System.Threading.Monitor.Enter(this);

            try
            {
                // Connects on the first add to any event.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

				helper = new _IApplicationEvents_SinkHelper();
				cookie = 0;

				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				// Only the AfterToolBarReset delegate is set on this helper.
				helper.m_AfterToolBarResetDelegate = handler;

                // Save the event helper.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Release the lock
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes a delegate from the AfterToolBarReset event.
        /// If it is the last delegate then it will
        /// disconnect from the COM connection point.
        /// </summary>
        public void remove_AfterToolBarReset(_IApplicationEvents_AfterToolBarResetEventHandler handler)
        {
			System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
					int nCount;
					int nIndex;
					_IApplicationEvents_SinkHelper helper;

					// Count is taken before removal, so 1 means the last helper overall.
					nCount = m_aEventSinkHelpers.Count;
					nIndex = 0;
					while (nIndex < nCount)
					{
						helper = (_IApplicationEvents_SinkHelper)(m_aEventSinkHelpers[nIndex]);
						if ((helper.m_AfterToolBarResetDelegate != null) 
							&& (helper.m_AfterToolBarResetDelegate.Equals(handler)))
						{
							m_aEventSinkHelpers.RemoveAt(nIndex);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (nCount > 1)
							{
								break;
							}
							// This was the last helper. Disconnect and reset the fields.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							break;
						}
						nIndex += 1;
				    }
			 
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion // AfterToolBarReset event
        #region Interface Dispose method

		/// <summary>
		/// Constructor
		/// </summary>
		public _IApplicationEvents_EventProvider(Object nwConnectionPointContainer)
		{
			// The cast throws InvalidCastException at construction if the object is not a
			// connection point container. Passing false means the reference stops tracking the
			// container once it is finalized.
			m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer)nwConnectionPointContainer, false);
		}


		/// <summary>
		/// Dispose()
		/// </summary>
		public void Dispose()
		{
			// Finalize runs first, and SuppressFinalize then stops the garbage collector from
			// running the finalizer again on this object.
			Finalize();
			System.GC.SuppressFinalize(this);
		}
        #endregion // Interface Dispose method
    }
}//end of namespace Esprit
