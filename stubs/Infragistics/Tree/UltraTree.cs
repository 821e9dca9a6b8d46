// Stand-in for the suite's tree control (Infragistics.Win.UltraWinTree), built on a TreeView: nodes
// by key, images, multiple selection (Ctrl/Shift click), the active node and the events the parts
// handle.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTree
{
    /// <summary>
    /// Builds the tree control on a WinForms TreeView, with TreeNodesCollection wrapping each
    /// TreeNodeCollection and calling Attached on added nodes so that their left images are
    /// resolved into the tree's ImageList. The selection is a list of its own, apart from the
    /// TreeView's current node, which serves as ActiveNode. Ctrl clicks toggle a node in that list
    /// and Shift clicks take the run of visible nodes from the anchor. Mouse or keyboard moves
    /// without those keys replace the list. SetSelection repaints changed nodes by their colours
    /// and raises AfterSelect with a copy of the new list.
    /// </summary>
    public enum SelectionBehavior { Default = 0, Override = 1, ExtendedAutoDrag = 2 }
    public enum SelectType { Default = 0, None = 1, Single = 2, Extended = 3, SingleAutoDrag = 4, ExtendedAutoDrag = 5 }
    public enum NodeStyle { Default = 0, Standard = 1, CheckBox = 2, CheckBoxTriState = 3, OptionButton = 4 }

    public class SelectEventArgs : EventArgs
    {
        internal SelectEventArgs(SelectedNodesCollection newSelections) { NewSelections = newSelections; }
        public SelectedNodesCollection NewSelections { get; private set; }
    }

    public class NodeEventArgs : EventArgs
    {
        internal NodeEventArgs(UltraTreeNode node) { TreeNode = node; }
        public UltraTreeNode TreeNode { get; private set; }
    }

    public class CancelableNodeEventArgs : CancelEventArgs
    {
        internal CancelableNodeEventArgs(UltraTreeNode node) { TreeNode = node; }
        public UltraTreeNode TreeNode { get; private set; }
    }

    public delegate void AfterNodeSelectEventHandler(object sender, SelectEventArgs e);
    public delegate void AfterNodeChangedEventHandler(object sender, NodeEventArgs e);
    public delegate void BeforeNodeChangedEventHandler(object sender, CancelableNodeEventArgs e);

    /// <summary>Settings the tree's nodes share.</summary>
    public class Override
    {
        internal UltraTree Tree;
        private SelectType selectionType;
        private NodeStyle nodeStyle;
        public SelectType SelectionType { get { return selectionType; } set { selectionType = value; } }
        public NodeStyle NodeStyle { get { return nodeStyle; } set { nodeStyle = value; if (Tree != null) Tree.CheckBoxes = value == NodeStyle.CheckBox || value == NodeStyle.CheckBoxTriState; } }
        public DefaultableBoolean ShowExpansionIndicator { get; set; }
        public Appearance NodeAppearance { get { return nodeAppearance ?? (nodeAppearance = new Appearance()); } set { nodeAppearance = value; } }
        private Appearance nodeAppearance;
    }

    /// <summary>A tree of nodes with keys, images and multiple selection.</summary>
    public class UltraTree : TreeView, ISupportInitialize
    {
        private readonly TreeNodesCollection nodes;
        private readonly SelectedNodesCollection selectedNodes;
        private readonly Override ovr = new Override();
        private Appearance appearance;
        private UltraTreeNode anchor;
        private bool inSelect;

        public UltraTree()
        {
            nodes = new TreeNodesCollection(this, null, base.Nodes);
            selectedNodes = new SelectedNodesCollection(this);
            ovr.Tree = this;
            HideSelection = false;
            Infragistics.Win.Appearance.AnyChanged += OnAppearanceChanged;
        }

        public new TreeNodesCollection Nodes { get { return nodes; } }
        public SelectedNodesCollection SelectedNodes { get { return selectedNodes; } }
        public Override Override { get { return ovr; } }
        public SelectionBehavior SelectionBehavior { get; set; }
        public DefaultableBoolean DisplayStyle { get; set; }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; ApplyAppearance(); } }

        private void OnAppearanceChanged(object sender, EventArgs e) { if (sender == appearance) ApplyAppearance(); }

        private void ApplyAppearance()
        {
            if (appearance == null) return;
            BackColor = appearance.BackColor.IsEmpty ? SystemColors.Window : appearance.BackColor;
            ForeColor = appearance.ForeColor.IsEmpty ? SystemColors.WindowText : appearance.ForeColor;
            if (appearance.FontData.IsSet) Font = appearance.FontData.CreateFont(Font);
        }

        /// <summary>The node with the focus (the tree's current node).</summary>
        public UltraTreeNode ActiveNode
        {
            get { return SelectedNode as UltraTreeNode; }
            set { SelectedNode = value; }
        }

        public UltraTreeNode GetNodeByKey(string key) { return AllNodes().FirstOrDefault(n => n.Key == key); }
        public UltraTreeNode GetNodeFromPoint(Point point) { return GetNodeAt(point) as UltraTreeNode; }
        public UltraTreeNode GetNodeFromPoint(int x, int y) { return GetNodeAt(x, y) as UltraTreeNode; }

        internal IEnumerable<UltraTreeNode> AllNodes()
        {
            var stack = new Stack<UltraTreeNode>(nodes.Cast<UltraTreeNode>().Reverse());
            while (stack.Count > 0)
            {
                var n = stack.Pop();
                yield return n;
                foreach (var c in n.Nodes.Cast<UltraTreeNode>().Reverse()) stack.Push(c);
            }
        }

        public void BeginInit() { }
        public void EndInit() { }
        public void BeginUpdate2() { BeginUpdate(); }

        public new event AfterNodeSelectEventHandler AfterSelect;
        public event BeforeNodeChangedEventHandler BeforeActivate;
        public event AfterNodeChangedEventHandler AfterActivate;
        public event EventHandler AfterCellActivate;
        public new event AfterNodeChangedEventHandler AfterExpand;
        public new event AfterNodeChangedEventHandler AfterCollapse;
        public new event BeforeNodeChangedEventHandler BeforeExpand;
        public new event BeforeNodeChangedEventHandler BeforeCollapse;
        public event AfterNodeChangedEventHandler AfterCheck2;

        private bool MultiSelect { get { return ovr.SelectionType != SelectType.Single && ovr.SelectionType != SelectType.SingleAutoDrag && ovr.SelectionType != SelectType.None; } }

        /// <summary>Replaces the selection and raises AfterSelect.</summary>
        internal void SetSelection(IEnumerable<UltraTreeNode> newSel)
        {
            var list = newSel.Where(n => n != null).Distinct().ToList();
            var old = selectedNodes.List.ToList();
            if (old.Count == list.Count && old.All(list.Contains)) return;
            selectedNodes.List.Clear();
            selectedNodes.List.AddRange(list);
            foreach (var n in old.Union(list)) n.PaintSelected();
            var h = AfterSelect;
            if (h != null && !inSelect)
            {
                var snap = new SelectedNodesCollection(this);
                snap.List.AddRange(list);
                h(this, new SelectEventArgs(snap));
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            var n = GetNodeAt(e.Location) as UltraTreeNode;
            if (n != null && e.Button == MouseButtons.Left)
            {
                var hit = HitTest(e.Location);
                if (hit.Location != TreeViewHitTestLocations.PlusMinus)
                {
                    if (MultiSelect && (ModifierKeys & Keys.Control) != 0)
                    {
                        var sel = selectedNodes.List.ToList();
                        if (!sel.Remove(n)) sel.Add(n);
                        SetSelection(sel);
                        anchor = n;
                    }
                    else if (MultiSelect && (ModifierKeys & Keys.Shift) != 0 && anchor != null)
                    {
                        var all = VisibleOrder();
                        int a = all.IndexOf(anchor), b = all.IndexOf(n);
                        if (a >= 0 && b >= 0) SetSelection(all.GetRange(Math.Min(a, b), Math.Abs(a - b) + 1));
                    }
                }
            }
            base.OnMouseDown(e);
        }

        private List<UltraTreeNode> VisibleOrder()
        {
            var res = new List<UltraTreeNode>();
            Action<TreeNodeCollection> walk = null;
            walk = c => { foreach (TreeNode t in c) { var u = t as UltraTreeNode; if (u != null) res.Add(u); if (t.IsExpanded) walk(t.Nodes); } };
            walk(base.Nodes);
            return res;
        }

        protected override void OnBeforeSelect(TreeViewCancelEventArgs e)
        {
            base.OnBeforeSelect(e);
            var h = BeforeActivate;
            if (h != null && e.Node is UltraTreeNode)
            {
                var ce = new CancelableNodeEventArgs((UltraTreeNode)e.Node);
                h(this, ce);
                e.Cancel = ce.Cancel;
            }
        }

        // Mono's tree reports its moves by the keys as Unknown, not ByKeyboard.
        private bool inKeyDown;

        protected override void OnKeyDown(KeyEventArgs e)
        {
            inKeyDown = true;
            try { base.OnKeyDown(e); } finally { inKeyDown = false; }
        }

        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            var n = e.Node as UltraTreeNode;
            if (n == null) return;
            // Only the user's choice selects; a node made current by code (or by the tree getting
            // the focus) is only active.
            bool byUser = e.Action == TreeViewAction.ByMouse || e.Action == TreeViewAction.ByKeyboard || inKeyDown;
            bool additive = MultiSelect && (ModifierKeys & (Keys.Control | Keys.Shift)) != 0 && e.Action == TreeViewAction.ByMouse;
            if (byUser && !additive && !inSelect) { anchor = n; SetSelection(new[] { n }); }
            var h = AfterActivate;
            if (h != null) h(this, new NodeEventArgs(n));
            var h2 = AfterCellActivate;
            if (h2 != null) h2(this, EventArgs.Empty);
        }

        protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
        {
            base.OnBeforeExpand(e);
            var h = BeforeExpand;
            if (h != null && e.Node is UltraTreeNode) { var ce = new CancelableNodeEventArgs((UltraTreeNode)e.Node); h(this, ce); e.Cancel = ce.Cancel; }
        }

        protected override void OnBeforeCollapse(TreeViewCancelEventArgs e)
        {
            base.OnBeforeCollapse(e);
            var h = BeforeCollapse;
            if (h != null && e.Node is UltraTreeNode) { var ce = new CancelableNodeEventArgs((UltraTreeNode)e.Node); h(this, ce); e.Cancel = ce.Cancel; }
        }

        protected override void OnAfterExpand(TreeViewEventArgs e)
        {
            base.OnAfterExpand(e);
            var h = AfterExpand;
            if (h != null && e.Node is UltraTreeNode) h(this, new NodeEventArgs((UltraTreeNode)e.Node));
        }

        protected override void OnAfterCollapse(TreeViewEventArgs e)
        {
            base.OnAfterCollapse(e);
            var h = AfterCollapse;
            if (h != null && e.Node is UltraTreeNode) h(this, new NodeEventArgs((UltraTreeNode)e.Node));
        }

        internal void SelectQuiet(UltraTreeNode n)
        {
            inSelect = true;
            try { SelectedNode = n; } finally { inSelect = false; }
        }

        internal void NodeRemoved(UltraTreeNode n)
        {
            if (selectedNodes.List.Remove(n)) n.PaintSelected();
        }

        /// <summary>Index in the tree's image list of an image given to a node, adding it when new.</summary>
        internal int ImageIndexOf(object image)
        {
            if (image is int) return (int)image;
            var s = image as string;
            if (s != null) return ImageList != null ? ImageList.Images.IndexOfKey(s) : -1;
            var img = image as Image;
            if (img == null) return -1;
            if (ImageList == null) ImageList = new ImageList { ColorDepth = ColorDepth.Depth32Bit, ImageSize = new Size(16, 16) };
            string key = "img" + System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(img);
            int i = ImageList.Images.IndexOfKey(key);
            if (i < 0) { ImageList.Images.Add(key, img); i = ImageList.Images.Count - 1; }
            return i;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Infragistics.Win.Appearance.AnyChanged -= OnAppearanceChanged;
            base.Dispose(disposing);
        }
    }

    /// <summary>A node of the tree, found by its key.</summary>
    public class UltraTreeNode : TreeNode
    {
        private TreeNodesCollection nodes;
        private readonly NodeImagesCollection leftImages;
        private bool visible = true;
        private TreeNodeCollection hiddenFrom;
        private int hiddenIndex;

        public UltraTreeNode() { leftImages = new NodeImagesCollection(this); }
        public UltraTreeNode(string key) : this() { Name = key ?? ""; }
        public UltraTreeNode(string key, string text) : this(key) { Text = text; }

        public string Key { get { return Name; } set { Name = value; } }
        public new TreeNodesCollection Nodes { get { return nodes ?? (nodes = new TreeNodesCollection(TreeView as UltraTree, this, base.Nodes)); } }
        public new UltraTreeNode Parent { get { return base.Parent as UltraTreeNode; } }
        public UltraTree Control { get { return TreeView as UltraTree; } }
        public NodeImagesCollection LeftImages { get { return leftImages; } }
        public bool Enabled { get; set; } = true;
        public DefaultableBoolean Override { get; set; }

        public bool Expanded
        {
            get { return IsExpanded; }
            set { if (value) Expand(); else Collapse(); }
        }

        public bool Selected
        {
            get { var t = Control; return t != null && t.SelectedNodes.Contains(this); }
            set
            {
                var t = Control;
                if (t == null) return;
                var sel = t.SelectedNodes.List.ToList();
                if (value) { if (!sel.Contains(this)) sel.Add(this); }
                else sel.Remove(this);
                t.SetSelection(sel);
                if (value && t.SelectedNode == null) t.SelectQuiet(this);
            }
        }

        /// <summary>Hidden nodes are taken out of the tree and put back at their place when shown.</summary>
        public bool Visible
        {
            get { return visible; }
            // Hiding takes the node out of its parent's collection in this stub, so Count, indexes
            // and enumeration skip it until it is shown again, unlike Infragistics, where a hidden
            // node stays in its Nodes collection.
            set
            {
                if (visible == value) return;
                visible = value;
                if (!value)
                {
                    hiddenFrom = base.Parent != null ? base.Parent.Nodes : TreeView != null ? TreeView.Nodes : null;
                    if (hiddenFrom == null) return;
                    hiddenIndex = Index;
                    base.Remove();
                }
                else if (hiddenFrom != null)
                {
                    hiddenFrom.Insert(Math.Min(hiddenIndex, hiddenFrom.Count), this);
                    hiddenFrom = null;
                }
            }
        }

        public new void Remove()
        {
            var t = Control;
            if (t != null) t.NodeRemoved(this);
            base.Remove();
        }

        internal void PaintSelected()
        {
            var t = Control;
            bool sel = t != null && t.SelectedNodes.Contains(this);
            BackColor = sel ? SystemColors.Highlight : t != null ? t.BackColor : Color.Empty;
            ForeColor = sel ? SystemColors.HighlightText : t != null ? t.ForeColor : Color.Empty;
        }

        internal void ApplyImage()
        {
            var t = Control;
            if (t == null || leftImages.Count == 0) return;
            int i = t.ImageIndexOf(leftImages[0]);
            if (i >= 0) { ImageIndex = i; SelectedImageIndex = i; }
        }

        internal void Attached()
        {
            nodes = null;
            ApplyImage();
            foreach (TreeNode c in base.Nodes) { var u = c as UltraTreeNode; if (u != null) u.Attached(); }
        }
    }

    /// <summary>Images shown at the left of a node's text.</summary>
    public class NodeImagesCollection : IEnumerable
    {
        private readonly List<object> list = new List<object>();
        private readonly UltraTreeNode node;
        internal NodeImagesCollection(UltraTreeNode node) { this.node = node; }
        public int Count { get { return list.Count; } }
        public object this[int index] { get { return list[index]; } set { list[index] = value; node.ApplyImage(); } }
        public int Add(object image) { list.Add(image); node.ApplyImage(); return list.Count - 1; }
        public void RemoveAt(int index) { list.RemoveAt(index); node.ApplyImage(); }
        public void Clear() { list.Clear(); node.ApplyImage(); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    /// <summary>The child nodes of the tree or of a node.</summary>
    public class TreeNodesCollection : IEnumerable
    {
        private readonly UltraTree tree;
        private readonly UltraTreeNode parent;
        private readonly TreeNodeCollection inner;
        internal TreeNodesCollection(UltraTree tree, UltraTreeNode parent, TreeNodeCollection inner) { this.tree = tree; this.parent = parent; this.inner = inner; }

        public int Count { get { return inner.Count; } }
        public UltraTreeNode this[int index] { get { return (UltraTreeNode)inner[index]; } }
        public UltraTreeNode this[string key] { get { return inner.Cast<TreeNode>().OfType<UltraTreeNode>().FirstOrDefault(n => n.Key == key); } }
        public UltraTreeNode Parent { get { return parent; } }

        public UltraTreeNode Add() { return Add(new UltraTreeNode()); }
        public UltraTreeNode Add(string key) { return Add(new UltraTreeNode(key)); }
        public UltraTreeNode Add(string key, string text) { return Add(new UltraTreeNode(key, text)); }
        /// <summary>
        /// Adds the node with no check on its key, so keys can repeat and GetNodeByKey returns the
        /// first match in depth-first order, unlike Infragistics, whose tree throws when a key is
        /// already used anywhere in it.
        /// </summary>
        public UltraTreeNode Add(UltraTreeNode node) { inner.Add(node); node.Attached(); return node; }
        public void AddRange(UltraTreeNode[] nodes) { foreach (var n in nodes) Add(n); }
        public UltraTreeNode Insert(int index, UltraTreeNode node) { inner.Insert(index, node); node.Attached(); return node; }
        public bool Exists(string key) { return this[key] != null; }
        public int IndexOf(UltraTreeNode node) { return inner.IndexOf(node); }
        public bool Contains(UltraTreeNode node) { return inner.Contains(node); }
        public void Remove(UltraTreeNode node) { if (node != null) node.Remove(); }
        public void RemoveAt(int index) { this[index].Remove(); }
        public void Clear()
        {
            foreach (var n in inner.Cast<TreeNode>().OfType<UltraTreeNode>().ToList()) n.Remove();
            inner.Clear();
        }
        public IEnumerator GetEnumerator() { return inner.Cast<TreeNode>().ToList().GetEnumerator(); }
    }

    public class SelectedNodesCollection : IEnumerable
    {
        private readonly UltraTree tree;
        internal readonly List<UltraTreeNode> List = new List<UltraTreeNode>();
        internal SelectedNodesCollection(UltraTree tree) { this.tree = tree; }
        public int Count { get { return List.Count; } }
        public UltraTreeNode this[int index] { get { return List[index]; } }
        public bool Contains(UltraTreeNode node) { return List.Contains(node); }
        public void Add(UltraTreeNode node) { if (node != null) node.Selected = true; }
        public void AddRange(UltraTreeNode[] nodes) { tree.SetSelection(List.Concat(nodes)); }
        public void Remove(UltraTreeNode node) { if (node != null) node.Selected = false; }
        public void Clear() { tree.SetSelection(new UltraTreeNode[0]); }
        public IEnumerator GetEnumerator() { return List.ToArray().GetEnumerator(); }
    }
}
