// Stand-in for the CAM host's API (event interfaces, source interfaces and event delegates): written for the interop folders, whose
// decompiled event providers and sinks name these types without declaring them.
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace EspritSimulation
{
    /// <summary>
    /// Declares, in several namespaces, the COM event surface of a CAM host. It has three kinds of
    /// type: delegate types, one per event; dispatch source interfaces whose methods match those
    /// delegates one-for-one; and _Event interfaces that expose the same callbacks as .NET events.
    /// Each _Event interface names a source interface and an event-provider class through
    /// ComEventInterface. In .NET COM interop, the provider named there is the class that joins a
    /// subscriber's += and -= to the host's connection point. Every type here is only a
    /// declaration, and nothing in these namespaces raises an event.
    /// </summary>
    [ComEventInterface(typeof(_ISimuEvents), typeof(_ISimuEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ISimuEvents_Event
    {
        event _ISimuEvents_OnCollisionEventHandler OnCollision;
        event _ISimuEvents_OnAxisLimitsExceededEventHandler OnAxisLimitsExceeded;
        event _ISimuEvents_OnFeedSegmentEventHandler OnFeedSegment;
        event _ISimuEvents_OnRapidSegmentEventHandler OnRapidSegment;
        event _ISimuEvents_OnFeedArcEventHandler OnFeedArc;
        event _ISimuEvents_OnSelectToolEventHandler OnSelectTool;
        event _ISimuEvents_OnActivateToolEventHandler OnActivateTool;
    }
}

namespace EspritProperties
{
    public delegate void _IAttributeDataEvents_OnValueChangedEventHandler(string Name);
    /// <summary>
    /// Every source interface in these namespaces carries only TypeLibType flags, unlike an
    /// interface produced by a type-library import. An imported one is marked ComImport, with a
    /// Guid and InterfaceType(InterfaceIsIDispatch), and each of its methods has a DispId. Here the
    /// methods have no dispatch IDs, and the type's GUID is generated by the runtime instead of
    /// matching the host's dispinterface.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _IAttributeDataEvents
    {
        void OnValueChanged(string Name);
    }
    [ComEventInterface(typeof(_IAttributeDataEvents), typeof(_IAttributeDataEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IAttributeDataEvents_Event
    {
        event _IAttributeDataEvents_OnValueChangedEventHandler OnValueChanged;
    }
}

namespace EspritTools
{
    public delegate void _IToolEvents_OnCreateEventHandler(object Tool);
    public delegate void _IToolEvents_OnModifyEventHandler(string OldName, int CLCode, object Tool);
    public delegate void _IToolEvents_OnDeleteEventHandler(object Tool);
    public delegate void _IToolEvents_OnReorderEventHandler();
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _IToolEvents
    {
        void OnCreate(object Tool);
        void OnModify(string OldName, int CLCode, object Tool);
        void OnDelete(object Tool);
        void OnReorder();
    }
    [ComEventInterface(typeof(_IToolEvents), typeof(_IToolEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IToolEvents_Event
    {
        event _IToolEvents_OnCreateEventHandler OnCreate;
        event _IToolEvents_OnModifyEventHandler OnModify;
        event _IToolEvents_OnDeleteEventHandler OnDelete;
        event _IToolEvents_OnReorderEventHandler OnReorder;
    }
}

namespace EspritGeometry
{
    public delegate void _IOnModifyEvent_OnBeforeModifyEventHandler();
    public delegate void _IOnModifyEvent_OnModifyEventHandler();
    [ComEventInterface(typeof(EspritGeometryBase._IOnModifyEvent), typeof(_IOnModifyEvent_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IOnModifyEvent_Event
    {
        event _IOnModifyEvent_OnBeforeModifyEventHandler OnBeforeModify;
        event _IOnModifyEvent_OnModifyEventHandler OnModify;
    }
}

namespace Esprit
{
    [ComEventInterface(typeof(_IGroupEvents), typeof(_IGroupEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IGroupEvents_Event
    {
        event _IGroupEvents_BeforeDeleteEventHandler BeforeDelete;
        event _IGroupEvents_AfterDeleteEventHandler AfterDelete;
        event _IGroupEvents_OnChangedEventHandler OnChanged;
        event _IGroupEvents_OnRemoveEventHandler OnRemove;
        event _IGroupEvents_OnAddEventHandler OnAdd;
    }
    public delegate void _ISyncsEvents_OnReorderEventHandler();
    public delegate void _ISyncsEvents_OnCreateEventHandler(object Sync);
    public delegate void _ISyncsEvents_OnDeleteEventHandler(object Sync);
    public delegate void _ISyncsEvents_OnModifyEventHandler(object Sync);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _ISyncsEvents
    {
        void OnReorder();
        void OnCreate(object Sync);
        void OnDelete(object Sync);
        void OnModify(object Sync);
    }
    [ComEventInterface(typeof(_ISyncsEvents), typeof(_ISyncsEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ISyncsEvents_Event
    {
        event _ISyncsEvents_OnReorderEventHandler OnReorder;
        event _ISyncsEvents_OnCreateEventHandler OnCreate;
        event _ISyncsEvents_OnDeleteEventHandler OnDelete;
        event _ISyncsEvents_OnModifyEventHandler OnModify;
    }
    public delegate void _IApplicationEvents_AfterCommandRunEventHandler(int CommandID, int AuxID);
    public delegate void _IApplicationEvents_BeforeQuitEventHandler();
    public delegate void _IApplicationEvents_BeforeCommandRunEventHandler(int CommandID, int AuxID, ref bool bOverride);
    public delegate void _IApplicationEvents_AfterDocumentOpenEventHandler(string FileName);
    public delegate void _IApplicationEvents_AfterNewDocumentOpenEventHandler();
    public delegate void _IApplicationEvents_AfterTemplateOpenEventHandler(string FileName);
    public delegate void _IApplicationEvents_AfterDocumentCloseEventHandler();
    public delegate void _IApplicationEvents_OnErrorEventHandler(int ErrorNumber, string Description);
    public delegate void _IApplicationEvents_OnMessageBoxEventHandler(string Message, int Style, ref int Result, ref bool bOverride);
    public delegate void _IApplicationEvents_BeforePromptDisplayedEventHandler(ref string Prompt);
    public delegate void _IApplicationEvents_BeforeHelpDisplayedEventHandler(int HelpContextID, ref bool bOverride);
    public delegate void _IApplicationEvents_BeforeToolTipDisplayedEventHandler(int CommandID, ref string ToolTip);
    public delegate void _IApplicationEvents_AfterToolBarResetEventHandler(string ToolBarName);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _IApplicationEvents
    {
        void AfterCommandRun(int CommandID, int AuxID);
        void BeforeQuit();
        void BeforeCommandRun(int CommandID, int AuxID, ref bool bOverride);
        void AfterDocumentOpen(string FileName);
        void AfterNewDocumentOpen();
        void AfterTemplateOpen(string FileName);
        void AfterDocumentClose();
        void OnError(int ErrorNumber, string Description);
        void OnMessageBox(string Message, int Style, ref int Result, ref bool bOverride);
        void BeforePromptDisplayed(ref string Prompt);
        void BeforeHelpDisplayed(int HelpContextID, ref bool bOverride);
        void BeforeToolTipDisplayed(int CommandID, ref string ToolTip);
        void AfterToolBarReset(string ToolBarName);
    }
    [ComEventInterface(typeof(_IApplicationEvents), typeof(_IApplicationEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IApplicationEvents_Event
    {
        event _IApplicationEvents_AfterCommandRunEventHandler AfterCommandRun;
        event _IApplicationEvents_BeforeQuitEventHandler BeforeQuit;
        event _IApplicationEvents_BeforeCommandRunEventHandler BeforeCommandRun;
        event _IApplicationEvents_AfterDocumentOpenEventHandler AfterDocumentOpen;
        event _IApplicationEvents_AfterNewDocumentOpenEventHandler AfterNewDocumentOpen;
        event _IApplicationEvents_AfterTemplateOpenEventHandler AfterTemplateOpen;
        event _IApplicationEvents_AfterDocumentCloseEventHandler AfterDocumentClose;
        event _IApplicationEvents_OnErrorEventHandler OnError;
        event _IApplicationEvents_OnMessageBoxEventHandler OnMessageBox;
        event _IApplicationEvents_BeforePromptDisplayedEventHandler BeforePromptDisplayed;
        event _IApplicationEvents_BeforeHelpDisplayedEventHandler BeforeHelpDisplayed;
        event _IApplicationEvents_BeforeToolTipDisplayedEventHandler BeforeToolTipDisplayed;
        event _IApplicationEvents_AfterToolBarResetEventHandler AfterToolBarReset;
    }
    public delegate void _ICadFilesEvents_BeforeRemoveEventHandler(object CadFile, ref bool bOverride);
    public delegate void _ICadFilesEvents_AfterRemoveEventHandler(string FileName);
    public delegate void _ICadFilesEvents_BeforeUpdateEventHandler(object CadFile, ref bool bOverride);
    public delegate void _ICadFilesEvents_AfterUpdateEventHandler(object CadFile);
    public delegate void _ICadFilesEvents_OnModifyEventHandler(object CadFile);
    public delegate void _ICadFilesEvents_OnCreateEventHandler(object CadFile);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _ICadFilesEvents
    {
        void BeforeRemove(object CadFile, ref bool bOverride);
        void AfterRemove(string FileName);
        void BeforeUpdate(object CadFile, ref bool bOverride);
        void AfterUpdate(object CadFile);
        void OnModify(object CadFile);
        void OnCreate(object CadFile);
    }
    [ComEventInterface(typeof(_ICadFilesEvents), typeof(_ICadFilesEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ICadFilesEvents_Event
    {
        event _ICadFilesEvents_BeforeRemoveEventHandler BeforeRemove;
        event _ICadFilesEvents_AfterRemoveEventHandler AfterRemove;
        event _ICadFilesEvents_BeforeUpdateEventHandler BeforeUpdate;
        event _ICadFilesEvents_AfterUpdateEventHandler AfterUpdate;
        event _ICadFilesEvents_OnModifyEventHandler OnModify;
        event _ICadFilesEvents_OnCreateEventHandler OnCreate;
    }
    [ComEventInterface(typeof(_IDocumentEvents), typeof(_IDocumentEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IDocumentEvents_Event
    {
        event _IDocumentEvents_AfterDocumentPrintEventHandler AfterDocumentPrint;
        event _IDocumentEvents_AfterDocumentSaveEventHandler AfterDocumentSave;
        event _IDocumentEvents_BeforeDocumentCloseEventHandler BeforeDocumentClose;
        event _IDocumentEvents_BeforeDocumentPrintEventHandler BeforeDocumentPrint;
        event _IDocumentEvents_BeforeDocumentSaveEventHandler BeforeDocumentSave;
        event _IDocumentEvents_OnLeftMouseClickEventHandler OnLeftMouseClick;
        event _IDocumentEvents_OnDocumentMergeEventHandler OnDocumentMerge;
        event _IDocumentEvents_OnMachineModeChangeEventHandler OnMachineModeChange;
        event _IDocumentEvents_OnActiveWorkCoordinateChangedEventHandler OnActiveWorkCoordinateChanged;
        event _IDocumentEvents_OnRefreshEventHandler OnRefresh;
        event _IDocumentEvents_OnDigitizeEventHandler OnDigitize;
        event _IDocumentEvents_OnDigitizeAbortEventHandler OnDigitizeAbort;
        event _IDocumentEvents_OnActiveSelectionSetChangedEventHandler OnActiveSelectionSetChanged;
    }
    [ComEventInterface(typeof(_IGUIEvents), typeof(_IGUIEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IGUIEvents_Event
    {
        event _IGUIEvents_BeforeWorkCoordinateEditEventHandler BeforeWorkCoordinateEdit;
    }
    [ComEventInterface(typeof(_IGraphicEvents), typeof(_IGraphicEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IGraphicEvents_Event
    {
        event _IGraphicEvents_OnCreateEventHandler OnCreate;
        event _IGraphicEvents_OnModifyEventHandler OnModify;
        event _IGraphicEvents_OnDeleteEventHandler OnDelete;
        event _IGraphicEvents_OnFiredProgrammableEventEventHandler OnFiredProgrammableEvent;
    }
    [ComEventInterface(typeof(_IMachineSetupEvents), typeof(_IMachineSetupEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IMachineSetupEvents_Event
    {
        event _IMachineSetupEvents_OnModifyEventHandler OnModify;
    }
    [ComEventInterface(typeof(_INCCodeEvents), typeof(_INCCodeEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _INCCodeEvents_Event
    {
        event _INCCodeEvents_OnExecuteEventHandler OnExecute;
        event _INCCodeEvents_OnCreateNCOutputEventHandler OnCreateNCOutput;
    }
    [ComEventInterface(typeof(_IOperationEvents), typeof(_IOperationEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IOperationEvents_Event
    {
        event _IOperationEvents_OnReorderEventHandler OnReorder;
        event _IOperationEvents_BeforeRebuildEventHandler BeforeRebuild;
        event _IOperationEvents_AfterRebuildEventHandler AfterRebuild;
        event _IOperationEvents_RebuildEventHandler Rebuild;
        event _IOperationEvents_BeforeReorderEventHandler BeforeReorder;
        event _IOperationEvents_AfterReorderEventHandler AfterReorder;
        event _IOperationEvents_ProcessRulesEventHandler ProcessRules;
        event _IOperationEvents_OnToolPathChangedEventHandler OnToolPathChanged;
        event _IOperationEvents_BeforeClfileOutputEventHandler BeforeClfileOutput;
        event _IOperationEvents_AfterClfileOutputEventHandler AfterClfileOutput;
    }
    [ComEventInterface(typeof(_ISelectionSetEvents), typeof(_ISelectionSetEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ISelectionSetEvents_Event
    {
        event _ISelectionSetEvents_OnRemoveEventHandler OnRemove;
        event _ISelectionSetEvents_OnAddEventHandler OnAdd;
        event _ISelectionSetEvents_OnAbortEventHandler OnAbort;
    }
    public delegate void _ISimulationEvents_OnSimulateOperationEventHandler(object Operation);
    public delegate void _ISimulationEvents_OnBeginEventHandler();
    public delegate void _ISimulationEvents_OnEndEventHandler();
    public delegate void _ISimulationEvents_OnStopEventHandler();
    public delegate void _ISimulationEvents_OnPauseEventHandler();
    public delegate void _ISimulationEvents_OnPlayEventHandler();
    public delegate void _ISimulationEvents_OnStepEventHandler();
    public delegate void _ISimulationEvents_OnMultiStepEventHandler();
    public delegate void _ISimulationEvents_OnSimulateToolEventHandler(object Tool);
    public delegate void _ISimulationEvents_AfterBeginEventHandler();
    public delegate void _ISimulationEvents_OnCompleteEventHandler();
    public delegate void _ISimulationEvents_OnOperationStartEventHandler(object Operation);
    public delegate void _ISimulationEvents_OnOperationEndEventHandler(object Operation);
    public delegate void _ISimulationEvents_OnToolCancelEventHandler(object Tool);
    public delegate void _ISimulationEvents_OnStepBackEventHandler();
    public delegate void _ISimulationEvents_OnMultiStepBackEventHandler();
    public delegate void _ISimulationEvents_OnSimulateToolPathItemEventHandler(object Operation, int ItemIndex);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _ISimulationEvents
    {
        void OnSimulateOperation(object Operation);
        void OnBegin();
        void OnEnd();
        void OnStop();
        void OnPause();
        void OnPlay();
        void OnStep();
        void OnMultiStep();
        void OnSimulateTool(object Tool);
        void AfterBegin();
        void OnComplete();
        void OnOperationStart(object Operation);
        void OnOperationEnd(object Operation);
        void OnToolCancel(object Tool);
        void OnStepBack();
        void OnMultiStepBack();
        void OnSimulateToolPathItem(object Operation, int ItemIndex);
    }
    [ComEventInterface(typeof(_ISimulationEvents), typeof(_ISimulationEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ISimulationEvents_Event
    {
        event _ISimulationEvents_OnSimulateOperationEventHandler OnSimulateOperation;
        event _ISimulationEvents_OnBeginEventHandler OnBegin;
        event _ISimulationEvents_OnEndEventHandler OnEnd;
        event _ISimulationEvents_OnStopEventHandler OnStop;
        event _ISimulationEvents_OnPauseEventHandler OnPause;
        event _ISimulationEvents_OnPlayEventHandler OnPlay;
        event _ISimulationEvents_OnStepEventHandler OnStep;
        event _ISimulationEvents_OnMultiStepEventHandler OnMultiStep;
        event _ISimulationEvents_OnSimulateToolEventHandler OnSimulateTool;
        event _ISimulationEvents_AfterBeginEventHandler AfterBegin;
        event _ISimulationEvents_OnCompleteEventHandler OnComplete;
        event _ISimulationEvents_OnOperationStartEventHandler OnOperationStart;
        event _ISimulationEvents_OnOperationEndEventHandler OnOperationEnd;
        event _ISimulationEvents_OnToolCancelEventHandler OnToolCancel;
        event _ISimulationEvents_OnStepBackEventHandler OnStepBack;
        event _ISimulationEvents_OnMultiStepBackEventHandler OnMultiStepBack;
        event _ISimulationEvents_OnSimulateToolPathItemEventHandler OnSimulateToolPathItem;
    }
    public delegate void _IStockAutomationEvents_OnCalculationStartEventHandler(object Operation);
    public delegate void _IStockAutomationEvents_OnCalculationEndEventHandler(object Operation);
    public delegate void _IStockAutomationEvents_OnCalculationAbortEventHandler(object Operation);
    public delegate void _IStockAutomationEvents_OnCalculationErrorEventHandler(object Operation);
    public delegate void _IStockAutomationEvents_OnCalculationProgressEventHandler(object Operation, int Progress);
    public delegate void _IStockAutomationEvents_OnNeedsRecalculationEventHandler(object Operation);
    public delegate void _IStockAutomationEvents_OnModeChangeEventHandler(ref bool isEnabled);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _IStockAutomationEvents
    {
        void OnCalculationStart(object Operation);
        void OnCalculationEnd(object Operation);
        void OnCalculationAbort(object Operation);
        void OnCalculationError(object Operation);
        void OnCalculationProgress(object Operation, int Progress);
        void OnNeedsRecalculation(object Operation);
        void OnModeChange(ref bool isEnabled);
    }
    [ComEventInterface(typeof(_IStockAutomationEvents), typeof(_IStockAutomationEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IStockAutomationEvents_Event
    {
        event _IStockAutomationEvents_OnCalculationStartEventHandler OnCalculationStart;
        event _IStockAutomationEvents_OnCalculationEndEventHandler OnCalculationEnd;
        event _IStockAutomationEvents_OnCalculationAbortEventHandler OnCalculationAbort;
        event _IStockAutomationEvents_OnCalculationErrorEventHandler OnCalculationError;
        event _IStockAutomationEvents_OnCalculationProgressEventHandler OnCalculationProgress;
        event _IStockAutomationEvents_OnNeedsRecalculationEventHandler OnNeedsRecalculation;
        event _IStockAutomationEvents_OnModeChangeEventHandler OnModeChange;
    }
}

namespace EspritCommands
{
    public delegate void _IAddInEvents_OnCommandEventHandler(int Cookie, int UserId);
    public delegate void _IAddInEvents_OnCommandUIEventHandler(int Cookie, int UserId, ref bool Enabled, ref bool Checked);
    public delegate void _IAddInEvents_OnContextHelpEventHandler(int Cookie, int UserId);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _IAddInEvents
    {
        void OnCommand(int Cookie, int UserId);
        void OnCommandUI(int Cookie, int UserId, ref bool Enabled, ref bool Checked);
        void OnContextHelp(int Cookie, int UserId);
    }
    [ComEventInterface(typeof(_IAddInEvents), typeof(_IAddInEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IAddInEvents_Event
    {
        event _IAddInEvents_OnCommandEventHandler OnCommand;
        event _IAddInEvents_OnCommandUIEventHandler OnCommandUI;
        event _IAddInEvents_OnContextHelpEventHandler OnContextHelp;
    }
}

namespace ValvaFen
{
    public delegate void _IParameterEvents_OnModifyEventHandler();
    public delegate void _IParameterEvents_OnUpdateEventHandler(int a);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _IParameterEvents
    {
        void OnModify();
        void OnUpdate(int a);
    }
    [ComEventInterface(typeof(_IParameterEvents), typeof(_IParameterEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _IParameterEvents_Event
    {
        event _IParameterEvents_OnModifyEventHandler OnModify;
        event _IParameterEvents_OnUpdateEventHandler OnUpdate;
    }
    public delegate void _ITechnologyEvents_OnModifyEventHandler(int ClCode, bool byUser, EspritConstants.espTechEditType TechEditType);
    public delegate void _ITechnologyEvents_OnCYBERIOPageCommandEventHandler(EspritConstants.cyberioPageMenuCommand cmd);
    public delegate void _ITechnologyEvents_OnCYBERIOItemCommandEventHandler(EspritConstants.cyberioItemMenuCommand cmd, int ClCode);
    public delegate void _ITechnologyEvents_OnExpressionEventHandler(int ClCode, EspritConstants.espTechEditType EditMode, bool bFromPropertiesDlg, object CurrentValue, string CurrentExpr, string NewExpr, ref bool bOverride, ref bool bCancel);
    public delegate void _ITechnologyEvents_OnBeforeCtrlSetDataEventHandler(int ClCode, ref bool bOverride);
    public delegate void _ITechnologyEvents_OnDigitizeEventHandler(int ClCode);
    public delegate void _ITechnologyEvents_OnShutdownEventHandler(int ResultCode);
    public delegate void _ITechnologyEvents_OnLoadToolEventHandler(int ClCode);
    public delegate void _ITechnologyEvents_OnFeedSpeedEventHandler(int ClCode, bool byUser, EspritConstants.espTechEditType TechEditType);
    public delegate void _ITechnologyEvents_OnDataValidationEventHandler(ref bool bValid, ref int ClCode, ref string Message);
    public delegate void _ITechnologyEvents_OnGetToolEventHandler(int ClCode, ref ITechnology Tool);
    public delegate void _ITechnologyEvents_OnSetToolEventHandler(int ClCode);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _ITechnologyEvents
    {
        void OnModify(int ClCode, bool byUser, EspritConstants.espTechEditType TechEditType);
        void OnCYBERIOPageCommand(EspritConstants.cyberioPageMenuCommand cmd);
        void OnCYBERIOItemCommand(EspritConstants.cyberioItemMenuCommand cmd, int ClCode);
        void OnExpression(int ClCode, EspritConstants.espTechEditType EditMode, bool bFromPropertiesDlg, object CurrentValue, string CurrentExpr, string NewExpr, ref bool bOverride, ref bool bCancel);
        void OnBeforeCtrlSetData(int ClCode, ref bool bOverride);
        void OnDigitize(int ClCode);
        void OnShutdown(int ResultCode);
        void OnLoadTool(int ClCode);
        void OnFeedSpeed(int ClCode, bool byUser, EspritConstants.espTechEditType TechEditType);
        void OnDataValidation(ref bool bValid, ref int ClCode, ref string Message);
        void OnGetTool(int ClCode, ref ITechnology Tool);
        void OnSetTool(int ClCode);
    }
    [ComEventInterface(typeof(_ITechnologyEvents), typeof(_ITechnologyEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ITechnologyEvents_Event
    {
        event _ITechnologyEvents_OnModifyEventHandler OnModify;
        event _ITechnologyEvents_OnCYBERIOPageCommandEventHandler OnCYBERIOPageCommand;
        event _ITechnologyEvents_OnCYBERIOItemCommandEventHandler OnCYBERIOItemCommand;
        event _ITechnologyEvents_OnExpressionEventHandler OnExpression;
        event _ITechnologyEvents_OnBeforeCtrlSetDataEventHandler OnBeforeCtrlSetData;
        event _ITechnologyEvents_OnDigitizeEventHandler OnDigitize;
        event _ITechnologyEvents_OnShutdownEventHandler OnShutdown;
        event _ITechnologyEvents_OnLoadToolEventHandler OnLoadTool;
        event _ITechnologyEvents_OnFeedSpeedEventHandler OnFeedSpeed;
        event _ITechnologyEvents_OnDataValidationEventHandler OnDataValidation;
        event _ITechnologyEvents_OnGetToolEventHandler OnGetTool;
        event _ITechnologyEvents_OnSetToolEventHandler OnSetTool;
    }
    public delegate void _ITechnologyUtilityEvents_OnGetToolsEventHandler(object pIDispatch, int ClCode, ref System.Array Tools);
    public delegate void _ITechnologyUtilityEvents_OnGetMaterialsEventHandler(object pIDispatch, ref System.Array Materials);
    public delegate void _ITechnologyUtilityEvents_OnGetTurretsEventHandler(object pIDispatch, ref System.Array Turrets);
    public delegate void _ITechnologyUtilityEvents_OnGetStationsEventHandler(object pIDispatch, string Turret, ref System.Array Stations);
    public delegate void _ITechnologyUtilityEvents_OnGetSpindlesEventHandler(object pIDispatch, ref System.Array Spindles);
    public delegate void _ITechnologyUtilityEvents_OnGetNumberOfHeadEventHandler(object pIDispatch, ref int NumberOfHead);
    public delegate void _ITechnologyUtilityEvents_OnPageMenuEventHandler(object pIDispatch);
    public delegate void _ITechnologyUtilityEvents_OnGetUnitEventHandler(object pIDispatch, ref EspritConstants.espUnitType Unit);
    public delegate void _ITechnologyUtilityEvents_OnItemMenuEventHandler(object pIDispatch, int ClCode);
    public delegate void _ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler(object pIDispatch, ref System.Array TypeOfCuts);
    public delegate void _ITechnologyUtilityEvents_OnGetDefaultsEventHandler(object Technology);
    public delegate void _ITechnologyUtilityEvents_OnEditEventHandler(object Technology, EspritConstants.espTechEditType TechEditType, ref bool Override, ref int ResultCode);
    public delegate void _ITechnologyUtilityEvents_OnShutdownEventHandler(object Technology, int ResultCode);
    public delegate void _ITechnologyUtilityEvents_OnConfigEventHandler(bool RetrieveData, ref bool pShowIcon, ref bool pShowCustom, ref bool pShowExprBuilderBtn);
    public delegate void _ITechnologyUtilityEvents_OnExpressionBuilderEventHandler(int ClCode, ref string Expr);
    public delegate void _ITechnologyUtilityEvents_OnFileDirectoryEventHandler(ref string Directory);
    public delegate void _ITechnologyUtilityEvents_OnExpressionDebugEventHandler(int ClCode, ref string Expr);
    public delegate void _ITechnologyUtilityEvents_AfterOpenTechnologyFileEventHandler(object Technology);
    public delegate void _ITechnologyUtilityEvents_OnGetSteadyRestsEventHandler(object pIDispatch, ref System.Array SteadyRests);
    public delegate void _ITechnologyUtilityEvents_OnGetDefaultCaptionsEventHandler(object pIDispatch, ref System.Array Captions);
    public delegate void _ITechnologyUtilityEvents_OnGetMachineModeEventHandler(object pIDispatch, ref EspritConstants.espMachiningMode MachineMode);
    public delegate void _ITechnologyUtilityEvents_OnBeforeRebuildEventHandler(object Technology);
    public delegate void _ITechnologyUtilityEvents_OnFeedSpeedEventHandler(object Technology, int ClCode, EspritConstants.espTechEditType TechEditType);
    public delegate void _ITechnologyUtilityEvents_OnFormatValueEventHandler(int ClCode, object Value, ref string FormattedValue);
    public delegate void _ITechnologyUtilityEvents_OnInitializeCompleteEventHandler(object Technology);
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _ITechnologyUtilityEvents
    {
        void OnGetTools(object pIDispatch, int ClCode, ref System.Array Tools);
        void OnGetMaterials(object pIDispatch, ref System.Array Materials);
        void OnGetTurrets(object pIDispatch, ref System.Array Turrets);
        void OnGetStations(object pIDispatch, string Turret, ref System.Array Stations);
        void OnGetSpindles(object pIDispatch, ref System.Array Spindles);
        void OnGetNumberOfHead(object pIDispatch, ref int NumberOfHead);
        void OnPageMenu(object pIDispatch);
        void OnGetUnit(object pIDispatch, ref EspritConstants.espUnitType Unit);
        void OnItemMenu(object pIDispatch, int ClCode);
        void OnGetTypeOfCuts(object pIDispatch, ref System.Array TypeOfCuts);
        void OnGetDefaults(object Technology);
        void OnEdit(object Technology, EspritConstants.espTechEditType TechEditType, ref bool Override, ref int ResultCode);
        void OnShutdown(object Technology, int ResultCode);
        void OnConfig(bool RetrieveData, ref bool pShowIcon, ref bool pShowCustom, ref bool pShowExprBuilderBtn);
        void OnExpressionBuilder(int ClCode, ref string Expr);
        void OnFileDirectory(ref string Directory);
        void OnExpressionDebug(int ClCode, ref string Expr);
        void AfterOpenTechnologyFile(object Technology);
        void OnGetSteadyRests(object pIDispatch, ref System.Array SteadyRests);
        void OnGetDefaultCaptions(object pIDispatch, ref System.Array Captions);
        void OnGetMachineMode(object pIDispatch, ref EspritConstants.espMachiningMode MachineMode);
        void OnBeforeRebuild(object Technology);
        void OnFeedSpeed(object Technology, int ClCode, EspritConstants.espTechEditType TechEditType);
        void OnFormatValue(int ClCode, object Value, ref string FormattedValue);
        void OnInitializeComplete(object Technology);
    }
    [ComEventInterface(typeof(_ITechnologyUtilityEvents), typeof(_ITechnologyUtilityEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ITechnologyUtilityEvents_Event
    {
        event _ITechnologyUtilityEvents_OnGetToolsEventHandler OnGetTools;
        event _ITechnologyUtilityEvents_OnGetMaterialsEventHandler OnGetMaterials;
        event _ITechnologyUtilityEvents_OnGetTurretsEventHandler OnGetTurrets;
        event _ITechnologyUtilityEvents_OnGetStationsEventHandler OnGetStations;
        event _ITechnologyUtilityEvents_OnGetSpindlesEventHandler OnGetSpindles;
        event _ITechnologyUtilityEvents_OnGetNumberOfHeadEventHandler OnGetNumberOfHead;
        event _ITechnologyUtilityEvents_OnPageMenuEventHandler OnPageMenu;
        event _ITechnologyUtilityEvents_OnGetUnitEventHandler OnGetUnit;
        event _ITechnologyUtilityEvents_OnItemMenuEventHandler OnItemMenu;
        event _ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler OnGetTypeOfCuts;
        event _ITechnologyUtilityEvents_OnGetDefaultsEventHandler OnGetDefaults;
        event _ITechnologyUtilityEvents_OnEditEventHandler OnEdit;
        event _ITechnologyUtilityEvents_OnShutdownEventHandler OnShutdown;
        event _ITechnologyUtilityEvents_OnConfigEventHandler OnConfig;
        event _ITechnologyUtilityEvents_OnExpressionBuilderEventHandler OnExpressionBuilder;
        event _ITechnologyUtilityEvents_OnFileDirectoryEventHandler OnFileDirectory;
        event _ITechnologyUtilityEvents_OnExpressionDebugEventHandler OnExpressionDebug;
        event _ITechnologyUtilityEvents_AfterOpenTechnologyFileEventHandler AfterOpenTechnologyFile;
        event _ITechnologyUtilityEvents_OnGetSteadyRestsEventHandler OnGetSteadyRests;
        event _ITechnologyUtilityEvents_OnGetDefaultCaptionsEventHandler OnGetDefaultCaptions;
        event _ITechnologyUtilityEvents_OnGetMachineModeEventHandler OnGetMachineMode;
        event _ITechnologyUtilityEvents_OnBeforeRebuildEventHandler OnBeforeRebuild;
        event _ITechnologyUtilityEvents_OnFeedSpeedEventHandler OnFeedSpeed;
        event _ITechnologyUtilityEvents_OnFormatValueEventHandler OnFormatValue;
        event _ITechnologyUtilityEvents_OnInitializeCompleteEventHandler OnInitializeComplete;
    }
}
