' Runs a find-and-replace dialog over the rich text box of one editor form, handing all matching
' to a color scheme object. SetRange derives the search range from the box's selection. FindNext
' passes options and a slice of text to the scheme and selects each match it reports, and Replace
' and the Replace All/Find All handler rewrite or mark text through the same scheme. Handlers
' share mFirstMatch, which any option, text or scope change resets, and mProcessing, which stops
' SetRange from reacting to selections the dialog makes itself. Scheme and ActiveDocument must be
' set before any button is used. Option Compare Text makes = between strings case-insensitive in
' this file.
Option Compare Text

Imports System.ComponentModel
Imports System.Threading
Imports DiscrimLib


Partial Class frmSearchReplace
#Region " Fields "
    Private mReplRtf As String 'RTF replacement string that contains the replacement RTF codes to apply
    Private mRangeStart As Integer 'start of search range
    Private mRangeLen As Integer 'length of search range
    Private mReplAdjust As Integer 'if replaced text is different length than original, adjust searches that follow
    ''' <summary>
    ''' True means the next FindNext reloads options and text into the scheme; set back to True
    ''' after a failed search or any change to find text, options, scope or mode.
    ''' </summary>
    Private mFirstMatch As Boolean = True
    ''' <summary>
    ''' True while a button's work runs, so SetRange ignores the selection moves it causes; also
    ''' makes the first close attempt during that work be refused.
    ''' </summary>
    Private mProcessing As Boolean = False
    ''' <summary>
    ''' Bounds filled by GetPaddedRange and used for lazy highlighting when matches reach
    ''' MaxHighlights.
    ''' </summary>
    Private mVisibleRangeStart As Integer
    Private mVisibleRangeEnd As Integer

    ''' <summary>
    ''' Passed as the padding argument at both GetPaddedRange calls.
    ''' </summary>
    Private Const mPadding As Integer = 100

    Private mLog As clsLogger = clsLogger.Instance("")
    Private mScheme As clsColorScheme
    ''' <summary>
    ''' Set by the radio buttons and saved on close as an integer.
    ''' </summary>
    Private mMatchMode As clsColorScheme.MatchType
    ''' <summary>
    ''' One shared dialog; creation is serialised through mInstanceLock.
    ''' </summary>
    Private Shared mInstance As frmSearchReplace
    Private Shared mInstanceLock As New Object
#End Region

#Region " Constructor "
    ''' <summary>
    ''' Private so the form can only be obtained through Instance.
    ''' </summary>
    Private Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Instance "
    ''' <summary>
    ''' Only creation is inside the lock; Focus runs on every call, so asking for the instance also
    ''' brings the existing dialog forward.
    ''' </summary>
    Public Shared Function Instance() As frmSearchReplace
        SyncLock mInstanceLock
            If (mInstance Is Nothing) Then
                mInstance = New frmSearchReplace
            End If
        End SyncLock
        mInstance.Focus()
        Return mInstance
    End Function

#End Region

#Region " Scheme "
    ''' <summary>
    ''' Set the color scheme that will be used for operations
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property Scheme() As clsColorScheme
        Set(ByVal value As clsColorScheme)
            ' Copies the current checkbox state, because chkHighlightMatch_CheckedChanged does
            ' nothing while mScheme is Nothing, as during Load.
            mScheme = value
            mScheme.HighlightMatch = chkHighlightMatch.Checked
        End Set
    End Property

#End Region

#Region " mMgRtb "

    Private WithEvents mMgRtb As MG_RichTextBox

#End Region

#Region " DocumentForm "

    Private mActiveDocument As frmEditor
    ''' <summary>
    ''' Set the document whose text will be searched
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ActiveDocument() As frmEditor
        Set(ByVal value As frmEditor)
            ' The previous box gets AllowApply back before the switch, and the new one has it off
            ' while attached; SetRange then recomputes the range against the new text.
            mActiveDocument = value
            If mMgRtb IsNot Nothing Then mMgRtb.AllowApply = True
            mMgRtb = mActiveDocument.RTB1
            mMgRtb.AllowApply = False
            SetRange()
        End Set
    End Property

#End Region

#Region " SetRange "
    ''' <summary>
    ''' A selection containing a line feed selects scope 0 (selection), with the range set to that
    ''' selection. Otherwise the scope is fixed at 1 (whole file), the range covers all text, and a
    ''' single-line selection fills the find box only when it is empty. Example: selecting "foo"
    ''' with an empty find box gives cboFind "foo" and range 0 to Text.Length.
    ''' </summary>
    Private Sub SetRange()
        If mProcessing Then Exit Sub
        mFirstMatch = True
        If mMgRtb.SelectedText.Contains(vbLf) Then 'when multiline text is selected, then find in selection
            ' If the box held text this raises cboFind_TextChanged, which disables the buttons
            ' until new text is typed.
            cboFind.Text = ""
            cboScope.SelectedIndex = 0
            cboScope.Enabled = True
            mRangeStart = mMgRtb.SelectionStart
            mRangeLen = mMgRtb.SelectionLength
        Else
            If cboFind.Text.Length = 0 AndAlso mMgRtb.SelectedText.Length > 0 Then
                cboFind.Text = mMgRtb.SelectedText
            End If
            cboScope.SelectedIndex = 1
            cboScope.Enabled = False
            mRangeStart = 0
            mRangeLen = mMgRtb.Text.Length
        End If
    End Sub

#End Region

#Region " lblOptions_Click "

    Private Sub lblOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOptions.Click
        Me.SuspendLayout()
        ' Toggles between expanded and collapsed; the image key records the state and is saved on
        ' close.
        If lblOptions.ImageKey = "Plus" Then
            lblOptions.ImageKey = "Minus"
            Me.Height = Me.MaximumSize.Height
        Else
            lblOptions.ImageKey = "Plus"
            Me.Height = Me.MinimumSize.Height
        End If
        Dim visible As Boolean = Me.Height = Me.MaximumSize.Height
        For Each c As Control In grpOptions.Controls
            If c Is lblOptions Then
                '-do nothing
            Else
                ' Options stay disabled while collapsed, so hidden controls cannot take focus.
                c.Enabled = visible
            End If
        Next
        Me.ResumeLayout(True)

    End Sub

#End Region

#Region " FormClosing "

    Private Sub frmSearchReplace_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The close is refused once and the flag cleared, so a second close goes through.
            If mProcessing Then
                e.Cancel = True
                mProcessing = False
                Exit Sub
            End If
            ' The box is handed back with AllowApply on before the form lets go of it.
            mMgRtb.AllowApply = True
            mMgRtb = Nothing
            mScheme = Nothing

            clsUtils.SaveComboList(cboFind)
            clsUtils.SaveComboList(cboReplace)

            With My.MySettings.Default
                .FindReplaceOptionsVisible = lblOptions.ImageKey = "Minus"
                .FindReplaceExcludeComments = chkExcludeComments.Checked
                .FindReplaceHighlightMatch = chkHighlightMatch.Checked
                .FindReplaceMatchCase = chkMatchCase.Checked
                .FindReplaceMatchWholeWord = chkMatchWholeWord.Checked
                .FindReplaceMode = CInt(mMatchMode)
                .DialogsOpacity = tsSlider.Value
            End With
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

#End Region

#Region " FormLoad "

    Private Sub frmSearchReplace_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            clsUtils.GetComboList(cboFind)
            clsUtils.GetComboList(cboReplace)
            ' Toggles the panel once from its designer state when the saved setting says
            ' collapsed.
            If Not My.MySettings.Default.FindReplaceOptionsVisible Then lblOptions_Click(Nothing, Nothing)
            chkExcludeComments.Checked = My.MySettings.Default.FindReplaceExcludeComments
            chkHighlightMatch.Checked = My.MySettings.Default.FindReplaceHighlightMatch
            chkMatchCase.Checked = My.MySettings.Default.FindReplaceMatchCase
            chkMatchWholeWord.Checked = My.MySettings.Default.FindReplaceMatchWholeWord
            tsSlider.Value = My.MySettings.Default.DialogsOpacity
            Me.FadeOpacityMin = tsSlider.Ratio
            ' Checking a radio raises rdoSearchType_CheckedChanged, which sets mMatchMode; an
            ' unrecognised stored value leaves the radios as designed.
            Select Case My.MySettings.Default.FindReplaceMode
                Case clsColorScheme.MatchType.Simple
                    rdoSimple.Checked = True
                Case clsColorScheme.MatchType.Wildcard
                    rdoWildcard.Checked = True
                Case clsColorScheme.MatchType.Regex
                    rdoRegex.Checked = True
            End Select
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

#End Region

#Region " FindNext "
    ''' <summary>
    ''' The flag keeps the match selection made in FindNext from running SetRange and resetting the
    ''' range.
    ''' </summary>
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        mProcessing = True
        FindNext()
        mProcessing = False
    End Sub

    Private Function FindNext() As Boolean
        Try
            ' Setup happens only at the start of a search; later calls continue from the scheme's
            ' own state. For whole-file scope the range is re-read so edits since SetRange are
            ' covered.
            If mFirstMatch Then
                Dim searchStartPos As Integer
                If cboScope.SelectedIndex = 0 Then 'selection
                    ' The range is the selection SetRange took from the user; the search's own
                    ' selections (a match, or none after the last one) do not change it.
                    searchStartPos = mRangeStart
                Else 'whole file
                    mRangeStart = 0
                    mRangeLen = mMgRtb.Text.Length
                    searchStartPos = 0
                End If
                mReplAdjust = 0
                ' The text handed over is a slice starting at mRangeStart, yet resStart is used
                ' directly as a box position, so the start is passed in as well.
                mScheme.SetSearchOptions(mRangeStart, cboFind.Text, chkMatchCase.Checked, chkMatchWholeWord.Checked, chkExcludeComments.Checked, mMatchMode)
                ' Example: a range starting at 10 with length 5 gives the scheme
                ' Text.Substring(10, 5).
                mScheme.TextToSearch = mMgRtb.Text.Substring(searchStartPos, mRangeLen)
            End If
            Dim matchFound As Boolean
            Dim resStart As Integer
            Dim resLen As Integer
            matchFound = mScheme.FindNextMatch(mFirstMatch, resStart, resLen, False)
            If matchFound Then
                mMgRtb.SelectionStart = resStart
                mMgRtb.SelectionLength = resLen
                mMgRtb.ScrollLineToCenter(mMgRtb.GetLineFromCharIndex(resStart))
                If mScheme.HighlightMatch Then
                    ' Assigning SelectedRtf changes the selection, so the match is selected again
                    ' to keep it visible as the current hit.
                    mMgRtb.SelectedRtf = mScheme.HighlightRTF(mMgRtb.SelectedText)
                    mMgRtb.SelectionStart = resStart
                    mMgRtb.SelectionLength = resLen
                End If
                Status.Text = My.Resources.msgMatchFound & resStart
            Else
                ' A miss ends the cycle; the next click restarts from the beginning of the range.
                mFirstMatch = True
                Status.Text = My.Resources.msgNoMatchFound
                mMgRtb.SelectionLength = 0
            End If
            Return matchFound
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.msgSearchSyntaxError)
        End Try
    End Function

#End Region

#Region " btnReplace "

    ''' <summary>
    ''' AllowApply is on only while the scheme edits the box and is switched off in Finally. On
    ''' success FindNext moves to the next match. On an exception the function returns the default
    ''' False.
    ''' </summary>
    Public Function Replace() As Boolean
        mProcessing = True
        Try
            mMgRtb.AllowApply = True
            If mScheme.Replace(mMgRtb) Then
                FindNext()
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.msgSearchSyntaxError)
        Finally
            mMgRtb.AllowApply = False
            mProcessing = False
        End Try
    End Function

    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        ' Scope stays fixed once replacing has started.
        cboScope.Enabled = False
        ' The replacement is copied again right before use.
        mScheme.Replacement = cboReplace.Text
        Replace()
    End Sub

#End Region

#Region " CheckedChanged "

    ''' <summary>
    ''' Any option change makes the next search start over.
    ''' </summary>
    Private Sub CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExcludeComments.CheckedChanged, chkMatchCase.CheckedChanged, chkMatchWholeWord.CheckedChanged
        mFirstMatch = True
    End Sub

#End Region

#Region " dropdowns "

    Private Sub cboFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFind.TextChanged
        mFirstMatch = True
        ' Buttons only work with non-empty find text.
        grpButtons.Enabled = cboFind.Text.Length > 0
    End Sub

    Private Sub cboScope_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboScope.SelectedIndexChanged
        mFirstMatch = True
    End Sub

#End Region

#Region " KeyDown "

    Private Sub frmSearchReplace_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub chkHighlightMatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHighlightMatch.CheckedChanged
        If mScheme Is Nothing Then Exit Sub
        mScheme.HighlightMatch = chkHighlightMatch.Checked
        btnFindAll.Enabled = chkHighlightMatch.Checked
    End Sub

#End Region

#Region " btnReplaceAll "

    ''' <summary>
    ''' One handler serves both buttons. It disables the controls, then either replaces (saving
    ''' scroll and cursor, recording a document operation and rewriting under Lock) or only collects
    ''' matches with MatchAll. Afterwards it highlights or recolors and reports the count. Controls
    ''' are re-enabled after Finally clears mProcessing.
    ''' </summary>
    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click, btnFindAll.Click
        ' Repaints the status strip before the long operation blocks the UI thread.
        FindStatus.Refresh()
        mProcessing = True
        grpButtons.Enabled = Not mProcessing
        grpOptions.Enabled = Not mProcessing
        pnlDropDowns.Enabled = Not mProcessing

        Dim findOnly As Boolean = sender.Equals(btnFindAll)
        mScheme.Replacement = cboReplace.Text
        Try
            mScheme.SetSearchOptions(mRangeStart, cboFind.Text, chkMatchCase.Checked, chkMatchWholeWord.Checked, chkExcludeComments.Checked, mMatchMode)
            If Not findOnly Then
                ' Index 1 is whole file; only the selection scope asks SaveScrollAndCursor to keep
                ' the selection.
                If cboScope.SelectedIndex = 1 Then
                    mMgRtb.SelectionLength = 0
                    mMgRtb.SaveScrollAndCursor(False)
                Else
                    mMgRtb.SaveScrollAndCursor(True)
                End If
                Status.Text = My.Resources.msgSaving
                mMgRtb.AllowApply = True
                ' The operation is labelled with both strings, for example "cat->dog".
                mMgRtb.DoDocumentOperation(cboFind.Text & "->" & cboReplace.Text)
                mMgRtb.AllowApply = False
                Status.Text = My.Resources.msgFindReplacing
                mMgRtb.Lock()
                If cboScope.SelectedIndex = 0 Then
                    mMgRtb.SelectionStart = mRangeStart
                    mMgRtb.SelectionLength = mRangeLen
                    ' The range comes from SetRange, and only that part of the text is rewritten.
                    mMgRtb.SelectedText = mScheme.ReplaceAll(mMgRtb.SelectedText, mMgRtb.SelectionStart, mMgRtb.SelectionLength, chkHighlightMatch.Checked)
                Else
                    mMgRtb.Text = mScheme.ReplaceAll(mMgRtb.Text, 0, mMgRtb.TextLength, chkHighlightMatch.Checked)
                End If
                mMgRtb.RestoreScrollAndCursor()
                mFirstMatch = True
                mMgRtb.UnLock()
            Else
                ' Whole file searches from offset 0; selection scope passes the slice with
                ' mRangeStart so reported indexes stay box positions.
                If cboScope.SelectedIndex = 1 Then
                    mScheme.MatchAll(mMgRtb.Text, 0, mMgRtb.TextLength)
                Else
                    mScheme.MatchAll(mMgRtb.Text.Substring(mRangeStart, mRangeLen), mRangeStart, mRangeLen)
                End If
            End If

            If chkHighlightMatch.Checked Then
                Status.Text = My.Resources.msgHighlighting
                FindStatus.Refresh()
                Me.Cursor = Cursors.WaitCursor
                ' Below MaxHighlights the whole RTF is rebuilt in one pass. Otherwise only the
                ' padded visible range is highlighted, and OnVisibleTextChanged is enabled so
                ' matches are highlighted as they scroll into view.
                If mScheme.HighlightMatches.Count < My.MySettings.Default.MaxHighlights Then
                    With mMgRtb
                        .AddPaddedRange(0, mMgRtb.TextLength)
                        .Lock()
                        .SaveScrollAndCursor(True)
                        .RTF = mScheme.BuildHighlightRtf(.Text, mScheme.HighlightMatches)
                        .RestoreScrollAndCursor()
                        .UnLock()
                    End With
                Else
                    With mMgRtb
                        .AddPaddedRange(0, mMgRtb.TextLength)
                        .Lock()
                        ' Reassigning Text as plain text drops all earlier formatting before
                        ' partial highlighting.
                        .Text = .Text
                        .UnLock()
                        .GetPaddedRange(mVisibleRangeStart, mVisibleRangeEnd, mPadding)
                        .EnableOnVisibleTextChangedEvent = True
                    End With
                    HighlightAllMatches(mVisibleRangeStart, mVisibleRangeEnd)
                End If
                Me.Cursor = Cursors.Default
            Else
                ' Without highlighting, the document repaints and recolors its visible text.
                mMgRtb.InvalidateAllPages()
                mActiveDocument.ColorVisibleRangeText(False, True)
            End If
            If findOnly Then
                ' Find All shows only the match count.
                Status.Text = CStr(mScheme.HighlightMatches.Count)
            Else
                Status.Text = String.Format(My.Resources.msgFindReplacementsMade, mScheme.HighlightMatches.Count)
            End If

            FindStatus.Refresh()
        Catch ex As Exception
            ' A failure inside the locked update does not leave the box locked.
            mMgRtb.UnLock()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.msgSearchSyntaxError)
        Finally
            Me.Cursor = Cursors.Default
            mProcessing = False
        End Try
        grpButtons.Enabled = Not mProcessing
        grpOptions.Enabled = Not mProcessing
        pnlDropDowns.Enabled = Not mProcessing
    End Sub

#End Region

#Region " HandleDestroyed "

    ''' <summary>
    ''' Closing with the editor's box keeps the dialog from holding a destroyed control.
    ''' </summary>
    Private Sub mMgRtb_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mMgRtb.HandleDestroyed
        Me.Close()
    End Sub

#End Region

#Region " VisibleTextChanged_Handler "

    ''' <summary>
    ''' Fires only after Replace All/Find All enables the event; each scroll highlights matches
    ''' newly in view.
    ''' </summary>
    Private Sub mMgRtb_OnVisibleTextChanged() Handles mMgRtb.OnVisibleTextChanged
        mMgRtb.GetPaddedRange(mVisibleRangeStart, mVisibleRangeEnd, mPadding)
        HighlightAllMatches(mVisibleRangeStart, mVisibleRangeEnd)
    End Sub

#End Region

#Region " HighlightAllMatches "

    ''' <summary>
    ''' Walks HighlightMatches in list order, skipping matches before rangeStart or already
    ''' highlighted and stopping at the first past rangeEnd, so it relies on the list being sorted
    ''' by Index. The Highlighted flag makes each match processed once across scroll events. Returns
    ''' False on an empty list or an error.
    ''' </summary>
    Public Function HighlightAllMatches(ByVal rangeStart As Integer, ByVal rangeEnd As Integer) As Boolean
        Try
            If mScheme.HighlightMatches.Count = 0 Then Return False
            mMgRtb.SaveScrollAndCursor(True)
            mMgRtb.Lock()
            Me.Cursor = Cursors.WaitCursor
            For Each thisMatch As clsColorScheme.ReplacementMatch In mScheme.HighlightMatches
                If thisMatch.Index < rangeStart Or thisMatch.Highlighted = True Then
                    Continue For
                ElseIf thisMatch.Index > rangeEnd Then
                    Exit For
                Else
                    mMgRtb.SelectionStart = thisMatch.Index
                    mMgRtb.SelectionLength = thisMatch.Replacement.Length
                    ' Ordinal and case-sensitive despite Option Compare Text; a match is skipped
                    ' when the text at its Index no longer equals its Replacement.
                    If String.CompareOrdinal(mMgRtb.SelectedText, thisMatch.Replacement) = 0 Then
                        mMgRtb.SelectedRtf = mScheme.HighlightRTF(mMgRtb.SelectedText)
                        thisMatch.Highlighted = True
                    End If
                End If
            Next
            ' Clears the selection left on the last highlighted match before restoring the saved
            ' cursor.
            mMgRtb.SelectionLength = 0
            mMgRtb.RestoreScrollAndCursor()
            mMgRtb.UnLock()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            mLog.LogError(ex)
            Return False
        End Try
        Me.Cursor = Cursors.Default
        Return True
    End Function
#End Region

#Region " Shown "

    Private Sub frmSearchReplace_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        cboFind.Focus()
    End Sub

#End Region

#Region " mMgRtb_SelectionChanged "

    ''' <summary>
    ''' User selection changes redefine the range unless the dialog is processing.
    ''' </summary>
    Private Sub mMgRtb_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mMgRtb.SelectionChanged
        SetRange()
    End Sub

#End Region

#Region " tsSlider "

    Private Sub tsSlider_ValueChanged() Handles tsSlider.ValueChanged
        Me.FadeOpacityMin = tsSlider.Ratio
    End Sub

#End Region

#Region " rdoSimple "

    Private Sub rdoSearchType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSimple.CheckedChanged, rdoWildcard.CheckedChanged, rdoRegex.CheckedChanged
        ' Like the other options, a new mode starts a fresh search.
        mFirstMatch = True
        ' CheckedChanged also fires on the radio being unchecked; reading which radio is checked
        ' gives the same mode from either event.
        If rdoSimple.Checked Then
            mMatchMode = clsColorScheme.MatchType.Simple
        ElseIf rdoWildcard.Checked Then
            mMatchMode = clsColorScheme.MatchType.Wildcard
        ElseIf rdoRegex.Checked Then
            mMatchMode = clsColorScheme.MatchType.Regex
        End If
    End Sub

#End Region

#Region " cboReplace_TextChanged "

    Private Sub cboReplace_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReplace.TextChanged
        ' Keeps the scheme's replacement in step with the typed text.
        mScheme.Replacement = cboReplace.Text
    End Sub

#End Region

End Class
