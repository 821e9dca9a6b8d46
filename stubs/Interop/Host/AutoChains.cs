// Stand-in for the CAM host: the automatic chains of its feature recognition
// (IFeatureRecognition.CreateAutoChains, CreateAutoChains1). The segments and arcs it is given are
// joined end to end where their end points meet within the document's tolerance; each run of
// connected elements becomes a feature chain of the document, and a circle (or an arc that ends
// where it starts) a closed chain of its own. A chain holds its own copies of the elements, each
// turned to run along the chain. Other objects (points, solids, features) are passed over.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Esprit;
using EspritConstants;

namespace CamHost
{
    public partial class HostDocument
    {
        // The document's linear tolerance: end points closer than this are one point, where
        // elements chain and a chain closes (the host's usual setting, in the document's unit).
        public const double Tolerance = 0.001;

        // Two end points that are one point (where elements chain and a chain closes).
        internal static bool Meet(Point a, Point b) => Math.Abs(a.X - b.X) <= Tolerance
            && Math.Abs(a.Y - b.Y) <= Tolerance && Math.Abs(a.Z - b.Z) <= Tolerance;
    }

    public partial class HostFeatureRecognition
    {
        public Array CreateAutoChains(SelectionSet GraphicObjects) => AutoChains((IEnumerable)GraphicObjects);

        public Array CreateAutoChains1(ref Array ObjectArray) => AutoChains(ObjectArray);

        // An element of a chain to be: where it starts and ends, run forwards or reversed.
        private class Piece
        {
            public object Element;
            public bool Reversed;
            public Point From, To;

            public static Piece Of(object o)
            {
                switch (o)
                {
                    case HostSegment s:
                        return new Piece { Element = s, From = s.StartPoint, To = s.EndPoint };
                    case HostArc a:
                        return new Piece { Element = a, From = a.Extremity(espExtremityType.espExtremityStart), To = a.Extremity(espExtremityType.espExtremityEnd) };
                    case HostCircle c:
                        var p = new HostPoint(null, c.CenterPoint.X + c.Radius, c.CenterPoint.Y, c.CenterPoint.Z);
                        return new Piece { Element = c, From = p, To = p };
                    default:
                        return null;
                }
            }

            public Point Start => Reversed ? To : From;
            public Point End => Reversed ? From : To;

            // The element as it runs in the chain: a circle is a full arc; a reversed arc turns
            // its normal over, its angles negated and swapped (the same points, the other way).
            public object Copy()
            {
                switch (Element)
                {
                    case HostSegment s:
                        return new HostSegment(null, Start, End);
                    case HostArc a:
                        var sign = Reversed ? -1 : 1;
                        return new HostArc(null, a.CenterPoint, a.Radius, Reversed ? -a.EndAngle : a.StartAngle, Reversed ? -a.StartAngle : a.EndAngle)
                            { Wx = sign * a.Wx, Wy = sign * a.Wy, Wz = sign * a.Wz };
                    default:
                        var c = (HostCircle)Element;
                        return new HostArc(null, c.CenterPoint, c.Radius, 0, 2 * Math.PI) { Wx = c.Wx, Wy = c.Wy, Wz = c.Wz };
                }
            }
        }

        // Each chain starts at the first element left, grows at its end and then at its start by
        // an element that meets it there (the first one given, where several do), and stops where
        // it closes or nothing meets it.
        private Array AutoChains(IEnumerable objects)
        {
            var left = (objects ?? new object[0]).Cast<object>().Select(Piece.Of).Where(p => p != null).ToList();
            var chains = new List<object>();
            while (left.Count > 0)
            {
                var run = new List<Piece> { left[0] };
                left.RemoveAt(0);
                foreach (bool atEnd in new[] { true, false })
                    while (!HostDocument.Meet(run[0].Start, run[run.Count - 1].End))
                    {
                        var at = atEnd ? run[run.Count - 1].End : run[0].Start;
                        var next = left.FirstOrDefault(p => HostDocument.Meet(p.From, at) || HostDocument.Meet(p.To, at));
                        if (next == null)
                            break;
                        left.Remove(next);
                        // At the end it must start where the chain ends; at the start, end where the chain starts.
                        next.Reversed = atEnd ? !HostDocument.Meet(next.From, at) : !HostDocument.Meet(next.To, at);
                        run.Insert(atEnd ? run.Count : 0, next);
                    }
                var chain = new HostFeatureChain(document);
                foreach (var p in run)
                    chain.Add(p.Copy());
                chains.Add(document.HostFeatureChains.AddItem(chain));
            }
            return chains.ToArray();
        }
    }
}
