' Lets the user show, hide and reorder the buttons of one ToolStrip, choose how text sits on them,
' and save or restore toolbar layouts through My.Settings. The form gets the live strip in its
' constructor. On Load, Init mirrors each item as a tree node, and the strip's saved text options
' are then applied. Check boxes and the Up/Down buttons change the strip at once, and the matching
' tree node is moved with its item so both keep the same order. The shared SaveToolStrip and
' RestoreToolStrip keep dock panel, visibility, location and "name|visible" button entries per
' strip, and each item's Tag carries its visibility flag.
Option Compare Text
Option Strict On
Option Explicit On
Friend Class frmToolbarManager
	Inherits System.Windows.Forms.Form
#Region "Constructors and Initialization"
    Private mAlignSetting, mStyle As Short  'class level settings
    Dim mTb As System.Windows.Forms.ToolStrip
    Dim mLog As clsLogger = clsLogger.Instance("")
    Dim mTextImageRelation As Windows.Forms.TextImageRelation = TextImageRelation.ImageBeforeText
    ''' <summary>
    ''' Starts as image only and changes to ImageAndText on Load when the saved setting says so.
    ''' </summary>
    Dim mTextOnButtons As Windows.Forms.ToolStripItemDisplayStyle = ToolStripItemDisplayStyle.Image

	''' <summary>
	''' The form keeps a reference to the strip it is given, so every change the dialog makes
	''' applies directly to the toolbar on screen.
	''' </summary>
	Public Sub New(ByRef tb As System.Windows.Forms.ToolStrip)
		MyBase.New()
		InitializeComponent()
        mTb = tb
    End Sub
    Private Sub Init()
        Dim anItem As System.Windows.Forms.ToolStripItem
        Me.tvTb.Nodes.Clear()
        ' Sharing the strip's ImageList lets the node image keys resolve to the same icons as the
        ' buttons.
        Me.tvTb.ImageList = Me.mTb.ImageList
        For Each anItem In Me.mTb.Items
            ' Each node is keyed by item Name, which AfterCheck and MoveTreeNode use to find the
            ' item again. A Tag of Nothing reads as False. Setting Checked here raises AfterCheck
            ' with action Unknown, which that handler ignores.
            Me.tvTb.Nodes.Add(anItem.Name, anItem.Name, anItem.ImageKey, anItem.ImageKey).Checked = CBool(anItem.Tag)
        Next
        ' This raises SelectedIndexChanged and applies the first relation to every item, and Load
        ' then replaces it with the saved choice.
        Me.cboTextImageRelation.SelectedIndex = 0
    End Sub
    Public Shared Sub SaveToolStrip(ByRef ts As System.Windows.Forms.ToolStrip)
        Dim col As New System.Collections.Specialized.StringCollection
        Dim tsi As System.Windows.Forms.ToolStripItem
        ' Only the main, user and quick-find strips are saved. The quick-find strip keeps dock and
        ' location but no button list.
        Select Case ts.Name
            Case frmApp.ToolStripMain.Name
                ' Stored as "PanelName,True", which RestoreToolStrip splits on the comma.
                My.Settings.Item("ToolStripMainDockAndVisibility") = ts.Parent.Name & "," & CStr(ts.Visible)
                My.Settings.Item("ToolStripMainLocation") = ts.Location
                For Each tsi In ts.Items
                    ' Each entry is "ItemName|Tag", so every item needs a non-null Tag here.
                    col.Add(tsi.Name & "|" & tsi.Tag.ToString)
                Next
                My.Settings.ToolStripMainButtons = col

            Case frmApp.ToolStripUser.Name
                My.Settings.Item("ToolStripUserDockAndVisibility") = ts.Parent.Name & "," & CStr(ts.Visible)
                My.Settings.Item("ToolStripUserLocation") = ts.Location
                For Each tsi In ts.Items
                    col.Add(tsi.Name & "|" & tsi.Tag.ToString)
                Next
                My.Settings.ToolStripUserButtons = col

            Case frmApp.ToolStripQuickFind.Name
                My.Settings.Item("ToolStripNavDockAndVisibility") = ts.Parent.Name & "," & CStr(ts.Visible)
                My.Settings.Item("ToolStripNavLocation") = ts.Location

        End Select

    End Sub
    Public Shared Sub RestoreToolStrip(ByRef ts As System.Windows.Forms.ToolStrip)
        Dim tDockAndVisibility As String = ""
        Dim tLoc As New Point(0, 0)
        Dim tButtons As System.Collections.Specialized.StringCollection = Nothing
        Dim parts() As String
        Select Case ts.Name

            Case frmApp.ToolStripMain.Name
                tDockAndVisibility = CStr(My.Settings.Item("ToolStripMainDockAndVisibility"))
                tLoc = CType(My.Settings.Item("ToolStripMainLocation"), Point)
                tButtons = My.Settings.ToolStripMainButtons

            Case frmApp.ToolStripUser.Name
                tDockAndVisibility = CStr(My.Settings.Item("ToolStripUserDockAndVisibility"))
                tLoc = CType(My.Settings.Item("ToolStripUserLocation"), Point)
                tButtons = My.Settings.ToolStripUserButtons

            Case frmApp.ToolStripQuickFind.Name
                tDockAndVisibility = CStr(My.Settings.Item("ToolStripNavDockAndVisibility"))
                tLoc = CType(My.Settings.Item("ToolStripNavLocation"), Point)


        End Select
        'dock
        Dim dockname As String
        ' A missing or empty setting skips docking, so the strip keeps its current parent.
        If Len(tDockAndVisibility) > 1 Then
            dockname = tDockAndVisibility.Split(","c)(0)
            ' The panel is looked up by name among the form's own controls, and an unknown name
            ' leaves the strip where it is.
            Dim dock As System.Windows.Forms.ToolStripPanel = CType(ts.FindForm.Controls.Item(dockname), ToolStripPanel)
            If dock IsNot Nothing Then
                ts.Parent = dock
                ts.Visible = CBool(tDockAndVisibility.Split(","c)(1))
                ts.Location = tLoc
            End If
        End If
        'buttons
        If tButtons Is Nothing Then Exit Sub
        ts.SuspendLayout()
        ' The saved order is used only when the counts match. For example, 5 saved entries against
        ' a strip that now has 6 items skips all button restoring.
        If tButtons.Count = ts.Items.Count Then
            For i As Integer = 0 To tButtons.Count - 1
                parts = tButtons(i).Split("|"c)
                ' A name the strip no longer holds is skipped.
                If Not ts.Items.ContainsKey(parts(0)) Then Continue For
                ' Items are placed at positions 0, 1, 2 and so on in turn, so each move leaves the
                ' earlier positions already settled.
                MoveButtonTo(ts, parts(0), i)
                ' The Tag is stored here as a Boolean, while AfterCheck stores a string, and CBool
                ' reads both forms.
                ts.Items.Item(parts(0)).Tag = CBool(parts(1))
                ts.Items.Item(parts(0)).Visible = CBool(parts(1))
            Next
        End If
        ts.ResumeLayout()
    End Sub
    Private Shared Sub MoveButtonTo(ByRef tb As System.Windows.Forms.ToolStrip, ByRef buttonName As String, ByRef position As Integer)
        ' A position past the end is ignored. Otherwise the item found by name is inserted at that
        ' position in the same strip.
        If position < tb.Items.Count Then
            tb.Items.Insert(position, tb.Items.Item(buttonName))
        End If
    End Sub
#End Region
#Region "Events"
    Private Sub tvTb_AfterCheck(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTb.AfterCheck
        ' Programmatic checks such as those in Init report Unknown, so only user clicks change the
        ' strip.
        If e.Action = Windows.Forms.TreeViewAction.Unknown Then Exit Sub
        mTb.Items.Item(e.Node.Name).Visible = e.Node.Checked
        ' Kept as "True" or "False" text, which SaveToolStrip writes out through Tag.ToString.
        mTb.Items.Item(e.Node.Name).Tag = CStr(e.Node.Checked)
    End Sub
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
    Private Sub MoveTreeNode(ByVal up As Boolean)
        Dim selNode As System.Windows.Forms.TreeNode = Me.tvTb.SelectedNode
        If selNode Is Nothing Then Exit Sub
        Dim nodename As String = selNode.Name
        Dim beforepos As Integer = 0
        Dim target As TreeNode
        Try
            If up Then
                ' Moving up with the selection at index 2 and the previous node at 1 moves the
                ' item to 1 and inserts the clone at 1. The original shifts to 3 and is removed.
                target = tvTb.Nodes.Item(nodename).PrevNode
                If target Is Nothing Then Exit Sub
                beforepos = target.Index
                MoveButtonTo(mTb, nodename, beforepos)
            Else
                target = tvTb.Nodes.Item(nodename).NextNode
                If target Is Nothing Then Exit Sub
                ' Moving down with the selection at 2 and the next node at 3 moves the item to 3
                ' and inserts the clone at 4. Removing the original at 2 then leaves the clone at
                ' 3.
                beforepos = target.Index + 1
                MoveButtonTo(mTb, nodename, beforepos - 1)
            End If

            ' The clone keeps the name, image and checked state, so the node still maps to its
            ' button.
            Dim newnode As TreeNode = CType(selNode.Clone, TreeNode)
            tvTb.Nodes.Insert(beforepos, newnode)
            tvTb.Nodes.Remove(selNode)
            ' Reselecting raises AfterSelect, which updates the Up/Down buttons for the new
            ' position.
            tvTb.SelectedNode = newnode
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        MoveTreeNode(False)
    End Sub
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        MoveTreeNode(True)
    End Sub
    Private Sub tvTb_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTb.AfterSelect
        ' Up is disabled on the first node and Down on the last, which matches the null checks in
        ' MoveTreeNode.
        cmdUp.Enabled = e.Node.Index > 0
        cmdDown.Enabled = e.Node.Index < Me.tvTb.Nodes.Count - 1
    End Sub
    Private Sub chkTextOnButtons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTextOnButtons.CheckedChanged
        Dim tsi As Windows.Forms.ToolStripItem
        mTb.SuspendLayout()
        If chkTextOnButtons.Checked Then
            For Each tsi In mTb.Items
                tsi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            Next
        Else
            For Each tsi In mTb.Items
                tsi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            Next
        End If
        mTb.ResumeLayout()
    End Sub
    Private Sub cboTextImageRelation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTextImageRelation.SelectedIndexChanged
        Dim tsi As Windows.Forms.ToolStripItem
        ' The combo entries must be TextImageRelation member names for Parse to succeed.
        mTextImageRelation = CType([Enum].Parse(GetType(Windows.Forms.TextImageRelation), Me.cboTextImageRelation.SelectedItem.ToString), Windows.Forms.TextImageRelation)
        mTb.SuspendLayout()
        For Each tsi In mTb.Items
            tsi.TextImageRelation = mTextImageRelation
        Next
        mTb.ResumeLayout()
    End Sub
    Private Sub frmToolbarManager_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If chkTextOnButtons.Checked Then
                mTextOnButtons = ToolStripItemDisplayStyle.ImageAndText
            Else
                mTextOnButtons = ToolStripItemDisplayStyle.Image
            End If
            ' Only the main and user strips have text settings, which matches the controls Load
            ' disables for the others.
            Select Case mTb.Name
                Case frmApp.ToolStripMain.Name
                    My.Settings.TextImageRelation1 = mTextImageRelation
                    My.Settings.TextOnButtons1 = mTextOnButtons
                Case frmApp.ToolStripUser.Name
                    My.Settings.TextImageRelation2 = mTextImageRelation
                    My.Settings.TextOnButtons2 = mTextOnButtons
            End Select
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub
    Private Sub frmToolbarManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Init runs first, so its reset of the combo to index 0 happens before the saved value
            ' is restored.
            Init()
            Select Case mTb.Name
                Case frmApp.ToolStripMain.Name
                    mTextImageRelation = My.Settings.TextImageRelation1
                    mTextOnButtons = My.Settings.TextOnButtons1
                Case frmApp.ToolStripUser.Name
                    mTextImageRelation = My.Settings.TextImageRelation2
                    mTextOnButtons = My.Settings.TextOnButtons2
                Case Else
                    chkTextOnButtons.Enabled = False
                    cboTextImageRelation.Enabled = False
            End Select
            ' FindString matches the enum name against the combo entries, and the selection change
            ' applies it to every item.
            cboTextImageRelation.SelectedIndex = cboTextImageRelation.FindString(mTextImageRelation.ToString)
            ' Checking the box raises CheckedChanged, which switches all items to ImageAndText.
            ' When the saved style is Image, nothing changes here.
            If mTextOnButtons = ToolStripItemDisplayStyle.ImageAndText Then chkTextOnButtons.Checked = True
        Catch ex As Exception
            mLog.LogError(ex)
        End Try

    End Sub
#End Region
End Class
