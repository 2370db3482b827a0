<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblTransactionID = New System.Windows.Forms.Label()
        Me.txtTransactionID = New System.Windows.Forms.TextBox()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.lblLevel.Location = New System.Drawing.Point(12, 9)
        Me.lblLevel.Size = New System.Drawing.Size(360, 54)
        Me.lblEmail.Location = New System.Drawing.Point(12, 72)
        Me.lblEmail.Size = New System.Drawing.Size(110, 20)
        Me.lblEmail.Text = "&E-mail:"
        Me.txtEmail.Location = New System.Drawing.Point(128, 69)
        Me.txtEmail.Size = New System.Drawing.Size(244, 20)
        Me.lblTransactionID.Location = New System.Drawing.Point(12, 102)
        Me.lblTransactionID.Size = New System.Drawing.Size(110, 20)
        Me.lblTransactionID.Text = "&Transaction ID:"
        Me.txtTransactionID.Location = New System.Drawing.Point(128, 99)
        Me.txtTransactionID.Size = New System.Drawing.Size(244, 20)
        Me.btnActivate.Location = New System.Drawing.Point(216, 130)
        Me.btnActivate.Size = New System.Drawing.Size(75, 23)
        Me.btnActivate.Text = "&Activate"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(297, 130)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "Close"
        Me.lblStatus.Location = New System.Drawing.Point(12, 162)
        Me.lblStatus.Size = New System.Drawing.Size(360, 36)
        Me.AcceptButton = Me.btnActivate
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(384, 204)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLevel, Me.lblEmail, Me.txtEmail, Me.lblTransactionID, Me.txtTransactionID, Me.btnActivate, Me.btnClose, Me.lblStatus})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "License"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblLevel As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblTransactionID As System.Windows.Forms.Label
    Friend WithEvents txtTransactionID As System.Windows.Forms.TextBox
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
