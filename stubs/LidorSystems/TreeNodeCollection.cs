// Stand-in for the LidorSystems IntegralUI tree node collection: the child list of a tree or node
// (adding a node there moves it into the tree), or a free list of nodes such as the tree's
// SelectedNodes (adding there leaves the node where it is).
using System.Collections;
using System.Collections.Generic;
using LidorSystems.IntegralUI.Collections;

namespace LidorSystems.IntegralUI.Lists.Collections
{
    public class TreeNodeCollection : IEnumerable<TreeNode>
    {
        private readonly List<TreeNode> m_Items = new List<TreeNode>();
        private readonly TreeView m_OwnerTree;   // set for the tree's root list
        private readonly TreeNode m_OwnerNode;   // set for a node's child list
        private readonly TreeView m_ListTree;    // the tree a free list belongs to, if any
        internal bool IsSelection;               // the tree's SelectedNodes

        public event ObjectCollectionEventHandler Added;
        public event ObjectCollectionEventHandler Removed;

        /// <summary>A free list of nodes.</summary>
        public TreeNodeCollection() { }

        /// <summary>A free list of nodes that belong to the given tree.</summary>
        public TreeNodeCollection(TreeView tree) { m_ListTree = tree; }

        internal TreeNodeCollection(TreeView tree, bool owned) { m_OwnerTree = tree; }

        internal TreeNodeCollection(TreeNode owner) { m_OwnerNode = owner; }

        internal bool Owned => m_OwnerTree != null || m_OwnerNode != null;
        internal TreeNode OwnerNode => m_OwnerNode;

        /// <summary>The tree the list is shown in (child lists) or belongs to (free lists).</summary>
        internal TreeView Tree => m_OwnerTree ?? m_OwnerNode?.TreeView ?? m_ListTree;

        public int Count => m_Items.Count;

        public TreeNode this[int index] => m_Items[index];

        public bool Contains(TreeNode node) => m_Items.Contains(node);

        public int IndexOf(TreeNode node) => m_Items.IndexOf(node);

        public int Add(TreeNode node)
        {
            Insert(m_Items.Count, node);
            return m_Items.IndexOf(node);
        }

        public void Insert(int index, TreeNode node)
        {
            if (Owned)
            {
                // A node lives in one child list; adding it here takes it out of the old one.
                if (node.Collection != null)
                {
                    if (node.Collection == this && m_Items.IndexOf(node) < index) index--;
                    node.Collection.RemoveCore(node, true);
                }
                if (index > m_Items.Count) index = m_Items.Count;
                m_Items.Insert(index, node);
                node.Collection = this;
                node.ShowInParent();
            }
            else
            {
                if (IsSelection && m_Items.Contains(node)) return;
                m_Items.Insert(index, node);
                if (IsSelection) Tree?.SelectionChanged(node);
            }
            Added?.Invoke(this, new ObjectCollectionEventArgs(node));
        }

        public void Remove(TreeNode node)
        {
            if (!m_Items.Contains(node)) return;
            RemoveCore(node, false);
            Removed?.Invoke(this, new ObjectCollectionEventArgs(node));
        }

        public void RemoveAt(int index) => Remove(m_Items[index]);

        /// <summary>Empties the list without raising Removed for each node.</summary>
        public void Clear()
        {
            foreach (TreeNode node in m_Items.ToArray()) RemoveCore(node, false);
        }

        /// <summary>Takes a node out; a move keeps its selection, a removal from the tree drops it.</summary>
        internal void RemoveCore(TreeNode node, bool moving)
        {
            if (!m_Items.Remove(node)) return;
            if (Owned)
            {
                TreeView tree = Tree;
                node.HideFromParent();
                node.Collection = null;
                if (!moving && tree != null) tree.Forget(node);
            }
            else if (IsSelection)
            {
                Tree?.SelectionChanged(node);
            }
        }

        /// <summary>Moves a node of this list to another place in it, keeping its selection.</summary>
        internal void MoveWithin(TreeNode node, int newIndex)
        {
            m_Items.Remove(node);
            node.HideFromParent();
            m_Items.Insert(newIndex, node);
            node.ShowInParent();
        }

        /// <summary>Position of a node among the shown nodes of this list (hidden nodes have no row).</summary>
        internal int VisibleIndexOf(TreeNode node)
        {
            int i = 0;
            foreach (TreeNode n in m_Items)
            {
                if (n == node) return i;
                if (n.Visible) i++;
            }
            return i;
        }

        public IEnumerator<TreeNode> GetEnumerator() => ((IEnumerable<TreeNode>)m_Items.ToArray()).GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
