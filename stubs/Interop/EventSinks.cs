// Stand-in for the CAM host's API (event providers' missing pieces and sink helpers): written for the interop folders, whose
// decompiled event providers and sinks name these types without declaring them.
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace EspritSimulation
{
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _ISimuEvents_EventProvider
    {
        event _ISimuEvents_OnCollisionEventHandler _ISimuEvents_Event.OnCollision { add { add_OnCollision(value); } remove { remove_OnCollision(value); } }
        event _ISimuEvents_OnAxisLimitsExceededEventHandler _ISimuEvents_Event.OnAxisLimitsExceeded { add { add_OnAxisLimitsExceeded(value); } remove { remove_OnAxisLimitsExceeded(value); } }
        event _ISimuEvents_OnFeedSegmentEventHandler _ISimuEvents_Event.OnFeedSegment { add { add_OnFeedSegment(value); } remove { remove_OnFeedSegment(value); } }
        event _ISimuEvents_OnRapidSegmentEventHandler _ISimuEvents_Event.OnRapidSegment { add { add_OnRapidSegment(value); } remove { remove_OnRapidSegment(value); } }
        event _ISimuEvents_OnFeedArcEventHandler _ISimuEvents_Event.OnFeedArc { add { add_OnFeedArc(value); } remove { remove_OnFeedArc(value); } }
        event _ISimuEvents_OnSelectToolEventHandler _ISimuEvents_Event.OnSelectTool { add { add_OnSelectTool(value); } remove { remove_OnSelectTool(value); } }
        event _ISimuEvents_OnActivateToolEventHandler _ISimuEvents_Event.OnActivateTool { add { add_OnActivateTool(value); } remove { remove_OnActivateTool(value); } }
    }
}

namespace EspritProperties
{
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IAttributeDataEvents_EventProvider
    {
        event _IAttributeDataEvents_OnValueChangedEventHandler _IAttributeDataEvents_Event.OnValueChanged { add { add_OnValueChanged(value); } remove { remove_OnValueChanged(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // In this stub, Finalize is a private, non-virtual method, so the garbage collector
            // never runs it when the provider is collected and it runs only when called directly.
            // The provider that the type-library importer generates instead overrides
            // Object.Finalize, so the runtime also unadvises its sinks on collection.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IAttributeDataEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IAttributeDataEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IAttributeDataEvents_SinkHelper : _IAttributeDataEvents
    {
        public int m_dwCookie;
        public _IAttributeDataEvents_OnValueChangedEventHandler m_OnValueChangedDelegate;

        internal _IAttributeDataEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnValueChanged(string Name)
        {
            if (m_OnValueChangedDelegate != null)
                m_OnValueChangedDelegate(Name);
        }
    }
}

namespace EspritTools
{
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IToolEvents_EventProvider
    {
        event _IToolEvents_OnCreateEventHandler _IToolEvents_Event.OnCreate { add { add_OnCreate(value); } remove { remove_OnCreate(value); } }
        event _IToolEvents_OnModifyEventHandler _IToolEvents_Event.OnModify { add { add_OnModify(value); } remove { remove_OnModify(value); } }
        event _IToolEvents_OnDeleteEventHandler _IToolEvents_Event.OnDelete { add { add_OnDelete(value); } remove { remove_OnDelete(value); } }
        event _IToolEvents_OnReorderEventHandler _IToolEvents_Event.OnReorder { add { add_OnReorder(value); } remove { remove_OnReorder(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // Unlike the importer-generated provider, whose Finalize overrides Object.Finalize and
            // also runs on garbage collection, this stub declares Finalize as a private,
            // non-virtual method. The runtime never runs it as a finalizer, so sinks stay advised
            // until something calls it directly.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IToolEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IToolEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IToolEvents_SinkHelper : _IToolEvents
    {
        public int m_dwCookie;
        public _IToolEvents_OnCreateEventHandler m_OnCreateDelegate;
        public _IToolEvents_OnModifyEventHandler m_OnModifyDelegate;
        public _IToolEvents_OnDeleteEventHandler m_OnDeleteDelegate;
        public _IToolEvents_OnReorderEventHandler m_OnReorderDelegate;

        internal _IToolEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnCreate(object Tool)
        {
            if (m_OnCreateDelegate != null)
                m_OnCreateDelegate(Tool);
        }

        public void OnModify(string OldName, int CLCode, object Tool)
        {
            if (m_OnModifyDelegate != null)
                m_OnModifyDelegate(OldName, CLCode, Tool);
        }

        public void OnDelete(object Tool)
        {
            if (m_OnDeleteDelegate != null)
                m_OnDeleteDelegate(Tool);
        }

        public void OnReorder()
        {
            if (m_OnReorderDelegate != null)
                m_OnReorderDelegate();
        }
    }
}

namespace EspritGeometry
{
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IOnModifyEvent_EventProvider
    {
        event _IOnModifyEvent_OnBeforeModifyEventHandler _IOnModifyEvent_Event.OnBeforeModify { add { add_OnBeforeModify(value); } remove { remove_OnBeforeModify(value); } }
        event _IOnModifyEvent_OnModifyEventHandler _IOnModifyEvent_Event.OnModify { add { add_OnModify(value); } remove { remove_OnModify(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // This private Finalize does not override Object.Finalize, so collecting the provider
            // never triggers it. The generated provider's Finalize is the type's finalizer, and
            // there the connection point is released even when no caller cleans up.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IOnModifyEvent_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
}

namespace Esprit
{
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IGroupEvents_EventProvider
    {
        event _IGroupEvents_BeforeDeleteEventHandler _IGroupEvents_Event.BeforeDelete { add { add_BeforeDelete(value); } remove { remove_BeforeDelete(value); } }
        event _IGroupEvents_AfterDeleteEventHandler _IGroupEvents_Event.AfterDelete { add { add_AfterDelete(value); } remove { remove_AfterDelete(value); } }
        event _IGroupEvents_OnChangedEventHandler _IGroupEvents_Event.OnChanged { add { add_OnChanged(value); } remove { remove_OnChanged(value); } }
        event _IGroupEvents_OnRemoveEventHandler _IGroupEvents_Event.OnRemove { add { add_OnRemove(value); } remove { remove_OnRemove(value); } }
        event _IGroupEvents_OnAddEventHandler _IGroupEvents_Event.OnAdd { add { add_OnAdd(value); } remove { remove_OnAdd(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // Because this stub declares Finalize as private rather than overriding
            // Object.Finalize, the garbage collector skips it. The generated provider is
            // different: its Finalize unadvises every sink helper when the object is collected.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IGroupEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IGroupEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IGroupEvents_SinkHelper : _IGroupEvents
    {
        public int m_dwCookie;
        public _IGroupEvents_BeforeDeleteEventHandler m_BeforeDeleteDelegate;
        public _IGroupEvents_AfterDeleteEventHandler m_AfterDeleteDelegate;
        public _IGroupEvents_OnChangedEventHandler m_OnChangedDelegate;
        public _IGroupEvents_OnRemoveEventHandler m_OnRemoveDelegate;
        public _IGroupEvents_OnAddEventHandler m_OnAddDelegate;

        internal _IGroupEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void BeforeDelete(ref bool bOverride)
        {
            if (m_BeforeDeleteDelegate != null)
                m_BeforeDeleteDelegate(ref bOverride);
        }

        public void AfterDelete()
        {
            if (m_AfterDeleteDelegate != null)
                m_AfterDeleteDelegate();
        }

        public void OnChanged()
        {
            if (m_OnChangedDelegate != null)
                m_OnChangedDelegate();
        }

        public void OnRemove(ref System.Array Objects)
        {
            if (m_OnRemoveDelegate != null)
                m_OnRemoveDelegate(ref Objects);
        }

        public void OnAdd(ref System.Array Objects, object DigitizedInfo)
        {
            if (m_OnAddDelegate != null)
                m_OnAddDelegate(ref Objects, DigitizedInfo);
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _ISyncsEvents_EventProvider
    {
        event _ISyncsEvents_OnReorderEventHandler _ISyncsEvents_Event.OnReorder { add { add_OnReorder(value); } remove { remove_OnReorder(value); } }
        event _ISyncsEvents_OnCreateEventHandler _ISyncsEvents_Event.OnCreate { add { add_OnCreate(value); } remove { remove_OnCreate(value); } }
        event _ISyncsEvents_OnDeleteEventHandler _ISyncsEvents_Event.OnDelete { add { add_OnDelete(value); } remove { remove_OnDelete(value); } }
        event _ISyncsEvents_OnModifyEventHandler _ISyncsEvents_Event.OnModify { add { add_OnModify(value); } remove { remove_OnModify(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // In this stub, the finalizer queue never reaches this Finalize, because the method is
            // private and hides Object.Finalize instead of overriding it. The importer-generated
            // provider overrides it, so its cleanup also runs on collection.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_ISyncsEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _ISyncsEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _ISyncsEvents_SinkHelper : _ISyncsEvents
    {
        public int m_dwCookie;
        public _ISyncsEvents_OnReorderEventHandler m_OnReorderDelegate;
        public _ISyncsEvents_OnCreateEventHandler m_OnCreateDelegate;
        public _ISyncsEvents_OnDeleteEventHandler m_OnDeleteDelegate;
        public _ISyncsEvents_OnModifyEventHandler m_OnModifyDelegate;

        internal _ISyncsEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnReorder()
        {
            if (m_OnReorderDelegate != null)
                m_OnReorderDelegate();
        }

        public void OnCreate(object Sync)
        {
            if (m_OnCreateDelegate != null)
                m_OnCreateDelegate(Sync);
        }

        public void OnDelete(object Sync)
        {
            if (m_OnDeleteDelegate != null)
                m_OnDeleteDelegate(Sync);
        }

        public void OnModify(object Sync)
        {
            if (m_OnModifyDelegate != null)
                m_OnModifyDelegate(Sync);
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IApplicationEvents_EventProvider
    {
        event _IApplicationEvents_AfterCommandRunEventHandler _IApplicationEvents_Event.AfterCommandRun { add { add_AfterCommandRun(value); } remove { remove_AfterCommandRun(value); } }
        event _IApplicationEvents_BeforeQuitEventHandler _IApplicationEvents_Event.BeforeQuit { add { add_BeforeQuit(value); } remove { remove_BeforeQuit(value); } }
        event _IApplicationEvents_BeforeCommandRunEventHandler _IApplicationEvents_Event.BeforeCommandRun { add { add_BeforeCommandRun(value); } remove { remove_BeforeCommandRun(value); } }
        event _IApplicationEvents_AfterDocumentOpenEventHandler _IApplicationEvents_Event.AfterDocumentOpen { add { add_AfterDocumentOpen(value); } remove { remove_AfterDocumentOpen(value); } }
        event _IApplicationEvents_AfterNewDocumentOpenEventHandler _IApplicationEvents_Event.AfterNewDocumentOpen { add { add_AfterNewDocumentOpen(value); } remove { remove_AfterNewDocumentOpen(value); } }
        event _IApplicationEvents_AfterTemplateOpenEventHandler _IApplicationEvents_Event.AfterTemplateOpen { add { add_AfterTemplateOpen(value); } remove { remove_AfterTemplateOpen(value); } }
        event _IApplicationEvents_AfterDocumentCloseEventHandler _IApplicationEvents_Event.AfterDocumentClose { add { add_AfterDocumentClose(value); } remove { remove_AfterDocumentClose(value); } }
        event _IApplicationEvents_OnErrorEventHandler _IApplicationEvents_Event.OnError { add { add_OnError(value); } remove { remove_OnError(value); } }
        event _IApplicationEvents_OnMessageBoxEventHandler _IApplicationEvents_Event.OnMessageBox { add { add_OnMessageBox(value); } remove { remove_OnMessageBox(value); } }
        event _IApplicationEvents_BeforePromptDisplayedEventHandler _IApplicationEvents_Event.BeforePromptDisplayed { add { add_BeforePromptDisplayed(value); } remove { remove_BeforePromptDisplayed(value); } }
        event _IApplicationEvents_BeforeHelpDisplayedEventHandler _IApplicationEvents_Event.BeforeHelpDisplayed { add { add_BeforeHelpDisplayed(value); } remove { remove_BeforeHelpDisplayed(value); } }
        event _IApplicationEvents_BeforeToolTipDisplayedEventHandler _IApplicationEvents_Event.BeforeToolTipDisplayed { add { add_BeforeToolTipDisplayed(value); } remove { remove_BeforeToolTipDisplayed(value); } }
        event _IApplicationEvents_AfterToolBarResetEventHandler _IApplicationEvents_Event.AfterToolBarReset { add { add_AfterToolBarReset(value); } remove { remove_AfterToolBarReset(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // Declared private and non-virtual here, this Finalize runs only when called
            // explicitly, never from garbage collection. That differs from the generated interop
            // provider, whose Finalize overrides Object.Finalize.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IApplicationEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IApplicationEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IApplicationEvents_SinkHelper : _IApplicationEvents
    {
        public int m_dwCookie;
        public _IApplicationEvents_AfterCommandRunEventHandler m_AfterCommandRunDelegate;
        public _IApplicationEvents_BeforeQuitEventHandler m_BeforeQuitDelegate;
        public _IApplicationEvents_BeforeCommandRunEventHandler m_BeforeCommandRunDelegate;
        public _IApplicationEvents_AfterDocumentOpenEventHandler m_AfterDocumentOpenDelegate;
        public _IApplicationEvents_AfterNewDocumentOpenEventHandler m_AfterNewDocumentOpenDelegate;
        public _IApplicationEvents_AfterTemplateOpenEventHandler m_AfterTemplateOpenDelegate;
        public _IApplicationEvents_AfterDocumentCloseEventHandler m_AfterDocumentCloseDelegate;
        public _IApplicationEvents_OnErrorEventHandler m_OnErrorDelegate;
        public _IApplicationEvents_OnMessageBoxEventHandler m_OnMessageBoxDelegate;
        public _IApplicationEvents_BeforePromptDisplayedEventHandler m_BeforePromptDisplayedDelegate;
        public _IApplicationEvents_BeforeHelpDisplayedEventHandler m_BeforeHelpDisplayedDelegate;
        public _IApplicationEvents_BeforeToolTipDisplayedEventHandler m_BeforeToolTipDisplayedDelegate;
        public _IApplicationEvents_AfterToolBarResetEventHandler m_AfterToolBarResetDelegate;

        internal _IApplicationEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void AfterCommandRun(int CommandID, int AuxID)
        {
            if (m_AfterCommandRunDelegate != null)
                m_AfterCommandRunDelegate(CommandID, AuxID);
        }

        public void BeforeQuit()
        {
            if (m_BeforeQuitDelegate != null)
                m_BeforeQuitDelegate();
        }

        public void BeforeCommandRun(int CommandID, int AuxID, ref bool bOverride)
        {
            if (m_BeforeCommandRunDelegate != null)
                m_BeforeCommandRunDelegate(CommandID, AuxID, ref bOverride);
        }

        public void AfterDocumentOpen(string FileName)
        {
            if (m_AfterDocumentOpenDelegate != null)
                m_AfterDocumentOpenDelegate(FileName);
        }

        public void AfterNewDocumentOpen()
        {
            if (m_AfterNewDocumentOpenDelegate != null)
                m_AfterNewDocumentOpenDelegate();
        }

        public void AfterTemplateOpen(string FileName)
        {
            if (m_AfterTemplateOpenDelegate != null)
                m_AfterTemplateOpenDelegate(FileName);
        }

        public void AfterDocumentClose()
        {
            if (m_AfterDocumentCloseDelegate != null)
                m_AfterDocumentCloseDelegate();
        }

        public void OnError(int ErrorNumber, string Description)
        {
            if (m_OnErrorDelegate != null)
                m_OnErrorDelegate(ErrorNumber, Description);
        }

        public void OnMessageBox(string Message, int Style, ref int Result, ref bool bOverride)
        {
            if (m_OnMessageBoxDelegate != null)
                m_OnMessageBoxDelegate(Message, Style, ref Result, ref bOverride);
        }

        public void BeforePromptDisplayed(ref string Prompt)
        {
            if (m_BeforePromptDisplayedDelegate != null)
                m_BeforePromptDisplayedDelegate(ref Prompt);
        }

        public void BeforeHelpDisplayed(int HelpContextID, ref bool bOverride)
        {
            if (m_BeforeHelpDisplayedDelegate != null)
                m_BeforeHelpDisplayedDelegate(HelpContextID, ref bOverride);
        }

        public void BeforeToolTipDisplayed(int CommandID, ref string ToolTip)
        {
            if (m_BeforeToolTipDisplayedDelegate != null)
                m_BeforeToolTipDisplayedDelegate(CommandID, ref ToolTip);
        }

        public void AfterToolBarReset(string ToolBarName)
        {
            if (m_AfterToolBarResetDelegate != null)
                m_AfterToolBarResetDelegate(ToolBarName);
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _ICadFilesEvents_EventProvider
    {
        event _ICadFilesEvents_BeforeRemoveEventHandler _ICadFilesEvents_Event.BeforeRemove { add { add_BeforeRemove(value); } remove { remove_BeforeRemove(value); } }
        event _ICadFilesEvents_AfterRemoveEventHandler _ICadFilesEvents_Event.AfterRemove { add { add_AfterRemove(value); } remove { remove_AfterRemove(value); } }
        event _ICadFilesEvents_BeforeUpdateEventHandler _ICadFilesEvents_Event.BeforeUpdate { add { add_BeforeUpdate(value); } remove { remove_BeforeUpdate(value); } }
        event _ICadFilesEvents_AfterUpdateEventHandler _ICadFilesEvents_Event.AfterUpdate { add { add_AfterUpdate(value); } remove { remove_AfterUpdate(value); } }
        event _ICadFilesEvents_OnModifyEventHandler _ICadFilesEvents_Event.OnModify { add { add_OnModify(value); } remove { remove_OnModify(value); } }
        event _ICadFilesEvents_OnCreateEventHandler _ICadFilesEvents_Event.OnCreate { add { add_OnCreate(value); } remove { remove_OnCreate(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // Unlike the importer-generated provider, whose Finalize is its finalizer, this
            // private method is never called by the runtime on collection. In this stub, sink
            // cookies are unadvised only on an explicit call.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_ICadFilesEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _ICadFilesEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _ICadFilesEvents_SinkHelper : _ICadFilesEvents
    {
        public int m_dwCookie;
        public _ICadFilesEvents_BeforeRemoveEventHandler m_BeforeRemoveDelegate;
        public _ICadFilesEvents_AfterRemoveEventHandler m_AfterRemoveDelegate;
        public _ICadFilesEvents_BeforeUpdateEventHandler m_BeforeUpdateDelegate;
        public _ICadFilesEvents_AfterUpdateEventHandler m_AfterUpdateDelegate;
        public _ICadFilesEvents_OnModifyEventHandler m_OnModifyDelegate;
        public _ICadFilesEvents_OnCreateEventHandler m_OnCreateDelegate;

        internal _ICadFilesEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void BeforeRemove(object CadFile, ref bool bOverride)
        {
            if (m_BeforeRemoveDelegate != null)
                m_BeforeRemoveDelegate(CadFile, ref bOverride);
        }

        public void AfterRemove(string FileName)
        {
            if (m_AfterRemoveDelegate != null)
                m_AfterRemoveDelegate(FileName);
        }

        public void BeforeUpdate(object CadFile, ref bool bOverride)
        {
            if (m_BeforeUpdateDelegate != null)
                m_BeforeUpdateDelegate(CadFile, ref bOverride);
        }

        public void AfterUpdate(object CadFile)
        {
            if (m_AfterUpdateDelegate != null)
                m_AfterUpdateDelegate(CadFile);
        }

        public void OnModify(object CadFile)
        {
            if (m_OnModifyDelegate != null)
                m_OnModifyDelegate(CadFile);
        }

        public void OnCreate(object CadFile)
        {
            if (m_OnCreateDelegate != null)
                m_OnCreateDelegate(CadFile);
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IDocumentEvents_EventProvider
    {
        event _IDocumentEvents_AfterDocumentPrintEventHandler _IDocumentEvents_Event.AfterDocumentPrint { add { add_AfterDocumentPrint(value); } remove { remove_AfterDocumentPrint(value); } }
        event _IDocumentEvents_AfterDocumentSaveEventHandler _IDocumentEvents_Event.AfterDocumentSave { add { add_AfterDocumentSave(value); } remove { remove_AfterDocumentSave(value); } }
        event _IDocumentEvents_BeforeDocumentCloseEventHandler _IDocumentEvents_Event.BeforeDocumentClose { add { add_BeforeDocumentClose(value); } remove { remove_BeforeDocumentClose(value); } }
        event _IDocumentEvents_BeforeDocumentPrintEventHandler _IDocumentEvents_Event.BeforeDocumentPrint { add { add_BeforeDocumentPrint(value); } remove { remove_BeforeDocumentPrint(value); } }
        event _IDocumentEvents_BeforeDocumentSaveEventHandler _IDocumentEvents_Event.BeforeDocumentSave { add { add_BeforeDocumentSave(value); } remove { remove_BeforeDocumentSave(value); } }
        event _IDocumentEvents_OnLeftMouseClickEventHandler _IDocumentEvents_Event.OnLeftMouseClick { add { add_OnLeftMouseClick(value); } remove { remove_OnLeftMouseClick(value); } }
        event _IDocumentEvents_OnDocumentMergeEventHandler _IDocumentEvents_Event.OnDocumentMerge { add { add_OnDocumentMerge(value); } remove { remove_OnDocumentMerge(value); } }
        event _IDocumentEvents_OnMachineModeChangeEventHandler _IDocumentEvents_Event.OnMachineModeChange { add { add_OnMachineModeChange(value); } remove { remove_OnMachineModeChange(value); } }
        event _IDocumentEvents_OnActiveWorkCoordinateChangedEventHandler _IDocumentEvents_Event.OnActiveWorkCoordinateChanged { add { add_OnActiveWorkCoordinateChanged(value); } remove { remove_OnActiveWorkCoordinateChanged(value); } }
        event _IDocumentEvents_OnRefreshEventHandler _IDocumentEvents_Event.OnRefresh { add { add_OnRefresh(value); } remove { remove_OnRefresh(value); } }
        event _IDocumentEvents_OnDigitizeEventHandler _IDocumentEvents_Event.OnDigitize { add { add_OnDigitize(value); } remove { remove_OnDigitize(value); } }
        event _IDocumentEvents_OnDigitizeAbortEventHandler _IDocumentEvents_Event.OnDigitizeAbort { add { add_OnDigitizeAbort(value); } remove { remove_OnDigitizeAbort(value); } }
        event _IDocumentEvents_OnActiveSelectionSetChangedEventHandler _IDocumentEvents_Event.OnActiveSelectionSetChanged { add { add_OnActiveSelectionSetChanged(value); } remove { remove_OnActiveSelectionSetChanged(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // This stub's Finalize hides rather than overrides Object.Finalize, so the garbage
            // collector never invokes it. The generated provider releases its connection point
            // from the finalizer as well.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IDocumentEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IDocumentEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IDocumentEvents_SinkHelper : _IDocumentEvents
    {
        public int m_dwCookie;
        public _IDocumentEvents_AfterDocumentPrintEventHandler m_AfterDocumentPrintDelegate;
        public _IDocumentEvents_AfterDocumentSaveEventHandler m_AfterDocumentSaveDelegate;
        public _IDocumentEvents_BeforeDocumentCloseEventHandler m_BeforeDocumentCloseDelegate;
        public _IDocumentEvents_BeforeDocumentPrintEventHandler m_BeforeDocumentPrintDelegate;
        public _IDocumentEvents_BeforeDocumentSaveEventHandler m_BeforeDocumentSaveDelegate;
        public _IDocumentEvents_OnLeftMouseClickEventHandler m_OnLeftMouseClickDelegate;
        public _IDocumentEvents_OnDocumentMergeEventHandler m_OnDocumentMergeDelegate;
        public _IDocumentEvents_OnMachineModeChangeEventHandler m_OnMachineModeChangeDelegate;
        public _IDocumentEvents_OnActiveWorkCoordinateChangedEventHandler m_OnActiveWorkCoordinateChangedDelegate;
        public _IDocumentEvents_OnRefreshEventHandler m_OnRefreshDelegate;
        public _IDocumentEvents_OnDigitizeEventHandler m_OnDigitizeDelegate;
        public _IDocumentEvents_OnDigitizeAbortEventHandler m_OnDigitizeAbortDelegate;
        public _IDocumentEvents_OnActiveSelectionSetChangedEventHandler m_OnActiveSelectionSetChangedDelegate;

        internal _IDocumentEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void AfterDocumentPrint()
        {
            if (m_AfterDocumentPrintDelegate != null)
                m_AfterDocumentPrintDelegate();
        }

        public void AfterDocumentSave()
        {
            if (m_AfterDocumentSaveDelegate != null)
                m_AfterDocumentSaveDelegate();
        }

        public void BeforeDocumentClose()
        {
            if (m_BeforeDocumentCloseDelegate != null)
                m_BeforeDocumentCloseDelegate();
        }

        public void BeforeDocumentPrint()
        {
            if (m_BeforeDocumentPrintDelegate != null)
                m_BeforeDocumentPrintDelegate();
        }

        public void BeforeDocumentSave()
        {
            if (m_BeforeDocumentSaveDelegate != null)
                m_BeforeDocumentSaveDelegate();
        }

        public void OnLeftMouseClick(double X, double Y, double Z)
        {
            if (m_OnLeftMouseClickDelegate != null)
                m_OnLeftMouseClickDelegate(X, Y, Z);
        }

        public void OnDocumentMerge(string MergeFileName)
        {
            if (m_OnDocumentMergeDelegate != null)
                m_OnDocumentMergeDelegate(MergeFileName);
        }

        public void OnMachineModeChange(EspritConstants.espMachiningMode MachineMode)
        {
            if (m_OnMachineModeChangeDelegate != null)
                m_OnMachineModeChangeDelegate(MachineMode);
        }

        public void OnActiveWorkCoordinateChanged(object WorkCoordinate)
        {
            if (m_OnActiveWorkCoordinateChangedDelegate != null)
                m_OnActiveWorkCoordinateChangedDelegate(WorkCoordinate);
        }

        public void OnRefresh(EspritConstants.espRefreshType RefreshType, object RefreshHint)
        {
            if (m_OnRefreshDelegate != null)
                m_OnRefreshDelegate(RefreshType, RefreshHint);
        }

        public void OnDigitize(object ElementObject, object ParentObject, int GraphicObjectIndex, int ItemIndex)
        {
            if (m_OnDigitizeDelegate != null)
                m_OnDigitizeDelegate(ElementObject, ParentObject, GraphicObjectIndex, ItemIndex);
        }

        public void OnDigitizeAbort()
        {
            if (m_OnDigitizeAbortDelegate != null)
                m_OnDigitizeAbortDelegate();
        }

        public void OnActiveSelectionSetChanged()
        {
            if (m_OnActiveSelectionSetChangedDelegate != null)
                m_OnActiveSelectionSetChangedDelegate();
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IGUIEvents_EventProvider
    {
        event _IGUIEvents_BeforeWorkCoordinateEditEventHandler _IGUIEvents_Event.BeforeWorkCoordinateEdit { add { add_BeforeWorkCoordinateEdit(value); } remove { remove_BeforeWorkCoordinateEdit(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // As a private method, this Finalize is not the type's finalizer in this stub, and
            // collection leaves the sink advised. The importer-generated provider overrides
            // Object.Finalize, so its single sink would be unadvised on collection too.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IGUIEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IGUIEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IGUIEvents_SinkHelper : _IGUIEvents
    {
        public int m_dwCookie;
        public _IGUIEvents_BeforeWorkCoordinateEditEventHandler m_BeforeWorkCoordinateEditDelegate;

        internal _IGUIEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void BeforeWorkCoordinateEdit(object WorkCoordinate, ref bool bOverride)
        {
            if (m_BeforeWorkCoordinateEditDelegate != null)
                m_BeforeWorkCoordinateEditDelegate(WorkCoordinate, ref bOverride);
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IGraphicEvents_EventProvider
    {
        event _IGraphicEvents_OnCreateEventHandler _IGraphicEvents_Event.OnCreate { add { add_OnCreate(value); } remove { remove_OnCreate(value); } }
        event _IGraphicEvents_OnModifyEventHandler _IGraphicEvents_Event.OnModify { add { add_OnModify(value); } remove { remove_OnModify(value); } }
        event _IGraphicEvents_OnDeleteEventHandler _IGraphicEvents_Event.OnDelete { add { add_OnDelete(value); } remove { remove_OnDelete(value); } }
        event _IGraphicEvents_OnFiredProgrammableEventEventHandler _IGraphicEvents_Event.OnFiredProgrammableEvent { add { add_OnFiredProgrammableEvent(value); } remove { remove_OnFiredProgrammableEvent(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // The runtime never runs this private Finalize when the provider is collected, unlike
            // the generated provider's Finalize, which overrides Object.Finalize.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IGraphicEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IGraphicEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IGraphicEvents_SinkHelper : _IGraphicEvents
    {
        public int m_dwCookie;
        public _IGraphicEvents_OnCreateEventHandler m_OnCreateDelegate;
        public _IGraphicEvents_OnModifyEventHandler m_OnModifyDelegate;
        public _IGraphicEvents_OnDeleteEventHandler m_OnDeleteDelegate;
        public _IGraphicEvents_OnFiredProgrammableEventEventHandler m_OnFiredProgrammableEventDelegate;

        internal _IGraphicEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnCreate(object GraphicsArray)
        {
            if (m_OnCreateDelegate != null)
                m_OnCreateDelegate(GraphicsArray);
        }

        public void OnModify(object GraphicsArray)
        {
            if (m_OnModifyDelegate != null)
                m_OnModifyDelegate(GraphicsArray);
        }

        public void OnDelete(object GraphicsArray)
        {
            if (m_OnDeleteDelegate != null)
                m_OnDeleteDelegate(GraphicsArray);
        }

        public void OnFiredProgrammableEvent(object GraphicObject)
        {
            if (m_OnFiredProgrammableEventDelegate != null)
                m_OnFiredProgrammableEventDelegate(GraphicObject);
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IMachineSetupEvents_EventProvider
    {
        event _IMachineSetupEvents_OnModifyEventHandler _IMachineSetupEvents_Event.OnModify { add { add_OnModify(value); } remove { remove_OnModify(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // In this stub, Finalize is a private method that shadows Object.Finalize, so garbage
            // collection does not reach it. The generated provider runs the same cleanup from its
            // finalizer.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IMachineSetupEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IMachineSetupEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IMachineSetupEvents_SinkHelper : _IMachineSetupEvents
    {
        public int m_dwCookie;
        public _IMachineSetupEvents_OnModifyEventHandler m_OnModifyDelegate;

        internal _IMachineSetupEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnModify()
        {
            if (m_OnModifyDelegate != null)
                m_OnModifyDelegate();
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _INCCodeEvents_EventProvider
    {
        event _INCCodeEvents_OnExecuteEventHandler _INCCodeEvents_Event.OnExecute { add { add_OnExecute(value); } remove { remove_OnExecute(value); } }
        event _INCCodeEvents_OnCreateNCOutputEventHandler _INCCodeEvents_Event.OnCreateNCOutput { add { add_OnCreateNCOutput(value); } remove { remove_OnCreateNCOutput(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // This private Finalize is never queued as a finalizer, whereas the importer-generated
            // provider's Finalize overrides Object.Finalize and runs on collection.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_INCCodeEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IOperationEvents_EventProvider
    {
        event _IOperationEvents_OnReorderEventHandler _IOperationEvents_Event.OnReorder { add { add_OnReorder(value); } remove { remove_OnReorder(value); } }
        event _IOperationEvents_BeforeRebuildEventHandler _IOperationEvents_Event.BeforeRebuild { add { add_BeforeRebuild(value); } remove { remove_BeforeRebuild(value); } }
        event _IOperationEvents_AfterRebuildEventHandler _IOperationEvents_Event.AfterRebuild { add { add_AfterRebuild(value); } remove { remove_AfterRebuild(value); } }
        event _IOperationEvents_RebuildEventHandler _IOperationEvents_Event.Rebuild { add { add_Rebuild(value); } remove { remove_Rebuild(value); } }
        event _IOperationEvents_BeforeReorderEventHandler _IOperationEvents_Event.BeforeReorder { add { add_BeforeReorder(value); } remove { remove_BeforeReorder(value); } }
        event _IOperationEvents_AfterReorderEventHandler _IOperationEvents_Event.AfterReorder { add { add_AfterReorder(value); } remove { remove_AfterReorder(value); } }
        event _IOperationEvents_ProcessRulesEventHandler _IOperationEvents_Event.ProcessRules { add { add_ProcessRules(value); } remove { remove_ProcessRules(value); } }
        event _IOperationEvents_OnToolPathChangedEventHandler _IOperationEvents_Event.OnToolPathChanged { add { add_OnToolPathChanged(value); } remove { remove_OnToolPathChanged(value); } }
        event _IOperationEvents_BeforeClfileOutputEventHandler _IOperationEvents_Event.BeforeClfileOutput { add { add_BeforeClfileOutput(value); } remove { remove_BeforeClfileOutput(value); } }
        event _IOperationEvents_AfterClfileOutputEventHandler _IOperationEvents_Event.AfterClfileOutput { add { add_AfterClfileOutput(value); } remove { remove_AfterClfileOutput(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // Garbage collection never calls this stub's private Finalize. The generated interop
            // provider overrides Object.Finalize, so there its operation-event sinks are unadvised
            // even without an explicit call.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IOperationEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IOperationEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IOperationEvents_SinkHelper : _IOperationEvents
    {
        public int m_dwCookie;
        public _IOperationEvents_OnReorderEventHandler m_OnReorderDelegate;
        public _IOperationEvents_BeforeRebuildEventHandler m_BeforeRebuildDelegate;
        public _IOperationEvents_AfterRebuildEventHandler m_AfterRebuildDelegate;
        public _IOperationEvents_RebuildEventHandler m_RebuildDelegate;
        public _IOperationEvents_BeforeReorderEventHandler m_BeforeReorderDelegate;
        public _IOperationEvents_AfterReorderEventHandler m_AfterReorderDelegate;
        public _IOperationEvents_ProcessRulesEventHandler m_ProcessRulesDelegate;
        public _IOperationEvents_OnToolPathChangedEventHandler m_OnToolPathChangedDelegate;
        public _IOperationEvents_BeforeClfileOutputEventHandler m_BeforeClfileOutputDelegate;
        public _IOperationEvents_AfterClfileOutputEventHandler m_AfterClfileOutputDelegate;

        internal _IOperationEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnReorder()
        {
            if (m_OnReorderDelegate != null)
                m_OnReorderDelegate();
        }

        public void BeforeRebuild(object Operation)
        {
            if (m_BeforeRebuildDelegate != null)
                m_BeforeRebuildDelegate(Operation);
        }

        public void AfterRebuild(object Operation)
        {
            if (m_AfterRebuildDelegate != null)
                m_AfterRebuildDelegate(Operation);
        }

        public void Rebuild(object Operation, ref bool bOverride)
        {
            if (m_RebuildDelegate != null)
                m_RebuildDelegate(Operation, ref bOverride);
        }

        public void BeforeReorder()
        {
            if (m_BeforeReorderDelegate != null)
                m_BeforeReorderDelegate();
        }

        public void AfterReorder()
        {
            if (m_AfterReorderDelegate != null)
                m_AfterReorderDelegate();
        }

        public void ProcessRules(object Technology)
        {
            if (m_ProcessRulesDelegate != null)
                m_ProcessRulesDelegate(Technology);
        }

        public void OnToolPathChanged(object Operation, ref bool bPartialRebuild)
        {
            if (m_OnToolPathChangedDelegate != null)
                m_OnToolPathChangedDelegate(Operation, ref bPartialRebuild);
        }

        public void BeforeClfileOutput(object Operation)
        {
            if (m_BeforeClfileOutputDelegate != null)
                m_BeforeClfileOutputDelegate(Operation);
        }

        public void AfterClfileOutput(object Operation)
        {
            if (m_AfterClfileOutputDelegate != null)
                m_AfterClfileOutputDelegate(Operation);
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _ISelectionSetEvents_EventProvider
    {
        event _ISelectionSetEvents_OnRemoveEventHandler _ISelectionSetEvents_Event.OnRemove { add { add_OnRemove(value); } remove { remove_OnRemove(value); } }
        event _ISelectionSetEvents_OnAddEventHandler _ISelectionSetEvents_Event.OnAdd { add { add_OnAdd(value); } remove { remove_OnAdd(value); } }
        event _ISelectionSetEvents_OnAbortEventHandler _ISelectionSetEvents_Event.OnAbort { add { add_OnAbort(value); } remove { remove_OnAbort(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // Declared private here, Finalize is not an override of Object.Finalize and the
            // runtime never calls it. The importer-generated provider does override it.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_ISelectionSetEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _ISelectionSetEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _ISelectionSetEvents_SinkHelper : _ISelectionSetEvents
    {
        public int m_dwCookie;
        public _ISelectionSetEvents_OnRemoveEventHandler m_OnRemoveDelegate;
        public _ISelectionSetEvents_OnAddEventHandler m_OnAddDelegate;
        public _ISelectionSetEvents_OnAbortEventHandler m_OnAbortDelegate;

        internal _ISelectionSetEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnRemove(ref System.Array Objects)
        {
            if (m_OnRemoveDelegate != null)
                m_OnRemoveDelegate(ref Objects);
        }

        public void OnAdd(ref System.Array Objects, object DigitizedInfo)
        {
            if (m_OnAddDelegate != null)
                m_OnAddDelegate(ref Objects, DigitizedInfo);
        }

        public void OnAbort()
        {
            if (m_OnAbortDelegate != null)
                m_OnAbortDelegate();
        }
    }
    // Sink of _ISimulationEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _ISimulationEvents_SinkHelper : _ISimulationEvents
    {
        public int m_dwCookie;
        public _ISimulationEvents_OnSimulateOperationEventHandler m_OnSimulateOperationDelegate;
        public _ISimulationEvents_OnBeginEventHandler m_OnBeginDelegate;
        public _ISimulationEvents_OnEndEventHandler m_OnEndDelegate;
        public _ISimulationEvents_OnStopEventHandler m_OnStopDelegate;
        public _ISimulationEvents_OnPauseEventHandler m_OnPauseDelegate;
        public _ISimulationEvents_OnPlayEventHandler m_OnPlayDelegate;
        public _ISimulationEvents_OnStepEventHandler m_OnStepDelegate;
        public _ISimulationEvents_OnMultiStepEventHandler m_OnMultiStepDelegate;
        public _ISimulationEvents_OnSimulateToolEventHandler m_OnSimulateToolDelegate;
        public _ISimulationEvents_AfterBeginEventHandler m_AfterBeginDelegate;
        public _ISimulationEvents_OnCompleteEventHandler m_OnCompleteDelegate;
        public _ISimulationEvents_OnOperationStartEventHandler m_OnOperationStartDelegate;
        public _ISimulationEvents_OnOperationEndEventHandler m_OnOperationEndDelegate;
        public _ISimulationEvents_OnToolCancelEventHandler m_OnToolCancelDelegate;
        public _ISimulationEvents_OnStepBackEventHandler m_OnStepBackDelegate;
        public _ISimulationEvents_OnMultiStepBackEventHandler m_OnMultiStepBackDelegate;
        public _ISimulationEvents_OnSimulateToolPathItemEventHandler m_OnSimulateToolPathItemDelegate;

        internal _ISimulationEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnSimulateOperation(object Operation)
        {
            if (m_OnSimulateOperationDelegate != null)
                m_OnSimulateOperationDelegate(Operation);
        }

        public void OnBegin()
        {
            if (m_OnBeginDelegate != null)
                m_OnBeginDelegate();
        }

        public void OnEnd()
        {
            if (m_OnEndDelegate != null)
                m_OnEndDelegate();
        }

        public void OnStop()
        {
            if (m_OnStopDelegate != null)
                m_OnStopDelegate();
        }

        public void OnPause()
        {
            if (m_OnPauseDelegate != null)
                m_OnPauseDelegate();
        }

        public void OnPlay()
        {
            if (m_OnPlayDelegate != null)
                m_OnPlayDelegate();
        }

        public void OnStep()
        {
            if (m_OnStepDelegate != null)
                m_OnStepDelegate();
        }

        public void OnMultiStep()
        {
            if (m_OnMultiStepDelegate != null)
                m_OnMultiStepDelegate();
        }

        public void OnSimulateTool(object Tool)
        {
            if (m_OnSimulateToolDelegate != null)
                m_OnSimulateToolDelegate(Tool);
        }

        public void AfterBegin()
        {
            if (m_AfterBeginDelegate != null)
                m_AfterBeginDelegate();
        }

        public void OnComplete()
        {
            if (m_OnCompleteDelegate != null)
                m_OnCompleteDelegate();
        }

        public void OnOperationStart(object Operation)
        {
            if (m_OnOperationStartDelegate != null)
                m_OnOperationStartDelegate(Operation);
        }

        public void OnOperationEnd(object Operation)
        {
            if (m_OnOperationEndDelegate != null)
                m_OnOperationEndDelegate(Operation);
        }

        public void OnToolCancel(object Tool)
        {
            if (m_OnToolCancelDelegate != null)
                m_OnToolCancelDelegate(Tool);
        }

        public void OnStepBack()
        {
            if (m_OnStepBackDelegate != null)
                m_OnStepBackDelegate();
        }

        public void OnMultiStepBack()
        {
            if (m_OnMultiStepBackDelegate != null)
                m_OnMultiStepBackDelegate();
        }

        public void OnSimulateToolPathItem(object Operation, int ItemIndex)
        {
            if (m_OnSimulateToolPathItemDelegate != null)
                m_OnSimulateToolPathItemDelegate(Operation, ItemIndex);
        }
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IStockAutomationEvents_EventProvider
    {
        event _IStockAutomationEvents_OnCalculationStartEventHandler _IStockAutomationEvents_Event.OnCalculationStart { add { add_OnCalculationStart(value); } remove { remove_OnCalculationStart(value); } }
        event _IStockAutomationEvents_OnCalculationEndEventHandler _IStockAutomationEvents_Event.OnCalculationEnd { add { add_OnCalculationEnd(value); } remove { remove_OnCalculationEnd(value); } }
        event _IStockAutomationEvents_OnCalculationAbortEventHandler _IStockAutomationEvents_Event.OnCalculationAbort { add { add_OnCalculationAbort(value); } remove { remove_OnCalculationAbort(value); } }
        event _IStockAutomationEvents_OnCalculationErrorEventHandler _IStockAutomationEvents_Event.OnCalculationError { add { add_OnCalculationError(value); } remove { remove_OnCalculationError(value); } }
        event _IStockAutomationEvents_OnCalculationProgressEventHandler _IStockAutomationEvents_Event.OnCalculationProgress { add { add_OnCalculationProgress(value); } remove { remove_OnCalculationProgress(value); } }
        event _IStockAutomationEvents_OnNeedsRecalculationEventHandler _IStockAutomationEvents_Event.OnNeedsRecalculation { add { add_OnNeedsRecalculation(value); } remove { remove_OnNeedsRecalculation(value); } }
        event _IStockAutomationEvents_OnModeChangeEventHandler _IStockAutomationEvents_Event.OnModeChange { add { add_OnModeChange(value); } remove { remove_OnModeChange(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // Unlike the generated provider, where Finalize is the finalizer, this stub's private
            // Finalize runs only on a direct call and never when the object is collected.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IStockAutomationEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IStockAutomationEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IStockAutomationEvents_SinkHelper : _IStockAutomationEvents
    {
        public int m_dwCookie;
        public _IStockAutomationEvents_OnCalculationStartEventHandler m_OnCalculationStartDelegate;
        public _IStockAutomationEvents_OnCalculationEndEventHandler m_OnCalculationEndDelegate;
        public _IStockAutomationEvents_OnCalculationAbortEventHandler m_OnCalculationAbortDelegate;
        public _IStockAutomationEvents_OnCalculationErrorEventHandler m_OnCalculationErrorDelegate;
        public _IStockAutomationEvents_OnCalculationProgressEventHandler m_OnCalculationProgressDelegate;
        public _IStockAutomationEvents_OnNeedsRecalculationEventHandler m_OnNeedsRecalculationDelegate;
        public _IStockAutomationEvents_OnModeChangeEventHandler m_OnModeChangeDelegate;

        internal _IStockAutomationEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnCalculationStart(object Operation)
        {
            if (m_OnCalculationStartDelegate != null)
                m_OnCalculationStartDelegate(Operation);
        }

        public void OnCalculationEnd(object Operation)
        {
            if (m_OnCalculationEndDelegate != null)
                m_OnCalculationEndDelegate(Operation);
        }

        public void OnCalculationAbort(object Operation)
        {
            if (m_OnCalculationAbortDelegate != null)
                m_OnCalculationAbortDelegate(Operation);
        }

        public void OnCalculationError(object Operation)
        {
            if (m_OnCalculationErrorDelegate != null)
                m_OnCalculationErrorDelegate(Operation);
        }

        public void OnCalculationProgress(object Operation, int Progress)
        {
            if (m_OnCalculationProgressDelegate != null)
                m_OnCalculationProgressDelegate(Operation, Progress);
        }

        public void OnNeedsRecalculation(object Operation)
        {
            if (m_OnNeedsRecalculationDelegate != null)
                m_OnNeedsRecalculationDelegate(Operation);
        }

        public void OnModeChange(ref bool isEnabled)
        {
            if (m_OnModeChangeDelegate != null)
                m_OnModeChangeDelegate(ref isEnabled);
        }
    }
}

namespace EspritCommands
{
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IAddInEvents_EventProvider
    {
        event _IAddInEvents_OnCommandEventHandler _IAddInEvents_Event.OnCommand { add { add_OnCommand(value); } remove { remove_OnCommand(value); } }
        event _IAddInEvents_OnCommandUIEventHandler _IAddInEvents_Event.OnCommandUI { add { add_OnCommandUI(value); } remove { remove_OnCommandUI(value); } }
        event _IAddInEvents_OnContextHelpEventHandler _IAddInEvents_Event.OnContextHelp { add { add_OnContextHelp(value); } remove { remove_OnContextHelp(value); } }
    }
    // Sink of _IAddInEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IAddInEvents_SinkHelper : _IAddInEvents
    {
        public int m_dwCookie;
        public _IAddInEvents_OnCommandEventHandler m_OnCommandDelegate;
        public _IAddInEvents_OnCommandUIEventHandler m_OnCommandUIDelegate;
        public _IAddInEvents_OnContextHelpEventHandler m_OnContextHelpDelegate;

        internal _IAddInEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnCommand(int Cookie, int UserId)
        {
            if (m_OnCommandDelegate != null)
                m_OnCommandDelegate(Cookie, UserId);
        }

        public void OnCommandUI(int Cookie, int UserId, ref bool Enabled, ref bool Checked)
        {
            if (m_OnCommandUIDelegate != null)
                m_OnCommandUIDelegate(Cookie, UserId, ref Enabled, ref Checked);
        }

        public void OnContextHelp(int Cookie, int UserId)
        {
            if (m_OnContextHelpDelegate != null)
                m_OnContextHelpDelegate(Cookie, UserId);
        }
    }
}

namespace ValvaFen
{
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _IParameterEvents_EventProvider : _IParameterEvents_Event
    {
        private WeakReference m_wkConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;
        event _IParameterEvents_OnModifyEventHandler _IParameterEvents_Event.OnModify { add { add_OnModify(value); } remove { remove_OnModify(value); } }
        event _IParameterEvents_OnUpdateEventHandler _IParameterEvents_Event.OnUpdate { add { add_OnUpdate(value); } remove { remove_OnUpdate(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // This private, non-virtual Finalize hides Object.Finalize, so the garbage collector
            // never runs it. The importer-generated provider overrides Object.Finalize and runs
            // this cleanup on collection as well.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IParameterEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _IParameterEvents: forwards each call to the delegate its provider set.
    public sealed partial class _IParameterEvents_SinkHelper : _IParameterEvents
    {
        public int m_dwCookie;
        public _IParameterEvents_OnModifyEventHandler m_OnModifyDelegate;
        public _IParameterEvents_OnUpdateEventHandler m_OnUpdateDelegate;
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _ITechnologyEvents_EventProvider : _ITechnologyEvents_Event
    {
        event _ITechnologyEvents_OnModifyEventHandler _ITechnologyEvents_Event.OnModify { add { add_OnModify(value); } remove { remove_OnModify(value); } }
        event _ITechnologyEvents_OnCYBERIOPageCommandEventHandler _ITechnologyEvents_Event.OnCYBERIOPageCommand { add { add_OnCYBERIOPageCommand(value); } remove { remove_OnCYBERIOPageCommand(value); } }
        event _ITechnologyEvents_OnCYBERIOItemCommandEventHandler _ITechnologyEvents_Event.OnCYBERIOItemCommand { add { add_OnCYBERIOItemCommand(value); } remove { remove_OnCYBERIOItemCommand(value); } }
        event _ITechnologyEvents_OnExpressionEventHandler _ITechnologyEvents_Event.OnExpression { add { add_OnExpression(value); } remove { remove_OnExpression(value); } }
        event _ITechnologyEvents_OnBeforeCtrlSetDataEventHandler _ITechnologyEvents_Event.OnBeforeCtrlSetData { add { add_OnBeforeCtrlSetData(value); } remove { remove_OnBeforeCtrlSetData(value); } }
        event _ITechnologyEvents_OnDigitizeEventHandler _ITechnologyEvents_Event.OnDigitize { add { add_OnDigitize(value); } remove { remove_OnDigitize(value); } }
        event _ITechnologyEvents_OnShutdownEventHandler _ITechnologyEvents_Event.OnShutdown { add { add_OnShutdown(value); } remove { remove_OnShutdown(value); } }
        event _ITechnologyEvents_OnLoadToolEventHandler _ITechnologyEvents_Event.OnLoadTool { add { add_OnLoadTool(value); } remove { remove_OnLoadTool(value); } }
        event _ITechnologyEvents_OnFeedSpeedEventHandler _ITechnologyEvents_Event.OnFeedSpeed { add { add_OnFeedSpeed(value); } remove { remove_OnFeedSpeed(value); } }
        event _ITechnologyEvents_OnDataValidationEventHandler _ITechnologyEvents_Event.OnDataValidation { add { add_OnDataValidation(value); } remove { remove_OnDataValidation(value); } }
        event _ITechnologyEvents_OnGetToolEventHandler _ITechnologyEvents_Event.OnGetTool { add { add_OnGetTool(value); } remove { remove_OnGetTool(value); } }
        event _ITechnologyEvents_OnSetToolEventHandler _ITechnologyEvents_Event.OnSetTool { add { add_OnSetTool(value); } remove { remove_OnSetTool(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // In this stub, the runtime never invokes Finalize on collection because the method is
            // private and does not override Object.Finalize. The generated provider's Finalize
            // does override it.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_ITechnologyEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _ITechnologyEvents: forwards each call to the delegate its provider set.
    public sealed partial class _ITechnologyEvents_SinkHelper : _ITechnologyEvents
    {
        public int m_dwCookie;
        public _ITechnologyEvents_OnModifyEventHandler m_OnModifyDelegate;
        public _ITechnologyEvents_OnCYBERIOPageCommandEventHandler m_OnCYBERIOPageCommandDelegate;
        public _ITechnologyEvents_OnCYBERIOItemCommandEventHandler m_OnCYBERIOItemCommandDelegate;
        public _ITechnologyEvents_OnExpressionEventHandler m_OnExpressionDelegate;
        public _ITechnologyEvents_OnBeforeCtrlSetDataEventHandler m_OnBeforeCtrlSetDataDelegate;
        public _ITechnologyEvents_OnDigitizeEventHandler m_OnDigitizeDelegate;
        public _ITechnologyEvents_OnShutdownEventHandler m_OnShutdownDelegate;
        public _ITechnologyEvents_OnLoadToolEventHandler m_OnLoadToolDelegate;
        public _ITechnologyEvents_OnFeedSpeedEventHandler m_OnFeedSpeedDelegate;
        public _ITechnologyEvents_OnDataValidationEventHandler m_OnDataValidationDelegate;
        public _ITechnologyEvents_OnGetToolEventHandler m_OnGetToolDelegate;
        public _ITechnologyEvents_OnSetToolEventHandler m_OnSetToolDelegate;
    }
    // Its events, as its _Event interface declares them, go to its add_/remove_ methods.
    internal sealed partial class _ITechnologyUtilityEvents_EventProvider : _ITechnologyUtilityEvents_Event
    {
        private WeakReference m_wkConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;
        event _ITechnologyUtilityEvents_OnGetToolsEventHandler _ITechnologyUtilityEvents_Event.OnGetTools { add { add_OnGetTools(value); } remove { remove_OnGetTools(value); } }
        event _ITechnologyUtilityEvents_OnGetMaterialsEventHandler _ITechnologyUtilityEvents_Event.OnGetMaterials { add { add_OnGetMaterials(value); } remove { remove_OnGetMaterials(value); } }
        event _ITechnologyUtilityEvents_OnGetTurretsEventHandler _ITechnologyUtilityEvents_Event.OnGetTurrets { add { add_OnGetTurrets(value); } remove { remove_OnGetTurrets(value); } }
        event _ITechnologyUtilityEvents_OnGetStationsEventHandler _ITechnologyUtilityEvents_Event.OnGetStations { add { add_OnGetStations(value); } remove { remove_OnGetStations(value); } }
        event _ITechnologyUtilityEvents_OnGetSpindlesEventHandler _ITechnologyUtilityEvents_Event.OnGetSpindles { add { add_OnGetSpindles(value); } remove { remove_OnGetSpindles(value); } }
        event _ITechnologyUtilityEvents_OnGetNumberOfHeadEventHandler _ITechnologyUtilityEvents_Event.OnGetNumberOfHead { add { add_OnGetNumberOfHead(value); } remove { remove_OnGetNumberOfHead(value); } }
        event _ITechnologyUtilityEvents_OnPageMenuEventHandler _ITechnologyUtilityEvents_Event.OnPageMenu { add { add_OnPageMenu(value); } remove { remove_OnPageMenu(value); } }
        event _ITechnologyUtilityEvents_OnGetUnitEventHandler _ITechnologyUtilityEvents_Event.OnGetUnit { add { add_OnGetUnit(value); } remove { remove_OnGetUnit(value); } }
        event _ITechnologyUtilityEvents_OnItemMenuEventHandler _ITechnologyUtilityEvents_Event.OnItemMenu { add { add_OnItemMenu(value); } remove { remove_OnItemMenu(value); } }
        event _ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler _ITechnologyUtilityEvents_Event.OnGetTypeOfCuts { add { add_OnGetTypeOfCuts(value); } remove { remove_OnGetTypeOfCuts(value); } }
        event _ITechnologyUtilityEvents_OnGetDefaultsEventHandler _ITechnologyUtilityEvents_Event.OnGetDefaults { add { add_OnGetDefaults(value); } remove { remove_OnGetDefaults(value); } }
        event _ITechnologyUtilityEvents_OnEditEventHandler _ITechnologyUtilityEvents_Event.OnEdit { add { add_OnEdit(value); } remove { remove_OnEdit(value); } }
        event _ITechnologyUtilityEvents_OnShutdownEventHandler _ITechnologyUtilityEvents_Event.OnShutdown { add { add_OnShutdown(value); } remove { remove_OnShutdown(value); } }
        event _ITechnologyUtilityEvents_OnConfigEventHandler _ITechnologyUtilityEvents_Event.OnConfig { add { add_OnConfig(value); } remove { remove_OnConfig(value); } }
        event _ITechnologyUtilityEvents_OnExpressionBuilderEventHandler _ITechnologyUtilityEvents_Event.OnExpressionBuilder { add { add_OnExpressionBuilder(value); } remove { remove_OnExpressionBuilder(value); } }
        event _ITechnologyUtilityEvents_OnFileDirectoryEventHandler _ITechnologyUtilityEvents_Event.OnFileDirectory { add { add_OnFileDirectory(value); } remove { remove_OnFileDirectory(value); } }
        event _ITechnologyUtilityEvents_OnExpressionDebugEventHandler _ITechnologyUtilityEvents_Event.OnExpressionDebug { add { add_OnExpressionDebug(value); } remove { remove_OnExpressionDebug(value); } }
        event _ITechnologyUtilityEvents_AfterOpenTechnologyFileEventHandler _ITechnologyUtilityEvents_Event.AfterOpenTechnologyFile { add { add_AfterOpenTechnologyFile(value); } remove { remove_AfterOpenTechnologyFile(value); } }
        event _ITechnologyUtilityEvents_OnGetSteadyRestsEventHandler _ITechnologyUtilityEvents_Event.OnGetSteadyRests { add { add_OnGetSteadyRests(value); } remove { remove_OnGetSteadyRests(value); } }
        event _ITechnologyUtilityEvents_OnGetDefaultCaptionsEventHandler _ITechnologyUtilityEvents_Event.OnGetDefaultCaptions { add { add_OnGetDefaultCaptions(value); } remove { remove_OnGetDefaultCaptions(value); } }
        event _ITechnologyUtilityEvents_OnGetMachineModeEventHandler _ITechnologyUtilityEvents_Event.OnGetMachineMode { add { add_OnGetMachineMode(value); } remove { remove_OnGetMachineMode(value); } }
        event _ITechnologyUtilityEvents_OnBeforeRebuildEventHandler _ITechnologyUtilityEvents_Event.OnBeforeRebuild { add { add_OnBeforeRebuild(value); } remove { remove_OnBeforeRebuild(value); } }
        event _ITechnologyUtilityEvents_OnFeedSpeedEventHandler _ITechnologyUtilityEvents_Event.OnFeedSpeed { add { add_OnFeedSpeed(value); } remove { remove_OnFeedSpeed(value); } }
        event _ITechnologyUtilityEvents_OnFormatValueEventHandler _ITechnologyUtilityEvents_Event.OnFormatValue { add { add_OnFormatValue(value); } remove { remove_OnFormatValue(value); } }
        event _ITechnologyUtilityEvents_OnInitializeCompleteEventHandler _ITechnologyUtilityEvents_Event.OnInitializeComplete { add { add_OnInitializeComplete(value); } remove { remove_OnInitializeComplete(value); } }
        // Dispose calls this: unadvise every sink and release the connection point.
        private void Finalize()
        {
            // This private Finalize is never run by the garbage collector, unlike the
            // importer-generated provider's, which overrides Object.Finalize. In this stub, the
            // connection point is released only on an explicit call.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_ITechnologyUtilityEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
    // Sink of _ITechnologyUtilityEvents: forwards each call to the delegate its provider set.
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _ITechnologyUtilityEvents_SinkHelper : _ITechnologyUtilityEvents
    {
        public int m_dwCookie;
        public _ITechnologyUtilityEvents_OnGetToolsEventHandler m_OnGetToolsDelegate;
        public _ITechnologyUtilityEvents_OnGetMaterialsEventHandler m_OnGetMaterialsDelegate;
        public _ITechnologyUtilityEvents_OnGetTurretsEventHandler m_OnGetTurretsDelegate;
        public _ITechnologyUtilityEvents_OnGetStationsEventHandler m_OnGetStationsDelegate;
        public _ITechnologyUtilityEvents_OnGetSpindlesEventHandler m_OnGetSpindlesDelegate;
        public _ITechnologyUtilityEvents_OnGetNumberOfHeadEventHandler m_OnGetNumberOfHeadDelegate;
        public _ITechnologyUtilityEvents_OnPageMenuEventHandler m_OnPageMenuDelegate;
        public _ITechnologyUtilityEvents_OnGetUnitEventHandler m_OnGetUnitDelegate;
        public _ITechnologyUtilityEvents_OnItemMenuEventHandler m_OnItemMenuDelegate;
        public _ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler m_OnGetTypeOfCutsDelegate;
        public _ITechnologyUtilityEvents_OnGetDefaultsEventHandler m_OnGetDefaultsDelegate;
        public _ITechnologyUtilityEvents_OnEditEventHandler m_OnEditDelegate;
        public _ITechnologyUtilityEvents_OnShutdownEventHandler m_OnShutdownDelegate;
        public _ITechnologyUtilityEvents_OnConfigEventHandler m_OnConfigDelegate;
        public _ITechnologyUtilityEvents_OnExpressionBuilderEventHandler m_OnExpressionBuilderDelegate;
        public _ITechnologyUtilityEvents_OnFileDirectoryEventHandler m_OnFileDirectoryDelegate;
        public _ITechnologyUtilityEvents_OnExpressionDebugEventHandler m_OnExpressionDebugDelegate;
        public _ITechnologyUtilityEvents_AfterOpenTechnologyFileEventHandler m_AfterOpenTechnologyFileDelegate;
        public _ITechnologyUtilityEvents_OnGetSteadyRestsEventHandler m_OnGetSteadyRestsDelegate;
        public _ITechnologyUtilityEvents_OnGetDefaultCaptionsEventHandler m_OnGetDefaultCaptionsDelegate;
        public _ITechnologyUtilityEvents_OnGetMachineModeEventHandler m_OnGetMachineModeDelegate;
        public _ITechnologyUtilityEvents_OnBeforeRebuildEventHandler m_OnBeforeRebuildDelegate;
        public _ITechnologyUtilityEvents_OnFeedSpeedEventHandler m_OnFeedSpeedDelegate;
        public _ITechnologyUtilityEvents_OnFormatValueEventHandler m_OnFormatValueDelegate;
        public _ITechnologyUtilityEvents_OnInitializeCompleteEventHandler m_OnInitializeCompleteDelegate;

        internal _ITechnologyUtilityEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }

        public void OnGetTools(object pIDispatch, int ClCode, ref System.Array Tools)
        {
            if (m_OnGetToolsDelegate != null)
                m_OnGetToolsDelegate(pIDispatch, ClCode, ref Tools);
        }

        public void OnGetMaterials(object pIDispatch, ref System.Array Materials)
        {
            if (m_OnGetMaterialsDelegate != null)
                m_OnGetMaterialsDelegate(pIDispatch, ref Materials);
        }

        public void OnGetTurrets(object pIDispatch, ref System.Array Turrets)
        {
            if (m_OnGetTurretsDelegate != null)
                m_OnGetTurretsDelegate(pIDispatch, ref Turrets);
        }

        public void OnGetStations(object pIDispatch, string Turret, ref System.Array Stations)
        {
            if (m_OnGetStationsDelegate != null)
                m_OnGetStationsDelegate(pIDispatch, Turret, ref Stations);
        }

        public void OnGetSpindles(object pIDispatch, ref System.Array Spindles)
        {
            if (m_OnGetSpindlesDelegate != null)
                m_OnGetSpindlesDelegate(pIDispatch, ref Spindles);
        }

        public void OnGetNumberOfHead(object pIDispatch, ref int NumberOfHead)
        {
            if (m_OnGetNumberOfHeadDelegate != null)
                m_OnGetNumberOfHeadDelegate(pIDispatch, ref NumberOfHead);
        }

        public void OnPageMenu(object pIDispatch)
        {
            if (m_OnPageMenuDelegate != null)
                m_OnPageMenuDelegate(pIDispatch);
        }

        public void OnGetUnit(object pIDispatch, ref EspritConstants.espUnitType Unit)
        {
            if (m_OnGetUnitDelegate != null)
                m_OnGetUnitDelegate(pIDispatch, ref Unit);
        }

        public void OnItemMenu(object pIDispatch, int ClCode)
        {
            if (m_OnItemMenuDelegate != null)
                m_OnItemMenuDelegate(pIDispatch, ClCode);
        }

        public void OnGetTypeOfCuts(object pIDispatch, ref System.Array TypeOfCuts)
        {
            if (m_OnGetTypeOfCutsDelegate != null)
                m_OnGetTypeOfCutsDelegate(pIDispatch, ref TypeOfCuts);
        }

        public void OnGetDefaults(object Technology)
        {
            if (m_OnGetDefaultsDelegate != null)
                m_OnGetDefaultsDelegate(Technology);
        }

        public void OnEdit(object Technology, EspritConstants.espTechEditType TechEditType, ref bool Override, ref int ResultCode)
        {
            if (m_OnEditDelegate != null)
                m_OnEditDelegate(Technology, TechEditType, ref Override, ref ResultCode);
        }

        public void OnShutdown(object Technology, int ResultCode)
        {
            if (m_OnShutdownDelegate != null)
                m_OnShutdownDelegate(Technology, ResultCode);
        }

        public void OnConfig(bool RetrieveData, ref bool pShowIcon, ref bool pShowCustom, ref bool pShowExprBuilderBtn)
        {
            if (m_OnConfigDelegate != null)
                m_OnConfigDelegate(RetrieveData, ref pShowIcon, ref pShowCustom, ref pShowExprBuilderBtn);
        }

        public void OnExpressionBuilder(int ClCode, ref string Expr)
        {
            if (m_OnExpressionBuilderDelegate != null)
                m_OnExpressionBuilderDelegate(ClCode, ref Expr);
        }

        public void OnFileDirectory(ref string Directory)
        {
            if (m_OnFileDirectoryDelegate != null)
                m_OnFileDirectoryDelegate(ref Directory);
        }

        public void OnExpressionDebug(int ClCode, ref string Expr)
        {
            if (m_OnExpressionDebugDelegate != null)
                m_OnExpressionDebugDelegate(ClCode, ref Expr);
        }

        public void AfterOpenTechnologyFile(object Technology)
        {
            if (m_AfterOpenTechnologyFileDelegate != null)
                m_AfterOpenTechnologyFileDelegate(Technology);
        }

        public void OnGetSteadyRests(object pIDispatch, ref System.Array SteadyRests)
        {
            if (m_OnGetSteadyRestsDelegate != null)
                m_OnGetSteadyRestsDelegate(pIDispatch, ref SteadyRests);
        }

        public void OnGetDefaultCaptions(object pIDispatch, ref System.Array Captions)
        {
            if (m_OnGetDefaultCaptionsDelegate != null)
                m_OnGetDefaultCaptionsDelegate(pIDispatch, ref Captions);
        }

        public void OnGetMachineMode(object pIDispatch, ref EspritConstants.espMachiningMode MachineMode)
        {
            if (m_OnGetMachineModeDelegate != null)
                m_OnGetMachineModeDelegate(pIDispatch, ref MachineMode);
        }

        public void OnBeforeRebuild(object Technology)
        {
            if (m_OnBeforeRebuildDelegate != null)
                m_OnBeforeRebuildDelegate(Technology);
        }

        public void OnFeedSpeed(object Technology, int ClCode, EspritConstants.espTechEditType TechEditType)
        {
            if (m_OnFeedSpeedDelegate != null)
                m_OnFeedSpeedDelegate(Technology, ClCode, TechEditType);
        }

        public void OnFormatValue(int ClCode, object Value, ref string FormattedValue)
        {
            if (m_OnFormatValueDelegate != null)
                m_OnFormatValueDelegate(ClCode, Value, ref FormattedValue);
        }

        public void OnInitializeComplete(object Technology)
        {
            if (m_OnInitializeCompleteDelegate != null)
                m_OnInitializeCompleteDelegate(Technology);
        }
    }
}
