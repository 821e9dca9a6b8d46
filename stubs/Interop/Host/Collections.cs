// Stand-in for the CAM host's document collections: layers, planes, points, segments, features,
// operations, solids, CAD files, selection sets and the graphics collection with its events.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Esprit;
using EspritConstants;

namespace CamHost
{
    // Every graphic object of a document, and the events that report their creation, change and
    // deletion.
    public partial class HostGraphicsCollection : HostCollection<IGraphicObject>, GraphicsCollection
    {
        private readonly HostDocument document;

        public HostGraphicsCollection(HostDocument document)
        {
            this.document = document;
        }

        public GraphicObject this[object Index] => Get(Index) as GraphicObject;

        internal void AddObject(HostGraphicObject g)
        {
            base.AddItem(g);
            OnCreate?.Invoke(new HostGraphicsArray(g));
        }

        internal void RemoveObject(HostGraphicObject g)
        {
            if (Items.Remove(g))
                OnDelete?.Invoke(new HostGraphicsArray(g));
        }

        internal void RaiseModify(IGraphicObject g)
        {
            OnModify?.Invoke(new HostGraphicsArray(g));
        }

        internal void RaiseProgrammableEvent(IGraphicObject g)
        {
            OnFiredProgrammableEvent?.Invoke(g);
        }

        public IGraphicObject FindByKey(string key)
        {
            foreach (var g in Items)
                if (g.Key == key)
                    return g;
            return null;
        }

        public IGraphicObject ItemByLookup(espGraphicObjectType goType, string Key)
        {
            foreach (var g in Items)
                if (g.GraphicObjectType == goType && g.Key == Key)
                    return g;
            return null;
        }

        // Adds a geometry object to the document as the graphic object of its kind.
        public IGraphicObject Add(object pIComGeoBase)
        {
            var d = document;
            switch (pIComGeoBase)
            {
                case EspritGeometryBase.IComSegment s:
                    return d.HostSegments.Add(d.HostPoints.Add(s.StartPoint.X, s.StartPoint.Y, s.StartPoint.Z), d.HostPoints.Add(s.EndPoint.X, s.EndPoint.Y, s.EndPoint.Z));
                case EspritGeometryBase.IComArc a:
                    return d.HostArcs.Add(d.HostPoints.Add(a.CenterPoint.X, a.CenterPoint.Y, a.CenterPoint.Z), a.Radius, a.StartAngle, a.EndAngle);
                case EspritGeometryBase.IComCircle c:
                    return d.HostCircles.Add(d.HostPoints.Add(c.CenterPoint.X, c.CenterPoint.Y, c.CenterPoint.Z), c.Radius);
                case EspritGeometryBase.IComPoint p:
                    return d.HostPoints.Add(p.X, p.Y, p.Z);
                default:
                    throw new ArgumentException("Not a geometry object.", nameof(pIComGeoBase));
            }
        }

        public Array AddElements(ref object Geos)
        {
            var list = new List<IGraphicObject>();
            // Empty places of the array are passed over.
            foreach (var g in (IEnumerable)Geos)
                if (g != null)
                    list.Add(Add(g));
            return list.ToArray();
        }

        public void Remove(int Index)
        {
            var g = Items[Index - 1];
            Items.RemoveAt(Index - 1);
            OnDelete?.Invoke(new HostGraphicsArray(g));
        }

        public event _IGraphicEvents_OnCreateEventHandler OnCreate;
        public event _IGraphicEvents_OnModifyEventHandler OnModify;
        public event _IGraphicEvents_OnDeleteEventHandler OnDelete;
        public event _IGraphicEvents_OnFiredProgrammableEventEventHandler OnFiredProgrammableEvent;
    }

    // The objects an event reports.
    public partial class HostGraphicsArray : HostCollection<object>, GraphicsArray
    {
        public HostGraphicsArray(params object[] items)
        {
            Items.AddRange(items);
        }

        public object this[object Index] => Get(Index);
    }

    public partial class HostLayers : HostCollection<Layer>, Layers
    {
        private readonly HostDocument document;

        public HostLayers(HostDocument document)
        {
            this.document = document;
        }

        public Layer this[object Index] => Get(Index);

        public Layer Add(string Name)
        {
            return AddItem(new HostLayer(document, Name));
        }
    }

    public partial class HostPlanes : HostCollection<Plane>, Planes
    {
        private readonly HostDocument document;

        public HostPlanes(HostDocument document)
        {
            this.document = document;
        }

        public Plane this[object Index] => Get(Index);

        public Plane Add(string Name)
        {
            var p = new HostPlane(Name);
            p.Activated += x => document.ActivePlane = x;
            return AddItem(p);
        }
    }

    public partial class HostWorkCoordinates : HostObjectCollection<WorkCoordinate>, WorkCoordinates
    {
        public HostWorkCoordinates(HostDocument document) : base(document)
        {
        }

        public WorkCoordinate this[object Index] => Get(Index);

        public WorkCoordinate Add(string Name)
        {
            return AddItem(new HostWorkCoordinate(Owner, Name));
        }
    }

    public partial class HostPoints : HostObjectCollection<Point>, Points
    {
        public HostPoints(HostDocument document) : base(document)
        {
        }

        public Point this[object Index] => Get(Index);

        public Point Add(double X, double Y, double Z)
        {
            return AddItem(new HostPoint(Owner, X, Y, Z));
        }
    }

    public partial class HostSegments : HostObjectCollection<Segment>, Segments
    {
        public HostSegments(HostDocument document) : base(document)
        {
        }

        public Segment this[object Index] => Get(Index);

        public Segment Add(Point StartPoint, Point EndPoint)
        {
            return AddItem(new HostSegment(Owner, StartPoint, EndPoint));
        }
    }

    public partial class HostLines : HostObjectCollection<Line>, Lines
    {
        public HostLines(HostDocument document) : base(document)
        {
        }

        public Line this[object Index] => Get(Index);

        public Line Add(Point Point, double Ux, double Uy, double Uz)
        {
            return AddItem(new HostLine(Owner, Point, Ux, Uy, Uz));
        }
    }

    public partial class HostArcs : HostObjectCollection<Arc>, Arcs
    {
        public HostArcs(HostDocument document) : base(document)
        {
        }

        public Arc this[object Index] => Get(Index);

        public Arc Add(Point CenterPoint, double Radius, double StartAngle, double EndAngle)
        {
            return AddItem(new HostArc(Owner, CenterPoint, Radius, StartAngle, EndAngle));
        }
    }

    public partial class HostCircles : HostObjectCollection<Circle>, Circles
    {
        public HostCircles(HostDocument document) : base(document)
        {
        }

        public Circle this[object Index] => Get(Index);

        public Circle Add(Point CenterPoint, double Radius)
        {
            return AddItem(new HostCircle(Owner, CenterPoint, Radius));
        }
    }

    public partial class HostFeatureChains : HostObjectCollection<FeatureChain>, FeatureChains
    {
        public HostFeatureChains(HostDocument document) : base(document)
        {
        }

        public FeatureChain this[object Index] => Get(Index);

        public FeatureChain Add(Point StartingPoint)
        {
            // StartingPoint is ignored in this stub, so the new chain is empty, unlike the host's
            // FeatureChains.Add, which begins the chain at that point.
            return AddItem(new HostFeatureChain(Owner));
        }

        // A chain through the element, from its start point to its end point.
        public FeatureChain AutoAdd(Point StartPoint, IGraphicObject pIGraphicObject, Point EndPoint)
        {
            // Both end points are ignored in this stub, and the chain holds only the one given
            // element, whereas the host's AutoAdd chains the connected geometry from the start
            // point through that element to the end point.
            var c = new HostFeatureChain(Owner);
            c.Add(pIGraphicObject);
            return AddItem(c);
        }
    }

    public partial class HostFeaturePtops : HostObjectCollection<FeaturePtop>, FeaturePtops
    {
        public HostFeaturePtops(HostDocument document) : base(document)
        {
        }

        public FeaturePtop this[object Index] => Get(Index);

        public FeaturePtop Add(Point StartingPoint)
        {
            var f = new HostFeaturePtop(Owner);
            if (StartingPoint != null)
                f.Add(StartingPoint);
            return AddItem(f);
        }
    }

    public partial class HostFeatureSets : HostObjectCollection<FeatureSet>, FeatureSets
    {
        public HostFeatureSets(HostDocument document) : base(document)
        {
        }

        public FeatureSet this[object Index] => Get(Index);

        public FeatureSet Add(object FeatureType)
        {
            var f = new HostFeatureSet(Owner);
            if (FeatureType != null && FeatureType != Type.Missing)
                f.Type = (espFeatureType)Convert.ToInt32(FeatureType);
            return AddItem(f);
        }
    }

    public partial class HostFreeFormFeatures : HostObjectCollection<FreeFormFeature>, FreeFormFeatures
    {
        public HostFreeFormFeatures(HostDocument document) : base(document)
        {
        }

        public FreeFormFeature this[object Index] => Get(Index);

        public FreeFormFeature Add()
        {
            return AddItem(new HostFreeFormFeature(Owner));
        }
    }

    public partial class HostRuledFeatures : HostObjectCollection<RuledFeature>, RuledFeatures
    {
        public HostRuledFeatures(HostDocument document) : base(document)
        {
        }

        public RuledFeature this[object Index] => Get(Index);
    }

    public partial class HostSolids : HostObjectCollection<Solid>, Solids
    {
        public HostSolids(HostDocument document) : base(document)
        {
        }

        public Solid this[object Index] => Get(Index);
    }

    public partial class HostCadFiles : HostCollection<CadFile>, CadFiles
    {
        private readonly HostDocument document;

        public HostCadFiles(HostDocument document)
        {
            this.document = document;
        }

        public CadFile this[object Index] => Get(Index);

        public bool Contains(CadFile pObj) => base.Contains(pObj);

        public int IndexOf(CadFile pObj) => base.IndexOf(pObj);

        public event _ICadFilesEvents_BeforeRemoveEventHandler BeforeRemove;
        public event _ICadFilesEvents_AfterRemoveEventHandler AfterRemove;
        public event _ICadFilesEvents_BeforeUpdateEventHandler BeforeUpdate;
        public event _ICadFilesEvents_AfterUpdateEventHandler AfterUpdate;
        public event _ICadFilesEvents_OnModifyEventHandler OnModify;
        public event _ICadFilesEvents_OnCreateEventHandler OnCreate;

        public override CadFile AddItem(CadFile item)
        {
            base.AddItem(item);
            if (item is HostCadFile file)
                Joined(file);
            OnCreate?.Invoke(item);
            return item;
        }

        public override void Remove(object Index)
        {
            var f = Get(Index);
            bool cancel = false;
            BeforeRemove?.Invoke(f, ref cancel);
            if (cancel)
                return;
            base.Remove(Index);
            AfterRemove?.Invoke(f.FileName);
        }
    }

    // A selection set (the document's group is one too): the objects the user picked.
    public partial class HostSelectionSet : HostCollection<object>, SelectionSet, Group
    {
        private readonly HostDocument document;

        public HostSelectionSet(HostDocument document, string name)
        {
            this.document = document;
            Name = name;
        }

        public string Name { get; }
        public object this[object Index] => Get(Index);
        public espDigitizeType[] DigitizeMask { get; set; }
        public string DigitizePrompt { get; set; }

        // Item is one object or an array of them; those already in the set are left out.
        public void Add(object Item, object DigitizeInformation)
        {
            var added = new List<object>();
            foreach (var o in Item is Array many ? many.Cast<object>() : new[] { Item })
                if (!Items.Contains(o) && !added.Contains(o))
                    added.Add(o);
            if (added.Count == 0)
                return;
            Items.AddRange(added);
            var objects = (Array)added.ToArray();
            OnAdd?.Invoke(ref objects, DigitizeInformation);
            groupOnAdd?.Invoke(ref objects, DigitizeInformation);
            OnChanged?.Invoke();
        }

        // An array removes those of its objects that are in the set.
        public override void Remove(object vIndex)
        {
            object[] removed;
            if (vIndex is Array many)
                removed = many.Cast<object>().Where(Items.Remove).ToArray();
            else
            {
                // An object that is not in the set is left as it is.
                if (vIndex is IGraphicObject && !Items.Contains(vIndex))
                    return;
                removed = new[] { Get(vIndex) };
                base.Remove(vIndex);
            }
            if (removed.Length == 0)
                return;
            var objects = (Array)removed;
            OnRemove?.Invoke(ref objects);
            groupOnRemove?.Invoke(ref objects);
            OnChanged?.Invoke();
        }

        public void Clear()
        {
            RemoveAll();
        }

        public override void RemoveAll()
        {
            if (Items.Count == 0)
                return;
            var objects = (Array)Items.ToArray();
            Items.Clear();
            OnRemove?.Invoke(ref objects);
            groupOnRemove?.Invoke(ref objects);
            OnChanged?.Invoke();
        }

        // Deletes the selected objects from the document.
        public void DeleteAll()
        {
            bool cancel = false;
            BeforeDelete?.Invoke(ref cancel);
            if (cancel)
                return;
            foreach (var o in Items.ToArray())
                if (o is HostGraphicObject g)
                    document.DeleteObject(g);
            RemoveAll();
            AfterDelete?.Invoke();
        }

        public void Delete()
        {
            DeleteAll();
        }

        public void FireOnAbort()
        {
            OnAbort?.Invoke();
        }

        public event _ISelectionSetEvents_OnRemoveEventHandler OnRemove;
        public event _ISelectionSetEvents_OnAddEventHandler OnAdd;
        public event _ISelectionSetEvents_OnAbortEventHandler OnAbort;
        private _IGroupEvents_OnAddEventHandler groupOnAdd;
        private _IGroupEvents_OnRemoveEventHandler groupOnRemove;

        event _IGroupEvents_OnAddEventHandler _IGroupEvents_Event.OnAdd
        {
            add { groupOnAdd += value; }
            remove { groupOnAdd -= value; }
        }

        event _IGroupEvents_OnRemoveEventHandler _IGroupEvents_Event.OnRemove
        {
            add { groupOnRemove += value; }
            remove { groupOnRemove -= value; }
        }

        public event _IGroupEvents_OnChangedEventHandler OnChanged;
        public event _IGroupEvents_AfterDeleteEventHandler AfterDelete;
        public event _IGroupEvents_BeforeDeleteEventHandler BeforeDelete;
    }

    public partial class HostSelectionSets : HostCollection<SelectionSet>, SelectionSets
    {
        private readonly HostDocument document;

        public HostSelectionSets(HostDocument document)
        {
            this.document = document;
        }

        public SelectionSet this[object Index] => Get(Index);

        public SelectionSet Add(string Name)
        {
            return AddItem(new HostSelectionSet(document, Name));
        }
    }
}
