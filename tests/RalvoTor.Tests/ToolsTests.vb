Imports RalvoTor

''' <summary>The Tools menu's text operations on the active document, each one undo step.</summary>
Public Class ToolsTests
    Implements IDisposable

    Private ReadOnly mApp As frmApp
    Private ReadOnly mEditor As frmEditor

    Public Sub New()
        StartAsTheProgram()
        mApp = New frmApp()
        mApp.Show()
        mEditor = CType(mApp.NewDocument(), frmEditor)
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mEditor.Dirty = False
        mApp.Close()
        mApp.Dispose()
    End Sub

    <Fact>
    Public Sub UpperCaseWithTheCaretAtTheEndTakesTheWholeDocument()
        mEditor.RTB1.Text = "g1 x1" & vbLf & "g0 z5" & vbLf
        mEditor.RTB1.Select(mEditor.RTB1.TextLength, 0)
        mApp.mnuUpperCase.PerformClick()
        Assert.Equal("G1 X1" & vbLf & "G0 Z5" & vbLf, mEditor.RTB1.Text)
    End Sub

    <Fact>
    Public Sub CompareHandsAnUnsavedDocumentOverWithTheLineBreaksSaveWrites()
        Dim settings As Object = ProgramSettings()
        Dim diffProgram As String = settings.DiffProgram
        ' cp copies the document's copy over the chosen file, which then holds what a diff program gets.
        Dim chosen = Path.Combine(TempFolder(), "saved.nc")
        File.WriteAllText(chosen, "")
        settings.DiffProgram = "/bin/cp"
        ' Mono's open-file dialog: its file name box and its Open button.
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim dlg = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible)
                                  If dlg Is Nothing Then Exit Sub
                                  poll.Stop()
                                  dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = chosen
                                  dlg.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                              End Sub
        Try
            mEditor.RTB1.Text = "G1 X1" & vbLf & "M30"
            poll.Start()
            mApp.mnuCompare.PerformClick()
            Dim until = Date.Now.AddSeconds(10)
            While File.ReadAllText(chosen).Length = 0 AndAlso Date.Now < until
                Threading.Thread.Sleep(50)
            End While
            Assert.Equal("G1 X1" & vbCrLf & "M30", File.ReadAllText(chosen))
        Finally
            poll.Stop()
            settings.DiffProgram = diffProgram
        End Try
    End Sub

    ''' <summary>Runs action; when the dialog of type T opens, fill sets it up and presses its OK button.</summary>
    Private Shared Sub WithDialog(Of T As Form)(fill As Action(Of T), action As Action)
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                               Dim dlg = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                               If dlg Is Nothing OrElse Not dlg.Visible Then Exit Sub
                               poll.Stop()
                               fill(dlg)
                               dlg.AcceptButton.PerformClick()
                           End Sub
        poll.Start()
        Try
            action()
        Finally
            poll.Stop()
        End Try
    End Sub

    Private Sub AssertOneUndoStep(before As String, description As String)
        Assert.Equal(description, mEditor.RTB1.UndoActions.Last())
        mApp.mnuUndo.PerformClick()
        Assert.Equal(before, mEditor.RTB1.Text)
    End Sub

    <Fact>
    Public Sub RenumberNumbersBlocksByStartIncrementAndFormatAndSkipsMarkedBlocks()
        Dim before = "%" & vbLf & "G90" & vbLf & ":100" & vbLf & "(COMMENT)" & vbLf & "N5 G01 X1" & vbLf & "M30"
        mEditor.RTB1.Text = before
        WithDialog(Of frmRenumber)(Sub(dlg)
                                       dlg.txtAddress.Text = "N"
                                       dlg.txtStart.Text = "10"
                                       dlg.txtIncrement.Text = "5"
                                       dlg.txtFormat.Text = "000"
                                       dlg.chkExistingOnly.Checked = False
                                       dlg.chkExcludeComments.Checked = True
                                       dlg.txtSkip.Text = ":"
                                       dlg.txtMax.Text = "15"
                                       dlg.txtRestart.Text = "1"
                                       dlg.txtJumpVal.Text = "0"
                                   End Sub, Sub() mApp.mnuRenumber.PerformClick())
        Assert.Equal("%" & vbLf & "N010 G90" & vbLf & ":100" & vbLf & "(COMMENT)" & vbLf & "N015 G01 X1" & vbLf & "N001 M30", mEditor.RTB1.Text)
        AssertOneUndoStep(before, "Renumber")

        ' Existing numbers only: blocks without one keep none, and a number in a comment is not taken.
        mEditor.RTB1.Text = "G90 (N7)" & vbLf & "N5 X1" & vbLf & "N8 X2"
        WithDialog(Of frmRenumber)(Sub(dlg)
                                       dlg.txtStart.Text = "100"
                                       dlg.txtIncrement.Text = "10"
                                       dlg.txtFormat.Text = "0"
                                       dlg.txtMax.Text = "9999"
                                       dlg.chkExistingOnly.Checked = True
                                   End Sub, Sub() mApp.mnuRenumber.PerformClick())
        Assert.Equal("G90 (N7)" & vbLf & "N100 X1" & vbLf & "N110 X2", mEditor.RTB1.Text)
    End Sub

    <Fact>
    Public Sub OperateMultipliesOneAddressWithinLimits()
        Dim before = "G01 X10. Y10 (X5)" & vbLf & "X60 Z-1" & vbLf & "X.5"
        mEditor.RTB1.Text = before
        WithDialog(Of frmOperate)(Sub(dlg)
                                      dlg.txtAddress.Text = "X"
                                      dlg.cboOperator.SelectedItem = "*"
                                      dlg.txtValue.Text = "2"
                                      dlg.chkLimits.Checked = True
                                      dlg.txtLower.Text = "0.1"
                                      dlg.txtUpper.Text = "55"
                                  End Sub, Sub() mApp.mnuOperate.PerformClick())
        Assert.Equal("G01 X20. Y10 (X5)" & vbLf & "X60 Z-1" & vbLf & "X1.", mEditor.RTB1.Text)
        AssertOneUndoStep(before, "Operate")
    End Sub

    <Fact>
    Public Sub OperateRefusesDivisionByZeroBadLimitsAndUnreadableValues()
        Using dlg As New frmOperate
            dlg.Show()
            dlg.txtValue.Text = "0"
            dlg.cboOperator.SelectedItem = "/"
            Assert.Equal("Divide by zero error.", dlg.InputError())
            dlg.txtValue.Text = "2x"
            Assert.StartsWith("Unable to parse", dlg.InputError())
            dlg.txtValue.Text = "2"
            dlg.chkLimits.Checked = True
            dlg.txtLower.Text = "5"
            dlg.txtUpper.Text = "1"
            Assert.Equal("Upper limit must be greater than lower limit.", dlg.InputError())
            dlg.txtLower.Text = "-5"
            Assert.Equal("Both upper and lower limits must be on same side of 0.", dlg.InputError())
            dlg.txtLower.Text = "0"
            Assert.Equal("", dlg.InputError())
            Assert.Equal(1, CloseMessageBoxes(Sub()
                                                  dlg.txtUpper.Text = ""
                                                  dlg.btnOK.PerformClick()
                                              End Sub))
            Assert.Equal(DialogResult.None, dlg.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub SpacesRemovedAndAddedRoundTripALine()
        Dim spaced = "N10 G01 X10.5 Y-2 (A COMMENT)" & vbLf & "%"
        mEditor.RTB1.Text = spaced
        mApp.mnuRemoveSpaces.PerformClick()
        Assert.Equal("N10G01X10.5Y-2 (A COMMENT)" & vbLf & "%", mEditor.RTB1.Text)
        mApp.mnuAddSpaces.PerformClick()
        Assert.Equal(spaced, mEditor.RTB1.Text)
        Assert.Equal({"Remove Spaces", "Add Spaces"}, mEditor.RTB1.UndoActions.Skip(1))
        AssertOneUndoStep("N10G01X10.5Y-2 (A COMMENT)" & vbLf & "%", "Add Spaces")
    End Sub

    <Fact>
    Public Sub JunkFilterRemovesControlCharacters()
        Dim before = "G01" & ChrW(1) & " X1" & vbLf & ChrW(&H1B) & "M30"
        mEditor.RTB1.Text = before
        mApp.mnuJunkFilter.PerformClick()
        Assert.Equal("G01 X1" & vbLf & "M30", mEditor.RTB1.Text)
        AssertOneUndoStep(before, "Filter Junk Data")
    End Sub

End Class
