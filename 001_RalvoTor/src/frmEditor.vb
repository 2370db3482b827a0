Option Compare Text

Imports System.IO
Imports DiscrimSDK

''' <summary>
''' An MDI document: the G-code in RTB1, coloured by the current scheme, with its line-number gutter,
''' bookmarks, backups on save and the tool-path viewers. Plug-ins and macros reach it as IDiscrimDoc.
''' </summary>
Friend Class frmEditor
    Implements IDiscrimDoc

    Public Event AfterFileLoad As IDiscrimDoc.AfterFileLoadEventHandler Implements IDiscrimDoc.AfterFileLoad
    Public Event AfterFileSave As IDiscrimDoc.AfterFileSaveEventHandler Implements IDiscrimDoc.AfterFileSave
    Public Event ViewerClosed As IDiscrimDoc.ViewerClosedEventHandler Implements IDiscrimDoc.ViewerClosed
    Public Event BeforeClose As IDiscrimDoc.BeforeCloseEventHandler Implements IDiscrimDoc.BeforeClose
    Public Event OnStartParsing As IDiscrimDoc.OnStartParsingEventHandler Implements IDiscrimDoc.OnStartParsing
    Public Event OnInitViewer As IDiscrimDoc.OnInitViewerEventHandler Implements IDiscrimDoc.OnInitViewer

    ''' <summary>Lines coloured beyond the visible ones on each side.</summary>
    Private Const ColorPadding As Integer = 50
    Private Shared mUntitledCount As Integer

    Private mFileName As String = ""
    Private mDirty As Boolean
    Private mColorByMode As Boolean
    Private mBulkUpdate As Boolean
    Private mColoring As Boolean
    Private mUntitled As String
    Private ReadOnly mScheme As New clsColorScheme
    Private ReadOnly mBookmarks As New List(Of clsBookmark)
    Private WithEvents mQuickViewer As Backplot.BackplotViewer
    Private WithEvents mBasicViewer As Backplot.BackplotViewer

    Public Sub New()
        InitializeComponent()
        mUntitledCount += 1
        mUntitled = "Untitled" & mUntitledCount
        RTB1.MaxUndo = My.Settings.MaxUndo
        RTB1.UndoDataFolder = UndoDataFolder
        Gutter.Visible = My.Settings.GutterVisible
        LoadScheme(My.Settings.LastSchemeName)
        UpdateTitle()
    End Sub

    ''' <summary>The scheme the document is coloured with; search and print use it too.</summary>
    Public ReadOnly Property Scheme As clsColorScheme
        Get
            Return mScheme
        End Get
    End Property

    Public ReadOnly Property Bookmarks As List(Of clsBookmark)
        Get
            Return mBookmarks
        End Get
    End Property

#Region "Files"

    Public Property FileName As String Implements IDiscrimDoc.FileName
        Get
            Return mFileName
        End Get
        Set(ByVal value As String)
            mFileName = If(value, "")
            UpdateTitle()
        End Set
    End Property

    Public Property Dirty As Boolean Implements IDiscrimDoc.Dirty
        Get
            Return mDirty
        End Get
        Set(ByVal value As Boolean)
            mDirty = value
            UpdateTitle()
        End Set
    End Property

    Public Property IsReadOnly As Boolean Implements IDiscrimDoc.IsReadOnly
        Get
            Return RTB1.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            RTB1.ReadOnly = value
        End Set
    End Property

    ''' <summary>The file name, or the Untitled name, as the title shows it.</summary>
    Public ReadOnly Property DisplayName As String
        Get
            Return If(mFileName.Length > 0, Path.GetFileName(mFileName), mUntitled)
        End Get
    End Property

    Private Sub UpdateTitle()
        Dim title As String = DisplayName & If(mDirty, " *", "")
        If Text = title Then Exit Sub
        Text = title
        ' Mono repaints an MDI child's caption only when its size changes.
        If IsMdiChild AndAlso WindowState = FormWindowState.Normal Then
            Width += 1
            Width -= 1
        End If
    End Sub

    ''' <summary>Loads the file; a reload is one undo step back to the text before it.</summary>
    Public Sub LoadFile(ByVal sFileName As String, Optional ByVal reload As Boolean = False) Implements IDiscrimDoc.LoadFile
        Dim text As String = File.ReadAllText(sFileName)
        If reload Then
            RTB1.DoDocumentOperation(My.Resources.undo_Reload)
        End If
        RTB1.AllowApply = False
        RTB1.Text = text
        RTB1.AllowApply = True
        If Not reload Then RTB1.ClearUndo()
        FileName = sFileName
        Dirty = False
        RTB1.Select(0, 0)
        ColorAll(True)
        RaiseEvent AfterFileLoad(Me, sFileName)
    End Sub

    Public Sub ReLoadFile() Implements IDiscrimDoc.ReLoadFile
        If mFileName.Length > 0 Then LoadFile(mFileName, True)
    End Sub

    ''' <summary>
    ''' Writes the text to the file. A file that is replaced is first copied to the backup folder
    ''' as name.yyyyMMddHHmmss.bak.
    ''' </summary>
    Public Function SaveFile(ByVal sFileName As String) As Boolean Implements IDiscrimDoc.SaveFile
        If My.Settings.DisableSave OrElse String.IsNullOrEmpty(sFileName) Then Return False
        Try
            If File.Exists(sFileName) AndAlso BackupDataFolder IsNot Nothing Then
                Directory.CreateDirectory(BackupDataFolder)
                File.Copy(sFileName, Path.Combine(BackupDataFolder, Path.GetFileName(sFileName) & "." & Date.Now.ToString("yyyyMMddHHmmss") & ".bak"), True)
            End If
            File.WriteAllText(sFileName, RTB1.Text.Replace(vbLf, vbCrLf))
            FileName = sFileName
            Dirty = False
            RaiseEvent AfterFileSave(Me, sFileName)
            Return True
        Catch ex As Exception
            clsLogger.Instance().LogError(ex)
            Return False
        End Try
    End Function

    ''' <summary>Closes the document, saving it first when asked; suppressDirtyFlag closes without asking.</summary>
    Public Sub CloseDocument(Optional ByVal save As Boolean = False, Optional ByVal suppressDirtyFlag As Boolean = False) Implements IDiscrimDoc.Close
        If save Then SaveFile(mFileName)
        If suppressDirtyFlag Then mDirty = False
        Close()
    End Sub

    ''' <summary>A dirty document asks whether to save; Cancel keeps it open.</summary>
    Private Sub frmEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If mDirty Then
            Select Case MessageBox.Show(String.Format(My.Resources.msgPromptToSave, DisplayName), My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    If mFileName.Length = 0 OrElse Not SaveFile(mFileName) Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Case DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
        RaiseEvent BeforeClose(Me)
        mQuickViewer?.Close()
        mBasicViewer?.Close()
    End Sub

#End Region

#Region "Text"

    Public ReadOnly Property RTB As RichTextBox Implements IDiscrimDoc.RTB
        Get
            Return RTB1
        End Get
    End Property

    Public ReadOnly Property LineCount As Integer Implements IDiscrimDoc.LineCount
        Get
            Return RTB1.LineCount
        End Get
    End Property

    ''' <summary>The caret's line, 1-based.</summary>
    Public ReadOnly Property LineNumber As Integer Implements IDiscrimDoc.LineNumber
        Get
            Return RTB1.GetLineFromCharIndex(RTB1.SelectionStart) + 1
        End Get
    End Property

    ''' <summary>The caret's line with its line break; setting it replaces that line.</summary>
    Public Property LineText As String Implements IDiscrimDoc.LineText
        Get
            SelectCaretLine()
            Return RTB1.SelectedText
        End Get
        Set(ByVal value As String)
            SelectCaretLine()
            RTB1.SelectedText = value
        End Set
    End Property

    Private Sub SelectCaretLine()
        Dim first As Integer = RTB1.GetFirstCharIndexOfCurrentLine()
        RTB1.Select(first, Math.Min(RTB1.GetLineLength(first) + 1, RTB1.TextLength - first))
    End Sub

    Public Property AllText As String Implements IDiscrimDoc.AllText
        Get
            Return RTB1.Text
        End Get
        Set(ByVal value As String)
            RTB1.Text = value
        End Set
    End Property

    Public Property SelectionStart As Integer Implements IDiscrimDoc.SelectionStart
        Get
            Return RTB1.SelectionStart
        End Get
        Set(ByVal value As Integer)
            RTB1.SelectionStart = value
        End Set
    End Property

    Public Property SelectionLength As Integer Implements IDiscrimDoc.SelectionLength
        Get
            Return RTB1.SelectionLength
        End Get
        Set(ByVal value As Integer)
            RTB1.SelectionLength = value
        End Set
    End Property

    Public Property SelectedText As String Implements IDiscrimDoc.SelectedText
        Get
            Return RTB1.SelectedText
        End Get
        Set(ByVal value As String)
            RTB1.SelectedText = value
        End Set
    End Property

    ''' <summary>Replaces the selection, in the scheme's Highlight item when highlight is set.</summary>
    Public Function DoReplaceSelected(ByVal sText As String, ByVal highlight As Boolean) As Boolean Implements IDiscrimDoc.DoReplaceSelected
        If RTB1.ReadOnly Then Return False
        If highlight Then
            RTB1.SelectedRtf = mScheme.HighlightRTF(sText)
        Else
            RTB1.SelectedText = sText
        End If
        Return True
    End Function

    Public Function DoDeleteSelected() As Boolean Implements IDiscrimDoc.DoDeleteSelected
        If RTB1.ReadOnly OrElse RTB1.SelectionLength = 0 Then Return False
        RTB1.SelectedText = ""
        Return True
    End Function

    ''' <summary>
    ''' Starts a change made in one go: it is one undo step (when allowUndo) and nothing is
    ''' redrawn or coloured until EndBulkUpdate. False when a bulk update is already running.
    ''' </summary>
    Public Function BeginBulkUpdate(Optional ByVal description As String = "PlugIn operation", Optional ByVal allowUndo As Boolean = True) As Boolean Implements IDiscrimDoc.BeginBulkUpdate
        If mBulkUpdate OrElse RTB1.ReadOnly Then Return False
        mBulkUpdate = True
        If allowUndo Then RTB1.DoDocumentOperation(description)
        RTB1.AllowApply = False
        RTB1.Lock()
        Return True
    End Function

    Public Sub EndBulkUpdate(Optional ByVal colorText As Boolean = True) Implements IDiscrimDoc.EndBulkUpdate
        If Not mBulkUpdate Then Exit Sub
        mBulkUpdate = False
        RTB1.AllowApply = True
        RTB1.UnLock()
        Dirty = True
        If colorText Then ColorAll(True)
    End Sub

    Private Sub RTB1_UndoRedoChanged() Handles RTB1.UndoRedoChanged
        If RTB1.UndoActions.Length + RTB1.RedoActions.Length > 0 Then Dirty = True
    End Sub

#End Region

#Region "Colouring"

    ''' <summary>Loads the scheme by name and colours the document with it.</summary>
    Public Sub LoadScheme(ByVal schemeName As String) Implements IDiscrimDoc.LoadScheme
        mScheme.DataFolder = SchemeFolder
        If Not mScheme.Load(schemeName) Then Exit Sub
        With mScheme.ColorSettings
            RTB1.BackColor = .BackColor
            RTB1.SelectionIndent = .Indent * 10
            RTB1.TextRangeBoxColor = .TextRangeBoxColor
            Gutter.BackColor = .GutterBackColor
            Gutter.ForeColor = .GutterForeColor
            Gutter.BookmarkColor = .BookmarkColor
            If .GutterFont IsNot Nothing Then Gutter.Font = .GutterFont
        End With
        Gutter.Init(RTB1.LineCount)
        ColorAll(True)
    End Sub

    ''' <summary>Colours the whole document by codes or by motion modes.</summary>
    Public Property ColorByMode As Boolean Implements IDiscrimDoc.ColorByMode
        Get
            Return mColorByMode
        End Get
        Set(ByVal value As Boolean)
            mColorByMode = value
            ColorAll(True)
        End Set
    End Property

    ''' <summary>Colours the characters start to start + length by the scheme.</summary>
    Private Sub ColorRange(ByVal start As Integer, ByVal length As Integer)
        If length <= 0 OrElse mScheme.Settings.Count = 0 Then Exit Sub
        Dim allowApply As Boolean = RTB1.AllowApply
        RTB1.AllowApply = False
        RTB1.Lock()
        RTB1.SaveScrollAndCursor(True)
        mColoring = True
        Try
            Dim text As String = RTB1.Text
            Dim pos As Integer = start
            For Each run As clsColorScheme.StyledRun In mScheme.GetRuns(text, start, length, mColorByMode)
                If run.Setting IsNot Nothing AndAlso run.Text.Length > 0 Then
                    RTB1.Select(pos, run.Text.Length)
                    RTB1.SelectionColor = run.Setting.Color
                    If run.Setting.Font IsNot Nothing Then RTB1.SelectionFont = run.Setting.Font
                End If
                pos += run.Text.Length
            Next
        Finally
            RTB1.RestoreScrollAndCursor()
            mColoring = False
            RTB1.UnLock()
            RTB1.AllowApply = allowApply
        End Try
        RTB1.AddPaddedRange(start, length)
    End Sub

    ''' <summary>Colours the visible lines with some padding, unless they are coloured already.</summary>
    Public Sub ColorVisibleRangeText(Optional ByVal force As Boolean = False, Optional ByVal buildGutter As Boolean = True) Implements IDiscrimDoc.ColorRangeText
        If mBulkUpdate Then Exit Sub
        If My.Settings.AutoColorizeDocument OrElse force Then
            Dim rangeStart, rangeEnd As Integer
            RTB1.GetPaddedRange(rangeStart, rangeEnd, ColorPadding)
            If force OrElse Not RTB1.IsPaddedRangeDone(rangeStart, rangeEnd) Then ColorRange(rangeStart, rangeEnd - rangeStart)
        End If
        If buildGutter Then BuildGutterGraphics()
    End Sub

    Public Sub ColorOneLine(ByVal line As Integer) Implements IDiscrimDoc.ColorOneLine
        Dim first As Integer = RTB1.GetFirstCharIndexFromLine(line - 1)
        If first >= 0 Then ColorRange(first, RTB1.GetLineLength(first))
    End Sub

    ''' <summary>Forgets what was coloured and colours the visible part again.</summary>
    Public Sub ColorAll(Optional ByVal force As Boolean = False) Implements IDiscrimDoc.ColorAll
        RTB1.InvalidateAllPages()
        ColorVisibleRangeText(force, True)
    End Sub

    Private Sub RTB1_VScroll(sender As Object, e As EventArgs) Handles RTB1.VScroll, RTB1.Resize
        ' Selecting runs while colouring scrolls the box under Mono; those scrolls colour nothing.
        If mColoring Then Exit Sub
        ColorVisibleRangeText(False, True)
        ScrollSiblingsIfEnabled()
    End Sub

    ''' <summary>After typing pauses, the visible lines are coloured again.</summary>
    Private Sub RTB1_OnIdle() Handles RTB1.OnIdle
        ColorAll(False)
    End Sub

#End Region

#Region "Gutter and scrolling"

    Public Property GutterVisible As Boolean Implements IDiscrimDoc.GutterVisible
        Get
            Return Gutter.Visible
        End Get
        Set(ByVal value As Boolean)
            Gutter.Visible = value
            If value Then BuildGutterGraphics(True, True)
        End Set
    End Property

    Public Sub BuildGutterGraphics(Optional ByVal force As Boolean = False, Optional ByVal init As Boolean = False) Implements IDiscrimDoc.BuildGutterGraphics
        If Not Gutter.Visible Then Exit Sub
        If init OrElse force OrElse Gutter.LineCount <> RTB1.LineCount Then Gutter.Init(RTB1.LineCount)
        Gutter.BuildGutterList(RTB1, RTB1.FirstVisibleLine, RTB1.LastVisibleLine)
    End Sub

    Public Sub ScrollToCenter(ByVal lineNumber As Integer) Implements IDiscrimDoc.ScrollToCenter
        RTB1.ScrollLineToCenter(lineNumber - 1)
        BuildGutterGraphics()
    End Sub

    Public Property ScrollSync As Boolean Implements IDiscrimDoc.ScrollSync

    ''' <summary>Scrolls the other synchronised documents to the same lines as this one.</summary>
    Public Sub ScrollSiblingsIfEnabled() Implements IDiscrimDoc.ScrollSiblingsIfEnabled
        If Not ScrollSync OrElse MdiParent Is Nothing OrElse Not ContainsFocus Then Exit Sub
        Dim middle As Integer = (RTB1.FirstVisibleLine + RTB1.LastVisibleLine) \ 2
        For Each sibling As frmEditor In MdiParent.MdiChildren.OfType(Of frmEditor)()
            If sibling IsNot Me AndAlso sibling.ScrollSync Then sibling.ScrollToCenter(middle + 1)
        Next
    End Sub

    Public Sub HighlightLine(ByVal lineNumber As Integer) Implements IDiscrimDoc.HighlightLine
        RTB1.HighlightLineWithRectangle(lineNumber)
    End Sub

    Public Sub HighlightRange(ByVal startPosition As Integer, ByVal lengthOfChars As Integer) Implements IDiscrimDoc.HighlightRange
        RTB1.Select(startPosition, lengthOfChars)
        ScrollToCenter(LineNumber)
    End Sub

    Public Sub ClearLineHighlight() Implements IDiscrimDoc.ClearLineHighlight
        RTB1.HighlightLineWithRectangle(0)
    End Sub

    ''' <summary>Puts the caret at the error and boxes its line (1-based).</summary>
    Public Sub ShowSyntaxError(ByVal charPos As Integer, ByVal linePos As Integer) Implements IDiscrimDoc.ShowSyntaxError
        RTB1.Select(Math.Min(charPos, RTB1.TextLength), 0)
        ScrollToCenter(linePos)
        HighlightLine(linePos)
    End Sub

#End Region

#Region "Bookmarks"

    Public Function IsBookmarked(ByVal lineNumber As Integer) As Boolean Implements IDiscrimDoc.IsBookmarked
        Return mBookmarks.Any(Function(b) b.Linenumber = lineNumber)
    End Function

    ''' <summary>Bookmarks the caret's line, named by its text.</summary>
    Public Sub AddBookmark() Implements IDiscrimDoc.AddBookmark
        Dim line As Integer = LineNumber
        If IsBookmarked(line) Then Exit Sub
        Dim first As Integer = RTB1.GetFirstCharIndexFromLine(line - 1)
        Dim length As Integer = RTB1.GetLineLength(first)
        mBookmarks.Add(New clsBookmark With {.Name = line & ": " & RTB1.Text.Substring(first, length).Trim(), .Linenumber = line, .StartIndex = first, .EndIndex = first + length})
        mBookmarks.Sort(Function(a, b) a.Linenumber.CompareTo(b.Linenumber))
        UpdateGutterBookmarks()
    End Sub

    Public Sub DeleteBookmark(ByVal lineNumber As Integer) Implements IDiscrimDoc.DeleteBookmark
        mBookmarks.RemoveAll(Function(b) b.Linenumber = lineNumber)
        UpdateGutterBookmarks()
    End Sub

    Public Sub DeleteAllBookmarks() Implements IDiscrimDoc.DeleteAllBookmarks
        mBookmarks.Clear()
        UpdateGutterBookmarks()
    End Sub

    ''' <summary>Goes to the first bookmark after the caret's line, or back to the first one.</summary>
    Public Sub GotoNextBookmark() Implements IDiscrimDoc.GotoNextBookmark
        If mBookmarks.Count = 0 Then Exit Sub
        Dim line As Integer = LineNumber
        GotoBookmark(If(mBookmarks.FirstOrDefault(Function(b) b.Linenumber > line), mBookmarks(0)).Linenumber)
    End Sub

    Public Sub GotoBookmark(ByVal lineNumber As Integer) Implements IDiscrimDoc.GotoBookmark
        Dim first As Integer = RTB1.GetFirstCharIndexFromLine(lineNumber - 1)
        If first < 0 Then Exit Sub
        RTB1.Select(first, 0)
        ScrollToCenter(lineNumber)
    End Sub

    Private Sub UpdateGutterBookmarks()
        Gutter.Bookmarks.Clear()
        Gutter.Bookmarks.AddRange(mBookmarks.Select(Function(b) b.Linenumber))
        BuildGutterGraphics()
    End Sub

#End Region

#Region "Viewers"

    Public Property AllowViewerInteraction As Boolean = True Implements IDiscrimDoc.AllowViewerInteraction

    ''' <summary>Shows the code, or the document, in the viewer after handing its parser to OnStartParsing.</summary>
    Private Function ShowViewer(ByRef viewer As Backplot.BackplotViewer, ByVal title As String, ByVal code As String, ByVal x As Integer, ByVal y As Integer) As IDiscrimViewer
        If viewer Is Nothing OrElse viewer.IsDisposed Then
            viewer = New Backplot.BackplotViewer With {.Text = title, .Owner = MdiParent}
            If x <> 0 OrElse y <> 0 Then
                viewer.StartPosition = FormStartPosition.Manual
                viewer.Location = New Point(x, y)
            End If
            RaiseEvent OnInitViewer(viewer)
        End If
        Dim parser As New Backplot.BackplotParser()
        RaiseEvent OnStartParsing(parser)
        viewer.Plot(parser, If(code.Length > 0, code, RTB1.Text), DisplayName)
        viewer.Show()
        Return viewer
    End Function

    Public Function InitBasicViewer(Optional ByVal codeFragment As String = "", Optional ByVal X As Integer = 0, Optional ByVal Y As Integer = 0) As IDiscrimViewer Implements IDiscrimDoc.InitBasicViewer
        Return ShowViewer(mBasicViewer, "Plot - " & DisplayName, codeFragment, X, Y)
    End Function

    Public Function InitQuickViewer(Optional ByVal codeFragment As String = "", Optional ByVal X As Integer = 0, Optional ByVal Y As Integer = 0) As IDiscrimViewer Implements IDiscrimDoc.InitQuickViewer
        Return ShowViewer(mQuickViewer, "Quick Plot", codeFragment, X, Y)
    End Function

    Public Sub HideBasicViewer() Implements IDiscrimDoc.HideBasicViewer
        If mBasicViewer IsNot Nothing AndAlso Not mBasicViewer.IsDisposed Then mBasicViewer.Hide()
    End Sub

    Public Sub HideQuickViewer() Implements IDiscrimDoc.HideQuickViewer
        If mQuickViewer IsNot Nothing AndAlso Not mQuickViewer.IsDisposed Then mQuickViewer.Hide()
    End Sub

    Public Property QuickViewerIsVisible As Boolean Implements IDiscrimDoc.QuickViewerIsVisible
        Get
            Return mQuickViewer IsNot Nothing AndAlso Not mQuickViewer.IsDisposed AndAlso mQuickViewer.Visible
        End Get
        Set(ByVal value As Boolean)
            If value Then InitQuickViewer(RTB1.SelectedText) Else HideQuickViewer()
        End Set
    End Property

    Public Property BasicViewerIsVisible As Boolean Implements IDiscrimDoc.BasicViewerIsVisible
        Get
            Return mBasicViewer IsNot Nothing AndAlso Not mBasicViewer.IsDisposed AndAlso mBasicViewer.Visible
        End Get
        Set(ByVal value As Boolean)
            If value Then InitBasicViewer() Else HideBasicViewer()
        End Set
    End Property

    Public Sub SetViewerSelectionHits(ByVal rangeLnStart As Integer, ByVal rangeLnEnd As Integer) Implements IDiscrimDoc.SetViewerSelectionHits
        If mBasicViewer IsNot Nothing AndAlso Not mBasicViewer.IsDisposed Then mBasicViewer.SetSelection(rangeLnStart, rangeLnEnd)
    End Sub

    ''' <summary>A move picked in the document's plot selects its line.</summary>
    Private Sub mBasicViewer_OnSelect(ByVal lineNumber As Integer, ByVal fileName As String) Handles mBasicViewer.OnSelect
        If Not AllowViewerInteraction Then Exit Sub
        GotoBookmark(lineNumber)
        SelectCaretLine()
    End Sub

    Private Sub Viewer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles mBasicViewer.FormClosed, mQuickViewer.FormClosed
        ' A closed viewer shows no more, though Mono keeps it Visible until it is disposed.
        If sender Is mBasicViewer Then mBasicViewer = Nothing Else mQuickViewer = Nothing
        RaiseEvent ViewerClosed(CType(sender, Form).Text)
    End Sub

#End Region

End Class
