// Stand-in for the CAM host's API (namespace EspritSolids): the solid-model topology interfaces
// that the parts use.
using System;
using System.Collections;
using System.Runtime.InteropServices;

namespace EspritSolids
{
    public enum SolidEntityType
    {
        espSolidBody,
        espSolidFace,
        espSolidLoop,
        espSolidFin,
        espSolidEdge,
        espSolidVertex,
        espSolidSurface,
        espSolidCurve,
        espSolidGroup,
        espFaceEntity,
        espFaceEdge,
        espSolidDigitizeInfo,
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
