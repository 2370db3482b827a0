Imports System.Collections.Specialized
Imports RalvoTor

Public Class CodeBarTests

    Private Const Program As String = "O1000" & vbLf & "T1 M6" & vbLf & "G0 X1" & vbLf & "T2 M6" & vbLf & "M30" & vbLf &
                                      "O2000" & vbLf & "T3 M6" & vbLf & "M30" & vbLf

    ''' <summary>A navigator template: programs, and tool changes inside them.</summary>
    Private Shared Function TemplateFolder(Optional programPattern As String = "O\d+.*?M30") As String
        Dim folder = TempFolder()
        Dim template As New SavableTreeView()
        Dim prog = template.Nodes.Add("Program")
        prog.Tag = programPattern
        prog.Nodes.Add("Tool").Tag = "T\d+ M6"
        template.SaveTreeViewToXML(Path.Combine(folder, "Mill.xml"))
        Return folder
    End Function

    Private Shared Function BuildTree(bar As MG_CodeBar, datFile As String) As Object
        Dim done As Object = Nothing
        AddHandler bar.CodeFinishedProcessing, Sub(editor) done = editor
        bar.ProcessTreeAsync(Program, datFile, "editor")
        Dim until = Date.Now.AddSeconds(20)
        While done Is Nothing AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done
    End Function

    <Fact>
    Public Sub NavigatorTreeIsBuiltSortedNestedAndSaved()
        Dim bar As New MG_CodeBar()
        Dim frm = ShowOn(bar)
        Try
            Dim refreshed As String = Nothing
            AddHandler bar.RefreshClicked, Sub(name) refreshed = name
            bar.SettingsFolder = TemplateFolder()
            Assert.Equal("Mill", refreshed)
            bar.DisplayMode = MG_CodeBar.enDisplayMode.CodeFragment
            Dim datFile = Path.Combine(TempFolder(), "prog.xml")
            Assert.Equal("editor", BuildTree(bar, datFile))
            Assert.True(File.Exists(datFile))

            Dim tree = bar.tvCodeTree
            Dim second = Program.IndexOf("O2000")
            Assert.Equal({"0,27", second & ",15"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) CStr(n.Tag)))
            Assert.Equal({"6,5", "18,5"}, tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) CStr(n.Tag)))
            Assert.Equal({"T1 M6", "T2 M6"}, tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal("T3 M6", tree.Nodes(1).Nodes(0).Text)
            Assert.Equal("O1000...", tree.Nodes(0).Text)
            Assert.True(bar.CodeTreeUpToDate)

            bar.ClearTree()
            bar.LoadExistingTreeFile(datFile)
            Assert.Equal(2, tree.Nodes.Count)
            Assert.Equal(2, tree.Nodes(0).Nodes.Count)

            bar.FindNodeByCharPos(Program.IndexOf("T2"))
            Assert.Same(tree.Nodes(0).Nodes(1), PrivateField(bar, "mLastDrawNode"))
            bar.FindNodeByCharPos(Program.IndexOf("G0"))
            Assert.Same(tree.Nodes(0).Nodes(0), PrivateField(bar, "mLastDrawNode"))
            bar.FindNodeByCharPos(2)
            Assert.Same(tree.Nodes(0), PrivateField(bar, "mLastDrawNode"))

            ' A template whose pattern fails leaves the template choice and Refresh usable.
            bar.SettingsFolder = TemplateFolder("O(\d+")
            bar.ProcessTreeAsync(Program, datFile, "editor")
            Dim until = Date.Now.AddSeconds(20)
            While bar.tsbCancelCodeTreeProcess.Enabled AndAlso Date.Now < until
                Application.DoEvents()
            End While
            Assert.Single(tree.Nodes)
            Assert.True(bar.tscboCodeTree.Enabled)
            Assert.True(bar.tsbRefreshCodeTree.Enabled)

            ' A tree file that cannot be read leaves the tree drawing (Mono counts BeginUpdate in update_stack).
            Dim broken = Path.Combine(TempFolder(), "broken.xml")
            File.WriteAllText(broken, "<TreeView><Node Text=")
            bar.LoadExistingTreeFile(broken)
            Assert.Equal(0, PrivateField(tree, "update_stack"))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SnippetFolderAndSnippetAreMadeAndRenamedOnDisk()
        Dim root = TempFolder()
        Dim bar As New MG_CodeBar()
        Dim frm = ShowOn(bar)
        Try
            bar.SnippetsFolder = root
            bar.tsbNewRootFolder.PerformClick()
            Assert.True(Directory.Exists(Path.Combine(root, "Folder_1")))
            Dim folderNode = bar.tvSnippets.Nodes(0)
            bar.tvSnippets.SelectedNode = folderNode
            bar.rtbSnippet.Text = "G28 G91 Z0" & vbLf & "M30" & vbLf
            bar.tsbNewSnippet.PerformClick()
            Dim snippetFile = Path.Combine(root, "Folder_1", "Snippet_1.rtf")
            Assert.True(File.Exists(snippetFile))
            Assert.Contains("G28 G91 Z0", File.ReadAllText(snippetFile))

            ' Clicked again, the snippet holds exactly its lines, Insert hands them on, and a save
            ' leaves the file as it was.
            Dim saved = File.ReadAllText(snippetFile)
            Dim inserted As String = Nothing
            AddHandler bar.SnippetDoubleClicked, Sub(txt, rtf) inserted = txt
            RaiseProtected(bar.tvSnippets, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(folderNode.Nodes(0), MouseButtons.Left, 1, 0, 0))
            Assert.True(bar.tsbInsertSnippet.Enabled)
            bar.tsbInsertSnippet.PerformClick()
            Assert.Equal("G28 G91 Z0" & vbLf & "M30" & vbLf, inserted)
            RaiseProtected(bar, "SaveCurrentSnippet")
            Assert.Equal(saved, File.ReadAllText(snippetFile))

            RaiseProtected(bar.tvSnippets, "OnAfterLabelEdit", New NodeLabelEditEventArgs(folderNode.Nodes(0), "Home"))
            Assert.False(File.Exists(snippetFile))
            Assert.True(File.Exists(Path.Combine(root, "Folder_1", "Home.rtf")))

            bar.SnippetsFolder = root
            Assert.Equal("Folder_1", bar.tvSnippets.Nodes(0).Text)
            Assert.Equal("Home", bar.tvSnippets.Nodes(0).Nodes(0).Text)

            ' Delete takes the file of the snippet selected with the keys, not of the one last clicked.
            folderNode = bar.tvSnippets.Nodes(0)
            bar.tvSnippets.SelectedNode = folderNode
            bar.tsbNewSnippet.PerformClick()
            RaiseProtected(bar.tvSnippets, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(folderNode.Nodes(0), MouseButtons.Left, 1, 0, 0))
            bar.tvSnippets.SelectedNode = folderNode.Nodes(1)
            bar.tsbDelete.PerformClick()
            Assert.True(File.Exists(Path.Combine(root, "Folder_1", "Home.rtf")))
            Assert.False(File.Exists(Path.Combine(root, "Folder_1", "Snippet_2.rtf")))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HistoryGroupsByDayAndFavoritesDropMissingFiles()
        Dim folder = TempFolder()
        Dim today = Path.Combine(folder, "today.nc")
        Dim older = Path.Combine(folder, "older.nc")
        File.WriteAllText(today, "O1")
        File.WriteAllText(older, "O2")
        Dim bar As New MG_CodeBar()
        Dim frm = ShowOn(bar)
        Try
            Dim d = Date.Now.AddDays(-30)
            Dim files As New StringCollection From {
                "D|" & d.Year & "|" & d.Month & "|" & d.Day & "|" & d.Hour & "|" & d.Minute & "|" & d.Second & "=" & older,
                "D|2001|1|1|0|0|0=" & Path.Combine(folder, "gone.nc")}
            bar.LoadFileHistory(files)
            Assert.Equal(1, files.Count)
            Assert.Equal(1, bar.tvHistory.Nodes(4).Nodes.Count)

            bar.AddFileToHistory(today, files, 10)
            Assert.Equal(2, files.Count)
            Assert.Equal(today, bar.tvHistory.Nodes(1).Nodes(0).Tag)
            bar.AddFileToHistory(older, files, 10)
            Assert.Equal(2, files.Count)
            Assert.Equal(2, bar.tvHistory.Nodes(1).Nodes.Count)
            Assert.Empty(bar.tvHistory.Nodes(4).Nodes)

            Dim favorites As New StringCollection From {today, Path.Combine(folder, "gone.nc")}
            bar.LoadFileFavorites(favorites)
            Assert.Equal({today}, favorites.Cast(Of String))
            Assert.Equal(1, bar.tvHistory.Nodes(0).Nodes.Count)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
