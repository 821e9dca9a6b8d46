// Stand-in for the CAM host's API (namespace EspritGeometryBase): the base interfaces of the
// geometry objects, named by the interop folders and the parts.
using System;
using System.Runtime.InteropServices;

namespace EspritGeometryBase
{
    public enum geoElementType { geoPoint, geoVector, geoSegment, geoArc, geoCircle, geoMatrix, geoLine, geoCurve }
    public enum geoExtremityType { geoStart, geoEnd }
    public enum geoSnapType { geoSnapNone }

    // Raised by the geometry objects before and after they change.
    public interface _IOnModifyEvent
    {
        void OnBeforeModify();
        void OnModify();
    }

    public interface ComGeoBase
    {
    }

    public interface IManipulation
    {
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Clone();
    }

    public interface IComPoint
    {
        double X { get; set; }
        double Y { get; set; }
        double Z { get; set; }
        void SetXyz([In] double X, [In] double Y, [In] double Z);
        void GetXyz(out double pX, out double pY, out double pZ);
    }

    public interface IComVector
    {
    }

    public interface IComMatrix
    {
    }

    public interface IComLine
    {
    }

    public interface IComCurve
    {
    }
}
