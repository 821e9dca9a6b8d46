// Stand-in for the CAM host's API (namespace EspritSolids): the solid-model topology interfaces
// that the parts use.
using System;
using System.Collections;
using System.Runtime.InteropServices;

namespace EspritSolids
{
    // The parts use these values as digitize types too (a face is espDigitizeType 2002, a vertex
    // 2010), so they share those numbers; a face entity is a face and a face edge an edge.
    public enum SolidEntityType
    {
        espSolidBody = 2001,
        espSolidFace = 2002,
        espSolidFin = 2003,
        espSolidLoop = 2004,
        espSolidEdge = 2005,
        espSolidSurface = 2006,
        espSolidCurve = 2007,
        espSolidGroup = 2008,
        espSolidDigitizeInfo = 2009,
        espSolidVertex = 2010,
        espFaceEntity = espSolidFace,
        espFaceEdge = espSolidEdge,
    }

    public enum SolidSurfaceType { espSurfacePlane, espSurfaceCylinder }
    public enum espSolidBodyType { espSolid, espSheet }

    // Any entity of a solid model: a body, face, edge, vertex, surface.
    public interface SolidEntity
    {
        SolidEntityType Type { get; }
        int Identity { get; }
        int Tag { get; }
        object CustomProperties { get; }
    }

    public interface SolidBody : SolidEntity
    {
        espSolidBodyType BodyType { get; }
    }

    public interface SolidFace : SolidEntity
    {
        SolidBody SolidBody { get; }
        SolidSurface SolidSurface { get; }
    }

    public interface SolidFaces : IEnumerable
    {
        int Count { get; }
        SolidFace this[object Index] { get; }
    }

    public interface SolidEdge : SolidEntity
    {
        object Geometry { get; }
    }

    public interface SolidVertex : SolidEntity
    {
        EspritGeometryBase.IComPoint Geometry { get; }
    }

    public interface SolidSurface : SolidEntity
    {
        SolidSurfaceType SurfaceType { get; }
        Array Evaluate([In] double U, [In] double V);
    }
}
