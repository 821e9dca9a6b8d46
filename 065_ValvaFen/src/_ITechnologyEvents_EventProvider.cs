#pragma warning disable 1591

namespace ValvaFen {
    
    
    internal sealed partial class _ITechnologyEvents_EventProvider : System.IDisposable {
        /// <summary>
        /// Holds the source only weakly, so the provider does not keep it alive by itself. Init
        /// reads Target, so the source must still be alive when the first handler is added, and
        /// again whenever a handler is added after all sinks were removed.
        /// </summary>
        private System.WeakReference m_wkConnectionPointContainer;
        
        /// <summary>
        /// Null before the first add_ and again after the last sink is removed. Every add_ method
        /// treats null as the signal to call Init. A remove_ method releases it with
        /// ReleaseComObject when it removes the only remaining sink.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// One entry per successful add_ call, kept in the order added and shared by every event.
        /// It is null before Init and after the last removal, which is why each remove_ method
        /// checks it before scanning.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Called only from add_ methods, while they hold the lock and only when m_ConnectionPoint
        /// is null. Both fields are assigned after FindConnectionPoint returns, so if the lookup
        /// throws, the provider stays uninitialized and a later add_ tries again.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            // The interface ID of the outgoing event interface, built from a 16-byte array. It is
            // held in a local because FindConnectionPoint takes the ID by ref.
            System.Guid tmp = new System.Guid(
                new byte[] {
                        230, 
                        18, 
                        155, 
                        14, 
                        212, 
                        17, 
                        206, 
                        79, 
                        147, 
                        224, 
                        209, 
                        161, 
                        132, 
                        72, 
                        127, 
                        237});
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(this.m_wkConnectionPointContainer.Target)).FindConnectionPoint(ref tmp, out tempConnectionPoint);
            // The connection point is stored only after the lookup succeeds, so a failed lookup
            // never leaves a half-set state.
            this.m_ConnectionPoint = tempConnectionPoint;
            // Replacing the list here loses no sinks, because Init runs only when the list was
            // never created or was nulled together with the connection point.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Registers a handler by giving it a sink and a COM advise of its own. Adding the same
        /// handler twice makes two sinks with two cookies, so it takes two remove_OnModify calls to
        /// undo both.
        /// </summary>
        public void add_OnModify(ValvaFen._ITechnologyEvents_OnModifyEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                // lockTaken becomes true only once the monitor is actually held, so the finally
                // block exits the monitor only if it was entered, even when Enter throws.
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // Lazy setup: nothing touches the COM source until the first handler arrives, or
                // the first one after a full removal.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // Advise gives the sink to the COM source and returns the cookie that names this
                // registration. If Advise throws, the sink is neither given its handler nor added
                // to the list, so the list never holds an unadvised sink.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                // The cookie is kept on the sink because the matching remove_ method needs it to
                // call Unadvise for exactly this registration.
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnModify slot of this sink is set, so only remove_OnModify can match it
                // later.
                tempSinkHelper.m_OnModifyDelegate = handler;
                // The sink is appended only after Advise succeeded, so every listed sink has a
                // valid cookie.
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes at most one registration: the first sink in list order whose OnModify slot
        /// equals handler. Delegate equality compares target and method list, so a new delegate
        /// made from the same method on the same object still matches. If nothing was ever added,
        /// or no sink matches, the method changes nothing.
        /// </summary>
        public void remove_OnModify(ValvaFen._ITechnologyEvents_OnModifyEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                // Uses the same monitor as the add_ methods, so a removal cannot interleave with
                // an add_ on another thread.
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // Null here means no handler is registered for any event, either because none was
                // ever added or because the last one was removed.
                if ((this.m_aEventSinkHelpers != null)) {
                    // Read before any removal. After RemoveAt it no longer equals the list size,
                    // but it is still compared with 1 below to tell whether the removed sink was
                    // the only one.
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // Sinks created by other add_ methods have a null OnModify slot and
                            // are skipped by the null test before the equality check.
                            if (((tempSinkHelper.m_OnModifyDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnModifyDelegate, handler) == true))) {
                                // RemoveAt shifts later entries down one place, so continuing the
                                // loop would skip one sink. Every path after a match ends in
                                // break.
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                // Cancels this sink's advise, using the cookie saved when it was
                                // added.
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // Example: with three sinks in the list, the count is 3 and 1 < 3
                                // holds, so only this registration ends and the connection point
                                // stays open. With one sink the count is 1, so the code falls
                                // through and tears everything down.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                // Drops the runtime's reference to the COM connection point. The
                                // two nulls below return the provider to its starting state, so
                                // the next add_ call runs Init again and gets a fresh connection
                                // point and list.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                // Exits only a monitor that Enter actually acquired, matching the add_ methods.
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Follows the add_OnModify steps and stores the handler in the OnCYBERIOPageCommand slot of
        /// its own sink.
        /// </summary>
        public void add_OnCYBERIOPageCommand(ValvaFen._ITechnologyEvents_OnCYBERIOPageCommandEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                // The lock is the provider instance itself, so this call waits for any add_ or
                // remove_ for another event that runs on another thread.
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    // Shared setup: whichever event's add_ runs first opens the connection point
                    // for all events.
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // Every event uses the same connection point, so this advise goes to the same
                // source as the OnModify sinks, each under its own cookie.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only this slot is set, so remove_OnModify and the other remove_ methods pass
                // over this sink.
                tempSinkHelper.m_OnCYBERIOPageCommandDelegate = handler;
                // Appended to the same list as sinks of every other event.
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Follows the remove_OnModify steps and matches only sinks whose OnCYBERIOPageCommand slot is
        /// set.
        /// </summary>
        public void remove_OnCYBERIOPageCommand(ValvaFen._ITechnologyEvents_OnCYBERIOPageCommandEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // The list is shared, so a removal through any other event can have nulled it, but
                // only when no sinks of any kind remained.
                if ((this.m_aEventSinkHelpers != null)) {
                    // The count includes sinks of every event, not only OnCYBERIOPageCommand
                    // sinks.
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // OnModify sinks and sinks of the other events have a null
                            // OnCYBERIOPageCommand slot, so the null test rejects them before
                            // Equals runs.
                            if (((tempSinkHelper.m_OnCYBERIOPageCommandDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnCYBERIOPageCommandDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // Because the count covers all events, the connection point stays
                                // open while any other event still has a sink. Example: one
                                // OnModify sink and one OnCYBERIOPageCommand sink give a count of
                                // 2, so removing the second one breaks here and keeps the
                                // connection point.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                // Reached only when the removed sink was the single entry in the
                                // list, so no other event loses its registration.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Follows the add_OnModify steps and stores the handler in the OnCYBERIOItemCommand slot of
        /// its own sink.
        /// </summary>
        public void add_OnCYBERIOItemCommand(ValvaFen._ITechnologyEvents_OnCYBERIOItemCommandEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // The connection point may already exist from another event's add_; Init runs only
                // when it is null.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // A failed Advise leaves the connection point open even if Init was run just
                // before; the list then stays empty until a later add_ succeeds.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Sets the OnCYBERIOItemCommand slot, which is distinct from the
                // OnCYBERIOPageCommand slot above even though the names are close.
                tempSinkHelper.m_OnCYBERIOItemCommandDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Follows the remove_OnModify steps and matches only sinks whose OnCYBERIOItemCommand slot is
        /// set.
        /// </summary>
        public void remove_OnCYBERIOItemCommand(ValvaFen._ITechnologyEvents_OnCYBERIOItemCommandEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        // Scans from the front, so when the same handler was added more than once,
                        // the oldest registration is removed first.
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            if (((tempSinkHelper.m_OnCYBERIOItemCommandDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnCYBERIOItemCommandDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                // After Unadvise the source has no cookie for this sink; the sink
                                // itself stays referenced only by the local variable.
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // Any other sink in the list, for any event, keeps the connection
                                // point alive.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnExpression slot of a new
        /// sink.
        /// </summary>
        public void add_OnExpression(ValvaFen._ITechnologyEvents_OnExpressionEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // Each handler costs one Advise round trip to the COM source, even when several
                // handlers are added for the same event.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // The OnExpression slot ties this sink to remove_OnExpression and to no other
                // remove_ method.
                tempSinkHelper.m_OnExpressionDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnExpression slot equals handler; nothing happens when no
        /// such sink exists.
        /// </summary>
        public void remove_OnExpression(ValvaFen._ITechnologyEvents_OnExpressionEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // A handler registered through a different event's add_ is never found
                            // here, even if it is the same delegate, because only the OnExpression
                            // slot is compared.
                            if (((tempSinkHelper.m_OnExpressionDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnExpressionDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // More than one entry before removal means other sinks remain, so
                                // only this registration ends.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                // Release and reset happen only after the last sink's Unadvise, in
                                // that order, so the COM source is never left holding a cookie for
                                // a released connection point.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnBeforeCtrlSetData slot of a
        /// new sink.
        /// </summary>
        public void add_OnBeforeCtrlSetData(ValvaFen._ITechnologyEvents_OnBeforeCtrlSetDataEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // The cookie comes back through the out parameter; its preset value of 0 is
                // overwritten by a successful Advise.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnBeforeCtrlSetData slot is set on this sink.
                tempSinkHelper.m_OnBeforeCtrlSetDataDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnBeforeCtrlSetData slot equals handler, under the shared
        /// lock.
        /// </summary>
        public void remove_OnBeforeCtrlSetData(ValvaFen._ITechnologyEvents_OnBeforeCtrlSetDataEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // Matching goes through Equals, so a delegate built anew from the same
                            // method and target matches the one that was added.
                            if (((tempSinkHelper.m_OnBeforeCtrlSetDataDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnBeforeCtrlSetDataDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // A count of 1 sends control down to the full teardown below.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // With the list null, any later remove_ call for any event returns
                                // at once until an add_ runs Init again.
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnDigitize slot of a new
        /// sink.
        /// </summary>
        public void add_OnDigitize(ValvaFen._ITechnologyEvents_OnDigitizeEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // Advise is called while the lock is held, so two threads adding handlers at once
                // are advised one after the other.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnDigitize slot is set, so only remove_OnDigitize can match this sink.
                tempSinkHelper.m_OnDigitizeDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnDigitize slot equals handler; later duplicates stay
        /// registered.
        /// </summary>
        public void remove_OnDigitize(ValvaFen._ITechnologyEvents_OnDigitizeEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // The null test filters out sinks that belong to other events before
                            // Equals is called.
                            if (((tempSinkHelper.m_OnDigitizeDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnDigitizeDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // Other sinks still rely on the connection point, so it is kept.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                // Last sink of any event: the connection point is released and
                                // both fields reset so Init runs again on the next add_.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnShutdown slot of a new
        /// sink.
        /// </summary>
        public void add_OnShutdown(ValvaFen._ITechnologyEvents_OnShutdownEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // Advise runs after Init in the same locked section, so the connection point
                // cannot be released between the two by a concurrent remove_.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnShutdown slot is set on this sink.
                tempSinkHelper.m_OnShutdownDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnShutdown slot equals handler; with no match, the list and
        /// the connection point are left untouched.
        /// </summary>
        public void remove_OnShutdown(ValvaFen._ITechnologyEvents_OnShutdownEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // Only the OnShutdown slot is compared, so sinks for other events with
                            // equal delegates are not affected.
                            if (((tempSinkHelper.m_OnShutdownDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnShutdownDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // Breaking here keeps the connection point for the remaining sinks
                                // of any event.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnLoadTool slot of a new
        /// sink.
        /// </summary>
        public void add_OnLoadTool(ValvaFen._ITechnologyEvents_OnLoadToolEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // One Advise per handler, each with its own cookie, so the registrations can be
                // undone one at a time.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnLoadTool slot is set on this sink.
                tempSinkHelper.m_OnLoadToolDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnLoadTool slot equals handler.
        /// </summary>
        public void remove_OnLoadTool(ValvaFen._ITechnologyEvents_OnLoadToolEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // Sinks for every other event have a null OnLoadTool slot and fail the
                            // first test.
                            if (((tempSinkHelper.m_OnLoadToolDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnLoadToolDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // Example: two OnLoadTool sinks in the list give a count of 2, so
                                // removing one keeps the connection point for the other.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnFeedSpeed slot of a new
        /// sink.
        /// </summary>
        public void add_OnFeedSpeed(ValvaFen._ITechnologyEvents_OnFeedSpeedEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // Every add_ method advises against the same m_ConnectionPoint, set by whichever
                // call ran Init first.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnFeedSpeed slot is set on this sink.
                tempSinkHelper.m_OnFeedSpeedDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnFeedSpeed slot equals handler.
        /// </summary>
        public void remove_OnFeedSpeed(ValvaFen._ITechnologyEvents_OnFeedSpeedEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // Slot test first, then delegate equality, as in every remove_ method
                            // here.
                            if (((tempSinkHelper.m_OnFeedSpeedDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnFeedSpeedDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                // Reached only with a count of 1, meaning the list held just this
                                // OnFeedSpeed sink.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnDataValidation slot of a
        /// new sink.
        /// </summary>
        public void add_OnDataValidation(ValvaFen._ITechnologyEvents_OnDataValidationEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // If Init ran just above and Advise now fails, the connection point and the empty
                // list stay in place for the next add_.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnDataValidation slot is set on this sink.
                tempSinkHelper.m_OnDataValidationDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnDataValidation slot equals handler.
        /// </summary>
        public void remove_OnDataValidation(ValvaFen._ITechnologyEvents_OnDataValidationEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // Only the OnDataValidation slot is compared; other events' sinks are
                            // passed over.
                            if (((tempSinkHelper.m_OnDataValidationDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnDataValidationDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                // Teardown runs only after the last remaining sink is unadvised.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnGetTool slot of a new sink.
        /// </summary>
        public void add_OnGetTool(ValvaFen._ITechnologyEvents_OnGetToolEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // The sink is handed to the COM source before its delegate slot is filled; both
                // happen inside the lock.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnGetTool slot is set on this sink.
                tempSinkHelper.m_OnGetToolDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnGetTool slot equals handler.
        /// </summary>
        public void remove_OnGetTool(ValvaFen._ITechnologyEvents_OnGetToolEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // OnSetTool sinks have a null OnGetTool slot, so the two tool events
                            // never match each other's sinks.
                            if (((tempSinkHelper.m_OnGetToolDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnGetToolDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // Other sinks of any event keep the connection point open.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same steps as add_OnModify, with the handler stored in the OnSetTool slot of a new sink.
        /// </summary>
        public void add_OnSetTool(ValvaFen._ITechnologyEvents_OnSetToolEventHandler handler) {
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                tempSinkHelper = new ValvaFen._ITechnologyEvents_SinkHelper();
                cookie = 0;
                // As with every add_ method, a throwing Advise leaves the list unchanged.
                this.m_ConnectionPoint.Advise(tempSinkHelper, out cookie);
                tempSinkHelper.m_dwCookie = cookie;
                // Only the OnSetTool slot is set on this sink.
                tempSinkHelper.m_OnSetToolDelegate = handler;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Removes the first sink whose OnSetTool slot equals handler.
        /// </summary>
        public void remove_OnSetTool(ValvaFen._ITechnologyEvents_OnSetToolEventHandler handler) {
            int numEventSinkHelpers;
            int current;
            ValvaFen._ITechnologyEvents_SinkHelper tempSinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((this.m_aEventSinkHelpers != null)) {
                    numEventSinkHelpers = this.m_aEventSinkHelpers.Count;
                    current = 0;
                    if ((0 < numEventSinkHelpers)) {
                        for (; (current < numEventSinkHelpers); current = (current + 1)) {
                            tempSinkHelper = ((ValvaFen._ITechnologyEvents_SinkHelper)(this.m_aEventSinkHelpers[current]));
                            // OnGetTool sinks have a null OnSetTool slot and are skipped.
                            if (((tempSinkHelper.m_OnSetToolDelegate != null) 
                                        && (Equals(tempSinkHelper.m_OnSetToolDelegate, handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(current);
                                this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                // A count above 1 means other sinks remain, so the shared
                                // connection point stays open.
                                if ((1 < numEventSinkHelpers)) {
                                    break;
                                }
                                // Last sink of any event: release and reset, as in every remove_
                                // method.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Takes the event source and does no COM work beyond the cast; the connection point is
        /// looked up only on the first add_.
        /// </summary>
        public _ITechnologyEvents_EventProvider(object sourceObject) {
            // The cast runs here, so a source that does not implement IConnectionPointContainer
            // fails at construction instead of at the first add_. The false argument means the
            // weak reference does not track the object after finalization.
            this.m_wkConnectionPointContainer = new System.WeakReference(((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(sourceObject)), false);
        }
        
        /// <summary>
        /// Runs the class's Finalize method directly to do its cleanup.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            // Tells the garbage collector not to run the finalizer again, since Finalize was just
            // called.
            System.GC.SuppressFinalize(this);
        }
    }
}
