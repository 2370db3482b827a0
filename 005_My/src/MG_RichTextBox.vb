Imports System.ComponentModel
Imports System.IO

''' <summary>
''' The editor's RichTextBox: drawing lock, scroll and caret memory, visible line range, a box
''' around one line, padded visible ranges, and its own undo/redo list whose steps are named by
''' the action that made them.
''' </summary>
Public Class MG_RichTextBox
    Inherits RichTextBox

    Private Const WM_PAINT As Integer = &HF

    ''' <summary>Raised when other text scrolls into view, after OnVisibleTextChangedDelay ms.</summary>
    Public Event OnVisibleTextChanged()
    ''' <summary>Raised OnIdleDelay ms after the last text change.</summary>
    Public Event OnIdle()
    ''' <summary>Raised whenever the undo or redo list changes.</summary>
    Public Event UndoRedoChanged()

    ''' <summary>One undo or redo step: the text and selection before it, under the action's name.</summary>
    Private Class UndoStep
        Public Action As String
        Public Text As String
        Public DataFile As String
        Public SelStart As Integer
        Public SelLength As Integer
    End Class

    Private ReadOnly mUndo As New List(Of UndoStep)
    Private ReadOnly mRedo As New List(Of UndoStep)
    Private mPrevText As String = ""
    Private mPrevSelStart As Integer
    Private mPrevSelLength As Integer
    Private mPendingAction As String
    Private mPendingRecorded As Boolean
    Private mMergeOpen As Boolean
    Private mRestoring As Boolean
    Private mMaxUndo As Integer = 1000
    Private mUndoDataFolder As String = Path.Combine(Application.StartupPath, "UndoData") & Path.DirectorySeparatorChar

    Private mLockCount As Integer
    Private mSelectionMovedWhileLocked As Boolean
    Private mSavedTopChar As Integer
    Private mSavedSelStart As Integer
    Private mSavedSelLength As Integer
    Private mLineCount As Integer = 1
    Private mBoxLine As Integer
    Private mLastTopLine As Integer = -1
    Private ReadOnly mPaddedRanges As New List(Of Point)
    Private WithEvents mVisibleTimer As New Timer
    Private WithEvents mIdleTimer As New Timer

    Public Sub New()
        MyBase.New()
        LineCountDirty = True
        ' Mono drops the formatting of text that was set before the handle existed, for example
        ' in a tab page not shown yet, so the handle is made at once.
        CreateHandle()
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyClass.New()
        container.Add(Me)
    End Sub

#Region "Properties"

    ''' <summary>While True, text changes are recorded as undo steps.</summary>
    <DefaultValue(True)>
    Public Property AllowApply As Boolean = True

    Public Property EnableOnVisibleTextChangedEvent As Boolean
    Public Property OnVisibleTextChangedDelay As Integer
    Public Property OnIdleDelay As Integer
    Public Property LineCountDirty As Boolean
    Public Property TextRangeBoxColor As Color = SystemColors.Highlight

    Public Property MaxUndo As Integer
        Get
            Return mMaxUndo
        End Get
        Set(value As Integer)
            mMaxUndo = Math.Max(value, 1)
            TrimUndo()
        End Set
    End Property

    ''' <summary>Folder for whole-document undo data; when it does not exist they stay in memory.</summary>
    Public Property UndoDataFolder As String
        Get
            Return mUndoDataFolder
        End Get
        Set(value As String)
            mUndoDataFolder = value
        End Set
    End Property

    Public ReadOnly Property LineCount As Integer
        Get
            If LineCountDirty Then
                mLineCount = GetLineFromCharIndex(TextLength) + 1
                LineCountDirty = False
            End If
            Return mLineCount
        End Get
    End Property

    ''' <summary>0-based index of the top visible line.</summary>
    Public ReadOnly Property FirstVisibleLine As Integer
        Get
            Return GetLineFromCharIndex(GetCharIndexFromPosition(New Point(1, 1)))
        End Get
    End Property

    ''' <summary>0-based index of the bottom visible line.</summary>
    Public ReadOnly Property LastVisibleLine As Integer
        Get
            Return GetLineFromCharIndex(GetCharIndexFromPosition(New Point(1, Math.Max(ClientSize.Height - 2, 1))))
        End Get
    End Property

    ''' <summary>The undo steps' action names, oldest first; the last is undone next.</summary>
    Public ReadOnly Property UndoActions As String()
        Get
            Return mUndo.Select(Function(s) s.Action).ToArray()
        End Get
    End Property

    ''' <summary>The redo steps' action names, oldest first; the last is redone next.</summary>
    Public ReadOnly Property RedoActions As String()
        Get
            Return mRedo.Select(Function(s) s.Action).ToArray()
        End Get
    End Property

#End Region

#Region "Drawing lock, scroll and caret"

    ''' <summary>The text; CR LF line breaks put in become LF, as the box keeps them.</summary>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value?.Replace(vbCrLf, vbLf)
        End Set
    End Property

    ''' <summary>The selected text; CR LF line breaks put in become LF, as the box keeps them.</summary>
    Public Overrides Property SelectedText As String
        Get
            Return MyBase.SelectedText
        End Get
        Set(ByVal value As String)
            MyBase.SelectedText = value?.Replace(vbCrLf, vbLf)
        End Set
    End Property

    ''' <summary>The number of characters selected; Mono's own count takes each line break as two.</summary>
    Public Overrides Property SelectionLength As Integer
        Get
            If MyBase.SelectionLength = 0 Then Return 0
            Return SelectedText.Length
        End Get
        Set(ByVal value As Integer)
            MyBase.SelectionLength = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the range with one SelectionChanged once start and length are both set; Mono raises
    ''' it when the start moves, before the length is applied.
    ''' </summary>
    Public Shadows Sub [Select](ByVal start As Integer, ByVal length As Integer)
        Lock()
        MyBase.Select(start, length)
        UnLock()
    End Sub

    ''' <summary>Selects the whole text; Mono's own selects nothing while the caret is at the end.</summary>
    Public Shadows Sub SelectAll()
        [Select](0, TextLength)
    End Sub

    ''' <summary>The first character of the line that holds the selection's start, as Windows answers it; Mono takes the caret at its end.</summary>
    Public Shadows Function GetFirstCharIndexOfCurrentLine() As Integer
        Return GetFirstCharIndexFromLine(GetLineFromCharIndex(SelectionStart))
    End Function

    ''' <summary>Freezes the box: no painting and no SelectionChanged until UnLock.</summary>
    Public Sub Lock()
        mLockCount += 1
    End Sub

    ''' <summary>
    ''' Ends a Lock and repaints, with one SelectionChanged if the selection moved meanwhile; does
    ''' nothing when the box is not locked.
    ''' </summary>
    Public Sub UnLock()
        If mLockCount = 0 Then Exit Sub
        mLockCount -= 1
        If mLockCount > 0 Then Exit Sub
        Invalidate()
        If mSelectionMovedWhileLocked Then
            mSelectionMovedWhileLocked = False
            OnSelectionChanged(EventArgs.Empty)
        End If
    End Sub

    Public Sub SaveScroll()
        mSavedTopChar = GetFirstCharIndexFromLine(FirstVisibleLine)
    End Sub

    ''' <summary>Scrolls back to the saved top line; the caret moves to its start.</summary>
    Public Sub RestoreScroll()
        ScrollToTopLine(GetLineFromCharIndex(Math.Min(mSavedTopChar, TextLength)))
    End Sub

    ''' <summary>Saves the scroll position and the caret, with the selection when keepSelection is set.</summary>
    Public Sub SaveScrollAndCursor(ByVal keepSelection As Boolean)
        SaveScroll()
        mSavedSelStart = SelectionStart
        mSavedSelLength = If(keepSelection, SelectionLength, 0)
    End Sub

    Public Sub RestoreScrollAndCursor()
        RestoreScroll()
        Dim start As Integer = Math.Min(mSavedSelStart, TextLength)
        SelectInView(start, Math.Min(mSavedSelLength, TextLength - start))
    End Sub

    ''' <summary>Scrolls so that the line (0-based) stands in the middle of the box; the selection stays when in view.</summary>
    Public Sub ScrollLineToCenter(ByVal line As Integer)
        Dim selStart As Integer = SelectionStart
        Dim selLength As Integer = SelectionLength
        Dim visibleLines As Integer = Math.Max(ClientSize.Height \ Math.Max(Font.Height, 1), 1)
        ScrollToTopLine(Math.Max(line - visibleLines \ 2, 0))
        SelectInView(selStart, selLength)
    End Sub

    ''' <summary>
    ''' Selects the range when its start is in view. Mono scrolls back to a caret put outside the
    ''' view, so otherwise the caret stays on the top line where scrolling left it.
    ''' </summary>
    Private Sub SelectInView(ByVal start As Integer, ByVal length As Integer)
        Dim line As Integer = GetLineFromCharIndex(start)
        If line >= FirstVisibleLine AndAlso line <= LastVisibleLine Then [Select](start, length)
    End Sub

    ''' <summary>Draws a box in TextRangeBoxColor around a line (1-based); 0 removes it.</summary>
    Public Sub HighlightLineWithRectangle(ByVal line As Integer)
        mBoxLine = line
        Invalidate()
    End Sub

    ''' <summary>Scrolls the line (0-based) to the top by moving the caret to the end and back to it.</summary>
    Private Sub ScrollToTopLine(ByVal line As Integer)
        Lock()
        Try
            [Select](TextLength, 0)
            ScrollToCaret()
            [Select](Math.Max(GetFirstCharIndexFromLine(Math.Min(line, LineCount - 1)), 0), 0)
            ScrollToCaret()
        Finally
            UnLock()
        End Try
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_PAINT AndAlso mLockCount > 0 Then
            ' Painting waits for UnLock, which invalidates the box.
            MyBase.DefWndProc(m)
            Exit Sub
        End If
        MyBase.WndProc(m)
        If m.Msg = WM_PAINT AndAlso mBoxLine > 0 AndAlso mBoxLine <= LineCount Then DrawLineBox()
    End Sub

    Private Sub DrawLineBox()
        Dim first As Integer = GetFirstCharIndexFromLine(mBoxLine - 1)
        Dim top As Integer = GetPositionFromCharIndex(first).Y
        Dim bottom As Integer = If(mBoxLine < LineCount, GetPositionFromCharIndex(GetFirstCharIndexFromLine(mBoxLine)).Y, top + Font.Height)
        If bottom <= top Then bottom = top + Font.Height
        Using g As Graphics = CreateGraphics(), pen As New Pen(TextRangeBoxColor)
            g.DrawRectangle(pen, 1, top, ClientSize.Width - 3, bottom - top - 1)
        End Using
    End Sub

#End Region

#Region "Visible ranges"

    ''' <summary>Marks a character range as processed (coloured).</summary>
    Public Sub AddPaddedRange(ByVal start As Integer, ByVal length As Integer)
        mPaddedRanges.Add(New Point(start, start + length))
    End Sub

    ''' <summary>True when the character range lies inside one range marked by AddPaddedRange.</summary>
    Public Function IsPaddedRangeDone(ByVal rangeStart As Integer, ByVal rangeEnd As Integer) As Boolean
        Return mPaddedRanges.Any(Function(r) r.X <= rangeStart AndAlso r.Y >= rangeEnd)
    End Function

    ''' <summary>Forgets every processed range.</summary>
    Public Sub InvalidateAllPages()
        mPaddedRanges.Clear()
    End Sub

    ''' <summary>The character range of the visible lines, widened by padding lines on each side.</summary>
    Public Sub GetPaddedRange(ByRef rangeStart As Integer, ByRef rangeEnd As Integer, ByVal padding As Integer)
        rangeStart = GetFirstCharIndexFromLine(Math.Max(FirstVisibleLine - padding, 0))
        Dim lastLine As Integer = LastVisibleLine + padding + 1
        rangeEnd = If(lastLine >= LineCount, TextLength, GetFirstCharIndexFromLine(lastLine))
    End Sub

    ''' <summary>The position of a character; Point.Empty for an index outside the text.</summary>
    Public Overrides Function GetPositionFromCharIndex(ByVal index As Integer) As Point
        If index < 0 OrElse index > TextLength Then Return Point.Empty
        Return MyBase.GetPositionFromCharIndex(index)
    End Function

    ''' <summary>Length of the line holding charIndex, without its line break.</summary>
    Public Function GetLineLength(ByVal charIndex As Integer) As Integer
        Dim line As Integer = GetLineFromCharIndex(charIndex)
        Dim first As Integer = GetFirstCharIndexFromLine(line)
        Dim nextLine As Integer = GetFirstCharIndexFromLine(line + 1)
        Return If(nextLine < 0, TextLength, nextLine - 1) - first
    End Function

    Private Sub CheckVisibleText()
        Dim top As Integer = FirstVisibleLine
        If top = mLastTopLine Then Exit Sub
        mLastTopLine = top
        If Not EnableOnVisibleTextChangedEvent Then Exit Sub
        If OnVisibleTextChangedDelay > 0 Then
            mVisibleTimer.Stop()
            mVisibleTimer.Interval = OnVisibleTextChangedDelay
            mVisibleTimer.Start()
        Else
            RaiseEvent OnVisibleTextChanged()
        End If
    End Sub

    Private Sub mVisibleTimer_Tick(sender As Object, e As EventArgs) Handles mVisibleTimer.Tick
        mVisibleTimer.Stop()
        RaiseEvent OnVisibleTextChanged()
    End Sub

    Private Sub mIdleTimer_Tick(sender As Object, e As EventArgs) Handles mIdleTimer.Tick
        mIdleTimer.Stop()
        RaiseEvent OnIdle()
    End Sub

    Protected Overrides Sub OnVScroll(e As EventArgs)
        MyBase.OnVScroll(e)
        CheckVisibleText()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        mLastTopLine = -1
        CheckVisibleText()
    End Sub

#End Region

#Region "Undo and redo"

    ''' <summary>Records the whole document as one undo step, before a bulk change.</summary>
    Public Sub DoDocumentOperation(ByVal description As String)
        mMergeOpen = False
        Dim docStep As UndoStep = Snapshot(If(String.IsNullOrEmpty(description), My.Resources.msgOperation, description), Text, SelectionStart, SelectionLength)
        If Directory.Exists(mUndoDataFolder) Then
            docStep.DataFile = Path.Combine(mUndoDataFolder, Guid.NewGuid().ToString("N") & ".txt")
            File.WriteAllText(docStep.DataFile, docStep.Text)
            docStep.Text = Nothing
        End If
        PushUndo(docStep)
    End Sub

    ''' <summary>Undoes the newest steps, one by default.</summary>
    Public Shadows Sub Undo(Optional ByVal steps As Integer = 1)
        MoveSteps(mUndo, mRedo, steps)
    End Sub

    ''' <summary>Redoes the newest undone steps, one by default.</summary>
    Public Shadows Sub Redo(Optional ByVal steps As Integer = 1)
        MoveSteps(mRedo, mUndo, steps)
    End Sub

    Public Shadows Sub ClearUndo()
        For Each oldStep In mUndo.Concat(mRedo)
            DeleteData(oldStep)
        Next
        mUndo.Clear()
        mRedo.Clear()
        mMergeOpen = False
        RaiseEvent UndoRedoChanged()
    End Sub

    Public Shadows Sub Cut()
        SetPending(My.Resources.msgCut)
        MyBase.Cut()
        SetPending(Nothing)
    End Sub

    Public Shadows Sub Paste()
        SetPending(My.Resources.msgPaste)
        MyBase.Paste()
        SetPending(Nothing)
    End Sub

    ''' <summary>Names the action that the next text changes belong to; Nothing ends it.</summary>
    Private Sub SetPending(ByVal action As String)
        If action = mPendingAction AndAlso action IsNot Nothing Then Exit Sub
        mPendingAction = action
        mPendingRecorded = False
    End Sub

    Private Sub MoveSteps(ByVal source As List(Of UndoStep), ByVal target As List(Of UndoStep), ByVal steps As Integer)
        If source.Count = 0 Then Exit Sub
        mMergeOpen = False
        Dim restore As UndoStep = Nothing
        Dim current As UndoStep = Snapshot(Nothing, Text, SelectionStart, SelectionLength)
        For i As Integer = 1 To Math.Min(steps, source.Count)
            If restore IsNot Nothing Then
                current = Snapshot(Nothing, StepText(restore), restore.SelStart, restore.SelLength)
                DeleteData(restore)
            End If
            restore = source(source.Count - 1)
            source.RemoveAt(source.Count - 1)
            current.Action = restore.Action
            target.Add(current)
        Next
        mRestoring = True
        Try
            Text = StepText(restore)
            [Select](Math.Min(restore.SelStart, TextLength), restore.SelLength)
            ScrollToCaret()
        Finally
            mRestoring = False
        End Try
        DeleteData(restore)
        RememberState()
        RaiseEvent UndoRedoChanged()
    End Sub

    Private Function Snapshot(ByVal action As String, ByVal txt As String, ByVal selStart As Integer, ByVal selLength As Integer) As UndoStep
        Return New UndoStep With {.Action = action, .Text = txt, .SelStart = selStart, .SelLength = selLength}
    End Function

    Private Function StepText(ByVal s As UndoStep) As String
        If s.DataFile IsNot Nothing Then Return File.ReadAllText(s.DataFile)
        Return s.Text
    End Function

    Private Sub DeleteData(ByVal s As UndoStep)
        If s.DataFile IsNot Nothing AndAlso File.Exists(s.DataFile) Then File.Delete(s.DataFile)
    End Sub

    Private Sub PushUndo(ByVal newStep As UndoStep)
        For Each oldStep In mRedo
            DeleteData(oldStep)
        Next
        mRedo.Clear()
        mUndo.Add(newStep)
        TrimUndo()
        RaiseEvent UndoRedoChanged()
    End Sub

    Private Sub TrimUndo()
        While mUndo.Count > mMaxUndo
            DeleteData(mUndo(0))
            mUndo.RemoveAt(0)
        End While
    End Sub

    Private Sub RememberState()
        mPrevText = Text
        mPrevSelStart = SelectionStart
        mPrevSelLength = SelectionLength
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        LineCountDirty = True
        If Text <> mPrevText Then
            ' One key press, cut, paste or drop may change the text several times: it is one step.
            If AllowApply AndAlso Not mRestoring AndAlso Not mPendingRecorded Then
                Dim action As String = If(mPendingAction, My.Resources.msgReplace)
                Dim merges As Boolean = mMergeOpen AndAlso mUndo.Count > 0 AndAlso mUndo(mUndo.Count - 1).Action = action
                If Not merges Then PushUndo(Snapshot(action, mPrevText, mPrevSelStart, mPrevSelLength))
                mMergeOpen = action = My.Resources.msgTyping OrElse action = My.Resources.msgBackspace OrElse action = My.Resources.msgDelete
                mPendingRecorded = mPendingAction IsNot Nothing
            End If
            mPrevText = Text
        End If
        If OnIdleDelay > 0 Then
            mIdleTimer.Stop()
            mIdleTimer.Interval = OnIdleDelay
            mIdleTimer.Start()
        End If
        MyBase.OnTextChanged(e)
        CheckVisibleText()
    End Sub

    Protected Overrides Sub OnSelectionChanged(e As EventArgs)
        If Not mRestoring Then
            mPrevSelStart = SelectionStart
            mPrevSelLength = SelectionLength
        End If
        If mLockCount > 0 Then
            mSelectionMovedWhileLocked = True
        Else
            MyBase.OnSelectionChanged(e)
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Control Or Keys.Z
                Undo()
                Return True
            Case Keys.Control Or Keys.Y
                Redo()
                Return True
            Case Keys.Control Or Keys.X, Keys.Shift Or Keys.Delete
                SetPending(My.Resources.msgCut)
            Case Keys.Control Or Keys.V, Keys.Shift Or Keys.Insert
                SetPending(My.Resources.msgPaste)
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Delete
                If mPendingAction Is Nothing Then SetPending(My.Resources.msgDelete)
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                mMergeOpen = False
        End Select
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        Select Case e.KeyChar
            Case ControlChars.Back
                SetPending(My.Resources.msgBackspace)
            Case ControlChars.Cr, ControlChars.Lf
                SetPending(My.Resources.msgReturn)
            Case Is >= " "c
                If mPendingAction Is Nothing Then SetPending(My.Resources.msgTyping)
        End Select
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
        SetPending(Nothing)
        MyBase.OnKeyUp(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        mMergeOpen = False
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnDragDrop(e As DragEventArgs)
        Select Case e.Effect
            Case DragDropEffects.Move
                SetPending(My.Resources.msgDragMove)
            Case DragDropEffects.Copy
                SetPending(My.Resources.msgDragCopy)
            Case Else
                SetPending(My.Resources.msgDragDrop)
        End Select
        MyBase.OnDragDrop(e)
        SetPending(Nothing)
    End Sub

#End Region

End Class
