Imports RalvoTor

''' <summary>The sample plug-in and the macros, reached from the main window's menus.</summary>
Public Class PlugInMacroTests
    Implements IDisposable

    Private ReadOnly mApp As frmApp
    Private ReadOnly mSettings As Object = ProgramSettings()
    Private ReadOnly mAllowPlugIns As Boolean = mSettings.AllowPlugIns

    Public Sub New()
        StartAsTheProgram()
        ' The sample plug-in is copied next to the tests at build time, as it is next to the program.
        PlugInsFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PlugIns") & Path.DirectorySeparatorChar
        ScriptFolder = TempFolder() & Path.DirectorySeparatorChar
        File.WriteAllText(ScriptFolder & "Main.vbs",
            "Sub Upper()" & vbLf & "  Application.SelText = UCase(Application.SelText)" & vbLf & "End Sub" & vbLf &
            "Sub Fails()" & vbLf & "  Err.Raise(5)" & vbLf & "End Sub")
        mSettings.AllowPlugIns = True
        mApp = New frmApp()
        mApp.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mSettings.AllowPlugIns = mAllowPlugIns
        For Each editor As frmEditor In mApp.MdiChildren.OfType(Of frmEditor)()
            editor.Dirty = False
        Next
        mApp.Close()
        mApp.Dispose()
    End Sub

    <Fact>
    Public Sub SamplePlugInGetsAMenuItemAndInsertsItsCodeAtTheCaret()
        Dim editor = CType(mApp.NewDocument(), frmEditor)
        editor.RTB1.Text = "M30"
        editor.RTB1.Select(0, 0)
        Dim item = mApp.mnuPlugIns.DropDownItems.OfType(Of ToolStripMenuItem).Single()
        Assert.True(mApp.mnuPlugIns.Enabled)
        Assert.Equal("MyPlugIn", item.Text)
        Assert.Equal(Keys.F12, item.ShortcutKeys)

        item.PerformClick()
        Application.DoEvents()
        Dim plugInForm = Application.OpenForms.Cast(Of Form).Single(Function(f) f.GetType().Name = "MyForm")
        Try
            CType(PrivateField(plugInForm, "btnGenerate"), Button).PerformClick()
            Application.DoEvents()
            Assert.StartsWith("G0 X-5.0 Y3", editor.RTB1.Text)
            Assert.EndsWith("G0 Z2.0" & vbLf & "M30", editor.RTB1.Text)
            Assert.DoesNotContain(vbCr, editor.RTB1.Text)
            Assert.True(editor.Dirty)
            Assert.Equal({"Replace", "PlugIn operation"}, editor.RTB1.UndoActions)

            ' Channel, channel with sides and face cycle write "." decimals on a comma locale too.
            Dim culture = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Try
                CType(PrivateField(plugInForm, "txtWidth"), TextBox).Text = "7"
                CType(PrivateField(plugInForm, "txtHeight"), TextBox).Text = "7"
                For Each tool In {"8", "7", "2"}
                    CType(PrivateField(plugInForm, "txtTool"), TextBox).Text = tool
                    editor.RTB1.Text = ""
                    CType(PrivateField(plugInForm, "btnGenerate"), Button).PerformClick()
                    Assert.Contains("3.5", editor.RTB1.Text)
                    Assert.DoesNotContain(",", editor.RTB1.Text)
                Next
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = culture
            End Try
        Finally
            plugInForm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MacroProceduresRunOnTheActiveDocumentAndErrorsAreShown()
        Dim editor = CType(mApp.NewDocument(), frmEditor)
        editor.RTB1.Text = "g01 x10"
        editor.RTB1.Select(4, 3)
        Assert.True(mApp.mnuMacro.Enabled)
        Dim names = mApp.mnuMacroProccs.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)
        Assert.Equal({"Upper", "Fails"}, names)

        mApp.mnuMacroProccs.DropDownItems(0).PerformClick()
        Assert.Equal("g01 X10", editor.RTB1.Text)
        Assert.Equal(1, CloseMessageBoxes(Sub() mApp.mnuMacroProccs.DropDownItems(1).PerformClick()))
        Assert.Equal("g01 X10", editor.RTB1.Text)
    End Sub

    <Fact>
    Public Sub MacroBRefreshLoadsTheActiveDocumentAndABlockSelectsItsLineThere()
        Dim editor = CType(mApp.NewDocument(), frmEditor)
        editor.RTB1.Text = "#100=1" & vbLf & "G01 X#100"
        mApp.mnuMacroParser.PerformClick()
        Dim debugger = mApp.CodeBar.MG_MacroB
        CType(PrivateField(debugger, "btnRefresh"), Button).PerformClick()
        Dim tree = CType(PrivateField(debugger, "tvParse"), TreeView)
        Dim program = tree.Nodes.Cast(Of TreeNode).Single()
        Assert.Equal({"#100=1", "G01 X#100"}, program.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' Another document is active when the block is picked: the block's own document is selected.
        Dim other = CType(mApp.NewDocument(), frmEditor)
        other.RTB1.Text = "G00 X0 Y0 Z0 (another program)"
        Application.DoEvents()
        tree.SelectedNode = program.Nodes(1)
        Assert.Same(editor, mApp.Document)
        Assert.Equal("G01 X#100", editor.RTB1.SelectedText)
        Assert.Equal(0, other.RTB1.SelectionLength)
    End Sub

End Class