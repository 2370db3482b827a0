<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint))
        Me.tsPrint = New System.Windows.Forms.ToolStrip
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton
        Me.tsbSetup = New System.Windows.Forms.ToolStripButton
        Me.tsbPreview = New System.Windows.Forms.ToolStripButton
        Me.gbHeader = New System.Windows.Forms.GroupBox
        Me.chkHeader = New System.Windows.Forms.CheckBox
        Me.txtHeader = New System.Windows.Forms.TextBox
        Me.gbBody = New System.Windows.Forms.GroupBox
        Me.btnSelectFont = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtWatermark = New System.Windows.Forms.TextBox
        Me.cboScheme = New System.Windows.Forms.ComboBox
        Me.lblScheme = New System.Windows.Forms.Label
        Me.cboScope = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkLineNumbers = New System.Windows.Forms.CheckBox
        Me.chkBorders = New System.Windows.Forms.CheckBox
        Me.chkColorByMode = New System.Windows.Forms.CheckBox
        Me.chkForceFont = New System.Windows.Forms.CheckBox
        Me.chkTwoColumns = New System.Windows.Forms.CheckBox
        Me.gbFooter = New System.Windows.Forms.GroupBox
        Me.chkFooter = New System.Windows.Forms.CheckBox
        Me.txtFooter = New System.Windows.Forms.TextBox
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.prnSetup = New System.Windows.Forms.PageSetupDialog
        Me.DiscrimHelp = New RalvoTor.DiscrimHelp(Me.components)
        Me.tsPrint.SuspendLayout()
        Me.gbHeader.SuspendLayout()
        Me.gbBody.SuspendLayout()
        Me.gbFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsPrint
        '
        Me.tsPrint.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsPrint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPrint, Me.tsbSetup, Me.tsbPreview})
        Me.tsPrint.Location = New System.Drawing.Point(0, 0)
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.Size = New System.Drawing.Size(771, 25)
        Me.tsPrint.TabIndex = 1
        Me.tsPrint.Text = "ToolStrip1"
        '
        'tsbPrint
        '
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(56, 22)
        Me.tsbPrint.Text = "&Print"
        '
        'tsbSetup
        '
        Me.tsbSetup.Image = CType(resources.GetObject("tsbSetup.Image"), System.Drawing.Image)
        Me.tsbSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSetup.Name = "tsbSetup"
        Me.tsbSetup.Size = New System.Drawing.Size(102, 22)
        Me.tsbSetup.Text = "Page Set&up"
        '
        'tsbPreview
        '
        Me.tsbPreview.Image = CType(resources.GetObject("tsbPreview.Image"), System.Drawing.Image)
        Me.tsbPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPreview.Name = "tsbPreview"
        Me.tsbPreview.Size = New System.Drawing.Size(77, 22)
        Me.tsbPreview.Text = "Pre&view"
        '
        'gbHeader
        '
        Me.gbHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbHeader.Controls.Add(Me.chkHeader)
        Me.gbHeader.Controls.Add(Me.txtHeader)
        Me.gbHeader.Location = New System.Drawing.Point(16, 34)
        Me.gbHeader.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbHeader.Name = "gbHeader"
        Me.gbHeader.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbHeader.Size = New System.Drawing.Size(739, 62)
        Me.gbHeader.TabIndex = 5
        Me.gbHeader.TabStop = False
        Me.gbHeader.Text = "&Header"
        '
        'chkHeader
        '
        Me.chkHeader.AutoSize = True
        Me.chkHeader.Checked = True
        Me.chkHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHeader.Location = New System.Drawing.Point(8, 25)
        Me.chkHeader.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkHeader.Name = "chkHeader"
        Me.chkHeader.Size = New System.Drawing.Size(18, 17)
        Me.chkHeader.TabIndex = 4
        Me.chkHeader.UseVisualStyleBackColor = True
        '
        'txtHeader
        '
        Me.txtHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHeader.Location = New System.Drawing.Point(33, 21)
        Me.txtHeader.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtHeader.MaxLength = 128
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(696, 22)
        Me.txtHeader.TabIndex = 3
        '
        'gbBody
        '
        Me.gbBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbBody.Controls.Add(Me.btnSelectFont)
        Me.gbBody.Controls.Add(Me.Label1)
        Me.gbBody.Controls.Add(Me.txtWatermark)
        Me.gbBody.Controls.Add(Me.cboScheme)
        Me.gbBody.Controls.Add(Me.lblScheme)
        Me.gbBody.Controls.Add(Me.cboScope)
        Me.gbBody.Controls.Add(Me.Label5)
        Me.gbBody.Controls.Add(Me.chkLineNumbers)
        Me.gbBody.Controls.Add(Me.chkBorders)
        Me.gbBody.Controls.Add(Me.chkColorByMode)
        Me.gbBody.Controls.Add(Me.chkForceFont)
        Me.gbBody.Controls.Add(Me.chkTwoColumns)
        Me.gbBody.Location = New System.Drawing.Point(16, 103)
        Me.gbBody.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbBody.Name = "gbBody"
        Me.gbBody.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbBody.Size = New System.Drawing.Size(736, 124)
        Me.gbBody.TabIndex = 6
        Me.gbBody.TabStop = False
        Me.gbBody.Text = "&Body"
        '
        'btnSelectFont
        '
        Me.btnSelectFont.Location = New System.Drawing.Point(257, 82)
        Me.btnSelectFont.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSelectFont.Name = "btnSelectFont"
        Me.btnSelectFont.Size = New System.Drawing.Size(100, 28)
        Me.btnSelectFont.TabIndex = 26
        Me.btnSelectFont.Text = "&Font"
        Me.btnSelectFont.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(485, 89)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "&Watermark:"
        '
        'txtWatermark
        '
        Me.txtWatermark.Location = New System.Drawing.Point(576, 85)
        Me.txtWatermark.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtWatermark.MaxLength = 16
        Me.txtWatermark.Name = "txtWatermark"
        Me.txtWatermark.Size = New System.Drawing.Size(151, 22)
        Me.txtWatermark.TabIndex = 24
        '
        'cboScheme
        '
        Me.cboScheme.BackColor = System.Drawing.SystemColors.Window
        Me.cboScheme.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScheme.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboScheme.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboScheme.Items.AddRange(New Object() {"Within Selection", "Entire File"})
        Me.cboScheme.Location = New System.Drawing.Point(576, 18)
        Me.cboScheme.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboScheme.Name = "cboScheme"
        Me.cboScheme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboScheme.Size = New System.Drawing.Size(152, 24)
        Me.cboScheme.TabIndex = 22
        '
        'lblScheme
        '
        Me.lblScheme.AutoSize = True
        Me.lblScheme.BackColor = System.Drawing.Color.Transparent
        Me.lblScheme.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScheme.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScheme.Location = New System.Drawing.Point(503, 23)
        Me.lblScheme.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblScheme.Name = "lblScheme"
        Me.lblScheme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScheme.Size = New System.Drawing.Size(63, 17)
        Me.lblScheme.TabIndex = 23
        Me.lblScheme.Text = "&Scheme:"
        '
        'cboScope
        '
        Me.cboScope.BackColor = System.Drawing.SystemColors.Window
        Me.cboScope.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboScope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScope.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboScope.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboScope.Items.AddRange(New Object() {"Within Selection", "Entire File"})
        Me.cboScope.Location = New System.Drawing.Point(257, 18)
        Me.cboScope.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboScope.Name = "cboScope"
        Me.cboScope.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboScope.Size = New System.Drawing.Size(152, 24)
        Me.cboScope.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(195, 23)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(54, 17)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "&Range:"
        '
        'chkLineNumbers
        '
        Me.chkLineNumbers.AutoSize = True
        Me.chkLineNumbers.Location = New System.Drawing.Point(8, 82)
        Me.chkLineNumbers.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkLineNumbers.Name = "chkLineNumbers"
        Me.chkLineNumbers.Size = New System.Drawing.Size(116, 21)
        Me.chkLineNumbers.TabIndex = 8
        Me.chkLineNumbers.Text = "&Line numbers"
        Me.chkLineNumbers.UseVisualStyleBackColor = True
        '
        'chkBorders
        '
        Me.chkBorders.AutoSize = True
        Me.chkBorders.Location = New System.Drawing.Point(8, 54)
        Me.chkBorders.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkBorders.Name = "chkBorders"
        Me.chkBorders.Size = New System.Drawing.Size(80, 21)
        Me.chkBorders.TabIndex = 8
        Me.chkBorders.Text = "&Borders"
        Me.chkBorders.UseVisualStyleBackColor = True
        '
        'chkColorByMode
        '
        Me.chkColorByMode.AutoSize = True
        Me.chkColorByMode.Location = New System.Drawing.Point(575, 54)
        Me.chkColorByMode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkColorByMode.Name = "chkColorByMode"
        Me.chkColorByMode.Size = New System.Drawing.Size(147, 21)
        Me.chkColorByMode.TabIndex = 7
        Me.chkColorByMode.Text = "Use cutting &modes"
        Me.chkColorByMode.UseVisualStyleBackColor = True
        '
        'chkForceFont
        '
        Me.chkForceFont.AutoSize = True
        Me.chkForceFont.Location = New System.Drawing.Point(257, 54)
        Me.chkForceFont.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkForceFont.Name = "chkForceFont"
        Me.chkForceFont.Size = New System.Drawing.Size(113, 21)
        Me.chkForceFont.TabIndex = 7
        Me.chkForceFont.Text = "&Override font"
        Me.chkForceFont.UseVisualStyleBackColor = True
        '
        'chkTwoColumns
        '
        Me.chkTwoColumns.AutoSize = True
        Me.chkTwoColumns.Location = New System.Drawing.Point(8, 23)
        Me.chkTwoColumns.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkTwoColumns.Name = "chkTwoColumns"
        Me.chkTwoColumns.Size = New System.Drawing.Size(112, 21)
        Me.chkTwoColumns.TabIndex = 7
        Me.chkTwoColumns.Text = "Tw&o columns"
        Me.chkTwoColumns.UseVisualStyleBackColor = True
        '
        'gbFooter
        '
        Me.gbFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbFooter.Controls.Add(Me.chkFooter)
        Me.gbFooter.Controls.Add(Me.txtFooter)
        Me.gbFooter.Location = New System.Drawing.Point(16, 235)
        Me.gbFooter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbFooter.Name = "gbFooter"
        Me.gbFooter.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbFooter.Size = New System.Drawing.Size(739, 62)
        Me.gbFooter.TabIndex = 7
        Me.gbFooter.TabStop = False
        Me.gbFooter.Text = "&Footer"
        '
        'chkFooter
        '
        Me.chkFooter.AutoSize = True
        Me.chkFooter.Checked = True
        Me.chkFooter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFooter.Location = New System.Drawing.Point(8, 27)
        Me.chkFooter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkFooter.Name = "chkFooter"
        Me.chkFooter.Size = New System.Drawing.Size(18, 17)
        Me.chkFooter.TabIndex = 5
        Me.chkFooter.UseVisualStyleBackColor = True
        '
        'txtFooter
        '
        Me.txtFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFooter.Location = New System.Drawing.Point(33, 23)
        Me.txtFooter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFooter.MaxLength = 128
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(696, 22)
        Me.txtFooter.TabIndex = 4
        '
        'FontDialog1
        '
        Me.FontDialog1.FontMustExist = True
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 306)
        Me.Controls.Add(Me.gbFooter)
        Me.Controls.Add(Me.gbBody)
        Me.Controls.Add(Me.gbHeader)
        Me.Controls.Add(Me.tsPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.DiscrimHelp.SetHelpKeyword(Me, "HTML\dlgPrintSetup.htm")
        Me.DiscrimHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(564, 332)
        Me.Name = "frmPrint"
        Me.DiscrimHelp.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Text = "Print Setup"
        Me.tsPrint.ResumeLayout(False)
        Me.tsPrint.PerformLayout()
        Me.gbHeader.ResumeLayout(False)
        Me.gbHeader.PerformLayout()
        Me.gbBody.ResumeLayout(False)
        Me.gbBody.PerformLayout()
        Me.gbFooter.ResumeLayout(False)
        Me.gbFooter.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsPrint As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbHeader As System.Windows.Forms.GroupBox
    Friend WithEvents gbBody As System.Windows.Forms.GroupBox
    Friend WithEvents chkTwoColumns As System.Windows.Forms.CheckBox
    Friend WithEvents gbFooter As System.Windows.Forms.GroupBox
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents txtFooter As System.Windows.Forms.TextBox
    Friend WithEvents chkHeader As System.Windows.Forms.CheckBox
    Friend WithEvents chkFooter As System.Windows.Forms.CheckBox
    Friend WithEvents chkBorders As System.Windows.Forms.CheckBox
    Friend WithEvents chkForceFont As System.Windows.Forms.CheckBox
    Public WithEvents cboScope As System.Windows.Forms.ComboBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkLineNumbers As System.Windows.Forms.CheckBox
    Public WithEvents cboScheme As System.Windows.Forms.ComboBox
    Public WithEvents lblScheme As System.Windows.Forms.Label
    Friend WithEvents chkColorByMode As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWatermark As System.Windows.Forms.TextBox
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents prnSetup As System.Windows.Forms.PageSetupDialog
    Friend WithEvents btnSelectFont As System.Windows.Forms.Button
    Friend WithEvents DiscrimHelp As RalvoTor.DiscrimHelp
End Class
