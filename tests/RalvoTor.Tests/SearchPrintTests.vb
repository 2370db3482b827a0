Imports System.Drawing.Printing
Imports RalvoTor

''' <summary>Find and replace, and printing, through the dialogs as the main window opens them.</summary>
Public Class SearchPrintTests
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
        frmSearchReplace.Instance().Close()
        mApp.Close()
        mApp.Dispose()
    End Sub

    Private Function OpenText(text As String) As frmEditor
        Dim file = Path.Combine(TempFolder(), "search.nc")
        IO.File.WriteAllText(file, text)
        Return CType(mApp.OpenFile(file), frmEditor)
    End Function

    ''' <summary>The dialog as Find opens it, set to search for the text in the mode.</summary>
    Private Function FindDialog(find As String, mode As clsColorScheme.MatchType, excludeComments As Boolean) As frmSearchReplace
        mApp.mnuFind.PerformClick()
        Dim dlg = frmSearchReplace.Instance()
        dlg.chkMatchCase.Checked = False
        dlg.chkMatchWholeWord.Checked = False
        dlg.chkHighlightMatch.Checked = False
        dlg.chkExcludeComments.Checked = excludeComments
        dlg.rdoSimple.Checked = mode = clsColorScheme.MatchType.Simple
        dlg.rdoWildcard.Checked = mode = clsColorScheme.MatchType.Wildcard
        dlg.rdoRegex.Checked = mode = clsColorScheme.MatchType.Regex
        CType(PrivateField(dlg, "cboFind"), ComboBox).Text = find
        Return dlg
    End Function

    Private Function FindAll(editor As frmEditor, count As Integer) As List(Of Integer)
        Dim found As New List(Of Integer)
        For i = 1 To count
            mApp.mnuFindNext.PerformClick()
            found.Add(If(editor.RTB1.SelectionLength > 0, editor.RTB1.SelectionStart, -1))
        Next
        Return found
    End Function

    <Fact>
    Public Sub FindNextWalksTheMatchesOfEachModeAndWraps()
        Dim editor = OpenText("G01 X10 (x10 note)" & vbLf & "G01 X12 X100")
        FindDialog("x10", clsColorScheme.MatchType.Simple, False)
        Assert.Equal({4, 9, 27, -1, 4}, FindAll(editor, 5))
        FindDialog("X1?", clsColorScheme.MatchType.Wildcard, False)
        Assert.Equal({4, 9, 23, 27}, FindAll(editor, 4))
        FindDialog("X1[02]\b", clsColorScheme.MatchType.Regex, False)
        Assert.Equal({4, 9, 23, -1}, FindAll(editor, 4))
        ' A mode chosen between two Find Next clicks searches anew in that mode.
        Dim dlg = FindDialog("X1[02]", clsColorScheme.MatchType.Regex, False)
        Assert.Equal({4, 9}, FindAll(editor, 2))
        dlg.rdoSimple.Checked = True
        Assert.Equal({-1}, FindAll(editor, 1))
    End Sub

    <Fact>
    Public Sub FindNextWithinASelectionWrapsToItsStartAgain()
        Dim editor = OpenText("X1 Y1" & vbLf & "X1 Y1" & vbLf & "X1 Y1" & vbLf & "X1 Y1")
        editor.RTB1.Select(editor.RTB1.GetFirstCharIndexFromLine(1), 12)
        FindDialog("X1", clsColorScheme.MatchType.Simple, False)
        Assert.Equal({6, 12, -1, 6}, FindAll(editor, 4))
    End Sub

    <Fact>
    Public Sub ExcludeCommentsSkipsAMatchInsideAComment()
        Dim editor = OpenText("G01 X10 (X10 note) ; X10" & vbLf & "X10")
        FindDialog("X10", clsColorScheme.MatchType.Simple, True)
        Assert.Equal({4, 25, -1}, FindAll(editor, 3))
    End Sub

    <Fact>
    Public Sub ReplaceAllInASelectionChangesOnlyTheSelectionAndIsOneUndoStep()
        Dim editor = OpenText("X1 Y1" & vbLf & "X1 Y1" & vbLf & "X1 Y1" & vbLf & "X1 Y1")
        editor.RTB1.Select(editor.RTB1.GetFirstCharIndexFromLine(1), 12)
        Dim dlg = FindDialog("X1", clsColorScheme.MatchType.Simple, False)
        Assert.Equal(0, CType(PrivateField(dlg, "cboScope"), ComboBox).SelectedIndex)
        CType(PrivateField(dlg, "cboReplace"), ComboBox).Text = "X2.5"
        dlg.btnReplaceAll.PerformClick()
        Assert.Equal("X1 Y1" & vbLf & "X2.5 Y1" & vbLf & "X2.5 Y1" & vbLf & "X1 Y1", editor.RTB1.Text)
        Assert.StartsWith("2 ", dlg.Status.Text)
        mApp.mnuUndo.PerformClick()
        Assert.Equal("X1 Y1" & vbLf & "X1 Y1" & vbLf & "X1 Y1" & vbLf & "X1 Y1", editor.RTB1.Text)
    End Sub

    <Fact>
    Public Sub LongDocumentLaysOutIntoNumberedWrappedLinesOverPagesAndColumns()
        Dim lines = Enumerable.Range(1, 120).Select(Function(i) "N" & i & " G01 X" & i).ToList()
        lines(4) = String.Join(" ", Enumerable.Repeat("G01 X1.2345 Y6.789", 40))
        Dim text = String.Join(vbLf, lines)
        Dim scheme As New clsColorScheme With {.DataFolder = SchemeFolder}
        Assert.True(scheme.Load("Sample"))
        Dim doc As New clsPrintDocument(scheme, text, 0, text.Length, lines.Count) With {
            .PrintLineNumbers = True, .Print2Columns = True, .HeaderText = "Part", .FooterText = "[Page] of [Pages]"}
        Using bmp As New Bitmap(10, 10), g = Graphics.FromImage(bmp)
            Dim printer = doc.Layout(g, New RectangleF(50, 50, 700, 1000))
            Dim laid = CType(PrivateField(printer, "mPrnLines"), IList).Cast(Of clsPagePrinter.PrnLine)().ToList()
            Dim numbers = laid.Select(Function(l) l.LineNumber).Where(Function(n) n > 0).ToList()
            Assert.Equal(Enumerable.Range(1, 120), numbers)
            Dim wrapped = laid.SkipWhile(Function(l) l.LineNumber <> 5).Skip(1).TakeWhile(Function(l) l.LineNumber <= 0).Count()
            Assert.True(wrapped >= 2)
            Assert.Equal({0, 1}, laid.Where(Function(l) l.Page = 1).Select(Function(l) l.Column).Distinct().OrderBy(Function(c) c))
            Assert.Equal(2, printer.TotalPages)
            Assert.Equal(1, printer.CurPage)
            Assert.True(printer.HasHeader)
            Dim column = CType(PrivateField(printer, "mColumnRectangle"), RectangleF)
            Assert.True(printer.PrintOnePage(g))
            Assert.False(printer.PrintOnePage(g))
            ' Each page keeps the column area between the header and the footer that it was laid out in.
            Dim printed = CType(PrivateField(printer, "mColumnRectangle"), RectangleF)
            Assert.Equal({column.Top, column.Bottom}, {printed.Top, printed.Bottom})
        End Using
    End Sub

    <Fact>
    Public Sub PrintDialogReplacesTheFileTagsAndRefusesTheWatermarkWhenExpired()
        Dim editor = OpenText("G00 X0" & vbLf & "M30")
        Dim dlg As frmPrint = Nothing
        CloseMessageBoxes(Sub() dlg = New frmPrint(editor))
        Try
            Assert.False(dlg.txtWatermark.Enabled)
            Assert.False(dlg.chkHeader.Enabled)
            RaiseProtected(dlg, "SetPrintDocSettings", PrivateField(dlg, "mPdoc"))
            Dim doc = CType(PrivateField(dlg, "mPdoc"), clsPrintDocument)
            Assert.StartsWith("TRIAL EXPIRED ", doc.HeaderText)
            Assert.EndsWith("search.nc", doc.HeaderText)
            Assert.DoesNotContain("[FileName]", doc.HeaderText)

            ' The preview is closed once it has printed into itself; printing then goes to the printer.
            Dim controllers As New List(Of Type)
            AddHandler doc.BeginPrint, Sub(s, e) controllers.Add(doc.PrintController.GetType())
            Dim closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick, Sub() If controllers.Count > 0 Then Application.OpenForms.OfType(Of PrintPreviewDialog)().FirstOrDefault()?.Close()
            closer.Start()
            dlg.Print(True, False)
            closer.Stop()
            dlg.Print(False, False)
            Assert.Equal(2, controllers.Count)
            Assert.Equal(GetType(StandardPrintController), controllers(1))
        Finally
            dlg.Dispose()
        End Try
    End Sub

End Class
