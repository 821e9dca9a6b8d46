// Stand-in for the CAM host's geometry objects (namespace EspritGeometry): points, vectors,
// segments, arcs, circles and frames (matrices) as plain managed classes doing the maths for
// real. Angles are in radians; an arc runs counterclockwise about W = U x V from StartAngle to
// EndAngle.
using System;
using EspritGeometryBase;

namespace EspritGeometry
{
    // What every geometry object shares: its modify events.
    public abstract class ComGeometry : _IOnModifyEvent_Event
    {
        public event _IOnModifyEvent_OnBeforeModifyEventHandler OnBeforeModify;
        public event _IOnModifyEvent_OnModifyEventHandler OnModify;

        protected void BeforeModify()
        {
            OnBeforeModify?.Invoke();
        }

        protected void Modified()
        {
            OnModify?.Invoke();
        }

        public object Clone()
        {
            return ManipulateByMatrix(new ComMatrixClass(), true);
        }

        // Applies the frame (local to global) to this object, in place or on a copy.
        public abstract object ManipulateByMatrix(IComMatrix Matrix, bool Copy);
    }

    public class ComPointClass : ComGeometry, ComPoint
    {
        private double x, y, z;

        public ComPointClass()
        {
        }

        public ComPointClass(double X, double Y, double Z)
        {
            x = X;
            y = Y;
            z = Z;
        }

        public geoElementType Type => geoElementType.geoPoint;
        public double X { get => x; set => SetXyz(value, y, z); }
        public double Y { get => y; set => SetXyz(x, value, z); }
        public double Z { get => z; set => SetXyz(x, y, value); }

        public void SetXyz(double X, double Y, double Z)
        {
            BeforeModify();
            x = X;
            y = Y;
            z = Z;
            Modified();
        }

        public void GetXyz(out double pX, out double pY, out double pZ)
        {
            pX = x;
            pY = y;
            pZ = z;
        }

        public override object ManipulateByMatrix(IComMatrix Matrix, bool Copy)
        {
            var p = Matrix.P;
            double nx = p.X + x * Matrix.U.X + y * Matrix.V.X + z * Matrix.W.X;
            double ny = p.Y + x * Matrix.U.Y + y * Matrix.V.Y + z * Matrix.W.Y;
            double nz = p.Z + x * Matrix.U.Z + y * Matrix.V.Z + z * Matrix.W.Z;
            if (Copy)
                return new ComPointClass(nx, ny, nz);
            SetXyz(nx, ny, nz);
            return this;
        }

        public double DistanceTo(IComPoint Other)
        {
            double dx = Other.X - x, dy = Other.Y - y, dz = Other.Z - z;
            return Math.Sqrt(dx * dx + dy * dy + dz * dz);
        }
    }

    public class ComVectorClass : ComGeometry, ComVector
    {
        private double x, y, z;

        public ComVectorClass()
        {
        }

        public ComVectorClass(double X, double Y, double Z)
        {
            x = X;
            y = Y;
            z = Z;
        }

        public geoElementType Type => geoElementType.geoVector;
        public double X { get => x; set => SetXyz(value, y, z); }
        public double Y { get => y; set => SetXyz(x, value, z); }
        public double Z { get => z; set => SetXyz(x, y, value); }
        public double Length => Math.Sqrt(x * x + y * y + z * z);

        public void SetXyz(double X, double Y, double Z)
        {
            BeforeModify();
            x = X;
            y = Y;
            z = Z;
            Modified();
        }

        public void GetXyz(out double pX, out double pY, out double pZ)
        {
            pX = x;
            pY = y;
            pZ = z;
        }

        // Scales the vector to length 1; a zero vector stays as it is.
        public void Normalize()
        {
            double l = Length;
            if (l > 0)
                SetXyz(x / l, y / l, z / l);
        }

        public override object ManipulateByMatrix(IComMatrix Matrix, bool Copy)
        {
            double nx = x * Matrix.U.X + y * Matrix.V.X + z * Matrix.W.X;
            double ny = x * Matrix.U.Y + y * Matrix.V.Y + z * Matrix.W.Y;
            double nz = x * Matrix.U.Z + y * Matrix.V.Z + z * Matrix.W.Z;
            if (Copy)
                return new ComVectorClass(nx, ny, nz);
            SetXyz(nx, ny, nz);
            return this;
        }

        internal static ComVectorClass Cross(IComVector a, IComVector b)
        {
            return new ComVectorClass(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X);
        }
    }

    public class ComSegmentClass : ComGeometry, ComSegment
    {
        private ComPoint start = new ComPointClass();
        private ComPoint end = new ComPointClass();

        public ComSegmentClass()
        {
        }

        public ComSegmentClass(ComPoint StartPoint, ComPoint EndPoint)
        {
            start = StartPoint;
            end = EndPoint;
        }

        public geoElementType Type => geoElementType.geoSegment;
        public ComPoint StartPoint { get => start; set { BeforeModify(); start = value; Modified(); } }
        public ComPoint EndPoint { get => end; set { BeforeModify(); end = value; Modified(); } }
        public double Length => ((ComPointClass)Copy(start)).DistanceTo(end);

        public IComPoint ExtremityPoint(geoExtremityType Extremity)
        {
            return Copy(Extremity == geoExtremityType.geoEndPoint1 ? start : end);
        }

        // The direction from the start point to the end point, of length 1.
        public ComVector GetVector()
        {
            var v = new ComVectorClass(end.X - start.X, end.Y - start.Y, end.Z - start.Z);
            v.Normalize();
            return v;
        }

        public void Reverse()
        {
            BeforeModify();
            var t = start;
            start = end;
            end = t;
            Modified();
        }

        public override object ManipulateByMatrix(IComMatrix Matrix, bool Copy)
        {
            var s = (ComPoint)((ComGeometry)ComSegmentClass.Copy(start)).ManipulateByMatrix(Matrix, true);
            var e = (ComPoint)((ComGeometry)ComSegmentClass.Copy(end)).ManipulateByMatrix(Matrix, true);
            if (Copy)
                return new ComSegmentClass(s, e);
            BeforeModify();
            start = s;
            end = e;
            Modified();
            return this;
        }

        internal static ComPointClass Copy(IComPoint p)
        {
            return new ComPointClass(p.X, p.Y, p.Z);
        }
    }

    public class ComArcClass : ComGeometry, ComArc
    {
        private ComPoint center = new ComPointClass();
        private ComVector u = new ComVectorClass(1, 0, 0);
        private ComVector v = new ComVectorClass(0, 1, 0);
        private double radius, startAngle, endAngle;

        public geoElementType Type => geoElementType.geoArc;
        public ComPoint CenterPoint { get => center; set { BeforeModify(); center = value; Modified(); } }
        public ComVector U { get => u; set { BeforeModify(); u = value; Modified(); } }
        public ComVector V { get => v; set { BeforeModify(); v = value; Modified(); } }
        public double Radius { get => radius; set { BeforeModify(); radius = value; Modified(); } }
        public double StartAngle { get => startAngle; set { BeforeModify(); startAngle = value; Modified(); } }
        public double EndAngle { get => endAngle; set { BeforeModify(); endAngle = value; Modified(); } }

        // The swept angle, in (0, 2 pi].
        public double Sweep
        {
            get
            {
                double s = (endAngle - startAngle) % (2 * Math.PI);
                if (s <= 0)
                    s += 2 * Math.PI;
                return s;
            }
        }

        public double Length => radius * Sweep;

        public IComPoint PointAt(double Angle)
        {
            double c = Math.Cos(Angle) * radius, s = Math.Sin(Angle) * radius;
            return new ComPointClass(center.X + c * u.X + s * v.X, center.Y + c * u.Y + s * v.Y, center.Z + c * u.Z + s * v.Z);
        }

        public IComPoint ExtremityPoint(geoExtremityType Extremity)
        {
            return PointAt(Extremity == geoExtremityType.geoEndPoint1 ? startAngle : endAngle);
        }

        // The same arc in the XY plane, running counterclockwise seen from +Z: an arc that runs
        // clockwise there is traversed the other way, from its end point to its start point.
        public object Make2dCcwArc()
        {
            var w = ComVectorClass.Cross(u, v);
            var a = ExtremityPoint(geoExtremityType.geoEndPoint1);
            var b = ExtremityPoint(geoExtremityType.geoEndPoint2);
            if (w.Z < 0)
            {
                var t = a;
                a = b;
                b = t;
            }
            var arc = new ComArcClass();
            arc.center = ComSegmentClass.Copy(center);
            arc.radius = radius;
            arc.startAngle = Math.Atan2(a.Y - center.Y, a.X - center.X);
            arc.endAngle = arc.startAngle + Sweep;
            return arc;
        }

        public override object ManipulateByMatrix(IComMatrix Matrix, bool Copy)
        {
            var arc = Copy ? new ComArcClass() : this;
            if (!Copy)
                BeforeModify();
            arc.center = (ComPoint)((ComGeometry)ComSegmentClass.Copy(center)).ManipulateByMatrix(Matrix, true);
            arc.u = (ComVector)((ComVectorClass)new ComVectorClass(u.X, u.Y, u.Z)).ManipulateByMatrix(Matrix, true);
            arc.v = (ComVector)((ComVectorClass)new ComVectorClass(v.X, v.Y, v.Z)).ManipulateByMatrix(Matrix, true);
            arc.radius = radius;
            arc.startAngle = startAngle;
            arc.endAngle = endAngle;
            if (!Copy)
                Modified();
            return arc;
        }
    }

    public class ComCircleClass : ComGeometry, ComCircle
    {
        private ComPoint center = new ComPointClass();
        private ComVector u = new ComVectorClass(1, 0, 0);
        private ComVector v = new ComVectorClass(0, 1, 0);
        private double radius;

        public geoElementType Type => geoElementType.geoCircle;
        public ComPoint CenterPoint { get => center; set { BeforeModify(); center = value; Modified(); } }
        public ComVector U { get => u; set { BeforeModify(); u = value; Modified(); } }
        public ComVector V { get => v; set { BeforeModify(); v = value; Modified(); } }
        public double Radius { get => radius; set { BeforeModify(); radius = value; Modified(); } }
        public double Length => 2 * Math.PI * radius;

        public override object ManipulateByMatrix(IComMatrix Matrix, bool Copy)
        {
            var c = Copy ? new ComCircleClass() : this;
            if (!Copy)
                BeforeModify();
            c.center = (ComPoint)((ComGeometry)ComSegmentClass.Copy(center)).ManipulateByMatrix(Matrix, true);
            c.u = (ComVector)new ComVectorClass(u.X, u.Y, u.Z).ManipulateByMatrix(Matrix, true);
            c.v = (ComVector)new ComVectorClass(v.X, v.Y, v.Z).ManipulateByMatrix(Matrix, true);
            c.radius = radius;
            if (!Copy)
                Modified();
            return c;
        }
    }

    // A frame: origin P and axes U, V, W; it maps local coordinates (x, y, z) to
    // P + x U + y V + z W. A new one is the identity.
    public class ComMatrixClass : ComGeometry, ComMatrix
    {
        private ComPoint p = new ComPointClass();
        private ComVector u = new ComVectorClass(1, 0, 0);
        private ComVector v = new ComVectorClass(0, 1, 0);
        private ComVector w = new ComVectorClass(0, 0, 1);

        public geoElementType Type => geoElementType.geoMatrix;
        public ComPoint P { get => p; set { BeforeModify(); p = value; Modified(); } }
        public ComVector U { get => u; set { BeforeModify(); u = value; Modified(); } }
        public ComVector V { get => v; set { BeforeModify(); v = value; Modified(); } }
        public ComVector W { get => w; set { BeforeModify(); w = value; Modified(); } }

        // The frame that maps back: for M x = P + A x, the inverse is A^-1 x - A^-1 P.
        public ComMatrix Inverse()
        {
            double a = u.X, b = v.X, c = w.X;
            double d = u.Y, e = v.Y, f = w.Y;
            double g = u.Z, h = v.Z, i = w.Z;
            double det = a * (e * i - f * h) - b * (d * i - f * g) + c * (d * h - e * g);
            if (Math.Abs(det) < 1e-15)
                throw new InvalidOperationException("The matrix cannot be inverted.");
            double ia = (e * i - f * h) / det, ib = (c * h - b * i) / det, ic = (b * f - c * e) / det;
            double id = (f * g - d * i) / det, ie = (a * i - c * g) / det, iff = (c * d - a * f) / det;
            double ig = (d * h - e * g) / det, ih = (b * g - a * h) / det, ii = (a * e - b * d) / det;
            var m = new ComMatrixClass();
            m.u = new ComVectorClass(ia, id, ig);
            m.v = new ComVectorClass(ib, ie, ih);
            m.w = new ComVectorClass(ic, iff, ii);
            m.p = new ComPointClass(-(ia * p.X + ib * p.Y + ic * p.Z), -(id * p.X + ie * p.Y + iff * p.Z), -(ig * p.X + ih * p.Y + ii * p.Z));
            return m;
        }

        // Composes: the result maps x to Matrix(this(x)).
        public override object ManipulateByMatrix(IComMatrix Matrix, bool Copy)
        {
            var m = Copy ? new ComMatrixClass() : this;
            if (!Copy)
                BeforeModify();
            m.p = (ComPoint)((ComGeometry)ComSegmentClass.Copy(p)).ManipulateByMatrix(Matrix, true);
            m.u = (ComVector)new ComVectorClass(u.X, u.Y, u.Z).ManipulateByMatrix(Matrix, true);
            m.v = (ComVector)new ComVectorClass(v.X, v.Y, v.Z).ManipulateByMatrix(Matrix, true);
            m.w = (ComVector)new ComVectorClass(w.X, w.Y, w.Z).ManipulateByMatrix(Matrix, true);
            if (!Copy)
                Modified();
            return m;
        }
    }
}

namespace EspritGeometryRoutines
{
    public class GeoUtilityClass : GeoUtility
    {
        public EspritGeometry.ComVector CrossProduct(IComVector Vector1, IComVector Vector2)
        {
            return EspritGeometry.ComVectorClass.Cross(Vector1, Vector2);
        }
    }
}
