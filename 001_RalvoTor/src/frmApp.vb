' Main MDI window of a multi-document editor for NC programs, and the host that plug-ins and
' macros reach through IDiscrimApp. Menu, toolbar and list clicks go through RunCommand or
' RunOnEditor, which raise BeforeCommandRun and AfterCommandRun around the work and send
' exceptions to the logger. The window's state follows the active document: MdiChildActivate and
' each box's GotFocus lead to RefreshDocumentViews and UpdateEditState, which rebuild the CodeBar
' trees, the undo lists, the menus and the status bar. Load sets up the logger and then the layout
' (toolbars, menus, shortcuts, plug-ins, macros). Shown then opens files, and FormClosing writes
' open files, bars, window bounds and settings back. Settings live in My.Settings and are saved
' only at exit.
Option Explicit On
Option Strict On

Imports MG_MacroB_Debugger        'for debug capability

Imports DiscrimSDK
Imports DiscrimSDK.DiscrimApp.Ocx
Imports DiscrimSDK.DiscrimApp.API
Imports DiscrimSDK.DiscrimApp.API.Interfaces

Imports MG_Gutter_Control
Imports System.Text.RegularExpressions


Partial Friend Class frmApp
    Inherits System.Windows.Forms.Form
	Implements IDiscrimApp

    ''' <summary>
    ''' Friend lets other types in this assembly reach these items. Assigning a new object to one of
    ''' these fields moves its Handles handlers to that object and detaches the old one.
    ''' </summary>
    Friend WithEvents rmbEditor As ContextMenuStrip
    Friend WithEvents barTool2 As ToolStripSeparator
    Friend WithEvents mnuAddBookmark As ToolStripMenuItem
    Friend WithEvents mnuRemoveBookmark As ToolStripMenuItem
    Friend WithEvents mnuNextBookmark As ToolStripMenuItem
    Friend WithEvents mnuLicense As ToolStripMenuItem
    Friend WithEvents barHelp1 As ToolStripSeparator
    Friend WithEvents mnuScrollSync As ToolStripMenuItem
    Friend WithEvents barView2 As ToolStripSeparator
    Friend WithEvents mnuAlert As ToolStripMenuItem
    Friend WithEvents mnuAboutDiscriminator As ToolStripMenuItem
    Friend WithEvents mnuJunkFilter As ToolStripMenuItem
    Friend WithEvents barHelp2 As ToolStripSeparator
    Friend WithEvents mnuWebSite As ToolStripMenuItem
    Friend WithEvents mnuProgramUpdates As ToolStripMenuItem
    Friend WithEvents mnuSupport As ToolStripMenuItem
    Friend WithEvents mnuSaveAll As ToolStripMenuItem
    Friend WithEvents DiscrimHelp As DiscrimHelp
    Friend WithEvents barEdit4 As ToolStripSeparator
    Friend WithEvents mnuUpperCase As ToolStripMenuItem
    Friend WithEvents ToolStripQuickFind As ToolStrip
    Friend WithEvents tsbQuickNavForward As ToolStripButton
    Friend WithEvents tsbQuickNavBack As ToolStripButton
    Friend WithEvents tstbQuickFind As ToolStripTextBox
    Friend WithEvents mnuRemoveAllBookmarks As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuPlugIns As ToolStripMenuItem
    Friend WithEvents mnuQuickFindBarVisible As ToolStripMenuItem
    Friend WithEvents lblBytes As ToolStripStatusLabel
    Friend WithEvents mnuBackups As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents lblLargeFileWarning As ToolStripStatusLabel
    Friend WithEvents lblOVR As ToolStripStatusLabel
    Friend WithEvents mnuShowTabs As ToolStripMenuItem
    Friend WithEvents mnuBookmarks As ToolStripMenuItem
    Friend WithEvents mnuMacroParser As ToolStripMenuItem
    Friend WithEvents mnuSnippets As ToolStripMenuItem
    Friend WithEvents mnuNavigator As ToolStripMenuItem
    Friend WithEvents mnuHistory As ToolStripMenuItem

    ''' <summary>
    ''' Handles clauses bind to whatever object the field holds at the moment. While a field is
    ''' Nothing, its handlers never run and no error is raised.
    ''' </summary>
    Private WithEvents mLog As clsLogger
    ''' <summary>
    ''' Created in LoadMacros; its After_LoadProccs event fills the Macro menu with one item per
    ''' procedure.
    ''' </summary>
    Private WithEvents mScripting As MG_ScriptContainer
    ''' <summary>
    ''' Undo and redo must hold separate instances. If one object were assigned to both fields, each
    ''' of its events would run the handlers of both.
    ''' </summary>
    Private WithEvents SpbUndo As MG_UndoRedoList
    ''' <summary>
    ''' Both lists are created in BuildToolbars, so their ButtonClick and ListRangeClicked handlers
    ''' take effect only from then on.
    ''' </summary>
    Private WithEvents SpbRedo As MG_UndoRedoList

    ''' <summary>
    ''' Stays Nothing when plug-ins are off or their folder is missing, which is why FormClosing
    ''' tests it before terminating plug-ins.
    ''' </summary>
    Private WithEvents mPlugIns As PlugInLoader
    ''' <summary>
    ''' Built during LoadLayout from Shortcuts.xml; ApplySettings and the Options dialog use it
    ''' afterwards, so both depend on the layout having loaded this far.
    ''' </summary>
    Private mShortcuts As clsShortcuts
    ''' <summary>
    ''' The last line taken by Cut Line, shared by all documents, so a line cut in one document can
    ''' be pasted into another.
    ''' </summary>
    Private mCutLine As String = ""
    ''' <summary>
    ''' One overwrite flag for the whole window, toggled only by plain Insert presses seen in
    ''' Editor_KeyDown, not read back from the text box.
    ''' </summary>
    Private mOverwrite As Boolean

    ''' <summary>
    ''' Raised for plug-ins and macros that subscribe through IDiscrimApp; nothing in this form
    ''' listens to them.
    ''' </summary>
    Public Event AfterDocumentActivate As IDiscrimApp.AfterDocumentActivateEventHandler Implements IDiscrimApp.AfterDocumentActivate
    Public Event BeforeDocumentClose As IDiscrimApp.BeforeDocumentCloseEventHandler Implements IDiscrimApp.BeforeDocumentClose
    Public Event BeforeCommandRun As IDiscrimApp.BeforeCommandRunEventHandler Implements IDiscrimApp.BeforeCommandRun
    Public Event AfterCommandRun As IDiscrimApp.AfterCommandRunEventHandler Implements IDiscrimApp.AfterCommandRun

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' components holds the designer-created items; it is disposed only on an explicit Dispose, not
    ''' from the finalizer.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

#Region "IDiscrimApp"

    ''' <summary>The active document, or Nothing.</summary>
    Friend ReadOnly Property ActiveEditor As frmEditor
        Get
            ' TryCast gives Nothing for no child or a child of another type, and every caller
            ' treats Nothing as "no document".
            Return TryCast(ActiveMdiChild, frmEditor)
        End Get
    End Property

    Public ReadOnly Property Document As IDiscrimDoc Implements IDiscrimApp.Document
        Get
            Return ActiveEditor
        End Get
    End Property

    Public ReadOnly Property Documents As List(Of IDiscrimDoc) Implements IDiscrimApp.Documents
        Get
            ' A new list on each call, holding only frmEditor children in MdiChildren order;
            ' adding to or removing from it changes no window.
            Return MdiChildren.OfType(Of frmEditor)().Cast(Of IDiscrimDoc)().ToList()
        End Get
    End Property

    Public ReadOnly Property DatFolder As String Implements IDiscrimApp.DatFolder
        Get
            Return DatPath
        End Get
    End Property

    Public Sub ArrangeWindows(ByVal tileMode As MdiLayout) Implements IDiscrimApp.ArrangeWindows
        LayoutMdi(tileMode)
    End Sub

    ''' <summary>A new, empty document.</summary>
    Public Function NewDocument() As IDiscrimDoc Implements IDiscrimApp.NewDocument
        ' MdiParent is set before Show so the document opens inside this window rather than as a
        ' top-level form.
        Dim editor As New frmEditor With {.MdiParent = Me}
        ' Handlers are added per document and belong to it; BeforeClose is passed on to plug-ins
        ' as BeforeDocumentClose.
        AddHandler editor.BeforeClose, AddressOf Editor_BeforeClose
        AddHandler editor.RTB1.UndoRedoChanged, AddressOf UpdateEditState
        ' A lambda because SelectionChanged carries sender and arguments that UpdateEditState does
        ' not take; every caret move therefore rebuilds menus and undo lists.
        AddHandler editor.RTB1.SelectionChanged, Sub(s, e) UpdateEditState()
        AddHandler editor.RTB1.KeyDown, AddressOf Editor_KeyDown
        ' GotFocus reuses the activation handler; its mActivatedEditor check keeps repeated focus
        ' changes on the same document from rebuilding the views.
        AddHandler editor.RTB1.GotFocus, AddressOf frmApp_MdiChildActivate
        ' The Plot menu checks describe the active document only, so a viewer closing in a
        ' background document leaves them alone.
        AddHandler editor.ViewerClosed, Sub(title) If editor Is ActiveEditor Then ShowPlotChecks(editor)
        ' A new document starts with the window's current Scroll Sync and colouring choices.
        editor.ScrollSync = mnuScrollSync.Checked
        editor.ColorByMode = mnuModes.Checked
        If My.Settings.MaximizeChildWindows Then editor.WindowState = FormWindowState.Maximized
        editor.Show()
        Return editor
    End Function

    ''' <summary>
    ''' Opens the file in a new document, or activates the one that has it open. It goes to the
    ''' recent files and the CodeBar history.
    ''' </summary>
    Public Function OpenFile(ByVal fileName As String) As IDiscrimDoc Implements IDiscrimApp.OpenFile
        Try
            ' GetFullPath turns a relative name into the path that the duplicate check and the
            ' recent lists compare; an invalid path throws here and ends in the outer Catch.
            Dim full As String = IO.Path.GetFullPath(fileName)
            For Each open As frmEditor In MdiChildren.OfType(Of frmEditor)()
                ' Compared without case, so "C:\Jobs\A.NC" and "c:\jobs\a.nc" activate the same
                ' window instead of opening a second one.
                If String.Equals(open.FileName, full, StringComparison.OrdinalIgnoreCase) Then
                    open.Activate()
                    Return open
                End If
            Next
            ' NewDocument always returns a frmEditor, so this cast cannot fail.
            Dim editor As frmEditor = CType(NewDocument(), frmEditor)
            Try
                editor.LoadFile(full)
            Catch
                ' A file that cannot be read leaves no document behind.
                editor.Close()
                ' The rethrown exception reaches the outer Catch, which logs it and returns
                ' Nothing; callers such as plug-ins get Nothing rather than an exception.
                Throw
            End Try
            ' The junk filter runs after loading, so its removal is one undo step the user can
            ' take back.
            If My.Settings.FilterJunkOnOpen Then FilterJunk(editor)
            AddToRecentFiles(full)
            ' The history is taken into a local, updated by the CodeBar and assigned back, so the
            ' setting holds the updated list.
            Dim history As Specialized.StringCollection = My.Settings.FileHistory
            CodeBar.AddFileToHistory(full, history, My.Settings.MaxHistory)
            My.Settings.FileHistory = history
            lblStatus.Text = My.Resources.msgFinishedLoading
            ' Builds the navigator tree and bookmark tree for the document just loaded.
            RefreshDocumentViews()
            Return editor
        Catch ex As Exception
            mLog.LogError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>Runs a command between BeforeCommandRun, which may cancel it, and AfterCommandRun.</summary>
    Private Sub RunCommand(ByVal sender As Object, ByVal command As Action)
        ' The item's Name is what plug-ins see as the command; callers must pass a ToolStripItem,
        ' or the cast throws before either event is raised.
        Dim name As String = CType(sender, ToolStripItem).Name
        Dim cancel As Boolean = False
        ' cancel is read after the event, so a handler that sets it stops the command and no
        ' AfterCommandRun follows.
        RaiseEvent BeforeCommandRun(name, cancel)
        If cancel Then Exit Sub
        Try
            ' An exception in the command is logged, and AfterCommandRun is still raised for it.
            command()
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
        RaiseEvent AfterCommandRun(name)
    End Sub

    ''' <summary>Runs a command on the active document; without one it does nothing.</summary>
    Private Sub RunOnEditor(ByVal sender As Object, ByVal command As Action(Of frmEditor))
        ' The active document is read once, so the command acts on this document even if
        ' activation changes while it runs.
        Dim editor As frmEditor = ActiveEditor
        ' With no document, neither command event is raised.
        If editor IsNot Nothing Then RunCommand(sender, Sub() command(editor))
    End Sub

    Private Sub Editor_BeforeClose(ByVal doc As IDiscrimDoc)
        RaiseEvent BeforeDocumentClose(doc)
    End Sub

#End Region

#Region "Start and exit"

    Private Sub frmApp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The logger must exist before the Try below, because its Catch and every later handler
        ' log through mLog; assigning it also binds mLog_Status.
        mLog = clsLogger.Instance(IO.Path.Combine(LogPath, "ErrorLog.xml"))
        Try
            ' An exception stops the remaining layout steps where it is thrown; it is logged and
            ' the window still opens.
            LoadLayout()
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
        lblStatus.Text = My.Resources.msgReady
        ' Run with no document yet, it disables the document commands and resets the status bar.
        UpdateEditState()
    End Sub

    ''' <summary>Window, CodeBar, toolbars and menus as the settings and data folders have them.</summary>
    Private Sub LoadLayout()
        Location = My.Settings.MDIWindowLocation
        Size = My.Settings.MDIWindowSize
        If My.Settings.WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Maximized
        ' Checked after the saved location and size are applied, so a window saved on a screen
        ' that is gone comes back into view.
        EnsureFormIsOnScreen(Me)
        Text = My.Application.Info.Title

        ' The CodeBar's side, folders, history and favourites.
        CodeBar.Dock = My.Settings.CodeBarDock
        ' The splitter docks on the same side as the CodeBar, so it stays between the bar and the
        ' documents.
        Splitter.Dock = My.Settings.CodeBarDock
        CodeBar.Width = My.Settings.CodeBarWidth
        ' ShowCodeBar also writes the setting and the menu check, keeping all three in step.
        ShowCodeBar(My.Settings.CodeBarVisible)
        CodeBar.ImagesFolder = CodeBarImagesFolder
        CodeBar.SettingsFolder = NavigatorSettingsFolder
        CodeBar.SnippetsFolder = SnippetsFolder
        CodeBar.MacroBFolder = MacroBDataFolder
        With CodeBar.MG_MacroB
            .ShowAddresses = My.Settings.MacShowAddresses
            .ShowSequenceNumbers = My.Settings.MacShowSeqNums
            .ShowSystem = My.Settings.MacShowSys
            .EmitComments = My.Settings.MacEmitComments
            .EmitSequenceNumbers = My.Settings.MacEmitSeqNums
        End With
        Dim history As Specialized.StringCollection = My.Settings.FileHistory
        CodeBar.LoadFileHistory(history)
        My.Settings.FileHistory = history
        Dim favorites As Specialized.StringCollection = My.Settings.FileFavorites
        CodeBar.LoadFileFavorites(favorites)
        My.Settings.FileFavorites = favorites

        ' Toolbars are built before shortcuts and plug-ins. Plug-in items are added after ApplyTo
        ' runs here, so this first ApplyTo does not reach them; the walk in ApplySettings later
        ' covers the whole menu again.
        BuildToolbars()
        LoadSchemeMenu()
        LoadRecentFiles()
        LoadSendToMenu()
        ' Shortcuts are read from DatPath and applied to every item under the main menu.
        mShortcuts = New clsShortcuts(IO.Path.Combine(DatPath, "Shortcuts.xml"), MDImenu.Items)
        mShortcuts.ApplyTo(MDImenu.Items)
        LoadPlugIns()
        LoadMacros()
    End Sub

    ''' <summary>The files named on the command line, and the last ones when OpenLastFile is set.</summary>
    Private Sub frmApp_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Skip(1) drops the program path; arguments that are not existing files are ignored
        ' without a message.
        For Each arg As String In Environment.GetCommandLineArgs().Skip(1)
            If IO.File.Exists(arg) Then OpenFile(arg)
        Next
        ' LastFilesOpen is Nothing until a first exit has stored it. A file named both on the
        ' command line and in the last session opens once, because OpenFile activates the open
        ' copy.
        If My.Settings.OpenLastFile AndAlso My.Settings.LastFilesOpen IsNot Nothing Then
            For Each f As String In My.Settings.LastFilesOpen
                If IO.File.Exists(f) Then OpenFile(f)
            Next
        End If
    End Sub

    ''' <summary>Each document may cancel the exit when it asks to be saved; then the layout is kept.</summary>
    Private Sub frmApp_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' When a document refused to close, the exit is cancelled and nothing is stored.
        If e.Cancel Then Exit Sub
        Dim openFiles As New Specialized.StringCollection
        For Each editor As frmEditor In MdiChildren.OfType(Of frmEditor)()
            ' Documents without a file name cannot be reopened, so they are not remembered.
            If editor.FileName.Length > 0 Then openFiles.Add(editor.FileName)
        Next
        My.Settings.LastFilesOpen = openFiles
        frmToolbarManager.SaveToolStrip(ToolStripMain)
        frmToolbarManager.SaveToolStrip(ToolStripUser)
        frmToolbarManager.SaveToolStrip(ToolStripQuickFind)
        My.Settings.WindowState = WindowState
        ' Bounds are kept only in the Normal state, so closing while maximised keeps the earlier
        ' restore size and position.
        If WindowState = FormWindowState.Normal Then
            My.Settings.MDIWindowLocation = Location
            My.Settings.MDIWindowSize = Size
        End If
        My.Settings.CodeBarWidth = CodeBar.Width
        ' Plug-ins are terminated before the settings are written.
        If mPlugIns IsNot Nothing Then mPlugIns.TerminateAllPlugIns()
        My.Settings.Save()
    End Sub

    Private Sub frmApp_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        ' Only file drops set an effect; anything else leaves None, so no DragDrop follows.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub frmApp_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        ' Each dropped path goes through OpenFile, so a folder or unreadable file is logged and
        ' the others still open.
        For Each f As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
            OpenFile(f)
        Next
    End Sub

#End Region

#Region "Toolbars"

    ''' <summary>Adds a button that clicks the menu item; the Tag holds its visibility.</summary>
    Private Sub AddToolButton(ByVal strip As ToolStrip, ByVal menuItem As ToolStripMenuItem, ByVal image As Image)
        ' Drops the first three characters of the item name: mnuSave gives the key "Save" and the
        ' button name "tsbSave", the same names frmToolbarManager saves and restores.
        Dim key As String = menuItem.Name.Substring(3)
        ImageListMain.Images.Add(key, image)
        ' The caption loses its access-key ampersand and trailing dots, so "&Save As..." shows as
        ' "Save As".
        Dim button As New ToolStripButton(menuItem.Text.Replace("&", "").Replace("...", "").Trim()) With {
            .Name = "tsb" & key, .Tag = True, .ImageKey = key, .ToolTipText = menuItem.ToolTipText}
        ' The button clicks the menu item, so the command runs through the item's own handler and
        ' reports the item's name to plug-ins.
        AddHandler button.Click, Sub() menuItem.PerformClick()
        strip.Items.Add(button)
    End Sub

    Private Sub BuildToolbars()
        ToolStripMain.ImageList = ImageListMain
        ToolStripUser.ImageList = ImageListMain
        ' One placeholder image is shared by the buttons that have no picture of their own.
        Dim blank As Image = My.Resources.window
        AddToolButton(ToolStripMain, mnuNew, blank)
        AddToolButton(ToolStripMain, mnuOpen, blank)
        AddToolButton(ToolStripMain, mnuSave, blank)
        AddToolButton(ToolStripMain, mnuSaveAll, blank)
        AddToolButton(ToolStripMain, mnuPrint, My.Resources.Print)
        AddToolButton(ToolStripMain, mnuCut, blank)
        AddToolButton(ToolStripMain, mnuCopy, blank)
        AddToolButton(ToolStripMain, mnuPaste, blank)
        ImageListMain.Images.Add("Undo", My.Resources.GoLtrHS)
        ImageListMain.Images.Add("Redo", My.Resources.GoRtlHS)
        ' Tag True marks the undo and redo lists visible, the same as the buttons AddToolButton
        ' makes.
        SpbUndo = New MG_UndoRedoList() With {.Name = "SpbUndo", .Tag = True, .Text = "Undo", .ImageKey = "Undo"}
        SpbRedo = New MG_UndoRedoList() With {.Name = "SpbRedo", .Tag = True, .Text = "Redo", .ImageKey = "Redo"}
        ToolStripMain.Items.Add(SpbUndo)
        ToolStripMain.Items.Add(SpbRedo)
        AddToolButton(ToolStripMain, mnuFind, blank)
        AddToolButton(ToolStripMain, mnuAddBookmark, blank)
        AddToolButton(ToolStripMain, mnuNextBookmark, blank)
        AddToolButton(ToolStripUser, mnuPlot, My.Resources.PlotPage)
        AddToolButton(ToolStripUser, mnuQuickPlot, My.Resources.QuickPlotSelection)
        AddToolButton(ToolStripUser, mnuRenumber, blank)
        AddToolButton(ToolStripUser, mnuOperate, blank)
        AddToolButton(ToolStripUser, mnuAddSpaces, blank)
        AddToolButton(ToolStripUser, mnuRemoveSpaces, blank)
        AddToolButton(ToolStripUser, mnuCompare, blank)
        AddToolButton(ToolStripUser, mnuCodeBar, blank)
        tsbQuickNavBack.Image = My.Resources.GoToPrevious
        tsbQuickNavForward.Image = My.Resources.GoToNextHS
        ' Mono gives a tool strip text box no width of its own: the quick search box keeps its designed one.
        tstbQuickFind.TextBox.MinimumSize = New Size(100, 0)
        ' Display style and text placement are applied before the saved layout is restored, so the
        ' restored sizes fit them.
        For Each item As ToolStripItem In ToolStripMain.Items
            item.DisplayStyle = My.Settings.TextOnButtons1
            item.TextImageRelation = My.Settings.TextImageRelation1
        Next
        For Each item As ToolStripItem In ToolStripUser.Items
            item.DisplayStyle = My.Settings.TextOnButtons2
            item.TextImageRelation = My.Settings.TextImageRelation2
        Next
        ' Fitted before and after the restore, because restoring can move a strip into another
        ' panel with another orientation.
        FitToolStrips()
        frmToolbarManager.RestoreToolStrip(ToolStripMain)
        frmToolbarManager.RestoreToolStrip(ToolStripUser)
        frmToolbarManager.RestoreToolStrip(ToolStripQuickFind)
        FitToolStrips()
        mnuMainToolBarVisible.Checked = ToolStripMain.Visible
        mnuUserToolBarVisible.Checked = ToolStripUser.Visible
        mnuQuickFindBarVisible.Checked = ToolStripQuickFind.Visible
        statBar.Visible = My.Settings.StatusBarVisible
        mnuStatusBarVisible.Checked = statBar.Visible
    End Sub

    ''' <summary>
    ''' Sizes the bars to their buttons, which Mono's tool strip panels do not do once they are laid
    ''' out, each in its panel's orientation, which Mono does not give a strip added before the
    ''' panel turned vertical; the quick search bar starts where the main bar ends, its window moved
    ''' there anew, as Mono may leave it where an earlier layout put it.
    ''' </summary>
    Private Sub FitToolStrips()
        For Each strip As ToolStrip In {ToolStripMain, ToolStripUser, ToolStripQuickFind}
            Dim panel As ToolStripPanel = TryCast(strip.Parent, ToolStripPanel)
            ' Only strips sitting in a ToolStripPanel take an orientation; a strip elsewhere keeps
            ' its layout style.
            If panel IsNot Nothing Then strip.LayoutStyle = If(panel.Orientation = Orientation.Vertical, ToolStripLayoutStyle.VerticalStackWithOverflow, ToolStripLayoutStyle.HorizontalStackWithOverflow)
            strip.Size = strip.PreferredSize
        Next
        If ToolStripQuickFind.Parent Is ToolStripMain.Parent Then
            ' Setting 0 first makes the next assignment a change even when Left already reads
            ' ToolStripMain.Right, so the strip is really moved.
            ToolStripQuickFind.Left = 0
            ToolStripQuickFind.Left = ToolStripMain.Right
        End If
    End Sub

    Private Sub mnuCustomize_Click(sender As Object, e As EventArgs) Handles mnuCustomize.Click
        ' SourceControl is the strip that was right-clicked to open the menu; when there is none,
        ' the command is not run and no events are raised.
        Dim strip As ToolStrip = TryCast(rmbToolbars.SourceControl, ToolStrip)
        If strip Is Nothing Then Exit Sub
        RunCommand(sender, Sub()
                               Using dlg As New frmToolbarManager(strip)
                                   dlg.ShowDialog(Me)
                               End Using
                               ' The dialog can add, hide or reorder buttons, so the strip is
                               ' refitted afterwards.
                               FitToolStrips()
                           End Sub)
    End Sub

    Private Sub ToolbarVisible_Click(sender As Object, e As EventArgs) Handles mnuMainToolBarVisible.Click, mnuUserToolBarVisible.Click, mnuStatusBarVisible.Click, mnuQuickFindBarVisible.Click
        RunCommand(sender, Sub()
                               ' Every bar is set from its item's Checked state rather than
                               ' toggled, so after any one of the four items is clicked all bars
                               ' match their items.
                               ToolStripMain.Visible = mnuMainToolBarVisible.Checked
                               ToolStripUser.Visible = mnuUserToolBarVisible.Checked
                               ToolStripQuickFind.Visible = mnuQuickFindBarVisible.Checked
                               statBar.Visible = mnuStatusBarVisible.Checked
                               ' Only the status bar's visibility is stored here; the tool strips'
                               ' state is saved by frmToolbarManager at exit.
                               My.Settings.StatusBarVisible = statBar.Visible
                           End Sub)
    End Sub

#End Region

#Region "File"

    Private Sub mnuNew_Click(sender As Object, e As EventArgs) Handles mnuNew.Click
        RunCommand(sender, Sub() NewDocument())
    End Sub

    Private Sub mnuOpen_Click(sender As Object, e As EventArgs) Handles mnuOpen.Click
        RunCommand(sender, Sub()
                               OpenFileDialog.Title = My.Resources.msgFileOpenTitle
                               ' Cleared so a name from the last use is not offered again; the
                               ' loop opens every file chosen.
                               OpenFileDialog.FileName = ""
                               ' Exit Sub leaves only this lambda; RunCommand still raises
                               ' AfterCommandRun.
                               If OpenFileDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                               For Each f As String In OpenFileDialog.FileNames
                                   OpenFile(f)
                               Next
                           End Sub)
    End Sub

    Private Sub mnuClose_Click(sender As Object, e As EventArgs) Handles mnuClose.Click
        RunOnEditor(sender, Sub(editor) editor.CloseDocument())
    End Sub

    Private Sub mnuReload_Click(sender As Object, e As EventArgs) Handles mnuReload.Click
        RunOnEditor(sender, Sub(editor)
                                ' A document never saved has no file to reload from, so nothing
                                ' happens.
                                If editor.FileName.Length = 0 Then Exit Sub
                                If MessageBox.Show(My.Resources.msgReloadConfirmation, My.Application.Info.Title, MessageBoxButtons.OKCancel) = DialogResult.OK Then editor.ReLoadFile()
                            End Sub)
    End Sub

    ''' <summary>Saves the document, asking for a name when it has none.</summary>
    Private Function SaveEditor(ByVal editor As frmEditor, ByVal askName As Boolean) As Boolean
        ' Save As, or a document with no name yet, asks for a name; cancelling returns False and
        ' leaves the name as it was.
        If askName OrElse editor.FileName.Length = 0 Then
            SaveFileDialog.Title = My.Resources.msgFileSaveAsTitle
            SaveFileDialog.FileName = editor.DisplayName
            If SaveFileDialog.ShowDialog(Me) <> DialogResult.OK Then Return False
            ' The document takes the new name before saving and keeps it whether or not the save
            ' succeeds.
            editor.FileName = SaveFileDialog.FileName
        End If
        Dim saved As Boolean = editor.SaveFile(editor.FileName)
        lblStatus.Text = If(saved, My.Resources.msgFinishedSaving, My.Resources.msgSaveError)
        ' Only a successful save puts the file at the top of the recent lists.
        If saved Then AddToRecentFiles(editor.FileName)
        Return saved
    End Function

    Private Sub mnuSave_Click(sender As Object, e As EventArgs) Handles mnuSave.Click
        RunOnEditor(sender, Sub(editor) SaveEditor(editor, False))
    End Sub

    Private Sub mnuSaveAs_Click(sender As Object, e As EventArgs) Handles mnuSaveAs.Click
        RunOnEditor(sender, Sub(editor) SaveEditor(editor, True))
    End Sub

    Private Sub mnuSaveAll_Click(sender As Object, e As EventArgs) Handles mnuSaveAll.Click
        RunCommand(sender, Sub()
                               For Each editor As frmEditor In MdiChildren.OfType(Of frmEditor)()
                                   ' Only dirty documents are saved. An unnamed one asks for a
                                   ' name, and cancelling that dialog skips it while the loop goes
                                   ' on.
                                   If editor.Dirty Then SaveEditor(editor, False)
                               Next
                           End Sub)
    End Sub

    ''' <summary>Opens a copy kept in the backup folder.</summary>
    Private Sub mnuBackups_Click(sender As Object, e As EventArgs) Handles mnuBackups.Click
        RunCommand(sender, Sub()
                               Using dlg As New OpenFileDialog With {.InitialDirectory = BackupDataFolder, .Filter = "Backups (*.bak)|*.bak|All files (*.*)|*.*"}
                                   If dlg.ShowDialog(Me) = DialogResult.OK Then OpenFile(dlg.FileName)
                               End Using
                           End Sub)
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        ' Close raises FormClosing, where the documents may still cancel the exit.
        RunCommand(sender, Sub() Close())
    End Sub

    ''' <summary>Keeps the file, and its folder, first in the recent lists of at most MaxMRUCount.</summary>
    Private Sub AddToRecentFiles(ByVal fileName As String)
        ' If with two operands gives the stored list, or a new empty one when the setting is
        ' Nothing.
        Dim files As Specialized.StringCollection = If(My.Settings.MRU, New Specialized.StringCollection)
        Dim folders As Specialized.StringCollection = If(My.Settings.MRUF, New Specialized.StringCollection)
        PutFirst(files, fileName)
        ' The folder list is kept the same way as the file list, so a folder used often stays at
        ' its top.
        PutFirst(folders, IO.Path.GetDirectoryName(fileName))
        My.Settings.MRU = files
        My.Settings.MRUF = folders
        LoadRecentFiles()
    End Sub

    Private Shared Sub PutFirst(ByVal list As Specialized.StringCollection, ByVal entry As String)
        ' Runs backwards so RemoveAt does not shift entries past the loop. Example with
        ' MaxMRUCount 2: [b.nc, a.nc, c.nc] and "A.NC" gives [b.nc, c.nc], then [A.NC, b.nc,
        ' c.nc], then [A.NC, b.nc].
        For i As Integer = list.Count - 1 To 0 Step -1
            If String.Equals(list(i), entry, StringComparison.OrdinalIgnoreCase) Then list.RemoveAt(i)
        Next
        list.Insert(0, entry)
        ' A MaxMRUCount of zero or less removes every entry, including the one just inserted.
        While list.Count > My.Settings.MaxMRUCount
            list.RemoveAt(list.Count - 1)
        End While
    End Sub

    ''' <summary>The recent files after beginMRU; their folders under Recent Files.</summary>
    Private Sub LoadRecentFiles()
        Dim items As ToolStripItemCollection = mnuFile.DropDownItems
        ' Removes the earlier recent-file items, which are the items right after beginMRU that
        ' carry a Tag; it stops at the first item whose Tag is Nothing.
        While items.IndexOf(beginMRU) + 1 < items.Count AndAlso items(items.IndexOf(beginMRU) + 1).Tag IsNot Nothing
            items.RemoveAt(items.IndexOf(beginMRU) + 1)
        End While
        Dim files As Specialized.StringCollection = If(My.Settings.MRU, New Specialized.StringCollection)
        ' Going backwards and inserting right after beginMRU each time leaves files(0) at the top.
        ' Three files appear as "&1 …", "&2 …", "&3 …", each with its number as access key.
        For i As Integer = files.Count - 1 To 0 Step -1
            Dim f As String = files(i)
            ' f is declared inside the loop, so each item's handler keeps its own path.
            Dim item As New ToolStripMenuItem("&" & (i + 1) & " " & LongDirFix(f)) With {.Name = "mnuMRU" & i, .Tag = f, .ToolTipText = f}
            AddHandler item.Click, Sub(s, a) RunCommand(s, Sub() OpenFile(f))
            items.Insert(items.IndexOf(beginMRU) + 1, item)
        Next
        mnuRecentFiles.DropDownItems.Clear()
        For Each folder As String In If(My.Settings.MRUF, New Specialized.StringCollection)
            Dim d As String = folder
            Dim item As New ToolStripMenuItem(LongDirFix(d)) With {.Name = "mnuMRUF" & mnuRecentFiles.DropDownItems.Count, .Tag = d, .ToolTipText = d}
            AddHandler item.Click, Sub(s, a) RunCommand(s, Sub()
                                                              ' Opens the file dialog in the folder through
                                                              ' mnuOpen, so the open runs as its own command
                                                              ' inside this one.
                                                              OpenFileDialog.InitialDirectory = d
                                                              mnuOpen.PerformClick()
                                                          End Sub)
            mnuRecentFiles.DropDownItems.Add(item)
        Next
        ' With no recent folders, the submenu is disabled instead of opening empty.
        mnuRecentFiles.Enabled = mnuRecentFiles.DropDownItems.Count > 0
    End Sub

    ''' <summary>One item per "Title|Exe|Params" entry; it runs the program with the active file.</summary>
    Private Sub LoadSendToMenu()
        mnuSendTo.DropDownItems.Clear()
        If My.Settings.SendToItems Is Nothing Then Exit Sub
        For Each entry As String In My.Settings.SendToItems
            ' "Viewer|C:\v.exe|/r" gives the title Viewer, the program C:\v.exe and the parameters
            ' "/r"; "Viewer|v.exe" gives empty parameters. Entries with fewer than two parts are
            ' skipped, and parts after the third are ignored.
            Dim parts As String() = entry.Split("|"c)
            If parts.Length < 2 Then Continue For
            Dim exe As String = parts(1)
            Dim params As String = If(parts.Length > 2, parts(2), "")
            Dim item As New ToolStripMenuItem(parts(0)) With {.Name = "mnuSendTo" & mnuSendTo.DropDownItems.Count}
            ' Through RunOnEditor, so with no document the item does nothing.
            AddHandler item.Click, Sub(s, a) RunOnEditor(s, Sub(editor) SendTo(editor, exe, params))
            mnuSendTo.DropDownItems.Add(item)
        Next
    End Sub

    ''' <summary>Runs the program with its parameters and the active file, saved first when dirty.</summary>
    Private Sub SendTo(ByVal editor As frmEditor, ByVal exe As String, ByVal params As String)
        ' The program gets the path on disk, so unsaved changes and unnamed documents are saved
        ' first; a cancelled or failed save starts nothing.
        If editor.Dirty OrElse editor.FileName.Length = 0 Then
            If Not SaveEditor(editor, False) Then Exit Sub
        End If
        ' Parameters "/r" and file C:\a.nc give /r "C:\a.nc"; with no parameters, Trim removes the
        ' leading space.
        Process.Start(exe, (params & " " & ChrW(34) & editor.FileName & ChrW(34)).Trim())
    End Sub

#End Region

#Region "Edit"

    Private Sub mnuUndo_Click(sender As Object, e As EventArgs) Handles mnuUndo.Click, SpbUndo.ButtonClick
        ' mnuUndo is passed as the sender, so the menu item and the toolbar button both report the
        ' command name of mnuUndo.
        RunOnEditor(mnuUndo, Sub(editor) editor.RTB1.Undo())
    End Sub

    Private Sub mnuRedo_Click(sender As Object, e As EventArgs) Handles mnuRedo.Click, SpbRedo.ButtonClick
        RunOnEditor(mnuRedo, Sub(editor) editor.RTB1.Redo())
    End Sub

    ''' <summary>A click on a row of the list undoes every step down to it.</summary>
    Private Sub SpbUndo_ListRangeClicked(ByVal lastSelectedIndex As Integer) Handles SpbUndo.ListRangeClicked
        ' The index is zero-based, so a click on the third row (index 2) undoes three steps.
        RunOnEditor(mnuUndo, Sub(editor) editor.RTB1.Undo(lastSelectedIndex + 1))
    End Sub

    Private Sub SpbRedo_ListRangeClicked(ByVal lastSelectedIndex As Integer) Handles SpbRedo.ListRangeClicked
        RunOnEditor(mnuRedo, Sub(editor) editor.RTB1.Redo(lastSelectedIndex + 1))
    End Sub

    Private Sub mnuCut_Click(sender As Object, e As EventArgs) Handles mnuCut.Click
        RunOnEditor(sender, Sub(editor) editor.RTB1.Cut())
    End Sub

    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopy.Click
        RunOnEditor(sender, Sub(editor) editor.RTB1.Copy())
    End Sub

    Private Sub mnuPaste_Click(sender As Object, e As EventArgs) Handles mnuPaste.Click
        RunOnEditor(sender, Sub(editor) editor.RTB1.Paste())
    End Sub

    Private Sub mnuSelectAll_Click(sender As Object, e As EventArgs) Handles mnuSelectAll.Click
        RunOnEditor(sender, Sub(editor) editor.RTB1.SelectAll())
    End Sub

    ''' <summary>Cuts the caret's whole line; Paste Line puts it back before the caret's line.</summary>
    Private Sub mnuCutLine_Click(sender As Object, e As EventArgs) Handles mnuCutLine.Click
        RunOnEditor(sender, Sub(editor)
                                ' An empty line leaves mCutLine empty and ends the command without
                                ' cutting or changing Paste Line.
                                mCutLine = editor.LineText
                                If mCutLine.Length = 0 Then Exit Sub
                                editor.RTB1.Cut()
                                mnuPasteLine.Enabled = True
                            End Sub)
    End Sub

    Private Sub mnuPasteLine_Click(sender As Object, e As EventArgs) Handles mnuPasteLine.Click
        RunOnEditor(sender, Sub(editor)
                                ' The caret moves to the start of its line with nothing selected,
                                ' so the paste goes in before that line and replaces nothing.
                                editor.RTB1.Select(editor.RTB1.GetFirstCharIndexOfCurrentLine(), 0)
                                ' A line feed is added when missing, so "G1 X0" goes in as "G1 X0"
                                ' plus a line feed and the caret's line keeps its own row.
                                editor.RTB1.SelectedText = If(mCutLine.EndsWith(vbLf), mCutLine, mCutLine & vbLf)
                            End Sub)
    End Sub

    ''' <summary>Cuts from the caret to the end of the file.</summary>
    Private Sub mnuCutToEnd_Click(sender As Object, e As EventArgs) Handles mnuCutToEnd.Click
        RunOnEditor(sender, Sub(editor)
                                ' The selection runs from its start to the end of the text; with
                                ' the caret at the end, the length is 0 and the clipboard is left
                                ' alone.
                                editor.RTB1.SelectionLength = editor.RTB1.TextLength - editor.RTB1.SelectionStart
                                If editor.RTB1.SelectionLength > 0 Then editor.RTB1.Cut()
                            End Sub)
    End Sub

    ''' <summary>Upper-cases the selection, or the whole text when nothing is selected.</summary>
    Private Sub mnuUpperCase_Click(sender As Object, e As EventArgs) Handles mnuUpperCase.Click
        RunOnEditor(sender, Sub(editor)
                                ' The start is saved before SelectAll moves it. With no selection
                                ' and the caret at 10, the caret goes back to 10; a selection of 3
                                ' at 5 is selected again as 3 at 5.
                                Dim start As Integer = editor.RTB1.SelectionStart
                                Dim whole As Boolean = editor.RTB1.SelectionLength = 0
                                If whole Then editor.RTB1.SelectAll()
                                Dim length As Integer = editor.RTB1.SelectionLength
                                editor.RTB1.SelectedText = editor.RTB1.SelectedText.ToUpperInvariant()
                                editor.RTB1.Select(start, If(whole, 0, length))
                                ' Recolours the whole text, since the changed case can change how
                                ' words are coloured.
                                editor.ColorAll(True)
                            End Sub)
    End Sub

    Private Sub mnuAddBookmark_Click(sender As Object, e As EventArgs) Handles mnuAddBookmark.Click
        RunOnEditor(sender, Sub(editor) editor.AddBookmark())
        ' Runs even without a document, so the bookmark tree is then emptied.
        RefreshBookmarks()
    End Sub

    Private Sub mnuRemoveBookmark_Click(sender As Object, e As EventArgs) Handles mnuRemoveBookmark.Click
        RunOnEditor(sender, Sub(editor) editor.DeleteBookmark(editor.LineNumber))
        RefreshBookmarks()
    End Sub

    Private Sub mnuNextBookmark_Click(sender As Object, e As EventArgs) Handles mnuNextBookmark.Click
        RunOnEditor(sender, Sub(editor) editor.GotoNextBookmark())
    End Sub

    Private Sub mnuRemoveAllBookmarks_Click(sender As Object, e As EventArgs) Handles mnuRemoveAllBookmarks.Click
        RunOnEditor(sender, Sub(editor) editor.DeleteAllBookmarks())
        RefreshBookmarks()
    End Sub

    Private Sub RefreshBookmarks()
        Dim editor As frmEditor = ActiveEditor
        ' With no document, an empty list clears the tree.
        CodeBar.RefreshBookmarkTree(If(editor Is Nothing, New List(Of clsBookmark), editor.Bookmarks))
    End Sub

    ''' <summary>Menus, undo/redo lists and status bar follow the active document.</summary>
    Private Sub UpdateEditState()
        Dim editor As frmEditor = ActiveEditor
        Dim hasDoc As Boolean = editor IsNot Nothing
        ' These commands need a document and nothing more, so they follow whether one is active.
        For Each item As ToolStripItem In {mnuClose, mnuReload, mnuSave, mnuSaveAs, mnuPrint, mnuPrintSetup, mnuCopy, mnuPaste, mnuSelectAll, mnuCutLine, mnuCutToEnd, mnuUpperCase}
            item.Enabled = hasDoc
        Next
        ' Cut needs a selection as well; AndAlso keeps RTB1 from being read when there is no
        ' document.
        mnuCut.Enabled = hasDoc AndAlso editor.RTB1.SelectionLength > 0
        ' Both lists are rebuilt from scratch from the box's actions on every call.
        SpbUndo.ClearList()
        SpbRedo.ClearList()
        If hasDoc Then
            For Each action As String In editor.RTB1.UndoActions
                SpbUndo.AddItem(action)
            Next
            For Each action As String In editor.RTB1.RedoActions
                SpbRedo.AddItem(action)
            Next
        End If
        ' The menu items take their state from the lists rather than counting the actions here.
        mnuUndo.Enabled = SpbUndo.Enabled
        mnuRedo.Enabled = SpbRedo.Enabled
        ' The menu captions end with the lists' tooltip text.
        mnuUndo.Text = "&Undo " & SpbUndo.ToolTipText
        mnuRedo.Text = "&Redo " & SpbRedo.ToolTipText
        UpdateStatusBar()
    End Sub

    Private Sub UpdateStatusBar()
        Dim editor As frmEditor = ActiveEditor
        If editor Is Nothing Then
            lblLineNumber.Text = "Ln 0"
            lblBytes.Text = "0 bytes"
            Exit Sub
        End If
        lblLineNumber.Text = "Ln " & editor.LineNumber & "/" & editor.LineCount
        lblBytes.Text = editor.RTB1.TextLength & " bytes"
        ' Compared with LargeFileThreshold: with 5000, a document of 5001 lines shows "large" in
        ' red, and one of 5000 shows "small".
        Dim large As Boolean = editor.LineCount > My.Settings.LargeFileThreshold
        lblLargeFileWarning.Text = If(large, "large", "small")
        lblLargeFileWarning.ForeColor = If(large, Color.Red, Color.DarkRed)
        ' Lock states are read on each update, and each key press in a document updates them.
        lblCAPS.Enabled = IsKeyLocked(Keys.CapsLock)
        lblNUM.Enabled = IsKeyLocked(Keys.NumLock)
        lblOVR.Enabled = mOverwrite
    End Sub

    ''' <summary>Insert toggles the overwrite indicator; lock keys update theirs.</summary>
    Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
        ' Only a plain Insert toggles the indicator, so Shift+Insert and Ctrl+Insert leave it as
        ' it is.
        If e.KeyCode = Keys.Insert AndAlso e.Modifiers = Keys.None Then mOverwrite = Not mOverwrite
        UpdateStatusBar()
    End Sub

    Private Sub lblStatus_Click(sender As Object, e As EventArgs) Handles lblStatus.Click
        ' Clicking the status text opens the exceptions list through mnuAlert, as a command.
        mnuAlert.PerformClick()
    End Sub

    Private Sub mLog_Status(ByVal message As String) Handles mLog.Status
        lblStatus.Text = message
    End Sub

#End Region

#Region "View"

    ''' <summary>
    ''' The document last handled by frmApp_MdiChildActivate, since MdiChildActivate and GotFocus
    ''' both reach it.
    ''' </summary>
    Private mActivatedEditor As frmEditor

    ''' <summary>
    ''' Navigator, bookmarks and status follow the document that becomes active. Mono raises
    ''' MdiChildActivate only through Activate and Show; a click on a document focuses its box,
    ''' which is joined here too. Each document that becomes active runs this once.
    ''' </summary>
    Private Sub frmApp_MdiChildActivate(sender As Object, e As EventArgs) Handles Me.MdiChildActivate
        Dim editor As frmEditor = ActiveEditor
        ' The same document arriving twice is skipped; Nothing always goes on, so closing the last
        ' document clears the views.
        If editor IsNot Nothing AndAlso editor Is mActivatedEditor Then Exit Sub
        mActivatedEditor = editor
        If editor IsNot Nothing Then
            mnuModes.Checked = editor.ColorByMode
            mnuCodes.Checked = Not editor.ColorByMode
            ShowPlotChecks(editor)
            ' A ZoomFactor of 1.5 shows as "150%".
            tsbZoom.Text = CInt(editor.RTB1.ZoomFactor * 100) & "%"
            RaiseEvent AfterDocumentActivate(editor)
        End If
        RefreshDocumentViews()
        UpdateEditState()
    End Sub

    ''' <summary>Rebuilds the navigator and the bookmark tree for the active document.</summary>
    Private Sub RefreshDocumentViews()
        Dim editor As frmEditor = ActiveEditor
        RefreshBookmarks()
        If editor Is Nothing Then
            CodeBar.ClearTree()
        ElseIf CodeBar.Visible Then
            ' The navigator is built only while the CodeBar is visible, and in the background;
            ' CodeFinishedProcessing reports when it is done.
            CodeBar.ProcessTreeAsync(editor.RTB1.Text, TreeDataFile(editor), editor)
        End If
    End Sub

    Private Shared Function TreeDataFile(ByVal editor As frmEditor) As String
        ' The tree data file is named after the document's DisplayName with ".xml" in the tree
        ' data folder.
        Return IO.Path.Combine(CodeBarTreeDataFolder, editor.DisplayName & ".xml")
    End Function

    Private Sub mnuCodeBar_Click(sender As Object, e As EventArgs) Handles mnuCodeBar.Click
        ' Reads the item's Checked state as the new visibility.
        RunCommand(sender, Sub() ShowCodeBar(mnuCodeBar.Checked))
    End Sub

    Private Sub ShowCodeBar(ByVal visible As Boolean)
        CodeBar.Visible = visible
        Splitter.Visible = visible
        mnuCodeBar.Checked = visible
        ' Written to the settings object at once; it reaches disk when FormClosing saves.
        My.Settings.CodeBarVisible = visible
    End Sub

    ''' <summary>Shows the CodeBar on the tab the item names.</summary>
    Private Sub ShowTab_Click(sender As Object, e As EventArgs) Handles mnuHistory.Click, mnuNavigator.Click, mnuSnippets.Click, mnuBookmarks.Click, mnuMacroParser.Click
        RunCommand(sender, Sub()
                               ShowCodeBar(True)
                               ' Keyed by menu item; toolbar buttons click menu items, so the
                               ' sender is always one of the five items in the Handles clause.
                               Dim tabs As New Dictionary(Of Object, TabPage) From {
                                   {mnuHistory, CodeBar.TabHistory}, {mnuNavigator, CodeBar.TabNavigator}, {mnuSnippets, CodeBar.TabSnippets},
                                   {mnuBookmarks, CodeBar.TabBookmarks}, {mnuMacroParser, CodeBar.TabMacroB}}
                               CodeBar.CodeBarTabs.SelectedTab = tabs(sender)
                           End Sub)
    End Sub

    Private Sub mnuScrollSync_CheckedChanged(sender As Object, e As EventArgs) Handles mnuScrollSync.CheckedChanged
        RunCommand(sender, Sub()
                               For Each editor As frmEditor In MdiChildren.OfType(Of frmEditor)()
                                   ' CheckedChanged also fires when code changes the check, so
                                   ' documents follow that as well.
                                   editor.ScrollSync = mnuScrollSync.Checked
                               Next
                           End Sub)
    End Sub

    ''' <summary>Plot and Quick Plot are checked while the document's viewers show.</summary>
    Private Sub ShowPlotChecks(ByVal editor As frmEditor)
        mnuPlot.Checked = editor.BasicViewerIsVisible
        mnuQuickPlot.Checked = editor.QuickViewerIsVisible
    End Sub

    Private Sub mnuPlot_Click(sender As Object, e As EventArgs) Handles mnuPlot.Click
        ' The menu's Checked state sets whether the document's viewer shows.
        RunOnEditor(sender, Sub(editor) editor.BasicViewerIsVisible = mnuPlot.Checked)
    End Sub

    Private Sub mnuQuickPlot_Click(sender As Object, e As EventArgs) Handles mnuQuickPlot.Click
        RunOnEditor(sender, Sub(editor) editor.QuickViewerIsVisible = mnuQuickPlot.Checked)
    End Sub

    Private Sub mnuCodes_Click(sender As Object, e As EventArgs) Handles mnuCodes.Click, mnuModes.Click
        RunOnEditor(sender, Sub(editor)
                                ' Modes turns colouring by mode on and Codes turns it off; both
                                ' checks are then set from the document, so exactly one is
                                ' checked.
                                editor.ColorByMode = sender Is mnuModes
                                mnuModes.Checked = editor.ColorByMode
                                mnuCodes.Checked = Not editor.ColorByMode
                            End Sub)
    End Sub

    ''' <summary>Sets the active document's zoom to the item's Tag percentage.</summary>
    Private Sub tsbZoom_Click(sender As Object, e As EventArgs) Handles tsbZoom400.Click, tsbZoom200.Click, tsbZoom150.Click, tsbZoom125.Click, tsbZoom75.Click, tsbZoom50.Click, ToolStripMenuItem1.Click, ToolStripMenuItem2.Click
        Dim item As ToolStripItem = CType(sender, ToolStripItem)
        RunOnEditor(sender, Sub(editor)
                                ' The Tag holds the percentage, so a Tag of 150 gives a ZoomFactor
                                ' of 1.5; tsbZoom keeps that Tag as the current zoom.
                                editor.RTB1.ZoomFactor = CSng(CInt(item.Tag) / 100)
                                tsbZoom.Text = item.Text
                                tsbZoom.Tag = item.Tag
                                ' The gutter is redrawn because the line height changes with zoom.
                                editor.BuildGutterGraphics(True, True)
                            End Sub)
    End Sub

    ''' <summary>Searches the quick-find text in the active document, forward or back from the caret.</summary>
    Private Sub QuickFind(ByVal backwards As Boolean)
        Dim editor As frmEditor = ActiveEditor
        ' No document or empty search text: nothing is searched and the status stays.
        If editor Is Nothing OrElse tstbQuickFind.Text.Length = 0 Then Exit Sub
        Dim box As MG_RichTextBox = editor.RTB1
        Dim found As Integer = -1
        If backwards Then
            ' Searches backwards in the text before the selection and gives its last match. In "X1
            ' X2 X3" with the selection at 3, "X" is found at 0; with the caret at 0 there is
            ' nothing to search.
            If box.SelectionStart > 0 Then found = box.Find(tstbQuickFind.Text, 0, box.SelectionStart, RichTextBoxFinds.Reverse)
        Else
            ' Starts after the current selection, so repeated searches step on. With "X" selected
            ' at 0 in "X1 X2", the search starts at 1 and finds 3; Math.Min keeps the start within
            ' the text.
            found = box.Find(tstbQuickFind.Text, Math.Min(box.SelectionStart + box.SelectionLength, box.TextLength), RichTextBoxFinds.None)
        End If
        If found < 0 Then
            lblStatus.Text = My.Resources.msgNoMatchFound
        Else
            box.Select(found, tstbQuickFind.Text.Length)
            box.ScrollLineToCenter(box.GetLineFromCharIndex(found))
            ' The status shows the match's character index after the message.
            lblStatus.Text = My.Resources.msgMatchFound & found
        End If
    End Sub

    Private Sub tstbQuickFind_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tstbQuickFind.KeyPress
        ' Handled stops the Enter key from reaching the box, so no line break is typed.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            RunCommand(sender, Sub() QuickFind(False))
        End If
    End Sub

    Private Sub tstbQuickFind_Enter(sender As Object, e As EventArgs) Handles tstbQuickFind.Enter
        ' Selecting the text on entry lets a new search term replace the old one.
        tstbQuickFind.SelectAll()
    End Sub

    Private Sub tsbQuickNavForward_Click(sender As Object, e As EventArgs) Handles tsbQuickNavForward.Click
        RunCommand(sender, Sub() QuickFind(False))
    End Sub

    Private Sub tsbQuickNavBack_Click(sender As Object, e As EventArgs) Handles tsbQuickNavBack.Click
        RunCommand(sender, Sub() QuickFind(True))
    End Sub

#End Region

#Region "Scheme"

    ''' <summary>One item per scheme file; a click colours the active document with it.</summary>
    Private Sub LoadSchemeMenu()
        mnuScheme.DropDownItems.Clear()
        If Not IO.Directory.Exists(SchemeFolder) Then Exit Sub
        For Each f As String In IO.Directory.GetFiles(SchemeFolder, "*.xml")
            Dim name As String = IO.Path.GetFileNameWithoutExtension(f)
            ' The scheme last chosen starts checked.
            Dim item As New ToolStripMenuItem(name) With {.Name = "mnuScheme" & name, .Checked = name = My.Settings.LastSchemeName}
            ' name is declared inside the loop, so each item selects its own scheme.
            AddHandler item.Click, Sub(s, a) RunCommand(s, Sub() SelectScheme(name))
            mnuScheme.DropDownItems.Add(item)
        Next
    End Sub

    Private Sub SelectScheme(ByVal name As String)
        My.Settings.LastSchemeName = name
        For Each item As ToolStripMenuItem In mnuScheme.DropDownItems
            ' Items are checked by their text, so only the chosen scheme stays checked.
            item.Checked = item.Text = name
        Next
        ' With no document, only the setting and the menu checks change.
        ActiveEditor?.LoadScheme(name)
    End Sub

#End Region

#Region "Window and help"

    Private Sub mnuTile_Click(sender As Object, e As EventArgs) Handles mnuTileCascade.Click, mnuTileVert.Click, mnuTileHoriz.Click
        ' Cascade and TileVertical are picked by item; anything else is TileHorizontal.
        Dim layout As MdiLayout = If(sender Is mnuTileCascade, MdiLayout.Cascade, If(sender Is mnuTileVert, MdiLayout.TileVertical, MdiLayout.TileHorizontal))
        RunCommand(sender, Sub() ArrangeWindows(layout))
    End Sub

    Private Sub mnuHelpContents_Click(sender As Object, e As EventArgs) Handles mnuHelpContents.Click
        RunCommand(sender, Sub()
                               ' The help file must exist; otherwise the status names the missing
                               ' file.
                               If IO.File.Exists(DiscrimHelp.HelpNamespace) Then
                                   Help.ShowHelp(Me, DiscrimHelp.HelpNamespace)
                               Else
                                   lblStatus.Text = String.Format(My.Resources.msgFileNotFound, DiscrimHelp.HelpNamespace)
                               End If
                           End Sub)
    End Sub

    Private Sub mnuLicense_Click(sender As Object, e As EventArgs) Handles mnuLicense.Click
        RunCommand(sender, Sub()
                               Using dlg As New LicenseForm
                                   dlg.ShowDialog(Me)
                               End Using
                           End Sub)
    End Sub

    Private Sub mnuAlert_Click(sender As Object, e As EventArgs) Handles mnuAlert.Click
        RunCommand(sender, Sub()
                               Using dlg As New frmExceptions
                                   dlg.ShowDialog(Me)
                               End Using
                           End Sub)
    End Sub

    Private Sub mnuAboutDiscriminator_Click(sender As Object, e As EventArgs) Handles mnuAboutDiscriminator.Click
        RunCommand(sender, Sub()
                               Using dlg As New frmAbout
                                   dlg.ShowDialog(Me)
                               End Using
                           End Sub)
    End Sub

    Private Sub mnuWebSite_Click(sender As Object, e As EventArgs) Handles mnuWebSite.Click
        RunCommand(sender, Sub() Process.Start(Support_URL))
    End Sub

    Private Sub mnuSupport_Click(sender As Object, e As EventArgs) Handles mnuSupport.Click
        ' The subject is escaped for the mailto link, so spaces become %20.
        RunCommand(sender, Sub() Process.Start("mailto:" & Support_Email & "?subject=" & Uri.EscapeDataString(Support_EmailSubject)))
    End Sub

#End Region

#Region "CodeBar"

    Private Sub CodeBar_CodeNodeClick(ByRef nd As TreeNode, ByVal button As MouseButtons, ByVal selStart As Integer, ByVal selLength As Integer) Handles CodeBar.CodeNodeClick
        ' CodeBar events select text directly, without RunCommand, so plug-ins see no command
        ' events for them.
        SelectRange(selStart, selLength)
    End Sub

    Private Sub CodeBar_CodeNodeSelect(ByRef nd As TreeNode, ByVal selStart As Integer, ByVal selLength As Integer) Handles CodeBar.CodeNodeSelect
        SelectRange(selStart, selLength)
    End Sub

    Private Sub CodeBar_CodeNodeRangeSelect(ByRef nd1 As TreeNode, ByRef nd2 As TreeNode, ByVal selStart As Integer, ByVal selLength As Integer) Handles CodeBar.CodeNodeRangeSelect
        SelectRange(selStart, selLength)
    End Sub

    ''' <summary>Selects the range in the active document and centres it.</summary>
    Private Sub SelectRange(ByVal selStart As Integer, ByVal selLength As Integer)
        Dim editor As frmEditor = ActiveEditor
        If editor Is Nothing Then Exit Sub
        ' The start is clamped to the text. With 100 characters, start 120 and length 10 give
        ' start 100 and length 0, a caret at the end.
        Dim start As Integer = Math.Min(selStart, editor.RTB1.TextLength)
        editor.RTB1.Select(start, Math.Min(selLength, editor.RTB1.TextLength - start))
        editor.RTB1.ScrollLineToCenter(editor.RTB1.GetLineFromCharIndex(start))
        ' The gutter is redrawn for the new position.
        editor.BuildGutterGraphics()
    End Sub

    Private Sub CodeBar_AddBookmarkClicked() Handles CodeBar.AddBookmarkClicked
        ' Goes through the menu item, so adding a bookmark runs as a command and the tree is
        ' refreshed afterwards.
        mnuAddBookmark.PerformClick()
    End Sub

    Private Sub CodeBar_BookmarkClicked(ByVal ln As Integer) Handles CodeBar.BookmarkClicked
        ActiveEditor?.GotoBookmark(ln)
    End Sub

    Private Sub CodeBar_DeleteBookmarkClicked(ByVal lineNumber As Integer) Handles CodeBar.DeleteBookmarkClicked
        ActiveEditor?.DeleteBookmark(lineNumber)
        RefreshBookmarks()
    End Sub

    Private Sub CodeBar_DeleteAllBookmarksClicked() Handles CodeBar.DeleteAllBookmarksClicked
        ActiveEditor?.DeleteAllBookmarks()
    End Sub

    ''' <summary>A double-clicked snippet goes in at the caret.</summary>
    Private Sub CodeBar_SnippetDoubleClicked(ByVal txt As String, ByVal rtf As String) Handles CodeBar.SnippetDoubleClicked
        Dim editor As frmEditor = ActiveEditor
        If editor Is Nothing Then Exit Sub
        ' The snippet replaces the selection, then the whole text is recoloured.
        editor.RTB1.SelectedText = txt
        editor.ColorAll(True)
        ' Focus goes back to the document from the CodeBar.
        editor.Activate()
    End Sub

    Private Sub CodeBar_ShareSnippetClicked() Handles CodeBar.ShareSnippetClicked
        Using dlg As New frmShareFiles(frmShareFiles.ShareType.Snippets)
            dlg.ShowDialog(Me)
        End Using
        ' The share dialog may change the snippet files, so the tree is reloaded.
        CodeBar.PopulateTreeWithSnippets()
    End Sub

    Private Sub CodeBar_History_OnOpenFile(ByVal file As String) Handles CodeBar.History_OnOpenFile
        OpenFile(file)
    End Sub

    Private Sub CodeBar_History_OnOpenFolder(ByVal folder As String) Handles CodeBar.History_OnOpenFolder
        ' Opens the file dialog in the folder, the same way the recent folders do.
        OpenFileDialog.InitialDirectory = folder
        mnuOpen.PerformClick()
    End Sub

    ''' <summary>A build asked for while another ran was dropped: the active document's tree is built now.</summary>
    Private Sub CodeBar_CodeFinishedProcessing(ByVal editor As Object) Handles CodeBar.CodeFinishedProcessing
        ' The argument is the document the finished build was for; when it is the active one, the
        ' views already match.
        If editor IsNot ActiveEditor Then RefreshDocumentViews()
    End Sub

    Private Sub CodeBar_RefreshClicked(ByVal settingName As String) Handles CodeBar.RefreshClicked
        Dim editor As frmEditor = ActiveEditor
        ' Rebuilds the navigator for the active document whether or not the CodeBar is visible.
        If editor IsNot Nothing Then CodeBar.ProcessTreeAsync(editor.RTB1.Text, TreeDataFile(editor), editor)
    End Sub

    Private Sub CodeBar_MacroB_OnRefreshClick(ByVal sender As Object) Handles CodeBar.MacroB_OnRefreshClick
        Dim editor As frmEditor = ActiveEditor
        ' The macro parser gets the text and the name that SelectInMacroFile later uses to find
        ' the document again.
        If editor IsNot Nothing Then CodeBar.LoadMacroFile(editor.RTB1.Text, MacroFileName(editor))
    End Sub

    ''' <summary>The name the document's program is listed under in the Macro B tree.</summary>
    Private Shared Function MacroFileName(ByVal editor As frmEditor) As String
        ' Unnamed documents use their DisplayName, so they can still be found from the Macro B
        ' tree.
        Return If(editor.FileName.Length > 0, editor.FileName, editor.DisplayName)
    End Function

    ''' <summary>Activates the document whose program the Macro B tree names and selects the range in it.</summary>
    Private Sub SelectInMacroFile(ByVal filename As String, ByVal selStart As Integer, ByVal selLength As Integer)
        ' The first document in MdiChildren order whose macro name matches is used.
        Dim editor As frmEditor = MdiChildren.OfType(Of frmEditor)().FirstOrDefault(Function(doc) MacroFileName(doc) = filename)
        If editor Is Nothing Then Exit Sub
        ' Activated first because SelectRange acts on the active document.
        editor.Activate()
        SelectRange(selStart, selLength)
    End Sub

    Private Sub CodeBar_MacroB_OnParserNodeSelect(ByVal sender As Object, ByVal filename As String, ByVal nodeType As Integer, ByVal startPos As Integer, ByVal spanLength As Integer, ByVal nodeTextLength As Integer) Handles CodeBar.MacroB_OnParserNodeSelect
        SelectInMacroFile(filename, startPos, spanLength)
    End Sub

    Private Sub CodeBar_MacroB_OnParseEvalError(ByVal sender As Object, ByVal filename As String, ByVal msg As String, ByVal selStart As Integer, ByVal selLength As Integer) Handles CodeBar.MacroB_OnParseEvalError
        ' The error text goes to the status bar, and its position is selected in the document.
        lblStatus.Text = msg
        SelectInMacroFile(filename, selStart, selLength)
    End Sub

    Private Sub CodeBar_StatusChanged(ByVal sender As Object, ByVal e As String) Handles CodeBar.StatusChanged
        lblStatus.Text = e
    End Sub

    Private Sub CodeBar_OnError(ByVal ex As Exception) Handles CodeBar.OnError
        mLog.LogError(ex)
    End Sub

#End Region

#Region "Find and print"

    ''' <summary>
    ''' The dialog and document it was last bound to, so binding happens only when one of them
    ''' changes.
    ''' </summary>
    Private mSearchDialog As frmSearchReplace
    Private mSearchEditor As frmEditor

    ''' <summary>
    ''' The find dialog, shown and bound to the document and its scheme. It is bound again only
    ''' for another document or a new dialog, so Find Next goes on from the last match.
    ''' </summary>
    Private Function SearchDialog(ByVal editor As frmEditor) As frmSearchReplace
        ' A different instance, for example after the dialog was closed, or another document, is
        ' bound anew with that document's scheme.
        Dim dlg As frmSearchReplace = frmSearchReplace.Instance()
        If dlg IsNot mSearchDialog OrElse editor IsNot mSearchEditor Then
            dlg.Scheme = editor.Scheme
            dlg.ActiveDocument = editor
            mSearchDialog = dlg
            mSearchEditor = editor
        End If
        ' Shown owned by this window, and only when hidden, so an open dialog keeps its place.
        If Not dlg.Visible Then dlg.Show(Me)
        Return dlg
    End Function

    Private Sub mnuFind_Click(sender As Object, e As EventArgs) Handles mnuFind.Click
        RunOnEditor(sender, Sub(editor) SearchDialog(editor).Activate())
    End Sub

    Private Sub mnuFindNext_Click(sender As Object, e As EventArgs) Handles mnuFindNext.Click
        ' Find Next clicks the dialog's own button, so it uses the dialog's current search text
        ' and options.
        RunOnEditor(sender, Sub(editor) SearchDialog(editor).btnFindNext.PerformClick())
    End Sub

    Private Sub mnuReplace_Click(sender As Object, e As EventArgs) Handles mnuReplace.Click
        RunOnEditor(sender, Sub(editor) SearchDialog(editor).Replace())
    End Sub

    ''' <summary>Print and Print Setup both open the print dialog, which has its own page setup.</summary>
    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click, mnuPrintSetup.Click
        RunOnEditor(sender, Sub(editor)
                                Using dlg As New frmPrint(editor)
                                    dlg.ShowDialog(Me)
                                End Using
                            End Sub)
    End Sub

#End Region

#Region "Tools"

    ''' <summary>Options, then what they changed: CodeBar, navigator templates, schemes, Send To, keys.</summary>
    Private Sub mnuOptions_Click(sender As Object, e As EventArgs) Handles mnuOptions.Click
        RunCommand(sender, Sub()
                               ' The dialog gets the shortcut list to edit; settings are applied
                               ' afterwards whichever way it closed.
                               Using dlg As New frmSetup(mShortcuts)
                                   dlg.ShowDialog(Me)
                               End Using
                               ApplySettings()
                           End Sub)
    End Sub

    Private Sub ApplySettings()
        CodeBar.Dock = My.Settings.CodeBarDock
        Splitter.Dock = My.Settings.CodeBarDock
        CodeBar.SettingsFolder = NavigatorSettingsFolder
        LoadSchemeMenu()
        LoadSendToMenu()
        ' Shortcuts are applied to the menu again, which now includes plug-in items.
        mShortcuts.ApplyTo(MDImenu.Items)
        For Each editor As frmEditor In MdiChildren.OfType(Of frmEditor)()
            editor.RTB1.MaxUndo = My.Settings.MaxUndo
            editor.GutterVisible = My.Settings.GutterVisible
            ' Each document reloads its own scheme by name, not the last chosen one, so edits to
            ' scheme files show.
            editor.LoadScheme(editor.Scheme.Name)
        Next
    End Sub


    ''' <summary>Removes what the JunkFilter expression matches, as one undo step.</summary>
    Friend Sub FilterJunk(ByVal editor As frmEditor)
        lblStatus.Text = My.Resources.msgFilterJunk
        ' wholeDocument True, so the filter always covers the full text, whatever is selected.
        TransformText(editor, My.Resources.tipJunkFilter, Function(text) Regex.Replace(text, My.Settings.JunkFilter, ""), True)
    End Sub

    Private Sub mnuJunkFilter_Click(sender As Object, e As EventArgs) Handles mnuJunkFilter.Click
        RunOnEditor(sender, Sub(editor) FilterJunk(editor))
    End Sub

    ''' <summary>
    ''' Replaces the selection, or the document when nothing is selected or wholeDocument is set, by
    ''' transform's result, as one undo step.
    ''' </summary>
    Friend Sub TransformText(ByVal editor As frmEditor, ByVal description As String, ByVal transform As Func(Of String, String), Optional ByVal wholeDocument As Boolean = False)
        ' With 3 characters selected, only they are changed; with none selected, or wholeDocument
        ' set, the whole text is.
        Dim whole As Boolean = wholeDocument OrElse editor.RTB1.SelectionLength = 0
        Dim source As String = If(whole, editor.RTB1.Text, editor.RTB1.SelectedText)
        Dim result As String = transform(source)
        ' The result is worked out before BeginBulkUpdate, so a transform that changes nothing
        ' leaves no undo step; when BeginBulkUpdate declines, the text stays as it is.
        If result = source OrElse Not editor.BeginBulkUpdate(description, True) Then Exit Sub
        ' The whole document goes through AllText, and a selection is replaced in place.
        If whole Then editor.AllText = result Else editor.RTB1.SelectedText = result
        ' Closes the undo step that BeginBulkUpdate opened.
        editor.EndBulkUpdate(True)
    End Sub

    ''' <summary>Takes the spaces out between the characters of each line; comments keep theirs.</summary>
    Friend Shared Function RemoveSpaces(ByVal text As String) As String
        ' Splits each line into parts: "(" up to ")" or the end of the line, and runs with no "("
        ' or line feed. Parts starting with "(" are kept as they are; the others go through
        ' regContractSpaces. In "G1 X 10 (A B)" the parts are "G1 X 10 " and "(A B)". Line feeds
        ' match no part and stay.
        Return Regex.Replace(text, "\([^)\n]*\)?|[^(\n]+", Function(part) If(part.Value.StartsWith("("), part.Value, Regex.Replace(part.Value, My.Resources.regContractSpaces, "$1")))
    End Function

    ''' <summary>Puts one space between the NC words of each line; what is not a word stays as it is.</summary>
    Friend Shared Function AddSpaces(ByVal text As String) As String
        ' Lines are split on line feeds and joined with them again, so the line count is kept.
        Return String.Join(ControlChars.Lf, text.Split(ControlChars.Lf).Select(
            Function(line)
                Dim pieces As New List(Of String)
                Dim done As Integer = 0
                ' Spaces are removed first, so each word is matched as one run of characters.
                line = RemoveSpaces(line)
                For Each word As Match In Regex.Matches(line, My.Resources.datRegexNcWords)
                    ' Text between two words is trimmed and kept as a piece of its own. If the
                    ' pattern matched "AB" at 0 and "CD" at 4 in "ABxyCD", the pieces are "AB",
                    ' "xy" and "CD", joined as "AB xy CD".
                    If word.Index > done Then pieces.Add(line.Substring(done, word.Index - done).Trim())
                    pieces.Add(word.Value)
                    done = word.Index + word.Length
                Next
                If done < line.Length Then pieces.Add(line.Substring(done).Trim())
                ' Empty pieces are dropped, so no double spaces appear where words touch.
                Return String.Join(" ", pieces.Where(Function(piece) piece.Length > 0))
            End Function))
    End Function

    Private Sub mnuAddSpaces_Click(sender As Object, e As EventArgs) Handles mnuAddSpaces.Click
        ' AddSpaces is shared and needs no form state, so it can serve as the transform.
        RunOnEditor(sender, Sub(editor) TransformText(editor, My.Resources.undo_AddSpaces, AddressOf AddSpaces))
    End Sub

    Private Sub mnuRemoveSpaces_Click(sender As Object, e As EventArgs) Handles mnuRemoveSpaces.Click
        RunOnEditor(sender, Sub(editor) TransformText(editor, My.Resources.undo_RemoveSpaces, AddressOf RemoveSpaces))
    End Sub

    Private Sub mnuRenumber_Click(sender As Object, e As EventArgs) Handles mnuRenumber.Click
        RunOnEditor(sender, Sub(editor)
                                Using dlg As New frmRenumber
                                    ' Cancelling the dialog changes nothing.
                                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                                    lblStatus.Text = My.Resources.msgRenumbering
                                    ' RenumberText runs while the dialog is still inside Using, so
                                    ' it has the choices the user made; the dialog is disposed
                                    ' after the text is replaced.
                                    TransformText(editor, My.Resources.undo_Renumber, AddressOf dlg.RenumberText)
                                    lblStatus.Text = My.Resources.msgReady
                                End Using
                            End Sub)
    End Sub

    Private Sub mnuOperate_Click(sender As Object, e As EventArgs) Handles mnuOperate.Click
        RunOnEditor(sender, Sub(editor)
                                Using dlg As New frmOperate
                                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                                    lblStatus.Text = My.Resources.msgOperateOperating
                                    TransformText(editor, My.Resources.undo_Operate, AddressOf dlg.OperateText)
                                    lblStatus.Text = My.Resources.msgOperateResults
                                End Using
                            End Sub)
    End Sub

    ''' <summary>Runs DiffProgram with the active document (its unsaved text in a temporary file) and a chosen file.</summary>
    Private Sub mnuCompare_Click(sender As Object, e As EventArgs) Handles mnuCompare.Click
        RunOnEditor(sender, Sub(editor)
                                ' Without a diff program set, the user is told and no file dialog
                                ' opens.
                                If My.Settings.DiffProgram.Trim().Length = 0 Then
                                    MessageBox.Show(My.Resources.msgCompareProgramNotComfigured, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Using dlg As New OpenFileDialog With {.Title = My.Resources.tipCompare}
                                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                                    Dim current As String = editor.FileName
                                    ' The saved file is compared as is only when it exists and
                                    ' matches the text; otherwise a copy of the current text is
                                    ' written to the temp folder under the document's DisplayName.
                                    If current.Length = 0 OrElse editor.Dirty Then
                                        current = IO.Path.Combine(IO.Path.GetTempPath(), editor.DisplayName)
                                        ' Line feeds become CR LF in the copy given to the
                                        ' external program.
                                        IO.File.WriteAllText(current, editor.RTB1.Text.Replace(vbLf, vbCrLf))
                                    End If
                                    ' Both paths are quoted, so paths with spaces arrive as single
                                    ' arguments.
                                    Process.Start(My.Settings.DiffProgram, """" & current & """ """ & dlg.FileName & """")
                                End Using
                            End Sub)
    End Sub

#End Region

#Region "Plug-ins and macros"

    ''' <summary>With AllowPlugIns set, each plug-in in the PlugIns folder gets an item in the PlugIns menu.</summary>
    Private Sub LoadPlugIns()
        ' With plug-ins off or no folder, mPlugIns stays Nothing and the PlugIns menu keeps its
        ' designed state.
        If Not My.Settings.AllowPlugIns OrElse Not IO.Directory.Exists(PlugInsFolder) Then Exit Sub
        lblStatus.Text = My.Resources.msgLoadingPlugIns
        ' Assigning the field binds its handlers before LoadPlugIns runs, so OnPlugInLoaded adds
        ' the items that the next line counts.
        mPlugIns = New PlugInLoader(Me)
        mPlugIns.LoadPlugIns(PlugInsFolder)
        mnuPlugIns.Enabled = mnuPlugIns.DropDownItems.Count > 0
    End Sub

    Private Sub mPlugIns_OnPlugInLoaded(ByVal name As String, ByVal image As Bitmap, ByVal shortcut As Shortcut) Handles mPlugIns.OnPlugInLoaded
        Dim item As New ToolStripMenuItem(name, image) With {.Name = "mnuPlugIn" & name}
        ' Only a shortcut the tool strip accepts is set; others leave the item without one.
        If ToolStripManager.IsValidShortcut(CType(shortcut, Keys)) Then item.ShortcutKeys = CType(shortcut, Keys)
        ' The plug-in is run by its name through the loader, as a command named after the item.
        AddHandler item.Click, Sub(s, a) RunCommand(s, Sub() mPlugIns.PerformClick(name))
        mnuPlugIns.DropDownItems.Add(item)
    End Sub

    Private Sub mPlugIns_OnLoadError(ByVal ex As Exception) Handles mPlugIns.OnLoadError
        mLog.LogError(ex)
    End Sub

    Private Sub mPlugIns_OnRequestFileNew(ByRef doc As IDiscrimDoc) Handles mPlugIns.OnRequestFileNew
        ' doc is ByRef, so the plug-in receives the new document.
        doc = NewDocument()
    End Sub

    Private Sub mPlugIns_OnRequestFileOpen(ByVal fileName As String, ByRef doc As IDiscrimDoc) Handles mPlugIns.OnRequestFileOpen
        ' A file that fails to open gives the plug-in Nothing.
        doc = OpenFile(fileName)
    End Sub

    Private Sub mPlugIns_OnRequestArrangeWindows(ByVal tileMode As MdiLayout) Handles mPlugIns.OnRequestArrangeWindows
        ArrangeWindows(tileMode)
    End Sub

    ''' <summary>The macro host with Main.vbs from the script folder; Macro is enabled when it is installed.</summary>
    Private Sub LoadMacros()
        ' Assigning the field binds After_LoadProccs before LoadMainScript, so the procedure menu
        ' fills as the script loads.
        mScripting = New MG_ScriptContainer(Me) With {.SourceFolder = ScriptFolder}
        mnuMacro.Enabled = mScripting.IsInstalled
        ' Without the script host installed, the Macro menu stays disabled and no script loads.
        If mScripting.IsInstalled Then mScripting.LoadMainScript()
    End Sub

    ''' <summary>One item per macro procedure; a click runs it on the active document.</summary>
    Private Sub mScripting_After_LoadProccs() Handles mScripting.After_LoadProccs
        mnuMacroProccs.DropDownItems.Clear()
        For Each proc As String In mScripting.ProccNames
            Dim name As String = proc
            Dim item As New ToolStripMenuItem(name) With {.Name = "mnuMacro" & name}
            AddHandler item.Click, Sub(s, a) RunOnEditor(s, Sub(editor)
                                                                ' The macro is pointed at the active document's box
                                                                ' right before running, so it works on the document
                                                                ' it was started for.
                                                                mScripting.RTB = editor.RTB1
                                                                mScripting.Run(name, "")
                                                            End Sub)
            mnuMacroProccs.DropDownItems.Add(item)
        Next
        ' With no procedures, the submenu is disabled.
        mnuMacroProccs.Enabled = mnuMacroProccs.DropDownItems.Count > 0
    End Sub

    Private Sub mnuRunFromFile_Click(sender As Object, e As EventArgs) Handles mnuRunFromFile.Click
        RunCommand(sender, Sub()
                               Using dlg As New OpenFileDialog With {.InitialDirectory = ScriptFolder, .Filter = "Scripts (*.vbs)|*.vbs|All files (*.*)|*.*"}
                                   ' The file's code is added to the running script host.
                                   If dlg.ShowDialog(Me) = DialogResult.OK Then mScripting.AddCode(IO.File.ReadAllText(dlg.FileName))
                               End Using
                           End Sub)
    End Sub

    Private Sub mnuResetMacro_Click(sender As Object, e As EventArgs) Handles mnuResetMacro.Click
        RunCommand(sender, Sub()
                               ' The script host is reset, then Main.vbs is loaded again.
                               mScripting.Reset()
                               mScripting.LoadMainScript()
                           End Sub)
    End Sub

    Private Sub mScripting_On_ScriptError(ByVal e As MG_ScriptContainer.ScriptError) Handles mScripting.On_ScriptError
        ' Logged as an exception whose message holds the source, line, column and description.
        mLog.LogError(New Exception(e.Source & " (" & e.Line & "," & e.Column & "): " & e.Description))
        MessageBox.Show(e.Description & Environment.NewLine & e.Text, e.Source, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub mScripting_On_Error(ByVal e As Exception) Handles mScripting.On_Error
        mLog.LogError(e)
    End Sub

#End Region

#Region "Updates"

    ''' <summary>The version the server offers when it is newer than this program's, else Nothing.</summary>
    Private Shared Function NewerVersion() As Version
        Dim offered As Version = Nothing
        ' A failing web call throws out of this function; each caller decides how it is reported.
        Dim answer As String = My.WebServices.MG_Status.GetVersion(My.Resources.datGUID, My.Application.Info.ProductName)
        If Version.TryParse(answer, offered) AndAlso offered > My.Application.Info.Version Then Return offered
        Return Nothing
    End Function

    Private Sub mnuProgramUpdates_Click(sender As Object, e As EventArgs) Handles mnuProgramUpdates.Click
        RunCommand(sender, Sub()
                               lblStatus.Text = My.Resources.msgCheckingForUpdates
                               Dim offered As Version = NewerVersion()
                               ' The status names the newer version, or says there is none, and
                               ' the message box repeats it.
                               lblStatus.Text = If(offered Is Nothing, My.Resources.msgNoUpdatesAvailable, String.Format(My.Resources.msgNewVersionAvailable, offered))
                               MessageBox.Show(lblStatus.Text, My.Application.Info.Title)
                           End Sub)
    End Sub

    ''' <summary>
    ''' The check at start, when Options has it in force (the setting, off for an OEM; always above
    ''' licence level 1): only a newer version is told of, and a failed check is logged.
    ''' </summary>
    Friend Sub CheckForUpdatesAtStart()
        ' Runs when there is no OEM name and AutoCheckForUpdates is on, or whenever LicLevel is
        ' above 1. With an OEM name and LicLevel 1 the check is skipped.
        If Not ((OEM_Name Is Nothing AndAlso My.Settings.AutoCheckForUpdates) OrElse LicLevel > 1) Then Exit Sub
        Try
            Dim offered As Version = NewerVersion()
            If offered IsNot Nothing Then MessageBox.Show(String.Format(My.Resources.msgNewVersionAvailable, offered), My.Application.Info.Title)
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

#End Region

End Class
