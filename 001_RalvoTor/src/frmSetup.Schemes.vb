' Drives the color-scheme editor of the setup form, where a tree of General, Standard and Custom
' groups holds one clsOneSetting per child node in its Tag. Selecting a node copies its setting
' into the font and color controls. Before the next selection, or on any refresh, the controls are
' written back into that setting. SetSample then pushes the General values and every node's
' setting into Scheme and redraws the sample text and gutter. Loading a scheme runs the other way:
' Scheme raises OnStartLoading, then OnEachSetting per item, then OnEndLoading, and these rebuild
' the tree. Option Compare Text makes every node-name comparison here case-insensitive.
Option Compare Text

#Region " Imports "

Imports System.ComponentModel
Imports System.Windows.Forms.ComboBox

#End Region

Partial Friend Class frmSetup
    Inherits Form

#Region " Declarations "

#Region " Private Declarations "

#End Region

#Region " Public Declarations "

    ''' <summary>
    ''' Marks unsaved scheme edits. Edit handlers set it from SetSample's result, while OnEndLoading
    ''' and a successful save clear it.
    ''' </summary>
    Public Property DirtyScheme() As Boolean
        Get
            Return mDirtyScheme
        End Get
        Set(ByVal value As Boolean)
            mDirtyScheme = value
        End Set
    End Property
    ''' <summary>
    ''' A plain pass-through to its backing field; reading or setting it does nothing else.
    ''' </summary>
    Public Property DirtyNavigator() As Boolean
        Get
            Return mDirtyNavigator
        End Get
        Set(ByVal value As Boolean)
            mDirtyNavigator = value
        End Set
    End Property
    Public Property DirtySendTo() As Boolean
        Get
            Return mDirtySendTo
        End Get
        Set(ByVal value As Boolean)
            mDirtySendTo = value
        End Set
    End Property
#End Region

#End Region

#Region " Private Methods "

#Region " Control Methods "

#Region " Font "

    ''' <summary>
    ''' Lists only the families that have a Regular style, because constructing a Font with a style
    ''' a family lacks throws ArgumentException.
    ''' </summary>
    Private Function LoadFonts() As Boolean

        Me.Cursor = Cursors.WaitCursor

        ' BeginUpdate stops the combo from repainting on each Add while the families are listed.
        cboFont.BeginUpdate()

        Dim f As FontFamily

        Dim ret As Boolean
        For Each f In FontFamily.Families
            If f.IsStyleAvailable(FontStyle.Regular) = True Then
                cboFont.Items.Add(f.Name)
            End If
        Next
        cboFont.EndUpdate()
        Me.Cursor = Cursors.Default
        Return ret

    End Function
    ''' <summary>
    ''' Builds a Font from the font name, size and style controls. For example, size "12" with Bold
    ''' and Underline checked gives a 12-point Bold Or Underline font.
    ''' </summary>
    Private Function GetFont() As Font

        Dim Fnt As Font
        Dim pts As Int32 = 10
        ' An empty size, or one that is not a whole number of points, gives 10 points.
        If Not Int32.TryParse(cboSize.Text, pts) OrElse pts < 1 Then pts = 10

        ' Regular is 0, so Bold replaces it while Italic and Underline are OR'd on top.
        Dim f As FontStyle = FontStyle.Regular
        If chkBold.Checked = True Then f = FontStyle.Bold
        If chkItalic.Checked = True Then f = f Or FontStyle.Italic
        If chkUnderline.Checked = True Then f = f Or FontStyle.Underline

        Fnt = New Font(cboFont.Text, pts, f)

        Return Fnt

    End Function

#End Region

#Region " Sample "

    ''' <summary>
    ''' Central refresh. It first stores the control values into the selected setting, then sends
    ''' the whole tree to Scheme, then redraws. The result is BuildRtfSample's, or False after a
    ''' logged exception, and callers store it straight into DirtyScheme.
    ''' </summary>
    Private Function SetSample() As Boolean

        Dim ret As Boolean = True
        Dim sample As MG_RichTextBox

        Try

            SetNodeFromControls()
            SetScheme()

            sample = rtfSample
            ' The scroll position is saved and the box locked so the rebuild keeps the user's
            ' place. Finally unlocks it even when a step throws.
            sample.SaveScroll()
            sample.Lock()
            sample.BackColor = mDocumentBackColor
            ' When the range box uses the system Highlight color, the box is drawn in the bitwise
            ' inverse of the background so it stays visible. For example, a white background
            ' (255,255,255) gives black, and an R of 30 becomes 225.
            If Scheme.ColorSettings.TextRangeBoxColor.ToArgb = Color.FromKnownColor(KnownColor.Highlight).ToArgb Then
                sample.TextRangeBoxColor = Color.FromArgb(CByte(Not sample.BackColor.R), CByte(Not sample.BackColor.G), CByte(Not sample.BackColor.B))
            Else
                sample.TextRangeBoxColor = mTextRangeBoxColor
            End If

            ret = Scheme.BuildRtfSample(sample.RTF)
            ' SelectAll makes the indent apply to every paragraph. Index 3 gives SelectionIndent
            ' 30, and the selection is then collapsed.
            sample.SelectAll()

            sample.SelectionIndent = cboIndent.SelectedIndex * 10
            sample.SelectionLength = 0

            ' The sample always shows one bookmark, at 2, so the bookmark color can be judged.
            Gutter.Bookmarks.Clear()
            Gutter.Bookmarks.Add(2)
            Gutter.BackColor = mGutterBackColor
            Gutter.ForeColor = mGutterTextSettings.Color
            Gutter.BookmarkColor = mBookmarkColor
            Gutter.Font = mGutterTextSettings.Font

            ' The scroll is restored before the gutter is built because BuildGutterList reads the
            ' first and last visible lines.
            sample.RestoreScroll()
            Gutter.Init(rtfSample.LineCount)
            Gutter.BuildGutterList(rtfSample, sample.FirstVisibleLine, sample.LastVisibleLine)
            sample = Nothing
            Return ret

        Catch ex As Exception
            mLog.LogError(ex)
            Return False
        Finally
            rtfSample.UnLock()

        End Try

    End Function

#End Region

#End Region

#Region " Multi Color Scheme "

    ''' <summary>
    ''' Raised first when Scheme loads. BeginUpdate here is ended in OnEndLoading, so the three
    ''' events must arrive as a set.
    ''' </summary>
    Private Sub Scheme_OnStartLoading(ByVal backColor As System.Drawing.Color, ByVal indent As Integer, ByVal gutterBackColor As Color, ByVal gutterForeColor As Color, ByVal bookmarkColor As Color, ByVal gutterFont As Font, ByVal textRangeBoxColor As Color) Handles Scheme.OnStartLoading

        tvCodes.BeginUpdate()

        ' The General items are non-custom and carry an empty third text. Their colors are also
        ' kept in m* fields, which SetScheme sends back.
        Dim one As New clsOneSetting(STR_DocumentBackColor, _
                                    "Background color for the document", _
                                    "", _
                                    gutterFont, _
                                    backColor, _
                                    False)
        mDocumentBackColor = one.Color
        ndBackColor.Tag = one
        mDocumentBackColor = backColor

        one = New clsOneSetting(STR_GutterBackColor, _
                                    "Background color for the gutter", _
                                    "", _
                                    gutterFont, _
                                    gutterBackColor, _
                                    False)
        mGutterBackColor = one.Color
        ndGutterBackColor.Tag = one
        mGutterBackColor = gutterBackColor

        one = New clsOneSetting(STR_GutterBookmark, _
                                    "Bookmark color", _
                                    "", _
                                    gutterFont, _
                                    bookmarkColor, _
                                    False)
        mBookmarkColor = one.Color
        ndBookmark.Tag = one
        mBookmarkColor = bookmarkColor

        ' The gutter text entry is kept whole because SetScheme needs both its Color and its Font.
        mGutterTextSettings = New clsOneSetting(STR_GutterText, _
                                    "Gutter text font and color", _
                                    "", _
                                    gutterFont, _
                                    gutterForeColor, _
                                    False)
        ndGutterText.Tag = mGutterTextSettings

        ' This setting has no Font, so SetControlsFromNode leaves the font controls unchanged for
        ' it.
        mTextRangeBoxSettings = New clsOneSetting(STR_NodeTextRangeBox, _
                                        "Text highlight range box color", _
                                        "", _
                                        Nothing, _
                                        textRangeBoxColor, _
                                        False)
        mTextRangeBoxColor = textRangeBoxColor
        ndTextRangeBox.Tag = mTextRangeBoxSettings

        ' The groups are emptied here because OnEachSetting only appends.
        ndStd.Nodes.Clear()
        ndCust.Nodes.Clear()

    End Sub
    ''' <summary>
    ''' Called once per scheme item. Each node is keyed by the setting's Name and shows its
    ''' Description, under Standard or Custom according to the Custom flag.
    ''' </summary>
    Private Sub Scheme_OnEachSetting(ByVal one As clsOneSetting) Handles Scheme.OnEachSetting

        Dim n As TreeNode
        Dim includeItem As Boolean = True

        Select Case one.Custom
            Case False
                n = New TreeNode(one.Name)
                n.Tag = one
                n.Text = one.Description
                ndStd.Nodes.Add(n)
            ' includeItem is True, so this branch takes the custom settings.
            Case includeItem
                n = New TreeNode(one.Name)
                n.Tag = one
                n.Text = one.Description
                ndCust.Nodes.Add(n)
        End Select

    End Sub
    ''' <summary>
    ''' Selects the first General node and ends the update begun in OnStartLoading.
    ''' </summary>
    Private Sub Scheme_OnEndLoading(ByVal indent As Integer) Handles Scheme.OnEndLoading

        ndGeneral.Expand()
        ndStd.Expand()
        ndCust.Expand()
        tvCodes.SelectedNode = ndGeneral.Nodes(0)
        tvCodes.EndUpdate()

        ' The scheme's indent is used directly as a list index, so it must fall within cboIndent's
        ' items.
        cboIndent.SelectedIndex = indent

        ' Cleared last so that the load itself leaves no unsaved mark.
        DirtyScheme = False

    End Sub
    ''' <summary>
    ''' The reverse of loading. It sends the General values, then every Standard setting, then every
    ''' Custom setting, in tree order. Errors are logged and not raised, so SetSample still redraws.
    ''' </summary>
    Private Sub SetScheme()

        Try

            Scheme.SetSchemeGeneral(cboIndent.SelectedIndex, _
                                    mDocumentBackColor, _
                                    mGutterBackColor, _
                                    mGutterTextSettings.Color, _
                                    mBookmarkColor, _
                                    mGutterTextSettings.Font, _
                                    mTextRangeBoxSettings.Color)

            Dim nd As TreeNode
            For Each nd In ndStd.Nodes
                Scheme.SetSchemeItem(CType(nd.Tag, clsOneSetting))
            Next
            For Each nd In ndCust.Nodes
                Scheme.SetSchemeItem(CType(nd.Tag, clsOneSetting))
            Next

        Catch ex As Exception
            mLog.LogError(ex)
        End Try

    End Sub


    ''' <summary>
    ''' The sample is refreshed first so that values still sitting in the controls reach Scheme
    ''' before it saves. A failed save leaves DirtyScheme True.
    ''' </summary>
    Private Function SaveScheme() As Boolean

        Try
            If SetSample() = True Then
                Dim ret As Boolean = Scheme.Save()
                DirtyScheme = Not ret
                Return ret
            Else
                Return False
            End If
        Catch ex As Exception
            mLog.LogError(ex)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Replaces the tree with a template in which every setting uses the form's font and black. It
    ''' returns the name for the new scheme, or "" after a logged error, and neither saves nor loads
    ''' anything.
    ''' </summary>
    Private Function NewScheme() As String

        ' The brackets make this refer to the form's Font property, not the Font type.
        Dim fnt As Font = [Font]
        Dim clr As Color = Color.Black

        Dim NewName As String

        Try
            Dim one As clsOneSetting
            Dim nd As TreeNode

            ' The name is taken from the current scheme count. With 3 schemes, the new one is
            ' named "NEW_3", or the next free number when that file exists.
            NewName = FreeNewName(SchemeFolder, cboScheme.Items.Count)

            ' The General nodes get fresh settings so that no edits carry over from the previous
            ' scheme.
            ndBackColor.Tag = New clsOneSetting(STR_DocumentBackColor, _
                                "Background color", "", fnt, clr, _
                                False)
            ndGutterBackColor.Tag = New clsOneSetting(STR_GutterBackColor, _
                                "Background color for the gutter", "", fnt, clr, _
                                False)
            ndBookmark.Tag = New clsOneSetting(STR_GutterBookmark, _
                                "Bookmark color", "", fnt, clr, _
                                False)
            ndGutterText.Tag = New clsOneSetting(STR_GutterText, _
                                "Gutter text font and color", "", _
                                fnt, clr, _
                                False)
            ndTextRangeBox.Tag = New clsOneSetting(STR_NodeTextRangeBox, _
                                "Text range highlight box", "", _
                                fnt, clr, _
                              False)
            ' The general values kept aside for saving follow the new entries, as loading does.
            mDocumentBackColor = clr : mGutterBackColor = clr : mBookmarkColor = clr : mTextRangeBoxColor = clr
            mGutterTextSettings = CType(ndGutterText.Tag, clsOneSetting)
            mTextRangeBoxSettings = CType(ndTextRangeBox.Tag, clsOneSetting)

            ' The order of this list becomes the Standard order that ScrollSampleByNode maps to
            ' sample lines (index + 1).
            ndStd.Nodes.Clear()

            one = New clsOneSetting("Default", _
                                "Default Text", _
                                "*", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("X", _
                                "X Positions", _
                                "X", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("Y", _
                                 "Y Positions", _
                                 "Y", fnt, clr, _
                                 False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("Z", _
                                "Z Positions", _
                                "Z", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("Rapid", _
                                 "Rapid positioning", _
                                 "G00", fnt, clr, _
                                 False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("Cutting", _
                               "Cutting mode", _
                               "G01", fnt, clr, _
                               False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("CW_Arc", _
                               "Clockwise circle cutting", _
                               "G02", fnt, clr, _
                               False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("CCW_Arc", _
                                "Counter-clockwise circle cutting", _
                                "G03", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("CompLeft", _
                               "Cutter compensation, tool-left", _
                               "G41", fnt, clr, _
                               False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("CompRight", _
                                "Cutter compensation, tool-right", _
                                "G42", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("CompOff", _
                                "Cutter compensation cancel", _
                                "G40", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("Incremental", _
                                "Incremental positioning mode", _
                                "G91", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("Absolute", _
                                "Absolute positioning mode", _
                                "G90", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)
            ' These two use the STR_ names because AfterSelect enables editing of their third text
            ' only for them, with limits of 8 and 1 characters.
            one = New clsOneSetting(STR_NodeComments, _
                                "Comments", _
                                ";()", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting(STR_NodeSkip, _
                                "Block Skip", _
                                "/", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            one = New clsOneSetting("Highlight", _
                                "Highlight replacements and operations", _
                                "", fnt, clr, _
                                False)
            nd = New TreeNode(one.Name)
            nd.Tag = one
            ndStd.Nodes.Add(nd)

            ndStd.Expand()

            ndCust.Nodes.Clear()

            ' The entries are named Custom_0, Custom_1 and Custom_2 from the count at each add.
            ' AddCustomSetting also selects each new node, so "Z-" ends up selected.
            AddCustomSetting("F", "Feed rate", fnt, clr)
            AddCustomSetting("S", "Spindle speed", fnt, clr)
            AddCustomSetting("Z-", "Negative Z", fnt, clr)

            ndCust.Expand()

            Return NewName

        Catch ex As Exception
            mLog.LogError(ex)
            Return ""
        End Try

    End Function
    ''' <summary>"NEW_" with the first number from start whose .xml file the folder does not hold.</summary>
    Private Shared Function FreeNewName(ByVal folder As String, ByVal start As Integer) As String
        ' The number climbs past files that exist. If NEW_3.xml and NEW_4.xml exist and start is
        ' 3, the result is "NEW_5".
        While IO.File.Exists(IO.Path.Combine(folder, "NEW_" & start & ".xml"))
            start += 1
        End While
        Return "NEW_" & start
    End Function
    ''' <summary>
    ''' Appends a custom setting named from the current Custom count, so a third entry becomes
    ''' Custom_2, and then selects it.
    ''' </summary>
    Private Sub AddCustomSetting(ByVal text As String, ByVal desc As String, ByVal fnt As Font, ByVal foreClr As Color)

        Try
            Dim one As New clsOneSetting("Custom_" & ndCust.Nodes.Count, _
                                                desc, _
                                                text, _
                                                fnt, _
                                                foreClr, _
                                                True)

            Dim nd As New TreeNode(one.Name)
            nd.Tag = one
            ndCust.Nodes.Add(nd)
            ' Selecting the node raises BeforeSelect, which stores the edits of the previous node,
            ' and AfterSelect, which loads this one.
            tvCodes.SelectedNode = nd

        Catch ex As Exception
            mLog.LogError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Copies mSelNodeSettings into the editing controls and redraws. When it is Nothing, the
    ''' exception is only logged.
    ''' </summary>
    Private Sub SetControlsFromNode()

        Try

            Dim one As clsOneSetting = mSelNodeSettings

            ' ContainsColor gives the index or -1. An unlisted color is added so that it can be
            ' selected.
            Dim n As Int32 = cboColor.ContainsColor(one.Color)
            If n > -1 Then
                cboColor.SelectedIndex = n
            Else
                cboColor.SelectedIndex = cboColor.Items.Add(one.Color)
            End If

            Dim EnableFontSetting As Boolean
            ' These four entries hold only a color, so their font controls are disabled. The
            ' gutter text entry keeps them enabled.
            Select Case one.Name

                Case STR_DocumentBackColor, _
                     STR_GutterBackColor, _
                     STR_NodeTextRangeBox, _
                     STR_GutterBookmark
                    EnableFontSetting = False

                Case Else
                    EnableFontSetting = True

            End Select

            txtGcode.Text = one.MatchText
            txtDescription.Text = one.Description

            If one.Font IsNot Nothing Then
                ' CInt rounds half to even, so 10.5 points shows as 10 and 11.5 as 12. SetSample
                ' then writes that whole size back.
                cboSize.Text = CInt(one.Font.Size)
                cboFont.Text = one.Font.FontFamily.Name
                chkBold.Checked = one.Font.Bold
                chkItalic.Checked = one.Font.Italic
                chkUnderline.Checked = one.Font.Underline
            End If

            cboSize.Enabled = EnableFontSetting
            cboFont.Enabled = EnableFontSetting
            chkBold.Enabled = EnableFontSetting
            chkItalic.Enabled = EnableFontSetting
            chkUnderline.Enabled = EnableFontSetting

            one = Nothing

            ' SetSample calls SetNodeFromControls, so the values just shown are immediately
            ' written back into the same setting.
            SetSample()

        Catch ex As Exception
            mLog.LogError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the controls into the selected setting and mirrors the General entries into the m*
    ''' fields that SetScheme reads. It returns False at once when nothing is selected.
    ''' </summary>
    Private Function SetNodeFromControls() As Boolean

        If mSelNodeSettings Is Nothing = True Then Return False

        Dim one As clsOneSetting = mSelNodeSettings
        one.MatchText = txtGcode.Text
        one.Color = cboColor.SelectedColor
        ' Every setting gets a Font here, including the color-only entries whose font controls are
        ' disabled.
        one.Font = GetFont()
        one.Description = txtDescription.Text

        Select Case mSelNodeSettings.Name
            Case STR_DocumentBackColor
                mDocumentBackColor = one.Color

            Case STR_GutterBackColor
                mGutterBackColor = one.Color

            Case STR_GutterBookmark
                mBookmarkColor = one.Color

            Case STR_GutterText
                mGutterTextSettings = mSelNodeSettings

            Case STR_NodeTextRangeBox
                mTextRangeBoxSettings = mSelNodeSettings
                mTextRangeBoxColor = mSelNodeSettings.Color

            ' Standard and custom nodes show their description, so the tree text follows the edit.
            Case Else
                If tvCodes.SelectedNode IsNot Nothing Then
                    tvCodes.SelectedNode.Text = one.Description
                End If

        End Select
        one = Nothing

    End Function
    ''' <summary>
    ''' Saves the outgoing node's edits while it is still mSelNodeSettings, before AfterSelect
    ''' replaces it.
    ''' </summary>
    Private Sub tvCodes_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvCodes.BeforeSelect

        If mSelNodeSettings IsNot Nothing Then
            SetNodeFromControls()
        End If

    End Sub
    ''' <summary>
    ''' Sets up the editor for the new node. Group nodes only show help text. Child nodes become
    ''' mSelNodeSettings and set which fields may be edited.
    ''' </summary>
    Private Sub tvCodes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvCodes.AfterSelect

        Try

            mSelNodeSettings = Nothing
            txtGcode.Enabled = False

            ' Loading the controls can trigger change handlers, so the flag is restored afterwards
            ' and a plain selection never changes it.
            Dim save As Boolean = DirtyScheme
            ' Dragging is enabled only for custom nodes, further down.
            tvCodes.AllowDrop = False

            If e.Node.Parent Is Nothing Then

                Select Case e.Node.Name
                    Case STR_NodeStandard
                        txtDescription.Text = My.Resources.msgStandardNodeInfo
                        txtGcode.Text = STR_NodeStandard
                    Case STR_NodeCustom
                        txtDescription.Text = My.Resources.msgCustomNodeInfo
                        txtGcode.Text = STR_NodeCustom
                    Case STR_NodeGeneral
                        txtDescription.Text = My.Resources.msgGeneralNodeInfo
                        txtGcode.Text = STR_NodeGeneral
                End Select

                ' Adding is offered on the Custom group and its children, and removing only on
                ' custom children.
                btnAddCustom.Enabled = e.Node.Name = STR_NodeCustom
                btnRemoveCustom.Enabled = False
                rtfSample.Invalidate()
                rtfSample.Update()

            Else

                ' A child without a setting leaves mSelNodeSettings Nothing and the match text
                ' disabled.
                If e.Node.Tag Is Nothing Then Return

                btnAddCustom.Enabled = e.Node.Parent.Name = STR_NodeCustom

                mSelNodeSettings = CType(e.Node.Tag, clsOneSetting)

                btnRemoveCustom.Enabled = e.Node.Parent.Name = STR_NodeCustom

                If e.Node.Parent.Name = STR_NodeStandard Then
                    'standard nodes

                    Select Case mSelNodeSettings.Name

                        ' Only the comment and block-skip texts are editable among the Standard
                        ' items. The others keep txtGcode disabled from the start of this method.
                        Case STR_NodeComments
                            txtGcode.Enabled = True
                            txtGcode.MaxLength = 8

                        Case STR_NodeSkip
                            txtGcode.Enabled = True
                            txtGcode.MaxLength = 1

                        Case Else
                            txtGcode.MaxLength = 32

                    End Select

                ElseIf e.Node.Parent.Name = STR_NodeCustom Then
                    txtGcode.Enabled = True
                    txtGcode.MaxLength = 32
                    tvCodes.AllowDrop = True 'custom nodes can be moved.

                ElseIf e.Node.Parent.Name = STR_NodeGeneral Then
                    txtGcode.Enabled = False

                End If

                SetControlsFromNode()
                ScrollSampleByNode(e.Node)
            End If

            DirtyScheme = save

        Catch ex As Exception
            mLog.LogError(ex)
        End Try

    End Sub
    Private Sub ScrollSampleByNode(ByVal nd As TreeNode)

        Dim line As Int32

        If nd.Parent.Name = STR_NodeStandard Then
            line = nd.Index + 1
        ElseIf nd.Parent.Name = STR_NodeCustom Then
            line = nd.Index + 1 + ndStd.Nodes.Count
        End If

        rtfSample.ScrollLineToCenter(line)
        rtfSample.HighlightLineWithRectangle(line)

    End Sub

    ''' <summary>
    ''' Deleting is offered only while more than one scheme exists. AskToSaveSettings runs before
    ''' the load so that pending edits of the old scheme can be saved before the tree is replaced.
    ''' Errors also show in the status bar.
    ''' </summary>
    Private Sub cboScheme_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboScheme.SelectedIndexChanged

        Try

            tsbDeleteScheme.Enabled = cboScheme.Items.Count > 1
            bSchemeNameChangedAfterLoad = False
            AskToSaveSettings()
            LoadAndSetSample()

        Catch ex As Exception
            mLog.LogError(ex)
            Status.Text = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' mSelNodeSettings is cleared first so that the selection changes during the load do not write
    ''' the controls into the old scheme's setting.
    ''' </summary>
    Private Sub LoadAndSetSample()

        mSelNodeSettings = Nothing
        Scheme.Load(cboScheme.Text)
        ' OnEndLoading already selected this node, and selecting it again raises no AfterSelect,
        ' so the controls and sample are refreshed explicitly.
        tvCodes.SelectedNode = ndGeneral.Nodes(0)
        mSelNodeSettings = CType(ndGeneral.Nodes(0).Tag, clsOneSetting)
        SetControlsFromNode()
        SetSample()

    End Sub
    Private Sub txtUndoLimit_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUndoLimit.KeyPress

        ' KeyPress fires before the typed character is added, so this checks the text as the
        ' keystroke would leave it. Values above 100000 are set back to 100000 and the key dropped.
        With txtUndoLimit
            ' For example, "50000" with the caret at the end and "0" typed gives 500000, so the
            ' text becomes 100000.
            If Val(.Text.Remove(.SelectionStart, .SelectionLength).Insert(.SelectionStart, eventArgs.KeyChar)) > 100000 Then
                .Text = 100000
                .SelectionStart = .TextLength
                eventArgs.Handled = True
            End If
        End With

    End Sub

    ''' <summary>
    ''' Only a change made in a focused control marks the scheme dirty. The values that
    ''' SetControlsFromNode puts into unfocused controls redraw nothing here.
    ''' </summary>
    Private Sub SchemeSettingChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles chkBold.CheckedChanged, _
            chkItalic.CheckedChanged, _
            chkUnderline.CheckedChanged, _
            cboSize.SelectedIndexChanged, _
            cboFont.SelectedIndexChanged, _
            cboColor.SelectedIndexChanged, _
            cboIndent.SelectedIndexChanged

        If CType(sender, Control).Focused Then DirtyScheme = SetSample()

    End Sub


    ''' <summary>
    ''' Flags a typed scheme name. Changing the selection resets the flag.
    ''' </summary>
    Private Sub cboScheme_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboScheme.TextChanged

        bSchemeNameChangedAfterLoad = True

    End Sub

#Region "Color_Picker"
    ''' <summary>
    ''' The color palette appears while the pointer is over the swatch and hides when the pointer
    ''' leaves it.
    ''' </summary>
    Private Sub picColor2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picColor2.MouseEnter

        pbColorPicker2.Visible = True
        lblColorSample.Visible = True
        pbColorPicker2.BringToFront()

    End Sub
    ''' <summary>
    ''' Takes the color shown under the pointer, adds it to the list if needed, and redraws.
    ''' SetSample also stores it into the selected setting. Exceptions are ignored.
    ''' </summary>
    Private Sub pbColorPicker2_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbColorPicker2.MouseDown

        Try
            If cboColor.Items.Contains(lblColorSample.BackColor) = True Then
                cboColor.SelectedColor = lblColorSample.BackColor
            Else
                cboColor.SelectedIndex = cboColor.Items.Add(lblColorSample.BackColor)
            End If
            DirtyScheme = SetSample()
        Catch
        End Try

    End Sub
    Private Sub pbColorPicker2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbColorPicker2.MouseLeave

        pbColorPicker2.Visible = False
        lblColorSample.Visible = False

    End Sub
    ''' <summary>
    ''' Reads the pixel under the pointer from a copy of the palette image and passes it through
    ''' cboColor.GetKnownColor. The label shows its name and components padded to three digits, so
    ''' (255,128,0) reads "R=255 G=128 B=000". Exceptions, such as reading outside the image, are
    ''' ignored.
    ''' </summary>
    Private Sub pbColorPicker2_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbColorPicker2.MouseMove

        Try
            Using bmp As New Bitmap(pbColorPicker2.Image)
                Dim clr As Color = cboColor.GetKnownColor(bmp.GetPixel(e.X, e.Y), 0)
                lblColorSample.BackColor = clr
                lblColorSample.ForeColor = Color.FromArgb(InverseRGB(clr.ToArgb))
                lblColorSample.Text = clr.Name & " " & _
                                      clr.R.ToString("R=000") & " " & _
                                      clr.G.ToString("G=000") & " " & _
                                      clr.B.ToString("B=000")
            End Using
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' XOR with FFFFFF flips the red, green and blue bytes and keeps alpha. FF336699 becomes
    ''' FFCC9966, and opaque black becomes opaque white.
    ''' </summary>
    Private Function InverseRGB(ByVal c As Int32) As Int32

        Return (c Xor &HFFFFFF)

    End Function

#End Region

    ''' <summary>
    ''' With several nodes selected, Apply to All is enabled. With one node, it is enabled only when
    ''' that node is the Standard or Custom group. A count of 0 leaves the button unchanged.
    ''' </summary>
    Private Sub tvCodes_AfterMultiSelect(ByVal sender As Object, ByVal ct As Int32) Handles tvCodes.AfterMultiSelect

        If ct > 1 Then
            btnApplyToAll.Enabled = ct > 1
        ElseIf ct = 1 Then
            btnApplyToAll.Enabled = _
            tvCodes.SelectedNode.Name = STR_NodeStandard Or _
            tvCodes.SelectedNode.Name = STR_NodeCustom

        End If

    End Sub
    ''' <summary>
    ''' Copies the current color and a single Font object into each selected setting, or into every
    ''' child of the selected group. All of them then share that one Font instance.
    ''' </summary>
    Private Sub btnApplyToAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyToAll.Click

        Dim fnt As Font = GetFont

        If tvCodes.SelectedNodes.Count > 1 Then

            Dim nd As TreeNode
            For Each nd In tvCodes.SelectedNodes
                Dim one As clsOneSetting = CType(nd.Tag, clsOneSetting)
                ' A group node among the selection has no setting of its own.
                If one Is Nothing Then Continue For
                one.Color = cboColor.SelectedColor
                one.Font = fnt
                one = Nothing
            Next

        ElseIf tvCodes.SelectedNode.Name = STR_NodeStandard Or _
           tvCodes.SelectedNode.Name = STR_NodeCustom Then

            Dim nd As TreeNode
            For Each nd In tvCodes.SelectedNode.Nodes
                Dim one As clsOneSetting = CType(nd.Tag, clsOneSetting)
                one.Color = cboColor.SelectedColor
                one.Font = fnt
                one = Nothing
            Next
        End If

        DirtyScheme = SetSample()

    End Sub
    ''' <summary>
    ''' The new entry copies the font and color of the current setting, or of the first General
    ''' setting when none is selected.
    ''' </summary>
    Private Sub btnAddCustom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddCustom.Click

        Dim source As clsOneSetting = If(mSelNodeSettings, CType(ndGeneral.Nodes(0).Tag, clsOneSetting))

        AddCustomSetting("NEW", "description", source.Font, source.Color)
        DirtyScheme = True

    End Sub
    ''' <summary>
    ''' Removing a node shifts the later custom indices and their sample lines. The redraw rebuilds
    ''' the sample from the remaining nodes.
    ''' </summary>
    Private Sub btnRemoveCustom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveCustom.Click

        tvCodes.SelectedNode.Remove()
        DirtyScheme = SetSample()

    End Sub

#End Region

#Region " Code Navigator "


    ''' <summary>
    ''' Shows the navigator node's text and pattern and selects the image node whose Name equals its
    ''' ImageKey. Find searches only the top level of tvNavAvailableImages.
    ''' </summary>
    Private Sub tvCodeTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvNavCodeTree.AfterSelect

        Dim nd As TreeNode = e.Node
        txtNavNodeName.Text = nd.Text

        If nd.ImageKey.Length > 0 Then
            tvNavAvailableImages.SelectedNode = tvNavAvailableImages.Nodes.Find(nd.ImageKey, False)(0)
        End If

        txtNavRegExMatch.Text = CStr(nd.Tag)
        nd = Nothing
        SetNavButtonStatus()

    End Sub


#End Region

#End Region

End Class
