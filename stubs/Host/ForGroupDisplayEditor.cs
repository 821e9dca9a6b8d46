// Part of the CAM host stand-in: the document's group display settings (zebra stripes, normals,
// curvature colour map) in the document file, as a <GroupDisplay PlottingMethod> element with
// <Zebra Color1 Color2 Resolution StripWidth/>, <Normals Color Height/> and
// <Curvature><Pair Curvature Color/>...</Curvature>. Colours are the host's OLE colour numbers.
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using Esprit;
using EspritConstants;

namespace CamHost
{
    internal static class GroupDisplayFile
    {
        private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        public static XElement Element(HostGroupDisplay g)
        {
            var z = g.HostZebraParameters;
            var n = g.HostNormalsParameters;
            return new XElement("GroupDisplay", new XAttribute("PlottingMethod", g.PlottingMethod),
                new XElement("Zebra", new XAttribute("Color1", z.Color1), new XAttribute("Color2", z.Color2),
                    new XAttribute("Resolution", z.Resolution.ToString("R", Inv)), new XAttribute("StripWidth", z.StripWidth.ToString("R", Inv))),
                new XElement("Normals", new XAttribute("Color", n.Color), new XAttribute("Height", n.Height.ToString("R", Inv))),
                new XElement("Curvature", (g.HostCurvatureParameters.Map ?? new COLORVALUEPAIR[0]).Cast<COLORVALUEPAIR>().Select(p =>
                    new XElement("Pair", new XAttribute("Curvature", p.Curvature.ToString("R", Inv)), new XAttribute("Color", p.Color)))));
        }

        public static void Read(HostGroupDisplay g, XElement e)
        {
            if (e == null)
                return;
            if (e.Attribute("PlottingMethod") != null)
                g.PlottingMethod = (espGroupPlottingMethod)System.Enum.Parse(typeof(espGroupPlottingMethod), (string)e.Attribute("PlottingMethod"), true);
            var z = e.Element("Zebra");
            if (z != null)
            {
                g.HostZebraParameters.Color1 = (uint?)z.Attribute("Color1") ?? 0;
                g.HostZebraParameters.Color2 = (uint?)z.Attribute("Color2") ?? 0;
                g.HostZebraParameters.Resolution = (double?)z.Attribute("Resolution") ?? 0;
                g.HostZebraParameters.StripWidth = (double?)z.Attribute("StripWidth") ?? 0;
            }
            var n = e.Element("Normals");
            if (n != null)
            {
                g.HostNormalsParameters.Color = (uint?)n.Attribute("Color") ?? 0;
                g.HostNormalsParameters.Height = (double?)n.Attribute("Height") ?? 0;
            }
            var c = e.Element("Curvature");
            if (c != null)
                g.HostCurvatureParameters.Map = c.Elements("Pair").Select(p => new COLORVALUEPAIR { Curvature = (double)p.Attribute("Curvature"), Color = (uint)p.Attribute("Color") }).ToArray();
        }
    }
}
