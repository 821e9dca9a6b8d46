// Stand-in for the CAM host's API (namespace Esprit): the coclass interfaces, interfaces and
// structs that the interop folder 063 and the parts name but no file declares. A coclass that a
// part creates with New points at a managed class of this library (there is no COM under Mono).
using System;
using System.Collections;
using System.Runtime.InteropServices;
using EspritConstants;
using EspritGeometryBase;

namespace Esprit
{
    /// <summary>
    /// Declares, with no bodies, the host's API interfaces and two plain structs so that other code
    /// can compile against them. Most of the coclass names are empty interfaces that join a default
    /// interface, and in many cases its events interface, so one variable can reach both.
    /// </summary>
    public interface IDockingBar
    {
    }

    public interface IHeadSpindleTurret
    {
        string Name { get; set; }
    }

    public interface IFeature : IGraphicObject
    {
        string Name { get; set; }
        bool IsClosed { get; }
        espOffsetSide CutSide { get; set; }
        espMaterialRemoval MaterialRemoval { get; set; }
        Plane Plane { get; set; }
        WorkCoordinate WorkCoordinate { get; set; }
        new void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        new void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        new void FireProgrammableEvent();
    }

    public interface IFeatureChains : IEnumerable
    {
        int Count { get; }
        FeatureChain this[object Index] { get; }
        FeatureChain Add([In, MarshalAs(UnmanagedType.Interface)] Point StartingPoint);
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        FeatureChain AutoAdd([In, MarshalAs(UnmanagedType.Interface)] Point StartPoint, [In, MarshalAs(UnmanagedType.Interface)] IGraphicObject pIGraphicObject, [In, MarshalAs(UnmanagedType.Interface)] Point EndPoint);
    }

    public interface IFeaturePtop : IFeature
    {
        void Add([In, MarshalAs(UnmanagedType.Interface)] IGraphicObject pIGraphicObject);
        void Reverse();
        Point Extremity([In] espExtremityType ExtModif);
        void Optimize([In] espPtopOptimizeType Type, [In] int StartIdx);
        void Remove([In] int Index);
        void Insert(int InsertBeforeIndex, [In, MarshalAs(UnmanagedType.Interface)] IGraphicObject pIGraphicObject);
    }

    public interface IFeaturePtops : IEnumerable
    {
        int Count { get; }
        FeaturePtop this[object Index] { get; }
        FeaturePtop Add([In, MarshalAs(UnmanagedType.Interface)] Point StartingPoint);
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    public interface IDualApplication
    {
        Document Document { get; }
        Configuration Configuration { get; }
        string TempDir { get; }
        string Path { get; }
        int HWND { get; }
        ProjectManager ProjectManager { get; }
        IOutputWindow OutputWindow { get; }
        ToolBars ToolBars { get; }
        EspritMenus.Menus Menus { get; }
        EspritCommands.AddIn AddIn { get; }
        bool Processing { get; set; }
        int CommandProcessingState { get; set; }
        void Quit();
        Document Open([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val);
        void RunCommand([In, MarshalAs(UnmanagedType.Struct)] object Command);
        void RecalcLayout();
        void New([In, Optional, MarshalAs(UnmanagedType.Struct)] object TemplateFileName);
        bool OptionIsValid([In] int OptionNumber);
        void EnableServerBusyDialog([In] bool newVal);
        bool OptionLicensed([In] int OptionNumber);
        object LicenseRequest { get; }
    }

    public partial interface IDualDocument
    {
        Application Application { get; }
        string Name { get; }
        string FileName { get; }
        bool Modified { get; set; }
        espUnitType SystemUnit { get; set; }
        espMachiningType MachiningType { get; set; }
        espMachiningMode MachiningMode { get; set; }
        Operations Operations { get; }
        EspritTools.Tools Tools { get; }
        object TechnologyUtility { get; }
        LatheMachineSetup LatheMachineSetup { get; }
        MillMachineSetup MillMachineSetup { get; }
        Group Group { get; }
        SelectionSet ActiveSelectionSet { get; set; }
        SelectionSets SelectionSets { get; }
        GraphicsCollection GraphicsCollection { get; }
        Layers Layers { get; }
        Layer ActiveLayer { get; set; }
        Planes Planes { get; }
        Plane ActivePlane { get; set; }
        WorkCoordinates WorkCoordinates { get; }
        Points Points { get; }
        Segments Segments { get; }
        Lines Lines { get; }
        FeatureChains FeatureChains { get; }
        FeaturePtops FeaturePtops { get; }
        FeatureSets FeatureSets { get; }
        FreeFormFeatures FreeFormFeatures { get; }
        RuledFeatures RuledFeatures { get; }
        Solids Solids { get; }
        CadFiles CadFiles { get; }
        object CustomProperties { get; }
        VisualAttributes VisualAttributes { get; }
        GroupDisplay GroupDisplay { get; }
        FeatureRecognition FeatureRecognition { get; }
        GUI GUI { get; }
        IWindows Windows { get; }
        Simulation Simulation { get; }
        NCCode NCCode { get; }
        StockAutomation StockAutomation { get; }
        TechnologyCuttingDatabase TechnologyCuttingDatabase { get; }
        void Refresh([In, Optional] object RefreshType, [In, Optional] object RefreshHint);
        void InvalidateWindows();
        bool ToolInUse([In] object Tool);
        void Save();
        void SaveAs([In] string FileName);
        void SaveCopyAs([In] string FileName);
        bool IsSaveOk { get; }
        void OpenUndoTransaction();
        void CloseUndoTransaction([In] bool Commit);
        Point GetPoint([In] double X, [In] double Y, [In] double Z);
        Array DecodeTechnologyGeometry([In] string Encoded);
        string EncodeTechnologyGeometry([In] object GraphicObjects);
        EDMMachineSetup EDM_MachineSetup { get; }
    }

    // The wire EDM machine setup of a document.
    public interface EDMMachineSetup
    {
        double CupDiameter { get; set; }
        double GuideDistance { get; set; }
        double NozzleHeight1 { get; set; }
        double NozzleHeight2 { get; set; }
        double NozzleHeight3 { get; set; }
        double NozzleDiameter { get; set; }
        double DefaultFeedrate { get; set; }
        double MaximumUVOffset { get; set; }
        double RapidRatePM { get; set; }
    }

    // The display attributes the configuration gives a kind of object.
    public interface ConfigurationAttributes
    {
        uint Color { get; set; }
        espLineType LineType { get; set; }
        espLineWeight LineWeight { get; set; }
    }

    // The size of the bitmaps the document saves as pictures.
    public interface BmpFile
    {
        int Width { get; set; }
        int Height { get; set; }
    }

    public interface ZebraParameters
    {
        uint Color1 { get; set; }
        uint Color2 { get; set; }
        double Resolution { get; set; }
        double StripWidth { get; set; }
    }

    public interface NormalsParameters
    {
        uint Color { get; set; }
        double Height { get; set; }
    }

    public interface CustomSpindle : IGraphicObject
    {
        CustomMachineAxes CustomMachineAxes { get; }
    }

    public interface IFeatureChain : IFeature
    {
        int Count { get; }
        object this[object Index] { get; }
        double DraftAngle { get; set; }
        bool Through { get; set; }
        Point LeadInPoint { get; set; }
        Point LeadOutPoint { get; set; }
        Point Extremity([In] espExtremityType ExtModif);
    }

    public interface ITurret : IHeadSpindleTurret
    {
        int TurretID { get; }
        bool ToolNumberMatchesStationNumberEnabled { get; set; }
        Stations Stations { get; }
        object CustomTurretDefinition { get; }
    }

    // Where a pick in the graphics landed: the picked element and its parameters.
    public interface DigitizeInformation
    {
        double DigitizedSurfacePercentU { get; }
        double DigitizedSurfacePercentV { get; }
        Point DigitizedPoint { get; }
    }

    // Coclass interfaces: each is its default interface plus its events.
    public interface Application : IDualApplication, _IApplicationEvents_Event { }
    public interface Document : IDualDocument, _IDocumentEvents_Event { }
    public interface Annotation : IAnnotation { }
    public interface AnnotationSegments : IAnnotationSegments { }
    public interface Annotations : IAnnotations { }
    public interface Arc : IArc { }
    public interface Arcs : IArcs { }
    public interface ArrowedObjects : IArrowedObjects { }
    public interface CadFeature : ICadFeature { }
    public interface CadFeatures : ICadFeatures { }
    public interface CadFile : ICadFile
    {
        [System.Runtime.CompilerServices.IndexerName("SolidIds")]
        Array this[bool IncludeChildren] { get; }
    }
    public interface CadFiles : ICadFiles, _ICadFilesEvents_Event { }
    public interface Circle : ICircle { }
    public interface Circles : ICircles { }
    public interface ComGraphicObjects : IComGraphicObjects { }
    public interface Configuration : IConfiguration { }
    public interface ConfigurationPrintSetup : IConfigurationPrintSetup { }
    public interface CurvatureParameters : ICurvatureParameters
    {
        Array Map { get; set; }
    }
    public interface Curve : ICurve { }
    public interface CustomHexapodSolid : IGraphicObject { }
    public interface CustomMachineAxis : IGraphicObject
    {
        espMachineAxisType Type { get; set; }
        string Label { get; set; }
        double X { get; set; }
        double Y { get; set; }
        double Z { get; set; }
        double LowerTravelLimit { get; set; }
        double UpperTravelLimit { get; set; }
        double Ux { get; set; }
        double Uy { get; set; }
        double Uz { get; set; }
    }
    public interface CustomMachineSolid : IGraphicObject { }
    public interface CustomSpindleSolid : IGraphicObject { }
    public interface FeatureChain : IFeatureChain { }
    public interface DraftConicFeature : IFeature
    {
        Point Extremity([In] espExtremityType ExtModif);
        double DraftAngle { get; set; }
        bool ConstantDraftAngle { get; set; }
    }
    public interface DualDocument : IDualDocument, _IDocumentEvents_Event { }
    public interface CustomTurret : IGraphicObject
    {
        CustomMachineAxes CustomMachineAxes { get; }
    }
    public interface CustomMachineAxes : ICustomMachineAxes { }
    public interface LatheMachineSetup : ILatheMachineSetup, _IMachineSetupEvents_Event { }
    public interface Operations : IOperations, _IOperationEvents_Event { }
    public interface PMTabs : IPMTabs { }
    public interface Simulation : ISimulation, _ISimulationEvents_Event { }
    public interface Solid : ISolid { }
    public interface Stations : IStations { }
    public interface StockAutomation : IStockAutomation, _IStockAutomationEvents_Event { }
    public interface FeatureChains : IFeatureChains { }
    public interface FeaturePtop : IFeaturePtop { }
    public interface FeaturePtops : IFeaturePtops { }
    public interface FeatureRecognition : IFeatureRecognition { }
    public interface FeatureSet : IFeatureSet { }
    public interface FeatureSets : IFeatureSets { }
    public interface FreeFormFeature : IFreeFormFeature { }
    public interface FreeFormFeatures : IFreeFormFeatures { }
    public interface GUI : IGUI, _IGUIEvents_Event { }
    public interface GraphicObject : IGraphicObject { }
    public interface GraphicsArray : IGraphicsArray { }
    public interface GraphicsCollection : IGraphicsCollection, _IGraphicEvents_Event { }
    public interface Group : IGroup, _IGroupEvents_Event { }
    public interface GroupDisplay : IGroupDisplay { }
    public interface Head : IHeadSpindleTurret
    {
        string Comment { get; set; }
    }
    public interface Heads : IHeads { }
    public interface Layer : IGraphicObject
    {
        string Name { get; set; }
        bool Visible { get; set; }
    }
    public interface LeaderPoints : ILeaderPoints { }
    public interface Line : ILine { }
    public interface Lines : ILines { }
    public interface MillMachineSetup : IMillMachineSetup, _IMachineSetupEvents_Event { }
    public interface NCCode : INCCode, _INCCodeEvents_Event { }
    /// <summary>
    /// In C#, only an interface that carries ComImport and CoClass can be used with new. Here only
    /// NCOutput and VisualAttribute have them, so `new NCOutput()` and `new VisualAttribute()`
    /// create the managed CamHost classes named in the attribute, not a COM object. The other
    /// coclass interfaces in this stub cannot be constructed with new.
    /// </summary>
    [ComImport, Guid("3A1F6C22-8B7E-4D19-A5C0-6E2F1B9D4C01"), CoClass(typeof(CamHost.HostNCOutput))]
    public interface NCOutput : INCOutput { }
    public interface NCOutputs : INCOutputs { }
    public interface Note : IGraphicObject { }
    public interface Operation : IOperation { }
    public interface PMTab : IPMTab { }
    public interface Plane : IPlane { }
    public interface Point : IPoint { }
    public interface Points : IPoints { }
    public interface ProjectManager : IProjectManager { }
    public interface RuledFeature : IRuledFeature { }
    public interface STL_Model : ISTL_Model { }
    public interface Segment : ISegment { }
    public interface SelectionSet : ISelectionSet, _ISelectionSetEvents_Event { }
    public interface SimulationSolid : ISimulationSolid { }
    public interface Spindle : ISpindle { }
    public interface Station : IHeadSpindleTurret
    {
        int StationID { get; }
        int Number { get; set; }
        double Angle1 { get; set; }
        bool AutoToolChanger { get; set; }
        CustomMachineAxis Axis { get; }
    }
    public interface SteadyRest : IGraphicObject
    {
        string Name { get; set; }
        Turret Turret { get; }
        int Type { get; set; }
    }
    public interface Sync : ISync { }
    public interface SyncCode : IGraphicObject { }
    public interface SyncCodes : ISyncCodes { }
    public interface Syncs : ISyncs, _ISyncsEvents_Event { }
    public interface TechnologyCuttingDatabase : ITechnologyCuttingDatabase { }
    public interface ToolBar : IToolBar { }
    public interface ToolBarControl : IToolBarControl { }
    public interface ToolBars : IToolBars { }
    public interface ToolPath : IToolPath { }
    public interface Turret : ITurret { }
    public interface Turrets : ITurrets { }
    public interface UnknownElement : IUnknownElement { }
    [ComImport, Guid("3A1F6C22-8B7E-4D19-A5C0-6E2F1B9D4C02"), CoClass(typeof(CamHost.HostVisualAttribute))]
    public interface VisualAttribute : IVisualAttribute { }
    public interface VisualAttributes : IVisualAttributes { }
    public interface Window : IWindow { }
    public interface Layers : ILayers { }
    public interface Planes : IPlanes { }
    public interface Segments : ISegments { }
    public interface Solids : ISolids { }
    public interface WorkCoordinates : IWorkCoordinates { }
    public interface SelectionSets : ISelectionSets { }
    public interface RuledFeatures : IRuledFeatures { }
    public interface Spindles : ISpindles { }
    public interface SteadyRests : ISteadyRests { }
    public interface Curves : ICurves { }
    public interface OutputWindow : IOutputWindow { }
    public interface WorkCoordinate : IWorkCoordinate { }

    // The flattened class interface of a dimension annotation, as AnnotationClass implements it.
    public interface Dimension : IGraphicObject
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
        new void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        new void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        bool Grouped { get; set; }
        espLineWeight LineWeight { get; set; }
        object CustomProperties { get; }
        string GuiTypeName { get; }
        int GraphicsCollectionIndex { get; }
        object ComGraphicObject { get; }
        new void FireProgrammableEvent();
        espArrowType ArrowType { get; set; }
        double ArrowHeight { get; set; }
        double ArrowWidth { get; set; }
    }

    public struct ESPPLANE
    {
        public double X;
        public double Y;
        public double Z;
        public double Ux;
        public double Uy;
        public double Uz;
        public double Vx;
        public double Vy;
        public double Vz;
        public double Wx;
        public double Wy;
        public double Wz;
    }

    public struct ESPPAGESETUP
    {
        public double LeftMargin;
        public double RightMargin;
        public double TopMargin;
        public double BottomMargin;
    }
}
