using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using RalvoTor;
using Xunit;

namespace DiscrimSDK.Tests
{
    public class TreeViewTests
    {
        [Fact]
        public void TreeSavedToXmlLoadsBackWithItsNodes()
        {
            string file = Path.Combine(Path.GetTempPath(), "tree" + Guid.NewGuid().ToString("N") + ".xml");
            var tree = new MG_TreeView_MSDD { Tag = "Template" };
            TreeNode prog = tree.Nodes.Add("Programs");
            prog.Tag = "O\\d+";
            prog.ImageKey = "Program";
            TreeNode tool = prog.Nodes.Add("Tool", "Tools");
            tool.Checked = true;
            Assert.True(tree.SaveXML(file));

            var loaded = new MG_TreeView_MSDD();
            Assert.True(loaded.LoadXML(file));
            Assert.Equal("Template", loaded.Tag);
            Assert.Single(loaded.Nodes);
            Assert.Equal("Programs", loaded.Nodes[0].Text);
            Assert.Equal("O\\d+", loaded.Nodes[0].Tag);
            Assert.Equal("Program", loaded.Nodes[0].ImageKey);
            TreeNode child = loaded.Nodes[0].Nodes[0];
            Assert.Equal("Tool", child.Name);
            Assert.Equal("Tools", child.Text);
            Assert.True(child.Checked);
            Assert.Null(child.Tag);
        }

        [Fact]
        public void LoadXmlOfAMissingFileFails()
        {
            var tree = new MG_TreeView_MSDD();
            Assert.False(tree.LoadXML(Path.Combine(Path.GetTempPath(), "no-such-tree.xml")));
        }

        [Fact]
        public void PlainSelectionHoldsOnlyTheSelectedNode()
        {
            var tree = new MG_TreeView_MSDD();
            tree.CreateControl();
            tree.Nodes.Add("a");
            tree.Nodes.Add("b");
            int reported = -1;
            tree.AfterMultiSelect += (sender, ct) => reported = ct;
            tree.SelectedNode = tree.Nodes[0];
            tree.SelectedNode = tree.Nodes[1];
            Assert.Equal(new[] { tree.Nodes[1] }, tree.SelectedNodes);
            Assert.Equal(1, reported);
        }

        // Raises the protected drag and key handlers as the framework does.
        private class DropTree : MG_TreeView_MSDD
        {
            public DragDropEffects DragOver(TreeNode dragged, TreeNode over, int y)
            {
                Cursor.Position = PointToScreen(new Point(over.Bounds.Left + 2, over.Bounds.Top + y));
                var e = new DragEventArgs(new DataObject(dragged), 0, Cursor.Position.X, Cursor.Position.Y, DragDropEffects.All, DragDropEffects.Move);
                OnDragOver(e);
                return e.Effect;
            }
            public void Drop(TreeNode dragged) => OnDragDrop(new DragEventArgs(new DataObject(dragged), 0, 0, 0, DragDropEffects.All, DragDropEffects.Move));
            public void KeyRelease(Keys key) => OnKeyUp(new KeyEventArgs(key));
        }

        [Fact]
        public void DropMovesTheSelectionBelowItsTargetButNotAboveTheLockedRoot()
        {
            var tree = new DropTree { Dock = DockStyle.Fill };
            var form = new Form { Size = new Size(300, 300) };
            form.Controls.Add(tree);
            TreeNode root = tree.Nodes.Add("root");
            TreeNode a = root.Nodes.Add("a");
            TreeNode b = root.Nodes.Add("b");
            root.Expand();
            form.Show();
            Application.DoEvents();
            var copies = new System.Collections.Generic.List<bool>();
            tree.AfterNodeDrag += (sender, nd, copy) => copies.Add(copy);
            try
            {
                tree.SelectedNode = a;
                Assert.Equal(DragDropEffects.Move, tree.DragOver(a, b, b.Bounds.Height - 1));
                Assert.Equal(DragDropEffects.None, tree.DragOver(a, root, 1));
                tree.Drop(a);
                Assert.Equal(new[] { "a", "b" }, root.Nodes.Cast<TreeNode>().Select(n => n.Text));

                Assert.Equal(DragDropEffects.Move, tree.DragOver(a, b, b.Bounds.Height - 1));
                tree.Drop(a);
                Assert.Equal(new[] { "b", "a" }, root.Nodes.Cast<TreeNode>().Select(n => n.Text));
                Assert.Equal(new[] { false }, copies);
            }
            finally
            {
                form.Close();
            }
        }

        [Fact]
        public void ShiftRangeIntoAnotherBranchSelectsOnlyTheNewNodeAndKeyUpIsRaised()
        {
            var tree = new DropTree();
            TreeNode first = tree.Nodes.Add("O1").Nodes.Add("T1");
            tree.Nodes[0].Nodes.Add("T2");
            tree.Nodes.Add("O2");
            TreeNode other = tree.Nodes.Add("O3");
            typeof(MG_TreeView_MSDD).GetMethod("addRange", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(tree, new object[] { first, other });
            Assert.Equal(new[] { other }, tree.SelectedNodes);

            Keys released = Keys.None;
            tree.KeyUp += (sender, e) => released = e.KeyCode;
            tree.KeyRelease(Keys.Delete);
            Assert.Equal(Keys.Delete, released);
        }
    }
}
