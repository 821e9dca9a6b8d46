// Stand-in for the LidorSystems IntegralUI TreeView, built on the WinForms TreeView: the nodes are
// IntegralUI-style nodes (markup content, per-node images and check boxes, hidden nodes) shown as
// WinForms rows; it adds multiple selection (SelectedNodes with Added/Removed), a focused node,
// node events with ObjectEventArgs, and drag of the selected nodes.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using LidorSystems.IntegralUI.Lists.Collections;
using TreeNodeCollection = LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection;
using LidorSystems.IntegralUI.Lists.Style;
using LidorSystems.IntegralUI.Style;
using WinTreeNode = System.Windows.Forms.TreeNode;

namespace LidorSystems.IntegralUI.Lists
{
    public class TreeView : System.Windows.Forms.TreeView, ISupportInitialize
    {
        /// <summary>No licence key is accepted here, so the control always runs unlicensed.</summary>
        public static bool License(string key)
        {
            return false;
        }

        private readonly TreeNodeCollection m_Nodes;
        private readonly TreeNodeCollection m_SelectedNodes;
        private readonly ImageList m_RowImages = new ImageList();
        private readonly Dictionary<object, int> m_RowImageIndex = new Dictionary<object, int>();
        private ImageList m_ImageList;
        private TreeNode m_SelectedNode;
        private TreeNode m_FocusedNode;
        private TreeNode m_Anchor;
        private TreeNode m_PendingClick;
        private TreeNode m_PressNode;
        private Point m_PressPoint;
        private bool m_RaisingDrag;
        private int m_RowSync;
        private int m_UpdateCount;
        private TreeViewFormatStyle m_FormatStyle = new TreeViewFormatStyle();

        // Parts of the IntegralUI control that the designer code lays out. The WinForms tree draws
        // and scrolls its own rows, so these stay hidden.
        public Panel ContentPanel { get; } = new Panel { Visible = false };
        protected Control scrollCorner = new Control { Visible = false };
        protected VScrollBar vScroll = new VScrollBar { Visible = false };
        protected HScrollBar hScroll = new HScrollBar { Visible = false };
        protected Label itemLabelControl = new Label { Visible = false };
        protected ImageList imgHeaderVista = new ImageList();
        protected ImageList imgHeaderXP = new ImageList();
        protected ImageList imgItem = new ImageList();
        protected ImageList imgCheck = new ImageList();

        public new event ObjectEventHandler AfterSelect;
        public new event ObjectCancelEventHandler BeforeSelect;
        public new event ObjectEventHandler AfterCheck;
        public new event ObjectEventHandler AfterExpand;
        public new event ObjectEventHandler AfterCollapse;
        public event ObjectCancelEventHandler FocusedNodeChanging;

        public TreeView()
        {
            m_Nodes = new TreeNodeCollection(this, true);
            m_SelectedNodes = new TreeNodeCollection(this) { IsSelection = true };
            ColorStyle = new ColorStyle(this);
            SelectedNodeStyle = new NodeStyle { Tree = this };
            NormalNodeStyle = new NodeStyle { Tree = this };
            FocusedNodeStyle = NormalNodeStyle;
            m_RowImages.ColorDepth = ColorDepth.Depth32Bit;
            m_RowImages.ImageSize = new Size(16, 16);
            m_RowImages.Images.Add(new Bitmap(16, 16));   // row image 0: no image
            base.ImageList = m_RowImages;
            HideSelection = false;
            Controls.Add(ContentPanel);
            Controls.Add(scrollCorner);
            Controls.Add(vScroll);
            Controls.Add(hScroll);
            ContentPanel.Controls.Add(itemLabelControl);
        }

        public new TreeNodeCollection Nodes => m_Nodes;

        /// <summary>The selected nodes, in the order they were selected.</summary>
        public TreeNodeCollection SelectedNodes => m_SelectedNodes;

        /// <summary>The last node selected. Setting it makes it the only selected node.</summary>
        public new TreeNode SelectedNode
        {
            get
            {
                if (m_SelectedNode != null && m_SelectedNodes.Contains(m_SelectedNode)) return m_SelectedNode;
                return m_SelectedNodes.Count > 0 ? m_SelectedNodes[m_SelectedNodes.Count - 1] : null;
            }
            set
            {
                if (value == null)
                {
                    foreach (TreeNode n in m_SelectedNodes) m_SelectedNodes.Remove(n);
                    m_SelectedNode = null;
                    return;
                }
                var before = new ObjectCancelEventArgs(value);
                BeforeSelect?.Invoke(this, before);
                if (before.Cancel) return;
                SelectOnly(value);
                m_Anchor = value;
                AfterSelect?.Invoke(this, new ObjectEventArgs(value));
            }
        }

        /// <summary>The node with the keyboard focus (shown as the WinForms tree's current row).</summary>
        public TreeNode FocusedNode
        {
            get { return m_FocusedNode; }
            set
            {
                m_FocusedNode = value;
                BeginRowSync();
                try { base.SelectedNode = value?.Row?.TreeView == this ? value.Row : null; }
                finally { EndRowSync(); }
            }
        }

        public new ImageList ImageList
        {
            get { return m_ImageList; }
            set { m_ImageList = value; RefreshNodeLooks(); }
        }

        public SelectionMode SelectionMode { get; set; } = SelectionMode.One;

        public DragDropMode DragDropMode { get; set; }

        /// <summary>Lets the user drag nodes (raises ItemDrag with the IntegralUI node as Item).</summary>
        public bool AllowDrag { get; set; }

        public ColorStyle ColorStyle { get; }

        public NodeStyle SelectedNodeStyle { get; set; }

        public NodeStyle NormalNodeStyle { get; set; }

        public NodeStyle FocusedNodeStyle { get; set; }

        public WatermarkImage WatermarkImage { get; set; }

        /// <summary>A visible border gives the tree a single-line border; LineStyle shows the node lines.</summary>
        public TreeViewFormatStyle FormatStyle
        {
            get { return m_FormatStyle; }
            set
            {
                m_FormatStyle = value ?? new TreeViewFormatStyle();
                BorderStyle = BorderStyle.FixedSingle;
                ShowLines = true;
            }
        }

        public new TreeNode GetNodeAt(Point pt) => base.GetNodeAt(pt)?.Tag as TreeNode;

        /// <summary>Stops drawing until the matching ResumeUpdate; calls may nest.</summary>
        public void SuspendUpdate()
        {
            if (m_UpdateCount++ == 0) BeginUpdate();
        }

        public void ResumeUpdate()
        {
            if (m_UpdateCount == 0) return;
            if (--m_UpdateCount == 0) EndUpdate();
        }

        void ISupportInitialize.BeginInit() => SuspendUpdate();

        void ISupportInitialize.EndInit() => ResumeUpdate();

        // ---- rows ----

        internal System.Windows.Forms.TreeNodeCollection Rows => base.Nodes;

        internal void BeginRowSync() => m_RowSync++;

        internal void EndRowSync() => m_RowSync--;

        /// <summary>Index of a picture in the rows' image list, added on first use; 0 is no picture.</summary>
        internal int RowImageIndex(Image image)
        {
            if (image == null) return 0;
            return RowImageIndex(image, () => image);
        }

        internal int RowImageIndex(ImageList list, int index)
        {
            if (list == null || index < 0 || index >= list.Images.Count) return 0;
            return RowImageIndex(Tuple.Create(list, index), () => list.Images[index]);
        }

        private int RowImageIndex(object key, Func<Image> image)
        {
            int i;
            if (!m_RowImageIndex.TryGetValue(key, out i))
            {
                m_RowImages.Images.Add(image());
                i = m_RowImages.Images.Count - 1;
                m_RowImageIndex[key] = i;
            }
            return i;
        }

        internal void RefreshNodeLooks()
        {
            foreach (TreeNode n in m_Nodes) n.UpdateRows();
        }

        internal void RaiseAfterCheck(TreeNode node) => AfterCheck?.Invoke(this, new ObjectEventArgs(node));

        /// <summary>Called by SelectedNodes when a node joins or leaves the selection.</summary>
        internal void SelectionChanged(TreeNode node)
        {
            if (!m_SelectedNodes.Contains(node) && m_SelectedNode == node) m_SelectedNode = null;
            node.UpdateRow();
        }

        /// <summary>A node that leaves the tree leaves the selection and focus with its children.</summary>
        internal void Forget(TreeNode node)
        {
            m_SelectedNodes.RemoveCore(node, false);
            if (m_FocusedNode == node) m_FocusedNode = null;
            if (m_Anchor == node) m_Anchor = null;
            if (m_PendingClick == node) m_PendingClick = null;
            foreach (TreeNode child in node.Nodes) Forget(child);
        }

        // ---- selection by the user ----

        private void SelectOnly(TreeNode node)
        {
            foreach (TreeNode n in m_SelectedNodes)
                if (n != node) m_SelectedNodes.Remove(n);
            m_SelectedNodes.Add(node);
            m_SelectedNode = node;
        }

        /// <summary>A click selects the node; Ctrl adds or removes it, Shift selects the range from
        /// the last clicked node (multiple selection modes). The focus moves to it unless a
        /// FocusedNodeChanging handler cancels.</summary>
        private void UserSelect(TreeNode node, Keys modifiers)
        {
            if (SelectionMode == SelectionMode.None) return;
            var before = new ObjectCancelEventArgs(node);
            BeforeSelect?.Invoke(this, before);
            var focus = new ObjectCancelEventArgs(node);
            if (node != m_FocusedNode) FocusedNodeChanging?.Invoke(this, focus);
            if (!before.Cancel)
            {
                bool multi = SelectionMode == SelectionMode.MultiSimple || SelectionMode == SelectionMode.MultiExtended;
                if (multi && (SelectionMode == SelectionMode.MultiSimple || (modifiers & Keys.Control) != 0))
                {
                    if (m_SelectedNodes.Contains(node)) m_SelectedNodes.Remove(node);
                    else { m_SelectedNodes.Add(node); m_SelectedNode = node; }
                    m_Anchor = node;
                }
                else if (SelectionMode == SelectionMode.MultiExtended && (modifiers & Keys.Shift) != 0
                         && m_Anchor != null && m_Anchor.TreeView == this)
                {
                    List<TreeNode> range = RowsBetween(m_Anchor, node);
                    foreach (TreeNode n in m_SelectedNodes)
                        if (!range.Contains(n)) m_SelectedNodes.Remove(n);
                    foreach (TreeNode n in range) m_SelectedNodes.Add(n);
                    m_SelectedNode = node;
                }
                else
                {
                    SelectOnly(node);
                    m_Anchor = node;
                }
                AfterSelect?.Invoke(this, new ObjectEventArgs(node));
            }
            if (!focus.Cancel) FocusedNode = node;
        }

        /// <summary>The shown nodes from one node to another, top to bottom.</summary>
        private List<TreeNode> RowsBetween(TreeNode a, TreeNode b)
        {
            var all = new List<TreeNode>();
            for (WinTreeNode r = Rows.Count > 0 ? Rows[0] : null; r != null; r = r.NextVisibleNode)
                all.Add((TreeNode)r.Tag);
            int i = all.IndexOf(a), j = all.IndexOf(b);
            if (i < 0 || j < 0) return new List<TreeNode> { b };
            if (i > j) { int t = i; i = j; j = t; }
            return all.GetRange(i, j - i + 1);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            m_PendingClick = null;
            m_PressNode = null;
            TreeViewHitTestInfo hit = HitTest(e.Location);
            TreeNode node = hit.Node?.Tag as TreeNode;
            if (node != null && hit.Location != TreeViewHitTestLocations.PlusMinus
                && hit.Location != TreeViewHitTestLocations.StateImage)
            {
                m_PressNode = node;
                m_PressPoint = e.Location;
                // A plain press on a node of a multiple selection waits for the release, so that
                // the whole selection can be dragged.
                if (e.Button == MouseButtons.Left && ModifierKeys == Keys.None && m_SelectedNodes.Count > 1
                    && m_SelectedNodes.Contains(node))
                    m_PendingClick = node;
                else
                    UserSelect(node, ModifierKeys);
            }
            base.OnMouseDown(e);
        }

        /// <summary>Moving the pressed mouse past the drag size starts a drag of the pressed node.</summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (m_PressNode == null || e.Button == MouseButtons.None) return;
            Size drag = SystemInformation.DragSize;
            if (Math.Abs(e.X - m_PressPoint.X) <= drag.Width / 2 && Math.Abs(e.Y - m_PressPoint.Y) <= drag.Height / 2) return;
            TreeNode node = m_PressNode;
            m_PressNode = null;
            m_PendingClick = null;
            m_RaisingDrag = true;
            try { OnItemDrag(new ItemDragEventArgs(e.Button, node)); }
            finally { m_RaisingDrag = false; }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            m_PressNode = null;
            if (m_PendingClick != null)
            {
                TreeNode node = m_PendingClick;
                m_PendingClick = null;
                UserSelect(node, Keys.None);
            }
            base.OnMouseUp(e);
        }

        protected override void OnBeforeSelect(TreeViewCancelEventArgs e)
        {
            base.OnBeforeSelect(e);
            if (m_RowSync > 0 || e.Cancel) return;
            // A mouse press selects in OnMouseDown; the WinForms row selection follows the focus.
            if (MouseButtons != MouseButtons.None) { e.Cancel = true; return; }
            TreeNode node = e.Node?.Tag as TreeNode;
            if (node == null) return;
            e.Cancel = true;   // the keyboard moves the focus through UserSelect
            UserSelect(node, ModifierKeys);
        }

        protected override void OnBeforeCheck(TreeViewCancelEventArgs e)
        {
            base.OnBeforeCheck(e);
            TreeNode node = e.Node?.Tag as TreeNode;
            if (m_RowSync == 0 && node != null && !node.CheckBoxVisible) e.Cancel = true;
        }

        protected override void OnAfterCheck(TreeViewEventArgs e)
        {
            base.OnAfterCheck(e);
            TreeNode node = e.Node?.Tag as TreeNode;
            if (m_RowSync == 0 && node != null) node.Checked = e.Node.Checked;
        }

        protected override void OnAfterExpand(TreeViewEventArgs e)
        {
            base.OnAfterExpand(e);
            TreeNode node = e.Node?.Tag as TreeNode;
            if (node == null) return;
            node.RecordExpanded(true);
            AfterExpand?.Invoke(this, new ObjectEventArgs(node));
        }

        protected override void OnAfterCollapse(TreeViewEventArgs e)
        {
            base.OnAfterCollapse(e);
            TreeNode node = e.Node?.Tag as TreeNode;
            if (node == null) return;
            node.RecordExpanded(false);
            AfterCollapse?.Invoke(this, new ObjectEventArgs(node));
        }

        /// <summary>Raised from OnMouseMove with the IntegralUI node; the WinForms tree's own drag
        /// start is not used, as it follows the WinForms row selection.</summary>
        protected override void OnItemDrag(ItemDragEventArgs e)
        {
            if (!AllowDrag || !m_RaisingDrag) return;
            base.OnItemDrag(e);
        }
    }
}
