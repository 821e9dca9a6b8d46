// Stand-in for the CAM host's API (namespace EspritGeometryBase): the base interfaces of the
// geometry objects, named by the interop folders and the parts.
using System;
using System.Runtime.InteropServices;

namespace EspritGeometryBase
{
    public enum geoElementType { geoPoint = 1, geoVector = 2, geoLine = 3, geoSegment = 4, geoCircle = 5, geoArc = 6, geoMatrix = 7, geoCurve = 8 }
    public enum geoExtremityType { geoEndPoint1, geoEndPoint2 }
    public enum geoSnapType { geoSnapNone }

    // Raised by the geometry objects before and after they change.
    public interface _IOnModifyEvent
    {
        void OnBeforeModify();
        void OnModify();
    }

    // What every geometry object reports: its kind.
    public interface ComGeoBase
    {
        geoElementType Type { get; }
    }

    public interface IManipulation
    {
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Clone();
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object ManipulateByMatrix([In, MarshalAs(UnmanagedType.Interface)] IComMatrix Matrix, [In] bool Copy);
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
        double X { get; set; }
        double Y { get; set; }
        double Z { get; set; }
        void SetXyz([In] double X, [In] double Y, [In] double Z);
        void GetXyz(out double pX, out double pY, out double pZ);
        void Normalize();
        double Length { get; }
    }

    // A frame: origin P and axes U, V, W.
    public interface IComMatrix
    {
        EspritGeometry.ComPoint P { get; set; }
        EspritGeometry.ComVector U { get; set; }
        EspritGeometry.ComVector V { get; set; }
        EspritGeometry.ComVector W { get; set; }
        EspritGeometry.ComMatrix Inverse();
    }

    public interface IComLine
    {
    }

    public interface IComCurve
    {
    }
}
