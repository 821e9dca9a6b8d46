// Stand-in for the CAM host: the curves that feature recognition works out on faces
// (IFeatureRecognition.CreateSurfaceCurveByParametric, ByShortestPath, ByDraftAngle and
// ByPlaneIntersect), which 029 previews on the pages of the split-face and curve-from-surface
// technologies (611, 613). The host's geometry kernel is not rebuilt. A face is a surface of the
// document with four corners, the bilinear patch S(u, v) through them (u and v from 0 to 1); a
// curve is a plain curve object, not added to the document, of straight segments through points
// worked out on the patch:
// - parametric: the line of constant v (cutting direction U) or constant u (V) at the position in
//   percent, moved along the surface normal by the offset distance (the other way round when asked,
//   tilted by the in-line and cross angles); another curve type gives the face's boundary;
// - shortest path: the two points taken to the face, the straight line between them in (u, v);
// - draft angle and plane intersection: one curve a face, where its normal makes the draft angle
//   with the active plane's W axis, or where it crosses the active plane.
// Inputs that do not fit are reported as faults and give no curve.
using System;
using System.Collections.Generic;
using Esprit;
using EspritComBase;
using EspritConstants;
using EspritGeometryBase;

namespace CamHost
{
    public partial class HostSurface
    {
        public Point CornerU0V0 { get; set; }
        public Point CornerU1V0 { get; set; }
        public Point CornerU0V1 { get; set; }
        public Point CornerU1V1 { get; set; }

        internal bool IsPatch => CornerU0V0 != null && CornerU1V0 != null && CornerU0V1 != null && CornerU1V1 != null;

        internal double[] At(double u, double v)
        {
            Point[] c = { CornerU0V0, CornerU1V0, CornerU0V1, CornerU1V1 };
            double[] w = { (1 - u) * (1 - v), u * (1 - v), (1 - u) * v, u * v };
            var p = new double[3];
            for (int i = 0; i < 4; i++)
            {
                p[0] += w[i] * c[i].X;
                p[1] += w[i] * c[i].Y;
                p[2] += w[i] * c[i].Z;
            }
            return p;
        }

        // The derivatives of the patch in u and in v.
        internal double[] AlongU(double v) => Vec.Sub(At(1, v), At(0, v));
        internal double[] AlongV(double u) => Vec.Sub(At(u, 1), At(u, 0));
        internal double[] Normal(double u, double v) => Vec.Unit(Vec.Cross(AlongU(v), AlongV(u)));

        // The (u, v) of the patch's point nearest to p: the best of a grid, then steps along u and v.
        internal double[] Nearest(double[] p)
        {
            const int n = 32;
            double bu = 0, bv = 0, best = double.MaxValue;
            for (int i = 0; i <= n; i++)
                for (int j = 0; j <= n; j++)
                {
                    var d = Vec.Sub(p, At((double)i / n, (double)j / n));
                    if (Vec.Dot(d, d) < best)
                    {
                        best = Vec.Dot(d, d);
                        bu = (double)i / n;
                        bv = (double)j / n;
                    }
                }
            for (int k = 0; k < 20; k++)
            {
                double[] su = AlongU(bv), sv = AlongV(bu);
                if (Vec.Dot(su, su) > 0)
                    bu = Math.Max(0, Math.Min(1, bu + Vec.Dot(Vec.Sub(p, At(bu, bv)), su) / Vec.Dot(su, su)));
                if (Vec.Dot(sv, sv) > 0)
                    bv = Math.Max(0, Math.Min(1, bv + Vec.Dot(Vec.Sub(p, At(bu, bv)), sv) / Vec.Dot(sv, sv)));
            }
            return new[] { bu, bv };
        }
    }

    internal static class Vec
    {
        public static double[] Sub(double[] a, double[] b) => new[] { a[0] - b[0], a[1] - b[1], a[2] - b[2] };
        public static double[] Add(double[] a, double[] b, double f) => new[] { a[0] + f * b[0], a[1] + f * b[1], a[2] + f * b[2] };
        public static double Dot(double[] a, double[] b) => a[0] * b[0] + a[1] * b[1] + a[2] * b[2];
        public static double[] Cross(double[] a, double[] b) => new[] { a[1] * b[2] - a[2] * b[1], a[2] * b[0] - a[0] * b[2], a[0] * b[1] - a[1] * b[0] };

        public static double[] Unit(double[] a)
        {
            double l = Math.Sqrt(Dot(a, a));
            return l == 0 ? a : new[] { a[0] / l, a[1] / l, a[2] / l };
        }
    }

    public partial class HostFeatureRecognition
    {
        // The pieces a curve is worked out in, along a line or across the face.
        private const int CurveSteps = 16;

        private Array SurfaceCurveByParametric(object pElement, espCurveFromSurfaceType CurvType, espParametricCuttingDirection ParametricDirection, double CurvePositionPercent, out ComFaults Faults, object CurveOffsetDistance, object OppositeOfSurfaceNormal, object InLineAngle, object CrossAngle)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            var face = Patch(faults, pElement);
            if (face == null)
                return new object[0];
            if (CurvType != espCurveFromSurfaceType.espSurfaceEdgeCurves)
                return new object[] { Chain(new[] { face.At(0, 0), face.At(1, 0), face.At(1, 1), face.At(0, 1), face.At(0, 0) }) };
            if (CurvePositionPercent < 0 || CurvePositionPercent > 100)
            {
                faults.Add(espFaultSeverity.espFaultSeverityError, "The position " + CurvePositionPercent + " % is not on the face.");
                return new object[0];
            }
            bool alongU = ParametricDirection == espParametricCuttingDirection.espCuttingU;
            double t = CurvePositionPercent / 100, offset = Number(CurveOffsetDistance) * (Flag(OppositeOfSurfaceNormal) ? -1 : 1);
            var points = new List<double[]>();
            for (int i = 0; i <= CurveSteps; i++)
            {
                double s = (double)i / CurveSteps, u = alongU ? s : t, v = alongU ? t : s;
                var p = face.At(u, v);
                if (offset != 0)
                {
                    var n = face.Normal(u, v);
                    var along = Vec.Unit(alongU ? face.AlongU(v) : face.AlongV(u));
                    var dir = Vec.Add(Vec.Add(n, along, Math.Tan(Number(InLineAngle))), Vec.Cross(n, along), Math.Tan(Number(CrossAngle)));
                    p = Vec.Add(p, Vec.Unit(dir), offset);
                }
                points.Add(p);
            }
            return new object[] { Chain(points) };
        }

        private Array SurfaceCurveByShortestPath(object pElement, object Point1Object, object Point2Object, out ComFaults Faults)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            var face = Patch(faults, pElement);
            double[] a = Xyz(faults, Point1Object), b = Xyz(faults, Point2Object);
            if (face == null || a == null || b == null)
                return new object[0];
            double[] ua = face.Nearest(a), ub = face.Nearest(b);
            var points = new List<double[]>();
            for (int i = 0; i <= CurveSteps; i++)
            {
                double s = (double)i / CurveSteps;
                points.Add(face.At(ua[0] + s * (ub[0] - ua[0]), ua[1] + s * (ub[1] - ua[1])));
            }
            return new object[] { Chain(points) };
        }

        private Array SurfaceCurveByDraftAngle(Array Faces, double DraftAngle, out ComFaults Faults)
        {
            var w = PlaneAxis(out _);
            return Across(Faces, out Faults, face => (u, v) => Math.Abs(Vec.Dot(face.Normal(u, v), w)) - Math.Sin(DraftAngle));
        }

        private Array SurfaceCurveByPlaneIntersect(Array Faces, out ComFaults Faults)
        {
            var w = PlaneAxis(out var origin);
            return Across(Faces, out Faults, face => (u, v) => Vec.Dot(Vec.Sub(face.At(u, v), origin), w));
        }

        // One curve on each face: where f of the face is 0.
        private Array Across(Array Faces, out ComFaults Faults, Func<HostSurface, Func<double, double, double>> f)
        {
            var faults = new ComFaultsClass();
            Faults = faults;
            var curves = new List<object>();
            var faces = Items(Faces);
            if (faces.Length == 0)
                faults.Add(espFaultSeverity.espFaultSeverityError, "No faces.");
            foreach (var o in faces)
            {
                var face = Patch(faults, o);
                if (face == null)
                    continue;
                List<double[]> rows = Crossings(face, f(face), false), columns = Crossings(face, f(face), true);
                var points = columns.Count > rows.Count ? columns : rows;
                if (points.Count > 1)
                    curves.Add(Chain(points));
                else
                    faults.Add(espFaultSeverity.espFaultSeverityWarning, "No curve on " + Describe(o) + ".");
            }
            return curves.ToArray();
        }

        // Along each line of constant v (or of constant u), the first place where g changes sign.
        private static List<double[]> Crossings(HostSurface face, Func<double, double, double> g, bool byU)
        {
            var points = new List<double[]>();
            for (int j = 0; j <= CurveSteps; j++)
            {
                double t = (double)j / CurveSteps;
                for (int i = 0; i < CurveSteps; i++)
                {
                    double s0 = (double)i / CurveSteps, s1 = (double)(i + 1) / CurveSteps;
                    double g0 = byU ? g(t, s0) : g(s0, t), g1 = byU ? g(t, s1) : g(s1, t);
                    if (g0 == 0 || g0 * g1 < 0)
                    {
                        double s = g0 == 0 ? s0 : s0 + (s1 - s0) * g0 / (g0 - g1);
                        points.Add(byU ? face.At(t, s) : face.At(s, t));
                        break;
                    }
                }
            }
            return points;
        }

        // The active plane's W axis and origin.
        private double[] PlaneAxis(out double[] origin)
        {
            var p = document.ActivePlane as HostPlane;
            origin = p == null ? new double[3] : new[] { p.X, p.Y, p.Z };
            return p == null ? new double[] { 0, 0, 1 } : Vec.Unit(new[] { p.Wx, p.Wy, p.Wz });
        }

        private static HostSurface Patch(ComFaultsClass faults, object o)
        {
            if (o is HostSurface s && s.IsPatch)
                return s;
            faults.Add(espFaultSeverity.espFaultSeverityError, "Not a face with its corners: " + Describe(o) + ".");
            return null;
        }

        private static double[] Xyz(ComFaultsClass faults, object o)
        {
            if (o is Point p)
                return new[] { p.X, p.Y, p.Z };
            if (o is IComPoint c)
                return new[] { c.X, c.Y, c.Z };
            faults.Add(espFaultSeverity.espFaultSeverityError, "Not a point: " + Describe(o) + ".");
            return null;
        }

        private static bool Given(object o) => o != null && !(o is System.Reflection.Missing);
        private static double Number(object o) => Given(o) ? Convert.ToDouble(o, System.Globalization.CultureInfo.InvariantCulture) : 0;
        private static bool Flag(object o) => Given(o) && Convert.ToBoolean(o, System.Globalization.CultureInfo.InvariantCulture);

        // A curve of segments through the points; a point in line with its neighbours is passed over.
        private static HostCurve Chain(IList<double[]> points)
        {
            var curve = new HostCurve(null) { Name = "Curve from surface" };
            var last = points[0];
            for (int i = 1; i < points.Count; i++)
            {
                var next = i + 1 < points.Count ? points[i + 1] : null;
                var d = Vec.Cross(Vec.Sub(points[i], last), next == null ? new double[3] : Vec.Sub(next, points[i]));
                if (next != null && Vec.Dot(d, d) < 1e-18)
                    continue;
                curve.Elements.Add(new HostSegment(null, new HostPoint(null, last[0], last[1], last[2]), new HostPoint(null, points[i][0], points[i][1], points[i][2])));
                last = points[i];
            }
            return curve;
        }
    }
}
