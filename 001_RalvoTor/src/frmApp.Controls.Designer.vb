Imports DiscrimSDK
Partial Class frmApp
    Inherits System.Windows.Forms.Form
    Implements DiscrimSDK.IDiscrimApp

    Friend WithEvents mnuCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblLineNumber As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statBar As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSpringer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblCAPS As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblNUM As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Splitter As System.Windows.Forms.Splitter
    Friend WithEvents CodeBar As MG_CodeBar
    Friend WithEvents ToolStripPanelInside As System.Windows.Forms.ToolStripPanel
    Friend WithEvents barView4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCodeBar As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuReload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barFile1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barTools1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOperate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddSpaces As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveSpaces As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRenumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCompare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents beginMRU As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuickPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barView3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbZoom As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsbZoom400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbZoom200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbZoom150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbZoom125 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbZoom75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbZoom50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
