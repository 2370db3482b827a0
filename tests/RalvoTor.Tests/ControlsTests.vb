Imports RalvoTor

Public Class UndoRedoListTests

    <Fact>
    Public Sub NewestActionComesFirstAndRangeClickReportsItsIndex()
        Dim button As New MG_UndoRedoList()
        Dim strip As New ToolStrip()
        strip.Items.Add(button)
        Dim frm = ShowOn(strip)
        Try
            Assert.False(button.Enabled)
            button.AddItem("Typing")
            button.AddItem("Paste")
            button.AddItem("Cut")
            Assert.True(button.Enabled)
            Assert.Equal("Cut", button.ToolTipText)

            Dim reported As Integer = -2
            AddHandler button.ListRangeClicked, Sub(idx) reported = idx
            button.ShowDropDown()
            Application.DoEvents()
            Dim list = CType(PrivateField(button, "mListBox"), ListBox)
            Assert.Equal({"Cut", "Paste", "Typing"}, list.Items.Cast(Of String)())
            Assert.Equal(list.Size, button.DropDownItems(0).Size)
            Dim rowTwo = list.GetItemRectangle(1)
            RaiseProtected(list, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, rowTwo.X + 2, rowTwo.Y + 2, 0))
            Assert.Equal(1, reported)
            Assert.Equal(2, list.SelectedItems.Count)
            button.HideDropDown()

            button.RemoveLast()
            Assert.Equal("Paste", button.ToolTipText)
            button.ClearList()
            Assert.False(button.Enabled)
            button.RemoveLast()
        Finally
            frm.Close()
        End Try
    End Sub

End Class

Public Class NumberGutterTests

    <Fact>
    Public Sub NumbersTheVisibleLinesAndMarksABookmark()
        Dim box As New MG_RichTextBox With {.Left = 40, .Width = 400, .Height = 200}
        box.Text = String.Join(vbLf, Enumerable.Range(1, 40).Select(Function(i) "N" & i & " G01 X" & i))
        Dim gutter As New MG_NumberGutter With {.Height = 200, .BookmarkColor = Color.Red}
        Dim frm = ShowOn(gutter, box)
        Try
            gutter.Bookmarks.AddRange({1, 3, 10})
            gutter.LineCount = box.Lines.Length
            gutter.BuildGutterList(box, 0, 10)
            Dim lines = CType(PrivateField(gutter, "mLinesToDraw"), IList)
            Dim numbers As New List(Of Long)
            Dim marked As New List(Of Long)
            For Each entry In lines
                Dim ln = CLng(PrivateField(entry, "ln"))
                numbers.Add(ln)
                If CBool(PrivateField(entry, "bookmark")) Then marked.Add(ln)
            Next
            Assert.Equal(CLng(1), numbers(0))
            Assert.Equal(Enumerable.Range(1, 40).Select(Function(i) CLng(i)), numbers)
            Assert.Equal({CLng(1), CLng(3), CLng(10)}, marked)
            Assert.True(gutter.Width > 0)

            box.Text = "G01 X1"
            gutter.LineCount = 1
            gutter.BuildGutterList(box, 0, 0)
            Assert.Equal(1, CType(PrivateField(gutter, "mLinesToDraw"), IList).Count)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
