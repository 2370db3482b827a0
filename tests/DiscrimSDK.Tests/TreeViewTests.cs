/*
 * Checks that the tree view saves its nodes to an XML file and loads them back, that loading a
 * missing file returns false, and that a plain selection keeps only the last selected node.
 */
using System;
using System.IO;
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
            // The tree's own Tag is saved too and must read back as "Template".
            var tree = new MG_TreeView_MSDD { Tag = "Template" };
            TreeNode prog = tree.Nodes.Add("Programs");
            prog.Tag = "O\\d+";
            prog.ImageKey = "Program";
            // This overload sets both Name ("Tool") and Text ("Tools"), and each must come back
            // separately.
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
            // The child was given no Tag, and it must load back as null.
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
            // This creates the window handle before nodes are added and selected.
            tree.CreateControl();
            tree.Nodes.Add("a");
            tree.Nodes.Add("b");
            int reported = -1;
            tree.AfterMultiSelect += (sender, ct) => reported = ct;
            tree.SelectedNode = tree.Nodes[0];
            // The second plain selection replaces the first, so SelectedNodes holds one node and
            // AfterMultiSelect reports a count of 1.
            tree.SelectedNode = tree.Nodes[1];
            Assert.Equal(new[] { tree.Nodes[1] }, tree.SelectedNodes);
            Assert.Equal(1, reported);
        }
    }
}
