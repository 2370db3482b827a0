' Settings dialog logic: Load fills the controls from My.Settings, color scheme files, code
' navigator files and the shared shortcut list. FormClosing writes the controls back and saves
' them. It then asks separately about each of four sections whose dirty flag is set: scheme,
' navigator, send-to and menus. For shortcuts, selecting a leaf in the tree loads its KeyData into
' mCurShortcutKey. The next key press is checked against every other assignment and stored back
' into the shared clsShortcuts dictionary. The dirty flags and mCurShortcutKey are the state these
' handlers share.
Option Compare Text
#Region " Imports "
Option Strict On

Imports System.IO
Imports System.Windows.Forms.Form
Imports System.IO.Path

Imports MG_RichTextBox
#End Region

Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

#Region " Controls "
    Public WithEvents tabsSettings As System.Windows.Forms.TabControl
    Private WithEvents rtfSample As MG_RichTextBox
#End Region

#Region " Class Level Variables "
    'color schemes
    Private WithEvents Scheme As clsColorScheme
    'shortcuts
    Private mLog As clsLogger = clsLogger.Instance
    ''' <summary>
    ''' Holds three elements, indexes 0 to 2.
    ''' </summary>
    Private mRecord(2) As String
#End Region


#Region " Events "
#End Region

#Region " Constructors "
    ''' <summary>
    ''' ByRef on a reference type still makes mShortcuts point at the caller's clsShortcuts object,
    ''' so edits made here change the caller's shortcut dictionary directly. The field is set before
    ''' InitializeComponent, so it is already assigned while the controls are being created.
    ''' </summary>
    Public Sub New(ByRef shortcuts As clsShortcuts)
        mShortcuts = shortcuts
        InitializeComponent()
    End Sub
#End Region


#Region " Form Manipulation "
    Private Sub frmSetup_Load(ByVal eventSender As System.Object, _
                              ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Shows and repaints the form before the slower loading below, so the user sees a
            ' window instead of waiting on nothing.
            Me.Show() 'so user sees a window
            Me.Refresh()

            ' The key and the text of each color node are the same constant, so later code can
            ' find a node by its displayed name.
            Me.ndGeneral = tvCodes.Nodes.Add(STR_NodeGeneral, STR_NodeGeneral)
            Me.ndBackColor = Me.ndGeneral.Nodes.Add(STR_DocumentBackColor, STR_DocumentBackColor)
            Me.ndGutterBackColor = Me.ndGeneral.Nodes.Add(STR_GutterBackColor, STR_GutterBackColor)
            Me.ndBookmark = Me.ndGeneral.Nodes.Add(STR_GutterBookmark, STR_GutterBookmark)
            Me.ndGutterText = Me.ndGeneral.Nodes.Add(STR_GutterText, STR_GutterText)
            Me.ndTextRangeBox = Me.ndGeneral.Nodes.Add(STR_NodeTextRangeBox, STR_NodeTextRangeBox)
            Me.ndStd = tvCodes.Nodes.Add(STR_NodeStandard, STR_NodeStandard)
            Me.ndCust = tvCodes.Nodes.Add(STR_NodeCustom, STR_NodeCustom)

            'load color schemes
            clsUtils.LoadComboNames(SchemeFolder, cboScheme, "*.xml")
            Me.Scheme = New clsColorScheme
            LoadFonts()
            LoadShortcutsTree()

            Scheme.DataFolder = SchemeFolder
            ' At least one scheme file must exist. If the combo is empty, index 0 throws and the
            ' Catch ends loading here, leaving the later controls unfilled.
            cboScheme.SelectedIndex = 0
            Scheme.Load(cboScheme.Text) 'force loading

            'load code navigator image list
            LoadCodeNavigatorImageList()

            'load names of available code navigator settings
            clsUtils.LoadComboNames(NavigatorSettingsFolder, cboCodeNavigatorNames, "*.xml")

            'codebar
            If My.Settings.CodeBarDock = DockStyle.Right Then
                ' Only the Right dock changes the radio buttons; any other stored value keeps the
                ' designer defaults.
                rbCodeBarRight.Checked = True
                rbCodebarLeft.Checked = False
            End If

            ' The stored index is used only when it is in range. For example, with 3 navigator
            ' files a saved index of 2 is kept, but a saved 3 falls back to 0.
            If cboCodeNavigatorNames.Items.Count > My.Settings.LastCodeTreeIndex Then
                cboCodeNavigatorNames.SelectedIndex = My.Settings.LastCodeTreeIndex
            Else
                cboCodeNavigatorNames.SelectedIndex = 0
            End If


            'general
            chkOpenLastFile.Checked = My.Settings.OpenLastFile
            txtFileThreshold.Text = My.Settings.LargeFileThreshold.ToString
            txtHighlightMatchThreshold.Text = My.Settings.MaxHighlights.ToString
            txtUndoLimit.Text = My.Settings.MaxUndo.ToString
            chkShowLineNumbers.Checked = My.Settings.GutterVisible
            chkMaximizeChildWindows.Checked = My.Settings.MaximizeChildWindows
            chkAutoFormatting.Checked = My.Settings.AutoColorizeDocument
            txtCompareProgram.Text = My.Settings.DiffProgram
            txtCommProgram.Text = My.Settings.CommProg

            'advanced
            chkAutoFocus.Checked = My.Settings.AutoFocusByHover
            chkAllowPlugins.Checked = My.Settings.AllowPlugIns
            chkProfessionalUI.Checked = My.Settings.UseProfessionalRenderMode
            chkUseXPStyles.Checked = My.Settings.UseXpVisualStyles
            chkAllowMultipleInstances.Checked = My.Settings.AllowMultipleInstances
            chkForceUpperCase.Checked = My.Settings.ForceUpperCase
            txtJunkFilter.Text = My.Settings.JunkFilter
            chkFilterOnOpen.Checked = My.Settings.FilterJunkOnOpen

            'if there is an OEM set, then turn off autoupdates:
            If OEM_Name Is Nothing Then
                ' Without an OEM name the saved choice is shown. With one, the option is forced
                ' off and locked.
                chkAutoCheckForUpdates.Checked = My.Settings.AutoCheckForUpdates
            Else
                chkAutoCheckForUpdates.Checked = False
                chkAutoCheckForUpdates.Enabled = False
            End If
            ' This check runs after the OEM branch, so a licence level above 1 wins: the box ends
            ' checked and disabled even when an OEM name is set.
            If LicLevel > 1 Then
                chkAutoCheckForUpdates.Checked = True
                chkAutoCheckForUpdates.Enabled = False
            End If

            'send to
            mSendToProgs = My.Settings.SendToItems
            ' The setting is Nothing when no send-to list was ever saved. An empty collection lets
            ' LoadSendToList and the save on closing work without null checks.
            If mSendToProgs Is Nothing Then
                mSendToProgs = New System.Collections.Specialized.StringCollection
            End If
            LoadSendToList()

            'flags
            Me.DirtyMenus = False
            ' All flags are cleared after every control is filled, so only edits made after
            ' loading count as unsaved changes.
            Me.DirtyScheme = False
            Me.DirtyNavigator = False
            Me.DirtySendTo = False

        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

    Private Sub frmSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            'codebar
            If rbCodebarLeft.Checked Then
                My.Settings.CodeBarDock = DockStyle.Left
            Else
                My.Settings.CodeBarDock = DockStyle.Right
            End If

            'general
            My.Settings.LargeFileThreshold = Integer.Parse(txtFileThreshold.Text, Globalization.NumberFormatInfo.InvariantInfo)
            My.Settings.MaxHighlights = Integer.Parse(txtHighlightMatchThreshold.Text, Globalization.NumberFormatInfo.InvariantInfo)
            My.Settings.MaxUndo = Integer.Parse(txtUndoLimit.Text, Globalization.NumberFormatInfo.InvariantInfo)

            My.Settings.GutterVisible = chkShowLineNumbers.Checked
            My.Settings.MaximizeChildWindows = chkMaximizeChildWindows.Checked
            My.Settings.AutoColorizeDocument = chkAutoFormatting.Checked
            My.Settings.DiffProgram = txtCompareProgram.Text
            My.Settings.CommProg = txtCommProgram.Text

            'send to
            My.Settings.SendToItems = mSendToProgs
            My.Settings.SendToListLocation = Me.Location

            My.Settings.OpenLastFile = chkOpenLastFile.Checked

            'advanced
            My.Settings.AutoFocusByHover = chkAutoFocus.Checked
            My.Settings.AutoCheckForUpdates = chkAutoCheckForUpdates.Checked
            My.Settings.AllowPlugIns = chkAllowPlugins.Checked
            My.Settings.UseProfessionalRenderMode = chkProfessionalUI.Checked
            My.Settings.UseXpVisualStyles = chkUseXPStyles.Checked
            My.Settings.AllowMultipleInstances = chkAllowMultipleInstances.Checked
            My.Settings.ForceUpperCase = chkForceUpperCase.Checked
            My.Settings.JunkFilter = txtJunkFilter.Text
            My.Settings.FilterJunkOnOpen = chkFilterOnOpen.Checked

            ' General settings are written to disk before the per-section prompts, so answering No
            ' below does not undo them.
            My.Settings.Save()

            AskToSaveSettings()

        Catch ex As Exception
            mLog.LogError(ex)
        End Try

    End Sub

    Private Sub AskToSaveSettings()
        ' The same pattern repeats for each section: Yes triggers that section's save button, No
        ' reloads the section from its source to discard edits. Either way the flag is then
        ' cleared.
        If Me.DirtyScheme Then
            If MsgBox(My.Resources.msgDirtySetting, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                tsbSaveScheme.PerformClick()
            Else
                ' The selected-node settings are dropped before reloading so they are not applied
                ' to the freshly loaded scheme.
                mSelNodeSettings = Nothing
                Me.Scheme.Load(cboScheme.Text)
            End If
        End If
        Me.DirtyScheme = False

        If Me.DirtyNavigator Then
            If MsgBox(My.Resources.msgDirtySetting, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                tsbSaveCodeNavigator.PerformClick()
            Else
                'reload original settings
                tvNavCodeTree.LoadXML(mCurrentNavigatorBarFile)
            End If
        End If
        Me.DirtyNavigator = False

        If Me.DirtySendTo Then
            If MsgBox(My.Resources.msgDirtySetting, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                tsbSaveSendTo.PerformClick()
            Else
                'reload original settings
                LoadSendToList()
            End If
        End If
        Me.DirtySendTo = False

        If Me.DirtyMenus Then
            If MsgBox(My.Resources.msgDirtySetting, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                ' SaveShortcuts returning False would leave the flag set, but the flag is cleared
                ' right after in every case.
                Me.DirtyMenus = Not mShortcuts.SaveShortcuts
            Else
                'reload original settings
                LoadShortcutsTree()
            End If
        End If
        Me.DirtyMenus = False
    End Sub

#End Region

#Region " Code Navigator "
    Private Sub LoadCodeNavigatorImageList()
        Try
            tvNavAvailableImages.SuspendLayout()
            ' Only .bmp files directly in the CodeBarItems folder under ImagesPath are read;
            ' subfolders are ignored.
            Dim sortedImages As Collections.ObjectModel.ReadOnlyCollection(Of String) = _
                My.Computer.FileSystem.GetFiles(IO.Path.Combine(ImagesPath, "CodeBarItems"), _
                                                FileIO.SearchOption.SearchTopLevelOnly, "*.bmp")

            'don't show the background color as transparent
            imgLstCodeNavigator.TransparentColor = My.Settings.TransparentColor

            'load images
            Dim name As String
            Dim fname As String
            For Each fname In sortedImages
                name = IO.Path.GetFileName(fname)
                Dim key As String = IO.Path.GetFileNameWithoutExtension(fname)
                ' The file name without extension becomes the image key. The tree node below uses
                ' the same key as its key, its text, its image key and its selected image key,
                ' which ties each node to its bitmap.
                imgLstCodeNavigator.Images.Add(key, Image.FromFile(IO.Path.GetFullPath(fname)))
                With tvNavAvailableImages.Nodes
                    .Add(key, key, key, key)
                End With
            Next

            tvNavAvailableImages.ResumeLayout()
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub
#End Region

#Region " Shortcuts "
    Private Sub LoadShortcutsTree()
        Try
            With tvShortcuts
                .BeginUpdate()
                .Nodes.Clear()
                ' Shortcut names are dotted paths. For example, "File.Save" splits into "File" and
                ' "Save". The loop finds the node "File" under this root and adds the leaf "Save",
                ' labelled with the item's Text. A name with no dot goes straight under the root,
                ' because the loop from 0 to -1 does not run.
                Dim nd As TreeNode = .Nodes.Add("Shortcut Keys")
                Dim parentNode As TreeNode = nd
                For Each pair As KeyValuePair(Of String, clsShortcuts.KeyData) In mShortcuts.Shortcuts
                    Dim parts As String() = pair.Key.Split("."c)
                    Dim count As Integer = parts.Length
                    parentNode = nd
                    For i As Integer = 0 To count - 2
                        ' A lookup by key only finds nodes that were added earlier, so every
                        ' parent path must appear in the enumeration before its children.
                        parentNode = parentNode.Nodes(parts(i))
                    Next
                    Dim leaf As TreeNode = parentNode.Nodes.Add(parts(count - 1), pair.Value.Text)
                    ' The leaf's Tag keeps the KeyData so AfterSelect and KeyDown can edit it.
                    leaf.Tag = pair.Value
                Next
                .EndUpdate()
                nd.Expand()
            End With
            ' Rebuilding drops any selection, so the editor is reset to the no-selection state.
            mCurShortcutKey = Nothing
            txtShortcutAlreadyAssigned.Text = ""
            txtShortcutKeys.Enabled = False
            txtShortcutKeys.Text = ""
            txtShortcutTooltip.Text = ""

        Catch ex As Exception
            mLog.LogError(ex)
            ' The update started above is ended here too, so a failure does not leave the tree
            ' frozen.
            tvShortcuts.EndUpdate()
        End Try
    End Sub


    Private Sub txtShortcutKeys_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtShortcutKeys.KeyDown
        ' Key presses are ignored unless a leaf shortcut is selected.
        If mCurShortcutKey Is Nothing Then Exit Sub

        txtShortcutAlreadyAssigned.BackColor = Control.DefaultBackColor

        'Get the string representation of this key combination
        txtShortcutKeys.Text = mShortcuts.ShortcutKeyToString(e.KeyData)

        'If Escape was pressed, then clear the shortcut keys
        'for this menu item shortcut
        If e.KeyCode = Keys.Escape Then
            ' Escape is not stored as a shortcut; it clears the item's combo to Keys.None instead.
            mCurShortcutKey.KeyCombo = Keys.None
            tvShortcuts.SelectedNode.Tag = mCurShortcutKey
            Me.DirtyMenus = True
            Exit Sub
        End If

        ' When the key data converts to empty text, nothing is stored.
        If Me.txtShortcutKeys.Text.Length = 0 Then Exit Sub

        'Verify that this key combination isn't already mapped
        'to a different menu item
        Dim AlreadyAssigned As String = KeyComboExists(e.KeyData)
        ' A match is a conflict only when it differs from the item's own current combo, so
        ' pressing the existing combo again is accepted.
        If AlreadyAssigned.Length > 0 AndAlso e.KeyData <> mCurShortcutKey.KeyCombo Then
            txtShortcutAlreadyAssigned.Text = AlreadyAssigned
            txtShortcutAlreadyAssigned.BackColor = Color.Red
            txtShortcutKeys.Clear()
            Exit Sub
        End If

        'store changes
        mCurShortcutKey.KeyCombo = e.KeyData
        tvShortcuts.SelectedNode.Tag = mCurShortcutKey
        ' The item is written back into the shared dictionary under its Name, as well as into the
        ' node's Tag.
        mShortcuts.Shortcuts.Item(mCurShortcutKey.Name) = mCurShortcutKey

        'display anything
        txtShortcutAlreadyAssigned.Text = KeyComboExists(e.KeyData)

        Me.DirtyMenus = True

    End Sub

    ''' <summary>
    ''' Returns the Text of the first shortcut in dictionary order whose combo equals k, or an empty
    ''' string when none matches. Items with Keys.None are skipped, so unassigned items never count
    ''' as conflicts.
    ''' </summary>
    Private Function KeyComboExists(ByVal k As Keys) As String
        For Each pair As KeyValuePair(Of String, clsShortcuts.KeyData) In mShortcuts.Shortcuts
            If k = pair.Value.KeyCombo Then
                If pair.Value.KeyCombo <> Keys.None Then
                    Return pair.Value.Text
                End If
            End If
        Next
        Return ""
    End Function


    Private Sub tvShortcuts_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvShortcuts.AfterSelect

        ' Selecting a node only displays data, so the dirty state from before the selection is put
        ' back at the end.
        Dim currDirtyFlag As Boolean = Me.DirtyMenus

        ' Only leaves carry KeyData in their Tag; selecting a branch node clears the editor and
        ' disables key entry.
        If e.Node.GetNodeCount(False) = 0 Then 'only nodes without children
            txtShortcutKeys.Enabled = True
            mCurShortcutKey = CType(e.Node.Tag, clsShortcuts.KeyData)
            txtShortcutKeys.Text = mShortcuts.ShortcutKeyToString(mCurShortcutKey.KeyCombo)
            txtShortcutTooltip.Text = mCurShortcutKey.Tooltip
            txtShortcutAlreadyAssigned.Text = KeyComboExists(mCurShortcutKey.KeyCombo)
            txtShortcutAlreadyAssigned.BackColor = Control.DefaultBackColor
        Else
            mCurShortcutKey = Nothing
            txtShortcutAlreadyAssigned.Text = ""
            txtShortcutKeys.Enabled = False
            txtShortcutKeys.Text = ""
            txtShortcutTooltip.Text = ""
        End If

        'prevent this from becoming dirty
        Me.DirtyMenus = currDirtyFlag

    End Sub

    Private Sub tsbResetShortcuts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbResetShortcuts.Click
        ' Nothing changes when the backup cannot be restored. On success the restored list is
        ' reloaded and saved, and the tree is rebuilt. The dirty flag stays set only if that save
        ' fails.
        If mShortcuts.RestoreBackupFile Then
            mShortcuts.LoadShortcuts()
            Me.DirtyMenus = Not mShortcuts.SaveShortcuts
            LoadShortcutsTree()
        End If
    End Sub

    ''' <summary>
    ''' Backed by the field mDirtyMenus. Key edits set it, and AskToSaveSettings reads it when the
    ''' form closes.
    ''' </summary>
    Public Property DirtyMenus() As Boolean
        Get
            Return mDirtyMenus
        End Get
        Set(ByVal value As Boolean)
            mDirtyMenus = value
        End Set
    End Property

#End Region


End Class
