Public Class RichTextBoxTests

    <Fact>
    Public Sub TypingAndADocumentOperationAreUndoneAndRedoneByName()
        Dim box As New MG_RichTextBox With {.Width = 300, .Height = 200}
        Dim frm = ShowOn(box)
        Try
            Dim changes As Integer = 0
            AddHandler box.UndoRedoChanged, Sub() changes += 1
            box.Focus()
            TypeKeys(box, "G01")
            Assert.Equal("G01", box.Text)
            Assert.Equal({"Typing"}, box.UndoActions)
            TypeKeys(box, ChrW(8))
            Assert.Equal("G0", box.Text)
            Assert.Equal({"Typing", "Backspace"}, box.UndoActions)

            box.DoDocumentOperation("Renumber")
            box.AllowApply = False
            box.Text = "N10 G0"
            box.AllowApply = True
            Assert.Equal({"Typing", "Backspace", "Renumber"}, box.UndoActions)

            box.Undo()
            Assert.Equal("G0", box.Text)
            Assert.Equal({"Renumber"}, box.RedoActions)
            box.Undo(2)
            Assert.Equal("", box.Text)
            Assert.Empty(box.UndoActions)
            Assert.Equal({"Renumber", "Backspace", "Typing"}, box.RedoActions)
            box.Redo(3)
            Assert.Equal("N10 G0", box.Text)
            Assert.Equal({"Typing", "Backspace", "Renumber"}, box.UndoActions)
            Assert.True(changes > 0)

            box.SelectedText = "X1"
            Assert.Empty(box.RedoActions)
            Assert.Equal("Replace", box.UndoActions.Last())
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MaxUndoDropsTheOldestSteps()
        Dim box As New MG_RichTextBox With {.MaxUndo = 2}
        For Each word In {"A", "B", "C"}
            box.DoDocumentOperation(word)
        Next
        Assert.Equal({"B", "C"}, box.UndoActions)
        box.MaxUndo = 1
        Assert.Equal({"C"}, box.UndoActions)
    End Sub

    <Fact>
    Public Sub DocumentOperationKeepsItsSnapshotInTheUndoDataFolder()
        Dim folder = TempFolder()
        Dim box As New MG_RichTextBox With {.UndoDataFolder = folder & Path.DirectorySeparatorChar, .Text = "O1000"}
        box.DoDocumentOperation("Operate")
        Assert.Single(Directory.GetFiles(folder))
        box.AllowApply = False
        box.Text = "O2000"
        box.AllowApply = True
        box.Undo()
        Assert.Equal("O1000", box.Text)
        Assert.Empty(Directory.GetFiles(folder))
    End Sub

    <Fact>
    Public Sub LinesScrollAndLockOnARealBox()
        Dim box As New MG_RichTextBox With {.Width = 300, .Height = 120}
        Dim frm = ShowOn(box)
        Try
            box.Text = String.Join(vbLf, Enumerable.Range(1, 100).Select(Function(i) "N" & i & " X" & i))
            Assert.Equal(100, box.LineCount)
            Assert.Equal(0, box.FirstVisibleLine)
            Dim shown = box.LastVisibleLine
            Assert.InRange(shown, 2, 20)
            Assert.Equal("N3 X3".Length, box.GetLineLength(box.GetFirstCharIndexFromLine(2) + 1))
            Assert.Equal("N100 X100".Length, box.GetLineLength(box.TextLength))

            box.UnLock()
            box.Lock()
            Dim lineSixty = box.GetFirstCharIndexFromLine(60)
            box.Select(lineSixty + 1, 3)
            box.ScrollLineToCenter(60)
            box.UnLock()
            Application.DoEvents()
            Assert.InRange(box.FirstVisibleLine, 40, 60)
            Assert.InRange(60, box.FirstVisibleLine, box.LastVisibleLine)
            Assert.Equal(lineSixty + 1, box.SelectionStart)
            Assert.Equal(3, box.SelectionLength)

            box.SaveScrollAndCursor(True)
            Dim top = box.FirstVisibleLine
            box.Text = box.Text.Replace("X", "Y")
            box.RestoreScrollAndCursor()
            Assert.Equal(top, box.FirstVisibleLine)
            Assert.Equal(lineSixty + 1, box.SelectionStart)
            Assert.Equal(3, box.SelectionLength)

            Dim rangeStart, rangeEnd As Integer
            box.GetPaddedRange(rangeStart, rangeEnd, 10)
            Assert.Equal(box.GetFirstCharIndexFromLine(top - 10), rangeStart)
            Assert.Equal(box.GetFirstCharIndexFromLine(box.LastVisibleLine + 11), rangeEnd)
            Assert.False(box.IsPaddedRangeDone(rangeStart, rangeEnd))
            box.AddPaddedRange(0, box.TextLength)
            Assert.True(box.IsPaddedRangeDone(rangeStart, rangeEnd))
            box.InvalidateAllPages()
            Assert.False(box.IsPaddedRangeDone(rangeStart, rangeEnd))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ScrollingAwayFromTheCaretStaysWhereItWasScrolledTo()
        Dim box As New MG_RichTextBox With {.Width = 300, .Height = 120}
        Dim frm = ShowOn(box)
        Try
            box.Text = String.Join(vbLf, Enumerable.Range(1, 300).Select(Function(i) "N" & i))
            box.Select(0, 0)
            box.ScrollLineToCenter(150)
            Application.DoEvents()
            Assert.InRange(150, box.FirstVisibleLine, box.LastVisibleLine)

            ' Wheeled down past the caret, a save and restore around colouring keeps the view.
            Dim before = box.FirstVisibleLine
            For i = 1 To 100
                RaiseProtected(box, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, -120))
            Next
            Dim top = box.FirstVisibleLine
            Assert.True(top > before + 5)
            box.SaveScrollAndCursor(True)
            box.RestoreScrollAndCursor()
            Assert.Equal(top, box.FirstVisibleLine)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ScrollingRaisesOnVisibleTextChangedOnlyWhenEnabled()
        Dim box As New MG_RichTextBox With {.Width = 300, .Height = 120}
        Dim frm = ShowOn(box)
        Try
            box.Text = String.Join(vbLf, Enumerable.Range(1, 100).Select(Function(i) "N" & i))
            Dim raised As Integer = 0
            AddHandler box.OnVisibleTextChanged, Sub() raised += 1
            box.ScrollLineToCenter(50)
            Assert.Equal(0, raised)
            box.EnableOnVisibleTextChangedEvent = True
            box.ScrollLineToCenter(10)
            Application.DoEvents()
            Assert.True(raised > 0)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
