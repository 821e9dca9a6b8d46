// Stand-in for the CAM host's document objects: the shared base of the plain in-memory objects
// (graphic objects and their collections) that implement the host's interfaces.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using Esprit;
using EspritConstants;

namespace CamHost
{
    // What every object of a document shares: its key, type, layer, display attributes and custom
    // properties.
    public abstract partial class HostGraphicObject : GraphicObject
    {
        private double[] element = new double[15];
        private EspritProperties.CustomProperties customProperties;

        protected HostGraphicObject(HostDocument document, espGraphicObjectType type, string typeName)
        {
            HostDocument = document;
            GraphicObjectType = type;
            TypeName = typeName;
            Key = document?.NextKey() ?? "0";
            Layer = document?.ActiveLayer;
        }

        public HostDocument HostDocument { get; internal set; }
        public Document Document => HostDocument;
        public string TypeName { get; }
        public string GuiTypeName => TypeName;
        public string Key { get; set; }
        public uint Handle => uint.Parse(Key, CultureInfo.InvariantCulture);
        public espGraphicObjectType GraphicObjectType { get; }
        public Layer Layer { get; set; }
        public uint Color { get; set; }
        public espLineType LineType { get; set; }
        public espLineWeight LineWeight { get; set; }
        // An object is grouped while the document's group holds it.
        public bool Grouped
        {
            get => HostDocument != null ? HostDocument.HostGroup.Contains(this) : grouped;
            set
            {
                if (HostDocument == null)
                    grouped = value;
                else if (value)
                    HostDocument.HostGroup.Add(this, Type.Missing);
                else if (HostDocument.HostGroup.Contains(this))
                    HostDocument.HostGroup.Remove(this);
            }
        }
        private bool grouped;
        public int Number { get; set; }
        public virtual object ComGraphicObject { get; set; }
        public int GraphicsCollectionIndex => HostDocument == null ? 0 : HostDocument.HostGraphicsCollection.IndexOf(this);

        public object CustomProperties
        {
            get
            {
                if (customProperties == null)
                    customProperties = new EspritProperties.CustomPropertiesClass { Owner = this };
                return customProperties;
            }
        }

        public void GetElement(double[] Ele)
        {
            Array.Copy(element, Ele, Math.Min(Ele.Length, element.Length));
        }

        public void SetElement(double[] Ele)
        {
            Array.Copy(Ele, element, Math.Min(Ele.Length, element.Length));
            HostDocument?.HostGraphicsCollection.RaiseModify(this);
        }

        public void FireProgrammableEvent()
        {
            HostDocument?.HostGraphicsCollection.RaiseProgrammableEvent(this);
        }
    }

    // A collection of a document: items by position (from 1) or by key or name.
    public class HostCollection<T> : IEnumerable where T : class
    {
        protected readonly List<T> Items = new List<T>();

        public int Count => Items.Count;

        public IEnumerator GetEnumerator()
        {
            return Items.ToArray().GetEnumerator();
        }

        // An index is a position from 1, or a key or name (case ignored), or the item itself.
        public T Get(object Index)
        {
            int i = Find(Index);
            if (i < 0)
                throw new ArgumentException("No item " + Index + " in the collection.");
            return Items[i];
        }

        public int Find(object Index)
        {
            // (In a collection of any objects, a number or text that is not one of them is a
            // position or key.)
            if (Index is T item && (typeof(T) != typeof(object) || Items.Contains(item)))
                return Items.IndexOf(item);
            if (Index is string s)
            {
                for (int i = 0; i < Items.Count; i++)
                    if (Matches(Items[i], s))
                        return i;
                if (!int.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out _))
                    return -1;
            }
            int n = Convert.ToInt32(Index, CultureInfo.InvariantCulture);
            return n >= 1 && n <= Items.Count ? n - 1 : -1;
        }

        protected virtual bool Matches(T item, string key)
        {
            if (item is IGraphicObject g && string.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase))
                return true;
            var name = item.GetType().GetProperty("Name")?.GetValue(item, null) as string;
            return name != null && string.Equals(name, key, StringComparison.OrdinalIgnoreCase);
        }

        public virtual T AddItem(T item)
        {
            Items.Add(item);
            return item;
        }

        public virtual void Remove(object Index)
        {
            int i = Find(Index);
            if (i < 0)
                throw new ArgumentException("No item " + Index + " in the collection.");
            Items.RemoveAt(i);
        }

        public virtual void RemoveAll()
        {
            Items.Clear();
        }

        public bool Contains(object Item)
        {
            return Items.Contains(Item as T);
        }

        public int IndexOf(object Item)
        {
            return Items.IndexOf(Item as T) + 1;
        }

        public void Insert(int Index, T item)
        {
            Items.Insert(Math.Max(0, Math.Min(Items.Count, Index - 1)), item);
        }

        public T[] ToArray()
        {
            return Items.ToArray();
        }
    }

    // A collection of a document's graphic objects: what it adds and removes, the document's
    // graphics collection holds as well and reports through its events.
    public class HostObjectCollection<T> : HostCollection<T> where T : class
    {
        protected readonly HostDocument Owner;

        public HostObjectCollection(HostDocument owner)
        {
            Owner = owner;
        }

        public override T AddItem(T item)
        {
            base.AddItem(item);
            if (item is HostGraphicObject g)
            {
                g.Number = Count;
                Owner?.HostGraphicsCollection.AddObject(g);
            }
            return item;
        }

        public override void Remove(object Index)
        {
            var item = Get(Index);
            base.Remove(Index);
            if (item is HostGraphicObject g)
                Owner?.HostGraphicsCollection.RemoveObject(g);
        }

        public override void RemoveAll()
        {
            foreach (T item in ToArray())
                Remove(item);
        }
    }
}
