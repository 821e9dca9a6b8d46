// Stand-in for the CAM host's machine and model objects that a document holds: turrets, stations,
// spindles, heads, steady rests and their axes; CAD files and their features; solid bodies,
// faces, edges and vertices; the digitize information of a pick. Plain objects holding what the
// host stand-in program sets.
using System;
using System.Collections;
using System.Collections.Generic;
using Esprit;
using EspritConstants;
using EspritSolids;

namespace CamHost
{
    public partial class HostTurret : Turret
    {
        public string Name { get; set; }
        public int TurretID { get; set; }
        public HostStations HostStations { get; } = new HostStations();
        public Stations Stations => HostStations;
        public object CustomTurretDefinition { get; set; }
        public bool ToolNumberMatchesStationNumberEnabled { get; set; }
    }

    public partial class HostStation : Station
    {
        public string Name { get; set; }
        public int StationID { get; set; }
        public int Number { get; set; }
        public double Angle1 { get; set; }
        public bool AutoToolChanger { get; set; }
        public CustomMachineAxis Axis { get; set; }
    }

    public partial class HostSpindle : Spindle
    {
        public string Name { get; set; }
        public espSpindleOrientation Orientation { get; set; }
        public CustomSpindle CustomSpindleDefinition { get; set; }
    }

    public partial class HostHead : Head
    {
        public string Name { get; set; }
        public string Comment { get; set; }
    }

    public partial class HostSteadyRest : HostGraphicObject, SteadyRest
    {
        public HostSteadyRest(HostDocument document) : base(document, 0, "SteadyRest")
        {
        }

        public string Name { get; set; }
        public Turret Turret { get; set; }
        public int Type { get; set; }
    }

    // A machine axis of a custom turret or spindle: its kind, label, origin, direction and travel.
    public partial class HostCustomMachineAxis : HostGraphicObject, CustomMachineAxis
    {
        public HostCustomMachineAxis(HostDocument document) : base(document, 0, "CustomMachineAxis")
        {
        }

        public espMachineAxisType Type { get; set; }
        public string Label { get; set; }
        public double X { get; set; }
        public double Y { get; set; }
        public double Z { get; set; }
        public double Ux { get; set; }
        public double Uy { get; set; }
        public double Uz { get; set; }
        public double LowerTravelLimit { get; set; }
        public double UpperTravelLimit { get; set; }
    }

    public partial class HostCustomMachineAxes : HostCollection<CustomMachineAxis>, CustomMachineAxes
    {
        public CustomMachineAxis this[object Index] => Get(Index);
    }

    // The axes a custom turret or spindle is built of.
    public partial class HostCustomDefinition : HostGraphicObject, CustomTurret, CustomSpindle
    {
        public HostCustomDefinition(HostDocument document) : base(document, 0, "CustomMachine")
        {
        }

        public HostCustomMachineAxes HostCustomMachineAxes { get; } = new HostCustomMachineAxes();
        public CustomMachineAxes CustomMachineAxes => HostCustomMachineAxes;
    }

    // A CAD file merged into the document, with its features and the files it links.
    public partial class HostCadFile : CadFile
    {
        public string FileName { get; set; }
        public int Identity { get; set; }
        public CadFile Parent { get; set; }
        public HostCadFeatures HostCadFeatures { get; } = new HostCadFeatures();
        public CadFeatures CadFeatures => HostCadFeatures;
        public HostCadFiles HostCadFiles { get; } = new HostCadFiles(null);
        public CadFiles CadFiles => HostCadFiles;
        public bool CanRestore { get; set; }
        public bool CanUpdate { get; set; }
        public espCadFileStatus Status { get; set; }
        public readonly List<int> SolidIdList = new List<int>();

        // The solids of this file, with those of its linked files when asked.
        public Array this[bool IncludeChildren]
        {
            get
            {
                var ids = new List<int>(SolidIdList);
                if (IncludeChildren)
                    foreach (HostCadFile f in HostCadFiles)
                        ids.AddRange((int[])f[true]);
                return ids.ToArray();
            }
        }

        public Array get_SolidIds(bool IncludeChildren) => this[IncludeChildren];

        public void Update()
        {
            if (Collection != null)
                Collection.Updated(this);
            else
                Status = espCadFileStatus.espCadFileStatusUnchanged;
        }

        public void Restore()
        {
            if (Collection != null)
                Collection.Restored(this);
            else
                Status = espCadFileStatus.espCadFileStatusUnchanged;
        }
    }

    public partial class HostCadFeature : CadFeature
    {
        public string Caption { get; set; }
        public string TypeDescriptor { get; set; }
        public bool Visible { get; set; } = true;
        public object CustomProperties { get; } = new EspritProperties.CustomPropertiesClass();
        public HostCadFeatures HostCadFeatures { get; } = new HostCadFeatures();
        public CadFeatures CadFeatures => HostCadFeatures;
        public HostSolidFaces HostFaces { get; } = new HostSolidFaces();
        public SolidFaces Faces => HostFaces;
    }

    public partial class HostCadFeatures : HostCollection<CadFeature>, CadFeatures
    {
        public CadFeature this[object Index] => Get(Index);

        public void Add(CadFeature pItem)
        {
            AddItem(pItem);
        }

        public CadFeature LookUpByName(string Name)
        {
            foreach (var f in Items)
                if (string.Equals(f.Caption, Name, StringComparison.OrdinalIgnoreCase))
                    return f;
            return null;
        }

        // The features (here and below) that hold any of these faces.
        public CadFeatures GetCadFeaturesFromFaces(ref Array Faces)
        {
            var result = new HostCadFeatures();
            var wanted = new HashSet<object>();
            foreach (var f in Faces)
                wanted.Add(f);
            Collect(this, wanted, result);
            return result;
        }

        private static void Collect(HostCadFeatures from, HashSet<object> faces, HostCadFeatures into)
        {
            foreach (HostCadFeature f in from)
            {
                foreach (var face in f.HostFaces)
                    if (faces.Contains(face))
                    {
                        into.AddItem(f);
                        break;
                    }
                Collect(f.HostCadFeatures, faces, into);
            }
        }
    }

    // An entity of a solid model; its kind says which it is (a body, face, edge, vertex or surface
    // is an object of that kind's class: HostSolidEntity.Create).
    public partial class HostSolidEntity : SolidEntity
    {
        public HostSolidEntity(SolidEntityType type, int tag)
        {
            Type = type;
            Tag = tag;
            Identity = tag;
        }

        public SolidEntityType Type { get; }
        public int Tag { get; }
        public int Identity { get; set; }
        public object CustomProperties { get; } = new EspritProperties.CustomPropertiesClass();
        public espSolidBodyType BodyType { get; set; }
        public SolidBody SolidBody { get; set; }
        public SolidSurface SolidSurface { get; set; }
        public SolidSurfaceType SurfaceType { get; set; }
        public object Geometry { get; set; }

        // A cylinder of radius R about Z: the point at angle U and height V.
        public Array Evaluate(double U, double V)
        {
            double r = Radius;
            return new[] { r * Math.Cos(U), r * Math.Sin(U), V };
        }

        public double Radius { get; set; }
    }

    public partial class HostSolidFaces : HostCollection<SolidFace>, SolidFaces
    {
        public SolidFace this[object Index] => Get(Index);
    }

    // Where a pick landed.
    public partial class HostDigitizeInformation : DigitizeInformation
    {
        public double DigitizedSurfacePercentU { get; set; }
        public double DigitizedSurfacePercentV { get; set; }
        public Point DigitizedPoint { get; set; }
    }
}
