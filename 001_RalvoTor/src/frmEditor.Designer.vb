<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditor
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RTB1 = New MG_RichTextBox(Me.components)
        Me.Gutter = New RalvoTor.MG_NumberGutter()
        Me.SuspendLayout()
        '
        'RTB1
        '
        Me.RTB1.AcceptsTab = True
        Me.RTB1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RTB1.DetectUrls = False
        Me.RTB1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTB1.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.RTB1.HideSelection = False
        Me.RTB1.Name = "RTB1"
        Me.RTB1.OnIdleDelay = 400
        Me.RTB1.WordWrap = False
        '
        'Gutter
        '
        Me.Gutter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Gutter.Name = "Gutter"
        Me.Gutter.Width = 40
        '
        'frmEditor
        '
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.RTB1)
        Me.Controls.Add(Me.Gutter)
        Me.Name = "frmEditor"
        Me.Text = "Untitled"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents RTB1 As MG_RichTextBox
    Friend WithEvents Gutter As RalvoTor.MG_NumberGutter
End Class
