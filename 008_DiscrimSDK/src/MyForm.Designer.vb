<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoOpt1 = New System.Windows.Forms.RadioButton
        Me.rdoOpt2 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnGenerate = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtFeedrate = New DiscrimSDK.clsNumberOnlyTextbox()
        Me.txtTool = New DiscrimSDK.clsNumberOnlyTextbox()
        Me.txtZlevel = New DiscrimSDK.clsNumberOnlyTextbox()
        Me.txtFinDia = New DiscrimSDK.clsNumberOnlyTextbox()
        Me.txtYctr = New DiscrimSDK.clsNumberOnlyTextbox()
        Me.txtHeight = New DiscrimSDK.clsNumberOnlyTextbox()
        Me.txtXctr = New DiscrimSDK.clsNumberOnlyTextbox()
        Me.txtWidth = New DiscrimSDK.clsNumberOnlyTextbox()
        Me.chkPreview = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'rdoOpt1
        '
        Me.rdoOpt1.AutoSize = True
        Me.rdoOpt1.Checked = True
        Me.rdoOpt1.Location = New System.Drawing.Point(24, 40)
        Me.rdoOpt1.Name = "rdoOpt1"
        Me.rdoOpt1.Size = New System.Drawing.Size(75, 17)
        Me.rdoOpt1.TabIndex = 2
        Me.rdoOpt1.TabStop = True
        Me.rdoOpt1.Text = "Spiral face"
        Me.rdoOpt1.UseVisualStyleBackColor = True
        '
        'rdoOpt2
        '
        Me.rdoOpt2.AutoSize = True
        Me.rdoOpt2.Location = New System.Drawing.Point(160, 40)
        Me.rdoOpt2.Name = "rdoOpt2"
        Me.rdoOpt2.Size = New System.Drawing.Size(68, 17)
        Me.rdoOpt2.TabIndex = 3
        Me.rdoOpt2.Text = "Teardrop"
        Me.rdoOpt2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Width:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 144)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Height:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 280)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Tool Dia:"
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(176, 336)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(107, 23)
        Me.btnGenerate.TabIndex = 6
        Me.btnGenerate.Text = "Generate Code"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 320)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Feed rate:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(160, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "X center:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(160, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Y center:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(160, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Z level:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(160, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Finish dia:"
        '
        'txtFeedrate
        '
        Me.txtFeedrate.Location = New System.Drawing.Point(16, 336)
        Me.txtFeedrate.Name = "txtFeedrate"
        Me.txtFeedrate.Size = New System.Drawing.Size(100, 20)
        Me.txtFeedrate.TabIndex = 4
        Me.txtFeedrate.Text = "35.0"
        '
        'txtTool
        '
        Me.txtTool.Location = New System.Drawing.Point(16, 296)
        Me.txtTool.Name = "txtTool"
        Me.txtTool.Size = New System.Drawing.Size(100, 20)
        Me.txtTool.TabIndex = 4
        Me.txtTool.Text = "2.0"
        '
        'txtZlevel
        '
        Me.txtZlevel.Location = New System.Drawing.Point(152, 256)
        Me.txtZlevel.Name = "txtZlevel"
        Me.txtZlevel.Size = New System.Drawing.Size(100, 20)
        Me.txtZlevel.TabIndex = 4
        Me.txtZlevel.Text = "6.0"
        '
        'txtFinDia
        '
        Me.txtFinDia.Location = New System.Drawing.Point(152, 208)
        Me.txtFinDia.Name = "txtFinDia"
        Me.txtFinDia.Size = New System.Drawing.Size(100, 20)
        Me.txtFinDia.TabIndex = 4
        Me.txtFinDia.Text = "6.0"
        '
        'txtYctr
        '
        Me.txtYctr.Location = New System.Drawing.Point(152, 160)
        Me.txtYctr.Name = "txtYctr"
        Me.txtYctr.Size = New System.Drawing.Size(100, 20)
        Me.txtYctr.TabIndex = 4
        Me.txtYctr.Text = "6.0"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(24, 160)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(100, 20)
        Me.txtHeight.TabIndex = 4
        Me.txtHeight.Text = "6.0"
        '
        'txtXctr
        '
        Me.txtXctr.Location = New System.Drawing.Point(152, 112)
        Me.txtXctr.Name = "txtXctr"
        Me.txtXctr.Size = New System.Drawing.Size(100, 20)
        Me.txtXctr.TabIndex = 4
        Me.txtXctr.Text = "6.0"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(24, 112)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(100, 20)
        Me.txtWidth.TabIndex = 4
        Me.txtWidth.Text = "6.0"
        '
        'chkPreview
        '
        Me.chkPreview.AutoSize = True
        Me.chkPreview.Location = New System.Drawing.Point(176, 304)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(94, 17)
        Me.chkPreview.TabIndex = 7
        Me.chkPreview.Text = "Show Preview"
        Me.chkPreview.UseVisualStyleBackColor = True
        '
        'MyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 391)
        Me.Controls.Add(Me.chkPreview)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFeedrate)
        Me.Controls.Add(Me.txtTool)
        Me.Controls.Add(Me.txtZlevel)
        Me.Controls.Add(Me.txtFinDia)
        Me.Controls.Add(Me.txtYctr)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.txtXctr)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.rdoOpt2)
        Me.Controls.Add(Me.rdoOpt1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "MyForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sample"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
        Friend WithEvents rdoOpt1 As System.Windows.Forms.RadioButton
        Friend WithEvents rdoOpt2 As System.Windows.Forms.RadioButton
        Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents txtWidth As DiscrimSDK.clsNumberOnlyTextbox
        Friend WithEvents txtHeight As DiscrimSDK.clsNumberOnlyTextbox
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents txtTool As DiscrimSDK.clsNumberOnlyTextbox
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents btnGenerate As System.Windows.Forms.Button
        Friend WithEvents txtFeedrate As DiscrimSDK.clsNumberOnlyTextbox
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents txtXctr As DiscrimSDK.clsNumberOnlyTextbox
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents txtYctr As DiscrimSDK.clsNumberOnlyTextbox
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents txtZlevel As DiscrimSDK.clsNumberOnlyTextbox
        Friend WithEvents Label7 As System.Windows.Forms.Label
        Friend WithEvents txtFinDia As DiscrimSDK.clsNumberOnlyTextbox
        Friend WithEvents Label8 As System.Windows.Forms.Label
        Friend WithEvents chkPreview As CheckBox
    End Class
