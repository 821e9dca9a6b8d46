// Stand-in for the CAM host's API (namespace EspritGeometry): the geometry objects that the parts
// create with New (points, vectors, segments, arcs, circles, matrices), with their maths done for
// real in managed classes of this library.
using System;
using System.Runtime.InteropServices;
using EspritGeometryBase;

namespace EspritGeometry
{
    [ComImport, Guid("0A4C1C61-27A1-4E5B-8E6A-0B6E7C1D2F01"), CoClass(typeof(ComPointClass))]
    public interface ComPoint : IComPoint, ComGeoBase, IManipulation, _IOnModifyEvent_Event { }

    [ComImport, Guid("0A4C1C61-27A1-4E5B-8E6A-0B6E7C1D2F02"), CoClass(typeof(ComVectorClass))]
    public interface ComVector : IComVector, ComGeoBase, IManipulation, _IOnModifyEvent_Event { }

    [ComImport, Guid("0A4C1C61-27A1-4E5B-8E6A-0B6E7C1D2F03"), CoClass(typeof(ComSegmentClass))]
    public interface ComSegment : IComSegment, IManipulation, _IOnModifyEvent_Event { }

    [ComImport, Guid("0A4C1C61-27A1-4E5B-8E6A-0B6E7C1D2F04"), CoClass(typeof(ComArcClass))]
    public interface ComArc : IComArc, IManipulation, _IOnModifyEvent_Event { }

    [ComImport, Guid("0A4C1C61-27A1-4E5B-8E6A-0B6E7C1D2F05"), CoClass(typeof(ComCircleClass))]
    public interface ComCircle : IComCircle, IManipulation, _IOnModifyEvent_Event { }

    [ComImport, Guid("0A4C1C61-27A1-4E5B-8E6A-0B6E7C1D2F06"), CoClass(typeof(ComMatrixClass))]
    public interface ComMatrix : IComMatrix, ComGeoBase, IManipulation, _IOnModifyEvent_Event { }
}

namespace EspritGeometryBase
{
    public interface IComSegment : ComGeoBase
    {
        EspritGeometry.ComPoint StartPoint { get; set; }
        EspritGeometry.ComPoint EndPoint { get; set; }
        IComPoint ExtremityPoint([In] geoExtremityType Extremity);
        EspritGeometry.ComVector GetVector();
        void Reverse();
        double Length { get; }
    }

    public interface IComArc : ComGeoBase
    {
        EspritGeometry.ComPoint CenterPoint { get; set; }
        double Radius { get; set; }
        double StartAngle { get; set; }
        double EndAngle { get; set; }
        EspritGeometry.ComVector U { get; set; }
        EspritGeometry.ComVector V { get; set; }
        IComPoint ExtremityPoint([In] geoExtremityType Extremity);
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Make2dCcwArc();
        double Length { get; }
    }

    public interface IComCircle : ComGeoBase
    {
        EspritGeometry.ComPoint CenterPoint { get; set; }
        double Radius { get; set; }
        EspritGeometry.ComVector U { get; set; }
        EspritGeometry.ComVector V { get; set; }
        double Length { get; }
    }
}

namespace EspritGeometryRoutines
{
    public interface IGeoUtility
    {
        EspritGeometry.ComVector CrossProduct([In] EspritGeometryBase.IComVector Vector1, [In] EspritGeometryBase.IComVector Vector2);
    }

    [ComImport, Guid("0A4C1C61-27A1-4E5B-8E6A-0B6E7C1D2F07"), CoClass(typeof(GeoUtilityClass))]
    public interface GeoUtility : IGeoUtility { }
}
