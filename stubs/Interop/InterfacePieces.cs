// Stand-in for the CAM host's API: the members that the interop folders' interfaces lack (the
// decompiled files kept their methods but lost their properties). Each interface is declared
// partial in its own file and completed here with the members the parts use.
using System;
using System.Collections;
using System.Runtime.InteropServices;
using EspritConstants;
using EspritGeometryBase;

namespace Esprit
{
    public partial interface IGraphicObject
    {
        string TypeName { get; }
        uint Handle { get; }
        string Key { get; }
        Layer Layer { get; set; }
        uint Color { get; set; }
        espLineType LineType { get; set; }
        Document Document { get; }
        espGraphicObjectType GraphicObjectType { get; }
        int Number { get; }
        bool Grouped { get; set; }
        espLineWeight LineWeight { get; set; }
        object CustomProperties { get; }
        string GuiTypeName { get; }
        int GraphicsCollectionIndex { get; }
        object ComGraphicObject { get; }
    }

    public partial interface IOperation
    {
        string Name { get; set; }
        object Technology { get; }
        GraphicObject Feature { get; }
        ToolPath ToolPath { get; }
        WorkCoordinate WorkCoordinate { get; set; }
        object Parent { get; }
        bool Suppress { get; set; }
        bool SuppressRebuildOnModify { get; set; }
        bool Visible { get; set; }
        bool OperationListVisible { get; set; }
        bool NeedsRebuild { get; }
        bool NeedsPartialRebuild { get; }
        double AnglePrimary { get; }
        double AngleSecondary { get; }
        double CycleTime { get; }
        double LengthOfFeed { get; }
        double LengthOfRapid { get; }
    }

    public partial interface IOperations
    {
        int Count { get; }
        Operation this[object Index] { get; }
    }

    public partial interface IPlane
    {
        string Name { get; set; }
        bool IsView { get; set; }
        bool IsWork { get; set; }
        double X { get; set; }
        double Y { get; set; }
        double Z { get; set; }
        double Ux { get; set; }
        double Uy { get; set; }
        double Uz { get; set; }
        double Vx { get; set; }
        double Vy { get; set; }
        double Vz { get; set; }
        double Wx { get; set; }
        double Wy { get; set; }
        double Wz { get; set; }
    }

    public partial interface IPlanes
    {
        int Count { get; }
        Plane this[object Index] { get; }
    }

    public partial interface IPoint
    {
        double X { get; set; }
        double Y { get; set; }
        double Z { get; set; }
    }

    public partial interface IPoints
    {
        int Count { get; }
        Point this[object Index] { get; }
    }

    public partial interface ILine
    {
        double X { get; set; }
        double Y { get; set; }
        double Z { get; set; }
    }

    public partial interface ILines
    {
        int Count { get; }
        Line this[object Index] { get; }
    }

    public partial interface ISegments
    {
        int Count { get; }
        Segment this[object Index] { get; }
    }

    public partial interface IArc
    {
        Point CenterPoint { get; set; }
        double Radius { get; set; }
        double StartAngle { get; set; }
        double EndAngle { get; set; }
        double Wx { get; }
        double Wy { get; }
        double Wz { get; }
    }

    public partial interface ICircle
    {
        double Radius { get; set; }
        double Wx { get; }
        double Wy { get; }
        double Wz { get; }
    }

    public partial interface ISolid
    {
        CadFile CadFile { get; }
        bool IsClosed { get; }
        object SolidBody { get; }
    }

    public partial interface ICadFile
    {
        string FileName { get; }
        int Identity { get; }
        CadFile Parent { get; }
        CadFeatures CadFeatures { get; }
        CadFiles CadFiles { get; }
        bool CanRestore { get; }
        bool CanUpdate { get; }
        espCadFileStatus Status { get; }
    }

    public partial interface ICadFiles
    {
        int Count { get; }
        CadFile this[object Index] { get; }
    }

    public partial interface ICadFeature
    {
        string Caption { get; }
        string TypeDescriptor { get; }
        bool Visible { get; set; }
        object CustomProperties { get; }
        CadFeatures CadFeatures { get; }
        EspritSolids.SolidFaces Faces { get; }
    }

    public partial interface ICadFeatures
    {
        int Count { get; }
        CadFeature this[object Index] { get; }
    }

    public partial interface IFeatureSet
    {
        int Count { get; }
        object this[object Index] { get; }
        espFeatureType Type { get; set; }
    }

    public partial interface IFeatureSets
    {
        int Count { get; }
        FeatureSet this[object Index] { get; }
    }

    public partial interface IRuledFeature
    {
        IComPoint LeadInPoint { get; set; }
        IComPoint LeadOutPoint { get; set; }
    }

    public partial interface IRuledFeatures
    {
        int Count { get; }
        RuledFeature this[object Index] { get; }
    }

    public partial interface IFreeFormFeature
    {
        int Count { get; }
        EspritFeatures.ComFreeFormFeatureElement this[object Index] { get; }
        Plane Plane { get; set; }
    }

    public partial interface IFreeFormFeatures
    {
        int Count { get; }
        FreeFormFeature this[object Index] { get; }
    }

    public partial interface ISolids
    {
        int Count { get; }
        Solid this[object Index] { get; }
    }

    public partial interface ILayers
    {
        int Count { get; }
        Layer this[object Index] { get; }
    }

    public partial interface IWorkCoordinate
    {
        ESPPLANE Plane { get; }
        string Name { get; set; }
        int NumberStandard { get; set; }
    }

    public partial interface IWorkCoordinates
    {
        int Count { get; }
        WorkCoordinate this[object Index] { get; }
    }

    public partial interface IProjectManager
    {
        PMTabs PMTabs { get; }
        bool Visible { get; set; }
        int Width { get; set; }
        int MinimumWidth { get; set; }
    }

    public partial interface IPMTab
    {
        string Caption { get; set; }
        int HWND { get; }
        int Index { get; }
    }

    public partial interface IPMTabs
    {
        int Count { get; }
        PMTab this[object Index] { get; }
        int HWND { get; }
        PMTab ActiveTab { get; set; }
    }

    public partial interface IOutputWindow
    {
        bool Visible { get; set; }
    }

    public partial interface IToolBars
    {
        int Count { get; }
        ToolBar this[object Index] { get; }
    }

    public partial interface IToolBar
    {
        string Name { get; set; }
        int Count { get; }
        ToolBarControl this[object Index] { get; }
        bool Visible { get; set; }
        int Left { get; set; }
        int Top { get; set; }
        int Width { get; set; }
        int Height { get; set; }
        espToolBarPosition Position { get; set; }
    }

    public partial interface IToolBarControl
    {
        espToolBarControl Type { get; }
        int Command { get; }
        string Name { get; set; }
        bool Enabled { get; set; }
        string HelpString { get; set; }
        string ScreenTip { get; set; }
    }

    public partial interface INCOutput
    {
        string[] PostProcessorFileNames { get; }
        bool Enabled { get; set; }
        string NCFileName { get; set; }
        string NCFileFolder { get; set; }
        string NCFileExtension { get; set; }
    }

    public partial interface INCOutputs
    {
        int Count { get; }
        NCOutput this[object Index] { get; }
    }

    public partial interface IConfiguration
    {
        BmpFile BmpFile { get; }
        bool UseDefaultAttributes { get; set; }
        ConfigurationAttributes ConfigurationGroupItems { get; }
        ConfigurationAttributes ConfigurationOperations { get; }
        ConfigurationAttributes ConfigurationPoints { get; }
        ConfigurationAttributes ConfigurationFeaturePtops { get; }
        ConfigurationAttributes ConfigurationCheckSurfaces { get; }
        ConfigurationAttributes ConfigurationPartSurfaces { get; }
        ConfigurationAttributes ConfigurationStockSurfaces { get; }
        espLanguage Language { get; set; }
        espUnitType SystemUnit { get; set; }
    }

    public partial interface ISpindle
    {
        CustomSpindle CustomSpindleDefinition { get; }
        espSpindleOrientation Orientation { get; set; }
    }

    public partial interface ISpindles
    {
        int Count { get; }
        Spindle this[object Index] { get; }
    }

    public partial interface IStations
    {
        int Count { get; }
        Station this[object Index] { get; }
    }

    public partial interface ITurrets
    {
        int Count { get; }
        Turret this[object Index] { get; }
    }

    public partial interface ISteadyRests
    {
        int Count { get; }
        SteadyRest this[object Index] { get; }
    }

    public partial interface IHeads
    {
        int Count { get; }
        Head this[object Index] { get; }
    }

    public partial interface IToolPath
    {
        int Count { get; }
    }

    public partial interface IGraphicsArray
    {
        int Count { get; }
        object this[object Index] { get; }
    }

    public partial interface IGraphicsCollection
    {
        int Count { get; }
        GraphicObject this[object Index] { get; }
    }

    public partial interface IGroup
    {
        int Count { get; }
        object this[object Index] { get; }
    }

    public partial interface ISelectionSet
    {
        string Name { get; }
        espDigitizeType[] DigitizeMask { get; set; }
        string DigitizePrompt { get; set; }
    }

    public partial interface ISelectionSets
    {
        int Count { get; }
        SelectionSet this[object Index] { get; }
    }

    public partial interface IVisualAttribute
    {
        object Object { get; set; }
        uint Color { get; set; }
        espLineType LineType { get; set; }
        espLineWeight LineWeight { get; set; }
        bool Transparent { get; set; }
        IVectorVisualAttribute U { get; }
        IVectorVisualAttribute V { get; }
        IVectorVisualAttribute W { get; }
    }

    public partial interface IVisualAttributes
    {
        int Count { get; }
        VisualAttribute this[object Index] { get; }
    }

    public partial interface ILatheMachineSetup
    {
        int ProgramNumber { get; set; }
        string ProgramName { get; set; }
        string MachineName { get; set; }
        int CoordinateMode { get; set; }
        double StartPositionX { get; set; }
        double StartPositionY { get; set; }
        double StartPositionZ { get; set; }
        string StockType { get; set; }
        double BarDiameter { get; set; }
        double InsideDiameter { get; set; }
        double MaximumDiameter { get; set; }
        double TotalStockLength { get; set; }
        double PartStockLength { get; set; }
        double CustomSetting1 { get; set; }
        double CustomSetting2 { get; set; }
        double CustomSetting3 { get; set; }
        double CustomSetting4 { get; set; }
        double CustomSetting5 { get; set; }
        double CustomSetting6 { get; set; }
        double CustomSetting7 { get; set; }
        double CustomSetting8 { get; set; }
        double CustomSetting9 { get; set; }
        double CustomSetting10 { get; set; }
        double CustomSetting11 { get; set; }
        double CustomSetting12 { get; set; }
        double CustomSetting13 { get; set; }
        double CustomSetting14 { get; set; }
        double CustomSetting15 { get; set; }
        double CustomSetting16 { get; set; }
        double CustomSetting17 { get; set; }
        double CustomSetting18 { get; set; }
        double CustomSetting19 { get; set; }
        double CustomSetting20 { get; set; }
        string CustomSettingStr1 { get; set; }
        string CustomSettingStr2 { get; set; }
        string CustomSettingStr3 { get; set; }
        string CustomSettingStr4 { get; set; }
        string CustomSettingStr5 { get; set; }
        string CustomSettingStr6 { get; set; }
        string CustomSettingStr7 { get; set; }
        string CustomSettingStr8 { get; set; }
        string CustomSettingStr9 { get; set; }
        string CustomSettingStr10 { get; set; }
        Turrets Turrets { get; }
        Spindles Spindles { get; }
        SteadyRests SteadyRests { get; }
        Heads Heads { get; }
        espUnitType NCOutputUnit { get; set; }
        espNCOutputOrder NCOutputOrder { get; set; }
    }

    public partial interface IMillMachineSetup
    {
        int ProgramNumber { get; set; }
        string ProgramName { get; set; }
        string Comment { get; set; }
        int CoordinateMode { get; set; }
        espCoordinateSystem CoordinateSystem { get; set; }
        int NCOffsetSimulation { get; set; }
        int RotaryRetractPosition { get; set; }
        bool OptimizeToolpath { get; set; }
        double OptimizeTolerance { get; set; }
        bool DoglegRapid { get; set; }
        bool UseToolAxisOrientation { get; set; }
        string ToolHolder { get; set; }
        double StartPositionX { get; set; }
        double StartPositionY { get; set; }
        double StartPositionZ { get; set; }
        double StartAngleAxis1 { get; set; }
        double StartAngleAxis2 { get; set; }
        double ParkPositionX { get; set; }
        double ParkPositionY { get; set; }
        double ParkPositionZ { get; set; }
        double RotaryClearance { get; set; }
        double RotaryIndexTime { get; set; }
        double MaximumRPM { get; set; }
        double CustomSetting1 { get; set; }
        double CustomSetting2 { get; set; }
        double CustomSetting3 { get; set; }
        double CustomSetting4 { get; set; }
        double CustomSetting5 { get; set; }
        double CustomSetting6 { get; set; }
        double CustomSetting7 { get; set; }
        double CustomSetting8 { get; set; }
        double CustomSetting9 { get; set; }
        double CustomSetting10 { get; set; }
        string CustomSettingStr1 { get; set; }
        string CustomSettingStr2 { get; set; }
        string CustomSettingStr3 { get; set; }
        string CustomSettingStr4 { get; set; }
        string CustomSettingStr5 { get; set; }
        string CustomSettingStr6 { get; set; }
        string CustomSettingStr7 { get; set; }
        string CustomSettingStr8 { get; set; }
        string CustomSettingStr9 { get; set; }
        string CustomSettingStr10 { get; set; }
        Stations CustomTurretStations { get; }
        espUnitType NCOutputUnit { get; set; }
        bool ToolNumberMatchesStationNumberEnabled { get; set; }
        double ToolChangeTimeInSeconds { get; set; }
    }
}

namespace ValvaFen
{
    public partial interface ITechnology
    {
        Parameter this[object Index] { get; }
        Parameter Parameter([In] object Index);
        Parameter ParameterByClCode([In] object ClCode);
        Parameters Parameters { get; }
        string Name { get; set; }
        string Caption { get; set; }
        string Id { get; }
        espTechnologyType TechnologyType { get; }
        int Category { get; }
        string PostCode { get; }
        object Feature { get; set; }
        object CustomProperties { get; }
        bool ProcessExpressionOnEdit { get; set; }
        Parameter AddClCode([In] int ClCode, [In] espTechnologyCodeType CodeType, [In] string Name);
    }
}

namespace EspritProperties
{
    public partial interface ICustomProperty
    {
        string Name { get; }
        string Caption { get; set; }
        object Value { get; set; }
        espPropertyType Type { get; }
        bool Visible { get; set; }
        CustomPropertyList List { get; set; }
        // The properties (or, for an object's properties, the object) that hold it.
        object Parent { get; }
        // Raised when its value is set to another value.
        event CustomPropertyEvents_OnValueChangedEventHandler OnValueChanged;
    }

    public partial interface ICustomProperties
    {
        int Count { get; }
        CustomProperty this[object Key] { get; }
    }

    public partial interface ICustomPropertyList
    {
        int Count { get; }
        CustomPropertyListItem this[object Index] { get; }
    }
}

namespace EspritFeatures
{
    public partial interface IComBridges
    {
        int Count { get; }
    }
}

namespace Esprit
{
    public partial interface IGroupDisplay
    {
        ZebraParameters ZebraParameters { get; }
        NormalsParameters NormalsParameters { get; }
        CurvatureParameters CurvatureParameters { get; }
        espGroupPlottingMethod PlottingMethod { get; set; }
    }

    public partial interface ISimulation
    {
        object CustomSimulationObject { get; }
        double Tolerance { get; set; }
        uint ToolHolderColor { get; set; }
    }
}

namespace Esprit
{
    public partial interface IWindows
    {
        Window ActiveWindow { get; }
    }

    public partial interface IWindow
    {
        int HWND { get; }
    }
}

namespace Esprit
{
    public partial interface ICustomMachineAxes
    {
        int Count { get; }
        CustomMachineAxis this[object Index] { get; }
    }
}
