<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShareFiles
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShareFiles))
        Me.tvLocal = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tvRemote = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rtfSample = New MG_RichTextBox(Me.components)
        Me.Gutter = New MG_NumberGutter()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tvNavigator = New MG_TreeView_MSDD()
        Me.ilNavigator = New System.Windows.Forms.ImageList(Me.components)
        Me.DiscrimHelp1 = New DiscrimHelp(Me.components)
        Me.Panel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvLocal
        '
        Me.tvLocal.CheckBoxes = True
        Me.tvLocal.ImageIndex = 0
        Me.tvLocal.ImageList = Me.ImageList1
        Me.tvLocal.Location = New System.Drawing.Point(12, 40)
        Me.tvLocal.Name = "tvLocal"
        Me.tvLocal.SelectedImageIndex = 0
        Me.tvLocal.Size = New System.Drawing.Size(158, 211)
        Me.tvLocal.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Folder")
        Me.ImageList1.Images.SetKeyName(1, "Snippet")
        Me.ImageList1.Images.SetKeyName(2, "XMLFile")
        Me.ImageList1.Images.SetKeyName(3, "Document")
        '
        'tvRemote
        '
        Me.tvRemote.CheckBoxes = True
        Me.tvRemote.ImageIndex = 0
        Me.tvRemote.ImageList = Me.ImageList1
        Me.tvRemote.Location = New System.Drawing.Point(206, 40)
        Me.tvRemote.Name = "tvRemote"
        Me.tvRemote.SelectedImageIndex = 0
        Me.tvRemote.Size = New System.Drawing.Size(158, 211)
        Me.tvRemote.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Local files:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(203, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Remote files:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.rtfSample)
        Me.Panel1.Controls.Add(Me.Gutter)
        Me.Panel1.Location = New System.Drawing.Point(12, 272)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(350, 196)
        Me.Panel1.TabIndex = 75
        Me.Panel1.Visible = False
        '
        'rtfSample
        '
        Me.rtfSample.AllowApply = False
        Me.rtfSample.BackColor = System.Drawing.SystemColors.Window
        Me.rtfSample.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfSample.BulletIndent = 67
        Me.rtfSample.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfSample.EnableOnVisibleTextChangedEvent = False
        Me.rtfSample.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.rtfSample.HideSelection = False
        Me.rtfSample.LineCountDirty = True
        Me.rtfSample.Location = New System.Drawing.Point(35, 0)
        Me.rtfSample.MaxUndo = 100
        Me.rtfSample.Name = "rtfSample"
        Me.rtfSample.OnIdleDelay = 0
        Me.rtfSample.OnVisibleTextChangedDelay = 0
        Me.rtfSample.ReadOnly = True
        Me.rtfSample.RightMargin = 1600
        Me.rtfSample.Size = New System.Drawing.Size(311, 192)
        Me.rtfSample.TabIndex = 73
        Me.rtfSample.Text = "Sample"
        Me.rtfSample.UndoDataFolder = "C:\Program Files\Microsoft Visual Studio 8\Common7\IDE\UndoData\"
        '
        'Gutter
        '
        Me.Gutter.BackColor = System.Drawing.SystemColors.Window
        Me.Gutter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Gutter.FirstVisibleLine = 0
        Me.Gutter.IsOptimized = False
        Me.Gutter.LastVisibleLine = 0
        Me.Gutter.LineCount = CType(0, Long)
        Me.Gutter.Location = New System.Drawing.Point(0, 0)
        Me.Gutter.Name = "Gutter"
        Me.Gutter.PreventUpdate = False
        Me.Gutter.Size = New System.Drawing.Size(35, 192)
        Me.Gutter.TabIndex = 74
        Me.Gutter.Text = "0000"
        '
        'btnUpload
        '
        Me.btnUpload.Enabled = False
        Me.btnUpload.Image = Global.RalvoTor.My.Resources.Resources.GoToNextHS
        Me.btnUpload.Location = New System.Drawing.Point(176, 85)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(24, 24)
        Me.btnUpload.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.btnUpload, "Upload selected item")
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        Me.btnDownload.Enabled = False
        Me.btnDownload.Image = Global.RalvoTor.My.Resources.Resources.GoToPrevious
        Me.btnDownload.Location = New System.Drawing.Point(176, 115)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(24, 24)
        Me.btnDownload.TabIndex = 77
        Me.ToolTip1.SetToolTip(Me.btnDownload, "Download selected item")
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Image = Global.RalvoTor.My.Resources.Resources.DeleteRemote
        Me.btnDelete.Location = New System.Drawing.Point(338, 15)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(24, 24)
        Me.btnDelete.TabIndex = 78
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete selected remote item")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 474)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(377, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 79
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(331, 17)
        Me.lblStatus.Spring = True
        Me.lblStatus.Text = "Ready"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = Global.RalvoTor.My.Resources.Resources.RefreshWeb1
        Me.btnRefresh.Location = New System.Drawing.Point(308, 15)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Refresh list from web")
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'tvNavigator
        '
        Me.tvNavigator.Location = New System.Drawing.Point(311, 257)
        Me.tvNavigator.Name = "tvNavigator"
        Me.tvNavigator.SelectionColor = System.Drawing.Color.Empty
        Me.tvNavigator.Size = New System.Drawing.Size(54, 20)
        Me.tvNavigator.TabIndex = 80
        Me.tvNavigator.Visible = False
        '
        'ilNavigator
        '
        Me.ilNavigator.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilNavigator.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilNavigator.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmShareFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 496)
        Me.Controls.Add(Me.tvNavigator)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tvRemote)
        Me.Controls.Add(Me.tvLocal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.DiscrimHelp1.SetHelpKeyword(Me, "HTML\dlgCommunityFiles.htm")
        Me.DiscrimHelp1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "frmShareFiles"
        Me.DiscrimHelp1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Community Files"
        Me.Panel1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tvLocal As System.Windows.Forms.TreeView
    Friend WithEvents tvRemote As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents rtfSample As MG_RichTextBox
    Private WithEvents Gutter As MG_NumberGutter
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tvNavigator As MG_TreeView_MSDD
    Friend WithEvents ilNavigator As System.Windows.Forms.ImageList
    Friend WithEvents DiscrimHelp1 As DiscrimHelp
End Class
