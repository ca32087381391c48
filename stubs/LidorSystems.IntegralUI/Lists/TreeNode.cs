// Stand-in for the commercial IntegralUI tree control library: a node of the tree.
// Holds a caption, app data (TagString, Tag), child nodes and an optional hosted Control the tree shows on the node's row.
using System.Windows.Forms;

namespace LidorSystems.IntegralUI.Lists
{
    public class TreeNode
    {
        private string text = string.Empty;
        private bool selected;
        private Control control;

        public TreeNode()
        {
            Nodes = new TreeNodeCollection(this, null);
        }

        public TreeNode(string text) : this()
        {
            this.text = text ?? string.Empty;
        }

        #region Properties

        /// <summary>
        /// The child nodes.
        /// </summary>
        public TreeNodeCollection Nodes { get; }

        /// <summary>
        /// The node that holds this one, or null for a top-level node or one not yet added.
        /// </summary>
        public TreeNode Parent
        {
            get { return Owner?.OwnerNode; }
        }

        /// <summary>
        /// The caption drawn on the node's row.
        /// </summary>
        public string Text
        {
            get { return text; }
            set
            {
                text = value ?? string.Empty;
                TreeView?.NodeChanged();
            }
        }

        /// <summary>
        /// Free text kept for the app; the tree does not read it.
        /// </summary>
        public string TagString { get; set; } = string.Empty;

        /// <summary>
        /// Free object kept for the app; the tree does not read it.
        /// </summary>
        public object Tag { get; set; }

        /// <summary>
        /// Whether this is the tree's selected node. Selecting a node deselects the others of its tree.
        /// </summary>
        public bool Selected
        {
            get { return selected; }
            set
            {
                selected = value;
                TreeView?.NodeSelected(this);
            }
        }

        /// <summary>
        /// A control the tree hosts on this node's row, after its caption, while the node is shown.
        /// </summary>
        public Control Control
        {
            get { return control; }
            set
            {
                control = value;
                TreeView?.NodeChanged();
            }
        }

        #endregion

        #region Internal

        /// <summary>
        /// Whether the children are shown. Nodes start collapsed.
        /// </summary>
        internal bool Expanded { get; set; }

        /// <summary>
        /// The collection this node was added to.
        /// </summary>
        internal TreeNodeCollection Owner { get; set; }

        /// <summary>
        /// The tree this node is shown in, found through its parents.
        /// </summary>
        internal TreeView TreeView
        {
            get
            {
                if (Owner == null)
                    return null;
                return Owner.OwnerNode != null ? Owner.OwnerNode.TreeView : Owner.OwnerTree;
            }
        }

        #endregion

        public override string ToString()
        {
            return text;
        }
    }
}
