using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;

namespace RalvoTor
{
    public class MG_TreeView_MSDD : TreeView
    {
        #region private attributes
        protected List<TreeNode> mColl = new List<TreeNode>();  // List of selected nodes of this tree

        private Rectangle[] selRects;                           // List of Rectangles of selected nodes

        protected TreeNode m_lastNode;
        protected TreeNode m_firstNode;
        protected TreeNodeCollection mActiveBranch;

        private TreeNode mDropTarget;                           // Node to drop dragged nodes onto

        private Boolean suspendSelection;
        private Boolean dragging;
        private Boolean dropping;
        private Boolean lingeringOverBranch;

        private Boolean mAllowInterBranchDrop;                  // Flag for dragging nodes from one root node to another.
        private Boolean mCopyDroppedItems;
        private Boolean mLockRootNode;

        private Color mSelectionColor;

        private DragDropEffects dragEffect;

        private Point lastPlaceHolderCL = new Point(0, 0);

        private Insertion InsertionType;

        private System.Timers.Timer tmrExpand;

        private System.Timers.Timer tmrAutoScroll;

        #endregion

        #region Constructors and new contols initialization

        public MG_TreeView_MSDD()
            : base()
        {
            mActiveBranch = Nodes;
            lingeringOverBranch = false;
            dragging = false;
            suspendSelection = false;
            mAllowInterBranchDrop = true;
            mCopyDroppedItems = false;
            mLockRootNode = true;
            dragEffect = DragDropEffects.Move;

            InitializeComponent();
        }

        private void InitializeComponent()
        {
            this.tmrExpand = new System.Timers.Timer();
            this.tmrAutoScroll = new System.Timers.Timer();

            ((System.ComponentModel.ISupportInitialize)(this.tmrExpand)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.tmrAutoScroll)).BeginInit();
            this.SuspendLayout();

            this.tmrExpand.AutoReset = false;
            this.tmrExpand.Interval = 1000D;
            this.tmrExpand.SynchronizingObject = this;
            this.tmrExpand.Elapsed += new System.Timers.ElapsedEventHandler(this.tmrExpand_Elapsed);
            this.tmrAutoScroll.AutoReset = false;
            this.tmrAutoScroll.SynchronizingObject = this;
            this.tmrAutoScroll.Elapsed += new System.Timers.ElapsedEventHandler(this.tmrAutoScroll_Elapsed);

            ((System.ComponentModel.ISupportInitialize)(this.tmrExpand)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.tmrAutoScroll)).EndInit();
            this.ResumeLayout(false);
        }

        #endregion Constructors and new contols initialization

        #region Public properties

        [System.ComponentModel.Description("Get or set the selection color.")]
        [System.ComponentModel.DefaultValue(0)]
        public Color SelectionColor
        {
            get
            {
                return mSelectionColor;
            }
            set
            {
                mSelectionColor = value;
            }
        }

        [System.ComponentModel.Description("Pevents the root node from being dradded or droppoed on.")]
        [System.ComponentModel.DefaultValue(true)]
        public Boolean LockRootNode
        {
            get { return mLockRootNode; }
            set { mLockRootNode = value; }
        }

        [System.ComponentModel.DefaultValue(true)]
        [System.ComponentModel.Description("Allow drag drop to other branches.")]
        public Boolean AllowInterBranchDrop
        {
            get
            {
                return mAllowInterBranchDrop;
            }
            set
            {
                mAllowInterBranchDrop = value;
            }
        }

        [System.ComponentModel.DefaultValue(false)]
        [System.ComponentModel.Description("Allow copy dragged items.")]
        public Boolean AllowCopyDroppedItems
        {
            get
            {
                return mCopyDroppedItems;
            }

            set
            {
                mCopyDroppedItems = value;
            }
        }

        #endregion

        #region Delegates and Events

        public delegate void DragItemEventHandler(Object sender, TreeNode e, bool copy);
        [System.ComponentModel.Description("Occurs when each node is dragged. Gives the consumer an opertunity to do something to each node.")]
        public event DragItemEventHandler AfterNodeDrag;
        private void raiseDragEvent(TreeNode nd, bool copy)
        {
            if (AfterNodeDrag != null)
            {
                AfterNodeDrag(this, nd, copy);
            }
        }

        public delegate void MultiSelectEventHandler(Object sender, int ct);
        [System.ComponentModel.Description("Occurs after multiple nodes havebeen selected.")]
        public event MultiSelectEventHandler AfterMultiSelect;
        private void raiseMultiSelect(int ct)
        {
            if (AfterMultiSelect != null)
            {
                AfterMultiSelect(this, ct);
            }
        }

        #endregion

        #region Public methods

        // The collection of currently selected nodes
        public List<TreeNode> SelectedNodes
        {
            get { return mColl; }
        }

        // Load treeview nodes from xml file
        public Boolean LoadXML(string sFile)
        {
            try
            {
                clsTreeViewUtils.LoadTreeViewFromXML(sFile, this);
                return true;
            }
            catch (Exception) { return false; }
        }

        // Save treeview to the xml file
        public Boolean SaveXML(string sFile)
        {

            try
            {
                clsTreeViewUtils.SaveTreeViewToXML(sFile, this);
                return true;
            }
            catch (Exception) { return false; }

        }

        #endregion

        #region Node selection methods

        // Select the node under the mouse on mouse down
        protected override void OnMouseDown(MouseEventArgs e)
        {
            TreeNode nd = this.GetNodeAt(e.X, e.Y);
            if (nd != null)
                this.SelectedNode = nd;
            base.OnMouseDown(e);
        }

        // Suspend selection over nodes that cannot join the current selection while Ctrl or Shift is held
        protected override void OnMouseMove(MouseEventArgs e)
        {
            TreeNode nd = null;

            base.OnMouseMove(e);
            if (CtrlOrShift && !dragging)
            {
                nd = this.GetNodeAt(e.X, e.Y);
                suspendSelection = false;
                this.Cursor = Cursors.Default;
                if (nd != null)
                {
                    if (mColl.Count > 0)
                    {
                        if (!mActiveBranch.Contains(nd))
                        {
                            suspendSelection = true;
                            this.Cursor = Cursors.No;
                        }

                        if (IsRootAndExcluded(nd))
                        {
                            suspendSelection = true;
                            this.Cursor = Cursors.No;
                            return;
                        }

                    }
                    else if (IsRootAndExcluded(nd))
                    {
                        suspendSelection = true;
                        this.Cursor = Cursors.No;
                    }
                }
            }
        }

        // Cancel OnBeforeSelect while selection is suspended or nodes are being dropped
        protected override void OnBeforeSelect(TreeViewCancelEventArgs e)
        {
            if (suspendSelection || dropping)
            {
                e.Cancel = true;
                return;
            }

            base.OnBeforeSelect(e);
            m_lastNode = e.Node;
            mActiveBranch = contextBranch(m_lastNode);

            if (!Shift)
                m_firstNode = e.Node;
        }

        // Skip OnAfterSelect while selection is suspended or nodes are being dropped
        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            if (suspendSelection || dropping)
                return;

            base.OnAfterSelect(e);

            if (Ctrl)
            {
                if (!mColl.Contains(e.Node))
                    addToColl(e.Node);
                else
                {
                    unPaintNodeColl();
                    removeFromColl(e.Node);
                }
                paintNodeColl();

                raiseMultiSelect(mColl.Count);
            }
            else if (Shift)
            {
                addRange(m_firstNode, e.Node);

                paintNodeColl();

                m_firstNode = e.Node;

                raiseMultiSelect(mColl.Count);
            }
            else
            {
                if (mColl != null && mColl.Count > 0)
                {
                    unPaintNodeColl();
                    mColl.Clear();
                }
                addToColl(e.Node);

                raiseMultiSelect(mColl.Count);
            }
        }

        #endregion

        #region Other methods

        // Draw a place holder when a valid dragOver event occurs
        private void DrawPlaceHolder(TreeNode nodeOver)
        {
            int x2, y, tipX, PosOffset, NegOffset, diffY;
            Boolean multiSelect = true;

            // Get the displacemnt between the cursor and the top of nodeOver
            Point pt = this.PointToClient(Cursor.Position);
            Rectangle r = nodeOver.Bounds;
            diffY = pt.Y - r.Top;

            // calculate x coords
            PosOffset = 8;
            NegOffset = PosOffset;

            Size sz;
            if (ImageList != null)
            {
                if (nodeOver.ImageIndex >= 0)
                {
                    sz = ImageList.Images[nodeOver.ImageIndex].Size;
                    NegOffset = sz.Width + 8;
                }
                else
                {
                    sz = ImageList.Images[0].Size;
                    NegOffset = sz.Width + 8;
                }
            }

            tipX = r.Left - NegOffset;

            x2 = r.Right + PosOffset;

            InsertionType = Insertion.Into;

            int hgt = r.Height, ndTop = r.Top;
            if (multiSelect)
            {
                int hgt1 = hgt / 3;
                InsertionType = Insertion.Below;

                // top third = drop above, middle third = drop into, bottom third = drop below
                y = ndTop + hgt;
                if (diffY < hgt1)
                {
                    if (IsRootAndExcluded(nodeOver))
                    {
                        // Nothing drops above the locked root; the next placeholder is drawn anew.
                        mDropTarget = null;
                        lastPlaceHolderCL = Point.Empty;
                        return;
                    }

                    InsertionType = Insertion.Above;
                    y = ndTop;
                }
                else if (diffY < hgt1 * 2)
                {
                    if (lingeringOverBranch)
                        nodeOver.Expand();

                    InsertionType = Insertion.Into;
                    y = ndTop + hgt / 2;
                }
            }
            else
            {
                InsertionType = Insertion.Below;
                y = ndTop + hgt;
                if (diffY < hgt / 2)
                {
                    if (nodeOver.PrevVisibleNode == null)
                        return;

                    InsertionType = Insertion.Above;
                    y = ndTop;
                }
            }
            if (lastPlaceHolderCL.X == tipX && lastPlaceHolderCL.Y == y)
                return;

            if (InsertionType == Insertion.Into && nodeOver.Nodes.Count > 0)
                // 1 second delay before expanding folder
                tmrExpand.Start();
            else
            {
                lingeringOverBranch = false;
                tmrExpand.Stop();
            }

            this.Refresh();      // erase old place holder, if not already erased

            Graphics g = this.CreateGraphics();
            // draw the placeholder
            if (!multiSelect || InsertionType != Insertion.Into)
                g.DrawLine(Pens.Black, new Point(tipX, y), new Point(x2, y));

            Point[] pts = new Point[3];
            pts[0] = new Point(tipX, y - 4);
            pts[1] = new Point(tipX, y + 4);
            pts[2] = new Point(tipX + 4, y);
            g.FillPolygon(Brushes.Black, pts);
            g.Dispose();

            mDropTarget = nodeOver;
            lastPlaceHolderCL.X = tipX;
            lastPlaceHolderCL.Y = y;
        }

        // Add a node to a collection of selected nodes, accounting for index order
        private void addToColl(TreeNode nd)
        {
            int nIndex = nd.Index;
            int indx = 0;

            foreach (TreeNode nd1 in mColl)
            {
                if (nIndex < nd1.Index)
                {
                    mColl.Insert(indx, nd);
                    return;
                }
                indx++;
            }
            mColl.Add(nd);
        }

        // Remove a node from a collection of selected nodes
        private void removeFromColl(TreeNode nd)
        {
            if (nd == null)
                return;
            mColl.Remove(nd);
        }

        // Insert a selection of nodes into the targetBranch
        private void InsertSelectedNodes(TreeNodeCollection targetBranch, int idx)
        {
            int nCount = mColl.Count;
            suspendSelection = true;
            if (nCount == 0)
                return;
            unPaintNodeColl();
            TreeNode n = mColl[0];

            for (int i = nCount - 1; i >= 0; i--)
            {
                n = (TreeNode)mColl[i].Clone();
                targetBranch.Insert(idx, n);

                if (dragEffect == DragDropEffects.Move)
                    targetBranch.Remove(mColl[i]);

                raiseDragEvent(n, dragEffect == DragDropEffects.Copy);

                idx = n.Index;
            }
            mColl.Clear();
            suspendSelection = false;
            SelectedNode = n;

            addToColl(n);
        }

        // Generate a list of rectangles for the selected nodes
        private void createSelectionRectangles()
        {
            selRects = new Rectangle[mColl.Count];
            int i = 0;
            foreach (TreeNode n in mColl)
            {
                selRects[i] = new Rectangle(n.Bounds.Left, n.Bounds.Top, n.Bounds.Width, n.Bounds.Height);
                i++;
            }
        }

        // Paint the node highlight color on the collection of selected nodes
        private void paintNodeColl()
        {
            foreach (TreeNode nd in mColl)
            {
                nd.BackColor = SelectionColor;
                nd.ForeColor = SystemColors.HighlightText;
            }
        }

        // Surpress the highlight color from a collection of selected nodes
        private void unPaintNodeColl()
        {
            foreach (TreeNode nd in mColl)
            {
                nd.BackColor = this.BackColor;
                nd.ForeColor = this.ForeColor;
            }
        }

        // Add a mass collection of siblings to the selected nodes collection
        private void addRange(TreeNode from, TreeNode to)
        {
            if (from == null || to == null)
                return;

            // A range holds siblings only, so a node in another branch starts a new one.
            if (!IsSibling(from, to))
                from = to;

            // Guarantee that fromInx is less than toInx
            int fromInx = from.Index;
            int toInx = to.Index;
            TreeNodeCollection branch = contextBranch(from);

            if (fromInx > toInx)
            {
                toInx = from.Index;
                fromInx = to.Index;
            }

            unPaintNodeColl();
            mColl.Clear();
            // Add the nodes from firstInx to lastInx to the currently selected nodes
            for (int i = fromInx; i <= toInx; i++)
                addToColl(branch[i]);
        }

        // Determine if a node is the first root node and the root node is locked
        private Boolean IsRootAndExcluded(TreeNode tn)
        {
            if (tn == null)
                return false;
            if (tn.Equals(this.Nodes[0]) && mLockRootNode)
                return true;
            return false;
        }

        // Return the branch that a node belongs to
        private TreeNodeCollection contextBranch(TreeNode nd)
        {
            if (nd.Parent != null)
                return nd.Parent.Nodes;
            else
                return this.Nodes;
        }

        // Determine if one node is a sibling of another
        private Boolean IsSibling(TreeNode selNode, TreeNode sibling)
        {
            if (contextBranch(selNode).Equals(contextBranch(sibling)))
                return true;
            else
                return false;
        }

        // Determine if one node is a descendant of another
        private Boolean IsDescendant(TreeNode parent, TreeNode child)
        {
            Boolean retVal = false;
            if (parent.Nodes.Contains(child))
                return true;
            foreach (TreeNode n in parent.Nodes)
            {
                retVal = IsDescendant(n, child);
                if (retVal)
                    break;
            }
            return retVal;
        }

        // Convenient alias for Ctrl key detection
        private Boolean Ctrl
        {
            get { return Control.ModifierKeys == Keys.Control; }
        }

        // Convenient alias for Shift key detection
        private Boolean Shift
        {
            get { return Control.ModifierKeys == Keys.Shift; }
        }

        // Convenient alias for Shift or Ctrl key detection
        private Boolean CtrlOrShift
        {
            get { return Control.ModifierKeys == Keys.Control || Control.ModifierKeys == Keys.Shift; }
        }

        #endregion

        #region Drag and Drop

        private enum Insertion
        {
            Above = 1,
            Below = 2,
            Into = 3
        }

        // Override to initiate drag and drop operations
        protected override void OnItemDrag(ItemDragEventArgs e)
        {
            if (IsRootAndExcluded((TreeNode)e.Item))
                return;

            base.OnItemDrag(e);

            dragging = true;

            if (mColl.Count == 0)
                addToColl((TreeNode)e.Item);

            if (AllowCopyDroppedItems && Ctrl)
                dragEffect = DragDropEffects.Copy;
            else
                dragEffect = DragDropEffects.Move;

            DoDragDrop(e.Item, dragEffect);
            dragging = false;
        }

        protected override void OnDragEnter(DragEventArgs e)
        {
            base.OnDragEnter(e);

            if (e.Data.GetDataPresent(typeof(TreeNode).ToString(), true))
                e.Effect = dragEffect;
            else
                e.Effect = DragDropEffects.None;
        }

        // Allow drop on another branch or prohibit other branch drops
        protected override void OnDragOver(DragEventArgs e)
        {
            base.OnDragOver(e);

            if (!e.Data.GetDataPresent(typeof(TreeNode).ToString(), true))
                return;

            TreeNode draggedNode = (TreeNode)e.Data.GetData(typeof(TreeNode).ToString());

            //Compute drag position and move scrollbars if near edge of window
            //Highlight target at drag position
            //Set e.Effect to DragDropEffects.None to show that drop in not possible

            TreeView tree = draggedNode.TreeView;
            Point pt = tree.PointToClient(new Point(e.X, e.Y));
            TreeNode nodeOver = tree.GetNodeAt(pt);

            // Ignore dragging a node over itself
            if (draggedNode == nodeOver)
                return;

            if (nodeOver == null)
            {
                e.Effect = DragDropEffects.None;
                return;
            }

            if (AllowCopyDroppedItems && Ctrl)
                dragEffect = DragDropEffects.Copy;
            else
                dragEffect = DragDropEffects.Move;


            if (IsDescendant(draggedNode, nodeOver))
            {
                e.Effect = DragDropEffects.None;
                return;
            }
            else if (SelectedNodes.Contains(nodeOver))
            {
                e.Effect = DragDropEffects.None;
                return;
            }

            if (!mAllowInterBranchDrop)
            {
                if (!IsSibling(draggedNode, nodeOver))
                {
                    e.Effect = DragDropEffects.None;
                    return;
                }
                else
                    if (nodeOver.Nodes.Count > 0)
                    {
                        e.Effect = DragDropEffects.None;
                        return;
                    }
            }

            AutoScroll(pt);

            DrawPlaceHolder(nodeOver);

            e.Effect = mDropTarget == null ? DragDropEffects.None : dragEffect;
        }

        // Handle drag drop
        protected override void OnDragDrop(DragEventArgs e)
        {
            dragging = false;
            int position = 0;

            base.OnDragDrop(e);

            if (!e.Data.GetDataPresent(typeof(TreeNode).ToString(), true))
                return;

            TreeNode draggedNode = (TreeNode)e.Data.GetData(typeof(TreeNode).ToString());

            if (mDropTarget == null || draggedNode == mDropTarget)
                return;

            //Check that the node being dragged is expanded or not
            Boolean wasExpanded = draggedNode.IsExpanded;

            TreeView tree = draggedNode.TreeView;
            TreeNodeCollection branch = tree.Nodes;

            switch (InsertionType)
            {
                // The new node is inserted above the current node
                case Insertion.Above:
                    branch = contextBranch(mDropTarget);
                    position = mDropTarget.Index;
                    break;
                // The new node is added as a child node
                case Insertion.Into:
                    branch = mDropTarget.Nodes;
                    position = 0;
                    break;
                // The new node is inserted below the current node
                case Insertion.Below:
                    branch = contextBranch(mDropTarget);
                    position = mDropTarget.Index + 1;
                    break;
            }
            dropping = true;

            InsertSelectedNodes(branch, position);

            dropping = false;

            //Expand node if it was expanded
            if (wasExpanded)
                draggedNode.Expand();
        }
        #endregion Drag and Drop

        #region Extra key and timer handling

        // Cancel a drag n drop operation on escape
        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            if (e.KeyCode == Keys.Escape)
            {
                dragging = false;
                this.Cursor = Cursors.Default;
                unPaintNodeColl();
                mColl.Clear();
                this.Refresh();
            }
        }

        // Mark that the cursor has lingered over a branch long enough to expand it
        private void tmrExpand_Elapsed(Object sender, System.Timers.ElapsedEventArgs e)
        {
            lingeringOverBranch = true;
        }

        // Handle when to scroll when the placeholder approaches the top or bottom of the visible tree
        private void tmrAutoScroll_Elapsed(Object sender, System.Timers.ElapsedEventArgs e)
        {
            Point pt = this.PointToClient(Control.MousePosition);
            TreeNode nodeOver = GetNodeAt(pt);

            if (nodeOver == null)
                return;

            if (pt.Y < 30)
            {
                if (nodeOver.PrevVisibleNode != null)
                    nodeOver.PrevVisibleNode.EnsureVisible();
                return;
            }
            else if (pt.Y > this.Size.Height - 30)
                if (nodeOver.NextVisibleNode != null)
                    nodeOver.NextVisibleNode.EnsureVisible();
        }

        // Start the scroll timer when the point is near the top or bottom edge
        private void AutoScroll(Point pt)
        {
            if (pt.Y < 30 || pt.Y > this.Size.Height - 30)
                tmrAutoScroll.Start();
        }
        #endregion Extra key and timer handling
    }
}
