// Stand-in for the CAM host's document objects: points, segments, arcs, planes, layers, work
// coordinates, features, operations and solids as plain in-memory objects.
using System;
using System.Collections;
using System.Collections.Generic;
using Esprit;
using EspritConstants;
using EspritGeometry;
using EspritGeometryBase;

namespace CamHost
{
    public partial class HostLayer : HostGraphicObject, Layer
    {
        public HostLayer(HostDocument document, string name) : base(document, 0, "Layer")
        {
            Name = name;
            Visible = true;
        }

        public string Name { get; set; }
        public bool Visible { get; set; }
    }

    // A plane: origin and U, V, W axes.
    public partial class HostPlane : Plane
    {
        public HostPlane(string name)
        {
            Name = name;
            Ux = 1;
            Vy = 1;
            Wz = 1;
        }

        public string Name { get; set; }
        public bool IsView { get; set; }
        public bool IsWork { get; set; }
        public double X { get; set; }
        public double Y { get; set; }
        public double Z { get; set; }
        public double Ux { get; set; }
        public double Uy { get; set; }
        public double Uz { get; set; }
        public double Vx { get; set; }
        public double Vy { get; set; }
        public double Vz { get; set; }
        public double Wx { get; set; }
        public double Wy { get; set; }
        public double Wz { get; set; }

        public void Translate(double X, double Y, double Z)
        {
            this.X += X;
            this.Y += Y;
            this.Z += Z;
        }

        public void Parallel(double X, double Y, double Z)
        {
            Translate(X * Ux + Y * Vx + Z * Wx, X * Uy + Y * Vy + Z * Wy, X * Uz + Y * Vz + Z * Wz);
        }

        public void Activate()
        {
            Activated?.Invoke(this);
        }

        internal event Action<HostPlane> Activated;
    }

    public partial class HostWorkCoordinate : HostGraphicObject, WorkCoordinate
    {
        public HostWorkCoordinate(HostDocument document, string name) : base(document, espGraphicObjectType.espWorkCoordinate, "WorkCoordinate")
        {
            Name = name;
            HostPlane = new HostPlane(name);
        }

        public string Name { get; set; }
        public int NumberStandard { get; set; }
        public HostPlane HostPlane { get; }

        // The work plane: origin and axes.
        public ESPPLANE Plane => new ESPPLANE
        {
            X = HostPlane.X, Y = HostPlane.Y, Z = HostPlane.Z,
            Ux = HostPlane.Ux, Uy = HostPlane.Uy, Uz = HostPlane.Uz,
            Vx = HostPlane.Vx, Vy = HostPlane.Vy, Vz = HostPlane.Vz,
            Wx = HostPlane.Wx, Wy = HostPlane.Wy, Wz = HostPlane.Wz,
        };

        public void Activate()
        {
            HostDocument?.RaiseActiveWorkCoordinateChanged(this);
        }
    }

    public partial class HostPoint : HostGraphicObject, Point, IComPoint
    {
        public HostPoint(HostDocument document, double x, double y, double z) : base(document, espGraphicObjectType.espPoint, "Point")
        {
            X = x;
            Y = y;
            Z = z;
        }

        public double X { get; set; }
        public double Y { get; set; }
        public double Z { get; set; }

        public void GetXyz(out double px, out double py, out double pz)
        {
            px = X;
            py = Y;
            pz = Z;
        }

        public void SetXyz(double X, double Y, double Z)
        {
            this.X = X;
            this.Y = Y;
            this.Z = Z;
            HostDocument?.HostGraphicsCollection.RaiseModify(this);
        }
    }

    // A segment between two points of the document.
    public partial class HostSegment : HostGraphicObject, Segment
    {
        public HostSegment(HostDocument document, Point start, Point end) : base(document, espGraphicObjectType.espSegment, "Segment")
        {
            StartPoint = start;
            EndPoint = end;
        }

        public Point StartPoint { get; set; }
        public Point EndPoint { get; set; }
        public override object ComGraphicObject
        {
            get => new ComSegmentClass(new ComPointClass(StartPoint.X, StartPoint.Y, StartPoint.Z), new ComPointClass(EndPoint.X, EndPoint.Y, EndPoint.Z));
            set { }
        }

        public double Length
        {
            get
            {
                double dx = EndPoint.X - StartPoint.X, dy = EndPoint.Y - StartPoint.Y, dz = EndPoint.Z - StartPoint.Z;
                return Math.Sqrt(dx * dx + dy * dy + dz * dz);
            }
        }

        public Point Extremity(espExtremityType ExtModif)
        {
            return ExtModif == espExtremityType.espExtremityEnd ? EndPoint : ExtModif == espExtremityType.espExtremityMiddle
                ? PointAlong(Length / 2) : StartPoint;
        }

        public void Reverse()
        {
            var t = StartPoint;
            StartPoint = EndPoint;
            EndPoint = t;
        }

        public Point PointAlong(double Length)
        {
            double f = this.Length == 0 ? 0 : Length / this.Length;
            return new HostPoint(null, StartPoint.X + f * (EndPoint.X - StartPoint.X), StartPoint.Y + f * (EndPoint.Y - StartPoint.Y), StartPoint.Z + f * (EndPoint.Z - StartPoint.Z));
        }

        public double LengthAlong(Point Pt)
        {
            double dx = Pt.X - StartPoint.X, dy = Pt.Y - StartPoint.Y, dz = Pt.Z - StartPoint.Z;
            return Math.Sqrt(dx * dx + dy * dy + dz * dz);
        }
    }

    // A line through a point, along a direction.
    public partial class HostLine : HostGraphicObject, Line
    {
        public HostLine(HostDocument document, Point point, double ux, double uy, double uz) : base(document, espGraphicObjectType.espLine, "Line")
        {
            X = point.X;
            Y = point.Y;
            Z = point.Z;
            Ux = ux;
            Uy = uy;
            Uz = uz;
        }

        public double X { get; set; }
        public double Y { get; set; }
        public double Z { get; set; }
        public double Ux { get; set; }
        public double Uy { get; set; }
        public double Uz { get; set; }
    }

    // An arc about a center point in the XY plane of its own (W is its normal), counterclockwise
    // from StartAngle to EndAngle (radians).
    public partial class HostArc : HostGraphicObject, Arc
    {
        public HostArc(HostDocument document, Point center, double radius, double startAngle, double endAngle) : base(document, espGraphicObjectType.espArc, "Arc")
        {
            CenterPoint = center;
            Radius = radius;
            StartAngle = startAngle;
            EndAngle = endAngle;
            Wz = 1;
        }

        public Point CenterPoint { get; set; }
        public double Radius { get; set; }
        public double StartAngle { get; set; }
        public double EndAngle { get; set; }
        public double Wx { get; set; }
        public double Wy { get; set; }
        public double Wz { get; set; }

        private ComArcClass ToCom()
        {
            var c = new ComArcClass { CenterPoint = new ComPointClass(CenterPoint.X, CenterPoint.Y, CenterPoint.Z), Radius = Radius, StartAngle = StartAngle, EndAngle = EndAngle };
            if (Wz < 0)
            {
                c.V = new ComVectorClass(0, -1, 0);
            }
            return c;
        }

        public override object ComGraphicObject
        {
            get => ToCom();
            set { }
        }

        public double Length => ToCom().Length;

        public Point Extremity(espExtremityType ExtModif)
        {
            if (ExtModif == espExtremityType.espExtremityMiddle)
                return PointAlong(Length / 2);
            var p = ToCom().ExtremityPoint(ExtModif == espExtremityType.espExtremityEnd ? geoExtremityType.geoEndPoint2 : geoExtremityType.geoEndPoint1);
            return new HostPoint(null, p.X, p.Y, p.Z);
        }

        public void Reverse()
        {
            var s = StartAngle;
            StartAngle = EndAngle;
            EndAngle = s;
            Wx = -Wx;
            Wy = -Wy;
            Wz = -Wz;
        }

        public Point PointAlong(double Length)
        {
            var c = ToCom();
            var p = c.PointAt(StartAngle + (Radius == 0 ? 0 : Length / Radius));
            return new HostPoint(null, p.X, p.Y, p.Z);
        }

        public double LengthAlong(Point Pt)
        {
            double a = Math.Atan2(Pt.Y - CenterPoint.Y, Pt.X - CenterPoint.X) - StartAngle;
            a %= 2 * Math.PI;
            if (a < 0)
                a += 2 * Math.PI;
            return a * Radius;
        }
    }

    public partial class HostCircle : HostGraphicObject, Circle
    {
        public HostCircle(HostDocument document, Point center, double radius) : base(document, espGraphicObjectType.espCircle, "Circle")
        {
            CenterPoint = center;
            Radius = radius;
            Wz = 1;
        }

        public Point CenterPoint { get; set; }
        public double Radius { get; set; }
        public double Wx { get; set; }
        public double Wy { get; set; }
        public double Wz { get; set; }
    }

    // What the features share: a name, their elements in order, and how they are cut.
    public abstract partial class HostFeature : HostGraphicObject, IFeature
    {
        protected HostFeature(HostDocument document, espGraphicObjectType type, string typeName) : base(document, type, typeName)
        {
            Name = typeName + " " + Key;
            Plane = document?.ActivePlane;
        }

        public readonly List<object> Elements = new List<object>();
        public string Name { get; set; }
        public virtual bool IsClosed { get; set; }
        public espOffsetSide CutSide { get; set; }
        public espMaterialRemoval MaterialRemoval { get; set; }
        public Plane Plane { get; set; }
        public WorkCoordinate WorkCoordinate { get; set; }
        public int Count => Elements.Count;

        public IEnumerator GetEnumerator()
        {
            return Elements.ToArray().GetEnumerator();
        }

        protected Point EndOf(object element, bool end)
        {
            switch (element)
            {
                case Point p:
                    return p;
                case Segment s:
                    return s.Extremity(end ? espExtremityType.espExtremityEnd : espExtremityType.espExtremityStart);
                case Arc a:
                    return a.Extremity(end ? espExtremityType.espExtremityEnd : espExtremityType.espExtremityStart);
                default:
                    return null;
            }
        }

        public Point Extremity(espExtremityType ExtModif)
        {
            if (Elements.Count == 0)
                return null;
            bool end = ExtModif == espExtremityType.espExtremityEnd;
            return EndOf(end ? Elements[Elements.Count - 1] : Elements[0], end);
        }
    }

    // A chain of segments and arcs, end to end.
    public partial class HostFeatureChain : HostFeature, FeatureChain
    {
        public HostFeatureChain(HostDocument document) : base(document, espGraphicObjectType.espFeatureChain, "FeatureChain")
        {
        }

        public object this[object Index] => Elements[Convert.ToInt32(Index) - 1];
        public double DraftAngle { get; set; }
        public bool Through { get; set; }
        public Point LeadInPoint { get; set; }
        public Point LeadOutPoint { get; set; }

        // Closed when the last element ends where the first begins (within the document's tolerance).
        public override bool IsClosed
        {
            get
            {
                if (Elements.Count == 0)
                    return false;
                var a = EndOf(Elements[0], false);
                var b = EndOf(Elements[Elements.Count - 1], true);
                return a != null && b != null && HostDocument.Meet(a, b);
            }
            set { }
        }

        public void Add(object Element)
        {
            Elements.Add(Element);
        }
    }

    // A set of points to drill (point to point).
    public partial class HostFeaturePtop : HostFeature, FeaturePtop
    {
        public HostFeaturePtop(HostDocument document) : base(document, espGraphicObjectType.espFeaturePTOP, "FeaturePtop")
        {
        }

        public void Add(IGraphicObject pIGraphicObject)
        {
            Elements.Add(pIGraphicObject);
        }

        public void Insert(int InsertBeforeIndex, IGraphicObject pIGraphicObject)
        {
            Elements.Insert(Math.Max(0, Math.Min(Elements.Count, InsertBeforeIndex - 1)), pIGraphicObject);
        }

        public void Remove(int Index)
        {
            Elements.RemoveAt(Index - 1);
        }

        public void Reverse()
        {
            Elements.Reverse();
        }

        // Orders the points by nearest neighbour, starting from the one at StartIdx.
        public void Optimize(espPtopOptimizeType Type, int StartIdx)
        {
            var left = new List<object>(Elements);
            var order = new List<object>();
            int i = Math.Max(0, Math.Min(left.Count - 1, StartIdx - 1));
            while (left.Count > 0)
            {
                var cur = left[i];
                order.Add(cur);
                left.RemoveAt(i);
                var p = EndOf(cur, false);
                double best = double.MaxValue;
                i = 0;
                for (int k = 0; k < left.Count; k++)
                {
                    var q = EndOf(left[k], false);
                    if (p == null || q == null)
                        break;
                    double d = (p.X - q.X) * (p.X - q.X) + (p.Y - q.Y) * (p.Y - q.Y) + (p.Z - q.Z) * (p.Z - q.Z);
                    if (d < best)
                    {
                        best = d;
                        i = k;
                    }
                }
            }
            Elements.Clear();
            Elements.AddRange(order);
        }
    }

    public partial class HostFeatureSet : HostFeature, FeatureSet
    {
        public HostFeatureSet(HostDocument document) : base(document, espGraphicObjectType.espFeatureSet, "FeatureSet")
        {
        }

        public object this[object Index] => Elements[Convert.ToInt32(Index) - 1];
        public espFeatureType Type { get; set; }

        public void Add(IGraphicObject pIGraphicObject)
        {
            Elements.Add(pIGraphicObject);
        }

        public void Remove(int Index)
        {
            Elements.RemoveAt(Index - 1);
        }
    }

    public partial class HostDraftConicFeature : HostFeature, DraftConicFeature
    {
        public HostDraftConicFeature(HostDocument document) : base(document, espGraphicObjectType.espDraftConicFeature, "DraftConicFeature")
        {
        }

        public double DraftAngle { get; set; }
        public bool ConstantDraftAngle { get; set; }
    }

    public partial class HostRuledFeature : HostFeature, RuledFeature
    {
        public HostRuledFeature(HostDocument document) : base(document, espGraphicObjectType.espRuledFeature, "RuledFeature")
        {
        }

        public IComPoint LeadInPoint { get; set; }
        public IComPoint LeadOutPoint { get; set; }

        public void Add(EspritFeatures.ComFeatureElement pIComFeatureElement)
        {
            Elements.Add(pIComFeatureElement);
        }

        public void Remove(int Index)
        {
            Elements.RemoveAt(Index - 1);
        }

        public void RemoveAll()
        {
            Elements.Clear();
        }
    }

    public partial class HostFreeFormFeature : HostFeature, FreeFormFeature
    {
        public HostFreeFormFeature(HostDocument document) : base(document, espGraphicObjectType.espFreeFormFeature, "FreeFormFeature")
        {
        }

        public EspritFeatures.ComFreeFormFeatureElement this[object Index] => (EspritFeatures.ComFreeFormFeatureElement)Elements[Convert.ToInt32(Index) - 1];

        public EspritFeatures.ComFreeFormFeatureElement Add(object GO, espFreeFormElementType FreeFormFeatureElementType)
        {
            var e = new HostFreeFormFeatureElement { Object = GO, Type = FreeFormFeatureElementType };
            Elements.Add(e);
            return e;
        }

        public void Remove(int Index)
        {
            Elements.RemoveAt(Index - 1);
        }

        public void RemoveAll()
        {
            Elements.Clear();
        }
    }

    // One surface of a free-form feature and its role (part, check, stock).
    public partial class HostFreeFormFeatureElement : EspritFeatures.ComFreeFormFeatureElement
    {
        public object Object { get; set; }
        public espFreeFormElementType Type { get; set; }
        public bool IsSurfaceNormalReversed { get; set; }
        public object CustomProperties { get; } = new EspritProperties.CustomPropertiesClass();
    }

    // A solid model of the document.
    public partial class HostSolid : HostGraphicObject, Solid
    {
        public HostSolid(HostDocument document) : base(document, espGraphicObjectType.espSolidModel, "Solid")
        {
        }

        public CadFile CadFile { get; set; }
        public bool IsClosed { get; set; }
        public object SolidBody { get; set; }
    }
}
