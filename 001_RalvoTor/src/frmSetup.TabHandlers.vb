' Backs the setup dialog's tabs: the code navigator tree editor, the list of external "send to"
' programs, colour schemes, keyboard shortcuts and a General tab that saves everything at once.
' Each tab tracks unsaved edits in its own flag (DirtyNavigator, DirtySendTo, DirtyScheme,
' DirtyMenus). The General save and the prompt shown on entering any tab act on those flags. The
' send-to editor keeps mSendToProgs in step with lstSendTo by index and uses mRecord as a shared
' buffer between selecting an entry and saving it. Navigator and scheme toolbars save, rename,
' copy or delete XML files, then reload their combo and reselect by name so the matching load
' runs.
Option Compare Text
Option Explicit On

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports System.IO


Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Signature of the OnSaveScheme event, which is raised after a successful scheme save with
    ''' Scheme.Name so listeners can refresh their menus.
    ''' </summary>
    Public Delegate Sub OnSaveSchemeEventHandler(ByVal name As String)

#Region "Form"

#Region "Code Navigator"

    ''' <summary>
    ''' Recomputes the navigator buttons from the current selection. Add needs a match pattern, a
    ''' name and an image. Apply is switched off here and only comes back through an image selection
    ''' or a text edit.
    ''' </summary>
    Private Sub SetNavButtonStatus()
        ' set button status
        btnNavRemoveNode.Enabled = Not (tvNavCodeTree.SelectedNode Is Nothing)
        btnNavAddNode.Enabled = (txtNavRegExMatch.Text.Length > 0) AndAlso _
                                (txtNavNodeName.Text.Length > 0) AndAlso _
                                tvNavAvailableImages.SelectedNode IsNot Nothing
        btnNavApply.Enabled = False
        btnNavAddChild.Enabled = Not (tvNavCodeTree.SelectedNode Is Nothing)
    End Sub

    ''' <summary>
    ''' Picking an image enables Apply only when there is a code tree node for it to be applied to.
    ''' </summary>
    Private Sub tvNavAvailableImages_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvNavAvailableImages.AfterSelect
        btnNavApply.Enabled = Not (tvNavCodeTree.SelectedNode Is Nothing)
    End Sub

    ''' <summary>
    ''' Builds a node from the three inputs and nests it under the selected node. With no image
    ''' selected, reading SelectedNode.ImageKey throws, and the catch logs the error and shows it in
    ''' the status bar.
    ''' </summary>
    Private Sub btnAddChild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavAddChild.Click
        Try
            ' add children to currently selected code
            Dim tNode As New TreeNode
            With tNode
                .Text = txtNavNodeName.Text
                .ImageKey = tvNavAvailableImages.SelectedNode.ImageKey
                .SelectedImageKey = .ImageKey
                ' The node's Tag carries the match pattern. Apply overwrites it the same way
                ' later.
                .Tag = txtNavRegExMatch.Text
            End With
            ' The new node is attached only when there is a parent to hold it.
            If tvNavCodeTree.SelectedNode IsNot Nothing Then
                tvNavCodeTree.SelectedNode.Nodes.Add(tNode)
            End If
            DirtyNavigator = True
        Catch ex As Exception
            mLog.LogError(ex)
            Me.Status.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same inputs as Add Child, but always appends at the top level, whatever is
    ''' selected.
    ''' </summary>
    Private Sub btnNavAddNode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavAddNode.Click
        Try
            ' add a node to the code navigator (root)
            Dim tNode As New TreeNode
            With tNode
                .Text = txtNavNodeName.Text
                .ImageKey = tvNavAvailableImages.SelectedNode.ImageKey
                .SelectedImageKey = .ImageKey
                .Tag = txtNavRegExMatch.Text
            End With
            tvNavCodeTree.Nodes.Add(tNode)
            DirtyNavigator = True
        Catch ex As Exception
            mLog.LogError(ex)
            Me.Status.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Edits the selected node in place, so its children and its position in the tree are kept.
    ''' </summary>
    Private Sub btnNavApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavApply.Click
        Try
            ' update an existing node
            If tvNavCodeTree.SelectedNode IsNot Nothing Then
                With tvNavCodeTree.SelectedNode
                    .Text = txtNavNodeName.Text
                    .ImageKey = tvNavAvailableImages.SelectedNode.ImageKey
                    .SelectedImageKey = .ImageKey
                    .Tag = txtNavRegExMatch.Text
                End With
                DirtyNavigator = True
            End If
        Catch ex As Exception
            mLog.LogError(ex)
            Me.Status.Text = ex.Message
        End Try
    End Sub

    Private Sub btnRemoveNode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavRemoveNode.Click
        Try
            ' Afterwards the buttons are recomputed against whatever node the tree selects next.
            tvNavCodeTree.Nodes.Remove(tvNavCodeTree.SelectedNode)
            DirtyNavigator = True
            SetNavButtonStatus()
        Catch ex As Exception
            mLog.LogError(ex)
            Me.Status.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the displayed navigator for the one chosen in the combo. The save prompt runs first,
    ''' while the old tree and mCurrentNavigatorBarFile are still in place, so pending edits can be
    ''' written before both are replaced.
    ''' </summary>
    Private Sub cboCodeNavigatorNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCodeNavigatorNames.SelectedIndexChanged
        Try

            ' ask to save the current settings
            AskToSaveSettings()

            ' clear the function fields
            Me.txtNavNodeName.Clear()
            ' Clearing fires TextChanged, which enables Apply but does not mark the navigator
            ' dirty, because only KeyPress does that.
            Me.txtNavRegExMatch.Clear()

            ' load data for selected item
            Me.mCurrentNavigatorBarFile = NavigatorSettingsFolder & Me.cboCodeNavigatorNames.Text & ".xml"
            ' The path is folder + name + ".xml". For example, choosing "VB" loads VB.xml from
            ' NavigatorSettingsFolder.
            Me.tvNavCodeTree.LoadXML(Me.mCurrentNavigatorBarFile)

            ' save user preferences
            My.Settings.LastCodeTreeIndex = Me.cboCodeNavigatorNames.SelectedIndex

            ' The description travels in the tree's Tag. The save branch writes the text box back
            ' into Tag before SaveXML.
            Me.txtCodeTreeDescription.Text = CStr(Me.tvNavCodeTree.Tag)

            ' reset flags
            If Me.tvNavCodeTree.Nodes.Count > 0 Then Me.tvNavCodeTree.SelectedNode = Me.tvNavCodeTree.Nodes(0)
            ' Both flags are reset after loading, so the load itself does not count as an edit or
            ' a rename. A name typed into the combo later is then treated as a rename when saving.
            Me.bCodeTreeNameChangedAfterLoad = False
            DirtyNavigator = False

            ' set status
            Me.tsbDeleteCodeNavigator.Enabled = (Me.cboCodeNavigatorNames.Items.Count > 1)
        Catch ex As Exception
            mLog.LogError(ex)
            Me.Status.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Only real keystrokes mark the navigator dirty. Programmatic text changes go through
    ''' TextChanged, which only enables Apply.
    ''' </summary>
    Private Sub txtCodeTreeFields_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNavRegExMatch.KeyPress, txtNavNodeName.KeyPress, txtCodeTreeDescription.KeyPress
        DirtyNavigator = True
        Me.btnNavApply.Enabled = True
    End Sub

    Private Sub txtCodeTreeFields_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNavRegExMatch.TextChanged, txtNavNodeName.TextChanged, txtCodeTreeDescription.TextChanged
        Me.btnNavApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Typing into the combo flags a rename. The save branch then renames the current file to the
    ''' typed name instead of overwriting it.
    ''' </summary>
    Private Sub cboCodeNavigatorNames_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCodeNavigatorNames.KeyPress
        Me.bCodeTreeNameChangedAfterLoad = True
    End Sub

#End Region

#Region "Send To"

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        With Me.dlgExternalProgram
            .ShowReadOnly = False
            ' The first filter entry shows .exe and .bat files, and the second shows everything.
            .Filter = "(*.EXE;*.BAT)|*.exe;*.bat|(*.*)|*.*"
            .Title = My.Resources.msgSelectExternalProgram
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.txtExePath.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each mSendToProgs entry is "title|path|parameters". Only the title is listed, so list
    ''' position i always matches mSendToProgs(i). As a side effect, mRecord ends up holding the
    ''' last entry's fields.
    ''' </summary>
    Private Sub LoadSendToList()

        Me.lstSendTo.Items.Clear()

        For Each s As String In Me.mSendToProgs
            mRecord = s.Split("|"c)
            Me.lstSendTo.Items.Add(Me.mRecord(0))
        Next

    End Sub

    ''' <summary>
    ''' Clears the editor and disables Save and Delete, then refills them from the selected entry.
    ''' Up is disabled on the first row and Down on the last, so UpDown_Click never moves an entry
    ''' past either end.
    ''' </summary>
    Private Sub lstSendTo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSendTo.SelectedIndexChanged
        Me.txtTitle.Text = ""
        Me.txtExePath.Text = ""
        Me.txtParameters.Text = ""
        Me.tsbDeleteSendTo.Enabled = False
        Me.tsbSaveSendTo.Enabled = False
        If Me.lstSendTo.SelectedIndex < 0 Then
            Exit Sub
        End If
        Me.cmdUp.Enabled = True
        Me.cmdDown.Enabled = True
        If Me.lstSendTo.SelectedIndex = 0 Then
            Me.cmdUp.Enabled = False
        End If
        If Me.lstSendTo.SelectedIndex = Me.lstSendTo.Items.Count - 1 Then
            Me.cmdDown.Enabled = False
        End If
        ' mRecord is loaded here and reused by the Save branch. An entry with fewer than two "|"
        ' separators throws when the missing fields are read.
        Me.mRecord = Me.mSendToProgs(Me.lstSendTo.SelectedIndex).Split("|"c)
        Me.txtTitle.Text = Me.mRecord(0)
        Me.txtExePath.Text = Me.mRecord(1)
        Me.txtParameters.Text = Me.mRecord(2)
        Me.tsbDeleteSendTo.Enabled = True
        Me.tsbSaveSendTo.Enabled = True
    End Sub

    Private Sub InputTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtExePath.TextChanged, txtParameters.TextChanged
        ' New is offered only when both a title and a program path are present. Parameters are
        ' optional.
        Me.tsbNewSendTo.Enabled = (Me.txtTitle.Text.Length > 0 And Me.txtExePath.Text.Length > 0)
    End Sub

    ''' <summary>
    ''' Moves the selected entry one place by removing it and reinserting it. For example, with
    ''' A,B,C and B selected, Up removes B to leave A,C, inserts it at 0 to give B,A,C, and
    ''' reselects index 0.
    ''' </summary>
    Private Sub UpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUp.Click, cmdDown.Click
        Dim iIndex As Integer
        Dim sItem As String
        Dim btn As Button
        btn = DirectCast(sender, Button)
        If Me.lstSendTo.SelectedIndex > -1 Then
            iIndex = Me.lstSendTo.SelectedIndex
            sItem = Me.mSendToProgs(iIndex)
            Me.mSendToProgs.RemoveAt(iIndex)
            Me.lstSendTo.Items.Clear()
            ' The button is identified by its control name. Option Compare Text makes this match
            ' ignore letter case.
            Select Case btn.Name
                Case "cmdUp"
                    iIndex -= 1
                    Me.mSendToProgs.Insert(iIndex, sItem)
                Case "cmdDown"
                    iIndex += 1
                    Me.mSendToProgs.Insert(iIndex, sItem)
            End Select
            Me.LoadSendToList()
            ' Setting SelectedIndex fires SelectedIndexChanged, which reloads the text boxes and
            ' recomputes Up and Down for the new position.
            Me.lstSendTo.SelectedIndex = iIndex
        End If
        Me.Status.Text = My.Resources.msgReady
    End Sub

    Private Sub SendToButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSaveSendTo.Click, tsbNewSendTo.Click, tsbDeleteSendTo.Click
        Dim iIndex As Integer
        Dim sItem As String
        Try
            Select Case DirectCast(sender, ToolStripButton).Name
                Case "tsbSaveSendTo"
                    ' Save writes into mRecord as filled by the last selection, so the joined
                    ' string keeps that entry's field count. For example, "Editor", "ed.exe" and
                    ' "/a" join to "Editor|ed.exe|/a".
                    Me.mRecord(0) = Me.txtTitle.Text.Trim
                    Me.mRecord(1) = Me.txtExePath.Text.Trim
                    Me.mRecord(2) = Me.txtParameters.Text.Trim
                    sItem = String.Join("|", Me.mRecord)
                    If Not System.IO.File.Exists(Me.txtExePath.Text) Then
                        Me.Status.Text = String.Format(My.Resources.msgFileNotFound, Me.txtExePath.Text)
                        Beep()
                        Me.txtExePath.Focus()
                        Exit Sub
                    End If
                    ' With nothing selected, the record is validated but stored nowhere. The dirty
                    ' flag is still cleared.
                    If Me.lstSendTo.SelectedIndex > -1 Then
                        iIndex = Me.lstSendTo.SelectedIndex
                        Me.mSendToProgs(iIndex) = sItem
                        Me.lstSendTo.Items(iIndex) = Me.mRecord(0)
                    End If
                    Me.DirtySendTo = False
                Case "tsbNewSendTo"
                    ' New reuses mRecord as its buffer. The joined string is what later gets split
                    ' again when the entry is selected.
                    Me.mRecord(0) = Me.txtTitle.Text.Trim
                    Me.mRecord(1) = Me.txtExePath.Text.Trim
                    Me.mRecord(2) = Me.txtParameters.Text.Trim
                    sItem = String.Join("|", Me.mRecord)
                    If Not System.IO.File.Exists(Me.txtExePath.Text) Then
                        Me.Status.Text = String.Format(My.Resources.msgFileNotFound, Me.txtExePath.Text)
                        Beep()
                        Me.txtExePath.Focus()
                        Exit Sub
                    End If
                    ' The duplicate test compares the whole joined string. The same title with a
                    ' different path or parameters is accepted as a new entry.
                    If Me.mSendToProgs.Contains(sItem) Then
                        Me.Status.Text = My.Resources.msgItemExists
                        Beep()
                        Me.txtExePath.Focus()
                        Exit Sub
                    End If
                    Me.mSendToProgs.Add(sItem)
                    ' Items.Add returns the new row's index, and selecting it fires
                    ' SelectedIndexChanged, which reloads the editor and mRecord from the stored
                    ' entry.
                    Me.lstSendTo.SelectedIndex = Me.lstSendTo.Items.Add(Me.mRecord(0))
                Case "tsbDeleteSendTo"
                    If Me.lstSendTo.SelectedIndex > -1 Then
                        ' The list is rebuilt after removal so titles stay aligned with
                        ' mSendToProgs. The first row is then selected if any remain.
                        Me.mSendToProgs.RemoveAt(Me.lstSendTo.SelectedIndex)
                        Me.LoadSendToList()
                        If Me.lstSendTo.Items.Count > 0 Then
                            Me.lstSendTo.SelectedIndex = 0
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' Errors from this handler only appear in the status bar and are not logged.
            Me.Status.Text = ex.Message
        End Try
    End Sub

#End Region

#Region "Schemes"

#Region "Schemes Form Events"

    Private Sub Tab_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabGeneral.Enter, TabCodeNavigator.Enter, TabSendTo.Enter, TabSchemes.Enter, TabKeyboard.Enter
        ' Entering any of the five tabs prompts to save pending changes first.
        AskToSaveSettings()
    End Sub

    Private Sub SchemeButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCopyScheme.Click, tsbDeleteScheme.Click, tsbNewScheme.Click, tsbSaveScheme.Click, tsbShareScheme.Click
        Dim sName, sNewName As String
        Dim iItemNo As Integer
        Try
            Select Case DirectCast(sender, ToolStripButton).Name
                Case "tsbSaveScheme"
                    ' Visual Basic names are case-insensitive, so this is the same SaveScheme
                    ' method the other branches call. A False result means the scheme's patterns
                    ' failed to parse, and RegexParseError supplies the reason.
                    If Not saveScheme() Then
                        ' parse config failed
                        MsgBox("Unable to parse configurations. Scheme not saved." & vbCrLf & Me.Scheme.RegexParseError, MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    ' rename file to new name if required && reload combo
                    If Me.bSchemeNameChangedAfterLoad Then
                        Me.Scheme.Rename(Me.cboScheme.Text, False)
                        clsUtils.LoadComboNames(SchemeFolder, Me.cboScheme, "*.xml")
                        ' FindString returns the first item that starts with the text, ignoring
                        ' case. For example, "Dark" selects whichever of "Dark" or "DarkBlue" is
                        ' listed first.
                        Me.cboScheme.SelectedIndex = Me.cboScheme.FindString(Me.cboScheme.Text)
                    End If
                    ' raise event to update menus
                    RaiseEvent OnSaveScheme(Me.Scheme.Name)

                Case "tsbNewScheme"
                    ' The defaults are applied to the controls before SaveScheme runs, so they are
                    ' in place when the new file is written. The save result is not checked here.
                    If Not IsLicensed(enumLevel.All) Then Exit Sub
                    ' create a new scheme name and add to the collection
                    sName = NewScheme()
                    ' select default values
                    Me.cboSize.SelectedIndex = 4
                    Me.cboIndent.SelectedIndex = 0
                    Me.cboColor.SelectedColor = Color.White
                    ' set class name
                    Me.Scheme.Name = sName
                    ' save scheme.
                    SaveScheme()
                    ' reload scheme names & make current
                    clsUtils.LoadComboNames(SchemeFolder, Me.cboScheme, "*.xml")
                    Me.cboScheme.SelectedIndex = Me.cboScheme.FindString(sName)
                    Me.Scheme.Load(Me.cboScheme.Text)

                Case "tsbDeleteScheme"
                    iItemNo = Me.cboScheme.SelectedIndex
                    If iItemNo < 0 Then Exit Sub
                    ' The combo row is removed only when Delete reports success. Selecting index 0
                    ' on an empty combo throws, and the catch shows the message.
                    If Me.Scheme.Delete() Then Me.cboScheme.Items.RemoveAt(iItemNo)
                    Me.cboScheme.SelectedIndex = 0

                Case "tsbCopyScheme"
                    If Not IsLicensed(enumLevel.All) Then Exit Sub
                    SaveScheme()
                    ' The scheme is saved first so the copy holds the current edits. The name gets
                    ' a "_Copy" suffix, so "Dark" becomes "Dark_Copy".
                    sNewName = Me.Scheme.Name & "_Copy"
                    Me.Scheme.Rename(sNewName, True)
                    clsUtils.LoadComboNames(SchemeFolder, Me.cboScheme, "*.xml")
                    Me.cboScheme.SelectedIndex = Me.cboScheme.FindString(sNewName)

                Case "tsbShareScheme"
                    Using dlg As New frmShareFiles(frmShareFiles.ShareType.ColorSchemes)
                        dlg.ShowDialog()
                    End Using
                    ' The combo is reloaded from SchemeFolder after the share dialog closes, so it
                    ' lists the folder's files as they are then.
                    clsUtils.LoadComboNames(SchemeFolder, Me.cboScheme, "*.xml")

            End Select
        Catch ex As Exception
            mLog.LogError(ex)
            Me.Status.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Handles the five navigator toolbar buttons and dispatches on the button's name. The Finally
    ''' block restores the cursor on every path, including the early Exit Sub when a rename target
    ''' already exists.
    ''' </summary>
    Private Sub CodeNavigatorClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCopyCodeNavigator.Click, tsbDeleteCodeNavigator.Click, tsbNewCodeNavigator.Click, tsbSaveCodeNavigator.Click, tsbShareNavigator.Click
        Dim iIndex As Integer
        Dim sCurrentName, sNewName, sCodeTreeFile As String

        Try

            Select Case DirectCast(sender, ToolStripButton).Name
                Case "tsbSaveCodeNavigator"
                    Me.Cursor = Cursors.WaitCursor
                    sCodeTreeFile = Me.cboCodeNavigatorNames.Text & ".xml"
                    iIndex = Me.cboCodeNavigatorNames.SelectedIndex
                    If Me.bCodeTreeNameChangedAfterLoad Then
                        ' check that the file does not exist and rename
                        If File.Exists(NavigatorSettingsFolder & sCodeTreeFile) Then
                            MsgBox(String.Format(My.Resources.msgFileAlreadyExists, sCodeTreeFile), MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                        ' RenameFile takes only the new file name, so the file stays in its
                        ' folder. The existence check above keeps it from clashing with another
                        ' navigator.
                        My.Computer.FileSystem.RenameFile(Me.mCurrentNavigatorBarFile, sCodeTreeFile)
                        ' reload the combo with the new values
                        Me.mCurrentNavigatorBarFile = NavigatorSettingsFolder & sCodeTreeFile
                        clsUtils.LoadComboNames(NavigatorSettingsFolder, Me.cboCodeNavigatorNames, "*.xml")
                        ' The prior position is reselected after the reload, rather than searching
                        ' by name as the other branches do.
                        Me.cboCodeNavigatorNames.SelectedIndex = iIndex
                    End If
                    ' The description is stored in Tag just before writing, mirroring the load,
                    ' which reads it back from Tag.
                    Me.tvNavCodeTree.Tag = Me.txtCodeTreeDescription.Text
                    Me.tvNavCodeTree.SaveXML(Me.mCurrentNavigatorBarFile)
                    Me.DirtyNavigator = False
                    Me.bCodeTreeNameChangedAfterLoad = False
                Case "tsbNewCodeNavigator"
                    If Not IsLicensed(enumLevel.All) Then Exit Sub
                    ' The name counts the existing entries, e.g. 3 navigators give NEW_3.xml (or the
                    ' next free number when that file exists), and it starts from the tree currently shown.
                    sCurrentName = FreeNewName(NavigatorSettingsFolder, Me.cboCodeNavigatorNames.Items.Count)
                    Me.tvNavCodeTree.SaveXML(NavigatorSettingsFolder & sCurrentName & ".xml")
                    ' reload the combo with the new values
                    clsUtils.LoadComboNames(NavigatorSettingsFolder, Me.cboCodeNavigatorNames, "*.xml")
                    ' Selecting the new name fires SelectedIndexChanged, which reloads the file
                    ' just written and resets the dirty flag.
                    Me.cboCodeNavigatorNames.SelectedIndex = Me.cboCodeNavigatorNames.FindString(sCurrentName)
                    Me.bCodeTreeNameChangedAfterLoad = False
                Case "tsbDeleteCodeNavigator"
                    If Not IsLicensed(enumLevel.All) Then Exit Sub
                    ' Removes the file currently shown. Reselecting index 0 then loads another
                    ' navigator through SelectedIndexChanged.
                    My.Computer.FileSystem.DeleteFile(Me.mCurrentNavigatorBarFile)
                    clsUtils.LoadComboNames(NavigatorSettingsFolder, Me.cboCodeNavigatorNames, "*.xml")
                    If Me.cboCodeNavigatorNames.Items.Count < 1 Then Exit Sub
                    Me.cboCodeNavigatorNames.SelectedIndex = 0
                Case "tsbCopyCodeNavigator"
                    If Not IsLicensed(enumLevel.All) Then Exit Sub
                    ' The copy is taken from the tree in memory, so it includes edits not yet
                    ' saved to the original file.
                    sNewName = Me.cboCodeNavigatorNames.Text & "_Copy"
                    Me.tvNavCodeTree.SaveXML(NavigatorSettingsFolder & sNewName & ".xml")
                    clsUtils.LoadComboNames(NavigatorSettingsFolder, Me.cboCodeNavigatorNames, "*.xml")
                    Me.cboCodeNavigatorNames.SelectedIndex = Me.cboCodeNavigatorNames.FindString(sNewName)
                Case "tsbShareNavigator"
                    Using dlg As New frmShareFiles(frmShareFiles.ShareType.CodeBarSettings)
                        dlg.ShowDialog()
                    End Using
                    clsUtils.LoadComboNames(NavigatorSettingsFolder, Me.cboCodeNavigatorNames, "*.xml")
            End Select

        Catch ex As Exception
            mLog.LogError(ex)
            Me.Status.Text = ex.Message
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

    Private Sub txtGcode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGcode.KeyPress, txtDescription.KeyPress
        ' Keystrokes in either scheme field mark the scheme dirty for the General save and the
        ' tab-change prompt.
        DirtyScheme = True
    End Sub

#End Region

#Region "Keyboard"

    Private Sub tsbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSaveMenu.Click
        ' The flag stays set when SaveShortcuts reports failure, so a later General save retries
        ' it.
        DirtyMenus = Not mShortcuts.SaveShortcuts()
    End Sub

#End Region

#Region "General"

    ''' <summary>
    ''' Triggers each dirty tab's own save button, so every tab keeps its validation and messages.
    ''' PerformClick does nothing on a disabled ToolStripButton, so for example pending send-to
    ''' edits are skipped while no entry is selected.
    ''' </summary>
    Private Sub tsbSaveGeneral_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSaveGeneral.Click
        If DirtyScheme Then tsbSaveScheme.PerformClick()
        If DirtyNavigator Then tsbSaveCodeNavigator.PerformClick()
        If DirtySendTo Then tsbSaveSendTo.PerformClick()
        If DirtyMenus Then DirtyMenus = Not mShortcuts.SaveShortcuts()
    End Sub

    Private Sub rtfSample_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtfSample.MouseUp
        ' locate current class
        Try
            Dim line As Integer = Me.rtfSample.GetLineFromCharIndex(Me.rtfSample.SelectionStart)
            If line < Me.ndStd.Nodes.Count Then
                Me.tvCodes.SelectedNode = ndStd.Nodes(line)
            ElseIf line < Me.ndCust.Nodes.Count + ndStd.Nodes.Count Then
                Me.tvCodes.SelectedNode = ndCust.Nodes(line - ndStd.Nodes.Count)
            End If
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

    Private Sub rtfSample_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfSample.VScroll
        ' The gutter is rebuilt on every scroll, for just the lines now in view.
        Me.Gutter.BuildGutterList(Me.rtfSample, Me.rtfSample.FirstVisibleLine, Me.rtfSample.LastVisibleLine)
    End Sub

    ''' <summary>
    ''' Restricts the two threshold boxes to digits. Text pasted with Ctrl+V is not filtered,
    ''' because that keystroke arrives as a control character.
    ''' </summary>
    Private Sub NumberOnly_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHighlightMatchThreshold.KeyPress, txtFileThreshold.KeyPress
        Dim Filter As String = "1234567890"
        ' Any character outside 0-9 is swallowed by setting Handled; Backspace and other control
        ' keys still edit.
        e.Handled = Not (Filter.Contains(e.KeyChar) OrElse Char.IsControl(e.KeyChar))
    End Sub

#End Region

#End Region

End Class
