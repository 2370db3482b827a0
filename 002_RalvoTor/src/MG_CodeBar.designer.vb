<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG_CodeBar
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        My.Settings.Width = Me.Width
        My.Settings.HsplitLocation = Splitter.SplitterDistance
        My.Settings.LastTabIndex = CodeBarTabs.SelectedIndex
        My.Settings.Save()

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Favorites", 5, 5)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Today", 1, 1)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Yesterday", 2, 2)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Week")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Older")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MG_CodeBar))
        Me.CodeBarTabs = New System.Windows.Forms.TabControl()
        Me.TabHistory = New System.Windows.Forms.TabPage()
        Me.tvHistory = New System.Windows.Forms.TreeView()
        Me.rmbHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHistoryOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHistoryOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddToFavorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveFromFavorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClearHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ilHistory = New System.Windows.Forms.ImageList(Me.components)
        Me.TabNavigator = New System.Windows.Forms.TabPage()
        Me.rmbCodeBar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExpandSimilar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCollapesSimilar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ilCodeTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripCodeTree = New System.Windows.Forms.ToolStrip()
        Me.tscboCodeTree = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbRefreshCodeTree = New System.Windows.Forms.ToolStripButton()
        Me.tsbCancelCodeTreeProcess = New System.Windows.Forms.ToolStripButton()
        Me.tscboDisplay = New System.Windows.Forms.ToolStripComboBox()
        Me.TabSnippets = New System.Windows.Forms.TabPage()
        Me.Splitter = New System.Windows.Forms.SplitContainer()
        Me.tvSnippets = New System.Windows.Forms.TreeView()
        Me.ilButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripSnippets = New System.Windows.Forms.ToolStrip()
        Me.tsbNewRootFolder = New System.Windows.Forms.ToolStripButton()
        Me.tsbNewSnippet = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbShareSnippet = New System.Windows.Forms.ToolStripButton()
        Me.rtbSnippet = New System.Windows.Forms.RichTextBox()
        Me.ToolStripFormat = New System.Windows.Forms.ToolStrip()
        Me.tsbBold = New System.Windows.Forms.ToolStripButton()
        Me.tsbItalic = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnderline = New System.Windows.Forms.ToolStripButton()
        Me.tsbColor = New System.Windows.Forms.ToolStripSplitButton()
        Me.tscbSize = New System.Windows.Forms.ToolStripComboBox()
        Me.tscbFont = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbInsertSnippet = New System.Windows.Forms.ToolStripButton()
        Me.TabBookmarks = New System.Windows.Forms.TabPage()
        Me.tvBookmarks = New System.Windows.Forms.TreeView()
        Me.ToolStripBookmarks = New System.Windows.Forms.ToolStrip()
        Me.tsbAddBookmark = New System.Windows.Forms.ToolStripButton()
        Me.tsbDeleteBookmark = New System.Windows.Forms.ToolStripButton()
        Me.TabMacroB = New System.Windows.Forms.TabPage()
        Me.MG_MacroB = New RalvoTor.MG_Macro_Debugger()
        Me.BGW = New System.ComponentModel.BackgroundWorker()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.mnuShowNameFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.tvCodeTree = New RalvoTor.SavableTreeView()
        Me.CodeBarTabs.SuspendLayout()
        Me.TabHistory.SuspendLayout()
        Me.rmbHistory.SuspendLayout()
        Me.TabNavigator.SuspendLayout()
        Me.rmbCodeBar.SuspendLayout()
        Me.ToolStripCodeTree.SuspendLayout()
        Me.TabSnippets.SuspendLayout()
        Me.Splitter.Panel1.SuspendLayout()
        Me.Splitter.Panel2.SuspendLayout()
        Me.Splitter.SuspendLayout()
        Me.ToolStripSnippets.SuspendLayout()
        Me.ToolStripFormat.SuspendLayout()
        Me.TabBookmarks.SuspendLayout()
        Me.ToolStripBookmarks.SuspendLayout()
        Me.TabMacroB.SuspendLayout()
        Me.SuspendLayout()
        '
        'CodeBarTabs
        '
        Me.CodeBarTabs.Controls.Add(Me.TabHistory)
        Me.CodeBarTabs.Controls.Add(Me.TabNavigator)
        Me.CodeBarTabs.Controls.Add(Me.TabSnippets)
        Me.CodeBarTabs.Controls.Add(Me.TabBookmarks)
        Me.CodeBarTabs.Controls.Add(Me.TabMacroB)
        Me.CodeBarTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CodeBarTabs.ImageList = Me.ilButtons
        Me.CodeBarTabs.ItemSize = New System.Drawing.Size(20, 20)
        Me.CodeBarTabs.Location = New System.Drawing.Point(0, 0)
        Me.CodeBarTabs.Name = "CodeBarTabs"
        Me.CodeBarTabs.Padding = New System.Drawing.Point(6, 5)
        Me.CodeBarTabs.SelectedIndex = 0
        Me.CodeBarTabs.ShowToolTips = True
        Me.CodeBarTabs.Size = New System.Drawing.Size(266, 489)
        Me.CodeBarTabs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.CodeBarTabs.TabIndex = 0
        '
        'TabHistory
        '
        Me.TabHistory.Controls.Add(Me.tvHistory)
        Me.TabHistory.ImageKey = "clock"
        Me.TabHistory.Location = New System.Drawing.Point(4, 24)
        Me.TabHistory.Name = "TabHistory"
        Me.TabHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHistory.Size = New System.Drawing.Size(258, 461)
        Me.TabHistory.TabIndex = 4
        Me.TabHistory.ToolTipText = "File history"
        Me.TabHistory.UseVisualStyleBackColor = True
        '
        'tvHistory
        '
        Me.tvHistory.ContextMenuStrip = Me.rmbHistory
        Me.tvHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvHistory.ImageIndex = 0
        Me.tvHistory.ImageList = Me.ilHistory
        Me.tvHistory.Indent = 19
        Me.tvHistory.Location = New System.Drawing.Point(3, 3)
        Me.tvHistory.Name = "tvHistory"
        TreeNode1.ImageIndex = 5
        TreeNode1.Name = "ndFavorites"
        TreeNode1.SelectedImageIndex = 5
        TreeNode1.Text = "Favorites"
        TreeNode2.ImageIndex = 1
        TreeNode2.Name = "ndToday"
        TreeNode2.SelectedImageIndex = 1
        TreeNode2.Text = "Today"
        TreeNode2.ToolTipText = "Files opened today"
        TreeNode3.ImageIndex = 2
        TreeNode3.Name = "ndYesterday"
        TreeNode3.SelectedImageIndex = 2
        TreeNode3.Text = "Yesterday"
        TreeNode3.ToolTipText = "Files opened yesterday"
        TreeNode4.ImageIndex = 3
        TreeNode4.Name = "ndLastWeek"
        TreeNode4.SelectedImageKey = "Calendar_Week"
        TreeNode4.Text = "Week"
        TreeNode4.ToolTipText = "Files opened within a week"
        TreeNode5.Name = "ndOlder"
        TreeNode5.Text = "Older"
        TreeNode5.ToolTipText = "Files opened earlier than last week"
        Me.tvHistory.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Me.tvHistory.SelectedImageIndex = 0
        Me.tvHistory.ShowNodeToolTips = True
        Me.tvHistory.Size = New System.Drawing.Size(252, 455)
        Me.tvHistory.TabIndex = 0
        '
        'rmbHistory
        '
        Me.rmbHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHistoryOpenFile, Me.mnuHistoryOpenFolder, Me.ToolStripSeparator4, Me.mnuAddToFavorites, Me.mnuRemoveFromFavorites, Me.ToolStripSeparator3, Me.mnuClearHistory, Me.mnuShowNameFirst})
        Me.rmbHistory.Name = "rmbHistory"
        Me.rmbHistory.Size = New System.Drawing.Size(199, 170)
        '
        'mnuHistoryOpenFile
        '
        Me.mnuHistoryOpenFile.Enabled = False
        Me.mnuHistoryOpenFile.Image = My.Resources.Resources.OpenDocument
        Me.mnuHistoryOpenFile.Name = "mnuHistoryOpenFile"
        Me.mnuHistoryOpenFile.Size = New System.Drawing.Size(198, 22)
        Me.mnuHistoryOpenFile.Text = "Open File"
        '
        'mnuHistoryOpenFolder
        '
        Me.mnuHistoryOpenFolder.Enabled = False
        Me.mnuHistoryOpenFolder.Image = My.Resources.Resources.OpenFolder
        Me.mnuHistoryOpenFolder.Name = "mnuHistoryOpenFolder"
        Me.mnuHistoryOpenFolder.Size = New System.Drawing.Size(198, 22)
        Me.mnuHistoryOpenFolder.Text = "Open Folder"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(195, 6)
        '
        'mnuAddToFavorites
        '
        Me.mnuAddToFavorites.Enabled = False
        Me.mnuAddToFavorites.Image = My.Resources.Resources.PushpinHS
        Me.mnuAddToFavorites.Name = "mnuAddToFavorites"
        Me.mnuAddToFavorites.Size = New System.Drawing.Size(198, 22)
        Me.mnuAddToFavorites.Text = "Add To Favorites"
        '
        'mnuRemoveFromFavorites
        '
        Me.mnuRemoveFromFavorites.Enabled = False
        Me.mnuRemoveFromFavorites.Image = My.Resources.Resources.RemovePushpin
        Me.mnuRemoveFromFavorites.Name = "mnuRemoveFromFavorites"
        Me.mnuRemoveFromFavorites.Size = New System.Drawing.Size(198, 22)
        Me.mnuRemoveFromFavorites.Text = "Remove From Favorites"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(195, 6)
        '
        'mnuClearHistory
        '
        Me.mnuClearHistory.Enabled = False
        Me.mnuClearHistory.Image = My.Resources.Resources.DeleteHS
        Me.mnuClearHistory.Name = "mnuClearHistory"
        Me.mnuClearHistory.Size = New System.Drawing.Size(198, 22)
        Me.mnuClearHistory.Text = "Clear"
        '
        'ilHistory
        '
        Me.ilHistory.ImageStream = CType(resources.GetObject("ilHistory.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilHistory.TransparentColor = System.Drawing.Color.Transparent
        Me.ilHistory.Images.SetKeyName(0, "Calendar_Empty")
        Me.ilHistory.Images.SetKeyName(1, "Calendar_Day")
        Me.ilHistory.Images.SetKeyName(2, "Calendar_Yesterday")
        Me.ilHistory.Images.SetKeyName(3, "Calendar_Week")
        Me.ilHistory.Images.SetKeyName(4, "Document")
        Me.ilHistory.Images.SetKeyName(5, "Pushpin.png")
        '
        'TabNavigator
        '
        Me.TabNavigator.Controls.Add(Me.tvCodeTree)
        Me.TabNavigator.Controls.Add(Me.ToolStripCodeTree)
        Me.TabNavigator.ImageKey = "EdgeTree"
        Me.TabNavigator.Location = New System.Drawing.Point(4, 24)
        Me.TabNavigator.Name = "TabNavigator"
        Me.TabNavigator.Padding = New System.Windows.Forms.Padding(1)
        Me.TabNavigator.Size = New System.Drawing.Size(258, 461)
        Me.TabNavigator.TabIndex = 0
        Me.TabNavigator.ToolTipText = "Navigator"
        Me.TabNavigator.UseVisualStyleBackColor = True
        '
        'rmbCodeBar
        '
        Me.rmbCodeBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExpandSimilar, Me.mnuCollapesSimilar})
        Me.rmbCodeBar.Name = "rmbCodeBar"
        Me.rmbCodeBar.Size = New System.Drawing.Size(159, 48)
        '
        'mnuExpandSimilar
        '
        Me.mnuExpandSimilar.Name = "mnuExpandSimilar"
        Me.mnuExpandSimilar.Size = New System.Drawing.Size(158, 22)
        Me.mnuExpandSimilar.Text = "Expand Similar"
        '
        'mnuCollapesSimilar
        '
        Me.mnuCollapesSimilar.Name = "mnuCollapesSimilar"
        Me.mnuCollapesSimilar.Size = New System.Drawing.Size(158, 22)
        Me.mnuCollapesSimilar.Text = "Collapse Similar"
        '
        'ilCodeTree
        '
        Me.ilCodeTree.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ilCodeTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilCodeTree.TransparentColor = System.Drawing.Color.Fuchsia
        '
        'ToolStripCodeTree
        '
        Me.ToolStripCodeTree.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripCodeTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscboCodeTree, Me.tsbRefreshCodeTree, Me.tsbCancelCodeTreeProcess, Me.tscboDisplay})
        Me.ToolStripCodeTree.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripCodeTree.Location = New System.Drawing.Point(1, 1)
        Me.ToolStripCodeTree.Name = "ToolStripCodeTree"
        Me.ToolStripCodeTree.Size = New System.Drawing.Size(256, 25)
        Me.ToolStripCodeTree.TabIndex = 1
        Me.ToolStripCodeTree.Text = "ToolStrip1"
        '
        'tscboCodeTree
        '
        Me.tscboCodeTree.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscboCodeTree.Margin = New System.Windows.Forms.Padding(2, 0, 1, 2)
        Me.tscboCodeTree.Name = "tscboCodeTree"
        Me.tscboCodeTree.Size = New System.Drawing.Size(100, 23)
        '
        'tsbRefreshCodeTree
        '
        Me.tsbRefreshCodeTree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRefreshCodeTree.Image = CType(resources.GetObject("tsbRefreshCodeTree.Image"), System.Drawing.Image)
        Me.tsbRefreshCodeTree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefreshCodeTree.Name = "tsbRefreshCodeTree"
        Me.tsbRefreshCodeTree.Size = New System.Drawing.Size(23, 22)
        Me.tsbRefreshCodeTree.Text = "Refresh"
        Me.tsbRefreshCodeTree.ToolTipText = "Refresh Explorer"
        '
        'tsbCancelCodeTreeProcess
        '
        Me.tsbCancelCodeTreeProcess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCancelCodeTreeProcess.Enabled = False
        Me.tsbCancelCodeTreeProcess.Image = CType(resources.GetObject("tsbCancelCodeTreeProcess.Image"), System.Drawing.Image)
        Me.tsbCancelCodeTreeProcess.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCancelCodeTreeProcess.Name = "tsbCancelCodeTreeProcess"
        Me.tsbCancelCodeTreeProcess.Size = New System.Drawing.Size(23, 22)
        Me.tsbCancelCodeTreeProcess.Text = "Cancel"
        '
        'tscboDisplay
        '
        Me.tscboDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscboDisplay.Name = "tscboDisplay"
        Me.tscboDisplay.Size = New System.Drawing.Size(75, 25)
        '
        'TabSnippets
        '
        Me.TabSnippets.Controls.Add(Me.Splitter)
        Me.TabSnippets.ImageKey = "Snippet"
        Me.TabSnippets.Location = New System.Drawing.Point(4, 24)
        Me.TabSnippets.Name = "TabSnippets"
        Me.TabSnippets.Padding = New System.Windows.Forms.Padding(1)
        Me.TabSnippets.Size = New System.Drawing.Size(258, 461)
        Me.TabSnippets.TabIndex = 1
        Me.TabSnippets.ToolTipText = "Snippets"
        Me.TabSnippets.UseVisualStyleBackColor = True
        '
        'Splitter
        '
        Me.Splitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Splitter.Location = New System.Drawing.Point(1, 1)
        Me.Splitter.Name = "Splitter"
        Me.Splitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'Splitter.Panel1
        '
        Me.Splitter.Panel1.Controls.Add(Me.tvSnippets)
        Me.Splitter.Panel1.Controls.Add(Me.ToolStripSnippets)
        '
        'Splitter.Panel2
        '
        Me.Splitter.Panel2.Controls.Add(Me.rtbSnippet)
        Me.Splitter.Panel2.Controls.Add(Me.ToolStripFormat)
        Me.Splitter.Size = New System.Drawing.Size(256, 459)
        Me.Splitter.SplitterDistance = 263
        Me.Splitter.TabIndex = 35
        '
        'tvSnippets
        '
        Me.tvSnippets.AllowDrop = True
        Me.tvSnippets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvSnippets.HideSelection = False
        Me.tvSnippets.ImageKey = "Favorites"
        Me.tvSnippets.ImageList = Me.ilButtons
        Me.tvSnippets.Indent = 19
        Me.tvSnippets.LabelEdit = True
        Me.tvSnippets.Location = New System.Drawing.Point(0, 25)
        Me.tvSnippets.Name = "tvSnippets"
        Me.tvSnippets.SelectedImageIndex = 1
        Me.tvSnippets.Size = New System.Drawing.Size(255, 238)
        Me.tvSnippets.TabIndex = 36
        '
        'ilButtons
        '
        Me.ilButtons.ImageStream = CType(resources.GetObject("ilButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilButtons.Images.SetKeyName(0, "Favorites")
        Me.ilButtons.Images.SetKeyName(1, "Snippet")
        Me.ilButtons.Images.SetKeyName(2, "EdgeTree")
        Me.ilButtons.Images.SetKeyName(3, "Reload")
        Me.ilButtons.Images.SetKeyName(4, "Dirty")
        Me.ilButtons.Images.SetKeyName(5, "Bookmark")
        Me.ilButtons.Images.SetKeyName(6, "InsertSnippet")
        Me.ilButtons.Images.SetKeyName(7, "clock")
        Me.ilButtons.Images.SetKeyName(8, "pageNumberHS.png")
        Me.ilButtons.Images.SetKeyName(9, "Flag_blue")
        '
        'ToolStripSnippets
        '
        Me.ToolStripSnippets.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripSnippets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNewRootFolder, Me.tsbNewSnippet, Me.ToolStripSeparator1, Me.tsbDelete, Me.tsbShareSnippet})
        Me.ToolStripSnippets.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripSnippets.Name = "ToolStripSnippets"
        Me.ToolStripSnippets.Size = New System.Drawing.Size(256, 25)
        Me.ToolStripSnippets.TabIndex = 37
        '
        'tsbNewRootFolder
        '
        Me.tsbNewRootFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNewRootFolder.Image = CType(resources.GetObject("tsbNewRootFolder.Image"), System.Drawing.Image)
        Me.tsbNewRootFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNewRootFolder.Name = "tsbNewRootFolder"
        Me.tsbNewRootFolder.Size = New System.Drawing.Size(23, 22)
        Me.tsbNewRootFolder.Text = "New Folder"
        Me.tsbNewRootFolder.ToolTipText = "Create a new folder"
        '
        'tsbNewSnippet
        '
        Me.tsbNewSnippet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNewSnippet.Enabled = False
        Me.tsbNewSnippet.Image = CType(resources.GetObject("tsbNewSnippet.Image"), System.Drawing.Image)
        Me.tsbNewSnippet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNewSnippet.Name = "tsbNewSnippet"
        Me.tsbNewSnippet.Size = New System.Drawing.Size(23, 22)
        Me.tsbNewSnippet.Text = "New Snippet"
        Me.tsbNewSnippet.ToolTipText = "Create a new snippet"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Enabled = False
        Me.tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"), System.Drawing.Image)
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(23, 22)
        Me.tsbDelete.Text = "Delete"
        Me.tsbDelete.ToolTipText = "Delete selected snippet"
        '
        'tsbShareSnippet
        '
        Me.tsbShareSnippet.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbShareSnippet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShareSnippet.Image = CType(resources.GetObject("tsbShareSnippet.Image"), System.Drawing.Image)
        Me.tsbShareSnippet.Name = "tsbShareSnippet"
        Me.tsbShareSnippet.Size = New System.Drawing.Size(23, 22)
        Me.tsbShareSnippet.Text = "Share"
        Me.tsbShareSnippet.ToolTipText = "Share files with community"
        '
        'rtbSnippet
        '
        Me.rtbSnippet.DetectUrls = False
        Me.rtbSnippet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbSnippet.EnableAutoDragDrop = True
        Me.rtbSnippet.HideSelection = False
        Me.rtbSnippet.Location = New System.Drawing.Point(0, 46)
        Me.rtbSnippet.Name = "rtbSnippet"
        Me.rtbSnippet.Size = New System.Drawing.Size(256, 146)
        Me.rtbSnippet.TabIndex = 38
        Me.rtbSnippet.Text = ""
        '
        'ToolStripFormat
        '
        Me.ToolStripFormat.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripFormat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbBold, Me.tsbItalic, Me.tsbUnderline, Me.tsbColor, Me.tscbSize, Me.tscbFont, Me.tsbInsertSnippet})
        Me.ToolStripFormat.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripFormat.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripFormat.Name = "ToolStripFormat"
        Me.ToolStripFormat.Size = New System.Drawing.Size(256, 46)
        Me.ToolStripFormat.TabIndex = 39
        '
        'tsbBold
        '
        Me.tsbBold.CheckOnClick = True
        Me.tsbBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBold.Image = CType(resources.GetObject("tsbBold.Image"), System.Drawing.Image)
        Me.tsbBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBold.Name = "tsbBold"
        Me.tsbBold.Size = New System.Drawing.Size(23, 20)
        '
        'tsbItalic
        '
        Me.tsbItalic.CheckOnClick = True
        Me.tsbItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbItalic.Image = CType(resources.GetObject("tsbItalic.Image"), System.Drawing.Image)
        Me.tsbItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbItalic.Name = "tsbItalic"
        Me.tsbItalic.Size = New System.Drawing.Size(23, 20)
        '
        'tsbUnderline
        '
        Me.tsbUnderline.CheckOnClick = True
        Me.tsbUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUnderline.Image = CType(resources.GetObject("tsbUnderline.Image"), System.Drawing.Image)
        Me.tsbUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnderline.Name = "tsbUnderline"
        Me.tsbUnderline.Size = New System.Drawing.Size(23, 20)
        '
        'tsbColor
        '
        Me.tsbColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbColor.Image = CType(resources.GetObject("tsbColor.Image"), System.Drawing.Image)
        Me.tsbColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbColor.Name = "tsbColor"
        Me.tsbColor.Size = New System.Drawing.Size(32, 20)
        Me.tsbColor.Text = "Black"
        '
        'tscbSize
        '
        Me.tscbSize.AutoSize = False
        Me.tscbSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbSize.DropDownWidth = 50
        Me.tscbSize.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24"})
        Me.tscbSize.MaxDropDownItems = 16
        Me.tscbSize.Name = "tscbSize"
        Me.tscbSize.Size = New System.Drawing.Size(40, 23)
        '
        'tscbFont
        '
        Me.tscbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbFont.MaxDropDownItems = 16
        Me.tscbFont.Name = "tscbFont"
        Me.tscbFont.Size = New System.Drawing.Size(121, 23)
        '
        'tsbInsertSnippet
        '
        Me.tsbInsertSnippet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbInsertSnippet.Image = CType(resources.GetObject("tsbInsertSnippet.Image"), System.Drawing.Image)
        Me.tsbInsertSnippet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInsertSnippet.Name = "tsbInsertSnippet"
        Me.tsbInsertSnippet.Size = New System.Drawing.Size(23, 20)
        Me.tsbInsertSnippet.Text = "Insert Snippet"
        '
        'TabBookmarks
        '
        Me.TabBookmarks.Controls.Add(Me.tvBookmarks)
        Me.TabBookmarks.Controls.Add(Me.ToolStripBookmarks)
        Me.TabBookmarks.ImageKey = "Flag_blue"
        Me.TabBookmarks.Location = New System.Drawing.Point(4, 24)
        Me.TabBookmarks.Name = "TabBookmarks"
        Me.TabBookmarks.Padding = New System.Windows.Forms.Padding(1)
        Me.TabBookmarks.Size = New System.Drawing.Size(258, 461)
        Me.TabBookmarks.TabIndex = 2
        Me.TabBookmarks.ToolTipText = "Bookmarks"
        Me.TabBookmarks.UseVisualStyleBackColor = True
        '
        'tvBookmarks
        '
        Me.tvBookmarks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvBookmarks.ImageKey = "Bookmark"
        Me.tvBookmarks.ImageList = Me.ilButtons
        Me.tvBookmarks.LabelEdit = True
        Me.tvBookmarks.Location = New System.Drawing.Point(1, 26)
        Me.tvBookmarks.Name = "tvBookmarks"
        Me.tvBookmarks.SelectedImageKey = "Bookmark"
        Me.tvBookmarks.ShowLines = False
        Me.tvBookmarks.ShowPlusMinus = False
        Me.tvBookmarks.ShowRootLines = False
        Me.tvBookmarks.Size = New System.Drawing.Size(256, 434)
        Me.tvBookmarks.TabIndex = 0
        '
        'ToolStripBookmarks
        '
        Me.ToolStripBookmarks.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripBookmarks.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddBookmark, Me.tsbDeleteBookmark})
        Me.ToolStripBookmarks.Location = New System.Drawing.Point(1, 1)
        Me.ToolStripBookmarks.Name = "ToolStripBookmarks"
        Me.ToolStripBookmarks.Size = New System.Drawing.Size(256, 25)
        Me.ToolStripBookmarks.TabIndex = 39
        '
        'tsbAddBookmark
        '
        Me.tsbAddBookmark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddBookmark.Image = CType(resources.GetObject("tsbAddBookmark.Image"), System.Drawing.Image)
        Me.tsbAddBookmark.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddBookmark.Name = "tsbAddBookmark"
        Me.tsbAddBookmark.Size = New System.Drawing.Size(23, 22)
        Me.tsbAddBookmark.Text = "New Bookmark"
        Me.tsbAddBookmark.ToolTipText = "Create a new bookmark"
        '
        'tsbDeleteBookmark
        '
        Me.tsbDeleteBookmark.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDeleteBookmark.Image = CType(resources.GetObject("tsbDeleteBookmark.Image"), System.Drawing.Image)
        Me.tsbDeleteBookmark.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDeleteBookmark.Name = "tsbDeleteBookmark"
        Me.tsbDeleteBookmark.Size = New System.Drawing.Size(23, 22)
        Me.tsbDeleteBookmark.Text = "Delete"
        Me.tsbDeleteBookmark.ToolTipText = "Delete selected bookmark [+ SHIFT] Delete all"
        '
        'TabMacroB
        '
        Me.TabMacroB.Controls.Add(Me.MG_MacroB)
        Me.TabMacroB.ImageKey = "pageNumberHS.png"
        Me.TabMacroB.Location = New System.Drawing.Point(4, 24)
        Me.TabMacroB.Name = "TabMacroB"
        Me.TabMacroB.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMacroB.Size = New System.Drawing.Size(258, 461)
        Me.TabMacroB.TabIndex = 3
        Me.TabMacroB.ToolTipText = "Macro B"
        Me.TabMacroB.UseVisualStyleBackColor = True
        '
        'MG_MacroB
        '
        Me.MG_MacroB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MG_MacroB.ConfigurationFolder = Nothing
        Me.MG_MacroB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MG_MacroB.EmitComments = False
        Me.MG_MacroB.EmitSequenceNumbers = False
        Me.MG_MacroB.ImagesFolder = Nothing
        Me.MG_MacroB.Location = New System.Drawing.Point(3, 3)
        Me.MG_MacroB.Margin = New System.Windows.Forms.Padding(4)
        Me.MG_MacroB.MaxStackDepth = 1024
        Me.MG_MacroB.Name = "MG_MacroB"
        Me.MG_MacroB.NumberFormat = "##0.0####"
        Me.MG_MacroB.ShowAddresses = False
        Me.MG_MacroB.ShowSequenceNumbers = False
        Me.MG_MacroB.ShowSystem = False
        Me.MG_MacroB.Size = New System.Drawing.Size(252, 455)
        Me.MG_MacroB.TabIndex = 0
        '
        'BGW
        '
        Me.BGW.WorkerReportsProgress = True
        Me.BGW.WorkerSupportsCancellation = True
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "New Folder"
        Me.ToolStripButton1.ToolTipText = "Create a new folder"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "New Snippet"
        Me.ToolStripButton2.ToolTipText = "Create a new snippet"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Enabled = False
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "Delete"
        Me.ToolStripButton3.ToolTipText = "Delete selected snippet"
        '
        'mnuShowNameFirst
        '
        Me.mnuShowNameFirst.Checked = True
        Me.mnuShowNameFirst.CheckOnClick = True
        Me.mnuShowNameFirst.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuShowNameFirst.Name = "mnuShowNameFirst"
        Me.mnuShowNameFirst.Size = New System.Drawing.Size(198, 22)
        Me.mnuShowNameFirst.Text = "Name First"
        '
        'tvCodeTree
        '
        Me.tvCodeTree.ContextMenuStrip = Me.rmbCodeBar
        Me.tvCodeTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvCodeTree.ImageIndex = 0
        Me.tvCodeTree.ImageList = Me.ilCodeTree
        Me.tvCodeTree.Location = New System.Drawing.Point(1, 26)
        Me.tvCodeTree.Name = "tvCodeTree"
        Me.tvCodeTree.SelectedImageIndex = 0
        Me.tvCodeTree.Size = New System.Drawing.Size(256, 434)
        Me.tvCodeTree.TabIndex = 0
        '
        'MG_CodeBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CodeBarTabs)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "MG_CodeBar"
        Me.Size = New System.Drawing.Size(266, 489)
        Me.CodeBarTabs.ResumeLayout(False)
        Me.TabHistory.ResumeLayout(False)
        Me.rmbHistory.ResumeLayout(False)
        Me.TabNavigator.ResumeLayout(False)
        Me.TabNavigator.PerformLayout()
        Me.rmbCodeBar.ResumeLayout(False)
        Me.ToolStripCodeTree.ResumeLayout(False)
        Me.ToolStripCodeTree.PerformLayout()
        Me.TabSnippets.ResumeLayout(False)
        Me.Splitter.Panel1.ResumeLayout(False)
        Me.Splitter.Panel1.PerformLayout()
        Me.Splitter.Panel2.ResumeLayout(False)
        Me.Splitter.Panel2.PerformLayout()
        Me.Splitter.ResumeLayout(False)
        Me.ToolStripSnippets.ResumeLayout(False)
        Me.ToolStripSnippets.PerformLayout()
        Me.ToolStripFormat.ResumeLayout(False)
        Me.ToolStripFormat.PerformLayout()
        Me.TabBookmarks.ResumeLayout(False)
        Me.TabBookmarks.PerformLayout()
        Me.ToolStripBookmarks.ResumeLayout(False)
        Me.ToolStripBookmarks.PerformLayout()
        Me.TabMacroB.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvCodeTree As RalvoTor.SavableTreeView
    Friend WithEvents ilButtons As System.Windows.Forms.ImageList
    Friend WithEvents Splitter As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripSnippets As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbNewSnippet As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tvSnippets As System.Windows.Forms.TreeView
    Friend WithEvents ToolStripCodeTree As System.Windows.Forms.ToolStrip
    Friend WithEvents tscboCodeTree As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ilCodeTree As System.Windows.Forms.ImageList
    Friend WithEvents tsbRefreshCodeTree As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNewRootFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripFormat As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbBold As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbItalic As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbColor As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tscbSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscbFont As System.Windows.Forms.ToolStripComboBox
    Private WithEvents BGW As System.ComponentModel.BackgroundWorker
    Friend WithEvents tvBookmarks As System.Windows.Forms.TreeView
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbInsertSnippet As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBookmarks As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAddBookmark As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDeleteBookmark As System.Windows.Forms.ToolStripButton
    Public WithEvents CodeBarTabs As System.Windows.Forms.TabControl
    Public WithEvents TabNavigator As System.Windows.Forms.TabPage
    Public WithEvents TabSnippets As System.Windows.Forms.TabPage
    Public WithEvents TabBookmarks As System.Windows.Forms.TabPage
    Friend WithEvents tsbShareSnippet As System.Windows.Forms.ToolStripButton
    Friend WithEvents rtbSnippet As System.Windows.Forms.RichTextBox
    Friend WithEvents tscboDisplay As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents rmbCodeBar As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuExpandSimilar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCollapesSimilar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tvHistory As System.Windows.Forms.TreeView
    Friend WithEvents ilHistory As System.Windows.Forms.ImageList
    Friend WithEvents rmbHistory As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuHistoryOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHistoryOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MG_MacroB As RalvoTor.MG_Macro_Debugger
    Public WithEvents TabHistory As System.Windows.Forms.TabPage
    Public WithEvents TabMacroB As System.Windows.Forms.TabPage
    Friend WithEvents tsbCancelCodeTreeProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuClearHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddToFavorites As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveFromFavorites As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowNameFirst As System.Windows.Forms.ToolStripMenuItem

End Class
