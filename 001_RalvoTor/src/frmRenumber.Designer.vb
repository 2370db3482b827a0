<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenumber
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
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblStart = New System.Windows.Forms.Label
        Me.txtStart = New System.Windows.Forms.TextBox
        Me.lblIncrement = New System.Windows.Forms.Label
        Me.txtIncrement = New System.Windows.Forms.TextBox
        Me.lblFormat = New System.Windows.Forms.Label
        Me.txtFormat = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.pnlOptions = New System.Windows.Forms.Panel
        Me.chkExistingOnly = New System.Windows.Forms.CheckBox
        Me.chkExcludeComments = New System.Windows.Forms.CheckBox
        Me.lblSkip = New System.Windows.Forms.Label
        Me.txtSkip = New System.Windows.Forms.TextBox
        Me.lblMax = New System.Windows.Forms.Label
        Me.txtMax = New System.Windows.Forms.TextBox
        Me.lblRestart = New System.Windows.Forms.Label
        Me.txtRestart = New System.Windows.Forms.TextBox
        Me.lblJumpVal = New System.Windows.Forms.Label
        Me.txtJumpVal = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(12, 15)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(80, 20)
        Me.lblAddress.Text = "Address:"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(100, 12)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(60, 20)
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(12, 41)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(80, 20)
        Me.lblStart.Text = "Start:"
        '
        'txtStart
        '
        Me.txtStart.Location = New System.Drawing.Point(100, 38)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(80, 20)
        '
        'lblIncrement
        '
        Me.lblIncrement.Location = New System.Drawing.Point(12, 67)
        Me.lblIncrement.Name = "lblIncrement"
        Me.lblIncrement.Size = New System.Drawing.Size(80, 20)
        Me.lblIncrement.Text = "Increment:"
        '
        'txtIncrement
        '
        Me.txtIncrement.Location = New System.Drawing.Point(100, 64)
        Me.txtIncrement.Name = "txtIncrement"
        Me.txtIncrement.Size = New System.Drawing.Size(80, 20)
        '
        'lblFormat
        '
        Me.lblFormat.Location = New System.Drawing.Point(12, 93)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(80, 20)
        Me.lblFormat.Text = "Format:"
        '
        'txtFormat
        '
        Me.txtFormat.Location = New System.Drawing.Point(100, 90)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Size = New System.Drawing.Size(80, 20)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(200, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(200, 40)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'btnOptions
        '
        Me.btnOptions.Location = New System.Drawing.Point(200, 88)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(80, 25)
        Me.btnOptions.Text = "Options"
        '
        'pnlOptions
        '
        Me.pnlOptions.Location = New System.Drawing.Point(0, 120)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(292, 150)
        '
        'chkExistingOnly
        '
        Me.chkExistingOnly.Location = New System.Drawing.Point(12, 4)
        Me.chkExistingOnly.Name = "chkExistingOnly"
        Me.chkExistingOnly.Size = New System.Drawing.Size(260, 20)
        Me.chkExistingOnly.Text = "Renumber existing numbers only"
        '
        'chkExcludeComments
        '
        Me.chkExcludeComments.Location = New System.Drawing.Point(12, 28)
        Me.chkExcludeComments.Name = "chkExcludeComments"
        Me.chkExcludeComments.Size = New System.Drawing.Size(260, 20)
        Me.chkExcludeComments.Text = "Leave comment lines alone"
        '
        'lblSkip
        '
        Me.lblSkip.Location = New System.Drawing.Point(12, 57)
        Me.lblSkip.Name = "lblSkip"
        Me.lblSkip.Size = New System.Drawing.Size(110, 20)
        Me.lblSkip.Text = "Skip lines with:"
        '
        'txtSkip
        '
        Me.txtSkip.Location = New System.Drawing.Point(130, 54)
        Me.txtSkip.Name = "txtSkip"
        Me.txtSkip.Size = New System.Drawing.Size(50, 20)
        '
        'lblMax
        '
        Me.lblMax.Location = New System.Drawing.Point(12, 83)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(110, 20)
        Me.lblMax.Text = "Max:"
        '
        'txtMax
        '
        Me.txtMax.Location = New System.Drawing.Point(130, 80)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(80, 20)
        '
        'lblRestart
        '
        Me.lblRestart.Location = New System.Drawing.Point(12, 109)
        Me.lblRestart.Name = "lblRestart"
        Me.lblRestart.Size = New System.Drawing.Size(110, 20)
        Me.lblRestart.Text = "Restart at:"
        '
        'txtRestart
        '
        Me.txtRestart.Location = New System.Drawing.Point(130, 106)
        Me.txtRestart.Name = "txtRestart"
        Me.txtRestart.Size = New System.Drawing.Size(80, 20)
        '
        'lblJumpVal
        '
        Me.lblJumpVal.Location = New System.Drawing.Point(12, 135)
        Me.lblJumpVal.Name = "lblJumpVal"
        Me.lblJumpVal.Size = New System.Drawing.Size(110, 20)
        Me.lblJumpVal.Text = "Jump by:"
        '
        'txtJumpVal
        '
        Me.txtJumpVal.Location = New System.Drawing.Point(130, 132)
        Me.txtJumpVal.Name = "txtJumpVal"
        Me.txtJumpVal.Size = New System.Drawing.Size(80, 20)
        '
        'frmRenumber
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(292, 275)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.txtStart)
        Me.Controls.Add(Me.lblIncrement)
        Me.Controls.Add(Me.txtIncrement)
        Me.Controls.Add(Me.lblFormat)
        Me.Controls.Add(Me.txtFormat)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.pnlOptions)
        Me.pnlOptions.Controls.Add(Me.chkExistingOnly)
        Me.pnlOptions.Controls.Add(Me.chkExcludeComments)
        Me.pnlOptions.Controls.Add(Me.lblSkip)
        Me.pnlOptions.Controls.Add(Me.txtSkip)
        Me.pnlOptions.Controls.Add(Me.lblMax)
        Me.pnlOptions.Controls.Add(Me.txtMax)
        Me.pnlOptions.Controls.Add(Me.lblRestart)
        Me.pnlOptions.Controls.Add(Me.txtRestart)
        Me.pnlOptions.Controls.Add(Me.lblJumpVal)
        Me.pnlOptions.Controls.Add(Me.txtJumpVal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRenumber"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Renumber"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents lblIncrement As System.Windows.Forms.Label
    Friend WithEvents txtIncrement As System.Windows.Forms.TextBox
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents txtFormat As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents chkExistingOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcludeComments As System.Windows.Forms.CheckBox
    Friend WithEvents lblSkip As System.Windows.Forms.Label
    Friend WithEvents txtSkip As System.Windows.Forms.TextBox
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents lblRestart As System.Windows.Forms.Label
    Friend WithEvents txtRestart As System.Windows.Forms.TextBox
    Friend WithEvents lblJumpVal As System.Windows.Forms.Label
    Friend WithEvents txtJumpVal As System.Windows.Forms.TextBox
End Class
