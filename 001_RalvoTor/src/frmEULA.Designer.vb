<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEULA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEULA))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnAgree = New System.Windows.Forms.Button()
        Me.btnNotAgree = New System.Windows.Forms.Button()
        Me.chkHaveRead = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.CausesValidation = False
        Me.TextBox1.Location = New System.Drawing.Point(12, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(696, 464)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'btnAgree
        '
        Me.btnAgree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgree.Enabled = False
        Me.btnAgree.Location = New System.Drawing.Point(576, 482)
        Me.btnAgree.Name = "btnAgree"
        Me.btnAgree.Size = New System.Drawing.Size(81, 22)
        Me.btnAgree.TabIndex = 3
        Me.btnAgree.Text = "I Agree"
        Me.btnAgree.UseVisualStyleBackColor = True
        '
        'btnNotAgree
        '
        Me.btnNotAgree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNotAgree.Location = New System.Drawing.Point(429, 482)
        Me.btnNotAgree.Name = "btnNotAgree"
        Me.btnNotAgree.Size = New System.Drawing.Size(110, 22)
        Me.btnNotAgree.TabIndex = 3
        Me.btnNotAgree.Text = "I Do NOT Agree"
        Me.btnNotAgree.UseVisualStyleBackColor = True
        '
        'chkHaveRead
        '
        Me.chkHaveRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHaveRead.AutoSize = True
        Me.chkHaveRead.Location = New System.Drawing.Point(271, 487)
        Me.chkHaveRead.Name = "chkHaveRead"
        Me.chkHaveRead.Size = New System.Drawing.Size(152, 17)
        Me.chkHaveRead.TabIndex = 4
        Me.chkHaveRead.Text = "I have read this agreement"
        Me.chkHaveRead.UseVisualStyleBackColor = True
        '
        'frmEULA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 535)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkHaveRead)
        Me.Controls.Add(Me.btnNotAgree)
        Me.Controls.Add(Me.btnAgree)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmEULA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EULA"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnAgree As System.Windows.Forms.Button
    Friend WithEvents btnNotAgree As System.Windows.Forms.Button
    Friend WithEvents chkHaveRead As System.Windows.Forms.CheckBox
End Class
