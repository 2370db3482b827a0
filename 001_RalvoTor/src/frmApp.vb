Option Explicit On
Option Strict On

Imports MG_MacroB_Debugger        'for debug capability

Imports DiscrimSDK
Imports DiscrimSDK.DiscrimApp.Ocx
Imports DiscrimSDK.DiscrimApp.API
Imports DiscrimSDK.DiscrimApp.API.Interfaces

Imports MG_Gutter_Control


Partial Friend Class frmApp
    Inherits System.Windows.Forms.Form
	Implements IDiscrimApp

    ''' <summary>
    ''' Friend lets other types in this assembly reach these items. Assigning a new object to one of
    ''' these fields moves its Handles handlers to that object and detaches the old one.
    ''' </summary>
    Friend WithEvents rmbEditor As ContextMenuStrip
    Friend WithEvents barTool2 As ToolStripSeparator
    Friend WithEvents mnuAddBookmark As ToolStripMenuItem
    Friend WithEvents mnuRemoveBookmark As ToolStripMenuItem
    Friend WithEvents mnuNextBookmark As ToolStripMenuItem
    Friend WithEvents mnuLicense As ToolStripMenuItem
    Friend WithEvents barHelp1 As ToolStripSeparator
    Friend WithEvents mnuScrollSync As ToolStripMenuItem
    Friend WithEvents barView2 As ToolStripSeparator
    Friend WithEvents mnuAlert As ToolStripMenuItem
    Friend WithEvents mnuAboutDiscriminator As ToolStripMenuItem
    Friend WithEvents mnuJunkFilter As ToolStripMenuItem
    Friend WithEvents barHelp2 As ToolStripSeparator
    Friend WithEvents mnuWebSite As ToolStripMenuItem
    Friend WithEvents mnuProgramUpdates As ToolStripMenuItem
    Friend WithEvents mnuSupport As ToolStripMenuItem
    Friend WithEvents mnuSaveAll As ToolStripMenuItem
    Friend WithEvents DiscrimHelp As DiscrimHelp
    Friend WithEvents barEdit4 As ToolStripSeparator
    Friend WithEvents mnuUpperCase As ToolStripMenuItem
    Friend WithEvents ToolStripQuickFind As ToolStrip
    Friend WithEvents tsbQuickNavForward As ToolStripButton
    Friend WithEvents tsbQuickNavBack As ToolStripButton
    Friend WithEvents tstbQuickFind As ToolStripTextBox
    Friend WithEvents mnuRemoveAllBookmarks As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuPlugIns As ToolStripMenuItem
    Friend WithEvents mnuQuickFindBarVisible As ToolStripMenuItem
    Friend WithEvents lblBytes As ToolStripStatusLabel
    Friend WithEvents mnuBackups As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents lblLargeFileWarning As ToolStripStatusLabel
    Friend WithEvents lblOVR As ToolStripStatusLabel
    Friend WithEvents mnuShowTabs As ToolStripMenuItem
    Friend WithEvents mnuBookmarks As ToolStripMenuItem
    Friend WithEvents mnuMacroParser As ToolStripMenuItem
    Friend WithEvents mnuSnippets As ToolStripMenuItem
    Friend WithEvents mnuNavigator As ToolStripMenuItem
    Friend WithEvents mnuHistory As ToolStripMenuItem

    ''' <summary>
    ''' Handles clauses bind to whatever object the field holds at the moment. While a field is
    ''' Nothing, its handlers never run and no error is raised.
    ''' </summary>
    Private WithEvents mLog As clsLogger
    Private WithEvents mScripting As MG_ScriptContainer
    ''' <summary>
    ''' Undo and redo must hold separate instances. If one object were assigned to both fields, each
    ''' of its events would run the handlers of both.
    ''' </summary>
    Private WithEvents SpbUndo As MG_UndoRedoList
    Private WithEvents SpbRedo As MG_UndoRedoList
End Class
