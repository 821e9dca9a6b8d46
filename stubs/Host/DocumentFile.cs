// Part of the CAM host stand-in: the document file, a plain XML format of the stand-in's own. It
// holds the document's layers, planes, objects (geometry, work coordinates, features, solids and
// operations with their technology), tools, custom properties, selection sets and group, CAD files
// with their features and faces, and the machine setups. An object's settable plain properties
// are its attributes; a reference to another object of the document is "#key", a free point
// "x,y,z", a layer or plane its name.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using Esprit;
using EspritGeometryBase;
using EspritProperties;
using ValvaFen;

namespace CamHost
{
    public static class DocumentFile
    {
        private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        // The application's documents are read from their file when opened and written when saved.
        public static void Attach(HostApplication app)
        {
            app.Loading += (d, file) =>
            {
                d.Saving += (doc, f) => Write(doc, f);
                Read(d, file);
            };
            app.AfterNewDocumentOpen += () => app.HostDocument.Saving += (doc, f) => Write(doc, f);
            app.HostDocument.Saving += (doc, f) => Write(doc, f);
        }

        public static void Write(HostDocument d, string file)
        {
            var root = new XElement("Document",
                new XAttribute("SystemUnit", d.SystemUnit),
                new XAttribute("MachiningType", d.MachiningType),
                new XAttribute("MachiningMode", d.MachiningMode),
                d.ActiveLayer == null ? null : new XAttribute("ActiveLayer", d.ActiveLayer.Name),
                d.ActivePlane == null ? null : new XAttribute("ActivePlane", d.ActivePlane.Name),
                new XElement("Layers", d.HostLayers.ToArray().Select(l => Props(new XElement("Layer"), l, d))),
                new XElement("Planes", d.HostPlanes.ToArray().Select(p => Props(new XElement("Plane"), p, d))),
                Properties(d.HostCustomProperties));
            var objects = new XElement("Objects");
            foreach (HostGraphicObject g in d.HostGraphicsCollection.ToArray().OfType<HostGraphicObject>())
                objects.Add(Object(g, d));
            root.Add(objects);
            root.Add(new XElement("Tools", d.HostTools.ToArray().OfType<TechnologyClass>().Select(TechnologyUtilityClass.ToElement)));
            root.Add(Refs(new XElement("Group"), d.HostGroup, d));
            foreach (HostSelectionSet s in d.HostSelectionSets)
                root.Add(Refs(new XElement("SelectionSet", new XAttribute("Name", s.Name)), s, d));
            foreach (HostCadFile f in d.HostCadFiles)
                root.Add(CadFile(f));
            var lathe = Props(new XElement("LatheMachineSetup"), d.HostLatheMachineSetup, d);
            foreach (HostTurret t in d.HostLatheMachineSetup.HostTurrets)
                lathe.Add(Props(new XElement("Turret"), t, d, t.HostStations.ToArray().Select(s => Props(new XElement("Station"), s, d)), CustomTurretFile.Element(t)));
            lathe.Add(d.HostLatheMachineSetup.HostSpindles.ToArray().Select(s => Props(new XElement("Spindle"), s, d)));
            lathe.Add(d.HostLatheMachineSetup.HostHeads.ToArray().Select(h => Props(new XElement("Head"), h, d)));
            lathe.Add(d.HostLatheMachineSetup.HostSteadyRests.ToArray().OfType<HostSteadyRest>().Select(r => Props(new XElement("SteadyRest",
                r.Turret == null ? null : new XAttribute("Turret", r.Turret.TurretID)), r, null)));
            root.Add(lathe);
            root.Add(Props(new XElement("MillMachineSetup"), d.HostMillMachineSetup, d,
                d.HostMillMachineSetup.HostCustomTurretStations.ToArray().Select(s => Props(new XElement("Station"), s, d))));
            root.Add(Props(new XElement("EDMMachineSetup"), d.HostEDMMachineSetup, d));
            root.Add(GroupDisplayFile.Element(d.HostGroupDisplay));
            NCOutputsFile.Write(d, root);
            new XDocument(root).Save(file);
        }

        private static XElement Object(HostGraphicObject g, HostDocument d)
        {
            var e = Props(new XElement(g.TypeName), g, d, Properties(g.CustomProperties as CustomPropertiesClass));
            if (g is HostMachiningFeature)
                e.SetAttributeValue("Type", g.GraphicObjectType);
            if (g is HostWorkCoordinate w)
                e.Add(Props(new XElement("Plane"), w.HostPlane, d));
            if (g is HostOperation op && op.Technology is TechnologyClass t)
                e.Add(TechnologyUtilityClass.ToElement(t));
            if (g is HostSolid solid && solid.SolidBody is HostSolidEntity body)
                e.Add(Entity("Body", body));
            if (g is HostSolid withFaces)
                e.Add(withFaces.Entities.Select(x => Entity(HostSolidKinds.Name(x.Type), x)));
            if (g is HostFeature f)
                foreach (var item in f.Elements)
                    e.Add(Element(item, d));
            return e;
        }

        // An element of a feature: an object of the document by its key, else the element itself.
        private static XElement Element(object item, HostDocument d)
        {
            switch (item)
            {
                case IGraphicObject g when d.HostGraphicsCollection.Contains(g):
                    return new XElement("Ref", new XAttribute("Key", g.Key));
                case HostGraphicObject g:
                    return Props(new XElement(g.TypeName), g, d);
                case HostFreeFormFeatureElement f:
                    return Props(new XElement("FreeFormElement"), f, d, Properties(f.CustomProperties as CustomPropertiesClass));
                case IComSegment s:
                    return Element(new HostSegment(null, Point(s.StartPoint), Point(s.EndPoint)), d);
                case IComArc a:
                    return Element(new HostArc(null, Point(a.CenterPoint), a.Radius, a.StartAngle, a.EndAngle), d);
                case IComCircle c:
                    return Element(new HostCircle(null, Point(c.CenterPoint), c.Radius), d);
                case IComPoint p:
                    return Element(Point(p), d);
                default:
                    return new XElement("Unknown", new XAttribute("Type", item?.GetType().FullName ?? ""));
            }
        }

        private static HostPoint Point(IComPoint p) => new HostPoint(null, p.X, p.Y, p.Z);

        private static XElement Refs(XElement e, HostSelectionSet set, HostDocument d)
        {
            foreach (var o in set)
                if (o is IGraphicObject g)
                    e.Add(new XElement("Ref", new XAttribute("Key", g.Key)));
            return e;
        }

        private static XElement Properties(CustomPropertiesClass properties)
        {
            if (properties == null || properties.Count == 0)
                return null;
            return new XElement("CustomProperties", properties.ToArray().Select(p => new XElement("Property",
                new XAttribute("Name", p.Name), new XAttribute("Caption", p.Caption ?? ""), new XAttribute("Type", p.Type),
                new XAttribute("Visible", p.Visible),
                p.Value == null ? null : new XAttribute("ValueType", Convert.GetTypeCode(p.Value)),
                p.Value == null ? null : new XAttribute("Value", Text(p.Value)),
                Properties(p as CustomPropertiesClass))));
        }

        // Numbers written so that they read back the same.
        private static string Text(object v) => v is double x ? x.ToString("R", Inv) : v is float f ? f.ToString("R", Inv) : Convert.ToString(v, Inv);

        private static XElement CadFile(HostCadFile f)
        {
            var e = Props(new XElement("CadFile"), f, null);
            e.SetAttributeValue("SolidIds", string.Join(" ", f.SolidIdList));
            e.Add(f.HostCadFeatures.ToArray().Select(CadFeature));
            e.Add(f.HostCadFiles.ToArray().Select(x => CadFile((HostCadFile)x)));
            return e;
        }

        private static XElement CadFeature(CadFeature feature)
        {
            var f = (HostCadFeature)feature;
            return Props(new XElement("CadFeature"), f, null, Properties(f.CustomProperties as CustomPropertiesClass),
                f.HostFaces.ToArray().Select(x => Entity("Face", (HostSolidEntity)x)), f.HostCadFeatures.ToArray().Select(CadFeature));
        }

        private static XElement Entity(string name, HostSolidEntity s)
        {
            return Props(new XElement(name, new XAttribute("Type", s.Type), new XAttribute("Tag", s.Tag)), s, null);
        }

        // The settable plain properties of an object as attributes, and the content given.
        private static XElement Props(XElement e, object o, HostDocument d, params object[] content)
        {
            foreach (var p in o.GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance))
            {
                // Besides read-only and indexed properties, any value that is not a primitive,
                // enum, string, layer, plane, document object or point is not written. Such values
                // come back from Read at whatever the newly made object starts with, whereas a
                // document saved by the real application reopens with all of its data.
                if (!p.CanRead || p.GetSetMethod() == null || p.GetIndexParameters().Length > 0 || e.Attribute(p.Name) != null)
                    continue;
                object v = p.GetValue(o, null);
                Type t = p.PropertyType;
                if (v == null)
                    continue;
                if (t.IsPrimitive || t.IsEnum || t == typeof(string))
                    e.SetAttributeValue(p.Name, Text(v));
                else if (v is Layer layer)
                    e.SetAttributeValue(p.Name, layer.Name);
                else if (v is Plane plane)
                    e.SetAttributeValue(p.Name, plane.Name);
                else if (v is IGraphicObject g && d != null && d.HostGraphicsCollection.Contains(g))
                    e.SetAttributeValue(p.Name, "#" + g.Key);
                else if (v is IComPoint pt && t.IsAssignableFrom(typeof(HostPoint)))
                    e.SetAttributeValue(p.Name, Text(pt.X) + "," + Text(pt.Y) + "," + Text(pt.Z));
            }
            e.Add(content);
            return e;
        }

        // Reading: objects are made and their plain properties set first; references to other
        // objects are set once all are made, then the objects join the document in file order.
        private class Reader
        {
            public HostDocument Document;
            public readonly Dictionary<string, IGraphicObject> ByKey = new Dictionary<string, IGraphicObject>();
            public readonly List<Action> Later = new List<Action>();

            public object Find(string key)
            {
                if (!ByKey.TryGetValue(key, out var g))
                    throw new InvalidDataException("The document has no object " + key + ".");
                return g;
            }

            public T Props<T>(XElement e, T o)
            {
                foreach (var a in e.Attributes())
                {
                    var p = o.GetType().GetProperty(a.Name.LocalName, BindingFlags.Public | BindingFlags.Instance);
                    if (p == null || p.GetSetMethod() == null || p.GetIndexParameters().Length > 0)
                        continue;
                    Type t = p.PropertyType;
                    string v = a.Value;
                    if (t.IsEnum)
                        p.SetValue(o, Enum.Parse(t, v, true), null);
                    else if (t.IsPrimitive || t == typeof(string))
                        p.SetValue(o, Convert.ChangeType(v, t, Inv), null);
                    else if (t == typeof(Layer))
                        p.SetValue(o, Layer(v), null);
                    else if (t == typeof(Plane))
                        p.SetValue(o, Plane(v), null);
                    else if (v.StartsWith("#"))
                        Later.Add(() => p.SetValue(o, Find(v.Substring(1)), null));
                    else if (t.IsAssignableFrom(typeof(HostPoint)))
                    {
                        var xyz = v.Split(',').Select(x => double.Parse(x, Inv)).ToArray();
                        p.SetValue(o, new HostPoint(null, xyz[0], xyz[1], xyz[2]), null);
                    }
                }
                return o;
            }

            public Layer Layer(string name)
            {
                var layers = Document.HostLayers;
                return name.Length == 0 ? null : layers.Find(name) >= 0 ? layers.Get(name) : layers.Add(name);
            }

            public Plane Plane(string name)
            {
                var planes = Document.HostPlanes;
                return name.Length == 0 ? null : planes.Find(name) >= 0 ? planes.Get(name) : planes.Add(name);
            }

            public void Properties(XElement e, object properties)
            {
                var list = (CustomPropertiesClass)properties;
                foreach (var p in e?.Elements("Property") ?? Enumerable.Empty<XElement>())
                {
                    object value = (string)p.Attribute("Value");
                    if (value != null && p.Attribute("ValueType") != null)
                        value = Convert.ChangeType(value, (TypeCode)Enum.Parse(typeof(TypeCode), (string)p.Attribute("ValueType")), Inv);
                    var c = list.Add((string)p.Attribute("Name"), (string)p.Attribute("Caption"), (EspritConstants.espPropertyType)Enum.Parse(typeof(EspritConstants.espPropertyType), (string)p.Attribute("Type"), true), value);
                    c.Visible = (bool?)p.Attribute("Visible") ?? true;
                    Properties(p.Element("CustomProperties"), c);
                }
            }

            // A free element of a feature (not an object of the document).
            public object Element(XElement e)
            {
                switch (e.Name.LocalName)
                {
                    case "FreeFormElement":
                        var f = Props(e, new HostFreeFormFeatureElement());
                        Properties(e.Element("CustomProperties"), f.CustomProperties);
                        return f;
                    default:
                        return Props(e, Make(null, e));
                }
            }

            public HostGraphicObject Make(HostDocument d, XElement e)
            {
                switch (e.Name.LocalName)
                {
                    case "Point": return new HostPoint(d, 0, 0, 0);
                    case "Segment": return new HostSegment(d, null, null);
                    case "Line": return new HostLine(d, new HostPoint(null, 0, 0, 0), 0, 0, 0);
                    case "Arc": return new HostArc(d, null, 0, 0, 0);
                    case "Circle": return new HostCircle(d, null, 0);
                    case "FeatureChain": return new HostFeatureChain(d);
                    case "FeaturePtop": return new HostFeaturePtop(d);
                    case "FeatureSet": return new HostFeatureSet(d);
                    case "FreeFormFeature": return new HostFreeFormFeature(d);
                    case "RuledFeature": return new HostRuledFeature(d);
                    case "Solid": return new HostSolid(d);
                    case "Surface": return new HostSurface(d);
                    case "Curve": return new HostCurve(d);
                    case "WorkCoordinate": return new HostWorkCoordinate(d, (string)e.Attribute("Name"));
                    case "MachiningFeature": return new HostMachiningFeature(d, (EspritConstants.espGraphicObjectType)Enum.Parse(typeof(EspritConstants.espGraphicObjectType), (string)e.Attribute("Type") ?? "espManufacturingFeature"));
                    case "Operation":
                        var t = e.Element("Technology");
                        return new HostOperation(d, d.HostOperations, t == null ? null : TechnologyUtilityClass.FromElement(t), null);
                    default: throw new InvalidDataException("The document file holds an object of unknown kind " + e.Name + ".");
                }
            }

            public HostCadFile CadFile(XElement e)
            {
                var f = Props(e, new HostCadFile());
                f.SolidIdList.AddRange(((string)e.Attribute("SolidIds") ?? "").Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).Select(int.Parse));
                foreach (var c in e.Elements("CadFeature"))
                    f.HostCadFeatures.Add(CadFeature(c));
                foreach (var c in e.Elements("CadFile"))
                    f.HostCadFiles.AddItem(CadFile(c));
                return f;
            }

            private HostCadFeature CadFeature(XElement e)
            {
                var f = Props(e, new HostCadFeature());
                Properties(e.Element("CustomProperties"), f.CustomProperties);
                foreach (var c in e.Elements("Face"))
                    f.HostFaces.AddItem((EspritSolids.SolidFace)Entity(c));
                foreach (var c in e.Elements("CadFeature"))
                    f.HostCadFeatures.Add(CadFeature(c));
                return f;
            }

            public HostSolidEntity Entity(XElement e)
            {
                var s = HostSolidEntity.Create((EspritSolids.SolidEntityType)Enum.Parse(typeof(EspritSolids.SolidEntityType), (string)e.Attribute("Type")), (int)e.Attribute("Tag"));
                return Props(e, s);
            }
        }

        public static void Read(HostDocument d, string file)
        {
            var root = XDocument.Load(file).Root;
            var r = new Reader { Document = d };
            d.Name = Path.GetFileNameWithoutExtension(file);
            r.Props(root, d);
            foreach (var e in root.Element("Layers")?.Elements() ?? Enumerable.Empty<XElement>())
                d.KeepKey(r.Props(e, (HostLayer)r.Layer((string)e.Attribute("Name"))).Key);
            foreach (var e in root.Element("Planes")?.Elements() ?? Enumerable.Empty<XElement>())
                r.Props(e, (HostPlane)r.Plane((string)e.Attribute("Name")));
            r.Properties(root.Element("CustomProperties"), d.HostCustomProperties);

            var objects = new List<HostGraphicObject>();
            foreach (var e in root.Element("Objects")?.Elements() ?? Enumerable.Empty<XElement>())
            {
                var g = r.Props(e, r.Make(d, e));
                r.ByKey[g.Key] = g;
                d.KeepKey(g.Key);
                r.Properties(e.Element("CustomProperties"), g.CustomProperties);
                if (g is HostWorkCoordinate w && e.Element("Plane") != null)
                    r.Props(e.Element("Plane"), w.HostPlane);
                if (g is HostSolid s && e.Element("Body") != null)
                    s.SolidBody = r.Entity(e.Element("Body"));
                // A solid's faces, edges and vertices (Face, Edge, Vertex elements) belong to its body.
                if (g is HostSolid topology)
                    foreach (var c in e.Elements().Where(x => x.Name == "Face" || x.Name == "Edge" || x.Name == "Vertex"))
                    {
                        var entity = r.Entity(c);
                        entity.SolidBody = topology.SolidBody as EspritSolids.SolidBody;
                        topology.Entities.Add(entity);
                    }
                if (g is HostFeature f)
                    foreach (var c in e.Elements().Where(x => x.Name != "CustomProperties"))
                    {
                        f.Elements.Add(null);
                        int i = f.Elements.Count - 1;
                        if (c.Name == "Ref")
                            r.Later.Add(() => f.Elements[i] = r.Find((string)c.Attribute("Key")));
                        else
                            f.Elements[i] = r.Element(c);
                    }
                objects.Add(g);
            }
            foreach (var later in r.Later)
                later();
            foreach (var g in objects)
                Add(d, g);

            foreach (var t in root.Element("Tools")?.Elements("Technology") ?? Enumerable.Empty<XElement>())
                d.HostTools.Add(TechnologyUtilityClass.FromElement(t));
            foreach (var c in root.Elements("Group").Elements("Ref"))
                d.HostGroup.Add(r.Find((string)c.Attribute("Key")), null);
            foreach (var e in root.Elements("SelectionSet"))
            {
                var s = d.HostSelectionSets.Add((string)e.Attribute("Name"));
                foreach (var c in e.Elements("Ref"))
                    s.Add(r.Find((string)c.Attribute("Key")), null);
            }
            foreach (var e in root.Elements("CadFile"))
                d.HostCadFiles.AddItem(r.CadFile(e));
            CadFileLinks.Join(d);

            var lathe = root.Element("LatheMachineSetup");
            if (lathe != null)
            {
                var setup = r.Props(lathe, d.HostLatheMachineSetup);
                foreach (var e in lathe.Elements("Turret"))
                {
                    var t = r.Props(e, new HostTurret());
                    CustomTurretFile.Read(t, e.Element("CustomTurret"));
                    foreach (var s in e.Elements("Station"))
                        t.HostStations.AddItem(r.Props(s, new HostStation()));
                    setup.HostTurrets.AddItem(t);
                }
                foreach (var e in lathe.Elements("Spindle"))
                    setup.HostSpindles.AddItem(r.Props(e, new HostSpindle()));
                foreach (var e in lathe.Elements("Head"))
                    setup.HostHeads.AddItem(r.Props(e, new HostHead()));
                // A steady rest names its turret by the turret's ID.
                foreach (var e in lathe.Elements("SteadyRest"))
                    setup.HostSteadyRests.AddItem(r.Props(e, new HostSteadyRest(null)
                    {
                        Turret = setup.HostTurrets.ToArray().FirstOrDefault(t => t.TurretID == ((int?)e.Attribute("Turret") ?? -1)),
                    }));
            }
            var mill = root.Element("MillMachineSetup");
            if (mill != null)
            {
                r.Props(mill, d.HostMillMachineSetup);
                foreach (var s in mill.Elements("Station"))
                    d.HostMillMachineSetup.HostCustomTurretStations.AddItem(r.Props(s, new HostStation()));
            }
            if (root.Element("EDMMachineSetup") != null)
                r.Props(root.Element("EDMMachineSetup"), d.HostEDMMachineSetup);
            GroupDisplayFile.Read(d.HostGroupDisplay, root.Element("GroupDisplay"));
            NCOutputsFile.Read(d, root);
            d.Modified = false;
        }

        // An object joins its collection of the document, which reports it created.
        private static void Add(HostDocument d, HostGraphicObject g)
        {
            switch (g)
            {
                case HostPoint p: d.HostPoints.AddItem(p); break;
                case HostSegment s: d.HostSegments.AddItem(s); break;
                case HostLine l: d.HostLines.AddItem(l); break;
                case HostArc a: d.HostArcs.AddItem(a); break;
                case HostCircle c: d.HostCircles.AddItem(c); break;
                case HostFeatureChain f: d.HostFeatureChains.AddItem(f); break;
                case HostFeaturePtop f: d.HostFeaturePtops.AddItem(f); break;
                case HostFeatureSet f: d.HostFeatureSets.AddItem(f); break;
                case HostFreeFormFeature f: d.HostFreeFormFeatures.AddItem(f); break;
                case HostRuledFeature f: d.HostRuledFeatures.AddItem(f); break;
                case HostSolid s: d.HostSolids.AddItem(s); break;
                case HostSurface s: d.HostSurfaces.AddItem(s); break;
                case HostCurve c: d.HostCurves.AddItem(c); break;
                case HostWorkCoordinate w: d.HostWorkCoordinates.AddItem(w); break;
                case HostMachiningFeature m: d.AddMachiningFeature(m); break;
                case HostOperation o:
                    if (o.Technology is ITechnology t)
                        t.Feature = o.Feature;
                    d.HostOperations.AddItem(o);
                    break;
            }
        }
    }
}
