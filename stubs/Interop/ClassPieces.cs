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
    public partial class ComBridgeClass
    {
        public virtual extern event _IOnModifyEvent_OnBeforeModifyEventHandler OnBeforeModify;
        public virtual extern event _IOnModifyEvent_OnModifyEventHandler OnModify;
    }

    public partial class ComBridgesClass
    {
        public virtual extern event _IOnModifyEvent_OnBeforeModifyEventHandler OnBeforeModify;
        public virtual extern event _IOnModifyEvent_OnModifyEventHandler OnModify;
        extern int IComBridges.Count { get; }
    }

}

namespace Esprit
{
    public partial class LineClass
    {
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
        extern double ILine.X { get; set; }
        extern double ILine.Y { get; set; }
        extern double ILine.Z { get; set; }
    }

    public partial class LinesClass
    {
        extern int ILines.Count { get; }
        extern Line ILines.this[object Index] { get; }
    }

    public partial class MillMachineSetupClass
    {
        public virtual extern event _IMachineSetupEvents_OnModifyEventHandler OnModify;
        extern Stations IMillMachineSetup.CustomTurretStations { get; }
        extern espUnitType IMillMachineSetup.NCOutputUnit { get; set; }
        extern double IMillMachineSetup.ToolChangeTimeInSeconds { get; set; }
        extern bool IMillMachineSetup.ToolNumberMatchesStationNumberEnabled { get; set; }
        extern string IMillMachineSetup.Comment { get; set; }
        extern int IMillMachineSetup.CoordinateMode { get; set; }
        extern espCoordinateSystem IMillMachineSetup.CoordinateSystem { get; set; }
        extern double IMillMachineSetup.CustomSetting1 { get; set; }
        extern double IMillMachineSetup.CustomSetting10 { get; set; }
        extern double IMillMachineSetup.CustomSetting2 { get; set; }
        extern double IMillMachineSetup.CustomSetting3 { get; set; }
        extern double IMillMachineSetup.CustomSetting4 { get; set; }
        extern double IMillMachineSetup.CustomSetting5 { get; set; }
        extern double IMillMachineSetup.CustomSetting6 { get; set; }
        extern double IMillMachineSetup.CustomSetting7 { get; set; }
        extern double IMillMachineSetup.CustomSetting8 { get; set; }
        extern double IMillMachineSetup.CustomSetting9 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr1 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr10 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr2 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr3 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr4 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr5 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr6 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr7 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr8 { get; set; }
        extern string IMillMachineSetup.CustomSettingStr9 { get; set; }
        extern bool IMillMachineSetup.DoglegRapid { get; set; }
        extern double IMillMachineSetup.MaximumRPM { get; set; }
        extern int IMillMachineSetup.NCOffsetSimulation { get; set; }
        extern double IMillMachineSetup.OptimizeTolerance { get; set; }
        extern bool IMillMachineSetup.OptimizeToolpath { get; set; }
        extern double IMillMachineSetup.ParkPositionX { get; set; }
        extern double IMillMachineSetup.ParkPositionY { get; set; }
        extern double IMillMachineSetup.ParkPositionZ { get; set; }
        extern string IMillMachineSetup.ProgramName { get; set; }
        extern int IMillMachineSetup.ProgramNumber { get; set; }
        extern double IMillMachineSetup.RotaryClearance { get; set; }
        extern double IMillMachineSetup.RotaryIndexTime { get; set; }
        extern int IMillMachineSetup.RotaryRetractPosition { get; set; }
        extern double IMillMachineSetup.StartAngleAxis1 { get; set; }
        extern double IMillMachineSetup.StartAngleAxis2 { get; set; }
        extern double IMillMachineSetup.StartPositionX { get; set; }
        extern double IMillMachineSetup.StartPositionY { get; set; }
        extern double IMillMachineSetup.StartPositionZ { get; set; }
        extern string IMillMachineSetup.ToolHolder { get; set; }
        extern bool IMillMachineSetup.UseToolAxisOrientation { get; set; }
    }

    public partial class NCCodeClass
    {
        public virtual extern event _INCCodeEvents_OnCreateNCOutputEventHandler OnCreateNCOutput;
        public virtual extern event _INCCodeEvents_OnExecuteEventHandler OnExecute;
    }

    public partial class NCOutputClass
    {
        extern bool INCOutput.Enabled { get; set; }
        extern string INCOutput.NCFileExtension { get; set; }
        extern string INCOutput.NCFileFolder { get; set; }
        extern string INCOutput.NCFileName { get; set; }
        extern string[] INCOutput.PostProcessorFileNames { get; }
    }

    public partial class NCOutputsClass
    {
        extern int INCOutputs.Count { get; }
        extern NCOutput INCOutputs.this[object Index] { get; }
    }

    public partial class FeatureSetClass
    {
        extern espOffsetSide IFeature.CutSide { get; set; }
        extern bool IFeature.IsClosed { get; }
        extern espMaterialRemoval IFeature.MaterialRemoval { get; set; }
        extern string IFeature.Name { get; set; }
        extern int IFeatureSet.Count { get; }
        extern espFeatureType IFeatureSet.Type { get; set; }
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
        extern object IFeatureSet.this[object Index] { get; }
        extern Plane IFeature.Plane { get; set; }
        extern WorkCoordinate IFeature.WorkCoordinate { get; set; }
    }

    public partial class FeatureSetsClass
    {
        extern int IFeatureSets.Count { get; }
        extern FeatureSet IFeatureSets.this[object Index] { get; }
    }

    public partial class FreeFormFeatureClass
    {
        extern espOffsetSide IFeature.CutSide { get; set; }
        extern bool IFeature.IsClosed { get; }
        extern espMaterialRemoval IFeature.MaterialRemoval { get; set; }
        extern string IFeature.Name { get; set; }
        extern int IFreeFormFeature.Count { get; }
        extern Plane IFreeFormFeature.Plane { get; set; }
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
        extern EspritFeatures.ComFreeFormFeatureElement IFreeFormFeature.this[object Index] { get; }
        extern Plane IFeature.Plane { get; set; }
        extern WorkCoordinate IFeature.WorkCoordinate { get; set; }
    }

    public partial class FreeFormFeaturesClass
    {
        extern int IFreeFormFeatures.Count { get; }
        extern FreeFormFeature IFreeFormFeatures.this[object Index] { get; }
    }

    public partial class GUIClass
    {
        public virtual extern event _IGUIEvents_BeforeWorkCoordinateEditEventHandler BeforeWorkCoordinateEdit;
    }

    public partial class GraphicObjectClass
    {
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
    }

    public partial class GraphicsArrayClass
    {
        extern int IGraphicsArray.Count { get; }
        extern object IGraphicsArray.this[object Index] { get; }
    }

    public partial class GraphicsCollectionClass
    {
        public virtual extern event _IGraphicEvents_OnCreateEventHandler OnCreate;
        public virtual extern event _IGraphicEvents_OnDeleteEventHandler OnDelete;
        public virtual extern event _IGraphicEvents_OnFiredProgrammableEventEventHandler OnFiredProgrammableEvent;
        public virtual extern event _IGraphicEvents_OnModifyEventHandler OnModify;
        extern int IGraphicsCollection.Count { get; }
        extern GraphicObject IGraphicsCollection.this[object Index] { get; }
    }

    public partial class GroupClass
    {
        public virtual extern event _IGroupEvents_AfterDeleteEventHandler AfterDelete;
        public virtual extern event _IGroupEvents_BeforeDeleteEventHandler BeforeDelete;
        public virtual extern event _IGroupEvents_OnAddEventHandler OnAdd;
        public virtual extern event _IGroupEvents_OnChangedEventHandler OnChanged;
        public virtual extern event _IGroupEvents_OnRemoveEventHandler OnRemove;
        extern int IGroup.Count { get; }
        extern object IGroup.this[object Index] { get; }
    }

    public partial class GroupDisplayClass
    {
        extern CurvatureParameters IGroupDisplay.CurvatureParameters { get; }
        extern NormalsParameters IGroupDisplay.NormalsParameters { get; }
        extern espGroupPlottingMethod IGroupDisplay.PlottingMethod { get; set; }
        extern ZebraParameters IGroupDisplay.ZebraParameters { get; }
    }

    public partial class HeadsClass
    {
        extern int IHeads.Count { get; }
        extern Head IHeads.this[object Index] { get; }
    }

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
        extern EspritCommands.AddIn IDualApplication.AddIn { get; }
        extern Configuration IDualApplication.Configuration { get; }
        extern Document IDualApplication.Document { get; }
        extern int IDualApplication.HWND { get; }
        extern EspritMenus.Menus IDualApplication.Menus { get; }
        extern IOutputWindow IDualApplication.OutputWindow { get; }
        extern string IDualApplication.Path { get; }
        extern ProjectManager IDualApplication.ProjectManager { get; }
        extern string IDualApplication.TempDir { get; }
        extern ToolBars IDualApplication.ToolBars { get; }
        extern int IDualApplication.CommandProcessingState { get; set; }
        extern bool IDualApplication.Processing { get; set; }
    }

    public partial class CadFeatureClass
    {
        extern CadFeatures ICadFeature.CadFeatures { get; }
        extern string ICadFeature.Caption { get; }
        extern object ICadFeature.CustomProperties { get; }
        extern EspritSolids.SolidFaces ICadFeature.Faces { get; }
        extern string ICadFeature.TypeDescriptor { get; }
        extern bool ICadFeature.Visible { get; set; }
    }

    public partial class CadFeaturesClass
    {
        extern int ICadFeatures.Count { get; }
        extern CadFeature ICadFeatures.this[object Index] { get; }
    }

    public partial class CadFileClass
    {
        extern CadFeatures ICadFile.CadFeatures { get; }
        extern CadFiles ICadFile.CadFiles { get; }
        extern bool ICadFile.CanRestore { get; }
        extern bool ICadFile.CanUpdate { get; }
        extern string ICadFile.FileName { get; }
        extern int ICadFile.Identity { get; }
        extern CadFile ICadFile.Parent { get; }
        extern espCadFileStatus ICadFile.Status { get; }
        extern Array CadFile.this[bool IncludeChildren] { get; }
    }

    public partial class CadFilesClass
    {
        public virtual extern event _ICadFilesEvents_AfterRemoveEventHandler AfterRemove;
        public virtual extern event _ICadFilesEvents_AfterUpdateEventHandler AfterUpdate;
        public virtual extern event _ICadFilesEvents_BeforeRemoveEventHandler BeforeRemove;
        public virtual extern event _ICadFilesEvents_BeforeUpdateEventHandler BeforeUpdate;
        public virtual extern event _ICadFilesEvents_OnCreateEventHandler OnCreate;
        public virtual extern event _ICadFilesEvents_OnModifyEventHandler OnModify;
        extern int ICadFiles.Count { get; }
        extern CadFile ICadFiles.this[object Index] { get; }
    }

    public partial class ConfigurationClass
    {
        extern espLanguage IConfiguration.Language { get; set; }
        extern espUnitType IConfiguration.SystemUnit { get; set; }
        extern BmpFile IConfiguration.BmpFile { get; }
        extern ConfigurationAttributes IConfiguration.ConfigurationCheckSurfaces { get; }
        extern ConfigurationAttributes IConfiguration.ConfigurationFeaturePtops { get; }
        extern ConfigurationAttributes IConfiguration.ConfigurationGroupItems { get; }
        extern ConfigurationAttributes IConfiguration.ConfigurationOperations { get; }
        extern ConfigurationAttributes IConfiguration.ConfigurationPartSurfaces { get; }
        extern ConfigurationAttributes IConfiguration.ConfigurationPoints { get; }
        extern ConfigurationAttributes IConfiguration.ConfigurationStockSurfaces { get; }
        extern bool IConfiguration.UseDefaultAttributes { get; set; }
    }

    public partial class CurvatureParametersClass
    {
        extern Array CurvatureParameters.Map { get; set; }
    }

    public partial class AnnotationClass
    {
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
    }

    public partial class FeatureChainsClass
    {
        extern int IFeatureChains.Count { get; }
        extern FeatureChain IFeatureChains.this[object Index] { get; }
    }

    public partial class FeaturePtopClass
    {
        extern espOffsetSide IFeature.CutSide { get; set; }
        extern bool IFeature.IsClosed { get; }
        extern espMaterialRemoval IFeature.MaterialRemoval { get; set; }
        extern string IFeature.Name { get; set; }
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
        extern Plane IFeature.Plane { get; set; }
        extern WorkCoordinate IFeature.WorkCoordinate { get; set; }
    }

    public partial class FeaturePtopsClass
    {
        extern int IFeaturePtops.Count { get; }
        extern FeaturePtop IFeaturePtops.this[object Index] { get; }
    }

    public partial class PointClass
    {
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
        extern double IPoint.X { get; set; }
        extern double IPoint.Y { get; set; }
        extern double IPoint.Z { get; set; }
    }

    public partial class PointsClass
    {
        extern int IPoints.Count { get; }
        extern Point IPoints.this[object Index] { get; }
    }

    public partial class ProjectManagerClass
    {
        extern int IProjectManager.MinimumWidth { get; set; }
        extern PMTabs IProjectManager.PMTabs { get; }
        extern bool IProjectManager.Visible { get; set; }
        extern int IProjectManager.Width { get; set; }
    }

    public partial class RuledFeatureClass
    {
        extern espOffsetSide IFeature.CutSide { get; set; }
        extern bool IFeature.IsClosed { get; }
        extern espMaterialRemoval IFeature.MaterialRemoval { get; set; }
        extern string IFeature.Name { get; set; }
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
        extern IComPoint IRuledFeature.LeadInPoint { get; set; }
        extern IComPoint IRuledFeature.LeadOutPoint { get; set; }
        extern Plane IFeature.Plane { get; set; }
        extern WorkCoordinate IFeature.WorkCoordinate { get; set; }
    }

    public partial class STL_ModelClass
    {
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
    }

    public partial class SyncsClass
    {
        public virtual extern event _ISyncsEvents_OnCreateEventHandler OnCreate;
        public virtual extern event _ISyncsEvents_OnDeleteEventHandler OnDelete;
        public virtual extern event _ISyncsEvents_OnModifyEventHandler OnModify;
        public virtual extern event _ISyncsEvents_OnReorderEventHandler OnReorder;
    }

    public partial class ToolBarClass
    {
        extern int IToolBar.Count { get; }
        extern int IToolBar.Left { get; set; }
        extern string IToolBar.Name { get; set; }
        extern espToolBarPosition IToolBar.Position { get; set; }
        extern int IToolBar.Top { get; set; }
        extern bool IToolBar.Visible { get; set; }
        extern ToolBarControl IToolBar.this[object Index] { get; }
        extern int IToolBar.Height { get; set; }
        extern int IToolBar.Width { get; set; }
    }

    public partial class ToolBarControlClass
    {
        extern bool IToolBarControl.Enabled { get; set; }
        extern string IToolBarControl.HelpString { get; set; }
        extern string IToolBarControl.Name { get; set; }
        extern string IToolBarControl.ScreenTip { get; set; }
        extern int IToolBarControl.Command { get; }
        extern espToolBarControl IToolBarControl.Type { get; }
    }

    public partial class ToolBarsClass
    {
        extern int IToolBars.Count { get; }
        extern ToolBar IToolBars.this[object Index] { get; }
    }

    public partial class ToolPathClass
    {
        extern int IToolPath.Count { get; }
    }

    public partial class TurretsClass
    {
        extern int ITurrets.Count { get; }
        extern Turret ITurrets.this[object Index] { get; }
    }

    public partial class UnknownElementClass
    {
        extern uint IGraphicObject.Color { get; set; }
        extern object IGraphicObject.ComGraphicObject { get; }
        extern object IGraphicObject.CustomProperties { get; }
        extern Document IGraphicObject.Document { get; }
        extern espGraphicObjectType IGraphicObject.GraphicObjectType { get; }
        extern int IGraphicObject.GraphicsCollectionIndex { get; }
        extern bool IGraphicObject.Grouped { get; set; }
        extern string IGraphicObject.GuiTypeName { get; }
        extern uint IGraphicObject.Handle { get; }
        extern string IGraphicObject.Key { get; }
        extern Layer IGraphicObject.Layer { get; set; }
        extern espLineType IGraphicObject.LineType { get; set; }
        extern espLineWeight IGraphicObject.LineWeight { get; set; }
        extern int IGraphicObject.Number { get; }
        extern string IGraphicObject.TypeName { get; }
    }

    public partial class VisualAttributeClass
    {
        extern uint IVisualAttribute.Color { get; set; }
        extern espLineType IVisualAttribute.LineType { get; set; }
        extern espLineWeight IVisualAttribute.LineWeight { get; set; }
        extern object IVisualAttribute.Object { get; set; }
        extern bool IVisualAttribute.Transparent { get; set; }
        extern IVectorVisualAttribute IVisualAttribute.U { get; }
        extern IVectorVisualAttribute IVisualAttribute.V { get; }
        extern IVectorVisualAttribute IVisualAttribute.W { get; }
    }

    public partial class VisualAttributesClass
    {
        extern int IVisualAttributes.Count { get; }
        extern VisualAttribute IVisualAttributes.this[object Index] { get; }
    }

}
