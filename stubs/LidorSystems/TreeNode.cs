// Stand-in for the LidorSystems IntegralUI tree node. The node keeps its own data (text, markup
// content, images, check state, visibility, children) and shows itself through a WinForms TreeNode
// row once it is in a tree.
using System.Drawing;
using System.Windows.Forms;
using LidorSystems.IntegralUI.Lists.Collections;
using TreeNodeCollection = LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection;
using WinTreeNode = System.Windows.Forms.TreeNode;

namespace LidorSystems.IntegralUI.Lists
{
    public class TreeNode
    {
        private string m_Text = "";
        private string m_Content = "";
        private Image m_Image;
        private Image m_SelectedImage;
        private int m_ImageIndex = -1;
        private int m_SelectedImageIndex = -1;
        private ImageList m_ImageList;
        private bool m_CheckBoxVisible = true;
        private CheckState m_CheckState = CheckState.Unchecked;
        private bool m_Visible = true;
        private bool m_Expanded;
        private readonly TreeNodeCollection m_Nodes;

        /// <summary>The WinForms row that shows this node; made when the node first enters a tree.</summary>
        internal WinTreeNode Row;
        /// <summary>The child list that holds this node.</summary>
        internal TreeNodeCollection Collection;

        public TreeNode()
        {
            m_Nodes = new TreeNodeCollection(this);
        }

        public TreeNodeCollection Nodes => m_Nodes;

        public TreeNode Parent => Collection?.OwnerNode;

        public TreeView TreeView => Collection?.Tree;

        public int Index => Collection == null ? -1 : Collection.IndexOf(this);

        public TreeNode PrevNode
        {
            get
            {
                int i = Index;
                return i > 0 ? Collection[i - 1] : null;
            }
        }

        public TreeNode NextNode
        {
            get
            {
                int i = Index;
                return i >= 0 && i < Collection.Count - 1 ? Collection[i + 1] : null;
            }
        }

        public object Tag { get; set; }

        public string TagString { get; set; } = "";

        public string Text
        {
            get { return m_Text; }
            set { m_Text = value ?? ""; UpdateRow(); }
        }

        /// <summary>Markup shown instead of Text when set: text, &lt;font color=...&gt; and
        /// &lt;img index=...&gt; (an image of the node's ImageList).</summary>
        public string Content
        {
            get { return m_Content; }
            set { m_Content = value ?? ""; UpdateRow(); }
        }

        public Image Image
        {
            get { return m_Image; }
            set { m_Image = value; UpdateRow(); }
        }

        public Image SelectedImage
        {
            get { return m_SelectedImage; }
            set { m_SelectedImage = value; UpdateRow(); }
        }

        public int ImageIndex
        {
            get { return m_ImageIndex; }
            set { m_ImageIndex = value; UpdateRow(); }
        }

        public int SelectedImageIndex
        {
            get { return m_SelectedImageIndex; }
            set { m_SelectedImageIndex = value; UpdateRow(); }
        }

        public ImageList ImageList
        {
            get { return m_ImageList; }
            set { m_ImageList = value; UpdateRow(); }
        }

        /// <summary>False keeps the node's check state from being changed by a click.</summary>
        public bool CheckBoxVisible
        {
            get { return m_CheckBoxVisible; }
            set { m_CheckBoxVisible = value; }
        }

        public bool Checked
        {
            get { return m_CheckState == CheckState.Checked; }
            set { CheckState = value ? CheckState.Checked : CheckState.Unchecked; }
        }

        /// <summary>Raises the tree's AfterCheck when the state changes.</summary>
        public CheckState CheckState
        {
            get { return m_CheckState; }
            set
            {
                if (m_CheckState == value) return;
                m_CheckState = value;
                UpdateRow();
                TreeView?.RaiseAfterCheck(this);
            }
        }

        /// <summary>A hidden node keeps its place in Nodes but has no row in the tree.</summary>
        public bool Visible
        {
            get { return m_Visible; }
            set
            {
                if (m_Visible == value) return;
                if (value) { m_Visible = true; ShowInParent(); }
                else { HideFromParent(); m_Visible = false; }
            }
        }

        public bool Selected
        {
            get { return TreeView != null && TreeView.SelectedNodes.Contains(this); }
            set
            {
                TreeView tree = TreeView;
                if (tree == null) return;
                if (value) tree.SelectedNodes.Add(this); else tree.SelectedNodes.Remove(this);
            }
        }

        public bool IsExpanded => Row != null && Row.TreeView != null ? Row.IsExpanded : m_Expanded;

        public void Expand()
        {
            m_Expanded = true;
            Row?.Expand();
        }

        public void Collapse()
        {
            m_Expanded = false;
            Row?.Collapse();
        }

        public void ExpandAll()
        {
            Expand();
            foreach (TreeNode n in m_Nodes) n.ExpandAll();
        }

        public void CollapseAll()
        {
            foreach (TreeNode n in m_Nodes) n.CollapseAll();
            Collapse();
        }

        /// <summary>Expands the parents and scrolls the node into view.</summary>
        public void EnsureVisible()
        {
            for (TreeNode p = Parent; p != null; p = p.Parent) p.Expand();
            if (Row?.TreeView != null) Row.EnsureVisible();
        }

        public void Remove()
        {
            Collection?.Remove(this);
        }

        /// <summary>Moves the node one place up or down among its siblings.</summary>
        public void Move(TreeNodeMoveDirection direction)
        {
            if (Collection == null) return;
            int i = Index;
            int j = direction == TreeNodeMoveDirection.Up ? i - 1 : i + 1;
            if (j < 0 || j >= Collection.Count) return;
            Collection.MoveWithin(this, j);
        }

        public override string ToString() => m_Text;

        // ---- the node's WinForms row ----

        /// <summary>Makes the row of this node and its shown children.</summary>
        internal WinTreeNode EnsureRow()
        {
            if (Row != null) return Row;
            Row = new WinTreeNode { Tag = this };
            foreach (TreeNode child in m_Nodes)
                if (child.Visible) Row.Nodes.Add(child.EnsureRow());
            UpdateRow();
            return Row;
        }

        /// <summary>Puts the row under the parent's row (or the tree) at the node's place.</summary>
        internal void ShowInParent()
        {
            if (!m_Visible || Collection == null) return;
            System.Windows.Forms.TreeNodeCollection rows;
            if (Collection.OwnerNode != null)
            {
                if (Collection.OwnerNode.Row == null) return;
                rows = Collection.OwnerNode.Row.Nodes;
            }
            else
            {
                if (Collection.Tree == null) return;
                rows = Collection.Tree.Rows;
            }
            WinTreeNode row = EnsureRow();
            TreeView tree = Collection.Tree;
            // The tree's own row selection moves as rows come and go; that is no user selection.
            tree?.BeginRowSync();
            try
            {
                if (row.Parent != null || row.TreeView != null) row.Remove();
                rows.Insert(Collection.VisibleIndexOf(this), row);
                UpdateRows();
                RestoreExpansion();
            }
            finally { tree?.EndRowSync(); }
        }

        internal void HideFromParent()
        {
            if (Row == null) return;
            TreeView tree = Row.TreeView as TreeView;
            if (tree != null) m_Expanded = Row.IsExpanded;
            tree?.BeginRowSync();
            try { Row.Remove(); }
            finally { tree?.EndRowSync(); }
        }

        /// <summary>A row put back into the tree opens again where the node was open.</summary>
        private void RestoreExpansion()
        {
            if (Row == null || Row.TreeView == null) return;
            if (m_Expanded) Row.Expand();
            foreach (TreeNode child in m_Nodes) child.RestoreExpansion();
        }

        internal void RecordExpanded(bool expanded) { m_Expanded = expanded; }

        /// <summary>Shows text, colours, image and check state on the row.</summary>
        internal void UpdateRow()
        {
            if (Row == null) return;
            TreeView tree = TreeView;
            string text = m_Text;
            Color fore = Color.Empty;
            int contentImage = -1;
            if (m_Content.Length > 0) ContentMarkup.Parse(m_Content, out text, out fore, out contentImage);
            if (Row.Text != text) Row.Text = text;
            bool selected = tree != null && tree.SelectedNodes.Contains(this);
            Row.ForeColor = selected && tree.SelectedNodeStyle.TextColor != Color.Empty ? tree.SelectedNodeStyle.TextColor
                : selected ? SystemColors.HighlightText
                : fore != Color.Empty ? fore : tree?.NormalNodeStyle.TextColor ?? Color.Empty;
            Row.BackColor = selected && tree.SelectedNodeStyle.BackColor != Color.Empty ? tree.SelectedNodeStyle.BackColor
                : selected ? SystemColors.Highlight : tree?.NormalNodeStyle.BackColor ?? Color.Empty;
            if (Row.Checked != Checked) { tree?.BeginRowSync(); Row.Checked = Checked; tree?.EndRowSync(); }
            if (tree == null) return;
            ImageList list = m_ImageList ?? tree.ImageList;
            int img = contentImage >= 0 ? tree.RowImageIndex(list, contentImage)
                : m_Image != null ? tree.RowImageIndex(m_Image) : tree.RowImageIndex(list, m_ImageIndex);
            int selImg = contentImage >= 0 ? img
                : m_SelectedImage != null ? tree.RowImageIndex(m_SelectedImage)
                : m_SelectedImageIndex >= 0 ? tree.RowImageIndex(list, m_SelectedImageIndex) : img;
            Row.ImageIndex = img;
            Row.SelectedImageIndex = selImg;
        }

        /// <summary>Brings the rows of this node and its children up to date.</summary>
        internal void UpdateRows()
        {
            UpdateRow();
            foreach (TreeNode child in m_Nodes) child.UpdateRows();
        }
    }
}
