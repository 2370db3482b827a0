Imports RalvoTor

''' <summary>The main window as the program starts it, with documents opened through it.</summary>
Public Class ProgramTests
    Implements IDisposable

    Private ReadOnly mApp As frmApp

    Public Sub New()
        StartAsTheProgram()
        mApp = New frmApp()
        mApp.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each editor As frmEditor In mApp.MdiChildren.OfType(Of frmEditor)()
            editor.Dirty = False
        Next
        mApp.Close()
        mApp.Dispose()
    End Sub

    Private Shared Function NewProgramFile(text As String) As String
        Dim file = Path.Combine(TempFolder(), "part.nc")
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    <Fact>
    Public Sub OpenedFileBecomesTheActiveDocument()
        Dim file = NewProgramFile("O1000" & vbLf & "G01 X10" & vbLf & "M30")
        Dim activated As New List(Of DiscrimSDK.IDiscrimDoc)
        AddHandler mApp.AfterDocumentActivate, Sub(active) activated.Add(active)
        Dim doc = mApp.OpenFile(file)
        Application.DoEvents()
        Dim editor = CType(doc, frmEditor)
        Assert.Equal("O1000" & vbLf & "G01 X10" & vbLf & "M30", editor.RTB1.Text)
        Assert.Equal(file, editor.FileName)
        Assert.Same(doc, mApp.Document)
        Assert.Same(doc, mApp.OpenFile(file))
        Assert.Single(mApp.Documents)
        Assert.Contains(doc, activated)
        Assert.Equal(file, mApp.mnuFile.DropDownItems(mApp.mnuFile.DropDownItems.IndexOf(mApp.beginMRU) + 1).Tag)

        Dim second = mApp.NewDocument()
        Application.DoEvents()
        activated.Clear()
        editor.Activate()
        Application.DoEvents()
        Assert.Equal({doc}, activated)
        Assert.Equal(2, mApp.Documents.Count)
    End Sub

    <Fact>
    Public Sub ToolbarsKeepTheirDesignedLayoutAndQuickFindWalksTheMatches()
        Assert.Equal(ToolStripLayoutStyle.VerticalStackWithOverflow, mApp.ToolStripUser.LayoutStyle)
        Assert.True(mApp.ToolStripUser.Height > mApp.ToolStripUser.Width)
        Assert.Equal(100, mApp.tstbQuickFind.Width)
        Assert.True(mApp.ToolStripQuickFind.Width > mApp.tstbQuickFind.Width)
        Assert.True(mApp.ToolStripQuickFind.Left >= mApp.ToolStripMain.Right)

        Dim editor = CType(mApp.OpenFile(NewProgramFile("G1 X1" & vbLf & "G0 Z5" & vbLf & "G1 X2")), frmEditor)
        mApp.tstbQuickFind.Text = "G1"
        TypeKeys(mApp.tstbQuickFind.Control, vbCr & vbCr)
        Assert.Equal(12, editor.RTB1.SelectionStart)
        Assert.Equal("G1", editor.RTB1.SelectedText)
        mApp.tsbQuickNavBack.PerformClick()
        Assert.Equal(0, editor.RTB1.SelectionStart)
        mApp.tsbQuickNavForward.PerformClick()
        Assert.Equal(12, editor.RTB1.SelectionStart)
    End Sub

    <Fact>
    Public Sub ToolbarRestoreHidesButtonsSavedHiddenAndSkipsANameTheBarNoLongerHas()
        Dim strip = mApp.ToolStripMain
        Dim saved As New Specialized.StringCollection()
        For Each item As ToolStripItem In strip.Items
            saved.Add(item.Name & "|" & (item IsNot strip.Items(1)).ToString())
        Next
        saved(0) = "gone|True"
        Dim settings As Object = ProgramSettings()
        Dim before = settings.ToolStripMainButtons
        settings.ToolStripMainButtons = saved
        Try
            frmToolbarManager.RestoreToolStrip(strip)
            Assert.False(strip.Items(1).Available)
            Assert.True(strip.Items(2).Available)
        Finally
            settings.ToolStripMainButtons = before
            For Each item As ToolStripItem In strip.Items
                item.Tag = True
                item.Visible = True
            Next
        End Try
    End Sub

    <Fact>
    Public Sub OpeningAMissingFileLeavesNoDocumentAndLogsTheError()
        Dim log = MG_ExceptionLogger.clsLogger.Instance()
        Dim logged = log.Exceptions.Count
        Assert.Null(mApp.OpenFile(Path.Combine(TempFolder(), "gone.nc")))
        Application.DoEvents()
        Assert.Empty(mApp.Documents)
        Assert.Equal(logged + 1, log.Exceptions.Count)
        Assert.IsType(Of FileNotFoundException)(log.Exceptions.Last())
    End Sub

    <Fact>
    Public Sub SaveWritesTheFileAndKeepsABackupOfTheOldOne()
        Dim file = NewProgramFile("G00 X0")
        Dim editor = CType(mApp.OpenFile(file), frmEditor)
        editor.RTB1.Select(editor.RTB1.TextLength, 0)
        editor.RTB1.SelectedText = vbLf & "M30"
        Assert.True(editor.Dirty)
        Dim before = Directory.GetFiles(BackupDataFolder, "part.nc.*.bak").Length
        mApp.mnuSave.PerformClick()
        Assert.False(editor.Dirty)
        Assert.Equal("G00 X0" & vbCrLf & "M30", IO.File.ReadAllText(file))
        Dim backups = Directory.GetFiles(BackupDataFolder, "part.nc.*.bak")
        Assert.Equal(before + 1, backups.Length)
        Assert.Contains(backups, Function(b) IO.File.ReadAllText(b) = "G00 X0")
    End Sub

    <Fact>
    Public Sub ClosingADirtyDocumentAsksAndCancelKeepsIt()
        Dim editor = CType(mApp.NewDocument(), frmEditor)
        editor.RTB1.SelectedText = "G01 X5"
        Assert.True(editor.Dirty)
        Dim beforeClose As Integer = 0
        AddHandler mApp.BeforeDocumentClose, Sub(doc) beforeClose += 1
        Dim asked = CloseMessageBoxes(Sub() mApp.mnuClose.PerformClick())
        Assert.Equal(1, asked)
        Assert.False(editor.IsDisposed)
        Assert.Equal(0, beforeClose)
        editor.Dirty = False
        mApp.mnuClose.PerformClick()
        Application.DoEvents()
        Assert.True(editor.IsDisposed)
        Assert.Equal(1, beforeClose)
    End Sub

    <Fact>
    Public Sub SplitButtonsUndoAndRedoARangeOfSteps()
        Dim editor = CType(mApp.NewDocument(), frmEditor)
        Application.DoEvents()
        For Each word In {"G01", " X1", " Y2"}
            editor.RTB1.DoDocumentOperation(word)
            editor.RTB1.AllowApply = False
            editor.RTB1.SelectedText = word
            editor.RTB1.AllowApply = True
        Next
        Dim undoButton = CType(PrivateField(mApp, "SpbUndo"), MG_UndoRedoList)
        Dim redoButton = CType(PrivateField(mApp, "SpbRedo"), MG_UndoRedoList)
        Dim undoList = CType(PrivateField(undoButton, "mListBox"), ListBox)
        Assert.Equal({" Y2", " X1", "G01"}, undoList.Items.Cast(Of String))
        Assert.True(mApp.mnuUndo.Enabled)

        undoButton.ShowDropDown()
        Application.DoEvents()
        Dim row = undoList.GetItemRectangle(1)
        RaiseProtected(undoList, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, row.X + 2, row.Y + 2, 0))
        Assert.Equal("G01", editor.RTB1.Text)
        Assert.Equal({" X1", " Y2"}, CType(PrivateField(redoButton, "mListBox"), ListBox).Items.Cast(Of String))

        mApp.mnuRedo.PerformClick()
        Assert.Equal("G01 X1", editor.RTB1.Text)
        mApp.mnuUndo.PerformClick()
        Assert.Equal("G01", editor.RTB1.Text)
        ' An open drop-down stays on Mono's application-click list after its window is gone.
        undoButton.HideDropDown()
    End Sub

    <Fact>
    Public Sub BookmarksAreAddedWalkedAndRemovedFromTheMenus()
        Dim editor = CType(mApp.OpenFile(NewProgramFile("O1" & vbLf & "T1 M6" & vbLf & "G0 X0" & vbLf & "T2 M6" & vbLf & "M30")), frmEditor)
        editor.RTB1.Select(editor.RTB1.GetFirstCharIndexFromLine(1), 0)
        mApp.mnuAddBookmark.PerformClick()
        editor.RTB1.Select(editor.RTB1.GetFirstCharIndexFromLine(3), 0)
        mApp.mnuAddBookmark.PerformClick()
        Assert.Equal({2, 4}, editor.Bookmarks.Select(Function(b) b.Linenumber))
        Assert.Equal("2: T1 M6", editor.Bookmarks(0).Name)
        Assert.Equal({2, 4}, editor.Gutter.Bookmarks)
        Assert.Equal(2, mApp.CodeBar.tvBookmarks.Nodes.Count)
        ' A label edit left unchanged keeps the name.
        RaiseProtected(mApp.CodeBar.tvBookmarks, "OnAfterLabelEdit", New NodeLabelEditEventArgs(mApp.CodeBar.tvBookmarks.Nodes(0)))
        Assert.Equal("2: T1 M6", editor.Bookmarks(0).Name)

        mApp.mnuNextBookmark.PerformClick()
        Assert.Equal(2, editor.LineNumber)
        mApp.mnuNextBookmark.PerformClick()
        Assert.Equal(4, editor.LineNumber)
        mApp.mnuRemoveBookmark.PerformClick()
        Assert.Equal({2}, editor.Bookmarks.Select(Function(b) b.Linenumber))
        mApp.mnuRemoveAllBookmarks.PerformClick()
        Assert.Empty(editor.Bookmarks)
        Assert.Empty(mApp.CodeBar.tvBookmarks.Nodes)
    End Sub

    <Fact>
    Public Sub SchemeMenuRecoloursTheActiveDocument()
        Dim editor = CType(mApp.OpenFile(NewProgramFile("G01 X10 Y5" & vbLf & "M30")), frmEditor)
        editor.RTB1.Select(4, 1)
        Dim before = editor.RTB1.SelectionColor
        Dim item = mApp.mnuScheme.DropDownItems.Cast(Of ToolStripMenuItem).First(Function(i) i.Text = "Sample")
        Dim scheme As New clsColorScheme With {.DataFolder = SchemeFolder}
        Assert.True(scheme.Load("Sample"))
        scheme.Settings.First(Function(s) s.Name = "X").Color = Color.Teal
        scheme.Name = "TestTeal"
        Assert.True(scheme.Save())
        Try
            editor.LoadScheme("TestTeal")
            editor.RTB1.Select(4, 1)
            Assert.Equal(Color.Teal.ToArgb(), editor.RTB1.SelectionColor.ToArgb())
            item.PerformClick()
            editor.RTB1.Select(4, 1)
            Assert.Equal(before.ToArgb(), editor.RTB1.SelectionColor.ToArgb())
            Assert.True(item.Checked)
        Finally
            scheme.Delete()
        End Try
    End Sub

    <Fact>
    Public Sub NavigatorNodeClickSelectsItsRange()
        Dim text = "O1000" & vbLf & "T1 M6" & vbLf & "G0 X0" & vbLf & "M30" & vbLf & "O2000" & vbLf & "T2 M6" & vbLf & "M30"
        Dim finished As Object = Nothing
        AddHandler mApp.CodeBar.CodeFinishedProcessing, Sub(e) finished = e
        Dim editor = CType(mApp.OpenFile(NewProgramFile(text)), frmEditor)
        Dim until = Date.Now.AddSeconds(20)
        While finished Is Nothing AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.Same(editor, finished)
        Dim tree = mApp.CodeBar.tvCodeTree
        Assert.Equal(2, tree.Nodes.Count)
        Dim tool = tree.Nodes(1).Nodes(0)
        RaiseProtected(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(tool, MouseButtons.Left, 1, 0, 0))
        Assert.Equal("T2 M6", editor.RTB1.SelectedText)
    End Sub

    <Fact>
    Public Sub NavigatorShowsTheActiveDocumentWhenItOpenedDuringAnotherBuild()
        Dim finished As New List(Of Object)
        AddHandler mApp.CodeBar.CodeFinishedProcessing, Sub(e) finished.Add(e)
        Dim folder = TempFolder()
        IO.File.WriteAllText(Path.Combine(folder, "a.nc"), "O1000" & vbLf & "T1 M6" & vbLf & "M30")
        IO.File.WriteAllText(Path.Combine(folder, "b.nc"), "O2000" & vbLf & "T5 M6" & vbLf & "T6 M6" & vbLf & "M30")
        mApp.OpenFile(Path.Combine(folder, "a.nc"))
        Dim second = mApp.OpenFile(Path.Combine(folder, "b.nc"))
        Dim until = Date.Now.AddSeconds(20)
        While Not finished.Contains(second) AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.Same(second, mApp.Document)
        Assert.Equal(2, mApp.CodeBar.tvCodeTree.Nodes(0).Nodes.Count)
    End Sub

    <Fact>
    Public Sub PlotShowsOnTheFirstClickForEachDocumentAndAfterItsWindowClosed()
        Dim first = CType(mApp.NewDocument(), frmEditor)
        first.RTB1.Text = "G01 X10 Y10"
        mApp.mnuPlot.PerformClick()
        Assert.True(first.BasicViewerIsVisible)
        CType(PrivateField(first, "mBasicViewer"), Form).Close()
        Application.DoEvents()
        Assert.False(mApp.mnuPlot.Checked)
        mApp.mnuPlot.PerformClick()
        Assert.True(first.BasicViewerIsVisible)

        Dim second = CType(mApp.NewDocument(), frmEditor)
        second.RTB1.Text = "G01 X5 Y20"
        Application.DoEvents()
        mApp.mnuPlot.PerformClick()
        Assert.True(second.BasicViewerIsVisible)
        Assert.True(mApp.mnuPlot.Checked)
    End Sub

End Class
