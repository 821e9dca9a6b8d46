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
    public interface IDockingBar
    {
    }

    public interface IHeadSpindleTurret
    {
    }

    public interface IFeature : IGraphicObject
    {
        new void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        new void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        new void FireProgrammableEvent();
    }

    public interface IFeatureChains : IEnumerable
    {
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
        FeaturePtop Add([In, MarshalAs(UnmanagedType.Interface)] Point StartingPoint);
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    public interface IDualApplication
    {
        void Quit();
        Document Open([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val);
        void RunCommand([In, MarshalAs(UnmanagedType.Struct)] object Command);
        void RecalcLayout();
        void New([In, Optional, MarshalAs(UnmanagedType.Struct)] object TemplateFileName);
        bool OptionIsValid([In] int OptionNumber);
        void EnableServerBusyDialog([In] bool newVal);
        bool OptionLicensed([In] int OptionNumber);
    }

    public interface IDualDocument
    {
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
    public interface CadFile : ICadFile { }
    public interface CadFiles : ICadFiles, _ICadFilesEvents_Event { }
    public interface Circle : ICircle { }
    public interface Circles : ICircles { }
    public interface ComGraphicObjects : IComGraphicObjects { }
    public interface Configuration : IConfiguration { }
    public interface ConfigurationPrintSetup : IConfigurationPrintSetup { }
    public interface CurvatureParameters : ICurvatureParameters { }
    public interface Curve : ICurve { }
    public interface CustomHexapodSolid : IGraphicObject { }
    public interface CustomMachineAxis : IGraphicObject { }
    public interface CustomMachineSolid : IGraphicObject { }
    public interface CustomSpindleSolid : IGraphicObject { }
    public interface FeatureChain : IFeature { }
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
    public interface Head : IHeadSpindleTurret { }
    public interface Heads : IHeads { }
    public interface Layer : IGraphicObject { }
    public interface LeaderPoints : ILeaderPoints { }
    public interface Line : ILine { }
    public interface Lines : ILines { }
    public interface MillMachineSetup : IMillMachineSetup, _IMachineSetupEvents_Event { }
    public interface NCCode : INCCode, _INCCodeEvents_Event { }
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
    public interface Station : IHeadSpindleTurret { }
    public interface SteadyRest : IGraphicObject { }
    public interface Sync : ISync { }
    public interface SyncCode : IGraphicObject { }
    public interface SyncCodes : ISyncCodes { }
    public interface Syncs : ISyncs, _ISyncsEvents_Event { }
    public interface TechnologyCuttingDatabase : ITechnologyCuttingDatabase { }
    public interface ToolBar : IToolBar { }
    public interface ToolBarControl : IToolBarControl { }
    public interface ToolBars : IToolBars { }
    public interface ToolPath : IToolPath { }
    public interface Turret : IHeadSpindleTurret { }
    public interface Turrets : ITurrets { }
    public interface UnknownElement : IUnknownElement { }
    public interface VisualAttribute : IVisualAttribute { }
    public interface VisualAttributes : IVisualAttributes { }
    public interface Window : IWindow { }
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
