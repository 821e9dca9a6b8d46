// Stand-in for the CAM host's simulation objects that the parts create (EspritSimulation): a
// machine simulation with its fixtures and tool holders, profiles, and solids revolved from a
// profile and written as STL. The simulation engine itself is not rebuilt.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using EspritGeometryBase;
using EspritSimulation;

namespace CamHost
{
    public partial class HostFullSimu : FullSimu
    {
        public bool Running { get; private set; }
        public HostSimuCollection<SimuFixture> HostFixtures { get; } = new HostSimuCollection<SimuFixture>();
        public ISimuFixtures Fixtures => HostFixtures;
        public HostSimuCollection<ISimuToolHolder> HostToolHolders { get; } = new HostSimuCollection<ISimuToolHolder>();
        public ISimuToolHolders ToolHolders => HostToolHolders;

        public void Begin()
        {
            Running = true;
        }

        public void End()
        {
            Running = false;
        }
    }

    public partial class HostSimuCollection<T> : HostCollection<T>, ISimuFixtures, ISimuToolHolders where T : class
    {
        public void Add(SimuFixture pObj) => AddItem(pObj as T);
        public void Add(ISimuToolHolder pObj) => AddItem(pObj as T);
        SimuFixture ISimuFixtures.this[object Index] => Get(Index) as SimuFixture;
        ISimuToolHolder ISimuToolHolders.this[object Index] => Get(Index) as ISimuToolHolder;
    }

    // A profile: segments and arcs in order.
    public partial class HostSimuProfile : SimuProfile
    {
        public readonly List<object> Elements = new List<object>();

        public void Add(object pObj)
        {
            Elements.Add(pObj);
        }

        public void Remove(object Index)
        {
            Elements.RemoveAt(Convert.ToInt32(Index, CultureInfo.InvariantCulture) - 1);
        }

        public void Insert(object pObj, object IndexBefore)
        {
            Elements.Insert(Convert.ToInt32(IndexBefore, CultureInfo.InvariantCulture) - 1, pObj);
        }

        public IEnumerator GetEnumerator()
        {
            return Elements.GetEnumerator();
        }

        // The profile as a polyline: arcs split into steps no longer than the tolerance allows.
        internal List<double[]> Polyline(double tolerance)
        {
            var pts = new List<double[]>();
            foreach (var e in Elements)
            {
                if (e is IComSegment s)
                {
                    Add(pts, s.StartPoint);
                    Add(pts, s.EndPoint);
                }
                else if (e is EspritGeometry.ComArcClass a)
                {
                    double tol = Math.Max(tolerance, 1e-6);
                    int n = Math.Max(2, (int)Math.Ceiling(a.Sweep / (2 * Math.Acos(Math.Max(-1, 1 - tol / Math.Max(a.Radius, tol))))));
                    for (int i = 0; i <= n; i++)
                        Add(pts, a.PointAt(a.StartAngle + a.Sweep * i / n));
                }
            }
            return pts;
        }

        private static void Add(List<double[]> pts, IComPoint p)
        {
            var q = new[] { p.X, p.Y, p.Z };
            if (pts.Count == 0 || Dist(pts[pts.Count - 1], q) > 1e-9)
                pts.Add(q);
        }

        internal static double Dist(double[] a, double[] b)
        {
            return Math.Sqrt((a[0] - b[0]) * (a[0] - b[0]) + (a[1] - b[1]) * (a[1] - b[1]) + (a[2] - b[2]) * (a[2] - b[2]));
        }
    }

    // A solid of the simulation: the triangles of the profile revolved about its axis.
    public partial class HostSimuSolid
    {
        protected readonly List<double[][]> Triangles = new List<double[][]>();

        public void CreateRevolved(SimuProfile Profile, object AxisPoint, object AxisVector, double Tolerance)
        {
            Triangles.Clear();
            var a = (IComPoint)AxisPoint;
            var v = (IComVector)AxisVector;
            double len = Math.Sqrt(v.X * v.X + v.Y * v.Y + v.Z * v.Z);
            double[] axis = { v.X / len, v.Y / len, v.Z / len };
            double[] origin = { a.X, a.Y, a.Z };
            var pts = ((HostSimuProfile)Profile).Polyline(Tolerance);
            // Tolerance is used only to split the profile's arcs, not for the turn about the axis.
            // Each turn is always cut into 36 fixed steps of 10 degrees, so a profile of p
            // polyline points gives at most 72 × (p − 1) triangles.
            const int steps = 36;
            for (int i = 0; i + 1 < pts.Count; i++)
                for (int k = 0; k < steps; k++)
                {
                    double t0 = 2 * Math.PI * k / steps, t1 = 2 * Math.PI * (k + 1) / steps;
                    var p00 = Rotate(pts[i], origin, axis, t0);
                    var p01 = Rotate(pts[i], origin, axis, t1);
                    var p10 = Rotate(pts[i + 1], origin, axis, t0);
                    var p11 = Rotate(pts[i + 1], origin, axis, t1);
                    AddTriangle(p00, p10, p11);
                    AddTriangle(p00, p11, p01);
                }
        }

        private void AddTriangle(double[] a, double[] b, double[] c)
        {
            if (HostSimuProfile.Dist(a, b) > 1e-12 && HostSimuProfile.Dist(b, c) > 1e-12 && HostSimuProfile.Dist(a, c) > 1e-12)
                Triangles.Add(new[] { a, b, c });
        }

        // Rodrigues' rotation of p about the axis through origin.
        private static double[] Rotate(double[] p, double[] o, double[] k, double t)
        {
            double[] r = { p[0] - o[0], p[1] - o[1], p[2] - o[2] };
            double c = Math.Cos(t), s = Math.Sin(t), d = k[0] * r[0] + k[1] * r[1] + k[2] * r[2];
            double[] x = { k[1] * r[2] - k[2] * r[1], k[2] * r[0] - k[0] * r[2], k[0] * r[1] - k[1] * r[0] };
            return new[]
            {
                o[0] + r[0] * c + x[0] * s + k[0] * d * (1 - c),
                o[1] + r[1] * c + x[1] * s + k[1] * d * (1 - c),
                o[2] + r[2] * c + x[2] * s + k[2] * d * (1 - c),
            };
        }

        // Writes the triangles as an ASCII STL file (the binary form is not written).
        public void SaveAsSTL(string filename, bool bBinary)
        {
            var ci = CultureInfo.InvariantCulture;
            var sb = new StringBuilder("solid simulation\n");
            foreach (var t in Triangles)
            {
                double[] u = { t[1][0] - t[0][0], t[1][1] - t[0][1], t[1][2] - t[0][2] };
                double[] w = { t[2][0] - t[0][0], t[2][1] - t[0][1], t[2][2] - t[0][2] };
                double[] n = { u[1] * w[2] - u[2] * w[1], u[2] * w[0] - u[0] * w[2], u[0] * w[1] - u[1] * w[0] };
                double l = Math.Sqrt(n[0] * n[0] + n[1] * n[1] + n[2] * n[2]);
                sb.AppendFormat(ci, "facet normal {0} {1} {2}\nouter loop\n", n[0] / l, n[1] / l, n[2] / l);
                foreach (var p in t)
                    sb.AppendFormat(ci, "vertex {0} {1} {2}\n", p[0], p[1], p[2]);
                sb.Append("endloop\nendfacet\n");
            }
            sb.Append("endsolid simulation\n");
            File.WriteAllText(filename, sb.ToString());
        }
    }

    public partial class HostSimuFixture : HostSimuSolid, SimuFixture
    {
    }

    public partial class HostSimuTurningToolHolder : HostSimuSolid, SimuTurningToolHolder
    {
    }
}
