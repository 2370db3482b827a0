Partial Class frmApp
    Inherits System.Windows.Forms.Form
    Implements DiscrimSDK.IDiscrimApp

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApp))
        Me.MDImenu = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReload = New System.Windows.Forms.ToolStripMenuItem()
        Me.barFile1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.barFile2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.barFile3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.barFile4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecentFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.beginMRU = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBackups = New System.Windows.Forms.ToolStripMenuItem()
        Me.barFile5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSendTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.bar4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCutLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCutToEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPasteLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.bar5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.bar8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddBookmark = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveBookmark = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNextBookmark = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveAllBookmarks = New System.Windows.Forms.ToolStripMenuItem()
        Me.barEdit4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUpperCase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCodeBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigator = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSnippets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBookmarks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMacroParser = New System.Windows.Forms.ToolStripMenuItem()
        Me.barView1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuScrollSync = New System.Windows.Forms.ToolStripMenuItem()
        Me.barView2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuickPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.barView3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCodes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModes = New System.Windows.Forms.ToolStripMenuItem()
        Me.barView4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainToolBarVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserToolBarVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStatusBarVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuickFindBarVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScheme = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.barTools1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddSpaces = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveSpaces = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOperate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRenumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCompare = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJunkFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.barTool2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMacro = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMacroProccs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRunFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResetMacro = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPlugIns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTileCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTileVert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTileHoriz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.barHelp1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLicense = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAlert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAboutDiscriminator = New System.Windows.Forms.ToolStripMenuItem()
        Me.barHelp2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWebSite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProgramUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripPanelTop = New System.Windows.Forms.ToolStripPanel()
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip()
        Me.rmbToolbars = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripQuickFind = New System.Windows.Forms.ToolStrip()
        Me.tstbQuickFind = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbQuickNavBack = New System.Windows.Forms.ToolStripButton()
        Me.tsbQuickNavForward = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPanelLeft = New System.Windows.Forms.ToolStripPanel()
        Me.ToolStripPanelRight = New System.Windows.Forms.ToolStripPanel()
        Me.ToolStripUser = New System.Windows.Forms.ToolStrip()
        Me.ToolStripPanelBottom = New System.Windows.Forms.ToolStripPanel()
        Me.ImageListMain = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblLineNumber = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statBar = New System.Windows.Forms.StatusStrip()
        Me.lblSpringer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblBytes = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblLargeFileWarning = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCAPS = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblOVR = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblNUM = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsbZoom = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbZoom400 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbZoom200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbZoom150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbZoom125 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbZoom75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbZoom50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Splitter = New System.Windows.Forms.Splitter()
        Me.ToolStripPanelInside = New System.Windows.Forms.ToolStripPanel()
        Me.rmbEditor = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CodeBar = New MG_CodeBar()
        Me.DiscrimHelp = New DiscrimHelp(Me.components)
        Me.MDImenu.SuspendLayout()
        Me.ToolStripPanelTop.SuspendLayout()
        Me.rmbToolbars.SuspendLayout()
        Me.ToolStripQuickFind.SuspendLayout()
        Me.ToolStripPanelRight.SuspendLayout()
        Me.statBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'MDImenu
        '
        Me.MDImenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuScheme, Me.mnuTools, Me.mnuWindow, Me.mnuHelpMenu})
        Me.MDImenu.Location = New System.Drawing.Point(0, 0)
        Me.MDImenu.Name = "MDImenu"
        Me.MDImenu.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MDImenu.Size = New System.Drawing.Size(815, 28)
        Me.MDImenu.TabIndex = 5
        Me.MDImenu.Text = "MenuStrip"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuReload, Me.barFile1, Me.mnuClose, Me.barFile2, Me.mnuSave, Me.mnuSaveAll, Me.mnuSaveAs, Me.barFile3, Me.mnuPrint, Me.mnuPrintSetup, Me.barFile4, Me.mnuRecentFiles, Me.beginMRU, Me.mnuBackups, Me.barFile5, Me.mnuSendTo, Me.ToolStripSeparator2, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(221, 24)
        Me.mnuNew.Text = "&New"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpen.Size = New System.Drawing.Size(221, 24)
        Me.mnuOpen.Text = "&Open..."
        '
        'mnuReload
        '
        Me.mnuReload.Name = "mnuReload"
        Me.mnuReload.Size = New System.Drawing.Size(221, 24)
        Me.mnuReload.Text = "&Reload"
        '
        'barFile1
        '
        Me.barFile1.Name = "barFile1"
        Me.barFile1.Size = New System.Drawing.Size(218, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(221, 24)
        Me.mnuClose.Text = "&Close"
        '
        'barFile2
        '
        Me.barFile2.Name = "barFile2"
        Me.barFile2.Size = New System.Drawing.Size(218, 6)
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(221, 24)
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveAll
        '
        Me.mnuSaveAll.Name = "mnuSaveAll"
        Me.mnuSaveAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSaveAll.Size = New System.Drawing.Size(221, 24)
        Me.mnuSaveAll.Text = "Save A&ll"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(221, 24)
        Me.mnuSaveAs.Text = "Save &As..."
        '
        'barFile3
        '
        Me.barFile3.Name = "barFile3"
        Me.barFile3.Size = New System.Drawing.Size(218, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrint.Size = New System.Drawing.Size(221, 24)
        Me.mnuPrint.Text = "&Print..."
        '
        'mnuPrintSetup
        '
        Me.mnuPrintSetup.Name = "mnuPrintSetup"
        Me.mnuPrintSetup.Size = New System.Drawing.Size(221, 24)
        Me.mnuPrintSetup.Text = "Print Setup..."
        '
        'barFile4
        '
        Me.barFile4.Name = "barFile4"
        Me.barFile4.Size = New System.Drawing.Size(218, 6)
        '
        'mnuRecentFiles
        '
        Me.mnuRecentFiles.Name = "mnuRecentFiles"
        Me.mnuRecentFiles.Size = New System.Drawing.Size(221, 24)
        Me.mnuRecentFiles.Text = "&Recent Files"
        '
        'beginMRU
        '
        Me.beginMRU.Name = "beginMRU"
        Me.beginMRU.Size = New System.Drawing.Size(218, 6)
        '
        'mnuBackups
        '
        Me.mnuBackups.Name = "mnuBackups"
        Me.mnuBackups.Size = New System.Drawing.Size(221, 24)
        Me.mnuBackups.Text = "&Backups..."
        '
        'barFile5
        '
        Me.barFile5.Name = "barFile5"
        Me.barFile5.Size = New System.Drawing.Size(218, 6)
        '
        'mnuSendTo
        '
        Me.mnuSendTo.Name = "mnuSendTo"
        Me.mnuSendTo.Size = New System.Drawing.Size(221, 24)
        Me.mnuSendTo.Text = "Send &To"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(218, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(221, 24)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.mnuRedo, Me.bar4, Me.mnuCut, Me.mnuCutLine, Me.mnuCutToEnd, Me.mnuCopy, Me.mnuPaste, Me.mnuPasteLine, Me.mnuSelectAll, Me.bar5, Me.mnuFind, Me.mnuFindNext, Me.mnuReplace, Me.bar8, Me.mnuAddBookmark, Me.mnuRemoveBookmark, Me.mnuNextBookmark, Me.mnuRemoveAllBookmarks, Me.barEdit4, Me.mnuUpperCase})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuUndo
        '
        Me.mnuUndo.Enabled = False
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(260, 24)
        Me.mnuUndo.Text = "&Undo "
        '
        'mnuRedo
        '
        Me.mnuRedo.Enabled = False
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.mnuRedo.Size = New System.Drawing.Size(260, 24)
        Me.mnuRedo.Text = "&Redo"
        '
        'bar4
        '
        Me.bar4.Name = "bar4"
        Me.bar4.Size = New System.Drawing.Size(257, 6)
        '
        'mnuCut
        '
        Me.mnuCut.Enabled = False
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCut.Size = New System.Drawing.Size(260, 24)
        Me.mnuCut.Text = "Cu&t "
        '
        'mnuCutLine
        '
        Me.mnuCutLine.Name = "mnuCutLine"
        Me.mnuCutLine.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuCutLine.Size = New System.Drawing.Size(260, 24)
        Me.mnuCutLine.Text = "Cut &Line"
        '
        'mnuCutToEnd
        '
        Me.mnuCutToEnd.Name = "mnuCutToEnd"
        Me.mnuCutToEnd.Size = New System.Drawing.Size(260, 24)
        Me.mnuCutToEnd.Text = "Cut To &End"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(260, 24)
        Me.mnuCopy.Text = "&Copy "
        '
        'mnuPaste
        '
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPaste.Size = New System.Drawing.Size(260, 24)
        Me.mnuPaste.Text = "&Paste "
        '
        'mnuPasteLine
        '
        Me.mnuPasteLine.Enabled = False
        Me.mnuPasteLine.Name = "mnuPasteLine"
        Me.mnuPasteLine.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuPasteLine.Size = New System.Drawing.Size(260, 24)
        Me.mnuPasteLine.Text = "Paste L&ine"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(260, 24)
        Me.mnuSelectAll.Text = "Select &All"
        '
        'bar5
        '
        Me.bar5.Name = "bar5"
        Me.bar5.Size = New System.Drawing.Size(257, 6)
        '
        'mnuFind
        '
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFind.Size = New System.Drawing.Size(260, 24)
        Me.mnuFind.Text = "&Find and Replace..."
        '
        'mnuFindNext
        '
        Me.mnuFindNext.Name = "mnuFindNext"
        Me.mnuFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuFindNext.Size = New System.Drawing.Size(260, 24)
        Me.mnuFindNext.Text = "Find &Next"
        '
        'mnuReplace
        '
        Me.mnuReplace.Name = "mnuReplace"
        Me.mnuReplace.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuReplace.Size = New System.Drawing.Size(260, 24)
        Me.mnuReplace.Text = "&Replace"
        '
        'bar8
        '
        Me.bar8.Name = "bar8"
        Me.bar8.Size = New System.Drawing.Size(257, 6)
        '
        'mnuAddBookmark
        '
        Me.mnuAddBookmark.Name = "mnuAddBookmark"
        Me.mnuAddBookmark.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuAddBookmark.Size = New System.Drawing.Size(260, 24)
        Me.mnuAddBookmark.Text = "Add &Bookmark"
        '
        'mnuRemoveBookmark
        '
        Me.mnuRemoveBookmark.Name = "mnuRemoveBookmark"
        Me.mnuRemoveBookmark.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuRemoveBookmark.Size = New System.Drawing.Size(260, 24)
        Me.mnuRemoveBookmark.Text = "&Remove Bookmark"
        '
        'mnuNextBookmark
        '
        Me.mnuNextBookmark.Name = "mnuNextBookmark"
        Me.mnuNextBookmark.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuNextBookmark.Size = New System.Drawing.Size(260, 24)
        Me.mnuNextBookmark.Text = "&Next Bookmark"
        '
        'mnuRemoveAllBookmarks
        '
        Me.mnuRemoveAllBookmarks.Name = "mnuRemoveAllBookmarks"
        Me.mnuRemoveAllBookmarks.Size = New System.Drawing.Size(260, 24)
        Me.mnuRemoveAllBookmarks.Text = "Remove All Boo&kmarks"
        '
        'barEdit4
        '
        Me.barEdit4.Name = "barEdit4"
        Me.barEdit4.Size = New System.Drawing.Size(257, 6)
        '
        'mnuUpperCase
        '
        Me.mnuUpperCase.Name = "mnuUpperCase"
        Me.mnuUpperCase.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuUpperCase.Size = New System.Drawing.Size(260, 24)
        Me.mnuUpperCase.Text = "Upper &Case"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCodeBar, Me.mnuShowTabs, Me.barView1, Me.mnuScrollSync, Me.barView2, Me.mnuPlot, Me.mnuQuickPlot, Me.barView3, Me.mnuCodes, Me.mnuModes, Me.barView4, Me.mnuMainToolBarVisible, Me.mnuUserToolBarVisible, Me.mnuStatusBarVisible, Me.mnuQuickFindBarVisible})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "&View"
        '
        'mnuCodeBar
        '
        Me.mnuCodeBar.Checked = True
        Me.mnuCodeBar.CheckOnClick = True
        Me.mnuCodeBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuCodeBar.Name = "mnuCodeBar"
        Me.mnuCodeBar.Size = New System.Drawing.Size(167, 24)
        Me.mnuCodeBar.Text = "&CodeBar"
        '
        'mnuShowTabs
        '
        Me.mnuShowTabs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHistory, Me.mnuNavigator, Me.mnuSnippets, Me.mnuBookmarks, Me.mnuMacroParser})
        Me.mnuShowTabs.Name = "mnuShowTabs"
        Me.mnuShowTabs.Size = New System.Drawing.Size(167, 24)
        Me.mnuShowTabs.Text = "Show Tabs"
        '
        'mnuHistory
        '
        Me.mnuHistory.Name = "mnuHistory"
        Me.mnuHistory.Size = New System.Drawing.Size(164, 24)
        Me.mnuHistory.Text = "&History"
        Me.mnuHistory.ToolTipText = "Show History"
        '
        'mnuNavigator
        '
        Me.mnuNavigator.Name = "mnuNavigator"
        Me.mnuNavigator.Size = New System.Drawing.Size(164, 24)
        Me.mnuNavigator.Text = "&Navigator"
        Me.mnuNavigator.ToolTipText = "Show Navigator"
        '
        'mnuSnippets
        '
        Me.mnuSnippets.Name = "mnuSnippets"
        Me.mnuSnippets.Size = New System.Drawing.Size(164, 24)
        Me.mnuSnippets.Text = "S&nippets"
        Me.mnuSnippets.ToolTipText = "Show Snippets"
        '
        'mnuBookmarks
        '
        Me.mnuBookmarks.Name = "mnuBookmarks"
        Me.mnuBookmarks.Size = New System.Drawing.Size(164, 24)
        Me.mnuBookmarks.Text = "&Bookmarks"
        Me.mnuBookmarks.ToolTipText = "Show Bookmarks"
        '
        'mnuMacroParser
        '
        Me.mnuMacroParser.Name = "mnuMacroParser"
        Me.mnuMacroParser.Size = New System.Drawing.Size(164, 24)
        Me.mnuMacroParser.Text = "Macro &Parser"
        '
        'barView1
        '
        Me.barView1.Name = "barView1"
        Me.barView1.Size = New System.Drawing.Size(164, 6)
        '
        'mnuScrollSync
        '
        Me.mnuScrollSync.CheckOnClick = True
        Me.mnuScrollSync.Name = "mnuScrollSync"
        Me.mnuScrollSync.Size = New System.Drawing.Size(167, 24)
        Me.mnuScrollSync.Text = "Scroll &Sync"
        '
        'barView2
        '
        Me.barView2.Name = "barView2"
        Me.barView2.Size = New System.Drawing.Size(164, 6)
        '
        'mnuPlot
        '
        Me.mnuPlot.CheckOnClick = True
        Me.mnuPlot.Name = "mnuPlot"
        Me.mnuPlot.Size = New System.Drawing.Size(167, 24)
        Me.mnuPlot.Text = "&Plot"
        '
        'mnuQuickPlot
        '
        Me.mnuQuickPlot.CheckOnClick = True
        Me.mnuQuickPlot.Name = "mnuQuickPlot"
        Me.mnuQuickPlot.Size = New System.Drawing.Size(167, 24)
        Me.mnuQuickPlot.Text = "&Quick Plot"
        '
        'barView3
        '
        Me.barView3.Name = "barView3"
        Me.barView3.Size = New System.Drawing.Size(164, 6)
        '
        'mnuCodes
        '
        Me.mnuCodes.Name = "mnuCodes"
        Me.mnuCodes.Size = New System.Drawing.Size(167, 24)
        Me.mnuCodes.Text = "By &Codes"
        '
        'mnuModes
        '
        Me.mnuModes.Name = "mnuModes"
        Me.mnuModes.Size = New System.Drawing.Size(167, 24)
        Me.mnuModes.Text = "By &Modes"
        '
        'barView4
        '
        Me.barView4.Name = "barView4"
        Me.barView4.Size = New System.Drawing.Size(164, 6)
        '
        'mnuMainToolBarVisible
        '
        Me.mnuMainToolBarVisible.Checked = True
        Me.mnuMainToolBarVisible.CheckOnClick = True
        Me.mnuMainToolBarVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMainToolBarVisible.Name = "mnuMainToolBarVisible"
        Me.mnuMainToolBarVisible.Size = New System.Drawing.Size(167, 24)
        Me.mnuMainToolBarVisible.Text = "M&ain Toolbar"
        '
        'mnuUserToolBarVisible
        '
        Me.mnuUserToolBarVisible.Checked = True
        Me.mnuUserToolBarVisible.CheckOnClick = True
        Me.mnuUserToolBarVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuUserToolBarVisible.Name = "mnuUserToolBarVisible"
        Me.mnuUserToolBarVisible.Size = New System.Drawing.Size(167, 24)
        Me.mnuUserToolBarVisible.Text = "&User Toolbar"
        '
        'mnuStatusBarVisible
        '
        Me.mnuStatusBarVisible.Checked = True
        Me.mnuStatusBarVisible.CheckOnClick = True
        Me.mnuStatusBarVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuStatusBarVisible.Name = "mnuStatusBarVisible"
        Me.mnuStatusBarVisible.Size = New System.Drawing.Size(167, 24)
        Me.mnuStatusBarVisible.Text = "&Status Bar"
        '
        'mnuQuickFindBarVisible
        '
        Me.mnuQuickFindBarVisible.Checked = True
        Me.mnuQuickFindBarVisible.CheckOnClick = True
        Me.mnuQuickFindBarVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuQuickFindBarVisible.Name = "mnuQuickFindBarVisible"
        Me.mnuQuickFindBarVisible.Size = New System.Drawing.Size(167, 24)
        Me.mnuQuickFindBarVisible.Text = "&Quick Search"
        '
        'mnuScheme
        '
        Me.mnuScheme.Name = "mnuScheme"
        Me.mnuScheme.Size = New System.Drawing.Size(73, 24)
        Me.mnuScheme.Text = "&Scheme"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptions, Me.barTools1, Me.mnuAddSpaces, Me.mnuRemoveSpaces, Me.mnuOperate, Me.mnuRenumber, Me.mnuCompare, Me.mnuJunkFilter, Me.barTool2, Me.mnuMacro, Me.ToolStripSeparator1, Me.mnuPlugIns})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(57, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(182, 24)
        Me.mnuOptions.Text = "&Options..."
        '
        'barTools1
        '
        Me.barTools1.Name = "barTools1"
        Me.barTools1.Size = New System.Drawing.Size(179, 6)
        '
        'mnuAddSpaces
        '
        Me.mnuAddSpaces.Name = "mnuAddSpaces"
        Me.mnuAddSpaces.Size = New System.Drawing.Size(182, 24)
        Me.mnuAddSpaces.Text = "&Add Spaces"
        '
        'mnuRemoveSpaces
        '
        Me.mnuRemoveSpaces.Name = "mnuRemoveSpaces"
        Me.mnuRemoveSpaces.Size = New System.Drawing.Size(182, 24)
        Me.mnuRemoveSpaces.Text = "&Remove Spaces"
        '
        'mnuOperate
        '
        Me.mnuOperate.Name = "mnuOperate"
        Me.mnuOperate.Size = New System.Drawing.Size(182, 24)
        Me.mnuOperate.Text = "O&perate..."
        '
        'mnuRenumber
        '
        Me.mnuRenumber.Name = "mnuRenumber"
        Me.mnuRenumber.Size = New System.Drawing.Size(182, 24)
        Me.mnuRenumber.Text = "Renu&mber..."
        '
        'mnuCompare
        '
        Me.mnuCompare.Name = "mnuCompare"
        Me.mnuCompare.Size = New System.Drawing.Size(182, 24)
        Me.mnuCompare.Text = "&Compare..."
        '
        'mnuJunkFilter
        '
        Me.mnuJunkFilter.Name = "mnuJunkFilter"
        Me.mnuJunkFilter.Size = New System.Drawing.Size(182, 24)
        Me.mnuJunkFilter.Text = "&Junk Filter"
        '
        'barTool2
        '
        Me.barTool2.Name = "barTool2"
        Me.barTool2.Size = New System.Drawing.Size(179, 6)
        '
        'mnuMacro
        '
        Me.mnuMacro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMacroProccs, Me.mnuRunFromFile, Me.mnuResetMacro})
        Me.mnuMacro.Enabled = False
        Me.mnuMacro.Name = "mnuMacro"
        Me.mnuMacro.Size = New System.Drawing.Size(182, 24)
        Me.mnuMacro.Text = "&Macro"
        '
        'mnuMacroProccs
        '
        Me.mnuMacroProccs.Name = "mnuMacroProccs"
        Me.mnuMacroProccs.Size = New System.Drawing.Size(197, 24)
        Me.mnuMacroProccs.Text = "Macro &Procedures"
        '
        'mnuRunFromFile
        '
        Me.mnuRunFromFile.Name = "mnuRunFromFile"
        Me.mnuRunFromFile.Size = New System.Drawing.Size(197, 24)
        Me.mnuRunFromFile.Text = "Run From &File"
        '
        'mnuResetMacro
        '
        Me.mnuResetMacro.Name = "mnuResetMacro"
        Me.mnuResetMacro.Size = New System.Drawing.Size(197, 24)
        Me.mnuResetMacro.Text = "&Reset"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
        '
        'mnuPlugIns
        '
        Me.mnuPlugIns.Enabled = False
        Me.mnuPlugIns.Name = "mnuPlugIns"
        Me.mnuPlugIns.Size = New System.Drawing.Size(182, 24)
        Me.mnuPlugIns.Text = "&PlugIns"
        '
        'mnuWindow
        '
        Me.mnuWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTileCascade, Me.mnuTileVert, Me.mnuTileHoriz})
        Me.mnuWindow.Name = "mnuWindow"
        Me.mnuWindow.Size = New System.Drawing.Size(76, 24)
        Me.mnuWindow.Text = "&Window"
        '
        'mnuTileCascade
        '
        Me.mnuTileCascade.Name = "mnuTileCascade"
        Me.mnuTileCascade.Size = New System.Drawing.Size(187, 24)
        Me.mnuTileCascade.Text = "&Cascade"
        '
        'mnuTileVert
        '
        Me.mnuTileVert.Name = "mnuTileVert"
        Me.mnuTileVert.Size = New System.Drawing.Size(187, 24)
        Me.mnuTileVert.Text = "Tile &Vertically"
        '
        'mnuTileHoriz
        '
        Me.mnuTileHoriz.Name = "mnuTileHoriz"
        Me.mnuTileHoriz.Size = New System.Drawing.Size(187, 24)
        Me.mnuTileHoriz.Text = "Tile &Horizontally"
        '
        'mnuHelpMenu
        '
        Me.mnuHelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.barHelp1, Me.mnuLicense, Me.mnuAlert, Me.mnuAboutDiscriminator, Me.barHelp2, Me.mnuWebSite, Me.mnuProgramUpdates, Me.mnuSupport})
        Me.mnuHelpMenu.Name = "mnuHelpMenu"
        Me.mnuHelpMenu.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelpMenu.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuHelpContents.Size = New System.Drawing.Size(221, 24)
        Me.mnuHelpContents.Text = "&Contents"
        '
        'barHelp1
        '
        Me.barHelp1.Name = "barHelp1"
        Me.barHelp1.Size = New System.Drawing.Size(218, 6)
        '
        'mnuLicense
        '
        Me.mnuLicense.Name = "mnuLicense"
        Me.mnuLicense.Size = New System.Drawing.Size(221, 24)
        Me.mnuLicense.Text = "&License..."
        '
        'mnuAlert
        '
        Me.mnuAlert.Name = "mnuAlert"
        Me.mnuAlert.Size = New System.Drawing.Size(221, 24)
        Me.mnuAlert.Text = "Alerts and &Errors..."
        '
        'mnuAboutDiscriminator
        '
        Me.mnuAboutDiscriminator.Name = "mnuAboutDiscriminator"
        Me.mnuAboutDiscriminator.Size = New System.Drawing.Size(221, 24)
        Me.mnuAboutDiscriminator.Text = "About &Discriminator..."
        '
        'barHelp2
        '
        Me.barHelp2.Name = "barHelp2"
        Me.barHelp2.Size = New System.Drawing.Size(218, 6)
        '
        'mnuWebSite
        '
        Me.mnuWebSite.Name = "mnuWebSite"
        Me.mnuWebSite.Size = New System.Drawing.Size(221, 24)
        Me.mnuWebSite.Text = "&Web Site"
        '
        'mnuProgramUpdates
        '
        Me.mnuProgramUpdates.Name = "mnuProgramUpdates"
        Me.mnuProgramUpdates.Size = New System.Drawing.Size(221, 24)
        Me.mnuProgramUpdates.Text = "Program &Updates"
        '
        'mnuSupport
        '
        Me.mnuSupport.Name = "mnuSupport"
        Me.mnuSupport.Size = New System.Drawing.Size(221, 24)
        Me.mnuSupport.Text = "&Support"
        '
        'ToolStripPanelTop
        '
        Me.ToolStripPanelTop.Controls.Add(Me.ToolStripMain)
        Me.ToolStripPanelTop.Controls.Add(Me.ToolStripQuickFind)
        Me.ToolStripPanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripPanelTop.Location = New System.Drawing.Point(0, 28)
        Me.ToolStripPanelTop.Name = "ToolStripPanelTop"
        Me.ToolStripPanelTop.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.ToolStripPanelTop.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ToolStripPanelTop.Size = New System.Drawing.Size(815, 27)
        '
        'ToolStripMain
        '
        Me.ToolStripMain.ContextMenuStrip = Me.rmbToolbars
        Me.ToolStripMain.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripMain.Location = New System.Drawing.Point(51, 0)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(111, 25)
        Me.ToolStripMain.TabIndex = 7
        '
        'rmbToolbars
        '
        Me.rmbToolbars.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCustomize})
        Me.rmbToolbars.Name = "rmbToolbars"
        Me.rmbToolbars.Size = New System.Drawing.Size(157, 28)
        '
        'mnuCustomize
        '
        Me.mnuCustomize.Name = "mnuCustomize"
        Me.mnuCustomize.Size = New System.Drawing.Size(156, 24)
        Me.mnuCustomize.Text = "Customize..."
        '
        'ToolStripQuickFind
        '
        Me.ToolStripQuickFind.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripQuickFind.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbQuickFind, Me.tsbQuickNavBack, Me.tsbQuickNavForward})
        Me.ToolStripQuickFind.Location = New System.Drawing.Point(384, 0)
        Me.ToolStripQuickFind.Name = "ToolStripQuickFind"
        Me.ToolStripQuickFind.Size = New System.Drawing.Size(160, 27)
        Me.ToolStripQuickFind.TabIndex = 8
        '
        'tstbQuickFind
        '
        Me.tstbQuickFind.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.tstbQuickFind.MaxLength = 32
        Me.tstbQuickFind.Name = "tstbQuickFind"
        Me.tstbQuickFind.Size = New System.Drawing.Size(100, 27)
        '
        'tsbQuickNavBack
        '
        Me.tsbQuickNavBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbQuickNavBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbQuickNavBack.Name = "tsbQuickNavBack"
        Me.tsbQuickNavBack.Size = New System.Drawing.Size(23, 24)
        Me.tsbQuickNavBack.Text = "Navigate Back"
        '
        'tsbQuickNavForward
        '
        Me.tsbQuickNavForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbQuickNavForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbQuickNavForward.Name = "tsbQuickNavForward"
        Me.tsbQuickNavForward.Size = New System.Drawing.Size(23, 24)
        Me.tsbQuickNavForward.Text = "Navigate Ahead"
        Me.tsbQuickNavForward.ToolTipText = "Navigate Forward"
        '
        'ToolStripPanelLeft
        '
        Me.ToolStripPanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStripPanelLeft.Location = New System.Drawing.Point(0, 55)
        Me.ToolStripPanelLeft.Name = "ToolStripPanelLeft"
        Me.ToolStripPanelLeft.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.ToolStripPanelLeft.RowMargin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.ToolStripPanelLeft.Size = New System.Drawing.Size(0, 543)
        '
        'ToolStripPanelRight
        '
        Me.ToolStripPanelRight.Controls.Add(Me.ToolStripUser)
        Me.ToolStripPanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStripPanelRight.Location = New System.Drawing.Point(789, 55)
        Me.ToolStripPanelRight.Name = "ToolStripPanelRight"
        Me.ToolStripPanelRight.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.ToolStripPanelRight.RowMargin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.ToolStripPanelRight.Size = New System.Drawing.Size(26, 543)
        '
        'ToolStripUser
        '
        Me.ToolStripUser.ContextMenuStrip = Me.rmbToolbars
        Me.ToolStripUser.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripUser.Location = New System.Drawing.Point(0, 137)
        Me.ToolStripUser.Name = "ToolStripUser"
        Me.ToolStripUser.Size = New System.Drawing.Size(26, 111)
        Me.ToolStripUser.TabIndex = 8
        '
        'ToolStripPanelBottom
        '
        Me.ToolStripPanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStripPanelBottom.Location = New System.Drawing.Point(0, 598)
        Me.ToolStripPanelBottom.Name = "ToolStripPanelBottom"
        Me.ToolStripPanelBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.ToolStripPanelBottom.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ToolStripPanelBottom.Size = New System.Drawing.Size(815, 0)
        '
        'ImageListMain
        '
        Me.ImageListMain.ImageStream = CType(resources.GetObject("ImageListMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMain.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListMain.Images.SetKeyName(0, "Codes.png")
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        Me.OpenFileDialog.Multiselect = True
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.AboutToolStripMenuItem.Text = "&About Discriminator"
        '
        'lblStatus
        '
        Me.lblStatus.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(49, 24)
        Me.lblStatus.Text = "Status"
        '
        'lblLineNumber
        '
        Me.lblLineNumber.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.lblLineNumber.Name = "lblLineNumber"
        Me.lblLineNumber.Size = New System.Drawing.Size(40, 24)
        Me.lblLineNumber.Text = "Ln 0"
        '
        'statBar
        '
        Me.statBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblSpringer, Me.lblLineNumber, Me.lblBytes, Me.lblLargeFileWarning, Me.lblCAPS, Me.lblOVR, Me.lblNUM, Me.tsbZoom})
        Me.statBar.Location = New System.Drawing.Point(0, 598)
        Me.statBar.Name = "statBar"
        Me.statBar.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.statBar.Size = New System.Drawing.Size(815, 29)
        Me.statBar.TabIndex = 7
        Me.statBar.Text = "Status"
        '
        'lblSpringer
        '
        Me.lblSpringer.Name = "lblSpringer"
        Me.lblSpringer.Size = New System.Drawing.Size(400, 24)
        Me.lblSpringer.Spring = True
        '
        'lblBytes
        '
        Me.lblBytes.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.lblBytes.Name = "lblBytes"
        Me.lblBytes.Size = New System.Drawing.Size(48, 24)
        Me.lblBytes.Text = "bytes"
        '
        'lblLargeFileWarning
        '
        Me.lblLargeFileWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLargeFileWarning.Name = "lblLargeFileWarning"
        Me.lblLargeFileWarning.Size = New System.Drawing.Size(44, 24)
        Me.lblLargeFileWarning.Text = "small"
        '
        'lblCAPS
        '
        Me.lblCAPS.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.lblCAPS.Enabled = False
        Me.lblCAPS.Name = "lblCAPS"
        Me.lblCAPS.Size = New System.Drawing.Size(48, 24)
        Me.lblCAPS.Text = "CAPS"
        '
        'lblOVR
        '
        Me.lblOVR.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.lblOVR.Enabled = False
        Me.lblOVR.Name = "lblOVR"
        Me.lblOVR.Size = New System.Drawing.Size(42, 24)
        Me.lblOVR.Text = "OVR"
        '
        'lblNUM
        '
        Me.lblNUM.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.lblNUM.Enabled = False
        Me.lblNUM.Name = "lblNUM"
        Me.lblNUM.Size = New System.Drawing.Size(47, 24)
        Me.lblNUM.Text = "NUM"
        '
        'tsbZoom
        '
        Me.tsbZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbZoom400, Me.tsbZoom200, Me.tsbZoom150, Me.tsbZoom125, Me.tsbZoom75, Me.tsbZoom50})
        Me.tsbZoom.Image = My.Resources.Resources.Zoom
        Me.tsbZoom.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tsbZoom.Name = "tsbZoom"
        Me.tsbZoom.Size = New System.Drawing.Size(77, 27)
        Me.tsbZoom.Tag = "100"
        Me.tsbZoom.Text = "100%"
        '
        'tsbZoom400
        '
        Me.tsbZoom400.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbZoom400.Name = "tsbZoom400"
        Me.tsbZoom400.Size = New System.Drawing.Size(114, 24)
        Me.tsbZoom400.Tag = "400"
        Me.tsbZoom400.Text = "400%"
        '
        'tsbZoom200
        '
        Me.tsbZoom200.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbZoom200.Name = "tsbZoom200"
        Me.tsbZoom200.Size = New System.Drawing.Size(114, 24)
        Me.tsbZoom200.Tag = "200"
        Me.tsbZoom200.Text = "200%"
        '
        'tsbZoom150
        '
        Me.tsbZoom150.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbZoom150.Name = "tsbZoom150"
        Me.tsbZoom150.Size = New System.Drawing.Size(114, 24)
        Me.tsbZoom150.Tag = "150"
        Me.tsbZoom150.Text = "150%"
        '
        'tsbZoom125
        '
        Me.tsbZoom125.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbZoom125.Name = "tsbZoom125"
        Me.tsbZoom125.Size = New System.Drawing.Size(114, 24)
        Me.tsbZoom125.Tag = "125"
        Me.tsbZoom125.Text = "125%"
        '
        'tsbZoom75
        '
        Me.tsbZoom75.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbZoom75.Name = "tsbZoom75"
        Me.tsbZoom75.Size = New System.Drawing.Size(114, 24)
        Me.tsbZoom75.Tag = "75"
        Me.tsbZoom75.Text = "75%"
        '
        'tsbZoom50
        '
        Me.tsbZoom50.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbZoom50.Name = "tsbZoom50"
        Me.tsbZoom50.Size = New System.Drawing.Size(114, 24)
        Me.tsbZoom50.Tag = "50"
        Me.tsbZoom50.Text = "50%"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(23, 23)
        '
        'Splitter
        '
        Me.Splitter.Location = New System.Drawing.Point(248, 55)
        Me.Splitter.Margin = New System.Windows.Forms.Padding(4)
        Me.Splitter.Name = "Splitter"
        Me.Splitter.Size = New System.Drawing.Size(4, 543)
        Me.Splitter.TabIndex = 9
        Me.Splitter.TabStop = False
        '
        'ToolStripPanelInside
        '
        Me.ToolStripPanelInside.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStripPanelInside.Location = New System.Drawing.Point(252, 55)
        Me.ToolStripPanelInside.Name = "ToolStripPanelInside"
        Me.ToolStripPanelInside.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.ToolStripPanelInside.RowMargin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.ToolStripPanelInside.Size = New System.Drawing.Size(0, 543)
        '
        'rmbEditor
        '
        Me.rmbEditor.Name = "rmbEditor"
        Me.rmbEditor.Size = New System.Drawing.Size(61, 4)
        '
        'CodeBar
        '
        Me.CodeBar.CodeTreeUpToDate = False
        Me.CodeBar.DisplayMode = MG_CodeBar.enDisplayMode.CodeFragment
        Me.CodeBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.DiscrimHelp.SetHelpKeyword(Me.CodeBar, "HTML\CodeBar.htm")
        Me.DiscrimHelp.SetHelpNavigator(Me.CodeBar, System.Windows.Forms.HelpNavigator.Topic)
        Me.CodeBar.ImagesFolder = Nothing
        Me.CodeBar.Location = New System.Drawing.Point(0, 55)
        Me.CodeBar.MacroBFolder = Nothing
        Me.CodeBar.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBar.Name = "CodeBar"
        Me.CodeBar.SettingsFolder = Nothing
        Me.DiscrimHelp.SetShowHelp(Me.CodeBar, True)
        Me.CodeBar.Size = New System.Drawing.Size(248, 543)
        Me.CodeBar.SnippetsFolder = Nothing
        Me.CodeBar.TabIndex = 15
        '
        'DiscrimHelp
        '
        Me.DiscrimHelp.HelpNamespace = "Help\Discrim.chm"
        '
        'frmApp
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(815, 627)
        Me.Controls.Add(Me.ToolStripPanelInside)
        Me.Controls.Add(Me.Splitter)
        Me.Controls.Add(Me.CodeBar)
        Me.Controls.Add(Me.ToolStripPanelRight)
        Me.Controls.Add(Me.ToolStripPanelLeft)
        Me.Controls.Add(Me.ToolStripPanelBottom)
        Me.Controls.Add(Me.ToolStripPanelTop)
        Me.Controls.Add(Me.MDImenu)
        Me.Controls.Add(Me.statBar)
        Me.DiscrimHelp.SetHelpKeyword(Me, "HTML\Introduction.htm")
        Me.DiscrimHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MDImenu
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmApp"
        Me.DiscrimHelp.SetShowHelp(Me, True)
        Me.Text = "Discriminator"
        Me.MDImenu.ResumeLayout(False)
        Me.MDImenu.PerformLayout()
        Me.ToolStripPanelTop.ResumeLayout(False)
        Me.ToolStripPanelTop.PerformLayout()
        Me.rmbToolbars.ResumeLayout(False)
        Me.ToolStripQuickFind.ResumeLayout(False)
        Me.ToolStripQuickFind.PerformLayout()
        Me.ToolStripPanelRight.ResumeLayout(False)
        Me.ToolStripPanelRight.PerformLayout()
        Me.statBar.ResumeLayout(False)
        Me.statBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Private components As System.ComponentModel.IContainer
    Friend WithEvents MDImenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barFile2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barFile3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barFile4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRecentFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barFile5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bar4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCutLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCutToEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPasteLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bar5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bar8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barView1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCodes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainToolBarVisible As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUserToolBarVisible As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStatusBarVisible As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScheme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMacro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMacroProccs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRunFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResetMacro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTileCascade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTileVert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTileHoriz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripPanelTop As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents rmbToolbars As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripPanelLeft As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ToolStripPanelRight As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ToolStripUser As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripPanelBottom As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ImageListMain As System.Windows.Forms.ImageList

End Class
