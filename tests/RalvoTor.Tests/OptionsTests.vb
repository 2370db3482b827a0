Imports RalvoTor

''' <summary>Tools > Options, with the main window's shortcuts, tab by tab.</summary>
Public Class OptionsTests
    Implements IDisposable

    Private ReadOnly mApp As frmApp
    Private ReadOnly mOptions As frmSetup

    Public Sub New()
        StartAsTheProgram()
        IO.File.Copy(Path.Combine(SchemeFolder, "Sample.xml"), Path.Combine(SchemeFolder, "TestOptions.xml"), True)
        IO.File.Copy(Path.Combine(NavigatorSettingsFolder, "Mill.xml"), Path.Combine(NavigatorSettingsFolder, "TestOptions.xml"), True)
        mApp = New frmApp()
        mApp.Show()
        mOptions = New frmSetup(CType(PrivateField(mApp, "mShortcuts"), clsShortcuts))
        mOptions.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not mOptions.IsDisposed Then CloseMessageBoxes(Sub() mOptions.Close())
        mApp.Close()
        For Each f In {Path.Combine(SchemeFolder, "TestOptions.xml"), Path.Combine(NavigatorSettingsFolder, "TestOptions.xml")}
            If IO.File.Exists(f) Then IO.File.Delete(f)
        Next
    End Sub

    <Fact>
    Public Sub SchemeEditIsSavedAndReloadedAndNewSchemesAreRefusedWhenExpired()
        mOptions.tabsSettings.SelectedTab = mOptions.TabSchemes
        mOptions.cboScheme.SelectedIndex = mOptions.cboScheme.FindStringExact("TestOptions")
        Application.DoEvents()
        Dim xNode = mOptions.tvCodes.Nodes("Standard").Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "X Positions")
        mOptions.tvCodes.SelectedNode = xNode
        mOptions.cboColor.SelectedColor = Color.Teal
        mOptions.tsbSaveScheme.PerformClick()
        Dim reloaded As New clsColorScheme With {.DataFolder = SchemeFolder}
        Assert.True(reloaded.Load("TestOptions"))
        Assert.Equal(Color.Teal.ToArgb(), reloaded.Settings.First(Function(s) s.Name = "X").Color.ToArgb())

        Dim before = Directory.GetFiles(SchemeFolder, "*.xml").Length
        Assert.Equal(1, CloseMessageBoxes(Sub() mOptions.tsbNewScheme.PerformClick()))
        Assert.Equal(1, CloseMessageBoxes(Sub() mOptions.tsbCopyScheme.PerformClick()))
        Assert.Equal(before, Directory.GetFiles(SchemeFolder, "*.xml").Length)
    End Sub

    <Fact>
    Public Sub CustomEntryAddedFromItsGroupAndApplyToAllLeaveOtherEntriesAndAnOddSizeAlone()
        mOptions.tabsSettings.SelectedTab = mOptions.TabSchemes
        mOptions.cboScheme.SelectedIndex = mOptions.cboScheme.FindStringExact("TestOptions")
        Application.DoEvents()
        Dim background = mOptions.tvCodes.Nodes("General").Nodes(0)
        Dim backgroundSetting = CType(background.Tag, clsOneSetting)
        Dim description = backgroundSetting.Description
        Dim custom = mOptions.tvCodes.Nodes("Custom")
        Dim customCount = custom.Nodes.Count
        mOptions.tvCodes.SelectedNode = custom
        mOptions.btnAddCustom.PerformClick()
        Assert.Equal(customCount + 1, custom.Nodes.Count)
        mOptions.cboSize.Text = "big"
        mOptions.tvCodes.SelectedNode = background
        Assert.Equal(description, backgroundSetting.Description)
        Assert.Equal(10, CType(custom.Nodes(customCount).Tag, clsOneSetting).Font.Size)

        mOptions.tvCodes.SelectedNode = custom.Nodes(0)
        ' As a Ctrl+click on the group adds it to the selection.
        mOptions.tvCodes.SelectedNodes.Add(custom)
        RaiseProtected(mOptions.tvCodes, "raiseMultiSelect", 2)
        mOptions.cboColor.SelectedColor = Color.Teal
        mOptions.btnApplyToAll.PerformClick()
        Assert.Equal(Color.Teal.ToArgb(), CType(custom.Nodes(0).Tag, clsOneSetting).Color.ToArgb())
    End Sub

    <Fact>
    Public Sub NavigatorNodeIsAddedAndSaved()
        mOptions.tabsSettings.SelectedTab = mOptions.TabCodeNavigator
        mOptions.cboCodeNavigatorNames.SelectedIndex = mOptions.cboCodeNavigatorNames.FindStringExact("TestOptions")
        Application.DoEvents()
        mOptions.txtNavNodeName.Text = "Drill cycle"
        mOptions.txtNavRegExMatch.Text = "G8[1-3].*"
        mOptions.tvNavAvailableImages.SelectedNode = mOptions.tvNavAvailableImages.Nodes("Tool")
        mOptions.btnNavAddNode.PerformClick()
        mOptions.tsbSaveCodeNavigator.PerformClick()
        Dim saved As New SavableTreeView()
        saved.LoadTreeViewFromXML(Path.Combine(NavigatorSettingsFolder, "TestOptions.xml"))
        Dim added = saved.Nodes.Cast(Of TreeNode).Last()
        Assert.Equal("Drill cycle", added.Text)
        Assert.Equal("G8[1-3].*", added.Tag)
        Assert.Equal("Tool", added.ImageKey)
    End Sub

    <Fact>
    Public Sub SendToEntriesAreAddedMovedDeletedAndRunFromTheFileMenu()
        mOptions.tabsSettings.SelectedTab = mOptions.TabSendTo
        While mOptions.lstSendTo.Items.Count > 0
            mOptions.lstSendTo.SelectedIndex = 0
            mOptions.tsbDeleteSendTo.PerformClick()
        End While
        Dim marker = Path.Combine(TempFolder(), "sent")
        For Each title In {"Viewer", "Marker"}
            mOptions.txtTitle.Text = title
            mOptions.txtExePath.Text = "/usr/bin/touch"
            mOptions.txtParameters.Text = If(title = "Marker", marker, "")
            mOptions.tsbNewSendTo.PerformClick()
        Next
        Assert.Equal({"Viewer", "Marker"}, mOptions.lstSendTo.Items.Cast(Of String))
        mOptions.lstSendTo.SelectedIndex = 1
        mOptions.cmdUp.PerformClick()
        Assert.Equal({"Marker", "Viewer"}, mOptions.lstSendTo.Items.Cast(Of String))
        mOptions.lstSendTo.SelectedIndex = 1
        mOptions.tsbDeleteSendTo.PerformClick()
        Assert.Equal({"Marker"}, mOptions.lstSendTo.Items.Cast(Of String))
        CloseMessageBoxes(Sub() mOptions.Close())

        RaiseProtected(mApp, "ApplySettings")
        Assert.Equal({"Marker"}, mApp.mnuSendTo.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Dim file = Path.Combine(TempFolder(), "send.nc")
        IO.File.WriteAllText(file, "M30")
        mApp.OpenFile(file)
        mApp.mnuSendTo.DropDownItems(0).PerformClick()
        Dim until = Date.Now.AddSeconds(10)
        While Not IO.File.Exists(marker) AndAlso Date.Now < until
            Threading.Thread.Sleep(50)
        End While
        Assert.True(IO.File.Exists(marker))
    End Sub

    <Fact>
    Public Sub ShortcutIsAssignedRefusedWhenTakenSavedAndApplied()
        mOptions.tabsSettings.SelectedTab = mOptions.TabKeyboard
        Dim fileNode = mOptions.tvShortcuts.Nodes(0).Nodes("File")
        mOptions.tvShortcuts.SelectedNode = fileNode.Nodes("Open")
        RaiseProtected(mOptions.txtShortcutKeys, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.N))
        Assert.Equal("New", mOptions.txtShortcutAlreadyAssigned.Text)
        Assert.Equal("", mOptions.txtShortcutKeys.Text)
        RaiseProtected(mOptions.txtShortcutKeys, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(mOptions.DirtyMenus)
        RaiseProtected(mOptions.txtShortcutKeys, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.F7))
        Assert.Equal("Ctrl+Shift+F7", mOptions.txtShortcutKeys.Text)
        mOptions.tsbSaveMenu.PerformClick()
        Assert.False(mOptions.DirtyMenus)
        CloseMessageBoxes(Sub() mOptions.Close())

        RaiseProtected(mApp, "ApplySettings")
        Assert.Equal(Keys.Control Or Keys.Shift Or Keys.F7, mApp.mnuOpen.ShortcutKeys)
        Dim shortcuts = CType(PrivateField(mApp, "mShortcuts"), clsShortcuts)
        Assert.True(shortcuts.RestoreBackupFile())
        shortcuts.LoadShortcuts()
        shortcuts.ApplyTo(mApp.MDImenu.Items)
        Assert.Equal(Keys.Control Or Keys.O, mApp.mnuOpen.ShortcutKeys)
    End Sub

End Class
