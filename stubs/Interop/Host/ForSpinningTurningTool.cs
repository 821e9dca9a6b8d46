// Stand-in for the CAM host's API, what the spinning turning tool add-in (048) and its parameter
// controls (040) need: the values a technology parameter can take (its fly-out, from the host's
// list Data/Technology/Flyouts.xml in the technology data folder); a plain tool path laid along an
// operation's feature when it is rebuilt; the machine simulation that a simulation run starts (a
// simulation tool for each tool of the document, with its holders, length compensation and
// orientation), the tool change it reports, and tool holders defined from STL files.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Esprit;
using EspritConstants;
using EspritGeometry;
using EspritGeometryBase;
using EspritSimulation;

namespace ValvaFen
{
    public partial class TechnologyClass : Flyout
    {
        // The fly-out of that CL code: each item's caption, value and (for a picture item) a blank
        // bitmap; none when the host lists no values for the code. A list given for some
        // technology types (Types, their numbers) is taken for those before the code's own.
        public Array GetValues(int ClCode)
        {
            var file = Path.Combine(TechnologyUtilityClass.DefaultsFolder, "Flyouts.xml");
            if (!File.Exists(file))
                return new FLYOUTITEM[0];
            return XDocument.Load(file).Root.Elements("Parameter")
                .Where(p => (int)p.Attribute("ClCode") == ClCode)
                .Select(p => new { List = p, Types = ((string)p.Attribute("Types"))?.Split(' ') })
                .Where(p => p.Types == null || p.Types.Contains(((int)TechnologyType).ToString(CultureInfo.InvariantCulture)))
                .OrderBy(p => p.Types == null)
                .Take(1)
                .Select(p => p.List)
                .Elements("Item")
                .Select(i => new FLYOUTITEM
                {
                    Caption = (string)i.Attribute("Caption"),
                    Value = int.Parse((string)i.Attribute("Value"), CultureInfo.InvariantCulture),
                    Bitmap = (bool?)i.Attribute("Picture") == true ? new CamHost.HostPicture(64, 64, false) : null,
                })
                .ToArray();
        }
    }
}

namespace CamHost
{
    public partial class HostOperation
    {
        // How far above the feature (in Z) the plain tool path starts and ends.
        public const double Clearance = 2;

        // The host's tool path engine is not rebuilt. A rebuild lays a plain path along the
        // operation's feature: a rapid move down to its start, a feed point at the end of each
        // segment, a circle item for each arc, and a rapid move up off its end.
        internal void MakeToolPath()
        {
            if (!(Feature is HostFeature feature) || feature.Elements.Count == 0)
                return;
            HostToolPath.Items.Clear();
            IComPoint last = null;
            foreach (var element in feature.Elements)
            {
                var g = element is HostGraphicObject h ? h.ComGraphicObject : element;
                if (g is IComSegment s)
                {
                    if (last == null)
                        Rapid(Point(s.StartPoint, Clearance), Point(s.StartPoint, 0));
                    last = Point(s.EndPoint, 0);
                    Item(espToolPathItemType.espPoint, last, last);
                }
                else if (g is ComArcClass a)
                {
                    if (last == null)
                        Rapid(Point(a.PointAt(a.StartAngle), Clearance), Point(a.PointAt(a.StartAngle), 0));
                    last = Point(a.PointAt(a.EndAngle), 0);
                    Item(espToolPathItemType.espCircle, a, last);
                }
            }
            if (last != null)
                Rapid(Point(last, 0), Point(last, Clearance));
        }

        private static ComPoint Point(IComPoint p, double dz) => new ComPointClass(p.X, p.Y, p.Z + dz);

        private void Rapid(ComPoint from, ComPoint to) => Item(espToolPathItemType.espRapidMove, new ComSegmentClass(from, to), to);

        private void Item(espToolPathItemType type, object data, IComPoint end)
        {
            var element = new double[15];
            element[0] = end.X;
            element[1] = end.Y;
            element[2] = end.Z;
            HostToolPath.Items.Add(new ToolPathItem { Type = type, data = data, ElementData = element });
        }
    }

    public partial class HostSimulation
    {
        private ValvaFen.ITechnology simulatedTool;

        // A simulation run starts the machine simulation: a simulation tool (keyed by its tool
        // ID) for each tool of the document.
        internal void StartMachineSimulation()
        {
            var simulation = new HostFullSimu { Tools = new HostSimuTools() };
            foreach (ValvaFen.Tool tool in document.HostTools.ToArray().OfType<ValvaFen.Tool>())
                simulation.Tools.Add(new HostSimuTool { Key = tool.ToolID, Color = (uint)tool.SimulationColor, Visible = true });
            simulatedTool = null;
            ActivateCustomSimulation(simulation);
        }

        // The tool of the operation about to be simulated (its CL 498) is reported when it
        // changes.
        internal void SimulateToolOf(object operation)
        {
            var technology = (operation as Operation)?.Technology as ValvaFen.ITechnology;
            if (technology == null || !technology.HasClCode(498))
                return;
            string id = Convert.ToString(technology[498].Value, CultureInfo.InvariantCulture);
            var tool = document.HostTools.ToArray().OfType<ValvaFen.Tool>().FirstOrDefault(t => t.ToolID == id);
            if (tool == null || ReferenceEquals(tool, simulatedTool))
                return;
            simulatedTool = tool;
            OnSimulateTool?.Invoke(tool);
        }
    }

    public partial class HostSimuTools : HostCollection<ISimuTool>, ISimuTools
    {
        public ISimuTool this[object Index] => Get(Index);

        public void Add(ISimuTool pObj) => AddItem(pObj);

        protected override bool Matches(ISimuTool item, string key) => string.Equals(item.Key, key, StringComparison.OrdinalIgnoreCase);
    }

    // A tool of the machine simulation: its holders, whether it is selected, its length
    // compensation (a point the caller sets) and its orientation.
    public partial class HostSimuTool : ISimuTool
    {
        private object u = new ComVectorClass(1, 0, 0), v = new ComVectorClass(0, 1, 0);

        public string Key { get; set; }
        public uint Color { get; set; }
        public int Transparency { get; set; }
        public bool Visible { get; set; }
        public bool Enabled { get; set; } = true;
        public uint CutColor { get; set; }
        public uint RapidCutColor { get; set; }
        public object Position { get; set; }
        public ISimuAssembly StockAssembly { get; set; }
        public SimuStation Station { get; set; }
        public bool Selected { get; private set; }
        public HostSimuCollection<ISimuToolHolder> HostToolHolders { get; } = new HostSimuCollection<ISimuToolHolder>();
        public ISimuToolHolders ToolHolders => HostToolHolders;
        public double Tolerance { get; set; } = 0.01;
        public bool Trace { get; set; }
        public uint TraceFeedColor { get; set; }
        public uint TraceRapidColor { get; set; }
        public object LengthComp { get; } = new ComPointClass();
        public bool Active { get; set; }
        public object ControlPointOffset { get; set; }
        public bool TraceLimitBuffer { get; set; }
        public bool FiveAxisTipControl { get; set; }
        public ISimuToolShanks ToolShanks => null;

        public void Select(bool bSelect) => Selected = bSelect;

        public void SetOrientation(object U, object V)
        {
            u = U;
            v = V;
        }

        public void GetOrientation(out object ppU, out object ppV)
        {
            ppU = u;
            ppV = v;
        }

        public void SaveAsSTL(string filename, bool bBinary) => throw new NotSupportedException("ISimuTool.SaveAsSTL is not done by the CAM host stand-in.");
        public void FeedSegment(object Pt) => throw new NotSupportedException("ISimuTool.FeedSegment is not done by the CAM host stand-in.");
        public void RapidSegment(object Pt) => throw new NotSupportedException("ISimuTool.RapidSegment is not done by the CAM host stand-in.");
        public void FeedArc(object pArc) => throw new NotSupportedException("ISimuTool.FeedArc is not done by the CAM host stand-in.");
        public void ClearTrace() => throw new NotSupportedException("ISimuTool.ClearTrace is not done by the CAM host stand-in.");
        public void SetClashMode() => throw new NotSupportedException("ISimuTool.SetClashMode is not done by the CAM host stand-in.");
        public void SetCylinderThreadMode(double newVal) => throw new NotSupportedException("ISimuTool.SetCylinderThreadMode is not done by the CAM host stand-in.");
    }

    public partial class HostSimuSolid
    {
        // The triangles of an ASCII STL file (as SaveAsSTL writes them).
        protected void ReadSTL(string filename)
        {
            Triangles.Clear();
            var corners = new List<double[]>();
            foreach (var line in File.ReadLines(filename))
            {
                var words = line.Trim().Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
                if (words.Length == 4 && words[0] == "vertex")
                    corners.Add(words.Skip(1).Select(w => double.Parse(w, CultureInfo.InvariantCulture)).ToArray());
                if (corners.Count == 3)
                {
                    Triangles.Add(corners.ToArray());
                    corners.Clear();
                }
            }
        }
    }

    public partial class HostSimuTurningToolHolder
    {
        public void DefineSTL(string filename) => ReadSTL(filename);
    }
}
