<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOperate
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
        Me.lblName = New System.Windows.Forms.Label
        Me.cboName = New System.Windows.Forms.ComboBox
        Me.btnSaveOperation = New System.Windows.Forms.Button
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.cboOperator = New System.Windows.Forms.ComboBox
        Me.lblOperator = New System.Windows.Forms.Label
        Me.lblValue = New System.Windows.Forms.Label
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.chkLimits = New System.Windows.Forms.CheckBox
        Me.lblLower = New System.Windows.Forms.Label
        Me.txtLower = New System.Windows.Forms.TextBox
        Me.lblUpper = New System.Windows.Forms.Label
        Me.txtUpper = New System.Windows.Forms.TextBox
        Me.lblResult = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(80, 20)
        Me.lblName.Text = "Name:"
        '
        'cboName
        '
        Me.cboName.Location = New System.Drawing.Point(100, 12)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(130, 21)
        '
        'btnSaveOperation
        '
        Me.btnSaveOperation.Location = New System.Drawing.Point(236, 10)
        Me.btnSaveOperation.Name = "btnSaveOperation"
        Me.btnSaveOperation.Size = New System.Drawing.Size(60, 25)
        Me.btnSaveOperation.Text = "Save"
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(12, 45)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(80, 20)
        Me.lblAddress.Text = "Address:"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(100, 42)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(60, 20)
        '
        'cboOperator
        '
        Me.cboOperator.Location = New System.Drawing.Point(100, 68)
        Me.cboOperator.Name = "cboOperator"
        Me.cboOperator.Size = New System.Drawing.Size(60, 21)
        Me.cboOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperator.Items.AddRange(New Object() {"+", "-", "*", "/"})
        '
        'lblOperator
        '
        Me.lblOperator.Location = New System.Drawing.Point(12, 71)
        Me.lblOperator.Name = "lblOperator"
        Me.lblOperator.Size = New System.Drawing.Size(80, 20)
        Me.lblOperator.Text = "Operation:"
        '
        'lblValue
        '
        Me.lblValue.Location = New System.Drawing.Point(12, 97)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(80, 20)
        Me.lblValue.Text = "Value:"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(100, 94)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(80, 20)
        '
        'chkLimits
        '
        Me.chkLimits.Location = New System.Drawing.Point(12, 122)
        Me.chkLimits.Name = "chkLimits"
        Me.chkLimits.Size = New System.Drawing.Size(200, 20)
        Me.chkLimits.Text = "Only values within limits"
        '
        'lblLower
        '
        Me.lblLower.Location = New System.Drawing.Point(12, 149)
        Me.lblLower.Name = "lblLower"
        Me.lblLower.Size = New System.Drawing.Size(80, 20)
        Me.lblLower.Text = "Lower limit:"
        '
        'txtLower
        '
        Me.txtLower.Location = New System.Drawing.Point(100, 146)
        Me.txtLower.Name = "txtLower"
        Me.txtLower.Size = New System.Drawing.Size(80, 20)
        '
        'lblUpper
        '
        Me.lblUpper.Location = New System.Drawing.Point(12, 175)
        Me.lblUpper.Name = "lblUpper"
        Me.lblUpper.Size = New System.Drawing.Size(80, 20)
        Me.lblUpper.Text = "Upper limit:"
        '
        'txtUpper
        '
        Me.txtUpper.Location = New System.Drawing.Point(100, 172)
        Me.txtUpper.Name = "txtUpper"
        Me.txtUpper.Size = New System.Drawing.Size(80, 20)
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 205)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(200, 20)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(236, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 25)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(236, 170)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmOperate
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(308, 232)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.cboName)
        Me.Controls.Add(Me.btnSaveOperation)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.cboOperator)
        Me.Controls.Add(Me.lblOperator)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.chkLimits)
        Me.Controls.Add(Me.lblLower)
        Me.Controls.Add(Me.txtLower)
        Me.Controls.Add(Me.lblUpper)
        Me.Controls.Add(Me.txtUpper)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOperate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Operate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cboName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSaveOperation As System.Windows.Forms.Button
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents cboOperator As System.Windows.Forms.ComboBox
    Friend WithEvents lblOperator As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents chkLimits As System.Windows.Forms.CheckBox
    Friend WithEvents lblLower As System.Windows.Forms.Label
    Friend WithEvents txtLower As System.Windows.Forms.TextBox
    Friend WithEvents lblUpper As System.Windows.Forms.Label
    Friend WithEvents txtUpper As System.Windows.Forms.TextBox
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
