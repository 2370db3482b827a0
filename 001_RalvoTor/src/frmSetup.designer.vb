Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DiscrimHelp = New DiscrimHelp(Me.components)
        Me.imgLstCodeNavigator = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgExternalProgram = New System.Windows.Forms.OpenFileDialog()
        Me.tabsSettings = New System.Windows.Forms.TabControl()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabGeneral = New System.Windows.Forms.TabPage()
        Me.TabSchemes = New System.Windows.Forms.TabPage()
        Me.TabCodeNavigator = New System.Windows.Forms.TabPage()
        Me.TabSendTo = New System.Windows.Forms.TabPage()
        Me.TabKeyboard = New System.Windows.Forms.TabPage()
        Me.tsGeneral = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveGeneral = New System.Windows.Forms.ToolStripButton()
        Me.gbFileSettings = New System.Windows.Forms.GroupBox()
        Me.chkOpenLastFile = New System.Windows.Forms.CheckBox()
        Me.lblThreshold = New System.Windows.Forms.Label()
        Me.txtFileThreshold = New clsNumberOnlyTextbox()
        Me.lblLines = New System.Windows.Forms.Label()
        Me.chkShowLineNumbers = New System.Windows.Forms.CheckBox()
        Me.chkMaximizeChildWindows = New System.Windows.Forms.CheckBox()
        Me.lblUndoRedo = New System.Windows.Forms.Label()
        Me.txtUndoLimit = New clsNumberOnlyTextbox()
        Me.chkAutoFormatting = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHighlightMatchThreshold = New clsNumberOnlyTextbox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbCodeBar = New System.Windows.Forms.GroupBox()
        Me.rbCodebarLeft = New System.Windows.Forms.RadioButton()
        Me.rbCodeBarRight = New System.Windows.Forms.RadioButton()
        Me.lblDiffProg = New System.Windows.Forms.Label()
        Me.txtCompareProgram = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCommProgram = New System.Windows.Forms.TextBox()
        Me.chkAutoFocus = New System.Windows.Forms.CheckBox()
        Me.chkAutoCheckForUpdates = New System.Windows.Forms.CheckBox()
        Me.chkAllowPlugins = New System.Windows.Forms.CheckBox()
        Me.chkProfessionalUI = New System.Windows.Forms.CheckBox()
        Me.chkUseXPStyles = New System.Windows.Forms.CheckBox()
        Me.chkForceUpperCase = New System.Windows.Forms.CheckBox()
        Me.chkAllowMultipleInstances = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkFilterOnOpen = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtJunkFilter = New System.Windows.Forms.TextBox()
        Me.tsSchemes = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveScheme = New System.Windows.Forms.ToolStripButton()
        Me.tsbNewScheme = New System.Windows.Forms.ToolStripButton()
        Me.tsbCopyScheme = New System.Windows.Forms.ToolStripButton()
        Me.tsbDeleteScheme = New System.Windows.Forms.ToolStripButton()
        Me.tsbShareScheme = New System.Windows.Forms.ToolStripButton()
        Me.GroupScheme = New System.Windows.Forms.GroupBox()
        Me.lblSchemeName = New System.Windows.Forms.Label()
        Me.cboScheme = New System.Windows.Forms.ComboBox()
        Me.lblIndent = New System.Windows.Forms.Label()
        Me.cboIndent = New System.Windows.Forms.ComboBox()
        Me.tvCodes = New RalvoTor.MG_TreeView_MSDD()
        Me.GroupItem = New System.Windows.Forms.GroupBox()
        Me.lblText = New System.Windows.Forms.Label()
        Me.txtGcode = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.cboFont = New System.Windows.Forms.ComboBox()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.cboSize = New System.Windows.Forms.ComboBox()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.chkItalic = New System.Windows.Forms.CheckBox()
        Me.chkUnderline = New System.Windows.Forms.CheckBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.cboColor = New ColorComboControl.ColorCombo()
        Me.picColor2 = New System.Windows.Forms.PictureBox()
        Me.pbColorPicker2 = New System.Windows.Forms.PictureBox()
        Me.lblColorSample = New System.Windows.Forms.Label()
        Me.btnAddCustom = New System.Windows.Forms.Button()
        Me.btnRemoveCustom = New System.Windows.Forms.Button()
        Me.btnApplyToAll = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Gutter = New RalvoTor.MG_NumberGutter()
        Me.rtfSample = New MG_RichTextBox()
        Me.tsCodeNavigator = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveCodeNavigator = New System.Windows.Forms.ToolStripButton()
        Me.tsbNewCodeNavigator = New System.Windows.Forms.ToolStripButton()
        Me.tsbCopyCodeNavigator = New System.Windows.Forms.ToolStripButton()
        Me.tsbDeleteCodeNavigator = New System.Windows.Forms.ToolStripButton()
        Me.tsbShareNavigator = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblNavName = New System.Windows.Forms.Label()
        Me.cboCodeNavigatorNames = New System.Windows.Forms.ComboBox()
        Me.lblCodeTreeDescription = New System.Windows.Forms.Label()
        Me.txtCodeTreeDescription = New System.Windows.Forms.TextBox()
        Me.gbCodeBarSettings = New System.Windows.Forms.GroupBox()
        Me.tvNavCodeTree = New MG_TreeView_MSDD()
        Me.lblNodeName = New System.Windows.Forms.Label()
        Me.txtNavNodeName = New System.Windows.Forms.TextBox()
        Me.lblRegExMatch = New System.Windows.Forms.Label()
        Me.txtNavRegExMatch = New System.Windows.Forms.TextBox()
        Me.lblMatches = New System.Windows.Forms.Label()
        Me.lblAvailableImages = New System.Windows.Forms.Label()
        Me.tvNavAvailableImages = New System.Windows.Forms.TreeView()
        Me.btnNavAddNode = New System.Windows.Forms.Button()
        Me.btnNavAddChild = New System.Windows.Forms.Button()
        Me.btnNavApply = New System.Windows.Forms.Button()
        Me.btnNavRemoveNode = New System.Windows.Forms.Button()
        Me.tsSendTo = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveSendTo = New System.Windows.Forms.ToolStripButton()
        Me.tsbNewSendTo = New System.Windows.Forms.ToolStripButton()
        Me.tsbDeleteSendTo = New System.Windows.Forms.ToolStripButton()
        Me.gbSendToName = New System.Windows.Forms.GroupBox()
        Me.lblSendToMenu = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblSendToItems = New System.Windows.Forms.Label()
        Me.lstSendTo = New System.Windows.Forms.ListBox()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.gbSendToProgram = New System.Windows.Forms.GroupBox()
        Me.lblSendToProg = New System.Windows.Forms.Label()
        Me.txtExePath = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.lblSendToParams = New System.Windows.Forms.Label()
        Me.txtParameters = New System.Windows.Forms.TextBox()
        Me.tsMenus = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveMenu = New System.Windows.Forms.ToolStripButton()
        Me.tsbResetShortcuts = New System.Windows.Forms.ToolStripButton()
        Me.tvShortcuts = New System.Windows.Forms.TreeView()
        Me.lblshortcutKey = New System.Windows.Forms.Label()
        Me.lblPress = New System.Windows.Forms.Label()
        Me.txtShortcutKeys = New System.Windows.Forms.TextBox()
        Me.lblExistingKeys = New System.Windows.Forms.Label()
        Me.txtShortcutAlreadyAssigned = New System.Windows.Forms.TextBox()
        Me.lblShortcutTooltip = New System.Windows.Forms.Label()
        Me.txtShortcutTooltip = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'tabsSettings
        '
        With Me.tabsSettings
            .Name = "tabsSettings"
            .Dock = System.Windows.Forms.DockStyle.Fill
        End With
        '
        'StatusBar
        '
        With Me.StatusBar
            .Name = "StatusBar"
        End With
        '
        'Status
        '
        With Me.Status
            .Name = "Status"
            .Text = "Ready."
            .Spring = True
            .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        End With
        '
        'TabGeneral
        '
        With Me.TabGeneral
            .Name = "TabGeneral"
            .Text = "General"
            .UseVisualStyleBackColor = True
        End With
        '
        'TabSchemes
        '
        With Me.TabSchemes
            .Name = "TabSchemes"
            .Text = "Schemes"
            .UseVisualStyleBackColor = True
        End With
        '
        'TabCodeNavigator
        '
        With Me.TabCodeNavigator
            .Name = "TabCodeNavigator"
            .Text = "Code Navigator"
            .UseVisualStyleBackColor = True
        End With
        '
        'TabSendTo
        '
        With Me.TabSendTo
            .Name = "TabSendTo"
            .Text = "Send To"
            .UseVisualStyleBackColor = True
        End With
        '
        'TabKeyboard
        '
        With Me.TabKeyboard
            .Name = "TabKeyboard"
            .Text = "Keyboard"
            .UseVisualStyleBackColor = True
        End With
        '
        'tsGeneral
        '
        With Me.tsGeneral
            .Name = "tsGeneral"
        End With
        '
        'tsbSaveGeneral
        '
        With Me.tsbSaveGeneral
            .Name = "tsbSaveGeneral"
            .Text = "Save"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'gbFileSettings
        '
        With Me.gbFileSettings
            .Name = "gbFileSettings"
            .Text = "Files"
            .Location = New System.Drawing.Point(8, 32)
            .Size = New System.Drawing.Size(340, 230)
        End With
        '
        'chkOpenLastFile
        '
        With Me.chkOpenLastFile
            .Name = "chkOpenLastFile"
            .Text = "Open the last files at start"
            .Location = New System.Drawing.Point(12, 20)
            .Size = New System.Drawing.Size(310, 20)
        End With
        '
        'lblThreshold
        '
        With Me.lblThreshold
            .Name = "lblThreshold"
            .Text = "Large file threshold:"
            .Location = New System.Drawing.Point(12, 48)
            .Size = New System.Drawing.Size(150, 20)
        End With
        '
        'txtFileThreshold
        '
        With Me.txtFileThreshold
            .Name = "txtFileThreshold"
            .Location = New System.Drawing.Point(168, 46)
            .Size = New System.Drawing.Size(70, 20)
        End With
        '
        'lblLines
        '
        With Me.lblLines
            .Name = "lblLines"
            .Text = "lines"
            .Location = New System.Drawing.Point(244, 48)
            .Size = New System.Drawing.Size(60, 20)
        End With
        '
        'chkShowLineNumbers
        '
        With Me.chkShowLineNumbers
            .Name = "chkShowLineNumbers"
            .Text = "Show line numbers"
            .Location = New System.Drawing.Point(12, 74)
            .Size = New System.Drawing.Size(310, 20)
        End With
        '
        'chkMaximizeChildWindows
        '
        With Me.chkMaximizeChildWindows
            .Name = "chkMaximizeChildWindows"
            .Text = "Maximize document windows"
            .Location = New System.Drawing.Point(12, 98)
            .Size = New System.Drawing.Size(310, 20)
        End With
        '
        'lblUndoRedo
        '
        With Me.lblUndoRedo
            .Name = "lblUndoRedo"
            .Text = "Undo limit:"
            .Location = New System.Drawing.Point(12, 126)
            .Size = New System.Drawing.Size(150, 20)
        End With
        '
        'txtUndoLimit
        '
        With Me.txtUndoLimit
            .Name = "txtUndoLimit"
            .Location = New System.Drawing.Point(168, 124)
            .Size = New System.Drawing.Size(70, 20)
        End With
        '
        'chkAutoFormatting
        '
        With Me.chkAutoFormatting
            .Name = "chkAutoFormatting"
            .Text = "Colour documents automatically"
            .Location = New System.Drawing.Point(12, 152)
            .Size = New System.Drawing.Size(310, 20)
        End With
        '
        'Label2
        '
        With Me.Label2
            .Name = "Label2"
            .Text = "Highlight match threshold:"
            .Location = New System.Drawing.Point(12, 180)
            .Size = New System.Drawing.Size(150, 20)
        End With
        '
        'txtHighlightMatchThreshold
        '
        With Me.txtHighlightMatchThreshold
            .Name = "txtHighlightMatchThreshold"
            .Location = New System.Drawing.Point(168, 178)
            .Size = New System.Drawing.Size(70, 20)
        End With
        '
        'Label1
        '
        With Me.Label1
            .Name = "Label1"
            .Text = "matches"
            .Location = New System.Drawing.Point(244, 180)
            .Size = New System.Drawing.Size(60, 20)
        End With
        '
        'gbCodeBar
        '
        With Me.gbCodeBar
            .Name = "gbCodeBar"
            .Text = "CodeBar side"
            .Location = New System.Drawing.Point(8, 268)
            .Size = New System.Drawing.Size(340, 50)
        End With
        '
        'rbCodebarLeft
        '
        With Me.rbCodebarLeft
            .Name = "rbCodebarLeft"
            .Text = "Left"
            .Location = New System.Drawing.Point(12, 20)
            .Size = New System.Drawing.Size(100, 20)
            .Checked = True
        End With
        '
        'rbCodeBarRight
        '
        With Me.rbCodeBarRight
            .Name = "rbCodeBarRight"
            .Text = "Right"
            .Location = New System.Drawing.Point(120, 20)
            .Size = New System.Drawing.Size(100, 20)
        End With
        '
        'lblDiffProg
        '
        With Me.lblDiffProg
            .Name = "lblDiffProg"
            .Text = "Compare program:"
            .Location = New System.Drawing.Point(8, 328)
            .Size = New System.Drawing.Size(120, 20)
        End With
        '
        'txtCompareProgram
        '
        With Me.txtCompareProgram
            .Name = "txtCompareProgram"
            .Location = New System.Drawing.Point(132, 326)
            .Size = New System.Drawing.Size(216, 20)
        End With
        '
        'Label3
        '
        With Me.Label3
            .Name = "Label3"
            .Text = "Communication program:"
            .Location = New System.Drawing.Point(8, 354)
            .Size = New System.Drawing.Size(120, 20)
        End With
        '
        'txtCommProgram
        '
        With Me.txtCommProgram
            .Name = "txtCommProgram"
            .Location = New System.Drawing.Point(132, 352)
            .Size = New System.Drawing.Size(216, 20)
        End With
        '
        'chkAutoFocus
        '
        With Me.chkAutoFocus
            .Name = "chkAutoFocus"
            .Text = "Focus windows on hover"
            .Location = New System.Drawing.Point(360, 36)
            .Size = New System.Drawing.Size(330, 20)
        End With
        '
        'chkAutoCheckForUpdates
        '
        With Me.chkAutoCheckForUpdates
            .Name = "chkAutoCheckForUpdates"
            .Text = "Check for updates automatically"
            .Location = New System.Drawing.Point(360, 60)
            .Size = New System.Drawing.Size(330, 20)
        End With
        '
        'chkAllowPlugins
        '
        With Me.chkAllowPlugins
            .Name = "chkAllowPlugins"
            .Text = "Allow plug-ins"
            .Location = New System.Drawing.Point(360, 84)
            .Size = New System.Drawing.Size(330, 20)
        End With
        '
        'chkProfessionalUI
        '
        With Me.chkProfessionalUI
            .Name = "chkProfessionalUI"
            .Text = "Professional look"
            .Location = New System.Drawing.Point(360, 108)
            .Size = New System.Drawing.Size(330, 20)
        End With
        '
        'chkUseXPStyles
        '
        With Me.chkUseXPStyles
            .Name = "chkUseXPStyles"
            .Text = "Use visual styles"
            .Location = New System.Drawing.Point(360, 132)
            .Size = New System.Drawing.Size(330, 20)
        End With
        '
        'chkForceUpperCase
        '
        With Me.chkForceUpperCase
            .Name = "chkForceUpperCase"
            .Text = "Force upper case"
            .Location = New System.Drawing.Point(360, 156)
            .Size = New System.Drawing.Size(330, 20)
        End With
        '
        'chkAllowMultipleInstances
        '
        With Me.chkAllowMultipleInstances
            .Name = "chkAllowMultipleInstances"
            .Text = "Allow more than one instance"
            .Location = New System.Drawing.Point(360, 180)
            .Size = New System.Drawing.Size(330, 20)
        End With
        '
        'GroupBox2
        '
        With Me.GroupBox2
            .Name = "GroupBox2"
            .Text = "Junk filter"
            .Location = New System.Drawing.Point(360, 210)
            .Size = New System.Drawing.Size(330, 80)
        End With
        '
        'chkFilterOnOpen
        '
        With Me.chkFilterOnOpen
            .Name = "chkFilterOnOpen"
            .Text = "Filter junk when a file opens"
            .Location = New System.Drawing.Point(12, 20)
            .Size = New System.Drawing.Size(300, 20)
        End With
        '
        'Label4
        '
        With Me.Label4
            .Name = "Label4"
            .Text = "Expression:"
            .Location = New System.Drawing.Point(12, 48)
            .Size = New System.Drawing.Size(70, 20)
        End With
        '
        'txtJunkFilter
        '
        With Me.txtJunkFilter
            .Name = "txtJunkFilter"
            .Location = New System.Drawing.Point(88, 46)
            .Size = New System.Drawing.Size(230, 20)
        End With
        '
        'tsSchemes
        '
        With Me.tsSchemes
            .Name = "tsSchemes"
        End With
        '
        'tsbSaveScheme
        '
        With Me.tsbSaveScheme
            .Name = "tsbSaveScheme"
            .Text = "Save"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbNewScheme
        '
        With Me.tsbNewScheme
            .Name = "tsbNewScheme"
            .Text = "New"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbCopyScheme
        '
        With Me.tsbCopyScheme
            .Name = "tsbCopyScheme"
            .Text = "Copy"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbDeleteScheme
        '
        With Me.tsbDeleteScheme
            .Name = "tsbDeleteScheme"
            .Text = "Delete"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbShareScheme
        '
        With Me.tsbShareScheme
            .Name = "tsbShareScheme"
            .Text = "Share"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'GroupScheme
        '
        With Me.GroupScheme
            .Name = "GroupScheme"
            .Text = "Scheme"
            .Location = New System.Drawing.Point(8, 30)
            .Size = New System.Drawing.Size(250, 76)
        End With
        '
        'lblSchemeName
        '
        With Me.lblSchemeName
            .Name = "lblSchemeName"
            .Text = "Name:"
            .Location = New System.Drawing.Point(8, 22)
            .Size = New System.Drawing.Size(60, 20)
        End With
        '
        'cboScheme
        '
        With Me.cboScheme
            .Name = "cboScheme"
            .Location = New System.Drawing.Point(72, 20)
            .Size = New System.Drawing.Size(168, 21)
        End With
        '
        'lblIndent
        '
        With Me.lblIndent
            .Name = "lblIndent"
            .Text = "Indent:"
            .Location = New System.Drawing.Point(8, 48)
            .Size = New System.Drawing.Size(60, 20)
        End With
        '
        'cboIndent
        '
        With Me.cboIndent
            .Name = "cboIndent"
            .Location = New System.Drawing.Point(72, 46)
            .Size = New System.Drawing.Size(60, 21)
            .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            .Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        End With
        '
        'tvCodes
        '
        With Me.tvCodes
            .Name = "tvCodes"
            .Location = New System.Drawing.Point(8, 112)
            .Size = New System.Drawing.Size(250, 210)
            .HideSelection = False
        End With
        '
        'GroupItem
        '
        With Me.GroupItem
            .Name = "GroupItem"
            .Text = "Item"
            .Location = New System.Drawing.Point(266, 30)
            .Size = New System.Drawing.Size(430, 292)
        End With
        '
        'lblText
        '
        With Me.lblText
            .Name = "lblText"
            .Text = "Match text:"
            .Location = New System.Drawing.Point(8, 22)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'txtGcode
        '
        With Me.txtGcode
            .Name = "txtGcode"
            .Location = New System.Drawing.Point(92, 20)
            .Size = New System.Drawing.Size(120, 20)
        End With
        '
        'lblDescription
        '
        With Me.lblDescription
            .Name = "lblDescription"
            .Text = "Description:"
            .Location = New System.Drawing.Point(8, 48)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'txtDescription
        '
        With Me.txtDescription
            .Name = "txtDescription"
            .Location = New System.Drawing.Point(92, 46)
            .Size = New System.Drawing.Size(320, 20)
        End With
        '
        'lblFont
        '
        With Me.lblFont
            .Name = "lblFont"
            .Text = "Font:"
            .Location = New System.Drawing.Point(8, 76)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'cboFont
        '
        With Me.cboFont
            .Name = "cboFont"
            .Location = New System.Drawing.Point(92, 74)
            .Size = New System.Drawing.Size(200, 21)
            .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        End With
        '
        'lblFontSize
        '
        With Me.lblFontSize
            .Name = "lblFontSize"
            .Text = "Size:"
            .Location = New System.Drawing.Point(300, 76)
            .Size = New System.Drawing.Size(40, 20)
        End With
        '
        'cboSize
        '
        With Me.cboSize
            .Name = "cboSize"
            .Location = New System.Drawing.Point(344, 74)
            .Size = New System.Drawing.Size(68, 21)
            .Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "24"})
        End With
        '
        'chkBold
        '
        With Me.chkBold
            .Name = "chkBold"
            .Text = "Bold"
            .Location = New System.Drawing.Point(92, 102)
            .Size = New System.Drawing.Size(70, 20)
        End With
        '
        'chkItalic
        '
        With Me.chkItalic
            .Name = "chkItalic"
            .Text = "Italic"
            .Location = New System.Drawing.Point(166, 102)
            .Size = New System.Drawing.Size(70, 20)
        End With
        '
        'chkUnderline
        '
        With Me.chkUnderline
            .Name = "chkUnderline"
            .Text = "Underline"
            .Location = New System.Drawing.Point(240, 102)
            .Size = New System.Drawing.Size(90, 20)
        End With
        '
        'lblColor
        '
        With Me.lblColor
            .Name = "lblColor"
            .Text = "Colour:"
            .Location = New System.Drawing.Point(8, 132)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'cboColor
        '
        With Me.cboColor
            .Name = "cboColor"
            .Location = New System.Drawing.Point(92, 130)
            .Size = New System.Drawing.Size(200, 21)
        End With
        '
        'picColor2
        '
        With Me.picColor2
            .Name = "picColor2"
            .Location = New System.Drawing.Point(300, 130)
            .Size = New System.Drawing.Size(21, 21)
            .Image = My.Resources.ColorPickerButton
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End With
        '
        'pbColorPicker2
        '
        With Me.pbColorPicker2
            .Name = "pbColorPicker2"
            .Location = New System.Drawing.Point(92, 154)
            .Size = New System.Drawing.Size(320, 100)
            .Image = My.Resources.ColorPicker
            .SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
            .Visible = False
        End With
        '
        'lblColorSample
        '
        With Me.lblColorSample
            .Name = "lblColorSample"
            .Location = New System.Drawing.Point(92, 256)
            .Size = New System.Drawing.Size(320, 20)
            .Visible = False
        End With
        '
        'btnAddCustom
        '
        With Me.btnAddCustom
            .Name = "btnAddCustom"
            .Text = "Add Custom"
            .Location = New System.Drawing.Point(8, 260)
            .Size = New System.Drawing.Size(100, 24)
        End With
        '
        'btnRemoveCustom
        '
        With Me.btnRemoveCustom
            .Name = "btnRemoveCustom"
            .Text = "Remove Custom"
            .Location = New System.Drawing.Point(114, 260)
            .Size = New System.Drawing.Size(110, 24)
        End With
        '
        'btnApplyToAll
        '
        With Me.btnApplyToAll
            .Name = "btnApplyToAll"
            .Text = "Apply To All"
            .Location = New System.Drawing.Point(230, 260)
            .Size = New System.Drawing.Size(100, 24)
        End With
        '
        'Panel1
        '
        With Me.Panel1
            .Name = "Panel1"
            .Location = New System.Drawing.Point(8, 328)
            .Size = New System.Drawing.Size(688, 130)
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        End With
        '
        'Gutter
        '
        With Me.Gutter
            .Name = "Gutter"
            .Width = 40
            .Dock = System.Windows.Forms.DockStyle.Left
        End With
        '
        'rtfSample
        '
        With Me.rtfSample
            .Name = "rtfSample"
            .Dock = System.Windows.Forms.DockStyle.Fill
            .ReadOnly = True
            .WordWrap = False
            .HideSelection = False
            .BorderStyle = System.Windows.Forms.BorderStyle.None
        End With
        '
        'tsCodeNavigator
        '
        With Me.tsCodeNavigator
            .Name = "tsCodeNavigator"
        End With
        '
        'tsbSaveCodeNavigator
        '
        With Me.tsbSaveCodeNavigator
            .Name = "tsbSaveCodeNavigator"
            .Text = "Save"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbNewCodeNavigator
        '
        With Me.tsbNewCodeNavigator
            .Name = "tsbNewCodeNavigator"
            .Text = "New"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbCopyCodeNavigator
        '
        With Me.tsbCopyCodeNavigator
            .Name = "tsbCopyCodeNavigator"
            .Text = "Copy"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbDeleteCodeNavigator
        '
        With Me.tsbDeleteCodeNavigator
            .Name = "tsbDeleteCodeNavigator"
            .Text = "Delete"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbShareNavigator
        '
        With Me.tsbShareNavigator
            .Name = "tsbShareNavigator"
            .Text = "Share"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'GroupBox1
        '
        With Me.GroupBox1
            .Name = "GroupBox1"
            .Text = "Navigator"
            .Location = New System.Drawing.Point(8, 30)
            .Size = New System.Drawing.Size(688, 76)
        End With
        '
        'lblNavName
        '
        With Me.lblNavName
            .Name = "lblNavName"
            .Text = "Name:"
            .Location = New System.Drawing.Point(8, 22)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'cboCodeNavigatorNames
        '
        With Me.cboCodeNavigatorNames
            .Name = "cboCodeNavigatorNames"
            .Location = New System.Drawing.Point(92, 20)
            .Size = New System.Drawing.Size(220, 21)
        End With
        '
        'lblCodeTreeDescription
        '
        With Me.lblCodeTreeDescription
            .Name = "lblCodeTreeDescription"
            .Text = "Description:"
            .Location = New System.Drawing.Point(8, 48)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'txtCodeTreeDescription
        '
        With Me.txtCodeTreeDescription
            .Name = "txtCodeTreeDescription"
            .Location = New System.Drawing.Point(92, 46)
            .Size = New System.Drawing.Size(580, 20)
        End With
        '
        'gbCodeBarSettings
        '
        With Me.gbCodeBarSettings
            .Name = "gbCodeBarSettings"
            .Text = "Nodes"
            .Location = New System.Drawing.Point(8, 112)
            .Size = New System.Drawing.Size(688, 346)
        End With
        '
        'tvNavCodeTree
        '
        With Me.tvNavCodeTree
            .Name = "tvNavCodeTree"
            .Location = New System.Drawing.Point(8, 20)
            .Size = New System.Drawing.Size(300, 316)
            .HideSelection = False
            .ImageList = Me.imgLstCodeNavigator
        End With
        '
        'lblNodeName
        '
        With Me.lblNodeName
            .Name = "lblNodeName"
            .Text = "Node name:"
            .Location = New System.Drawing.Point(316, 22)
            .Size = New System.Drawing.Size(90, 20)
        End With
        '
        'txtNavNodeName
        '
        With Me.txtNavNodeName
            .Name = "txtNavNodeName"
            .Location = New System.Drawing.Point(410, 20)
            .Size = New System.Drawing.Size(266, 20)
        End With
        '
        'lblRegExMatch
        '
        With Me.lblRegExMatch
            .Name = "lblRegExMatch"
            .Text = "Match (regex):"
            .Location = New System.Drawing.Point(316, 48)
            .Size = New System.Drawing.Size(90, 20)
        End With
        '
        'txtNavRegExMatch
        '
        With Me.txtNavRegExMatch
            .Name = "txtNavRegExMatch"
            .Location = New System.Drawing.Point(410, 46)
            .Size = New System.Drawing.Size(266, 20)
        End With
        '
        'lblMatches
        '
        With Me.lblMatches
            .Name = "lblMatches"
            .Text = "Children are matched inside the parent's match."
            .Location = New System.Drawing.Point(410, 70)
            .Size = New System.Drawing.Size(266, 20)
        End With
        '
        'lblAvailableImages
        '
        With Me.lblAvailableImages
            .Name = "lblAvailableImages"
            .Text = "Images:"
            .Location = New System.Drawing.Point(316, 96)
            .Size = New System.Drawing.Size(120, 20)
        End With
        '
        'tvNavAvailableImages
        '
        With Me.tvNavAvailableImages
            .Name = "tvNavAvailableImages"
            .Location = New System.Drawing.Point(316, 118)
            .Size = New System.Drawing.Size(240, 218)
            .HideSelection = False
            .ImageList = Me.imgLstCodeNavigator
        End With
        '
        'btnNavAddNode
        '
        With Me.btnNavAddNode
            .Name = "btnNavAddNode"
            .Text = "Add Node"
            .Location = New System.Drawing.Point(566, 118)
            .Size = New System.Drawing.Size(110, 24)
        End With
        '
        'btnNavAddChild
        '
        With Me.btnNavAddChild
            .Name = "btnNavAddChild"
            .Text = "Add Child"
            .Location = New System.Drawing.Point(566, 148)
            .Size = New System.Drawing.Size(110, 24)
        End With
        '
        'btnNavApply
        '
        With Me.btnNavApply
            .Name = "btnNavApply"
            .Text = "Apply"
            .Location = New System.Drawing.Point(566, 178)
            .Size = New System.Drawing.Size(110, 24)
        End With
        '
        'btnNavRemoveNode
        '
        With Me.btnNavRemoveNode
            .Name = "btnNavRemoveNode"
            .Text = "Remove Node"
            .Location = New System.Drawing.Point(566, 208)
            .Size = New System.Drawing.Size(110, 24)
        End With
        '
        'tsSendTo
        '
        With Me.tsSendTo
            .Name = "tsSendTo"
        End With
        '
        'tsbSaveSendTo
        '
        With Me.tsbSaveSendTo
            .Name = "tsbSaveSendTo"
            .Text = "Save"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbNewSendTo
        '
        With Me.tsbNewSendTo
            .Name = "tsbNewSendTo"
            .Text = "New"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbDeleteSendTo
        '
        With Me.tsbDeleteSendTo
            .Name = "tsbDeleteSendTo"
            .Text = "Delete"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'gbSendToName
        '
        With Me.gbSendToName
            .Name = "gbSendToName"
            .Text = "Menu"
            .Location = New System.Drawing.Point(8, 30)
            .Size = New System.Drawing.Size(340, 300)
        End With
        '
        'lblSendToMenu
        '
        With Me.lblSendToMenu
            .Name = "lblSendToMenu"
            .Text = "Title:"
            .Location = New System.Drawing.Point(8, 22)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'txtTitle
        '
        With Me.txtTitle
            .Name = "txtTitle"
            .Location = New System.Drawing.Point(92, 20)
            .Size = New System.Drawing.Size(236, 20)
        End With
        '
        'lblSendToItems
        '
        With Me.lblSendToItems
            .Name = "lblSendToItems"
            .Text = "Items:"
            .Location = New System.Drawing.Point(8, 50)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'lstSendTo
        '
        With Me.lstSendTo
            .Name = "lstSendTo"
            .Location = New System.Drawing.Point(92, 50)
            .Size = New System.Drawing.Size(180, 236)
        End With
        '
        'cmdUp
        '
        With Me.cmdUp
            .Name = "cmdUp"
            .Text = "Up"
            .Location = New System.Drawing.Point(278, 50)
            .Size = New System.Drawing.Size(50, 24)
        End With
        '
        'cmdDown
        '
        With Me.cmdDown
            .Name = "cmdDown"
            .Text = "Down"
            .Location = New System.Drawing.Point(278, 80)
            .Size = New System.Drawing.Size(50, 24)
        End With
        '
        'gbSendToProgram
        '
        With Me.gbSendToProgram
            .Name = "gbSendToProgram"
            .Text = "Program"
            .Location = New System.Drawing.Point(356, 30)
            .Size = New System.Drawing.Size(340, 110)
        End With
        '
        'lblSendToProg
        '
        With Me.lblSendToProg
            .Name = "lblSendToProg"
            .Text = "Program:"
            .Location = New System.Drawing.Point(8, 22)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'txtExePath
        '
        With Me.txtExePath
            .Name = "txtExePath"
            .Location = New System.Drawing.Point(92, 20)
            .Size = New System.Drawing.Size(170, 20)
        End With
        '
        'cmdBrowse
        '
        With Me.cmdBrowse
            .Name = "cmdBrowse"
            .Text = "Browse"
            .Location = New System.Drawing.Point(268, 18)
            .Size = New System.Drawing.Size(60, 24)
        End With
        '
        'lblSendToParams
        '
        With Me.lblSendToParams
            .Name = "lblSendToParams"
            .Text = "Parameters:"
            .Location = New System.Drawing.Point(8, 52)
            .Size = New System.Drawing.Size(80, 20)
        End With
        '
        'txtParameters
        '
        With Me.txtParameters
            .Name = "txtParameters"
            .Location = New System.Drawing.Point(92, 50)
            .Size = New System.Drawing.Size(236, 20)
        End With
        '
        'tsMenus
        '
        With Me.tsMenus
            .Name = "tsMenus"
        End With
        '
        'tsbSaveMenu
        '
        With Me.tsbSaveMenu
            .Name = "tsbSaveMenu"
            .Text = "Save"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tsbResetShortcuts
        '
        With Me.tsbResetShortcuts
            .Name = "tsbResetShortcuts"
            .Text = "Reset"
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        End With
        '
        'tvShortcuts
        '
        With Me.tvShortcuts
            .Name = "tvShortcuts"
            .Location = New System.Drawing.Point(8, 30)
            .Size = New System.Drawing.Size(330, 428)
            .HideSelection = False
        End With
        '
        'lblshortcutKey
        '
        With Me.lblshortcutKey
            .Name = "lblshortcutKey"
            .Text = "Shortcut key of the selected command:"
            .Location = New System.Drawing.Point(350, 32)
            .Size = New System.Drawing.Size(330, 20)
        End With
        '
        'lblPress
        '
        With Me.lblPress
            .Name = "lblPress"
            .Text = "Press new keys:"
            .Location = New System.Drawing.Point(350, 56)
            .Size = New System.Drawing.Size(120, 20)
        End With
        '
        'txtShortcutKeys
        '
        With Me.txtShortcutKeys
            .Name = "txtShortcutKeys"
            .Location = New System.Drawing.Point(474, 54)
            .Size = New System.Drawing.Size(200, 20)
        End With
        '
        'lblExistingKeys
        '
        With Me.lblExistingKeys
            .Name = "lblExistingKeys"
            .Text = "Currently used by:"
            .Location = New System.Drawing.Point(350, 84)
            .Size = New System.Drawing.Size(120, 20)
        End With
        '
        'txtShortcutAlreadyAssigned
        '
        With Me.txtShortcutAlreadyAssigned
            .Name = "txtShortcutAlreadyAssigned"
            .Location = New System.Drawing.Point(474, 82)
            .Size = New System.Drawing.Size(200, 20)
            .ReadOnly = True
        End With
        '
        'lblShortcutTooltip
        '
        With Me.lblShortcutTooltip
            .Name = "lblShortcutTooltip"
            .Text = "Tooltip:"
            .Location = New System.Drawing.Point(350, 112)
            .Size = New System.Drawing.Size(120, 20)
        End With
        '
        'txtShortcutTooltip
        '
        With Me.txtShortcutTooltip
            .Name = "txtShortcutTooltip"
            .Location = New System.Drawing.Point(474, 110)
            .Size = New System.Drawing.Size(200, 20)
            .ReadOnly = True
        End With
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Status})
        Me.tabsSettings.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabGeneral, Me.TabSchemes, Me.TabCodeNavigator, Me.TabSendTo, Me.TabKeyboard})
        Me.TabGeneral.Controls.AddRange(New System.Windows.Forms.Control() {Me.tsGeneral, Me.gbFileSettings, Me.gbCodeBar, Me.lblDiffProg, Me.txtCompareProgram, Me.Label3, Me.txtCommProgram, Me.chkAutoFocus, Me.chkAutoCheckForUpdates, Me.chkAllowPlugins, Me.chkProfessionalUI, Me.chkUseXPStyles, Me.chkForceUpperCase, Me.chkAllowMultipleInstances, Me.GroupBox2})
        Me.tsGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveGeneral})
        Me.gbFileSettings.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkOpenLastFile, Me.lblThreshold, Me.txtFileThreshold, Me.lblLines, Me.chkShowLineNumbers, Me.chkMaximizeChildWindows, Me.lblUndoRedo, Me.txtUndoLimit, Me.chkAutoFormatting, Me.Label2, Me.txtHighlightMatchThreshold, Me.Label1})
        Me.gbCodeBar.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbCodebarLeft, Me.rbCodeBarRight})
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkFilterOnOpen, Me.Label4, Me.txtJunkFilter})
        Me.TabSchemes.Controls.AddRange(New System.Windows.Forms.Control() {Me.tsSchemes, Me.GroupScheme, Me.tvCodes, Me.GroupItem, Me.Panel1})
        Me.tsSchemes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveScheme, Me.tsbNewScheme, Me.tsbCopyScheme, Me.tsbDeleteScheme, Me.tsbShareScheme})
        Me.GroupScheme.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSchemeName, Me.cboScheme, Me.lblIndent, Me.cboIndent})
        Me.GroupItem.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblText, Me.txtGcode, Me.lblDescription, Me.txtDescription, Me.lblFont, Me.cboFont, Me.lblFontSize, Me.cboSize, Me.chkBold, Me.chkItalic, Me.chkUnderline, Me.lblColor, Me.cboColor, Me.picColor2, Me.pbColorPicker2, Me.lblColorSample, Me.btnAddCustom, Me.btnRemoveCustom, Me.btnApplyToAll})
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.rtfSample, Me.Gutter})
        Me.TabCodeNavigator.Controls.AddRange(New System.Windows.Forms.Control() {Me.tsCodeNavigator, Me.GroupBox1, Me.gbCodeBarSettings})
        Me.tsCodeNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveCodeNavigator, Me.tsbNewCodeNavigator, Me.tsbCopyCodeNavigator, Me.tsbDeleteCodeNavigator, Me.tsbShareNavigator})
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNavName, Me.cboCodeNavigatorNames, Me.lblCodeTreeDescription, Me.txtCodeTreeDescription})
        Me.gbCodeBarSettings.Controls.AddRange(New System.Windows.Forms.Control() {Me.tvNavCodeTree, Me.lblNodeName, Me.txtNavNodeName, Me.lblRegExMatch, Me.txtNavRegExMatch, Me.lblMatches, Me.lblAvailableImages, Me.tvNavAvailableImages, Me.btnNavAddNode, Me.btnNavAddChild, Me.btnNavApply, Me.btnNavRemoveNode})
        Me.TabSendTo.Controls.AddRange(New System.Windows.Forms.Control() {Me.tsSendTo, Me.gbSendToName, Me.gbSendToProgram})
        Me.tsSendTo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveSendTo, Me.tsbNewSendTo, Me.tsbDeleteSendTo})
        Me.gbSendToName.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSendToMenu, Me.txtTitle, Me.lblSendToItems, Me.lstSendTo, Me.cmdUp, Me.cmdDown})
        Me.gbSendToProgram.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSendToProg, Me.txtExePath, Me.cmdBrowse, Me.lblSendToParams, Me.txtParameters})
        Me.TabKeyboard.Controls.AddRange(New System.Windows.Forms.Control() {Me.tsMenus, Me.tvShortcuts, Me.lblshortcutKey, Me.lblPress, Me.txtShortcutKeys, Me.lblExistingKeys, Me.txtShortcutAlreadyAssigned, Me.lblShortcutTooltip, Me.txtShortcutTooltip})
        Me.tsMenus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveMenu, Me.tsbResetShortcuts})
        Me.dlgExternalProgram.Filter = "Programs (*.exe)|*.exe|All files (*.*)|*.*"
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 520)
        Me.Controls.Add(Me.tabsSettings)
        Me.Controls.Add(Me.StatusBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents tvNavAvailableImages As System.Windows.Forms.TreeView
    Friend WithEvents btnNavApply As System.Windows.Forms.Button
    Friend WithEvents btnNavRemoveNode As System.Windows.Forms.Button
    Friend WithEvents btnNavAddChild As System.Windows.Forms.Button
    Friend WithEvents btnNavAddNode As System.Windows.Forms.Button
    Public WithEvents TabSchemes As System.Windows.Forms.TabPage
    Friend WithEvents tsSchemes As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveScheme As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNewScheme As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCopyScheme As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDeleteScheme As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupItem As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents Gutter As RalvoTor.MG_NumberGutter
    Friend WithEvents lblColorSample As System.Windows.Forms.Label
    Friend WithEvents picColor2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnRemoveCustom As System.Windows.Forms.Button
    Friend WithEvents btnApplyToAll As System.Windows.Forms.Button
    Friend WithEvents pbColorPicker2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnAddCustom As System.Windows.Forms.Button
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents chkUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents chkItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents cboFont As System.Windows.Forms.ComboBox
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents tvCodes As RalvoTor.MG_TreeView_MSDD
    Friend WithEvents cboColor As ColorComboControl.ColorCombo
    Friend WithEvents txtGcode As System.Windows.Forms.TextBox
    Friend WithEvents GroupScheme As System.Windows.Forms.GroupBox
    Public WithEvents lblIndent As System.Windows.Forms.Label
    Public WithEvents lblSchemeName As System.Windows.Forms.Label
    Public WithEvents cboIndent As System.Windows.Forms.ComboBox
    Public WithEvents cboScheme As System.Windows.Forms.ComboBox
    Public WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tsGeneral As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveGeneral As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbFileSettings As System.Windows.Forms.GroupBox
    Friend WithEvents chkMaximizeChildWindows As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowLineNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents txtFileThreshold As clsNumberOnlyTextbox
    Friend WithEvents lblThreshold As System.Windows.Forms.Label
    Private WithEvents chkOpenLastFile As System.Windows.Forms.CheckBox
    Public WithEvents txtUndoLimit As clsNumberOnlyTextbox
    Public WithEvents lblUndoRedo As System.Windows.Forms.Label
    Friend WithEvents gbCodeBar As System.Windows.Forms.GroupBox
    Friend WithEvents rbCodeBarRight As System.Windows.Forms.RadioButton
End Class
