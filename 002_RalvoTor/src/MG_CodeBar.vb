' A docked side panel with tabs for text snippets, a code tree, bookmarks, a macro panel and
' recent files, which talks to its host mostly by raising events instead of touching an editor
' itself. Snippets are .rtf files in one folder level under SnippetsFolder and are edited in
' rtbSnippet, with currentSnippetFile and dirtySnippet deciding when and where edits are written
' back. The code tree is built on the BGW worker by matching the regex patterns of the template
' tree (loaded from the XML chosen in tscboCodeTree) against the given text. The worker saves the
' result to mCodeTreeDataFile, and RunWorkerCompleted loads it into tvCodeTree on the UI thread,
' with mErrorProcessing and mTreeLoaded carrying the outcome between those steps. History and
' favorites are string collections owned by the host, passed in by reference and shown as nodes
' grouped by how long ago each file was stamped.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Color
Imports System.IO
Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions
Imports System.IO.Directory
Imports System.IO.Path


Partial Public Class MG_CodeBar
    Inherits UserControl

    Public Event StatusChanged(ByVal sender As Object, ByVal e As String)
    ''' <summary>
    ''' selStart and selLength are the two numbers parsed from the clicked node's "position,length"
    ''' Tag.
    ''' </summary>
    Public Event CodeNodeClick(ByRef nd As TreeNode, ByVal button As System.Windows.Forms.MouseButtons, ByVal selStart As Integer, ByVal selLength As Integer)
    Public Event CodeNodeSelect(ByRef nd As TreeNode, ByVal selStart As Integer, ByVal selLength As Integer)
    ''' <summary>
    ''' When raised from the code tree, nd1 is the node with the larger start position and nd2 the
    ''' other one, whichever was clicked first.
    ''' </summary>
    Public Event CodeNodeRangeSelect(ByRef nd1 As TreeNode, ByRef nd2 As TreeNode, ByVal selStart As Integer, ByVal selLength As Integer)
    Public Event RefreshClicked(ByVal settingName As String)
    Public Event CodeFinishedProcessing(ByVal editor As Object)
    Public Event AddBookmarkClicked()
    Public Event BookmarkClicked(ByVal ln As Integer)
    Public Event DeleteBookmarkClicked(ByVal lineNumber As Integer)
    Public Event DeleteAllBookmarksClicked()
    Public Event SnippetDoubleClicked(ByVal txt As String, ByVal rtf As String)
    Public Event SnippetClicked()
    Public Event ShareSnippetClicked()

    Public Event OnError(ByVal ex As System.Exception)

    Public Event History_OnOpenFile(ByVal file As String) 'FullName of file to open
    Public Event History_OnOpenFolder(ByVal folder As String) 'path of containing folder


    ''' <summary>
    ''' Longest label CodeFragment keeps before it appends "...", so a 40-character match is shown
    ''' as its first 16 characters plus "...".
    ''' </summary>
    Const MaxCodeTreeTextLength As Integer = 16
    Dim mCurFont As New Font("Arial", 12)
    ''' <summary>
    ''' Only ProcessCodeTree writes and reads this. Recursive calls replace it, but an outer For
    ''' Each keeps enumerating the collection it started with, because the loop expression is
    ''' evaluated once.
    ''' </summary>
    Dim matches As MatchCollection
    ''' <summary>
    ''' Set by BGW_ProgressChanged, which is only reached through the error report in BGW_DoWork. It
    ''' is reset at each ProcessTreeAsync and read by BGW_RunWorkerCompleted.
    ''' </summary>
    Dim mErrorProcessing As Boolean = False
    ''' <summary>
    ''' Whatever ProcessTreeAsync was given, handed back unchanged with CodeFinishedProcessing so
    ''' the host knows which editor the finished tree belongs to.
    ''' </summary>
    Dim mEditor As Object
    ''' <summary>
    ''' Cleared when a build starts and set by LoadExistingTreeFile, so BGW_RunWorkerCompleted does
    ''' not load the data file a second time if it was already loaded.
    ''' </summary>
    Dim mTreeLoaded As Boolean
    ''' <summary>
    ''' Anchor for shift-click range selection in the code tree. It is cleared whenever the tree
    ''' gets focus.
    ''' </summary>
    Dim mLastSelectedCodenode As TreeNode = Nothing
    Dim mLastSelectedBookMark As clsBookmark = Nothing
    Dim mFavoriteFiles As Specialized.StringCollection
    Dim mHistoryFiles As Specialized.StringCollection
    ''' <summary>
    ''' Nothing before any snippet is chosen and "" after a folder node is clicked.
    ''' SaveCurrentSnippet writes nothing in either case, so text typed while a folder is selected
    ''' goes to no file.
    ''' </summary>
    Dim currentSnippetFile As String
    Dim snippetsRootFolder As String
    ''' <summary>
    ''' Set by every TextChanged, including the one raised by Clear, and reset only after a snippet
    ''' has been loaded. rtbSnippet_Leave saves only when it is set.
    ''' </summary>
    Dim dirtySnippet As Boolean = False
    ''' <summary>
    ''' True while SetButtonsBasedOnSelection moves the font buttons to match the selection, so
    ''' setSelection ignores the change events this raises and does not apply a font back onto the
    ''' text.
    ''' </summary>
    Dim settingButtons As Boolean = False
    ''' <summary>
    ''' Never shown on screen. Each node's Tag holds a regex, its Text the name used in labels, its
    ''' ImageKey the icon, and its children the patterns applied inside each match.
    ''' </summary>
    Dim mTemplateTree As New SavableTreeView()
    ''' <summary>
    ''' The path BGW_DoWork writes the built tree to and LoadExistingTreeFile reads it back from.
    ''' </summary>
    Dim mCodeTreeDataFile As String = ""

    ''' <summary>
    ''' CodeBar_Load lists these names in tscboDisplay in declaration order, so the combo index
    ''' equals the enum value and can be assigned straight to DisplayMode.
    ''' </summary>
    Enum enDisplayMode As Integer
        NameOnly = 0
        CodeFragment = 1
        NameAndFragment = 2
    End Enum
    Dim mDisplayMode As enDisplayMode = enDisplayMode.CodeFragment

    ''' <summary>
    ''' Each name must be a known color, because the menu items built from it are turned back into
    ''' colors with Color.FromName. The menu item Name is also matched against SelectionColor.Name
    ''' when the buttons follow the selection.
    ''' </summary>
    Private Enum Colors16 As Integer
        Black = 0
        Red = 1
        DarkRed = 2
        LightGreen = 3
        Green = 4
        DarkGreen = 5
        LightBlue = 6
        Blue = 7
        DarkBlue = 8
        Aqua = 9
        Cyan = 10
        DarkCyan = 11
        Yellow = 12
        GreenYellow = 13
        HotPink = 14
        Indigo = 15
    End Enum

    Dim mMacroBFolder As String
    Dim mImagesFolder As String
    Dim mSettingsFolder As String


    ''' <summary>
    ''' The color menu and font list are filled before anything else, because the saved display
    ''' index selects a combo item and that starts a refresh. Any exception stops the rest of the
    ''' setup and is only reported through StatusChanged.
    ''' </summary>
    Private Sub CodeBar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            LoadColors()
            LoadFonts()
            Me.Width = My.Settings.Width
            Splitter.SplitterDistance = My.Settings.HsplitLocation
            CodeBarTabs.SelectedIndex = My.Settings.LastTabIndex
            mTemplateTree.ImageList = ilCodeTree
            For Each s As String In [Enum].GetNames(GetType(enDisplayMode))
                tscboDisplay.Items.Add(s)
            Next
            ' The combo is empty of a selection just after filling, so this raises
            ' tscboDisplay_SelectedIndexChanged, which stores the setting, sets DisplayMode and
            ' clicks the refresh button.
            tscboDisplay.SelectedIndex = My.Settings.CodebarDisplayMode
            DisplayMode = tscboDisplay.SelectedIndex
        Catch ex As Exception
            RaiseEvent StatusChanged(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A trailing backslash is added because the snippet code builds paths by plain concatenation,
    ''' such as root &amp; folder &amp; "\" &amp; name &amp; ".rtf". Setting the property reloads
    ''' the snippet tree.
    ''' </summary>
    Public Property SnippetsFolder() As String
        Get
            Return snippetsRootFolder
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then Return
            snippetsRootFolder = value
            If Not snippetsRootFolder.EndsWith("\") Then snippetsRootFolder += "\"
            PopulateTreeWithSnippets()
        End Set
    End Property

    Private Sub tsbShareSnippet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbShareSnippet.Click
        RaiseEvent ShareSnippetClicked()
    End Sub

    ''' <summary>
    ''' Process drag and drop on snippets treeview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tvSnippets_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvSnippets.DragDrop
        Dim nnd As TreeNode, nd As TreeNode
        Dim pt As Point
        Try
            tvSnippets.BeginUpdate()
            ' Drag coordinates are in screen space and have to be converted to client space before
            ' the hit test.
            pt = tvSnippets.PointToClient(New Point(e.X, e.Y))
            nd = tvSnippets.GetNodeAt(pt)
            If nd IsNot Nothing Then
                ' The open snippet is written out first, because its text in rtbSnippet is about
                ' to be replaced by the dropped data, which CreateNewSnippet then saves as a new
                ' file.
                SaveCurrentSnippet()
                If e.Data.GetDataPresent(DataFormats.Rtf) Then
                    rtbSnippet.Rtf = e.Data.GetData(DataFormats.Rtf).ToString
                    nnd = CreateNewSnippet(nd)
                    tvSnippets.SelectedNode = nnd
                    nnd.EnsureVisible()
                    ' Starts a rename at once. tvSnippets_AfterLabelEdit renames the file on disk
                    ' to match.
                    nnd.BeginEdit()
                ElseIf e.Data.GetDataPresent(DataFormats.Text) Then
                    rtbSnippet.Text = e.Data.GetData(DataFormats.Text).ToString
                    nnd = CreateNewSnippet(nd)
                    tvSnippets.SelectedNode = nnd
                    nnd.EnsureVisible()
                    nnd.BeginEdit()
                End If
            End If
        Catch ex As Exception
            RaiseEvent OnError(ex)
        Finally
            tvSnippets.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Process drag and drop on snippets treeview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tvSnippets_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvSnippets.DragOver
        Dim pt As Point
        Dim nd As TreeNode

        ' Copy is offered only over an existing node and only for RTF or plain text, matching what
        ' tvSnippets_DragDrop can accept.
        pt = tvSnippets.PointToClient(New Point(e.X, e.Y))
        nd = tvSnippets.GetNodeAt(pt)

        If nd IsNot Nothing Then
            If e.Data.GetDataPresent(DataFormats.Rtf) Or e.Data.GetDataPresent(DataFormats.Text) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub tsbColor_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsbColor.DropDownItemClicked
        ' The clicked item becomes the split button's face. Its Text is a Colors16 name, which the
        ' ButtonClick handler later turns back into a color.
        tsbColor.Image = e.ClickedItem.Image
        tsbColor.Text = e.ClickedItem.Text
        rtbSnippet.SelectionColor = System.Drawing.Color.FromName(tsbColor.Text)
    End Sub

    Private Sub tsbColor_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbColor.ButtonClick
        rtbSnippet.SelectionColor = System.Drawing.Color.FromName(tsbColor.Text)
    End Sub

    ''' <summary>
    ''' One handler for all five font controls. The font is rebuilt from the state of every control,
    ''' so each change applies the full combination of face, size and styles to the selection.
    ''' </summary>
    Private Sub setSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tsbBold.Click, tsbItalic.Click, tsbUnderline.Click, tscbSize.SelectedIndexChanged, tscbFont.SelectedIndexChanged
        If settingButtons Then Return

        rtbSnippet.SelectionFont = GetFontBasedOnButtons()
        ' Saving only when text is selected, since with an empty selection the font only affects
        ' what is typed next.
        If rtbSnippet.SelectionLength > 0 Then
            SaveCurrentSnippet()
        End If
    End Sub

    ''' <summary>
    ''' Two levels only: each subfolder of the root becomes a node with image 0, and each .rtf
    ''' directly in it becomes a child with image 1, named without its extension. Files in the root
    ''' itself and deeper folders are not shown. ImageIndex 0 or 1 is how every other snippet
    ''' handler tells folders from snippets.
    ''' </summary>
    Public Sub PopulateTreeWithSnippets()

        If snippetsRootFolder Is Nothing Then Return
        Dim nd As TreeNode, nd1 As TreeNode
        Dim nodeName As String, sFoldername As String
        Dim psDirs As ReadOnlyCollection(Of String)
        Dim psFiles As ReadOnlyCollection(Of String)
        Dim sDir As String, sFile As String

        Try
            psDirs = My.Computer.FileSystem.GetDirectories(snippetsRootFolder)
            With tvSnippets
                .BeginUpdate()
                .Nodes.Clear()
                For Each sDir In psDirs
                    ' The folder name is the part after the last separator of the full path
                    ' returned by GetDirectories.
                    sFoldername = sDir.Substring(sDir.LastIndexOf(DirectorySeparatorChar) + 1)
                    nd = New TreeNode(sFoldername, 0, 0)
                    .Nodes.Add(nd)
                    psFiles = My.Computer.FileSystem.GetFiles(sDir, FileIO.SearchOption.SearchTopLevelOnly, "*.rtf")
                    For Each sFile In psFiles
                        nodeName = System.IO.Path.GetFileNameWithoutExtension(sFile)
                        nd1 = New TreeNode(nodeName, 1, 1)
                        nd.Nodes.Add(nd1)
                    Next
                Next

                .EndUpdate()
            End With
        Catch ex As Exception
            ' Matches the BeginUpdate above when the loop fails part-way, so the tree redraws
            ' again.
            tvSnippets.EndUpdate()
            RaiseEvent OnError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Label is Nothing when the edit is cancelled or leaves the text as it was. A folder node
    ''' renames its directory, and a snippet node renames its file inside the parent folder. Any
    ''' failure cancels the edit, so the node text keeps matching the name on disk.
    ''' </summary>
    Private Sub tvSnippets_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvSnippets.AfterLabelEdit
        Try
            If e.Label Is Nothing Then Return
            Dim newName As String, oldName As String
            Select Case e.Node.ImageIndex
                Case 0
                    newName = snippetsRootFolder & e.Label
                    oldName = snippetsRootFolder & e.Node.Text
                    Directory.Move(oldName, newName)
                    e.Node.Tag = newName
                Case 1
                    Dim sDir As String = snippetsRootFolder & e.Node.Parent.Text & "\"
                    newName = sDir & e.Label & ".rtf"
                    oldName = sDir & e.Node.Text & ".rtf"
                    System.IO.File.Move(oldName, newName)
                    ' Later saves go to the renamed file, since the old path no longer exists.
                    currentSnippetFile = newName
                    e.Node.TreeView.SelectedNode = e.Node
            End Select
        Catch ex As Exception
            e.CancelEdit = True
            RaiseEvent OnError(ex)
        End Try
    End Sub

    Private Sub tsbNewSnippet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNewSnippet.Click
        Try
            Dim nnd As TreeNode
            ' With no node selected CreateNewSnippet throws, and the error is reported through
            ' OnError.
            nnd = CreateNewSnippet(tvSnippets.SelectedNode)
            tvSnippets.SelectedNode = nnd
            nnd.EnsureVisible()
            nnd.BeginEdit()
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The target folder is the selected node itself when it is a folder, or the parent of a
    ''' selected snippet. The new file is written from rtbSnippet as it is now, so a new snippet
    ''' starts with whatever the editor holds. The node is added only after the file has been saved.
    ''' </summary>
    Private Function CreateNewSnippet(ByVal selNd As TreeNode) As TreeNode
        Dim sDir As String
        Dim nnd As TreeNode, nds As TreeNodeCollection, nndName As String
        If selNd.ImageIndex = 0 Then
            nds = selNd.Nodes
            sDir = snippetsRootFolder & selNd.Text & "\"
        Else
            nds = selNd.Parent.Nodes
            sDir = snippetsRootFolder & selNd.Parent.Text & "\"
        End If
        ' In a folder already holding three snippets, this yields "Snippet_4" unless that name is
        ' taken.
        nndName = GetUniqueNodeName("Snippet_", nds)
        nnd = New TreeNode(nndName, 1, 1)
        currentSnippetFile = sDir & nndName & ".rtf"
        rtbSnippet.SaveFile(currentSnippetFile)
        DropLastParagraphMark(currentSnippetFile)
        nds.Add(nnd)
        Return nnd
    End Function

    Private Sub tsbNewRootFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNewRootFolder.Click
        Try
            Dim nd As TreeNode
            ' Same naming rule at the top level: a root with two folders tries "Folder_3" first.
            Dim ndName As String = GetUniqueNodeName("Folder_", tvSnippets.Nodes)
            nd = New TreeNode(ndName, 0, 0)
            ' The directory is created before the node is added, so a failure leaves the tree
            ' unchanged.
            nd.Tag = snippetsRootFolder & ndName
            System.IO.Directory.CreateDirectory(CType(nd.Tag, String))
            tvSnippets.Nodes.Add(nd)
            tvSnippets.SelectedNode = nd
            nd.BeginEdit()
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counting starts at the collection size plus one and goes up until no sibling has that text.
    ''' For siblings "Snippet_1" and "Snippet_3", count 2 gives "Snippet_3", which exists, and then
    ''' "Snippet_4".
    ''' </summary>
    Private Function GetUniqueNodeName(ByVal sName As String, ByVal nds As TreeNodeCollection) As String
        Dim i As Integer = 1
        Dim s As String = sName & nds.Count + i
        Do While (NodeTextExists(s, nds))
            i += 1
            s = sName & nds.Count + i
        Loop
        Return s
    End Function

    ''' <summary>
    ''' The snippet case deletes the selected node's file, whether it was selected by a click or with
    ''' the keys.
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        ' With no node selected, nd is Nothing and the resulting exception is reported through
        ' OnError.
        Dim nd As TreeNode = tvSnippets.SelectedNode
        Try
            Select Case nd.ImageIndex
                Case 0
                    If System.IO.Directory.Exists(snippetsRootFolder & nd.Text) Then
                        ' Recursive delete, so every snippet file in the folder is removed with
                        ' it.
                        System.IO.Directory.Delete(snippetsRootFolder & nd.Text, True)
                    End If
                    nd.Remove()
                Case 1
                    Dim snippetFile As String = SnippetFileOf(nd)
                    If System.IO.File.Exists(snippetFile) Then
                        System.IO.File.Delete(snippetFile)
                    End If
                    nd.Remove()
            End Select
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    Private Sub rtbSnippet_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles rtbSnippet.DragEnter
        If (e.Data.GetDataPresent(DataFormats.Rtf) Or e.Data.GetDataPresent(DataFormats.Text)) Then
            ' Gives Copy only when the drag source allows copying, otherwise None.
            e.Effect = e.AllowedEffect And DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub rtbSnippet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbSnippet.TextChanged
        dirtySnippet = True
        ' Insert is offered only while there is text to send.
        tsbInsertSnippet.Enabled = rtbSnippet.Text.Length > 0
    End Sub

    Private Sub rtbSnippet_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbSnippet.Leave
        ' The usual moment a snippet is written: when the editor loses focus after a change.
        If dirtySnippet Then SaveCurrentSnippet()
    End Sub

    ''' <summary>
    ''' Writes to currentSnippetFile only when one is set. The paragraph fix runs after every save,
    ''' so files written here and by CreateNewSnippet get the same treatment.
    ''' </summary>
    Private Sub SaveCurrentSnippet()
        Try
            If currentSnippetFile Is Nothing Then Return
            If currentSnippetFile.Length > 0 Then
                rtbSnippet.SaveFile(currentSnippetFile, RichTextBoxStreamType.RichText)
                DropLastParagraphMark(currentSnippetFile)
            End If
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mono's RichTextBox writes a \par after the last paragraph too, which its reader loads as one
    ''' more line break: that last \par is taken out again, so a snippet keeps its lines.
    ''' </summary>
    Private Shared Sub DropLastParagraphMark(ByVal rtfFile As String)
        Dim rtf As String = File.ReadAllText(rtfFile)
        ' "\par" is four characters long, hence the Remove length. A file with no "\par" is left
        ' untouched.
        Dim last As Integer = rtf.LastIndexOf("\par")
        If last >= 0 Then File.WriteAllText(rtfFile, rtf.Remove(last, 4))
    End Sub

    ''' <summary>
    ''' Compares only the given level of nodes, not their children.
    ''' </summary>
    Private Function NodeTextExists(ByVal sNodeText As String, ByVal nds As TreeNodeCollection) As Boolean
        For Each nd As TreeNode In nds
            If nd.Text = sNodeText Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub rtbSnippet_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbSnippet.SelectionChanged
        SetButtonsBasedOnSelection()
    End Sub

    ''' <summary>The .rtf file behind a snippet node: its folder under the root, then its name.</summary>
    Private Function SnippetFileOf(ByVal nd As TreeNode) As String
        ' Needs a snippet node, since its parent gives the folder. The root already ends with a
        ' backslash.
        Return Path.Combine(snippetsRootFolder & nd.Parent.Text, nd.Text & ".rtf")
    End Function

    ''' <summary>
    ''' A click on any node first empties the editor and forgets the file. A folder click therefore
    ''' leaves an empty editor whose edits are saved nowhere, and only a snippet click loads a file.
    ''' </summary>
    Private Sub tvSnippets_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvSnippets.NodeMouseClick
        Try
            tsbDelete.Enabled = True
            tsbNewSnippet.Enabled = True
            currentSnippetFile = ""
            rtbSnippet.Clear()
            If e.Node.ImageIndex = 1 Then
                currentSnippetFile = SnippetFileOf(e.Node)
                rtbSnippet.LoadFile(currentSnippetFile, RichTextBoxStreamType.RichText)
                ' Clear raises TextChanged, so the dirty flag is reset only after loading. Mono's
                ' LoadFile raises none, so Insert is enabled here.
                tsbInsertSnippet.Enabled = rtbSnippet.Text.Length > 0
                dirtySnippet = False
            End If
            RaiseEvent SnippetClicked()

        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The single click that comes before a double-click has already loaded the snippet into
    ''' rtbSnippet, so its content is what gets sent.
    ''' </summary>
    Private Sub tvSnippets_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvSnippets.NodeMouseDoubleClick
        Try
            If e.Node.ImageIndex = 1 Then
                If rtbSnippet.Text.Length > 0 Then
                    rtbSnippet.SelectAll()
                    ' Both plain text and RTF are sent, and the host picks which to insert. The
                    ' selection is then collapsed so the whole snippet does not stay highlighted.
                    RaiseEvent SnippetDoubleClicked(rtbSnippet.Text, rtbSnippet.SelectedRtf)
                    rtbSnippet.SelectionLength = 0
                End If
            End If
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    Private Sub tsbInsertSnippet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbInsertSnippet.Click
        Try
            rtbSnippet.SelectAll()
            ' Same payload as a double-click, also used for the button, so hosts handle one event
            ' for both.
            RaiseEvent SnippetDoubleClicked(rtbSnippet.Text, rtbSnippet.SelectedRtf)
            rtbSnippet.SelectionLength = 0
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Read by ProcessCodeTree on the worker thread while labels are built, so a change only shows
    ''' after the next build.
    ''' </summary>
    Public Property DisplayMode() As enDisplayMode
        Get
            Return mDisplayMode
        End Get
        Set(ByVal Value As enDisplayMode)
            mDisplayMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Both subfolders hang off this folder. ImagesFolder is set before LoadImageList so the images
    ''' are read from the new location.
    ''' </summary>
    Public Property MacroBFolder() As String
        Get
            Return mMacroBFolder
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Return
            If Value.EndsWith("\") Then
                mMacroBFolder = Value
            Else
                mMacroBFolder = Value & "\"
            End If
            'load image resources
            MG_MacroB.ImagesFolder = Path.Combine(MacroBFolder, "MacroTreeImages")
            'load configuration
            MG_MacroB.ConfigurationFolder = Path.Combine(MacroBFolder, "Configuration")
            'load png image list
            MG_MacroB.LoadImageList(MG_MacroB.ImagesFolder, "*.png")
        End Set
    End Property

    ''' <summary>
    ''' Setting this loads every .bmp in the folder into ilCodeTree, and template nodes refer to
    ''' those images by ImageKey.
    ''' </summary>
    Public Property ImagesFolder() As String
        Get
            Return mImagesFolder
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Return
            If Value.EndsWith("\") Then
                mImagesFolder = Value
            Else
                mImagesFolder = Value & "\"
            End If
            LoadCodeTreeImages(mImagesFolder)

        End Set
    End Property

    ''' <summary>
    ''' Fills tscboCodeTree with the template names found here. The saved index is restored only
    ''' when it is within range; for example, a stored index of 3 with two names leaves nothing
    ''' selected.
    ''' </summary>
    Public Property SettingsFolder() As String
        Get
            Return mSettingsFolder
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Return
            If Value.EndsWith("\") Then
                mSettingsFolder = Value
            Else
                mSettingsFolder = Value & "\"
            End If
            LoadCodeBarNames(mSettingsFolder)
            ' Selecting an item raises tscboCodeTree_SelectedIndexChanged, which loads that
            ' template and triggers a refresh.
            If tscboCodeTree.Items.Count > My.Settings.LastCodeBarSettingIndex Then tscboCodeTree.SelectedIndex = My.Settings.LastCodeBarSettingIndex

        End Set
    End Property

    Private Sub LoadCodeTreeImages(ByVal imgFolder As String)
        Dim sName As String, refName As String
        Try
            ' Each image's key is its file name without extension, so "Loop.bmp" becomes the key
            ' "Loop".
            Dim psFiles As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(imgFolder, FileIO.SearchOption.SearchTopLevelOnly, "*.bmp")
            ' Set before any image is added.
            ilCodeTree.TransparentColor = My.Settings.TransParentColor
            For Each f As String In psFiles
                sName = f.Substring(f.LastIndexOf(Path.DirectorySeparatorChar) + 1)
                refName = sName.Substring(0, sName.LastIndexOf("."c))
                ilCodeTree.Images.Add(refName, Image.FromFile(GetFullPath(f)))
            Next
        Catch ex As Exception
            RaiseEvent StatusChanged(Me, ex.Message)
        End Try
    End Sub

    Private Sub LoadCodeBarNames(ByVal folder As String)
        tscboCodeTree.BeginUpdate()
        tscboCodeTree.Items.Clear()
        ' The combo shows bare names, and LoadSourceTree appends ".xml" again to open the chosen
        ' file.
        Dim fList As List(Of String) = GetDatFileNames(folder, "*.xml")
        For Each fn As String In fList
            tscboCodeTree.Items.Add(fn)
        Next
        tscboCodeTree.EndUpdate()
    End Sub

    ''' <summary>
    ''' Strips the extension and then the folder, so "C:\set\Mill.xml" becomes "Mill". A name that
    ''' cannot be cut this way is skipped rather than stopping the list.
    ''' </summary>
    Private Function GetDatFileNames(ByVal folder As String, ByVal searchPattern As String) As List(Of String)
        Dim f As String
        Dim number As Integer = 0
        Dim fileList() As String
        Dim strDisplayFileName As String
        fileList = Directory.GetFiles(folder, searchPattern)
        number = fileList.Length
        Dim names As New List(Of String)
        For i As Integer = 0 To number - 1
            Try
                f = fileList(i)
                strDisplayFileName = f.Substring(0, f.LastIndexOf("."))
                strDisplayFileName = strDisplayFileName.Substring(strDisplayFileName.LastIndexOf(DirectorySeparatorChar) + 1)
                names.Add(strDisplayFileName)
            Catch
                'ignore
            End Try
        Next i
        Return names
    End Function

    Public Sub ClearTree()
        With tvCodeTree
            .BeginUpdate()
            .Nodes.Clear()
            .EndUpdate()
        End With
        ' Also empties the macro panel's parse tree, so both views are cleared together.
        MG_MacroB.ClearParseTree()
    End Sub

    Public Sub CancelProcessTreeAsync()
        ' Only requests a stop. ProcessCodeTree polls CancellationPending and returns early, and
        ' the worker still finishes through BGW_RunWorkerCompleted.
        If BGW.IsBusy Then BGW.CancelAsync()
    End Sub

    ''' <summary>
    ''' The UI tree is replaced by a single placeholder node first, even when the method then
    ''' returns because a build is running or the text is empty. While the worker runs, the template
    ''' combo and refresh button are disabled and Cancel is enabled.
    ''' </summary>
    Public Sub ProcessTreeAsync(ByVal gcode As String, ByVal datFile As String, ByVal editor As Object)
        Dim params() As String
        Try
            tvCodeTree.Nodes.Clear()
            tvCodeTree.Nodes.Add(My.Resources.msgProcessing)
            ' A request made while a build is running is dropped, not queued.
            If BGW.IsBusy Then Return
            If gcode.Length = 0 Then
                Return
            End If
            ReDim params(1)
            params(0) = gcode
            ' The template name travels with the text. BGW_DoWork stores it on the saved tree's
            ' Tag, so LoadExistingTreeFile can reselect it in the combo.
            params(1) = tscboCodeTree.SelectedItem.ToString()
            mEditor = editor
            mCodeTreeDataFile = datFile
            TabNavigator.Cursor = Cursors.AppStarting
            ' The combo and refresh button are enabled again in the Finally block of
            ' LoadExistingTreeFile, or by BGW_RunWorkerCompleted when the build fails.
            tscboCodeTree.Enabled = False
            tsbRefreshCodeTree.Enabled = False
            ' Both flags are reset before the worker starts, so results of an earlier build cannot
            ' leak into this one.
            mTreeLoaded = False
            mErrorProcessing = False
            tsbCancelCodeTreeProcess.Enabled = True
            BGW.RunWorkerAsync(params)
        Catch ex As Exception
            RaiseEvent OnError(ex)
            ' A failure before the worker starts restores the cursor and enables the control.
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The tree is built in a private SavableTreeView that is never
    ''' shown and then saved to XML; tvCodeTree is filled later from that file on the UI thread. An
    ''' exception is passed back as the user state of a progress report, which BGW_ProgressChanged
    ''' treats as an error.
    ''' </summary>
    Private Sub BGW_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGW.DoWork
        Dim paras() As String = CType(e.Argument, String())
        Using cTree As New SavableTreeView
            With cTree
                Try
                    .Tag = paras(1)
                    .BeginUpdate()
                    .Nodes.Clear()
                    ProcessCodeTree(0, paras(0), mTemplateTree.Nodes, .Nodes)
                    ' Assigning a sorter sorts the nodes, so the file is written already in the
                    ' order clsNodeSorter gives.
                    .TreeViewNodeSorter = New clsNodeSorter
                    .SaveTreeViewToXML(mCodeTreeDataFile)
                Catch ex As Exception
                    BGW.ReportProgress(0, ex)
                End Try
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Every progress report means a failure. The placeholder node at index 0, added by
    ''' ProcessTreeAsync, is relabelled with the error message.
    ''' </summary>
    Private Sub BGW_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGW.ProgressChanged
        mErrorProcessing = True
        tvCodeTree.Nodes(0).Text = My.Resources.msgError
        RaiseEvent OnError(CType(e.UserState, System.Exception))
    End Sub

    Private Sub BGW_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BGW.RunWorkerCompleted
        ' A cancelled build does not count as an error: BGW_DoWork still saved the nodes found
        ' before the stop, and those are loaded here.
        If Not mErrorProcessing Then
            If Not mTreeLoaded Then LoadExistingTreeFile(mCodeTreeDataFile)
            RaiseEvent CodeFinishedProcessing(mEditor)
        Else
            ' No tree to load: what ProcessTreeAsync turned off is turned on here.
            TabNavigator.Cursor = Cursors.Default
            tscboCodeTree.Enabled = True
            tsbRefreshCodeTree.Enabled = True
        End If
        tsbCancelCodeTreeProcess.Enabled = False
    End Sub

    ''' <summary>
    ''' Depth first: children are searched before their parent is tested, so the deepest node whose
    ''' span contains pos wins. Spans are inclusive at both ends, and siblings are taken to be in
    ''' ascending position order. For siblings at 10 (length 5) and 30 (length 4), pos 20 fails the
    ''' first and meets 30 &gt; 20 at the second, so the first node is returned. If the very first
    ''' sibling already starts past pos, its PrevNode is Nothing.
    ''' </summary>
    Private Function SearchNodes(ByVal nds As TreeNodeCollection, ByVal pos As Integer) As TreeNode
        For Each nd As TreeNode In nds
            Dim s As String() = nd.Tag.ToString.Split(","c)
            Dim p As Integer = Integer.Parse(s(0), System.Globalization.NumberFormatInfo.InvariantInfo)
            Dim l As Integer = Integer.Parse(s(1), System.Globalization.NumberFormatInfo.InvariantInfo)
            If nd.Nodes IsNot Nothing Then
                Dim nd1 As TreeNode = SearchNodes(nd.Nodes, pos)
                If nd1 IsNot Nothing Then Return nd1
            End If
            If pos >= p AndAlso pos <= p + l Then
                Return nd
            End If
            If p > pos Then Return nd.PrevNode
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Last node outlined by DrawSelectionBox. The outline is painted straight onto the control,
    ''' not kept by it, so the next repaint of that area erases it.
    ''' </summary>
    Private mLastDrawNode As TreeNode
    Private Sub DrawSelectionBox(ByVal nd As TreeNode)
        If mLastDrawNode IsNot Nothing Then
            ' The old outline is erased by repainting its bounds grown by 2 pixels. Update forces
            ' that repaint now, so it cannot wipe out the new box drawn just after.
            Dim rect As Rectangle = mLastDrawNode.Bounds
            rect.Inflate(2, 2)
            tvCodeTree.Invalidate(rect)
            tvCodeTree.Update()
        End If

        Using p As New Pen(Color.Red)
            p.DashStyle = Drawing2D.DashStyle.Dash
            Using g As Graphics = tvCodeTree.CreateGraphics()
                g.DrawRectangle(p, nd.Bounds)
            End Using
        End Using
        mLastDrawNode = nd
    End Sub

    Public Sub FindNodeByCharPos(ByVal pos As Integer)
        Try
            ' A tree with one top-level node is skipped, which includes the placeholder node shown
            ' during a build, whose Tag is empty and could not be parsed by SearchNodes.
            If tvCodeTree.Nodes.Count > 1 Then
                Dim nd As TreeNode = SearchNodes(tvCodeTree.Nodes, pos)
                If nd IsNot Nothing Then
                    nd.EnsureVisible()
                    DrawSelectionBox(nd)
                End If
            End If
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets mTreeLoaded first, so BGW_RunWorkerCompleted does not load again. The tree counts as up
    ''' to date only if the file exists and loads. The Finally block turns back on the combo and
    ''' refresh button that ProcessTreeAsync disabled, whatever happened here.
    ''' </summary>
    Public Sub LoadExistingTreeFile(ByVal datFile As String)
        Dim nIndex As Integer
        Try
            mTreeLoaded = True
            tvCodeTree.BeginUpdate()
            tvCodeTree.Nodes.Clear()
            tvCodeTree.Nodes.Add(My.Resources.msgProcessing)
            CodeTreeUpToDate = False
            TabNavigator.Cursor = Cursors.WaitCursor
            If File.Exists(datFile) Then
                RaiseEvent StatusChanged(Me, My.Resources.msgLoadingTree)
                tvCodeTree.LoadTreeViewFromXML(datFile)
                tvCodeTree.ExpandAll()
                ' The loaded tree's Tag holds the template name it was built with. FindString
                ' matches by prefix, so the first item starting with that name is selected.
                nIndex = tscboCodeTree.FindString(CType(tvCodeTree.Tag, String))
                If nIndex > -1 Then tscboCodeTree.SelectedIndex = nIndex
                CodeTreeUpToDate = True
            End If
        Catch ex As Exception
            RaiseEvent OnError(ex)
        Finally
            tvCodeTree.EndUpdate()
            TabNavigator.Cursor = Cursors.Default
            tscboCodeTree.Enabled = True
            tsbRefreshCodeTree.Enabled = True
            RaiseEvent StatusChanged(Me, My.Resources.msgDone)
        End Try
    End Sub

    Dim mUpToDate As Boolean = False
    ''' <summary>
    ''' Acts only on changes of value. True to false shows the "Dirty" image and disables the tree,
    ''' and false to true shows "Reload" and enables it. Since the field starts False, a first False
    ''' does nothing visible.
    ''' </summary>
    Public Property CodeTreeUpToDate() As Boolean
        Get
            Return mUpToDate
        End Get
        Set(ByVal Value As Boolean)
            If Value = False AndAlso mUpToDate = True Then
                tsbRefreshCodeTree.Image = ilButtons.Images("Dirty")
                tvCodeTree.Enabled = False
            End If
            If Value = True AndAlso mUpToDate = False Then
                tsbRefreshCodeTree.Image = ilButtons.Images("Reload")
                tvCodeTree.Enabled = True
            End If
            mUpToDate = Value
        End Set
    End Property

    Private Sub tscboDisplay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscboDisplay.SelectedIndexChanged
        Try
            ' Labels are fixed when the tree is built, so a new display mode is stored and then
            ' applied by triggering a refresh.
            My.Settings.CodebarDisplayMode = tscboDisplay.SelectedIndex
            DisplayMode = tscboDisplay.SelectedIndex
            tsbRefreshCodeTree.PerformClick()
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For each template node, its regex (the Tag) is run in Singleline mode over gCode. Each
    ''' non-empty match whose EXCLUDE group did not take part becomes a node, and child templates
    ''' are run on the matched text only. parentIndex turns positions back into offsets in the full
    ''' text: a child match at 5 inside an outer match at 100 is stored as 105.
    ''' </summary>
    Private Sub ProcessCodeTree(ByVal parentIndex As Integer, ByVal gCode As String, ByVal templateNodes As TreeNodeCollection, ByVal ndsContext As TreeNodeCollection)

        Dim s As String = ""
        For Each nd As TreeNode In templateNodes
            ' Cancellation is checked per template, per match and again before each node is made,
            ' so a stop takes effect quickly even deep in the recursion.
            If BGW.CancellationPending Then Return
            matches = Regex.Matches(gCode, nd.Tag.ToString, RegexOptions.Singleline)
            For Each m As Match In matches
                If BGW.CancellationPending Then Exit For
                ' A zero-length match converts to False and is skipped, because an empty span
                ' cannot be selected or searched.
                If m.Length Then
                    ' Continue For here moves to the next match, so a match in which the EXCLUDE
                    ' group took part produces no node and no children.
                    If m.Groups.Item("EXCLUDE").Success = True Then Continue For
                    If BGW.CancellationPending Then Return
                    If m.Success Then
                        Dim cNode As clsCodeNode
                        Select Case DisplayMode
                            Case enDisplayMode.CodeFragment
                                s = CodeFragment(m.Value)
                            Case enDisplayMode.NameOnly
                                s = nd.Text
                            Case enDisplayMode.NameAndFragment
                                s = nd.Text & "_" & CodeFragment(m.Value)
                        End Select

                        cNode = New clsCodeNode(s)
                        With cNode
                            .ImageKey = nd.ImageKey
                            .SelectedImageKey = nd.SelectedImageKey
                            ' Name and Tag both carry the absolute position. The "position,length"
                            ' Tag format is what SearchNodes and the click handlers split on the
                            ' comma.
                            .Name = (m.Index + parentIndex).ToString
                            .MatchPos = m.Index + parentIndex
                            .MatchLength = m.Length
                            .Tag = (m.Index + parentIndex).ToString & "," & m.Length
                            ndsContext.Add(cNode)
                            ' Passing m.Value with its absolute start keeps child positions
                            ' absolute at every depth.
                            If nd.GetNodeCount(False) > 0 Then ProcessCodeTree(m.Index + parentIndex, m.Value, nd.Nodes, .Nodes)
                        End With
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' If the first line feed sits after index 2 and before index 16, the label is the text up to
    ''' it plus "...", as "G01 X1" &amp; vbLf &amp; "Y2" gives "G01 X1...". Otherwise text longer
    ''' than 16 characters is cut to 16 plus "...", and shorter text is returned whole.
    ''' </summary>
    Private Function CodeFragment(ByVal sText As String) As String
        Dim i As Integer = sText.IndexOf(vbLf)
        If i < MaxCodeTreeTextLength AndAlso i > 2 Then
            Return sText.Substring(0, i) & "..."
        End If
        If sText.Length > MaxCodeTreeTextLength Then
            Return sText.Substring(0, MaxCodeTreeTextLength) & "..."
        Else
            Return sText
        End If

    End Function

    Private Sub tvCodeTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvCodeTree.AfterSelect
        Try
            ' Only built nodes have a Tag; the placeholder node does not, so the context menu is
            ' turned off for it.
            If e.Node.Tag IsNot Nothing Then
                rmbCodeBar.Enabled = True
                mLastSelectedCodenode = e.Node
                ' With Shift held no single selection is sent, because NodeMouseClick sends a
                ' range instead.
                If Not My.Computer.Keyboard.ShiftKeyDown Then RaiseEvent CodeNodeSelect(e.Node, Integer.Parse(e.Node.Tag.ToString.Split(","c)(0)), Integer.Parse(e.Node.Tag.ToString.Split(","c)(1)))
            Else
                rmbCodeBar.Enabled = False
            End If
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A shift-click selects from the anchor node to the clicked node in either direction. With the
    ''' anchor at 100 (length 10) and a click on 150 (length 20), the range is start 100 and length
    ''' 70, reaching the end of the later node; with Ctrl also held it is length 50, stopping where
    ''' the later node begins. A plain click sends that node's own span.
    ''' </summary>
    Private Sub tvCodeTree_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvCodeTree.NodeMouseClick
        Dim selStart As Integer, selLength As Integer, startPos As Integer, endPos As Integer
        Try
            If e.Node.Tag IsNot Nothing Then
                ' Repainting the whole tree also erases any outline drawn by DrawSelectionBox.
                tvCodeTree.Invalidate()
                If My.Computer.Keyboard.ShiftKeyDown AndAlso mLastSelectedCodenode IsNot Nothing Then
                    endPos = Integer.Parse(e.Node.Tag.ToString.Split(","c)(0))
                    startPos = Integer.Parse(mLastSelectedCodenode.Tag.ToString.Split(","c)(0))
                    If endPos > startPos Then
                        selStart = startPos
                        If My.Computer.Keyboard.CtrlKeyDown Then
                            selLength = endPos - startPos
                        Else
                            selLength = endPos - startPos + Integer.Parse(e.Node.Tag.ToString.Split(","c)(1))
                        End If
                        RaiseEvent CodeNodeRangeSelect(e.Node, mLastSelectedCodenode, selStart, selLength)
                    Else
                        selStart = endPos
                        If My.Computer.Keyboard.CtrlKeyDown Then
                            selLength = startPos - endPos
                        Else
                            ' The later node is the anchor here, so its length is the one added:
                            ' anchor 100 (length 10) and click at 40 give start 40 and length 70.
                            selLength = startPos - endPos + Integer.Parse(mLastSelectedCodenode.Tag.ToString.Split(","c)(1))
                        End If
                        RaiseEvent CodeNodeRangeSelect(mLastSelectedCodenode, e.Node, selStart, selLength)
                    End If
                Else
                    RaiseEvent CodeNodeClick(e.Node, e.Button, Integer.Parse(e.Node.Tag.ToString.Split(","c)(0)), Integer.Parse(e.Node.Tag.ToString.Split(","c)(1)))
                End If
            End If
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    Private Sub tsbRefreshCodeTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRefreshCodeTree.Click
        Try
            ' With no template loaded there is nothing to match, so no refresh is requested.
            If mTemplateTree.Nodes.Count = 0 Then Return
            RaiseEvent RefreshClicked(tscboCodeTree.SelectedItem.ToString)

        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    Private Sub tscboCodeTree_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscboCodeTree.SelectedIndexChanged
        Try
            ' The template is loaded before the refresh is triggered, so the build uses the newly
            ' chosen patterns.
            LoadSourceTree()
            My.Settings.LastCodeBarSettingIndex = tscboCodeTree.SelectedIndex
            tsbRefreshCodeTree.PerformClick()
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    Public Sub LoadSourceTree()
        Try
            ' SettingsFolder always ends with a backslash once set, so the path is the folder, the
            ' combo name and ".xml", the reverse of what GetDatFileNames stripped.
            mTemplateTree.LoadTreeViewFromXML(SettingsFolder & tscboCodeTree.SelectedItem.ToString & ".xml")
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    Private Function GetFontBasedOnButtons() As System.Drawing.Font
        ' Size 12 is used when the size box is empty.
        Dim fontSize As Integer = 12
        If tscbSize.Text.Length > 0 Then fontSize = CInt(tscbSize.Text)
        Dim fStyle As FontStyle = System.Drawing.FontStyle.Regular
        ' Bold replaces Regular, and italic and underline are OR-ed on, so any mix of the three
        ' buttons yields one combined style.
        If tsbBold.Checked Then fStyle = FontStyle.Bold
        If tsbItalic.Checked Then fStyle = fStyle Or FontStyle.Italic
        If tsbUnderline.Checked Then fStyle = fStyle Or FontStyle.Underline
        GetFontBasedOnButtons = New System.Drawing.Font(tscbFont.Text, fontSize, fStyle)
    End Function

    Private Sub SetButtonsBasedOnSelection()
        Try
            With rtbSnippet
                ' The flag is set before the early returns so the Finally block always has
                ' something to clear. No button is changed when the editor is unfocused, the caret
                ' is at position 0, or SelectionFont is Nothing, as it is for a selection with
                ' more than one font.
                settingButtons = True
                If Not rtbSnippet.Focused Then Return
                If rtbSnippet.SelectionStart = 0 Then Return
                If .SelectionFont Is Nothing Then Return

                Dim colorItems() As ToolStripItem
                Dim colorItem As ToolStripDropDownItem
                Me.SuspendLayout()
                tscbSize.BeginUpdate()
                ' The size is looked up as text, so a size such as 10.5 that has no entry in the
                ' list leaves the combo with no selection.
                tscbSize.SelectedIndex = tscbSize.FindStringExact(CType(.SelectionFont.Size, String))
                tscbSize.EndUpdate()
                tsbBold.Checked = .SelectionFont.Bold
                tsbItalic.Checked = .SelectionFont.Italic
                tsbUnderline.Checked = .SelectionFont.Underline
                tscbFont.BeginUpdate()
                tscbFont.SelectedIndex = tscbFont.FindStringExact(.SelectionFont.Name)
                tscbFont.EndUpdate()
                ' LoadColors gave each item its color name as Name. A selection color without a
                ' known name finds no item and leaves the button as it was.
                colorItems = tsbColor.DropDownItems.Find(.SelectionColor.Name, False)
                If (colorItems.Length > 0) Then
                    colorItem = CType(colorItems(0), ToolStripDropDownItem)
                    tsbColor.Image = colorItem.Image
                    tsbColor.Text = colorItem.Text
                End If
            End With
        Catch
            'not worth worrying about
        Finally
            settingButtons = False
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Each menu item is a Colors16 name with a 16 by 16 swatch of that color, outlined in the
    ''' control text color.
    ''' </summary>
    Private Sub LoadColors()
        tsbColor.DropDownItems.Clear()
        Dim mnu As ToolStripMenuItem
        Dim bmp As Bitmap
        For Each colorName As String In [Enum].GetNames(GetType(Colors16))
            mnu = New ToolStripMenuItem(colorName)
            mnu.Name = colorName
            bmp = New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(bmp)
                Using br As New SolidBrush(Color.FromName(colorName))
                    g.FillRectangle(br, 0, 0, 16, 16)
                    g.DrawRectangle(SystemPens.ControlText, 0, 0, bmp.Width, bmp.Height)
                    mnu.Image = bmp
                End Using
            End Using
            mnu.AutoSize = True
            tsbColor.DropDownItems.Add(mnu)
        Next
    End Sub

    Private Sub LoadFonts()
        tscbFont.BeginUpdate()
        For Each ff As FontFamily In FontFamily.Families
            ' Only families that support a Regular style are listed, since GetFontBasedOnButtons
            ' starts from Regular.
            If ff.IsStyleAvailable(FontStyle.Regular) Then
                tscbFont.Items.Add(ff.Name)
            End If
        Next
        ' Preselects the face and size of mCurFont, which is also given to the editor, so the
        ' buttons and the text agree from the start.
        tscbFont.SelectedIndex = tscbFont.FindString(mCurFont.Name)
        tscbFont.EndUpdate()
        tscbSize.SelectedIndex = tscbSize.FindString("12")
        rtbSnippet.Font = mCurFont
    End Sub

#Region "Bookmarks"

    Private Sub tvBookmarks_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvBookmarks.AfterSelect
        ' Each node's Tag is the clsBookmark given to RefreshBookmarkTree. A shift-click does not
        ' jump, and only NodeMouseClick handles it.
        If Not My.Computer.Keyboard.ShiftKeyDown Then
            mLastSelectedBookMark = CType(e.Node.Tag, clsBookmark)
            RaiseEvent BookmarkClicked(mLastSelectedBookMark.Linenumber)
        End If
    End Sub

    Private Sub tvBookmarks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvBookmarks.KeyDown
        ' Delete goes through the button click, so Shift+Delete also clears every bookmark.
        If e.KeyCode = Keys.Delete Then Me.tsbDeleteBookmark.PerformClick()
    End Sub

    Private Sub tsbAddBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAddBookmark.Click
        RaiseEvent AddBookmarkClicked()
    End Sub

    Private Sub tsbDeleteBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDeleteBookmark.Click
        ' Shift clears the local list immediately. A single delete leaves the node in place, and
        ' the list changes only when RefreshBookmarkTree is next called.
        If My.Computer.Keyboard.ShiftKeyDown Then
            tvBookmarks.Nodes.Clear()
            RaiseEvent DeleteAllBookmarksClicked()
        Else
            If tvBookmarks.SelectedNode IsNot Nothing Then RaiseEvent DeleteBookmarkClicked(CType(tvBookmarks.SelectedNode.Tag, clsBookmark).Linenumber)
        End If

    End Sub

    Private Sub tvBookmarks_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvBookmarks.AfterLabelEdit
        ' Label is Nothing when the edit was cancelled or left the name as it was.
        If e.Label IsNot Nothing Then CType(e.Node.Tag, clsBookmark).Name = e.Label
    End Sub

    Private Sub tvBookmarks_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvBookmarks.NodeMouseClick
        Dim startPos As Integer, endPos As Integer
        Dim selStart As Integer, selLength As Integer
        Try
            ' The range runs from the last bookmark's StartIndex to the clicked bookmark's
            ' EndIndex. With the anchor starting at 200 and the clicked one ending at 50, selStart
            ' is 50 and selLength 150.
            If My.Computer.Keyboard.ShiftKeyDown AndAlso mLastSelectedBookMark IsNot Nothing Then
                Dim bm As clsBookmark = CType(e.Node.Tag, clsBookmark)
                startPos = mLastSelectedBookMark.StartIndex
                endPos = bm.EndIndex
                If endPos > startPos Then
                    selStart = startPos
                    selLength = endPos - startPos
                Else
                    startPos = mLastSelectedBookMark.StartIndex
                    endPos = bm.EndIndex
                    selStart = endPos
                    selLength = startPos - endPos
                End If
                RaiseEvent CodeNodeRangeSelect(mLastSelectedCodenode, e.Node, selStart, selLength)

            End If
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch, with each node's text taken from the bookmark's Name and the
    ''' bookmark object kept in the Tag.
    ''' </summary>
    Public Sub RefreshBookmarkTree(ByVal bookMarks As List(Of clsBookmark))
        With tvBookmarks
            .BeginUpdate()
            .Nodes.Clear()
            For Each b As clsBookmark In bookMarks
                .Nodes.Add(b.Name).Tag = b
            Next
            .EndUpdate()
        End With
    End Sub

    Private Sub mnuExpandSimilar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpandSimilar.Click
        ExpandCollapse(True)
    End Sub

    Private Sub mnuCollapseSimilar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCollapesSimilar.Click
        ExpandCollapse(False)
    End Sub


    ''' <summary>
    ''' Acts on the selected node and its siblings with the same ImageKey, which in the code tree
    ''' means nodes built from the same template, and on top-level nodes when the selection is at
    ''' the root.
    ''' </summary>
    Private Sub ExpandCollapse(ByVal expand As Boolean)
        Dim nd As TreeNode = tvCodeTree.SelectedNode
        Dim nds As TreeNodeCollection = tvCodeTree.Nodes

        If nd IsNot Nothing AndAlso nd.Parent IsNot Nothing Then nds = nd.Parent.Nodes
        If nd IsNot Nothing Then
            For Each nd1 As TreeNode In nds
                If nd1.ImageKey = nd.ImageKey Then
                    If expand Then nd1.Expand() Else nd1.Collapse()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Page Down and Page Up jump to the next or previous sibling with the same ImageKey. The key
    ''' press is suppressed so the tree does not also scroll a page, and the selection stays put if
    ''' no such sibling exists.
    ''' </summary>
    Private Sub tvCodeTree_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvCodeTree.KeyDown
        Dim nd As TreeNode = tvCodeTree.SelectedNode
        Dim ndTest As TreeNode
        Dim key As String

        If nd IsNot Nothing Then
            key = nd.ImageKey
            Select Case e.KeyCode
                Case Keys.PageDown
                    e.SuppressKeyPress = True
                    ndTest = nd.NextNode
                    While ndTest IsNot Nothing
                        If ndTest.ImageKey = key Then
                            tvCodeTree.SelectedNode = ndTest
                            Exit While
                        Else
                            ndTest = ndTest.NextNode
                        End If
                    End While
                Case Keys.PageUp
                    e.SuppressKeyPress = True
                    ndTest = nd.PrevNode
                    While ndTest IsNot Nothing
                        If ndTest.ImageKey = nd.ImageKey Then
                            tvCodeTree.SelectedNode = ndTest
                            Exit While
                        Else
                            ndTest = ndTest.PrevNode
                        End If
                    End While
            End Select
        End If
    End Sub

#End Region

#Region "Macro B Events"

    ''' <summary>
    ''' Remembered from the last OnEmit, so GetOutput and GetMacroOutputLength ask the macro panel
    ''' about the same emit method. It is 0 until something has been emitted.
    ''' </summary>
    Dim mLastEmitMethod As EmitMethod = 0
    Public ReadOnly Property SequentialBlockOutputLength As Integer
        Get
            Return Me.MG_MacroB.SequentialBlockOutputLength
        End Get

    End Property

    Public Function GetMacroOutputLength() As Integer
        Return MG_MacroB.GetOutputLength(mLastEmitMethod)
    End Function

    Public Function GetOutput() As String
        Return MG_MacroB.GetOutput(mLastEmitMethod)
    End Function

    Public Sub SetSelectedParserNode(ByVal selStart As Integer, ByVal fileName As String)

        ' Nothing is passed on without a file name.
        If fileName Is Nothing Then Return
        MG_MacroB.SetSelectedParserNode(selStart, fileName)
    End Sub

    Public Event MacroB_OnEmit(ByVal sender As Object, ByVal gcode As String)
    Private Sub MG_MacroB_OnEmit(ByVal gcode As String, ByVal method As EmitMethod) Handles MG_MacroB.OnEmit
        ' Macro panel events are re-raised with Me as sender, so the host only handles events of
        ' this control.
        mLastEmitMethod = method
        RaiseEvent MacroB_OnEmit(Me, gcode)
    End Sub

    Public Event MacroB_OnEvalBreak(ByVal sender As Object, ByVal filename As String)
    Private Sub MG_MacroB_OnEvalBreak(ByVal sender As Object, ByVal filename As String) Handles MG_MacroB.OnEvalBreak
        RaiseEvent MacroB_OnEvalBreak(Me, filename)
    End Sub

    Public Event MacroB_OnEvalComplete(ByVal sender As Object)
    Private Sub MG_MacroB_OnEvalComplete(ByVal sender As Object, ByVal success As Boolean) Handles MG_MacroB.OnEvalComplete
        ' The success flag is not passed on; hosts only learn that evaluation ended.
        RaiseEvent MacroB_OnEvalComplete(Me)
    End Sub

    Public Event MacroB_OnExternalSubLoaded(ByVal sender As Object, ByVal file As String)
    Private Sub MG_MacroB_OnExternalSubLoaded(ByVal sender As Object, ByVal filename As String) Handles MG_MacroB.OnExternalSubLoaded
        RaiseEvent MacroB_OnExternalSubLoaded(Me, filename)
    End Sub

    Public Event MacroB_OnParseEvalError(ByVal sender As Object, ByVal filename As String, ByVal msg As String, ByVal selStart As Integer, ByVal selLength As Integer)

    Private Sub MG_MacroB_OnParserError(ByVal sender As Object, ByVal filename As String, ByVal msg As String, ByVal selStart As Integer, ByVal selLength As Integer) Handles MG_MacroB.OnParserError
        ' Parser errors and, below, evaluation errors both come out as MacroB_OnParseEvalError,
        ' with the position and length of the faulty span.
        RaiseEvent MacroB_OnParseEvalError(Me, filename, msg, selStart, selLength)
    End Sub

    Public Event MacroB_OnRefreshClick(ByVal sender As Object)
    Private Sub MG_MacroB_OnRefreshClick(ByVal sender As Object) Handles MG_MacroB.OnRefreshClick
        RaiseEvent MacroB_OnRefreshClick(Me)
    End Sub

    Public Event MacroB_OnParserNodeSelect(ByVal sender As Object, ByVal filename As String, ByVal nodeType As Integer, ByVal startPos As Integer, ByVal spanLength As Integer, ByVal nodeTextLength As Integer)
    Private Sub MG_MacroB_OnParserNodeSelect(ByVal sender As Object, ByVal filename As String, ByVal parserNodeType As NodeType, ByVal startPos As Integer, ByVal spanLength As Integer, ByVal nodeTextLength As Integer) Handles MG_MacroB.OnParserNodeSelect
        ' The NodeType value is passed on as the Integer declared by the public event.
        RaiseEvent MacroB_OnParserNodeSelect(Me, filename, parserNodeType, startPos, spanLength, nodeTextLength)
    End Sub

    Public Event MacroB_OnPropertyGridVarSelect(ByVal sender As Object, ByVal varName As String)
    Private Sub MG_MacroB_OnPropertyGridVarSelect(ByVal sender As System.Object, ByVal varName As String) Handles MG_MacroB.OnPropertyGridVarSelect
        RaiseEvent MacroB_OnPropertyGridVarSelect(Me, varName)
    End Sub

    Private Sub MG_MacroB_OnEvalError(ByVal sender As System.Object, ByVal filename As String, ByVal ex As EvalException) Handles MG_MacroB.OnEvalError
        RaiseEvent MacroB_OnParseEvalError(Me, filename, ex.Message, ex.startPos, ex.length)
    End Sub

    Public Sub MG_Macro_SelectNodeByOutputPos(ByVal pos As Integer)
        Me.MG_MacroB.SelectNodeByOutputPos(pos)
    End Sub

    Public Sub LoadMacroFile(ByVal macroText As String, ByVal fileName As String)
        ' The system files are loaded before the program is appended to the parse tree root.
        MG_MacroB.InitWithSystemFiles()
        MG_MacroB.AppendProgToParseTreeRoot(macroText, fileName)
    End Sub

#End Region

#Region "File History management"

    ''' <summary>
    ''' Entries are stored as "D|year|month|day|hour|minute|second=path". A path already listed
    ''' (compared ignoring case) gets a new stamp and the whole history is rebuilt so it moves to
    ''' Today. A new path is appended and shown under the Today group at Nodes(1). A Nothing
    ''' collection is replaced and handed back through the ByRef parameter.
    ''' </summary>
    Public Sub AddFileToHistory(ByVal f As String, ByRef files As Specialized.StringCollection, ByVal max As Integer)

        Dim fDate As Date = Date.Now
        Dim stamp As String
        Dim path1 As String = f, shortPath As String
        Dim aFile() As String
        Dim BolExists As Boolean

        shortPath = LongDirFix(f)

        BolExists = False

        If files Is Nothing Then files = New Specialized.StringCollection
        mHistoryFiles = files
        ' At most one entry is dropped per call, and it is the first one in the collection.
        If mHistoryFiles.Count > max Then mHistoryFiles.RemoveAt(0)

        stamp = "D|" & Date.Now.Year & "|" & Date.Now.Month & "|" & Date.Now.Day & _
            "|" & Date.Now.Hour & "|" & Date.Now.Minute & "|" & Date.Now.Second
        For i As Integer = 0 To mHistoryFiles.Count - 1
            aFile = mHistoryFiles(i).Split("="c)
            path1 = aFile(1).Trim
            If String.Compare(f, path1, True) = 0 Then
                BolExists = True
                mHistoryFiles(i) = stamp & "=" & path1
                LoadFileHistory(mHistoryFiles)
                Exit For
            End If
        Next i

        path1 = f
        'Add to file history if it does not exist; size = max
        If BolExists = False Then
            mHistoryFiles.Add(stamp & "=" & path1)

            Dim tn As New TreeNode(shortPath)
            tn.Tag = path1

            tn.ToolTipText = fDate.ToString & vbCrLf & path1
            tn.ImageKey = "Document"
            tn.SelectedImageKey = tn.ImageKey
            tvHistory.Nodes(1).Nodes.Add(tn)
            ' Read-only files are shown in blue here and in both loaders.
            If (IO.File.GetAttributes(path1) And IO.FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then tn.ForeColor = Drawing.Color.Blue
        End If
    End Sub

    Public Sub SetEnabled(ByVal isenabled As Boolean)
        TabBookmarks.Enabled = isenabled
        TabMacroB.Enabled = isenabled
        TabNavigator.Enabled = isenabled
        TabSnippets.Enabled = isenabled
    End Sub

    Private Sub RemoveFromFavorites(ByVal nd As TreeNode)
        Try
            ' Removes the same path string that AddNodeToFavorites stored from the node's Tag.
            mFavoriteFiles.Remove(nd.Tag.ToString)
            nd.Remove()
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing until LoadFileFavorites has supplied a collection. A path already present
    ''' (compared ignoring case) is not added twice, and the node is cloned so it also stays in its
    ''' history group.
    ''' </summary>
    Private Sub AddNodeToFavorites(ByVal nd As TreeNode)
        Dim sPath As String = nd.Tag.ToString
        Dim f As String
        If mFavoriteFiles Is Nothing Then Return
        Try
            For Each f In mFavoriteFiles
                If String.Compare(sPath, f, True) = 0 Then Return
            Next
            tvHistory.Nodes(0).Nodes.Add(CType(nd.Clone, TreeNode))
            mFavoriteFiles.Add(sPath)
        Catch ex As Exception
            RaiseEvent OnError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing collection is replaced and handed back through the ByRef parameter. Walking the
    ''' list backwards lets entries for missing files be removed without skipping any, and those
    ''' removals change the host's collection itself.
    ''' </summary>
    Public Sub LoadFileFavorites(ByRef favorites As Specialized.StringCollection)
        Dim tn As TreeNode
        Dim fDate As DateTime
        Dim filePath As String, s As String, display As String

        Try
            tvHistory.BeginUpdate()
            If favorites Is Nothing Then favorites = New Specialized.StringCollection
            mFavoriteFiles = favorites
            tvHistory.Nodes(0).Nodes.Clear()
            If mFavoriteFiles Is Nothing Then Return
            For i As Integer = mFavoriteFiles.Count - 1 To 0 Step -1
                filePath = favorites.Item(i)

                If Not System.IO.File.Exists(filePath) Then
                    mFavoriteFiles.RemoveAt(i) : Continue For
                End If
                fDate = IO.File.GetLastWriteTime(filePath)
                display = GetFileName(filePath)
                s = LongDirFix(filePath)
                If My.Settings.ShowNameFirst Then
                    tn = New TreeNode(display & "  -  " & s)
                Else
                    tn = New TreeNode(s)
                End If
                tn.Tag = filePath
                tn.ToolTipText = fDate & vbCrLf & filePath
                tn.ImageKey = "Document"
                tn.SelectedImageKey = tn.ImageKey
                tvHistory.Nodes(0).Nodes.Add(tn)
                If (IO.File.GetAttributes(filePath) And IO.FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                    tn.ForeColor = Drawing.Color.Blue
                End If
            Next

            If My.Settings.FavoritesExpanded Then tvHistory.Nodes(0).Expand()
        Catch ex As Exception
            RaiseEvent OnError(ex)
        Finally
            tvHistory.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Clearing Favorites empties the whole collection. Clearing a history group removes, for each
    ''' of its nodes, the first entry in mHistoryFiles whose path matches its Tag ignoring case,
    ''' then empties the group.
    ''' </summary>
    Private Sub ClearHistory(ByVal nd As TreeNode)
        Dim aFile() As String

        Select Case nd.Name
            Case tvHistory.Nodes(0).Name
                mFavoriteFiles.Clear()
                tvHistory.Nodes(0).Nodes.Clear()
            Case tvHistory.Nodes(1).Name, _
                tvHistory.Nodes(2).Name, _
                tvHistory.Nodes(3).Name, _
                tvHistory.Nodes(4).Name
                For j As Integer = 0 To nd.Nodes.Count - 1
                    For i As Integer = 0 To mHistoryFiles.Count - 1
                        aFile = mHistoryFiles(i).Split("="c)
                        If String.Compare(nd.Nodes(j).Tag.ToString, aFile(1), True) = 0 Then
                            mHistoryFiles.RemoveAt(i)
                            Exit For
                        End If
                    Next i
                Next
                nd.Nodes.Clear()
        End Select
    End Sub

    ''' <summary>
    ''' Each entry is split at "=" into stamp and path. The stamp is read in the "D|" form written
    ''' by AddFileToHistory, or else with Date.Parse, falling back to now when that fails. Entries
    ''' for missing files are removed from the collection. The rest go into Today, Yesterday, Last
    ''' week or Older by the whole days elapsed.
    ''' </summary>
    Public Sub LoadFileHistory(ByRef files As Specialized.StringCollection)
        Try
            Dim aFile() As String
            Dim tn As TreeNode
            Dim dLoaded As Date
            Dim filePath As String, s As String
            Dim age As TimeSpan, display As String
            tvHistory.BeginUpdate()
            tvHistory.Nodes(1).Nodes.Clear()
            tvHistory.Nodes(2).Nodes.Clear()
            tvHistory.Nodes(3).Nodes.Clear()
            tvHistory.Nodes(4).Nodes.Clear()
            mHistoryFiles = files
            If mHistoryFiles Is Nothing Then Return
            ' Going backwards and inserting at index 0 leaves each group in collection order, and
            ' removals do not shift entries still to be visited.
            For i As Integer = mHistoryFiles.Count - 1 To 0 Step -1
                aFile = mHistoryFiles.Item(i).Split("="c)
                If aFile(0).StartsWith("D|") Then
                    Dim dateParts() As String = aFile(0).Split("|"c)
                    dLoaded = New DateTime(Integer.Parse(dateParts(1)), Integer.Parse(dateParts(2)), Integer.Parse(dateParts(3)), Integer.Parse(dateParts(4)), Integer.Parse(dateParts(5)), Integer.Parse(dateParts(6)))
                Else
                    Try
                        dLoaded = Date.Parse(aFile(0).Trim)
                    Catch ex As FormatException
                        dLoaded = Date.Now
                    End Try
                End If
                filePath = aFile(1).Trim
                If Not File.Exists(filePath) Then
                    mHistoryFiles.RemoveAt(i) : Continue For
                End If
                display = GetFileName(filePath)
                s = LongDirFix(filePath)


                'Determine when file was opened
                age = (Now.Subtract(dLoaded))
                If My.Settings.ShowNameFirst Then
                    tn = New TreeNode(display & "  -  " & s)
                Else
                    tn = New TreeNode(s)
                End If
                tn.Tag = filePath
                tn.ToolTipText = dLoaded & vbCrLf & filePath
                tn.ImageKey = "Document"
                tn.SelectedImageKey = tn.ImageKey
                If (IO.File.GetAttributes(filePath) And IO.FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                    tn.ForeColor = Drawing.Color.Blue
                End If
                'File Opened Today
                Select Case age.Days
                    Case 0 : tvHistory.Nodes(1).Nodes.Insert(0, tn)
                        'File Opened Yesterday
                    Case 1 : tvHistory.Nodes(2).Nodes.Insert(0, tn)
                        'File Opened Last Week
                    Case Is < 7 : tvHistory.Nodes(3).Nodes.Insert(0, tn)
                    Case Else : tvHistory.Nodes(4).Nodes.Insert(0, tn)
                End Select
                If My.Settings.HistoryTodayExpanded Then tvHistory.Nodes(1).Expand()
                If My.Settings.HistoryYesterdayExpanded Then tvHistory.Nodes(2).Expand()
                If My.Settings.HistoryWeekExpanded Then tvHistory.Nodes(3).Expand()
                If My.Settings.HistoryOlderExpanded Then tvHistory.Nodes(4).Expand()
            Next
        Catch ex As Exception
            RaiseEvent OnError(ex)
        Finally
            tvHistory.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Paths up to 20 characters are returned as they are. Otherwise the scan goes back from index
    ''' length-20 to a separator and keeps the first three characters, " ..." and the tail from that
    ''' separator. "C:\Projects\Shop\Parts\bracket.nc" (33 characters) starts at 13, stops at the
    ''' separator at 11, and gives "C:\ ...\Shop\Parts\bracket.nc". With no separator at index 1 or
    ''' later the whole path follows the prefix.
    ''' </summary>
    Private Function LongDirFix(ByVal fullPath As String) As String
        Const allowed As Integer = 20
        Dim i As Integer
        Dim fileLen As Integer = fullPath.Length

        If fileLen <= allowed Then Return fullPath
        i = fileLen - allowed
        While i >= 1
            If fullPath.Chars(i) = DirectorySeparatorChar Then Exit While
            i -= 1
        End While
        LongDirFix = (fullPath.Substring(0, 3) & " ..." & fullPath.Substring(i))
    End Function


    Private Sub tvHistory_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvHistory.AfterSelect
        ' File nodes carry their path in Tag, and the group nodes at the root have no Tag and no
        ' parent. Open and Add are therefore offered only for files, Clear only for groups, and
        ' Remove only for children of the favorites group.
        mnuHistoryOpenFile.Enabled = Not e.Node.Tag Is Nothing
        mnuHistoryOpenFolder.Enabled = Not e.Node.Tag Is Nothing
        mnuClearHistory.Enabled = (Not e.Node Is Nothing) AndAlso e.Node.Parent Is Nothing

        mnuAddToFavorites.Enabled = (Not e.Node.Tag Is Nothing)
        mnuRemoveFromFavorites.Enabled = Not e.Node Is Nothing AndAlso Not e.Node.Parent Is Nothing AndAlso e.Node.Parent.Name = "ndFavorites"
    End Sub

    Private Sub mnuHistoryOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistoryOpenFile.Click
        If Not tvHistory.SelectedNode Is Nothing AndAlso Not tvHistory.SelectedNode.Tag Is Nothing Then
            RaiseEvent History_OnOpenFile(tvHistory.SelectedNode.Tag.ToString)
        End If
    End Sub

    Private Sub mnuClearHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearHistory.Click
        If tvHistory.SelectedNode IsNot Nothing Then ClearHistory(tvHistory.SelectedNode)
    End Sub

    Private Sub mnuHistoryOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistoryOpenFolder.Click
        If Not tvHistory.SelectedNode Is Nothing AndAlso Not tvHistory.SelectedNode.Tag Is Nothing Then
            ' GetDirectoryName comes from the imported System.IO.Path.
            RaiseEvent History_OnOpenFolder(GetDirectoryName(tvHistory.SelectedNode.Tag.ToString))
        End If
    End Sub

    Private Sub mnuAddToFavorites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddToFavorites.Click
        AddNodeToFavorites(tvHistory.SelectedNode)
    End Sub

    Private Sub mnuRemoveFromFavorites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveFromFavorites.Click
        RemoveFromFavorites(tvHistory.SelectedNode)
    End Sub

    Private Sub tvHistory_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvHistory.DoubleClick
        If Not tvHistory.SelectedNode Is Nothing AndAlso Not tvHistory.SelectedNode.Tag Is Nothing Then
            RaiseEvent History_OnOpenFile(tvHistory.SelectedNode.Tag.ToString)
        End If
    End Sub

    Private Sub tvCodeTree_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvCodeTree.GotFocus
        ' Both anchors are dropped, so a shift-click after coming back from another control does
        ' not build a range from a stale node.
        mLastSelectedCodenode = Nothing
        mLastSelectedBookMark = Nothing
    End Sub

    Private Sub tsbCancelCodeTreeProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCancelCodeTreeProcess.Click
        CancelProcessTreeAsync()
    End Sub

    Private Sub tvHistory_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvHistory.AfterExpand, tvHistory.AfterCollapse
        ' The group nodes are told apart by Name, and each one's expanded state is kept in its own
        ' setting, which the loaders read when rebuilding.
        Select Case e.Node.Name
            Case "ndFavorites" : My.Settings.FavoritesExpanded = e.Node.IsExpanded
            Case "ndToday" : My.Settings.HistoryTodayExpanded = e.Node.IsExpanded
            Case "ndYesterday" : My.Settings.HistoryYesterdayExpanded = e.Node.IsExpanded
            Case "ndLastWeek" : My.Settings.HistoryWeekExpanded = e.Node.IsExpanded
            Case "ndOlder" : My.Settings.HistoryOlderExpanded = e.Node.IsExpanded
        End Select
    End Sub

    Private Sub mnuShowNameFirst_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowNameFirst.CheckedChanged
        My.Settings.ShowNameFirst = mnuShowNameFirst.Checked
        ' Both lists are rebuilt because the "name  -  path" label format is only applied when
        ' nodes are created.
        LoadFileFavorites(mFavoriteFiles)
        LoadFileHistory(mHistoryFiles)
    End Sub

#End Region

End Class
