// Stand-in for the CAM host's document: the plain in-memory document with its collections of
// objects, its machine setups, tools and technology utility, and its events. A host stand-in
// program fills it and raises the events when it changes.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Esprit;
using EspritConstants;

namespace CamHost
{
    public partial class HostDocument : Document
    {
        private int lastKey;
        private SelectionSet activeSelectionSet;

        public HostDocument(HostApplication application)
        {
            HostApplication = application;
            HostGraphicsCollection = new HostGraphicsCollection(this);
            HostLayers = new HostLayers(this);
            ActiveLayer = HostLayers.Add("Default");
            HostPlanes = new HostPlanes(this);
            ActivePlane = HostPlanes.Add("XYZ");
            HostWorkCoordinates = new HostWorkCoordinates(this);
            HostOperations = new HostOperations(this);
            HostPoints = new HostPoints(this);
            HostSegments = new HostSegments(this);
            HostLines = new HostLines(this);
            HostArcs = new HostArcs(this);
            HostCircles = new HostCircles(this);
            HostFeatureChains = new HostFeatureChains(this);
            HostFeaturePtops = new HostFeaturePtops(this);
            HostFeatureSets = new HostFeatureSets(this);
            HostFreeFormFeatures = new HostFreeFormFeatures(this);
            HostRuledFeatures = new HostRuledFeatures(this);
            HostSolids = new HostSolids(this);
            HostCadFiles = new HostCadFiles(this);
            HostGroup = new HostSelectionSet(this, "Group");
            HostSelectionSets = new HostSelectionSets(this);
            HostVisualAttributes = new HostVisualAttributes();
            HostTools = new EspritTools.ToolsClass();
            HostTechnologyUtility = new ValvaFen.TechnologyUtilityClass();
            HostCustomProperties = new EspritProperties.CustomPropertiesClass();
            HostLatheMachineSetup = new HostLatheMachineSetup();
            HostMillMachineSetup = new HostMillMachineSetup();
            HostEDMMachineSetup = new HostEDMMachineSetup();
            HostGroupDisplay = new HostGroupDisplay();
            HostSimulation = new HostSimulation(this);
            SystemUnit = application?.HostConfiguration.SystemUnit ?? espUnitType.espMetric;
            MachiningType = espMachiningType.espMachiningTypeMill;
            MachiningMode = espMachiningMode.espMachiningModeMill;
            Name = "Document1";
        }

        internal string NextKey()
        {
            return (++lastKey).ToString(System.Globalization.CultureInfo.InvariantCulture);
        }

        public HostApplication HostApplication { get; }
        public Application Application => HostApplication;
        public string Name { get; set; }
        public string FileName { get; set; }
        public bool Modified { get; set; }
        public espUnitType SystemUnit { get; set; }
        public espMachiningType MachiningType { get; set; }
        private espMachiningMode machiningMode;
        public espMachiningMode MachiningMode
        {
            get => machiningMode;
            set => ChangeMachiningMode(value);
        }

        public HostGraphicsCollection HostGraphicsCollection { get; }
        public GraphicsCollection GraphicsCollection => HostGraphicsCollection;
        public HostLayers HostLayers { get; }
        public Layers Layers => HostLayers;
        public Layer ActiveLayer { get; set; }
        public HostPlanes HostPlanes { get; }
        public Planes Planes => HostPlanes;
        public Plane ActivePlane { get; set; }
        public HostWorkCoordinates HostWorkCoordinates { get; }
        public WorkCoordinates WorkCoordinates => HostWorkCoordinates;
        public HostOperations HostOperations { get; }
        public Operations Operations => HostOperations;
        public HostPoints HostPoints { get; }
        public Points Points => HostPoints;
        public HostSegments HostSegments { get; }
        public Segments Segments => HostSegments;
        public HostLines HostLines { get; }
        public Lines Lines => HostLines;
        public HostArcs HostArcs { get; }
        public Arcs Arcs => HostArcs;
        public HostCircles HostCircles { get; }
        public Circles Circles => HostCircles;
        public HostFeatureChains HostFeatureChains { get; }
        public FeatureChains FeatureChains => HostFeatureChains;
        public HostFeaturePtops HostFeaturePtops { get; }
        public FeaturePtops FeaturePtops => HostFeaturePtops;
        public HostFeatureSets HostFeatureSets { get; }
        public FeatureSets FeatureSets => HostFeatureSets;
        public HostFreeFormFeatures HostFreeFormFeatures { get; }
        public FreeFormFeatures FreeFormFeatures => HostFreeFormFeatures;
        public HostRuledFeatures HostRuledFeatures { get; }
        public RuledFeatures RuledFeatures => HostRuledFeatures;
        public HostSolids HostSolids { get; }
        public Solids Solids => HostSolids;
        public HostCadFiles HostCadFiles { get; }
        public CadFiles CadFiles => HostCadFiles;
        public HostSelectionSet HostGroup { get; }
        public Group Group => HostGroup;
        public HostSelectionSets HostSelectionSets { get; }
        public SelectionSets SelectionSets => HostSelectionSets;
        public HostVisualAttributes HostVisualAttributes { get; }
        public VisualAttributes VisualAttributes => HostVisualAttributes;
        public EspritTools.ToolsClass HostTools { get; }
        public EspritTools.Tools Tools => HostTools;
        public ValvaFen.TechnologyUtilityClass HostTechnologyUtility { get; }
        public object TechnologyUtility => HostTechnologyUtility;
        public EspritProperties.CustomPropertiesClass HostCustomProperties { get; }
        public object CustomProperties => HostCustomProperties;
        public HostLatheMachineSetup HostLatheMachineSetup { get; }
        public LatheMachineSetup LatheMachineSetup => HostLatheMachineSetup;
        public HostMillMachineSetup HostMillMachineSetup { get; }
        public MillMachineSetup MillMachineSetup => HostMillMachineSetup;
        public HostEDMMachineSetup HostEDMMachineSetup { get; }
        public EDMMachineSetup EDM_MachineSetup => HostEDMMachineSetup;
        public HostGroupDisplay HostGroupDisplay { get; }
        public GroupDisplay GroupDisplay => HostGroupDisplay;
        public HostSimulation HostSimulation { get; }
        public Simulation Simulation => HostSimulation;

        // The active selection set (the one the user's picks go to); Nothing when none is.
        public SelectionSet ActiveSelectionSet
        {
            get => activeSelectionSet;
            set
            {
                activeSelectionSet = value;
                OnActiveSelectionSetChanged?.Invoke();
            }
        }

        public void Refresh(object RefreshType, object RefreshHint)
        {
            var type = RefreshType == null || RefreshType == Type.Missing ? espRefreshType.espRefreshAll : (espRefreshType)Convert.ToInt32(RefreshType);
            OnRefresh?.Invoke(type, RefreshHint);
        }

        /// <summary>
        /// Does nothing in this stub. In the host, this call invalidates the document's windows so
        /// that they are redrawn.
        /// </summary>
        public void InvalidateWindows()
        {
        }

        // A tool is in use when an operation's technology names its tool ID.
        public bool ToolInUse(object Tool)
        {
            var id = (Tool as ValvaFen.Tool)?.ToolID ?? Convert.ToString(Tool);
            foreach (Operation op in HostOperations)
                if (op.Technology is ValvaFen.ITechnology t && t.HasClCode("498") && string.Equals(Convert.ToString(t["498"].Value), id, StringComparison.OrdinalIgnoreCase))
                    return true;
            return false;
        }

        public bool IsSaveOk => !string.IsNullOrEmpty(FileName);

        public void Save()
        {
            SaveAs(FileName);
        }

        public void SaveAs(string FileName)
        {
            BeforeDocumentSave?.Invoke();
            this.FileName = FileName;
            Saving?.Invoke(this, FileName);
            Modified = false;
            AfterDocumentSave?.Invoke();
        }

        public void SaveCopyAs(string FileName)
        {
            if (SavePicture(FileName))
                return;
            Saving?.Invoke(this, FileName);
        }

        // Writes the document to a file; the host stand-in program sets how.
        public event Action<HostDocument, string> Saving;

        private int undoDepth;

        /// <summary>
        /// Only a nesting depth is counted here, and Commit is ignored. Nothing is recorded, so
        /// these calls give nothing to undo or roll back, unlike the host, where the changes made
        /// between opening and closing form one undo transaction.
        /// </summary>
        public void OpenUndoTransaction()
        {
            undoDepth++;
        }

        public void CloseUndoTransaction(bool Commit)
        {
            if (undoDepth > 0)
                undoDepth--;
        }

        // The point at these coordinates: an existing one, or a new one.
        public Point GetPoint(double X, double Y, double Z)
        {
            foreach (Point p in HostPoints)
                if (Math.Abs(p.X - X) < 1e-9 && Math.Abs(p.Y - Y) < 1e-9 && Math.Abs(p.Z - Z) < 1e-9)
                    return p;
            return HostPoints.Add(X, Y, Z);
        }

        // Technology geometry is a list of object keys: "key;key;...".
        public string EncodeTechnologyGeometry(object GraphicObjects)
        {
            var keys = new List<string>();
            foreach (var o in GraphicObjects as System.Collections.IEnumerable ?? new[] { GraphicObjects })
                if (o is IGraphicObject g)
                    keys.Add(g.Key);
            return string.Join(";", keys);
        }

        public Array DecodeTechnologyGeometry(string Encoded)
        {
            var list = new List<object>();
            foreach (var key in (Encoded ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var g = HostGraphicsCollection.FindByKey(key.Trim());
                if (g != null)
                    list.Add(g);
            }
            return list.ToArray();
        }

        public void Close()
        {
            BeforeDocumentClose?.Invoke();
            HostApplication?.RaiseAfterDocumentClose();
        }

        // Raises the document's events, as the host does when its user acts.
        public void RaiseLeftMouseClick(double X, double Y, double Z) => OnLeftMouseClick?.Invoke(X, Y, Z);
        public void RaiseDigitize(object ElementObject, object ParentObject, int GraphicObjectIndex, int ItemIndex) => OnDigitize?.Invoke(ElementObject, ParentObject, GraphicObjectIndex, ItemIndex);
        public void RaiseDigitizeAbort() => OnDigitizeAbort?.Invoke();
        public void RaiseMachineModeChange(espMachiningMode Mode)
        {
            if (MachiningMode != Mode)
                MachiningMode = Mode;
            else
                OnMachineModeChange?.Invoke(Mode);
        }
        public void RaiseActiveWorkCoordinateChanged(object WorkCoordinate) => OnActiveWorkCoordinateChanged?.Invoke(WorkCoordinate);
        public void RaiseDocumentMerge(string MergeFileName) => OnDocumentMerge?.Invoke(MergeFileName);
        public void RaiseBeforeDocumentPrint() => BeforeDocumentPrint?.Invoke();
        public void RaiseAfterDocumentPrint() => AfterDocumentPrint?.Invoke();

        public event _IDocumentEvents_AfterDocumentPrintEventHandler AfterDocumentPrint;
        public event _IDocumentEvents_AfterDocumentSaveEventHandler AfterDocumentSave;
        public event _IDocumentEvents_BeforeDocumentCloseEventHandler BeforeDocumentClose;
        public event _IDocumentEvents_BeforeDocumentPrintEventHandler BeforeDocumentPrint;
        public event _IDocumentEvents_BeforeDocumentSaveEventHandler BeforeDocumentSave;
        public event _IDocumentEvents_OnLeftMouseClickEventHandler OnLeftMouseClick;
        public event _IDocumentEvents_OnDocumentMergeEventHandler OnDocumentMerge;
        public event _IDocumentEvents_OnMachineModeChangeEventHandler OnMachineModeChange;
        public event _IDocumentEvents_OnActiveWorkCoordinateChangedEventHandler OnActiveWorkCoordinateChanged;
        public event _IDocumentEvents_OnRefreshEventHandler OnRefresh;
        public event _IDocumentEvents_OnDigitizeEventHandler OnDigitize;
        public event _IDocumentEvents_OnDigitizeAbortEventHandler OnDigitizeAbort;
        public event _IDocumentEvents_OnActiveSelectionSetChangedEventHandler OnActiveSelectionSetChanged;
    }
}
