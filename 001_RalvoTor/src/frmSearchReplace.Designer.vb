<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchReplace
    Inherits FadableForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        mInstance = Nothing
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchReplace))
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.rdoRegex = New System.Windows.Forms.RadioButton()
        Me.rdoWildcard = New System.Windows.Forms.RadioButton()
        Me.rdoSimple = New System.Windows.Forms.RadioButton()
        Me.lblOptions = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkHighlightMatch = New System.Windows.Forms.CheckBox()
        Me.chkExcludeComments = New System.Windows.Forms.CheckBox()
        Me.chkMatchWholeWord = New System.Windows.Forms.CheckBox()
        Me.chkMatchCase = New System.Windows.Forms.CheckBox()
        Me.grpButtons = New System.Windows.Forms.GroupBox()
        Me.btnFindAll = New System.Windows.Forms.Button()
        Me.btnReplaceAll = New System.Windows.Forms.Button()
        Me.btnReplace = New System.Windows.Forms.Button()
        Me.btnFindNext = New System.Windows.Forms.Button()
        Me.FindStatus = New System.Windows.Forms.StatusStrip()
        Me.Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsSlider = New ToolStripSlider(Me.components)
        Me.pnlDropDowns = New System.Windows.Forms.Panel()
        Me.cboScope = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboReplace = New System.Windows.Forms.ComboBox()
        Me.cboFind = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DiscrimHelp = New DiscrimHelp(Me.components)
        Me.grpOptions.SuspendLayout()
        Me.grpButtons.SuspendLayout()
        Me.FindStatus.SuspendLayout()
        Me.pnlDropDowns.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOptions
        '
        Me.grpOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpOptions.Controls.Add(Me.rdoRegex)
        Me.grpOptions.Controls.Add(Me.rdoWildcard)
        Me.grpOptions.Controls.Add(Me.rdoSimple)
        Me.grpOptions.Controls.Add(Me.lblOptions)
        Me.grpOptions.Controls.Add(Me.chkHighlightMatch)
        Me.grpOptions.Controls.Add(Me.chkExcludeComments)
        Me.grpOptions.Controls.Add(Me.chkMatchWholeWord)
        Me.grpOptions.Controls.Add(Me.chkMatchCase)
        Me.grpOptions.Location = New System.Drawing.Point(11, 98)
        Me.grpOptions.MinimumSize = New System.Drawing.Size(238, 20)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(238, 132)
        Me.grpOptions.TabIndex = 30
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "    Find &options"
        '
        'rdoRegex
        '
        Me.rdoRegex.AutoSize = True
        Me.rdoRegex.Location = New System.Drawing.Point(147, 89)
        Me.rdoRegex.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rdoRegex.Name = "rdoRegex"
        Me.rdoRegex.Size = New System.Drawing.Size(57, 17)
        Me.rdoRegex.TabIndex = 10
        Me.rdoRegex.Text = "RegEx"
        Me.rdoRegex.UseVisualStyleBackColor = True
        '
        'rdoWildcard
        '
        Me.rdoWildcard.AutoSize = True
        Me.rdoWildcard.Location = New System.Drawing.Point(147, 67)
        Me.rdoWildcard.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rdoWildcard.Name = "rdoWildcard"
        Me.rdoWildcard.Size = New System.Drawing.Size(67, 17)
        Me.rdoWildcard.TabIndex = 9
        Me.rdoWildcard.Text = "Wildcard"
        Me.rdoWildcard.UseVisualStyleBackColor = True
        '
        'rdoSimple
        '
        Me.rdoSimple.AutoSize = True
        Me.rdoSimple.Checked = True
        Me.rdoSimple.Location = New System.Drawing.Point(147, 44)
        Me.rdoSimple.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rdoSimple.Name = "rdoSimple"
        Me.rdoSimple.Size = New System.Drawing.Size(56, 17)
        Me.rdoSimple.TabIndex = 8
        Me.rdoSimple.TabStop = True
        Me.rdoSimple.Text = "Simple"
        Me.rdoSimple.UseVisualStyleBackColor = True
        '
        'lblOptions
        '
        Me.lblOptions.ImageKey = "Minus"
        Me.lblOptions.ImageList = Me.ImageList1
        Me.lblOptions.Location = New System.Drawing.Point(6, 0)
        Me.lblOptions.Name = "lblOptions"
        Me.lblOptions.Size = New System.Drawing.Size(11, 11)
        Me.lblOptions.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Plus")
        Me.ImageList1.Images.SetKeyName(1, "Minus")
        '
        'chkHighlightMatch
        '
        Me.chkHighlightMatch.AutoSize = True
        Me.chkHighlightMatch.Location = New System.Drawing.Point(12, 92)
        Me.chkHighlightMatch.Name = "chkHighlightMatch"
        Me.chkHighlightMatch.Size = New System.Drawing.Size(99, 17)
        Me.chkHighlightMatch.TabIndex = 7
        Me.chkHighlightMatch.Text = "&Highlight match"
        Me.chkHighlightMatch.UseVisualStyleBackColor = True
        '
        'chkExcludeComments
        '
        Me.chkExcludeComments.BackColor = System.Drawing.SystemColors.Control
        Me.chkExcludeComments.Checked = True
        Me.chkExcludeComments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcludeComments.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExcludeComments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExcludeComments.Location = New System.Drawing.Point(12, 67)
        Me.chkExcludeComments.Name = "chkExcludeComments"
        Me.chkExcludeComments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExcludeComments.Size = New System.Drawing.Size(121, 19)
        Me.chkExcludeComments.TabIndex = 5
        Me.chkExcludeComments.Text = "&Exclude comments"
        Me.chkExcludeComments.UseVisualStyleBackColor = False
        '
        'chkMatchWholeWord
        '
        Me.chkMatchWholeWord.BackColor = System.Drawing.SystemColors.Control
        Me.chkMatchWholeWord.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMatchWholeWord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMatchWholeWord.Location = New System.Drawing.Point(12, 44)
        Me.chkMatchWholeWord.Name = "chkMatchWholeWord"
        Me.chkMatchWholeWord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMatchWholeWord.Size = New System.Drawing.Size(129, 17)
        Me.chkMatchWholeWord.TabIndex = 4
        Me.chkMatchWholeWord.Text = "Match &whole word"
        Me.chkMatchWholeWord.UseVisualStyleBackColor = False
        '
        'chkMatchCase
        '
        Me.chkMatchCase.BackColor = System.Drawing.SystemColors.Control
        Me.chkMatchCase.Checked = True
        Me.chkMatchCase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMatchCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMatchCase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMatchCase.Location = New System.Drawing.Point(12, 21)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMatchCase.Size = New System.Drawing.Size(97, 17)
        Me.chkMatchCase.TabIndex = 3
        Me.chkMatchCase.Text = "Match &case"
        Me.chkMatchCase.UseVisualStyleBackColor = False
        '
        'grpButtons
        '
        Me.grpButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpButtons.Controls.Add(Me.btnFindAll)
        Me.grpButtons.Controls.Add(Me.btnReplaceAll)
        Me.grpButtons.Controls.Add(Me.btnReplace)
        Me.grpButtons.Controls.Add(Me.btnFindNext)
        Me.grpButtons.Enabled = False
        Me.grpButtons.Location = New System.Drawing.Point(11, 234)
        Me.grpButtons.Name = "grpButtons"
        Me.grpButtons.Size = New System.Drawing.Size(239, 80)
        Me.grpButtons.TabIndex = 40
        Me.grpButtons.TabStop = False
        Me.grpButtons.Text = "Actions"
        '
        'btnFindAll
        '
        Me.btnFindAll.Enabled = False
        Me.btnFindAll.Location = New System.Drawing.Point(10, 44)
        Me.btnFindAll.Name = "btnFindAll"
        Me.btnFindAll.Size = New System.Drawing.Size(95, 21)
        Me.btnFindAll.TabIndex = 9
        Me.btnFindAll.Text = "Find &All"
        Me.btnFindAll.UseVisualStyleBackColor = True
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.Location = New System.Drawing.Point(134, 44)
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Size = New System.Drawing.Size(95, 21)
        Me.btnReplaceAll.TabIndex = 10
        Me.btnReplaceAll.Text = "Replace &All"
        Me.btnReplaceAll.UseVisualStyleBackColor = True
        '
        'btnReplace
        '
        Me.btnReplace.Location = New System.Drawing.Point(134, 17)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(95, 21)
        Me.btnReplace.TabIndex = 8
        Me.btnReplace.Text = "&Replace"
        Me.btnReplace.UseVisualStyleBackColor = True
        '
        'btnFindNext
        '
        Me.btnFindNext.Location = New System.Drawing.Point(10, 17)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(95, 21)
        Me.btnFindNext.TabIndex = 7
        Me.btnFindNext.Text = "&Find Next"
        Me.btnFindNext.UseVisualStyleBackColor = True
        '
        'FindStatus
        '
        Me.FindStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Status, Me.tsSlider})
        Me.FindStatus.Location = New System.Drawing.Point(0, 314)
        Me.FindStatus.Name = "FindStatus"
        Me.FindStatus.Size = New System.Drawing.Size(265, 22)
        Me.FindStatus.SizingGrip = False
        Me.FindStatus.TabIndex = 11
        Me.FindStatus.Text = "StatusStrip1"
        '
        'Status
        '
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(175, 17)
        Me.Status.Spring = True
        Me.Status.Text = "Status"
        Me.Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsSlider
        '
        Me.tsSlider.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsSlider.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsSlider.Maximum = 100
        Me.tsSlider.Minimum = 10
        Me.tsSlider.Name = "tsSlider"
        Me.tsSlider.Size = New System.Drawing.Size(75, 20)
        Me.tsSlider.ToolTipText = "Opacity"
        Me.tsSlider.Value = 100
        '
        'pnlDropDowns
        '
        Me.pnlDropDowns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDropDowns.Controls.Add(Me.cboScope)
        Me.pnlDropDowns.Controls.Add(Me.Label3)
        Me.pnlDropDowns.Controls.Add(Me.cboReplace)
        Me.pnlDropDowns.Controls.Add(Me.cboFind)
        Me.pnlDropDowns.Controls.Add(Me.Label2)
        Me.pnlDropDowns.Controls.Add(Me.Label1)
        Me.pnlDropDowns.Location = New System.Drawing.Point(0, 0)
        Me.pnlDropDowns.Name = "pnlDropDowns"
        Me.pnlDropDowns.Size = New System.Drawing.Size(264, 91)
        Me.pnlDropDowns.TabIndex = 44
        '
        'cboScope
        '
        Me.cboScope.BackColor = System.Drawing.SystemColors.Window
        Me.cboScope.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboScope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScope.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboScope.Items.AddRange(New Object() {"Within Selection", "Entire File"})
        Me.cboScope.Location = New System.Drawing.Point(92, 61)
        Me.cboScope.Name = "cboScope"
        Me.cboScope.Size = New System.Drawing.Size(153, 21)
        Me.cboScope.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(45, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(41, 14)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "&Scope:"
        '
        'cboReplace
        '
        Me.cboReplace.BackColor = System.Drawing.SystemColors.Window
        Me.cboReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboReplace.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboReplace.Location = New System.Drawing.Point(92, 33)
        Me.cboReplace.Name = "cboReplace"
        Me.cboReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboReplace.Size = New System.Drawing.Size(153, 21)
        Me.cboReplace.TabIndex = 1
        '
        'cboFind
        '
        Me.cboFind.BackColor = System.Drawing.SystemColors.Window
        Me.cboFind.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFind.Location = New System.Drawing.Point(92, 5)
        Me.cboFind.Name = "cboFind"
        Me.cboFind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFind.Size = New System.Drawing.Size(153, 21)
        Me.cboFind.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(13, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(73, 14)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "&Replace with:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(28, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(58, 14)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "&Find what:"
        '
        'frmSearchReplace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(265, 336)
        Me.Controls.Add(Me.pnlDropDowns)
        Me.Controls.Add(Me.FindStatus)
        Me.Controls.Add(Me.grpButtons)
        Me.Controls.Add(Me.grpOptions)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "FindReplaceLocation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.DiscrimHelp.SetHelpKeyword(Me, "HTML\dlgFindReplace.htm")
        Me.DiscrimHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.KeyPreview = True
        Me.Location = My.MySettings.Default.FindReplaceLocation
        Me.MaximumSize = New System.Drawing.Size(271, 365)
        Me.MinimumSize = New System.Drawing.Size(271, 248)
        Me.Name = "frmSearchReplace"
        Me.Opacity = 0.5R
        Me.DiscrimHelp.SetShowHelp(Me, True)
        Me.Text = "Find and Replace"
        Me.TopMost = True
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.grpButtons.ResumeLayout(False)
        Me.FindStatus.ResumeLayout(False)
        Me.FindStatus.PerformLayout()
        Me.pnlDropDowns.ResumeLayout(False)
        Me.pnlDropDowns.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblOptions As System.Windows.Forms.Label
    Public WithEvents chkExcludeComments As System.Windows.Forms.CheckBox
    Public WithEvents chkMatchWholeWord As System.Windows.Forms.CheckBox
    Public WithEvents chkMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents grpButtons As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindNext As System.Windows.Forms.Button
    Friend WithEvents btnReplaceAll As System.Windows.Forms.Button
    Friend WithEvents btnReplace As System.Windows.Forms.Button
    Friend WithEvents btnFindAll As System.Windows.Forms.Button
    Friend WithEvents FindStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkHighlightMatch As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDropDowns As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tsSlider As ToolStripSlider
    Friend WithEvents DiscrimHelp As DiscrimHelp
    Private WithEvents cboScope As System.Windows.Forms.ComboBox
    Private WithEvents cboReplace As System.Windows.Forms.ComboBox
    Private WithEvents cboFind As System.Windows.Forms.ComboBox
    Friend WithEvents rdoRegex As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWildcard As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSimple As System.Windows.Forms.RadioButton
End Class
