// Stand-in for the CAM host: what the feature editors (the pick controls of 005, the knitted
// surfaces of 013, the ruled features of 020, the free-form features of 061) need of the host
// objects: surfaces, the faces, edges and vertices of solids, the picks the user makes while an
// add-in's selection set is active (checked against its digitize mask), the display colours of
// surfaces, and the feature recognition that makes knitted surfaces and ruled features. The host's
// geometry kernel is not rebuilt: a knitted surface or ruled feature is a plain object of the
// document that holds what it was made from; inputs that do not fit are reported as faults.
using System;
using System.Collections.Generic;
using System.Linq;
using Esprit;
using EspritComBase;
using EspritConstants;
using EspritSolids;

namespace CamHost
{
    // A surface of the document (a NURBS surface); one that feature recognition knitted holds the
    // faces and vertices it was made from.
    public partial class HostSurface : HostGraphicObject
    {
        public HostSurface(HostDocument document) : base(document, espGraphicObjectType.espNurbsSurface, "Surface")
        {
            Name = "Surface " + Key;
        }

        public string Name { get; set; }
        // How it was made, e.g. "knitted (4 borders) from 2 faces, 4 vertices".
        public string Origin { get; set; }
        public readonly List<object> Inputs = new List<object>();
    }

    public partial class HostSurfaces : HostObjectCollection<HostSurface>
    {
        public HostSurfaces(HostDocument document) : base(document)
        {
        }
    }

    // A wireframe curve of the document: segments and arcs end to end, like a chain.
    public partial class HostCurve : HostFeature
    {
        public HostCurve(HostDocument document) : base(document, espGraphicObjectType.espCurve, "Curve")
        {
        }

        // Closed when the last element ends where the first begins.
        public override bool IsClosed
        {
            get
            {
                if (Elements.Count == 0)
                    return false;
                var a = EndOf(Elements[0], false);
                var b = EndOf(Elements[Elements.Count - 1], true);
                return a != null && b != null && Math.Abs(a.X - b.X) < 1e-6 && Math.Abs(a.Y - b.Y) < 1e-6 && Math.Abs(a.Z - b.Z) < 1e-6;
            }
            set { }
        }
    }

    public partial class HostCurves : HostObjectCollection<HostCurve>
    {
        public HostCurves(HostDocument document) : base(document)
        {
        }
    }

    // The entities of a solid by kind: each is of the kind its interfaces say (a vertex is no face).
    public partial class HostSolidEntity
    {
        public static HostSolidEntity Create(SolidEntityType type, int tag)
        {
            switch (type)
            {
                case SolidEntityType.espSolidBody: return new HostSolidBody(tag);
                case SolidEntityType.espSolidFace: return new HostSolidFace(tag);
                case SolidEntityType.espSolidEdge: return new HostSolidEdge(tag);
                case SolidEntityType.espSolidVertex: return new HostSolidVertex(tag);
                case SolidEntityType.espSolidSurface: return new HostSolidSurface(tag);
                default: return new HostSolidEntity(type, tag);
            }
        }
    }

    public partial class HostSolidBody : HostSolidEntity, SolidBody
    {
        public HostSolidBody(int tag) : base(SolidEntityType.espSolidBody, tag) { }
    }

    public partial class HostSolidFace : HostSolidEntity, SolidFace
    {
        public HostSolidFace(int tag) : base(SolidEntityType.espSolidFace, tag) { }
    }

    public partial class HostSolidEdge : HostSolidEntity, SolidEdge
    {
        public HostSolidEdge(int tag) : base(SolidEntityType.espSolidEdge, tag) { }
    }

    public partial class HostSolidVertex : HostSolidEntity, SolidVertex
    {
        public HostSolidVertex(int tag) : base(SolidEntityType.espSolidVertex, tag) { }
        EspritGeometryBase.IComPoint SolidVertex.Geometry => Geometry as EspritGeometryBase.IComPoint;
    }

    public partial class HostSolidSurface : HostSolidEntity, SolidSurface
    {
        public HostSolidSurface(int tag) : base(SolidEntityType.espSolidSurface, tag) { }
    }

    // The kind of a solid's entity as the document file and the host's list name it.
    public static class HostSolidKinds
    {
        public static string Name(SolidEntityType type)
        {
            switch (type)
            {
                case SolidEntityType.espSolidBody: return "Body";
                case SolidEntityType.espSolidFace: return "Face";
                case SolidEntityType.espSolidEdge: return "Edge";
                case SolidEntityType.espSolidVertex: return "Vertex";
                case SolidEntityType.espSolidLoop: return "Loop";
                default: return "Entity";
            }
        }
    }

    public partial class HostDocument
    {
        private HostCurves curves;
        public HostCurves HostCurves => curves ?? (curves = new HostCurves(this));

        private HostSurfaces surfaces;
        private HostFeatureRecognition featureRecognition;

        public HostSurfaces HostSurfaces => surfaces ?? (surfaces = new HostSurfaces(this));
        public FeatureRecognition FeatureRecognition => featureRecognition ?? (featureRecognition = new HostFeatureRecognition(this));
    }

    // The faces, edges and vertices of a solid (its body is SolidBody).
    public partial class HostSolid
    {
        public readonly List<HostSolidEntity> Entities = new List<HostSolidEntity>();
    }

    public partial class HostRuledFeature
    {
        // What the feature was made from: the chains and match lines, or the faces and lower edge.
        public readonly List<object> Inputs = new List<object>();

        // The feature as geometry; its name is the feature's.
        public override object ComGraphicObject
        {
            get => new HostComFeature(this);
            set { }
        }
    }

    // A feature as geometry (EspritFeatures.ComFeature): a view of a document feature.
    public partial class HostComFeature : EspritFeatures.ComFeature
    {
        private readonly HostFeature feature;

        public HostComFeature(HostFeature feature)
        {
            this.feature = feature;
        }

        public string Name
        {
            get => feature.Name;
            set => feature.Name = value;
        }

        public int Count => feature.Count;
        public bool IsClosed => feature.IsClosed;
        /// <summary>
        /// Item, Bridges and ExtremityPoint throw in this stub. The library's ComFeature answers
        /// them with the element at that index, the feature's bridges and the chosen end point.
        /// </summary>
        public EspritFeatures.IComFeatureElement this[object Index] => throw new NotSupportedException("IComFeature.Item is not done by the CAM host stand-in.");
        public EspritFeatures.ComBridges Bridges => throw new NotSupportedException("IComFeature.Bridges is not done by the CAM host stand-in.");
        public EspritGeometryBase.IComPoint ExtremityPoint(EspritGeometryBase.geoExtremityType Extremity) => throw new NotSupportedException("IComFeature.ExtremityPoint is not done by the CAM host stand-in.");
        public System.Collections.IEnumerator GetEnumerator() => feature.GetEnumerator();
    }

    // The display attributes the configuration gives a kind of object.
    public partial class HostConfigurationAttributes : ConfigurationAttributes
    {
        public HostConfigurationAttributes(uint color)
        {
            Color = color;
        }

        public uint Color { get; set; }
        public espLineType LineType { get; set; }
        public espLineWeight LineWeight { get; set; }
    }

    // A selection set takes the user's picks while it is the document's active one; the host
    // refuses an object that its digitize mask does not name.
    public partial class HostSelectionSet
    {
        public bool Accepts(object item)
        {
            if (DigitizeMask == null || DigitizeMask.Length == 0)
                return true;
            return DigitizeMask.Any(m => Fits(m, item));
        }

        // A pick in the host's view: added when the mask accepts it.
        public bool Digitize(object item)
        {
            if (!Accepts(item))
                return false;
            Add(item, new HostDigitizeInformation { DigitizedPoint = item as Point });
            return true;
        }

        private static bool Fits(espDigitizeType type, object item)
        {
            var g = item as IGraphicObject;
            var kind = g?.GraphicObjectType;
            var entity = (item as SolidEntity)?.Type;
            switch ((int)type)
            {
                case (int)espDigitizeType.espDigitizeAll: return true;
                case (int)espDigitizeType.espPoint:
                case (int)espDigitizeType.espDigitizePoints: return kind == espGraphicObjectType.espPoint;
                case (int)espDigitizeType.espLine: return kind == espGraphicObjectType.espLine;
                case (int)espDigitizeType.espCircle: return kind == espGraphicObjectType.espCircle;
                case (int)espDigitizeType.espSegment: return kind == espGraphicObjectType.espSegment;
                case (int)espDigitizeType.espArc: return kind == espGraphicObjectType.espArc;
                case (int)espDigitizeType.espFeatureChain: return kind == espGraphicObjectType.espFeatureChain;
                case (int)espDigitizeType.espCurve: return kind == espGraphicObjectType.espCurve;
                case (int)espDigitizeType.espFeaturePtop: return kind == espGraphicObjectType.espFeaturePTOP;
                case (int)espDigitizeType.espFeatureSet: return kind == espGraphicObjectType.espFeatureSet;
                case (int)espDigitizeType.espFreeFormFeature: return kind == espGraphicObjectType.espFreeFormFeature;
                case (int)espDigitizeType.espRuledFeature: return kind == espGraphicObjectType.espRuledFeature;
                case (int)espDigitizeType.espSolidModel:
                case (int)espDigitizeType.espDigitizeSolids:
                case (int)espDigitizeType.espSolidBody: return kind == espGraphicObjectType.espSolid || entity == SolidEntityType.espSolidBody;
                case (int)espDigitizeType.espSurface:
                case (int)espDigitizeType.espDigitizeSurfaces: return kind == espGraphicObjectType.espNurbsSurface || kind == espGraphicObjectType.espSurface;
                case (int)espDigitizeType.espGeometry:
                    return kind == espGraphicObjectType.espPoint || kind == espGraphicObjectType.espLine || kind == espGraphicObjectType.espCircle
                        || kind == espGraphicObjectType.espSegment || kind == espGraphicObjectType.espArc || kind == espGraphicObjectType.espCurve
                        || kind == espGraphicObjectType.espNurbsSurface;
                case (int)espDigitizeType.espSolidFace: return entity == SolidEntityType.espSolidFace;
                case (int)espDigitizeType.espSolidEdge: return entity == SolidEntityType.espSolidEdge;
                case (int)espDigitizeType.espSolidLoop: return entity == SolidEntityType.espSolidLoop;
                case (int)espDigitizeType.espVertex: return entity == SolidEntityType.espSolidVertex;
                default: return false;
            }
        }
    }

    // Feature recognition: knitted surfaces from faces and vertices, ruled features from two
    // chains or from faces. What it makes joins the document; inputs that do not fit give faults
    // (errors for a surface, severe faults for a ruled feature) and nothing is made.
    public partial class HostFeatureRecognition : FeatureRecognition
    {
        private readonly HostDocument document;

        public HostFeatureRecognition(HostDocument document)
        {
            this.document = document;
        }

        private static object[] Items(Array a) => a == null ? new object[0] : a.Cast<object>().ToArray();

        private static bool IsFace(object o) => (o as SolidEntity)?.Type == SolidEntityType.espSolidFace
            || (o as IGraphicObject)?.GraphicObjectType == espGraphicObjectType.espNurbsSurface;

        private static bool IsChain(object o) => o is HostFeatureChain || o is HostCurve;

        private static bool IsMatchLine(object o)
        {
            var kind = (o as IGraphicObject)?.GraphicObjectType;
            return kind == espGraphicObjectType.espLine || kind == espGraphicObjectType.espSegment || kind == espGraphicObjectType.espArc;
        }

        private static bool IsVertex(object o) => (o as SolidEntity)?.Type == SolidEntityType.espSolidVertex;

        private static void Check(ComFaultsClass faults, IEnumerable<object> items, Func<object, bool> fits, string what)
        {
            foreach (var o in items)
                if (!fits(o))
                    faults.Add(espFaultSeverity.espFaultSeverityError, "Not " + what + ": " + Describe(o) + ".");
        }

        private static string Describe(object o)
        {
            if (o is IGraphicObject g)
                return ((o as HostGraphicObject)?.TypeName ?? g.GraphicObjectType.ToString()) + " " + g.Key;
            if (o is SolidEntity s)
                return HostSolidKinds.Name(s.Type) + " " + s.Identity;
            return o == null ? "nothing" : o.GetType().Name;
        }

        private static string Count(int n, string what) => n + " " + (n == 1 ? what : what == "vertex" ? "vertices" : what + "s");

        // The surface made when no error fault was reported.
        private IGraphicObject Knit(ComFaultsClass faults, string mode, object[] faces, object[] vertices, params object[] more)
        {
            if (faces.Length == 0)
                faults.Add(espFaultSeverity.espFaultSeverityError, "No faces to knit.");
            Check(faults, faces, IsFace, "a face");
            Check(faults, vertices, IsVertex, "a vertex");
            if (faults.ToArray().Any(f => f.Severity != espFaultSeverity.espFaultSeverityWarning))
                return null;
            var s = new HostSurface(document) { Name = "Knitted surface " + (document.HostSurfaces.Count + 1) };
            s.Origin = "knitted (" + mode + ") from " + Count(faces.Length, "face") + ", " + Count(vertices.Length, "vertex");
            s.Inputs.AddRange(faces);
            s.Inputs.AddRange(vertices);
            s.Inputs.AddRange(more.Where(o => o != null));
            return document.HostSurfaces.AddItem(s);
        }

        public IGraphicObject CreateKnittedSurface4Borders(ref Array FacesArray, ref Array VerticesArray, ref Array CornerVerticesArray, ref Array borderPointsArray, double Tolerance, bool SmoothSurface, bool edgeSynchronization, double maximumTangencyDeviation, espBorderConnection borderConnection, out ComFaults Faults)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            var vertices = Items(VerticesArray);
            if (vertices.Length != 4)
                faults.Add(espFaultSeverity.espFaultSeverityError, "A surface of 4 borders needs 4 corner vertices, not " + vertices.Length + ".");
            return Knit(faults, "4 borders", Items(FacesArray), vertices, Items(CornerVerticesArray).Concat(Items(borderPointsArray)).ToArray());
        }

        public IGraphicObject CreateKnittedSurface3Borders(ref Array FacesArray, ref Array VerticesArray, ref Array borderPointsArray, double Tolerance, bool SmoothSurface, espBorderConnection borderConnection, out ComFaults Faults)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            return Knit(faults, "3 borders", Items(FacesArray), Items(VerticesArray), Items(borderPointsArray));
        }

        public IGraphicObject CreateKnittedSurfaceClosedSurface(ref Array FacesArray, ref Array VerticesArray, ref Array borderPointsArray, double Tolerance, bool SmoothSurface, espStartEndContinuity continuity, bool edgeSynchronization, double maximumTangencyDeviation, espBorderConnection borderConnection, out ComFaults Faults)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            return Knit(faults, "closed", Items(FacesArray), Items(VerticesArray), Items(borderPointsArray));
        }

        public IGraphicObject CreateKnittedSurfaceRadialSurface(ref Array FacesArray, ref Array borderPointsArray, object vertex, double pointX, double pointY, double pointZ, double Tolerance, bool SmoothSurface, espBorderConnection borderConnection, out ComFaults Faults)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            return Knit(faults, "radial", Items(FacesArray), new[] { vertex }, Items(borderPointsArray));
        }

        public IGraphicObject CreateKnittedMidSurface(ref Array Faces1Array, ref Array Vertices1Array, ref Array Faces2Array, ref Array CornerVerticesArray, ref Array BorderVerticesArray, espBorderConnection borderConnection, int GridDivision, double SurfacePosition, out ComFaults Faults)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            var second = Items(Faces2Array);
            if (second.Length == 0)
                faults.Add(espFaultSeverity.espFaultSeverityError, "No faces on the second side.");
            Check(faults, second, IsFace, "a face");
            return Knit(faults, "mid-surface", Items(Faces1Array), Items(Vertices1Array).Concat(Items(CornerVerticesArray)).ToArray(), second.Concat(Items(BorderVerticesArray)).ToArray());
        }

        /// <summary>
        /// No ruled surface is computed here, unlike the host, which builds the feature between the
        /// two chains or along the faces. The feature only keeps its cut side and its inputs. For
        /// two chains, the inputs are the lower chain, the upper chain and the match lines that are
        /// lines, segments or arcs.
        /// </summary>
        private IGraphicObject Ruled(ComFaultsClass faults, espOffsetSide side, IEnumerable<object> inputs)
        {
            if (faults.ToArray().Any(f => f.Severity != espFaultSeverity.espFaultSeverityWarning))
                return null;
            var f = new HostRuledFeature(document) { CutSide = side };
            f.Inputs.AddRange(inputs);
            f.Name = "Ruled feature " + (document.HostRuledFeatures.Count + 1);
            return document.HostRuledFeatures.AddItem(f);
        }

        public IGraphicObject CreateRuledFeatureFromTwoChains(object LowerChain, object UpperChain, ref Array SyncGeometry, espOffsetSide Side, out ComFaults Faults)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            var lower = IsChain(LowerChain) ? (HostFeature)LowerChain : null;
            var upper = IsChain(UpperChain) ? (HostFeature)UpperChain : null;
            if (lower == null)
                faults.Add(espFaultSeverity.espFaultSevere, "The lower element is not a chain or curve: " + Describe(LowerChain) + ".");
            if (upper == null)
                faults.Add(espFaultSeverity.espFaultSevere, "The upper element is not a chain or curve: " + Describe(UpperChain) + ".");
            if (lower != null && ReferenceEquals(lower, upper))
                faults.Add(espFaultSeverity.espFaultSevere, "The upper and lower chains are the same.");
            else if (lower != null && upper != null && lower.IsClosed != upper.IsClosed)
                faults.Add(espFaultSeverity.espFaultSevere, "One chain is closed and the other is open.");
            var sync = Items(SyncGeometry);
            foreach (var o in sync.Where(o => !IsMatchLine(o)))
                faults.Add(espFaultSeverity.espFaultSeverityWarning, "Match line ignored, not a line, segment or arc: " + Describe(o) + ".");
            return Ruled(faults, Side, new object[] { lower, upper }.Concat(sync.Where(IsMatchLine)));
        }

        public IGraphicObject CreateRuledFeatureFromFaces(ref Array FacesArray, object LowerElement, espOffsetSide Side, out ComFaults Faults)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            var faces = Items(FacesArray);
            if (faces.Length == 0)
                faults.Add(espFaultSeverity.espFaultSevere, "No faces.");
            Check(faults, faces, IsFace, "a face");
            if ((LowerElement as SolidEntity)?.Type != SolidEntityType.espSolidEdge)
                faults.Add(espFaultSeverity.espFaultSevere, "The lower element is not an edge: " + Describe(LowerElement) + ".");
            return Ruled(faults, Side, faces.Concat(new[] { LowerElement }));
        }
    }

    // The feature recognition that no part calls.
    public partial class HostFeatureRecognition
    {
        /// <summary>
        /// These throw NotSupportedException in this stub, whereas the host's feature recognition
        /// makes the profiles, pockets, holes, draft features, curves and splits they name.
        /// </summary>
        public System.Array CreatePartProfileShadow(SelectionSet Elements, Plane Plane, global::EspritConstants.espGraphicObjectReturnType RetType) => throw new NotSupportedException("IFeatureRecognition.CreatePartProfileShadow is not done by the CAM host stand-in.");
        public System.Array CreatePartProfileCrossSection(SelectionSet Elements, Plane Plane, global::EspritConstants.espGraphicObjectReturnType RetType, bool SplitPart) => throw new NotSupportedException("IFeatureRecognition.CreatePartProfileCrossSection is not done by the CAM host stand-in.");
        public System.Array CreatePocketFeatures(SelectionSet Boundary, global::EspritConstants.espPocketType Type, object Body, object Plane) => throw new NotSupportedException("IFeatureRecognition.CreatePocketFeatures is not done by the CAM host stand-in.");
        public System.Array CreateHoleFeatures(SelectionSet SelectionSet, ref System.Array Planes) => throw new NotSupportedException("IFeatureRecognition.CreateHoleFeatures is not done by the CAM host stand-in.");
        public System.Array CreateFaceProfileFeatures(SelectionSet SelectionSet, ref System.Array Planes) => throw new NotSupportedException("IFeatureRecognition.CreateFaceProfileFeatures is not done by the CAM host stand-in.");
        public System.Array CreateDraftFeatures(SelectionSet GraphicObjects, object pTech) => throw new NotSupportedException("IFeatureRecognition.CreateDraftFeatures is not done by the CAM host stand-in.");
        public System.Array CreatePartProfileShadow1(ref System.Array ObjectArray, Plane Plane, global::EspritConstants.espGraphicObjectReturnType RetType) => throw new NotSupportedException("IFeatureRecognition.CreatePartProfileShadow1 is not done by the CAM host stand-in.");
        public System.Array CreatePartProfileCrossSection1(ref System.Array ObjectArray, Plane Plane, global::EspritConstants.espGraphicObjectReturnType RetType, bool SplitPart) => throw new NotSupportedException("IFeatureRecognition.CreatePartProfileCrossSection1 is not done by the CAM host stand-in.");
        public System.Array CreatePocketFeatures1(ref System.Array ObjectArray, global::EspritConstants.espPocketType Type, object Body, object Plane) => throw new NotSupportedException("IFeatureRecognition.CreatePocketFeatures1 is not done by the CAM host stand-in.");
        public System.Array CreateHoleFeatures1(ref System.Array ObjectArray, ref System.Array Planes) => throw new NotSupportedException("IFeatureRecognition.CreateHoleFeatures1 is not done by the CAM host stand-in.");
        public System.Array CreateFaceProfileFeatures1(ref System.Array ObjectArray, ref System.Array Planes) => throw new NotSupportedException("IFeatureRecognition.CreateFaceProfileFeatures1 is not done by the CAM host stand-in.");
        public System.Array CreateDraftFeatures1(ref System.Array ObjectArray, object pTech) => throw new NotSupportedException("IFeatureRecognition.CreateDraftFeatures1 is not done by the CAM host stand-in.");
        public System.Array CreateDraftFeatures2(ref System.Array ObjectArray, object pTech, out global::EspritComBase.ComFaults Faults) => throw new NotSupportedException("IFeatureRecognition.CreateDraftFeatures2 is not done by the CAM host stand-in.");
        public global::Esprit.IGraphicObject CreateKnittedSurface(ref System.Array FacesArray, ref System.Array Edges1Array, ref System.Array Edges2Array, ref System.Array Edges3Array, ref System.Array Edges4Array) => throw new NotSupportedException("IFeatureRecognition.CreateKnittedSurface is not done by the CAM host stand-in.");
        public global::Esprit.Curve CreateProjectedCurve(global::Esprit.IGraphicObject pElement1, global::Esprit.IGraphicObject pElement2, out global::EspritComBase.ComFaults Faults, object Direction1, object Direction2) => throw new NotSupportedException("IFeatureRecognition.CreateProjectedCurve is not done by the CAM host stand-in.");
        public System.Array CreatePocketFeatures2(ref System.Array ObjectArray) => throw new NotSupportedException("IFeatureRecognition.CreatePocketFeatures2 is not done by the CAM host stand-in.");
        public System.Array CreateSurfaceCurveByParametric(object pElement, global::EspritConstants.espCurveFromSurfaceType CurvType, global::EspritConstants.espParametricCuttingDirection ParametricDirection, double CurvePositionPercent, out global::EspritComBase.ComFaults Faults, object CurveOffsetDistance, object OppositeOfSurfaceNormal, object InLineAngle, object CrossAngle, object Tolerance, object vMinimizeRotation) => SurfaceCurveByParametric(pElement, CurvType, ParametricDirection, CurvePositionPercent, out Faults, CurveOffsetDistance, OppositeOfSurfaceNormal, InLineAngle, CrossAngle);
        public System.Array CreateSurfaceCurveByShortestPath(object pElement, object Point1Object, object Digi1Object, object Point2Object, object Digi2Object, out global::EspritComBase.ComFaults Faults) => SurfaceCurveByShortestPath(pElement, Point1Object, Point2Object, out Faults);
        public System.Array CreateSurfaceCurveByDraftAngle(ref System.Array Faces, double DraftAngle, out global::EspritComBase.ComFaults Faults) => SurfaceCurveByDraftAngle(Faces, DraftAngle, out Faults);
        public System.Array CreateSurfaceCurveByPlaneIntersect(ref System.Array Faces, out global::EspritComBase.ComFaults Faults) => SurfaceCurveByPlaneIntersect(Faces, out Faults);
        public System.Array CreateTurningProfile(SelectionSet SelectionSet, Plane Plane, global::EspritConstants.espTurningProfileType eProfileType, global::EspritConstants.espGraphicObjectReturnType RetType, global::EspritConstants.espTurningProfileLocationType eLocationType, double PartTolerance, double ArcApproximation, double eAngle) => throw new NotSupportedException("IFeatureRecognition.CreateTurningProfile is not done by the CAM host stand-in.");
        public bool SplitByParametric(object pElement, global::EspritConstants.espParametricCuttingDirection ParametricDirection, double CurvePositionPercent, out global::EspritComBase.ComFaults Faults) => throw new NotSupportedException("IFeatureRecognition.SplitByParametric is not done by the CAM host stand-in.");
        public bool SplitByShortestPath(object pElement, object Point1Object, object Digi1Object, object Point2Object, object Digi2Object, out global::EspritComBase.ComFaults Faults) => throw new NotSupportedException("IFeatureRecognition.SplitByShortestPath is not done by the CAM host stand-in.");
        public bool SplitByDraftAngle(ref System.Array Faces, double DraftAngle, out global::EspritComBase.ComFaults Faults) => throw new NotSupportedException("IFeatureRecognition.SplitByDraftAngle is not done by the CAM host stand-in.");
        public bool SplitByPlaneIntersect(ref System.Array Faces, out global::EspritComBase.ComFaults Faults) => throw new NotSupportedException("IFeatureRecognition.SplitByPlaneIntersect is not done by the CAM host stand-in.");
    }
}
