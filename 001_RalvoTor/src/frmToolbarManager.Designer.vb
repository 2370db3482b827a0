<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolbarManager
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents cmdUp As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.tvTb = New System.Windows.Forms.TreeView
        Me.chkTextOnButtons = New System.Windows.Forms.CheckBox
        Me.cboTextImageRelation = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(200, 250)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(51, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        '
        'cmdDown
        '
        Me.cmdDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(200, 36)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(51, 25)
        Me.cmdDown.TabIndex = 1
        Me.cmdDown.Text = "&Down"
        '
        'cmdUp
        '
        Me.cmdUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.Location = New System.Drawing.Point(200, 12)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(51, 25)
        Me.cmdUp.TabIndex = 0
        Me.cmdUp.Text = "&Up"
        '
        'tvTb
        '
        Me.tvTb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvTb.CheckBoxes = True
        Me.tvTb.HideSelection = False
        Me.tvTb.Location = New System.Drawing.Point(12, 12)
        Me.tvTb.Name = "tvTb"
        Me.tvTb.Size = New System.Drawing.Size(169, 263)
        Me.tvTb.TabIndex = 9
        '
        'chkTextOnButtons
        '
        Me.chkTextOnButtons.AutoSize = True
        Me.chkTextOnButtons.Location = New System.Drawing.Point(12, 289)
        Me.chkTextOnButtons.Name = "chkTextOnButtons"
        Me.chkTextOnButtons.Size = New System.Drawing.Size(101, 18)
        Me.chkTextOnButtons.TabIndex = 10
        Me.chkTextOnButtons.Text = "&Text on buttons"
        Me.chkTextOnButtons.UseVisualStyleBackColor = True
        '
        'cboTextImageRelation
        '
        Me.cboTextImageRelation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTextImageRelation.FormattingEnabled = True
        Me.cboTextImageRelation.Items.AddRange(New Object() {"ImageBeforeText", "ImageAboveText", "TextAboveImage", "TextBeforeImage"})
        Me.cboTextImageRelation.Location = New System.Drawing.Point(12, 313)
        Me.cboTextImageRelation.Name = "cboTextImageRelation"
        Me.cboTextImageRelation.Size = New System.Drawing.Size(169, 22)
        Me.cboTextImageRelation.TabIndex = 11
        '
        'frmToolbarManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(263, 366)
        Me.Controls.Add(Me.cboTextImageRelation)
        Me.Controls.Add(Me.chkTextOnButtons)
        Me.Controls.Add(Me.tvTb)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(3, 19)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmToolbarManager"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Toolbar Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tvTb As System.Windows.Forms.TreeView
    Friend WithEvents chkTextOnButtons As System.Windows.Forms.CheckBox
    Friend WithEvents cboTextImageRelation As System.Windows.Forms.ComboBox
#End Region
End Class
