// Stand-in for the CAM host's operations: an operation joins a technology to a feature; the
// collection raises the rebuild and reorder events the add-ins handle.
using System;
using System.Collections;
using System.Collections.Generic;
using Esprit;
using EspritConstants;

namespace CamHost
{
    public partial class HostOperation : HostGraphicObject, Operation
    {
        private readonly HostOperations owner;

        public HostOperation(HostDocument document, HostOperations owner, object technology, IGraphicObject feature) : base(document, espGraphicObjectType.espOperation, "Operation")
        {
            this.owner = owner;
            Technology = technology;
            Feature = feature as GraphicObject;
            Visible = true;
            OperationListVisible = true;
            NeedsRebuild = true;
            Name = (technology as ValvaFen.ITechnology)?.Name ?? "Operation " + Key;
            HostToolPath = new HostToolPath();
        }

        public string Name { get; set; }
        public object Technology { get; set; }
        public GraphicObject Feature { get; set; }
        public HostToolPath HostToolPath { get; }
        public ToolPath ToolPath => HostToolPath;
        public WorkCoordinate WorkCoordinate { get; set; }
        public object Parent { get; set; }
        public bool Suppress { get; set; }
        public bool SuppressRebuildOnModify { get; set; }
        public bool Visible { get; set; }
        public bool OperationListVisible { get; set; }
        public bool NeedsRebuild { get; set; }
        public bool NeedsPartialRebuild { get; set; }
        public double AnglePrimary { get; set; }
        public double AngleSecondary { get; set; }
        public double CycleTime { get; set; }
        public double LengthOfFeed { get; set; }
        public double LengthOfRapid { get; set; }

        // Rebuilding asks the add-ins first (Rebuild may take it over), then marks it built.
        public void Rebuild()
        {
            owner?.RaiseRebuild(this);
            NeedsRebuild = false;
            NeedsPartialRebuild = false;
            HostDocument?.HostGraphicsCollection.RaiseModify(this);
        }

        public void PartialRebuild()
        {
            // This stub does no partial rebuild: it runs the full Rebuild, so the add-ins' rebuild
            // events fire and both NeedsRebuild and NeedsPartialRebuild are cleared.
            Rebuild();
        }

        public void MakeDirty()
        {
            NeedsRebuild = true;
        }

        public IEnumerator GetEnumerator()
        {
            return HostToolPath.Items.GetEnumerator();
        }
    }

    // The tool path of an operation: its items in order.
    public partial class HostToolPath : ToolPath
    {
        public readonly List<ToolPathItem> Items = new List<ToolPathItem>();

        public int Count => Items.Count;

        // A copy of the item (its geometry and element data too): editing it does not change the
        // path.
        public ToolPathItem ItemCopy(int Index)
        {
            var item = Items[Index - 1];
            if (item.data is EspritGeometry.ComGeometry g)
                item.data = g.Clone();
            item.ElementData = (double[])item.ElementData?.Clone();
            return item;
        }

        public void Add(ref ToolPathItem pToolPathItem)
        {
            Items.Add(pToolPathItem);
        }

        public void Remove(int Index, int NumberOfItems)
        {
            Items.RemoveRange(Index - 1, NumberOfItems);
        }

        public void Insert(int Index, ref ToolPathItem pToolPathItem)
        {
            Items.Insert(Index - 1, pToolPathItem);
        }

        public void Replace(int Index, ref ToolPathItem pToolPathItem)
        {
            Items[Index - 1] = pToolPathItem;
        }

        public void Close()
        {
        }
    }

    public partial class HostOperations : HostObjectCollection<Operation>, Operations
    {
        public HostOperations(HostDocument document) : base(document)
        {
        }

        public Operation this[object Index] => Get(Index);

        // A new operation of that technology on that feature; the add-ins' ProcessRules run on
        // its technology first.
        public Operation Add(object pITechnology, IGraphicObject pIFeature, object vOptArg)
        {
            ProcessRules?.Invoke(pITechnology);
            var op = new HostOperation(Owner, this, pITechnology, pIFeature);
            if (pITechnology is ValvaFen.ITechnology t)
                t.Feature = pIFeature;
            AddItem(op);
            return op;
        }

        // Moves the operations given before or after the one at Position (from 1).
        public void Reorder(ref Array Ops, int Position, bool InsertBefore)
        {
            BeforeReorder?.Invoke();
            var target = Position >= 1 && Position <= Count ? Items[Position - 1] : null;
            var moved = new List<Operation>();
            foreach (Operation o in Ops)
                if (Items.Remove(o))
                    moved.Add(o);
            int i = target == null ? Items.Count : Items.IndexOf(target) + (InsertBefore ? 0 : 1);
            Items.InsertRange(Math.Max(0, Math.Min(Items.Count, i)), moved);
            OnReorder?.Invoke();
            AfterReorder?.Invoke();
        }

        public void RebuildAllDirty()
        {
            foreach (Operation o in ToArray())
                if (o.NeedsRebuild)
                    o.Rebuild();
        }

        public void MakeAllDirty()
        {
            foreach (HostOperation o in ToArray())
                o.NeedsRebuild = true;
        }

        internal void RaiseRebuild(HostOperation op)
        {
            BeforeRebuild?.Invoke(op);
            bool handled = false;
            Rebuild?.Invoke(op, ref handled);
            if (!handled)
                op.MakeToolPath();
            AfterRebuild?.Invoke(op);
            bool partial = false;
            // The stub always passes partial as false to OnToolPathChanged, including when the
            // rebuild came from PartialRebuild.
            OnToolPathChanged?.Invoke(op, ref partial);
        }

        public void RaiseClfileOutput(Operation op)
        {
            BeforeClfileOutput?.Invoke(op);
            AfterClfileOutput?.Invoke(op);
        }

        public event _IOperationEvents_OnReorderEventHandler OnReorder;
        public event _IOperationEvents_RebuildEventHandler Rebuild;
        public event _IOperationEvents_BeforeRebuildEventHandler BeforeRebuild;
        public event _IOperationEvents_AfterRebuildEventHandler AfterRebuild;
        public event _IOperationEvents_BeforeReorderEventHandler BeforeReorder;
        public event _IOperationEvents_AfterReorderEventHandler AfterReorder;
        public event _IOperationEvents_ProcessRulesEventHandler ProcessRules;
        public event _IOperationEvents_OnToolPathChangedEventHandler OnToolPathChanged;
        public event _IOperationEvents_BeforeClfileOutputEventHandler BeforeClfileOutput;
        public event _IOperationEvents_AfterClfileOutputEventHandler AfterClfileOutput;
    }
}
