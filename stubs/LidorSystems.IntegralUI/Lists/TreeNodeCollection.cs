// Stand-in for the commercial IntegralUI tree control library: the nodes of a tree or of a node.
// Keeps each node's owner up to date and tells the tree to lay itself out again when the list changes.
using System.Collections.ObjectModel;

namespace LidorSystems.IntegralUI.Lists
{
    public class TreeNodeCollection : Collection<TreeNode>
    {
        internal TreeNodeCollection(TreeNode ownerNode, TreeView ownerTree)
        {
            OwnerNode = ownerNode;
            OwnerTree = ownerTree;
        }

        internal TreeNode OwnerNode { get; }

        internal TreeView OwnerTree { get; }

        private TreeView Tree
        {
            get { return OwnerNode != null ? OwnerNode.TreeView : OwnerTree; }
        }

        public void AddRange(TreeNode[] nodes)
        {
            TreeView tree = Tree;
            tree?.SuspendUpdate();
            foreach (TreeNode node in nodes)
                Add(node);
            tree?.ResumeUpdate();
        }

        protected override void InsertItem(int index, TreeNode item)
        {
            base.InsertItem(index, item);
            item.Owner = this;
            if (item.Selected)
                Tree?.NodeSelected(item);
            Tree?.NodeChanged();
        }

        protected override void SetItem(int index, TreeNode item)
        {
            this[index].Owner = null;
            base.SetItem(index, item);
            item.Owner = this;
            Tree?.NodeChanged();
        }

        protected override void RemoveItem(int index)
        {
            this[index].Owner = null;
            base.RemoveItem(index);
            Tree?.NodeChanged();
        }

        protected override void ClearItems()
        {
            foreach (TreeNode node in this)
                node.Owner = null;
            base.ClearItems();
            Tree?.NodeChanged();
        }
    }
}
