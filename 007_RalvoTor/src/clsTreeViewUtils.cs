/*
 * Saves a TreeView's nodes to an XML file and rebuilds them from one. Saving writes a TreeView
 * element carrying the view's Tag, then one Node element per tree node, recursing so the XML
 * nesting mirrors the tree. Loading clears the view, finds the TreeView element and hands the
 * reader to AddNodes, which descends one level per non-empty Node element. LoadNodeData parses the
 * attributes WriteNode writes, so both sides must keep the same attribute names and formats.
 */
using System.Windows.Forms;
using System.Xml;
using RalvoTor;

public class clsTreeViewUtils
{
    #region Constants

    private const string NODE = "Node";
    private const string NAME = "Name";
    private const string TEXT = "Text";
    private const string CHECKED = "Checked";
    private const string ISVISIBLE = "IsVisible";
    private const string IMAGEINDEX = "ImageIndex";
    private const string SELECTEDIMAGEINDEX = "SelectedImageIndex";
    private const string IMAGEKEY = "ImageKey";
    private const string SELECTEDIMAGEKEY = "SelectedImageKey";
    private const string TAG = "Tag";
    private const string TREEVIEW = "TreeView";
    private const string COMMENT = "RalvoTor Programming www.vendor.example";

    #endregion Constants

    #region Save Methods
    public static void SaveTreeViewToXML(string sFile, TreeView tv)
    {
        XmlWriterSettings settings = new XmlWriterSettings();
        settings.Indent = true;
        using (XmlWriter xWriter = XmlWriter.Create(sFile, settings))
        {
            // Passing true writes standalone="yes" into the XML declaration.
            xWriter.WriteStartDocument(true);
            xWriter.WriteComment(COMMENT);

            //Write start tags
            xWriter.WriteStartElement(TREEVIEW);

            //TreeView common attributes
            if (tv.Tag != null)
                xWriter.WriteAttributeString(TAG, tv.Tag.ToString());

            foreach (TreeNode nd in tv.Nodes)
                WriteNode(nd, xWriter);

            xWriter.WriteEndElement();
        }
    }

    private static void WriteNode(TreeNode nd, XmlWriter xWriter)
    {
        xWriter.WriteStartElement(NODE);

        xWriter.WriteAttributeString(NAME, nd.Name);
        xWriter.WriteAttributeString(TEXT, nd.Text);
        // bool.ToString yields "True" or "False", which bool.Parse accepts when loading.
        xWriter.WriteAttributeString(CHECKED, nd.Checked.ToString());
        xWriter.WriteAttributeString(ISVISIBLE, nd.IsVisible.ToString());
        xWriter.WriteAttributeString(IMAGEINDEX, nd.ImageIndex.ToString());
        xWriter.WriteAttributeString(SELECTEDIMAGEINDEX, nd.SelectedImageIndex.ToString());

        // Empty keys are left out, and the loader only assigns keys whose attribute is present, so
        // they stay at their defaults.
        if (nd.ImageKey.Length > 0)
            xWriter.WriteAttributeString(IMAGEKEY, nd.ImageKey);

        if (nd.SelectedImageKey.Length > 0)
            xWriter.WriteAttributeString(SELECTEDIMAGEKEY, nd.SelectedImageKey);

        if (nd.Tag != null)
            xWriter.WriteAttributeString(TAG, nd.Tag.ToString());

        foreach (TreeNode child in nd.Nodes)
            WriteNode(child, xWriter);

        xWriter.WriteEndElement();
    }
    #endregion Save Methods
    #region Load Methods

    public static void LoadTreeViewFromXML(string sFile, TreeView tv)
    {
        XmlReaderSettings settings = new XmlReaderSettings();
        settings.ConformanceLevel = ConformanceLevel.Fragment;
        settings.IgnoreWhitespace = true;
        settings.IgnoreComments = true;

        // BeginUpdate defers repainting while nodes are added. The finally block restores painting
        // even if parsing throws, which can leave a partly loaded tree behind.
        tv.BeginUpdate();
        try
        {
            tv.Nodes.Clear();
            using (XmlReader xReader = XmlReader.Create(sFile, settings))
            {
                while (xReader.Read())
                {
                    if (xReader.NodeType == XmlNodeType.Element &&
                        xReader.Name == TREEVIEW)
                    {
                        tv.Tag = xReader.GetAttribute(TAG);
                        AddNodes(tv.Nodes, xReader);
                    }
                }
            }
        }
        finally
        {
            tv.EndUpdate();
        }
    }

    private static void AddNodes(TreeNodeCollection nds, XmlReader xReader)
    {
        while (xReader.Read())
        {
            // An end tag closes the current level. For example, given TreeView > A > B with B
            // empty, the outer call adds A and recurses. The inner call adds B, then meets A's end
            // tag and returns. The outer call then meets TreeView's end tag and returns.
            if (xReader.NodeType == XmlNodeType.EndElement)
                return;

            if (xReader.NodeType == XmlNodeType.Element)
            {
                if (xReader.Name == NODE)
                {
                    TreeNode nd = new TreeNode();
                    // The node joins the collection before its data is loaded, so it already
                    // belongs to the tree when EnsureVisible runs.
                    nds.Add(nd);

                    LoadNodeData(nd, xReader);

                    // A self-closing Node has no end tag, so recursing into it would consume its
                    // parent's end tag instead.
                    if (!xReader.IsEmptyElement)
                        AddNodes(nd.Nodes, xReader);
                }
            }
        }
    }

    private static void LoadNodeData(TreeNode nd, XmlReader xReader)
    {
        nd.Name = xReader.GetAttribute(NAME);
        nd.Text = xReader.GetAttribute(TEXT);
        // Parse throws on a missing or malformed attribute; LoadXML catches this and reports
        // false.
        nd.Checked = bool.Parse(xReader.GetAttribute(CHECKED));
        nd.Tag = xReader.GetAttribute(TAG);
        if (bool.Parse(xReader.GetAttribute(ISVISIBLE)))
            nd.EnsureVisible();
        nd.ImageIndex = int.Parse(xReader.GetAttribute(IMAGEINDEX));
        nd.SelectedImageIndex = int.Parse(xReader.GetAttribute(SELECTEDIMAGEINDEX));

        //These attributes can be null, so check them first
        string imageKey = xReader.GetAttribute(IMAGEKEY);
        if (imageKey != null)
            nd.ImageKey = imageKey;

        imageKey = xReader.GetAttribute(SELECTEDIMAGEKEY);
        if (imageKey != null)
            nd.SelectedImageKey = imageKey;
    }
    #endregion Load Methods
}
