// Stand-in for the CAM host's API: the interface members of the stand-in's objects that hold
// a plain value (properties) or that no part calls (methods, which report that the stand-in does
// not do them). Written from the interfaces; the members with behaviour are in the other files.
using System;
using EspritConstants;
using EspritGeometryBase;

namespace CamHost
{
    public partial class HostCadFeature
    {
        public int GetPatternFeatureCount() => throw new NotSupportedException("ICadFeature.GetPatternFeatureCount is not done by the CAM host stand-in.");
        public string GetPatternFeatureName(int Index) => throw new NotSupportedException("ICadFeature.GetPatternFeatureName is not done by the CAM host stand-in.");
        public void AddSolidId(int SolidId) => throw new NotSupportedException("ICadFeature.AddSolidId is not done by the CAM host stand-in.");
        public void RemoveSolidId(int Index) => throw new NotSupportedException("ICadFeature.RemoveSolidId is not done by the CAM host stand-in.");
        public void RemoveAllSolidIds() => throw new NotSupportedException("ICadFeature.RemoveAllSolidIds is not done by the CAM host stand-in.");
    }

    public partial class HostCadFeatures
    {
        public object GetNonVariantProperties() => throw new NotSupportedException("ICadFeatures.GetNonVariantProperties is not done by the CAM host stand-in.");
        public object GetCommonProperties() => throw new NotSupportedException("ICadFeatures.GetCommonProperties is not done by the CAM host stand-in.");
        public void PropagatePatternFeatures(global::Esprit.CadFeatures pAllCadFeatures) => throw new NotSupportedException("ICadFeatures.PropagatePatternFeatures is not done by the CAM host stand-in.");
        public void RemovePatternFeatures() => throw new NotSupportedException("ICadFeatures.RemovePatternFeatures is not done by the CAM host stand-in.");
    }

    public partial class HostConfiguration
    {
        public global::Esprit.BmpFile BmpFile { get; set; } = new HostBmpFile();
        public bool UseDefaultAttributes { get; set; }
        public global::Esprit.ConfigurationAttributes ConfigurationGroupItems { get; set; } = new HostConfigurationAttributes(0x000080FF);
        public global::Esprit.ConfigurationAttributes ConfigurationOperations { get; set; }
        public global::Esprit.ConfigurationAttributes ConfigurationPoints { get; set; } = new HostConfigurationAttributes(0x00FFFFFF);
        public global::Esprit.ConfigurationAttributes ConfigurationFeaturePtops { get; set; } = new HostConfigurationAttributes(0x0000FFFF);
        public global::Esprit.ConfigurationAttributes ConfigurationCheckSurfaces { get; set; } = new HostConfigurationAttributes(0x000000FF);
        public global::Esprit.ConfigurationAttributes ConfigurationPartSurfaces { get; set; } = new HostConfigurationAttributes(0x0000C000);
        public global::Esprit.ConfigurationAttributes ConfigurationStockSurfaces { get; set; } = new HostConfigurationAttributes(0x00FF0000);
    }

    public partial class HostCustomMachineAxes
    {
        /// <summary>
        /// The stub never returns a new axis, though the signature asks for one: it throws. Code
        /// that builds a custom turret or spindle through Add cannot run against this stub.
        /// </summary>
        public global::Esprit.CustomMachineAxis Add() => throw new NotSupportedException("ICustomMachineAxes.Add is not done by the CAM host stand-in.");
    }

    public partial class HostDocument
    {
        public global::Esprit.GUI GUI => HostGUI;
        public global::Esprit.IWindows Windows { get; set; }
        public global::Esprit.NCCode NCCode => HostNCCode;
    }

    public partial class HostEDMMachineSetup
    {
        public double CupDiameter { get; set; }
        public double GuideDistance { get; set; }
        public double NozzleHeight1 { get; set; }
        public double NozzleHeight2 { get; set; }
        public double NozzleHeight3 { get; set; }
        public double NozzleDiameter { get; set; }
        public double DefaultFeedrate { get; set; }
        public double MaximumUVOffset { get; set; }
        public double RapidRatePM { get; set; }
    }

    public partial class HostFullSimu
    {
        public void GetBoundingBox(out object MinPt, out object MaxPt) => throw new NotSupportedException("IFullSimu.GetBoundingBox is not done by the CAM host stand-in.");
        public void ResetSystem() => throw new NotSupportedException("IFullSimu.ResetSystem is not done by the CAM host stand-in.");
        public System.Array DoGridQuery(object Pt, object V1, object V2, int Num1, int Num2, double Spacing) => throw new NotSupportedException("IFullSimu.DoGridQuery is not done by the CAM host stand-in.");
        public void DoGridQuery1(object Pt, object V1, object V2, int Num1, int Num2, double Spacing, out System.Array ppPoints, out System.Array ppNormals) => throw new NotSupportedException("IFullSimu.DoGridQuery1 is not done by the CAM host stand-in.");
        public void BeginSyncMovement() => throw new NotSupportedException("IFullSimu.BeginSyncMovement is not done by the CAM host stand-in.");
        public void EndSyncMovement() => throw new NotSupportedException("IFullSimu.EndSyncMovement is not done by the CAM host stand-in.");
        public void CutSectionView(global::EspritSimulation.espSimuSectionViewType newVal) => throw new NotSupportedException("IFullSimu.CutSectionView is not done by the CAM host stand-in.");
        public void ResetStockOrientations() => throw new NotSupportedException("IFullSimu.ResetStockOrientations is not done by the CAM host stand-in.");
        public global::EspritSimulation.ISimuViews Views { get; set; }
        public global::EspritSimulation.ISimuStocks Stocks { get; set; }
        public global::EspritSimulation.ISimuTargets Targets { get; set; }
        public global::EspritSimulation.ISimuTools Tools { get; set; }
        public bool LowToleranceMode { get; set; }
        public global::EspritSimulation.espSimuCollisionMode CollisionMode { get; set; }
        public global::EspritSimulation.ISimuClamps Clamps { get; set; }
        public global::EspritSimulation.ISimuToolShanks ToolShanks { get; set; }
        public object LastCollisionPoint { get; set; }
        /// <summary>
        /// These events are declared only to satisfy the simulation interface, and nothing in this
        /// file raises them. A handler attached here never fires in this stub, so code that waits
        /// for collision or segment callbacks gets none.
        /// </summary>
        public event global::EspritSimulation._ISimuEvents_OnCollisionEventHandler OnCollision;
        public event global::EspritSimulation._ISimuEvents_OnAxisLimitsExceededEventHandler OnAxisLimitsExceeded;
        public event global::EspritSimulation._ISimuEvents_OnFeedSegmentEventHandler OnFeedSegment;
        public event global::EspritSimulation._ISimuEvents_OnRapidSegmentEventHandler OnRapidSegment;
        public event global::EspritSimulation._ISimuEvents_OnFeedArcEventHandler OnFeedArc;
        public event global::EspritSimulation._ISimuEvents_OnSelectToolEventHandler OnSelectTool;
        public event global::EspritSimulation._ISimuEvents_OnActivateToolEventHandler OnActivateTool;
    }

    public partial class HostGraphicsCollection
    {
        public global::Esprit.IGraphicObject FindComObject(object pUnk) => throw new NotSupportedException("IGraphicsCollection.FindComObject is not done by the CAM host stand-in.");
    }

    public partial class HostHeads
    {
        public global::Esprit.Head Add() => throw new NotSupportedException("IHeads.Add is not done by the CAM host stand-in.");
    }

    public partial class HostLatheMachineSetup
    {
        public int ProgramNumber { get; set; }
        public string ProgramName { get; set; }
        public string MachineName { get; set; }
        public int CoordinateMode { get; set; }
        public double StartPositionX { get; set; }
        public double StartPositionY { get; set; }
        public double StartPositionZ { get; set; }
        public string StockType { get; set; }
        public double BarDiameter { get; set; }
        public double InsideDiameter { get; set; }
        public double MaximumDiameter { get; set; }
        public double TotalStockLength { get; set; }
        public double PartStockLength { get; set; }
        public double CustomSetting1 { get; set; }
        public double CustomSetting2 { get; set; }
        public double CustomSetting3 { get; set; }
        public double CustomSetting4 { get; set; }
        public double CustomSetting5 { get; set; }
        public double CustomSetting6 { get; set; }
        public double CustomSetting7 { get; set; }
        public double CustomSetting8 { get; set; }
        public double CustomSetting9 { get; set; }
        public double CustomSetting10 { get; set; }
        public double CustomSetting11 { get; set; }
        public double CustomSetting12 { get; set; }
        public double CustomSetting13 { get; set; }
        public double CustomSetting14 { get; set; }
        public double CustomSetting15 { get; set; }
        public double CustomSetting16 { get; set; }
        public double CustomSetting17 { get; set; }
        public double CustomSetting18 { get; set; }
        public double CustomSetting19 { get; set; }
        public double CustomSetting20 { get; set; }
        public string CustomSettingStr1 { get; set; }
        public string CustomSettingStr2 { get; set; }
        public string CustomSettingStr3 { get; set; }
        public string CustomSettingStr4 { get; set; }
        public string CustomSettingStr5 { get; set; }
        public string CustomSettingStr6 { get; set; }
        public string CustomSettingStr7 { get; set; }
        public string CustomSettingStr8 { get; set; }
        public string CustomSettingStr9 { get; set; }
        public string CustomSettingStr10 { get; set; }
        public espUnitType NCOutputUnit { get; set; }
        public espNCOutputOrder NCOutputOrder { get; set; }
        /// <summary>
        /// In this stub the lathe setup's Save and Open both throw. The values held in the
        /// properties above are never written to a file or read back from one.
        /// </summary>
        public void Save(string FileName) => throw new NotSupportedException("ILatheMachineSetup.Save is not done by the CAM host stand-in.");
        public void Open(string FileName) => throw new NotSupportedException("ILatheMachineSetup.Open is not done by the CAM host stand-in.");
    }

    public partial class HostMillMachineSetup
    {
        public int ProgramNumber { get; set; }
        public string ProgramName { get; set; }
        public string Comment { get; set; }
        public int CoordinateMode { get; set; }
        public espCoordinateSystem CoordinateSystem { get; set; }
        public int NCOffsetSimulation { get; set; }
        public int RotaryRetractPosition { get; set; }
        public bool OptimizeToolpath { get; set; }
        public double OptimizeTolerance { get; set; }
        public bool DoglegRapid { get; set; }
        public bool UseToolAxisOrientation { get; set; }
        public string ToolHolder { get; set; }
        public double StartPositionX { get; set; }
        public double StartPositionY { get; set; }
        public double StartPositionZ { get; set; }
        public double StartAngleAxis1 { get; set; }
        public double StartAngleAxis2 { get; set; }
        public double ParkPositionX { get; set; }
        public double ParkPositionY { get; set; }
        public double ParkPositionZ { get; set; }
        public double RotaryClearance { get; set; }
        public double RotaryIndexTime { get; set; }
        public double MaximumRPM { get; set; }
        public double CustomSetting1 { get; set; }
        public double CustomSetting2 { get; set; }
        public double CustomSetting3 { get; set; }
        public double CustomSetting4 { get; set; }
        public double CustomSetting5 { get; set; }
        public double CustomSetting6 { get; set; }
        public double CustomSetting7 { get; set; }
        public double CustomSetting8 { get; set; }
        public double CustomSetting9 { get; set; }
        public double CustomSetting10 { get; set; }
        public string CustomSettingStr1 { get; set; }
        public string CustomSettingStr2 { get; set; }
        public string CustomSettingStr3 { get; set; }
        public string CustomSettingStr4 { get; set; }
        public string CustomSettingStr5 { get; set; }
        public string CustomSettingStr6 { get; set; }
        public string CustomSettingStr7 { get; set; }
        public string CustomSettingStr8 { get; set; }
        public string CustomSettingStr9 { get; set; }
        public string CustomSettingStr10 { get; set; }
        public espUnitType NCOutputUnit { get; set; }
        public bool ToolNumberMatchesStationNumberEnabled { get; set; }
        public double ToolChangeTimeInSeconds { get; set; }
        /// <summary>
        /// As with the lathe setup, the mill setup's Save and Open throw here. Settings live only
        /// in this object's properties for as long as the object does.
        /// </summary>
        public void Save(string FileName) => throw new NotSupportedException("IMillMachineSetup.Save is not done by the CAM host stand-in.");
        public void Open(string FileName) => throw new NotSupportedException("IMillMachineSetup.Open is not done by the CAM host stand-in.");
    }

    public partial class HostNormalsParameters
    {
        public uint Color { get; set; }
        public double Height { get; set; }
    }

    public partial class HostOperation
    {
        public void Add(Esprit.Operation ChildpOperation) => throw new NotSupportedException("IOperation.Add is not done by the CAM host stand-in.");
        public void Remove(int Index) => throw new NotSupportedException("IOperation.Remove is not done by the CAM host stand-in.");
        public Esprit.RotaryAngleSolutions GetRotaryAngleSolutions() => throw new NotSupportedException("IOperation.GetRotaryAngleSolutions is not done by the CAM host stand-in.");
        public void Reexecute() => throw new NotSupportedException("IOperation.Reexecute is not done by the CAM host stand-in.");
        public void GetEDMSimulationFile(out string pFileName1, out string pFileName2) => throw new NotSupportedException("IOperation.GetEDMSimulationFile is not done by the CAM host stand-in.");
        public EspritConstants.espGuiReturnVal EditTechnology() => throw new NotSupportedException("IOperation.EditTechnology is not done by the CAM host stand-in.");
        public Esprit.FeatureChain GetStartTurningProfile() => throw new NotSupportedException("IOperation.GetStartTurningProfile is not done by the CAM host stand-in.");
        public Esprit.FeatureChain GetEndTurningProfile() => throw new NotSupportedException("IOperation.GetEndTurningProfile is not done by the CAM host stand-in.");
        public void FixCollinearAxis(object Axis, EspritConstants.espCollinearAxisMode Mode, double Position) => throw new NotSupportedException("IOperation.FixCollinearAxis is not done by the CAM host stand-in.");
        public EspritConstants.espCollinearAxisMode CollinearAxisMode(object Axis) => throw new NotSupportedException("IOperation.CollinearAxisMode is not done by the CAM host stand-in.");
        public double CollinearAxisPosition(object Axis) => throw new NotSupportedException("IOperation.CollinearAxisPosition is not done by the CAM host stand-in.");
        public Esprit.CustomMachineAxis FixedCollinearAxis(int Index) => throw new NotSupportedException("IOperation.FixedCollinearAxis is not done by the CAM host stand-in.");
        public void InsertTechnology(int ToolPathIndex, object Technology) => throw new NotSupportedException("IOperation.InsertTechnology is not done by the CAM host stand-in.");
        public object get_InsertTechnologyItem(int InsertTechnologyIndex) => throw new NotSupportedException("IOperation.get_InsertTechnologyItem is not done by the CAM host stand-in.");
        public void RemoveInsertTechnology(int InsertTechnologyIndex) => throw new NotSupportedException("IOperation.RemoveInsertTechnology is not done by the CAM host stand-in.");
        public int FixedCollinearAxisCount() => throw new NotSupportedException("IOperation.FixedCollinearAxisCount is not done by the CAM host stand-in.");
        public bool GetStartStock(out System.Array pStartStockSimFiles) => throw new NotSupportedException("IOperation.GetStartStock is not done by the CAM host stand-in.");
        public bool GetEndStock(out System.Array pEndStockSimFiles) => throw new NotSupportedException("IOperation.GetEndStock is not done by the CAM host stand-in.");
        public System.Array GetRotaryAxes() => throw new NotSupportedException("IOperation.GetRotaryAxes is not done by the CAM host stand-in.");
        public bool GetRotaryAxisFixed(object Axis) => throw new NotSupportedException("IOperation.GetRotaryAxisFixed is not done by the CAM host stand-in.");
        public double GetRotaryAxisPosition(object Axis) => throw new NotSupportedException("IOperation.GetRotaryAxisPosition is not done by the CAM host stand-in.");
        public void SetRotaryAxisPosition(object Axis, double Pos) => throw new NotSupportedException("IOperation.SetRotaryAxisPosition is not done by the CAM host stand-in.");
        public void GetRotaryMotionAxes(out Esprit.CustomMachineAxis pAxis1, out Esprit.CustomMachineAxis pAxis2) => throw new NotSupportedException("IOperation.GetRotaryMotionAxes is not done by the CAM host stand-in.");
        public void SetRotaryMotionAxes(object Axis1, object Axis2) => throw new NotSupportedException("IOperation.SetRotaryMotionAxes is not done by the CAM host stand-in.");
        public System.Array GetLinearAxes() => throw new NotSupportedException("IOperation.GetLinearAxes is not done by the CAM host stand-in.");
    }

    public partial class HostOperations
    {
        public double get_TotalCycleTimeLog(string FileName) => throw new NotSupportedException("IOperations.get_TotalCycleTimeLog is not done by the CAM host stand-in.");
        public Array AddByArray(object Technology, ref Array Features) => throw new NotSupportedException("IOperations.AddByArray is not done by the CAM host stand-in.");
        public Array AddByGroup(object Technology) => throw new NotSupportedException("IOperations.AddByGroup is not done by the CAM host stand-in.");
        public void ReorderEdm(ref Array Ops, EspritConstants.espSortType SortType, EspritConstants.espReorderEdmStrategy Strategy, int Position, bool InsertBefore, object StartFeature) => throw new NotSupportedException("IOperations.ReorderEdm is not done by the CAM host stand-in.");
    }

    public partial class HostOutputWindow
    {
        public void Move(object Left, object Top, object Width, object Height) => throw new NotSupportedException("IOutputWindow.Move is not done by the CAM host stand-in.");
        public void Dock(EspritConstants.espToolBarPosition DockLocation) => throw new NotSupportedException("IOutputWindow.Dock is not done by the CAM host stand-in.");
        public void Float(int Top, int Left) => throw new NotSupportedException("IOutputWindow.Float is not done by the CAM host stand-in.");
    }

    public partial class HostPlane
    {
        public void GetElement(double[] Ele) => throw new NotSupportedException("IPlane.GetElement is not done by the CAM host stand-in.");
        public void Rotate(global::Esprit.Line RotateLine, double Angle) => throw new NotSupportedException("IPlane.Rotate is not done by the CAM host stand-in.");
        public void RotateUVW(double UAngle, double VAngle, double WAngle) => throw new NotSupportedException("IPlane.RotateUVW is not done by the CAM host stand-in.");
        public void Mirror(global::Esprit.Plane MirrorPlane) => throw new NotSupportedException("IPlane.Mirror is not done by the CAM host stand-in.");
    }

    public partial class HostProjectManager
    {
        public void Move(object Left, object Top, object Width, object Height) => throw new NotSupportedException("IProjectManager.Move is not done by the CAM host stand-in.");
        public void Dock(EspritConstants.espToolBarPosition DockLocation) => throw new NotSupportedException("IProjectManager.Dock is not done by the CAM host stand-in.");
        public void Float(int Top, int Left) => throw new NotSupportedException("IProjectManager.Float is not done by the CAM host stand-in.");
    }

    public partial class HostRuledFeature
    {
        public void Insert(int InsertBeforeIndex, EspritFeatures.ComFeatureElement pIComFeatureElement) => throw new NotSupportedException("IRuledFeature.Insert is not done by the CAM host stand-in.");
    }

    public partial class HostSelectionSet
    {
        public void DigitizeMASK128(out EspritGraphicsIO.MASK128 pVal) => throw new NotSupportedException("ISelectionSet.DigitizeMASK128 is not done by the CAM host stand-in.");
        public void Translate(double X, double Y, double Z, object NumberOfCopies) => throw new NotSupportedException("ISelectionSet.Translate is not done by the CAM host stand-in.");
        public void Rotate(global::Esprit.IGraphicObject AroundObj, double Angle, object NumberOfCopies) => throw new NotSupportedException("ISelectionSet.Rotate is not done by the CAM host stand-in.");
        public void Symmetry(global::Esprit.IGraphicObject ThruObj, bool SameFeatureDirection, object CreateCopy) => throw new NotSupportedException("ISelectionSet.Symmetry is not done by the CAM host stand-in.");
        public void ScaleUniform(global::Esprit.IGraphicObject CenterPoint, double Factor, object CreateCopy) => throw new NotSupportedException("ISelectionSet.ScaleUniform is not done by the CAM host stand-in.");
        public void ScaleByAxis(global::Esprit.IGraphicObject CenterPoint, double XFactor, double YFactor, double ZFactor, object CreateCopy) => throw new NotSupportedException("ISelectionSet.ScaleByAxis is not done by the CAM host stand-in.");
        public void Mirror(global::Esprit.Plane MirrorPlane, bool SameFeatureDirection, object CreateCopy) => throw new NotSupportedException("ISelectionSet.Mirror is not done by the CAM host stand-in.");
        public void ProjectVertical(global::Esprit.Plane ProjectionPlane, object CreateCopy) => throw new NotSupportedException("ISelectionSet.ProjectVertical is not done by the CAM host stand-in.");
        public void ProjectNormal(global::Esprit.Plane ProjectionPlane, object CreateCopy) => throw new NotSupportedException("ISelectionSet.ProjectNormal is not done by the CAM host stand-in.");
        public void ChangeColor(uint Color, object CreateCopy) => throw new NotSupportedException("ISelectionSet.ChangeColor is not done by the CAM host stand-in.");
        public void ChangeLineType(EspritConstants.espLineType LineType, object CreateCopy) => throw new NotSupportedException("ISelectionSet.ChangeLineType is not done by the CAM host stand-in.");
        public void ChangeLayer(global::Esprit.Layer Layer, object CreateCopy) => throw new NotSupportedException("ISelectionSet.ChangeLayer is not done by the CAM host stand-in.");
        public void ChangeLineWeight(EspritConstants.espLineWeight LineWeight, object CreateCopy) => throw new NotSupportedException("ISelectionSet.ChangeLineWeight is not done by the CAM host stand-in.");
        public void Extrude(double X, double Y, double Z) => throw new NotSupportedException("ISelectionSet.Extrude is not done by the CAM host stand-in.");
        public void Reverse(object CreateCopy) => throw new NotSupportedException("ISelectionSet.Reverse is not done by the CAM host stand-in.");
        public void Smash(bool CreateWireFrame, bool CreateSurfaces, bool CreateSTL, EspritConstants.espWireFrameElementType Wireframe, double Tolerance, double MinimumFaceAngle) => throw new NotSupportedException("ISelectionSet.Smash is not done by the CAM host stand-in.");
        public void Offset(double Distance, EspritConstants.espOffsetSide Side, bool ToolBlend, EspritConstants.espLookAheadMode LookAhead, object CreateCopy) => throw new NotSupportedException("ISelectionSet.Offset is not done by the CAM host stand-in.");
        public void RestMaterial(double RoughCutterDiameter, double FinishCutterDiameter, EspritConstants.espOffsetSide Side) => throw new NotSupportedException("ISelectionSet.RestMaterial is not done by the CAM host stand-in.");
        public void OptimizeCurve(double Tolerance, double Degree) => throw new NotSupportedException("ISelectionSet.OptimizeCurve is not done by the CAM host stand-in.");
        public void OptimizeSurface(double Tolerance, double UDegree, double VDegree) => throw new NotSupportedException("ISelectionSet.OptimizeSurface is not done by the CAM host stand-in.");
        public void CurveApproximation(EspritConstants.espCurveApproximationType Type, double Tolerance, double MaxRadius, double MinRadius, double MinSegLength, double MinArcLength) => throw new NotSupportedException("ISelectionSet.CurveApproximation is not done by the CAM host stand-in.");
        public void AlignPlane(global::Esprit.Plane pIPlane, EspritConstants.espAlignPlaneMode Mode, object vNumberOfCopies) => throw new NotSupportedException("ISelectionSet.AlignPlane is not done by the CAM host stand-in.");
        public void WorkCoordinate(global::Esprit.WorkCoordinate Destination, object CreateCopy) => throw new NotSupportedException("ISelectionSet.WorkCoordinate is not done by the CAM host stand-in.");
        public void WorkCoordinateAll() => throw new NotSupportedException("ISelectionSet.WorkCoordinateAll is not done by the CAM host stand-in.");
    }

    public partial class HostSimuFixture
    {
        public void CreateRectangular(object Pt1, object Pt2) => throw new NotSupportedException("ISimuFixture.CreateRectangular is not done by the CAM host stand-in.");
        public void CreateBar(double OD, object Point1, object Point2, double Tolerance, object ID) => throw new NotSupportedException("ISimuFixture.CreateBar is not done by the CAM host stand-in.");
        public void CreateSTL(string filename) => throw new NotSupportedException("ISimuFixture.CreateSTL is not done by the CAM host stand-in.");
        public void CreateExtruded(global::EspritSimulation.SimuProfile Profile, double ZPlus, double ZMinus, double Tolerance) => throw new NotSupportedException("ISimuFixture.CreateExtruded is not done by the CAM host stand-in.");
        public void SetInitialOrientation(object Pt, object U, object V) => throw new NotSupportedException("ISimuFixture.SetInitialOrientation is not done by the CAM host stand-in.");
        public void Translate(object V) => throw new NotSupportedException("ISimuFixture.Translate is not done by the CAM host stand-in.");
        public void GetBoundingBox(out object MinPt, out object MaxPt) => throw new NotSupportedException("ISimuFixture.GetBoundingBox is not done by the CAM host stand-in.");
        public object Digitize(object Pt, object V) => throw new NotSupportedException("ISimuFixture.Digitize is not done by the CAM host stand-in.");
        public void GetOuterDiameter(object Pt1, object Pt2, out double Dia) => throw new NotSupportedException("ISimuFixture.GetOuterDiameter is not done by the CAM host stand-in.");
        public void GetInnerDiameter(object Pt1, object Pt2, out double Dia) => throw new NotSupportedException("ISimuFixture.GetInnerDiameter is not done by the CAM host stand-in.");
        public void CreateNative(string filename) => throw new NotSupportedException("ISimuFixture.CreateNative is not done by the CAM host stand-in.");
        public void SaveAsNative(string filename) => throw new NotSupportedException("ISimuFixture.SaveAsNative is not done by the CAM host stand-in.");
        public void Rotate(object Pt, object V, double Angle) => throw new NotSupportedException("ISimuFixture.Rotate is not done by the CAM host stand-in.");
        public void CreateRectangular2(object Pt1, object Pt2, object Pt, object U, object V) => throw new NotSupportedException("ISimuFixture.CreateRectangular2 is not done by the CAM host stand-in.");
        public void CreateExtruded2(global::EspritSimulation.SimuProfile Profile, object Pt, object U, object V, double ZPlus, double ZMinus, double Tolerance) => throw new NotSupportedException("ISimuFixture.CreateExtruded2 is not done by the CAM host stand-in.");
        public global::EspritSimulation.SimuProfile GenerateRotatedProfile(object AxisPt, object AxisV, double Tolerance) => throw new NotSupportedException("ISimuFixture.GenerateRotatedProfile is not done by the CAM host stand-in.");
        public uint Color { get; set; }
        public int Transparency { get; set; }
        public bool Visible { get; set; }
        public string Key { get; set; }
        public bool Enabled { get; set; }
        public double Volume { get; set; }
    }

    public partial class HostSimuTurningToolHolder
    {
        public uint Color { get; set; }
        public int Transparency { get; set; }
        public bool Visible { get; set; }
        public string Key { get; set; }
        public bool Enabled { get; set; }
        public double Tolerance { get; set; }
        public EspritSimulation.ISimuTool Tool { get; set; }
        public object OrientationPoint { get; set; }
        public object OrientationU { get; set; }
        public object OrientationV { get; set; }
    }

    public partial class HostSimulation
    {
        public global::Esprit.SimulationSolid AddBlock(string Name, EspritConstants.espSimSolidType Type, global::Esprit.Point Point1, global::Esprit.Point Point2, object ParentStock) => throw new NotSupportedException("ISimulation.AddBlock is not done by the CAM host stand-in.");
        public global::Esprit.SimulationSolid AddCylinder(string Name, EspritConstants.espSimSolidType Type, double OuterRadius, double InnerRadius, global::Esprit.Point Point1, global::Esprit.Point Point2, object ParentStock) => throw new NotSupportedException("ISimulation.AddCylinder is not done by the CAM host stand-in.");
        public global::Esprit.SimulationSolid AddExtrusion(string Name, EspritConstants.espSimSolidType Type, global::Esprit.IGraphicObject Profile, double TopZ, double BottomZ, object ParentStock) => throw new NotSupportedException("ISimulation.AddExtrusion is not done by the CAM host stand-in.");
        public global::Esprit.SimulationSolid AddRevolution(string Name, EspritConstants.espSimSolidType Type, global::Esprit.IGraphicObject Profile, Esprit.Segment Centerline, object ParentStock) => throw new NotSupportedException("ISimulation.AddRevolution is not done by the CAM host stand-in.");
        public global::Esprit.SimulationSolid AddSolidModel(string Name, EspritConstants.espSimSolidType Type, object Part, object ParentStock) => throw new NotSupportedException("ISimulation.AddSolidModel is not done by the CAM host stand-in.");
        public global::Esprit.SimulationSolid AddSTLModel(string Name, EspritConstants.espSimSolidType Type, string Path, global::Esprit.Point Point1, object ParentStock) => throw new NotSupportedException("ISimulation.AddSTLModel is not done by the CAM host stand-in.");
        public void Remove(object Index) => throw new NotSupportedException("ISimulation.Remove is not done by the CAM host stand-in.");
        public void ExportMachineSetupToSimulation(object Simulation) => throw new NotSupportedException("ISimulation.ExportMachineSetupToSimulation is not done by the CAM host stand-in.");
        public void ExportSimulationSolidsToSimulation(object Simulation) => throw new NotSupportedException("ISimulation.ExportSimulationSolidsToSimulation is not done by the CAM host stand-in.");
        public void ExportAllToolsToSimulation(object Simulation) => throw new NotSupportedException("ISimulation.ExportAllToolsToSimulation is not done by the CAM host stand-in.");
        public void ExportToolToSimulation(object Simulation, object Tool) => throw new NotSupportedException("ISimulation.ExportToolToSimulation is not done by the CAM host stand-in.");
        public void SectionStock(EspritConstants.espSimSectionStockType Type) => throw new NotSupportedException("ISimulation.SectionStock is not done by the CAM host stand-in.");
        public void ShowSlugRemovalDialog() => throw new NotSupportedException("ISimulation.ShowSlugRemovalDialog is not done by the CAM host stand-in.");
    }

    public partial class HostSolid
    {
        public Array LineIntersect(IComLine Line) => throw new NotSupportedException("ISolid.LineIntersect is not done by the CAM host stand-in.");
    }

    public partial class HostSolids
    {
        /// <summary>
        /// Looking up a solid entity by tag through this member throws in the stub, so no entity is
        /// returned for any tag.
        /// </summary>
        public object get_SolidEntity(int Tag) => throw new NotSupportedException("ISolids.get_SolidEntity is not done by the CAM host stand-in.");
    }

    public partial class HostSpindle
    {
        public global::Esprit.FeatureChain GetStartTurningProfile() => throw new NotSupportedException("ISpindle.GetStartTurningProfile is not done by the CAM host stand-in.");
        public global::Esprit.CustomMachineAxis GetCustomMachineAxis() => throw new NotSupportedException("ISpindle.GetCustomMachineAxis is not done by the CAM host stand-in.");
    }

    public partial class HostSpindles
    {
        public Esprit.Spindle Add() => throw new NotSupportedException("ISpindles.Add is not done by the CAM host stand-in.");
    }

    public partial class HostStations
    {
        public Esprit.Station Add() => throw new NotSupportedException("IStations.Add is not done by the CAM host stand-in.");
    }

    public partial class HostSteadyRests
    {
        public Esprit.SteadyRest Add() => throw new NotSupportedException("ISteadyRests.Add is not done by the CAM host stand-in.");
    }

    public partial class HostToolPath
    {
        public Array ItemCopyArray(int Index, int NumberOfItems) => throw new NotSupportedException("IToolPath.ItemCopyArray is not done by the CAM host stand-in.");
        public void AddArray(ref Array pVal) => throw new NotSupportedException("IToolPath.AddArray is not done by the CAM host stand-in.");
        public void InsertArray(int Index, ref Array pVal) => throw new NotSupportedException("IToolPath.InsertArray is not done by the CAM host stand-in.");
        public void ReplaceArray(int Index, ref Array pVal) => throw new NotSupportedException("IToolPath.ReplaceArray is not done by the CAM host stand-in.");
    }

    public partial class HostTurrets
    {
        /// <summary>
        /// Adding a turret throws here rather than returning a new turret as the return type calls
        /// for. The same holds for the Add members of heads, spindles, stations and steady rests
        /// above.
        /// </summary>
        public global::Esprit.Turret Add() => throw new NotSupportedException("ITurrets.Add is not done by the CAM host stand-in.");
    }

    public partial class HostVectorVisualAttribute
    {
        public uint Color { get; set; }
        public bool Enabled { get; set; }
        public bool Reversed { get; set; }
    }

    public partial class HostVisualAttribute
    {
        public void SetCacheUVW(IComPoint Po, IComVector ComVectorU, IComVector ComVectorV, IComVector ComVectorW) => throw new NotSupportedException("IVisualAttribute.SetCacheUVW is not done by the CAM host stand-in.");
        public bool HasCachedUVW(out IComPoint Po, out IComVector ComVectorU, out IComVector ComVectorV, out IComVector ComVectorW) => throw new NotSupportedException("IVisualAttribute.HasCachedUVW is not done by the CAM host stand-in.");
    }

    public partial class HostWorkCoordinate
    {
        public void Save(string File) => throw new NotSupportedException("IWorkCoordinate.Save is not done by the CAM host stand-in.");
    }

    public partial class HostWorkCoordinates
    {
        public Array Open(string File) => throw new NotSupportedException("IWorkCoordinates.Open is not done by the CAM host stand-in.");
        public void Save(ref Array pVal, string File) => throw new NotSupportedException("IWorkCoordinates.Save is not done by the CAM host stand-in.");
    }

    public partial class HostZebraParameters
    {
        public uint Color1 { get; set; }
        public uint Color2 { get; set; }
        public double Resolution { get; set; }
        public double StripWidth { get; set; }
    }

}
