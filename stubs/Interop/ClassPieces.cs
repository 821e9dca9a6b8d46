// Stand-in for the CAM host's API: the members that the given coclass wrappers of the interop
// folders lack for the interfaces and events this library completes. They stay external: these
// wrappers stand for the host's own COM objects, which cannot be created here.
using System;
using System.Collections;
using System.Runtime.InteropServices;
using EspritConstants;
using EspritGeometryBase;

namespace EspritSimulation
{
    // 027_EspritSimulation/src/FullSimuClass.cs
    public partial class FullSimuClass
    {
        public virtual extern event _ISimuEvents_OnActivateToolEventHandler OnActivateTool;
        public virtual extern event _ISimuEvents_OnAxisLimitsExceededEventHandler OnAxisLimitsExceeded;
        public virtual extern event _ISimuEvents_OnCollisionEventHandler OnCollision;
        public virtual extern event _ISimuEvents_OnFeedArcEventHandler OnFeedArc;
        public virtual extern event _ISimuEvents_OnFeedSegmentEventHandler OnFeedSegment;
        public virtual extern event _ISimuEvents_OnRapidSegmentEventHandler OnRapidSegment;
        public virtual extern event _ISimuEvents_OnSelectToolEventHandler OnSelectTool;
    }

    // 027_EspritSimulation/src/Rapid3SimuClass.cs
    public partial class Rapid3SimuClass
    {
        public virtual extern event _ISimuEvents_OnActivateToolEventHandler OnActivateTool;
        public virtual extern event _ISimuEvents_OnAxisLimitsExceededEventHandler OnAxisLimitsExceeded;
        public virtual extern event _ISimuEvents_OnCollisionEventHandler OnCollision;
        public virtual extern event _ISimuEvents_OnFeedArcEventHandler OnFeedArc;
        public virtual extern event _ISimuEvents_OnFeedSegmentEventHandler OnFeedSegment;
        public virtual extern event _ISimuEvents_OnRapidSegmentEventHandler OnRapidSegment;
        public virtual extern event _ISimuEvents_OnSelectToolEventHandler OnSelectTool;
    }

    // 027_EspritSimulation/src/Rapid45SimuClass.cs
    public partial class Rapid45SimuClass
    {
        public virtual extern event _ISimuEvents_OnActivateToolEventHandler OnActivateTool;
        public virtual extern event _ISimuEvents_OnAxisLimitsExceededEventHandler OnAxisLimitsExceeded;
        public virtual extern event _ISimuEvents_OnCollisionEventHandler OnCollision;
        public virtual extern event _ISimuEvents_OnFeedArcEventHandler OnFeedArc;
        public virtual extern event _ISimuEvents_OnFeedSegmentEventHandler OnFeedSegment;
        public virtual extern event _ISimuEvents_OnRapidSegmentEventHandler OnRapidSegment;
        public virtual extern event _ISimuEvents_OnSelectToolEventHandler OnSelectTool;
    }

}

namespace EspritFeatures
{
    // 031_EspritFeatures/src/ComBridgeClass.cs
    public partial class ComBridgeClass
    {
        public virtual extern event _IOnModifyEvent_OnBeforeModifyEventHandler OnBeforeModify;
        public virtual extern event _IOnModifyEvent_OnModifyEventHandler OnModify;
    }

    // 031_EspritFeatures/src/ComBridgeClass.cs
    public partial class ComBridgesClass
    {
        public virtual extern event _IOnModifyEvent_OnBeforeModifyEventHandler OnBeforeModify;
        public virtual extern event _IOnModifyEvent_OnModifyEventHandler OnModify;
    }

}

namespace Esprit
{
    // 063_Esprit/src/Esprit1.cs
    public partial class MillMachineSetupClass
    {
        public virtual extern event _IMachineSetupEvents_OnModifyEventHandler OnModify;
    }

    // 063_Esprit/src/Esprit1.cs
    public partial class NCCodeClass
    {
        public virtual extern event _INCCodeEvents_OnCreateNCOutputEventHandler OnCreateNCOutput;
        public virtual extern event _INCCodeEvents_OnExecuteEventHandler OnExecute;
    }

    // 063_Esprit/src/GUIClass.cs
    public partial class GUIClass
    {
        public virtual extern event _IGUIEvents_BeforeWorkCoordinateEditEventHandler BeforeWorkCoordinateEdit;
    }

    // 063_Esprit/src/GraphicsCollectionClass.cs
    public partial class GraphicsCollectionClass
    {
        public virtual extern event _IGraphicEvents_OnCreateEventHandler OnCreate;
        public virtual extern event _IGraphicEvents_OnDeleteEventHandler OnDelete;
        public virtual extern event _IGraphicEvents_OnFiredProgrammableEventEventHandler OnFiredProgrammableEvent;
        public virtual extern event _IGraphicEvents_OnModifyEventHandler OnModify;
    }

    // 063_Esprit/src/GroupClass.cs
    public partial class GroupClass
    {
        public virtual extern event _IGroupEvents_AfterDeleteEventHandler AfterDelete;
        public virtual extern event _IGroupEvents_BeforeDeleteEventHandler BeforeDelete;
        public virtual extern event _IGroupEvents_OnAddEventHandler OnAdd;
        public virtual extern event _IGroupEvents_OnChangedEventHandler OnChanged;
        public virtual extern event _IGroupEvents_OnRemoveEventHandler OnRemove;
    }

    // 063_Esprit/src/Interop.Esprit.2.cs
    public partial class ApplicationClass
    {
        public virtual extern event _IApplicationEvents_AfterCommandRunEventHandler AfterCommandRun;
        public virtual extern event _IApplicationEvents_AfterDocumentCloseEventHandler AfterDocumentClose;
        public virtual extern event _IApplicationEvents_AfterDocumentOpenEventHandler AfterDocumentOpen;
        public virtual extern event _IApplicationEvents_AfterNewDocumentOpenEventHandler AfterNewDocumentOpen;
        public virtual extern event _IApplicationEvents_AfterTemplateOpenEventHandler AfterTemplateOpen;
        public virtual extern event _IApplicationEvents_AfterToolBarResetEventHandler AfterToolBarReset;
        public virtual extern event _IApplicationEvents_BeforeCommandRunEventHandler BeforeCommandRun;
        public virtual extern event _IApplicationEvents_BeforeHelpDisplayedEventHandler BeforeHelpDisplayed;
        public virtual extern event _IApplicationEvents_BeforePromptDisplayedEventHandler BeforePromptDisplayed;
        public virtual extern event _IApplicationEvents_BeforeQuitEventHandler BeforeQuit;
        public virtual extern event _IApplicationEvents_BeforeToolTipDisplayedEventHandler BeforeToolTipDisplayed;
        public virtual extern event _IApplicationEvents_OnErrorEventHandler OnError;
        public virtual extern event _IApplicationEvents_OnMessageBoxEventHandler OnMessageBox;
    }

    // 063_Esprit/src/Interop.Esprit.2.cs
    public partial class CadFilesClass
    {
        public virtual extern event _ICadFilesEvents_AfterRemoveEventHandler AfterRemove;
        public virtual extern event _ICadFilesEvents_AfterUpdateEventHandler AfterUpdate;
        public virtual extern event _ICadFilesEvents_BeforeRemoveEventHandler BeforeRemove;
        public virtual extern event _ICadFilesEvents_BeforeUpdateEventHandler BeforeUpdate;
        public virtual extern event _ICadFilesEvents_OnCreateEventHandler OnCreate;
        public virtual extern event _ICadFilesEvents_OnModifyEventHandler OnModify;
    }

    // 063_Esprit/src/SyncsClass.cs
    public partial class SyncsClass
    {
        public virtual extern event _ISyncsEvents_OnCreateEventHandler OnCreate;
        public virtual extern event _ISyncsEvents_OnDeleteEventHandler OnDelete;
        public virtual extern event _ISyncsEvents_OnModifyEventHandler OnModify;
        public virtual extern event _ISyncsEvents_OnReorderEventHandler OnReorder;
    }

}
