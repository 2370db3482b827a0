' Holds the field declarations and disposal logic for a settings form. Its tab pages cover
' keyboard shortcuts, send-to programs and code navigator definitions, and there are check boxes
' for general options. Display-name constants, cached tree nodes, the selected colors and
' settings, and one dirty flag per editing area form the state shared by the form's other members.
' Option Compare Text makes the =, <> and Like string comparisons in this file ignore case, so
' matching against the constants below is case-insensitive.
Option Compare Text

Imports System.Collections.Specialized
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container disposed by Dispose below; it can be Nothing, which is why Dispose tests it before
    ''' use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared Public rather than Friend, but the class itself is Friend, so it still cannot be
    ''' reached from outside the assembly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. Assigning
    ''' a new instance to one of these fields moves those handlers from the old control to the new
    ''' one.
    ''' </summary>
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents imgLstCodeNavigator As System.Windows.Forms.ImageList
    Friend WithEvents Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dlgExternalProgram As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DiscrimHelp As DiscrimHelp
    Friend WithEvents TabKeyboard As System.Windows.Forms.TabPage
    Friend WithEvents tsMenus As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveMenu As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbResetShortcuts As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblShortcutTooltip As System.Windows.Forms.Label
    Friend WithEvents txtShortcutTooltip As System.Windows.Forms.TextBox
    Friend WithEvents txtShortcutAlreadyAssigned As System.Windows.Forms.TextBox
    Friend WithEvents txtShortcutKeys As System.Windows.Forms.TextBox
    Friend WithEvents lblshortcutKey As System.Windows.Forms.Label
    Friend WithEvents lblExistingKeys As System.Windows.Forms.Label
    Friend WithEvents lblPress As System.Windows.Forms.Label
    Friend WithEvents tvShortcuts As System.Windows.Forms.TreeView
    Friend WithEvents TabSendTo As System.Windows.Forms.TabPage
    Friend WithEvents tsSendTo As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveSendTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNewSendTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDeleteSendTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbSendToName As System.Windows.Forms.GroupBox
    Friend WithEvents gbSendToProgram As System.Windows.Forms.GroupBox
    Friend WithEvents TabCodeNavigator As System.Windows.Forms.TabPage
    Friend WithEvents tsCodeNavigator As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveCodeNavigator As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNewCodeNavigator As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCopyCodeNavigator As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDeleteCodeNavigator As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCodeTreeDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblCodeTreeDescription As System.Windows.Forms.Label
    Friend WithEvents cboCodeNavigatorNames As System.Windows.Forms.ComboBox
    Friend WithEvents lblNavName As System.Windows.Forms.Label
    Friend WithEvents gbCodeBarSettings As System.Windows.Forms.GroupBox
    Friend WithEvents tvNavCodeTree As MG_TreeView_MSDD
    Friend WithEvents lblNodeName As System.Windows.Forms.Label
    Friend WithEvents txtNavNodeName As System.Windows.Forms.TextBox
    Friend WithEvents lblMatches As System.Windows.Forms.Label
    Friend WithEvents lblRegExMatch As System.Windows.Forms.Label
    Friend WithEvents txtNavRegExMatch As System.Windows.Forms.TextBox
    Friend WithEvents lblAvailableImages As System.Windows.Forms.Label
    Friend WithEvents rbCodebarLeft As System.Windows.Forms.RadioButton
    Friend WithEvents tsbShareScheme As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbShareNavigator As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkAutoFormatting As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHighlightMatchThreshold As clsNumberOnlyTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCompareProgram As System.Windows.Forms.TextBox
    Friend WithEvents lblDiffProg As System.Windows.Forms.Label
    Friend WithEvents chkAutoFocus As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoCheckForUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowPlugins As System.Windows.Forms.CheckBox
    Friend WithEvents chkProfessionalUI As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseXPStyles As System.Windows.Forms.CheckBox
    Friend WithEvents chkForceUpperCase As System.Windows.Forms.CheckBox
    Friend WithEvents txtCommProgram As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkAllowMultipleInstances As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFilterOnOpen As System.Windows.Forms.CheckBox
    Friend WithEvents txtJunkFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' Fixed display texts for node and item names. Because of Option Compare Text, comparisons
    ''' made in this file against these values ignore case.
    ''' </summary>
    Private Const STR_DocumentBackColor As String = "Document Background"
    Private Const STR_GutterBackColor As String = "Gutter Background"
    Private Const STR_GutterText As String = "Gutter Text"
    Private Const STR_NodeStandard As String = "Standard"
    Private Const STR_NodeGeneral As String = "General"
    Private Const STR_NodeCustom As String = "Custom"
    Private Const STR_NodeComments As String = "Comment"
    Private Const STR_NodeSkip As String = "Skip"
    Private Const STR_NodeTextRangeBox As String = "Text Range"
    Private Const STR_GutterBookmark As String = "Bookmark"

    ''' <summary>
    ''' These Boolean fields start False, since Visual Basic initialises fields to their default
    ''' value.
    ''' </summary>
    Private bSchemeNameChangedAfterLoad As Boolean
    Private bCodeTreeNameChangedAfterLoad As Boolean
    ''' <summary>
    ''' Starts as Nothing, not an empty string, until a value is assigned.
    ''' </summary>
    Private mCurrentNavigatorBarFile As String
    Private mSelNodeSettings As clsOneSetting
    Private mDocumentBackColor As Color
    Private mGutterBackColor As Color
    Private mBookmarkColor As Color
    Private mTextRangeBoxColor As Color
    Private mGutterTextSettings As clsOneSetting
    Private mTextRangeBoxSettings As clsOneSetting
    ''' <summary>
    ''' TreeNode references start as Nothing. Code that reads them before they are assigned gets a
    ''' NullReferenceException.
    ''' </summary>
    Private ndGeneral As TreeNode
    Private ndStd As TreeNode
    Private ndCust As TreeNode
    Private ndBackColor As TreeNode
    Private ndGutterBackColor As TreeNode
    Private ndGutterText As TreeNode
    Private ndBookmark As TreeNode
    Private ndTextRangeBox As TreeNode
    Private mShortcuts As clsShortcuts
    ''' <summary>
    ''' A Private event can be raised and handled only inside this class. Handlers must match the
    ''' OnSaveSchemeEventHandler delegate signature.
    ''' </summary>
    Private Event OnSaveScheme As OnSaveSchemeEventHandler
    ''' <summary>
    ''' Uses the KeyData type nested inside clsShortcuts.
    ''' </summary>
    Private mCurShortcutKey As clsShortcuts.KeyData
    ''' <summary>
    ''' Four separate flags, one each for menus, scheme, navigator and send-to, so each area's
    ''' changed state is kept apart. All begin False.
    ''' </summary>
    Private mDirtyMenus As Boolean
    Private mDirtyScheme As Boolean
    Private mDirtyNavigator As Boolean
    Private mDirtySendTo As Boolean
    ''' <summary>
    ''' StringCollection comes from the System.Collections.Specialized import. The field is Nothing
    ''' until an instance is created.
    ''' </summary>
    Private mSendToProgs As StringCollection

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger treat this method as non-user code, so with Just My
    ''' Code enabled it is stepped over.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' AndAlso short-circuits, so components.Dispose is never called on Nothing. When Disposing
        ' is False, owned managed objects are left alone.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not the branch above was taken, so the Form base class always gets to
        ' release its own resources, such as its window handle and child controls.
        MyBase.Dispose(Disposing)
    End Sub

End Class
