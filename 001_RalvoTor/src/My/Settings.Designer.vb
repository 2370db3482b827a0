Option Compare Text
Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("32")>  _
        Public Property MaxMRUDisplay() As Integer
            Get
                Return CType(Me("MaxMRUDisplay"),Integer)
            End Get
            Set
                Me("MaxMRUDisplay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property MaxMRUCount() As Integer
            Get
                Return CType(Me("MaxMRUCount"),Integer)
            End Get
            Set
                Me("MaxMRUCount") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Fuchsia")>  _
        Public Property TransparentColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TransparentColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("TransparentColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("8")>  _
        Public Property QuickFolderCount() As Integer
            Get
                Return CType(Me("QuickFolderCount"),Integer)
            End Get
            Set
                Me("QuickFolderCount") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ToolStripMainDockAndVisibility() As String
            Get
                Return CType(Me("ToolStripMainDockAndVisibility"),String)
            End Get
            Set
                Me("ToolStripMainDockAndVisibility") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ToolStripUserDockAndVisibility() As String
            Get
                Return CType(Me("ToolStripUserDockAndVisibility"),String)
            End Get
            Set
                Me("ToolStripUserDockAndVisibility") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property StatusBarVisible() As Boolean
            Get
                Return CType(Me("StatusBarVisible"),Boolean)
            End Get
            Set
                Me("StatusBarVisible") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property StatusStripVisible() As Boolean
            Get
                Return CType(Me("StatusStripVisible"),Boolean)
            End Get
            Set
                Me("StatusStripVisible") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property FindReplaceLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("FindReplaceLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("FindReplaceLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FindReplaceMatchCase() As Boolean
            Get
                Return CType(Me("FindReplaceMatchCase"),Boolean)
            End Get
            Set
                Me("FindReplaceMatchCase") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FindReplaceMatchWholeWord() As Boolean
            Get
                Return CType(Me("FindReplaceMatchWholeWord"),Boolean)
            End Get
            Set
                Me("FindReplaceMatchWholeWord") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FindReplaceExcludeComments() As Boolean
            Get
                Return CType(Me("FindReplaceExcludeComments"),Boolean)
            End Get
            Set
                Me("FindReplaceExcludeComments") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FindReplaceMode() As Integer
            Get
                Return CType(Me("FindReplaceMode"),Integer)
            End Get
            Set
                Me("FindReplaceMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FindReplaceOptionsVisible() As Boolean
            Get
                Return CType(Me("FindReplaceOptionsVisible"),Boolean)
            End Get
            Set
                Me("FindReplaceOptionsVisible") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property FindReplaceScope() As Integer
            Get
                Return CType(Me("FindReplaceScope"),Integer)
            End Get
            Set
                Me("FindReplaceScope") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FindReplaceHighlightMatch() As Boolean
            Get
                Return CType(Me("FindReplaceHighlightMatch"),Boolean)
            End Get
            Set
                Me("FindReplaceHighlightMatch") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property OperateLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("OperateLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("OperateLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SendToItems() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("SendToItems"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("SendToItems") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("134, 131")>  _
        Public Property SendToListLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("SendToListLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("SendToListLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property RenumberLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("RenumberLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("RenumberLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property RenumberOptionsVisible() As Boolean
            Get
                Return CType(Me("RenumberOptionsVisible"),Boolean)
            End Get
            Set
                Me("RenumberOptionsVisible") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property RenumberExcludeComments() As Boolean
            Get
                Return CType(Me("RenumberExcludeComments"),Boolean)
            End Get
            Set
                Me("RenumberExcludeComments") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("N")>  _
        Public Property RenumberAddress() As String
            Get
                Return CType(Me("RenumberAddress"),String)
            End Get
            Set
                Me("RenumberAddress") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property RenumberStart() As String
            Get
                Return CType(Me("RenumberStart"),String)
            End Get
            Set
                Me("RenumberStart") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property RenumberIncrement() As String
            Get
                Return CType(Me("RenumberIncrement"),String)
            End Get
            Set
                Me("RenumberIncrement") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RenumberExistingOnly() As Boolean
            Get
                Return CType(Me("RenumberExistingOnly"),Boolean)
            End Get
            Set
                Me("RenumberExistingOnly") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute(":")>  _
        Public Property RenumberSkip() As String
            Get
                Return CType(Me("RenumberSkip"),String)
            End Get
            Set
                Me("RenumberSkip") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999999")>  _
        Public Property RenumberMax() As String
            Get
                Return CType(Me("RenumberMax"),String)
            End Get
            Set
                Me("RenumberMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property SnippetsLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("SnippetsLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("SnippetsLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200, 200")>  _
        Public Property SnippetsSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("SnippetsSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("SnippetsSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("180")>  _
        Public Property SnippetsSplitDistance() As Integer
            Get
                Return CType(Me("SnippetsSplitDistance"),Integer)
            End Get
            Set
                Me("SnippetsSplitDistance") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CodeBarVisible() As Boolean
            Get
                Return CType(Me("CodeBarVisible"),Boolean)
            End Get
            Set
                Me("CodeBarVisible") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("250")>  _
        Public Property CodeBarWidth() As Integer
            Get
                Return CType(Me("CodeBarWidth"),Integer)
            End Get
            Set
                Me("CodeBarWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property CodeBarDock() As Global.System.Windows.Forms.DockStyle
            Get
                Return CType(Me("CodeBarDock"),Global.System.Windows.Forms.DockStyle)
            End Get
            Set
                Me("CodeBarDock") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property LastCodeTreeIndex() As Integer
            Get
                Return CType(Me("LastCodeTreeIndex"),Integer)
            End Get
            Set
                Me("LastCodeTreeIndex") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property [WindowState]() As Integer
            Get
                Return CType(Me("WindowState"),Integer)
            End Get
            Set
                Me("WindowState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10, 10")>  _
        Public Property MDIWindowLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("MDIWindowLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MDIWindowLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1024, 768")>  _
        Public Property MDIWindowSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("MDIWindowSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MDIWindowSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property OpenLastFile() As Boolean
            Get
                Return CType(Me("OpenLastFile"),Boolean)
            End Get
            Set
                Me("OpenLastFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5000")>  _
        Public Property LargeFileThreshold() As Integer
            Get
                Return CType(Me("LargeFileThreshold"),Integer)
            End Get
            Set
                Me("LargeFileThreshold") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>  _
        Public Property MaxUndo() As Integer
            Get
                Return CType(Me("MaxUndo"),Integer)
            End Get
            Set
                Me("MaxUndo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GutterVisible() As Boolean
            Get
                Return CType(Me("GutterVisible"),Boolean)
            End Get
            Set
                Me("GutterVisible") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MRU() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("MRU"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("MRU") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToolStripMainButtons() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("ToolStripMainButtons"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("ToolStripMainButtons") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToolStripUserButtons() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("ToolStripUserButtons"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("ToolStripUserButtons") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property QuickFolders() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("QuickFolders"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("QuickFolders") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sample")>  _
        Public Property PrintScheme() As String
            Get
                Return CType(Me("PrintScheme"),String)
            End Get
            Set
                Me("PrintScheme") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("RalvoTor [Date][FilePath][FileName]")>  _
        Public Property PrintHeaderText() As String
            Get
                Return CType(Me("PrintHeaderText"),String)
            End Get
            Set
                Me("PrintHeaderText") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("RalvoTor Programming [Page] of [Pages]")>  _
        Public Property PrintFooterText() As String
            Get
                Return CType(Me("PrintFooterText"),String)
            End Get
            Set
                Me("PrintFooterText") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrintTwoCols() As Boolean
            Get
                Return CType(Me("PrintTwoCols"),Boolean)
            End Get
            Set
                Me("PrintTwoCols") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PrintHeader() As Boolean
            Get
                Return CType(Me("PrintHeader"),Boolean)
            End Get
            Set
                Me("PrintHeader") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PrintFooter() As Boolean
            Get
                Return CType(Me("PrintFooter"),Boolean)
            End Get
            Set
                Me("PrintFooter") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PrintBorders() As Boolean
            Get
                Return CType(Me("PrintBorders"),Boolean)
            End Get
            Set
                Me("PrintBorders") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrintOverrideFont() As Boolean
            Get
                Return CType(Me("PrintOverrideFont"),Boolean)
            End Get
            Set
                Me("PrintOverrideFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property PrintFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("PrintFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("PrintFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property PrintDialogLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("PrintDialogLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("PrintDialogLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PrintLineNumbers() As Boolean
            Get
                Return CType(Me("PrintLineNumbers"),Boolean)
            End Get
            Set
                Me("PrintLineNumbers") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrintColorMode() As Boolean
            Get
                Return CType(Me("PrintColorMode"),Boolean)
            End Get
            Set
                Me("PrintColorMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PrintPageMargins() As Global.System.Drawing.Printing.Margins
            Get
                Return CType(Me("PrintPageMargins"),Global.System.Drawing.Printing.Margins)
            End Get
            Set
                Me("PrintPageMargins") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300, 100")>  _
        Public Property CompareFormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("CompareFormLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("CompareFormLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("000#")>  _
        Public Property RenumberFormat() As String
            Get
                Return CType(Me("RenumberFormat"),String)
            End Get
            Set
                Me("RenumberFormat") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200, 200")>  _
        Public Property QuickViewerSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("QuickViewerSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("QuickViewerSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50, 50")>  _
        Public Property QuickViewerLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("QuickViewerLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("QuickViewerLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property QuickViewerBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("QuickViewerBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("QuickViewerBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("500, 100")>  _
        Public Property BasicViewerLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("BasicViewerLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("BasicViewerLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("425, 475")>  _
        Public Property BasicViewerSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("BasicViewerSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("BasicViewerSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ViewerShowRapidLines() As Boolean
            Get
                Return CType(Me("ViewerShowRapidLines"),Boolean)
            End Get
            Set
                Me("ViewerShowRapidLines") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ViewerShowRapdPoints() As Boolean
            Get
                Return CType(Me("ViewerShowRapdPoints"),Boolean)
            End Get
            Set
                Me("ViewerShowRapdPoints") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ViewerShowAxisIndicator() As Boolean
            Get
                Return CType(Me("ViewerShowAxisIndicator"),Boolean)
            End Get
            Set
                Me("ViewerShowAxisIndicator") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ViewerShowAxisLines() As Boolean
            Get
                Return CType(Me("ViewerShowAxisLines"),Boolean)
            End Get
            Set
                Me("ViewerShowAxisLines") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property ViewerViewports() As Integer
            Get
                Return CType(Me("ViewerViewports"),Integer)
            End Get
            Set
                Me("ViewerViewports") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("11, 52, 69")>  _
        Public Property BasicViewerBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("BasicViewerBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("BasicViewerBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ViewerLastMachine() As String
            Get
                Return CType(Me("ViewerLastMachine"),String)
            End Get
            Set
                Me("ViewerLastMachine") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property ViewerSetupLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("ViewerSetupLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("ViewerSetupLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property HaveReadEULA() As Boolean
            Get
                Return CType(Me("HaveReadEULA"),Boolean)
            End Get
            Set
                Me("HaveReadEULA") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LicenseKey() As String
            Get
                Return CType(Me("LicenseKey"),String)
            End Get
            Set
                Me("LicenseKey") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100, 100")>  _
        Public Property CompViewerLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("CompViewerLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("CompViewerLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("425, 475")>  _
        Public Property CompViewerSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("CompViewerSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("CompViewerSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LastFilesOpen() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("LastFilesOpen"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("LastFilesOpen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Fuchsia")>  _
        Public Property CompColorA() As Global.System.Drawing.Color
            Get
                Return CType(Me("CompColorA"),Global.System.Drawing.Color)
            End Get
            Set
                Me("CompColorA") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DarkBlue")>  _
        Public Property CompColorB() As Global.System.Drawing.Color
            Get
                Return CType(Me("CompColorB"),Global.System.Drawing.Color)
            End Get
            Set
                Me("CompColorB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property CompViewerBackcolor() As Global.System.Drawing.Color
            Get
                Return CType(Me("CompViewerBackcolor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("CompViewerBackcolor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Image")>  _
        Public Property TextOnButtons1() As Global.System.Windows.Forms.ToolStripItemDisplayStyle
            Get
                Return CType(Me("TextOnButtons1"),Global.System.Windows.Forms.ToolStripItemDisplayStyle)
            End Get
            Set
                Me("TextOnButtons1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ImageBeforeText")>  _
        Public Property TextImageRelation1() As Global.System.Windows.Forms.TextImageRelation
            Get
                Return CType(Me("TextImageRelation1"),Global.System.Windows.Forms.TextImageRelation)
            End Get
            Set
                Me("TextImageRelation1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Image")>  _
        Public Property TextOnButtons2() As Global.System.Windows.Forms.ToolStripItemDisplayStyle
            Get
                Return CType(Me("TextOnButtons2"),Global.System.Windows.Forms.ToolStripItemDisplayStyle)
            End Get
            Set
                Me("TextOnButtons2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ImageBeforeText")>  _
        Public Property TextImageRelation2() As Global.System.Windows.Forms.TextImageRelation
            Get
                Return CType(Me("TextImageRelation2"),Global.System.Windows.Forms.TextImageRelation)
            End Get
            Set
                Me("TextImageRelation2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CompViewerShowRapdPoints() As Boolean
            Get
                Return CType(Me("CompViewerShowRapdPoints"),Boolean)
            End Get
            Set
                Me("CompViewerShowRapdPoints") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CompViewerShowRapidLines() As Boolean
            Get
                Return CType(Me("CompViewerShowRapidLines"),Boolean)
            End Get
            Set
                Me("CompViewerShowRapidLines") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CompViewerShowAxisIndicator() As Boolean
            Get
                Return CType(Me("CompViewerShowAxisIndicator"),Boolean)
            End Get
            Set
                Me("CompViewerShowAxisIndicator") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CompViewerShowAxisLines() As Boolean
            Get
                Return CType(Me("CompViewerShowAxisLines"),Boolean)
            End Get
            Set
                Me("CompViewerShowAxisLines") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property CompViewerViewports() As Integer
            Get
                Return CType(Me("CompViewerViewports"),Integer)
            End Get
            Set
                Me("CompViewerViewports") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ComboHistory() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("ComboHistory"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("ComboHistory") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sample")>  _
        Public Property LastSchemeName() As String
            Get
                Return CType(Me("LastSchemeName"),String)
            End Get
            Set
                Me("LastSchemeName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ToolStripNavDockAndVisibility() As String
            Get
                Return CType(Me("ToolStripNavDockAndVisibility"),String)
            End Get
            Set
                Me("ToolStripNavDockAndVisibility") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("90")>  _
        Public Property CompViewerOpacity() As Integer
            Get
                Return CType(Me("CompViewerOpacity"),Integer)
            End Get
            Set
                Me("CompViewerOpacity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property DialogsOpacity() As Integer
            Get
                Return CType(Me("DialogsOpacity"),Integer)
            End Get
            Set
                Me("DialogsOpacity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property BasicViewerOpacity() As Integer
            Get
                Return CType(Me("BasicViewerOpacity"),Integer)
            End Get
            Set
                Me("BasicViewerOpacity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MaximizeChildWindows() As Boolean
            Get
                Return CType(Me("MaximizeChildWindows"),Boolean)
            End Get
            Set
                Me("MaximizeChildWindows") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToolStripNavLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("ToolStripNavLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("ToolStripNavLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToolStripMainLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("ToolStripMainLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("ToolStripMainLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToolStripUserLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("ToolStripUserLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("ToolStripUserLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PreviousDatPath() As String
            Get
                Return CType(Me("PreviousDatPath"),String)
            End Get
            Set
                Me("PreviousDatPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperationsList() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("OperationsList"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("OperationsList") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.status.example/licensing/mg_status.asmx")>  _
        Public ReadOnly Property Discriminator_com_velsavik_www_MG_Status() As String
            Get
                Return CType(Me("Discriminator_com_velsavik_www_MG_Status"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AutoColorizeDocument() As Boolean
            Get
                Return CType(Me("AutoColorizeDocument"),Boolean)
            End Get
            Set
                Me("AutoColorizeDocument") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10000")>  _
        Public Property MaxHighlights() As Integer
            Get
                Return CType(Me("MaxHighlights"),Integer)
            End Get
            Set
                Me("MaxHighlights") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DiffProgram() As String
            Get
                Return CType(Me("DiffProgram"),String)
            End Get
            Set
                Me("DiffProgram") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property PlayerSpeed() As Integer
            Get
                Return CType(Me("PlayerSpeed"),Integer)
            End Get
            Set
                Me("PlayerSpeed") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutoFocusByHover() As Boolean
            Get
                Return CType(Me("AutoFocusByHover"),Boolean)
            End Get
            Set
                Me("AutoFocusByHover") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ToolColors() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("ToolColors"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("ToolColors") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LicenseLocation() As String
            Get
                Return CType(Me("LicenseLocation"),String)
            End Get
            Set
                Me("LicenseLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IsWebLicensed() As Boolean
            Get
                Return CType(Me("IsWebLicensed"),Boolean)
            End Get
            Set
                Me("IsWebLicensed") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AutoCheckForUpdates() As Boolean
            Get
                Return CType(Me("AutoCheckForUpdates"),Boolean)
            End Get
            Set
                Me("AutoCheckForUpdates") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AllowPlugIns() As Boolean
            Get
                Return CType(Me("AllowPlugIns"),Boolean)
            End Get
            Set
                Me("AllowPlugIns") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Courier New, 9.75pt")>  _
        Public Property ViewerOverlayFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("ViewerOverlayFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("ViewerOverlayFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UseProfessionalRenderMode() As Boolean
            Get
                Return CType(Me("UseProfessionalRenderMode"),Boolean)
            End Get
            Set
                Me("UseProfessionalRenderMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UseXpVisualStyles() As Boolean
            Get
                Return CType(Me("UseXpVisualStyles"),Boolean)
            End Get
            Set
                Me("UseXpVisualStyles") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property UpdateDayCheck() As Integer
            Get
                Return CType(Me("UpdateDayCheck"),Integer)
            End Get
            Set
                Me("UpdateDayCheck") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property RenumberJumpVal() As String
            Get
                Return CType(Me("RenumberJumpVal"),String)
            End Get
            Set
                Me("RenumberJumpVal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ForceUpperCase() As Boolean
            Get
                Return CType(Me("ForceUpperCase"),Boolean)
            End Get
            Set
                Me("ForceUpperCase") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ViewerSelectionColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("ViewerSelectionColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ViewerSelectionColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FileHistory() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("FileHistory"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("FileHistory") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50")>  _
        Public Property MaxHistory() As Integer
            Get
                Return CType(Me("MaxHistory"),Integer)
            End Get
            Set
                Me("MaxHistory") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MacShowAddresses() As Boolean
            Get
                Return CType(Me("MacShowAddresses"),Boolean)
            End Get
            Set
                Me("MacShowAddresses") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MacShowSeqNums() As Boolean
            Get
                Return CType(Me("MacShowSeqNums"),Boolean)
            End Get
            Set
                Me("MacShowSeqNums") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MacShowSys() As Boolean
            Get
                Return CType(Me("MacShowSys"),Boolean)
            End Get
            Set
                Me("MacShowSys") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MacEmitComments() As Boolean
            Get
                Return CType(Me("MacEmitComments"),Boolean)
            End Get
            Set
                Me("MacEmitComments") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MacEmitSeqNums() As Boolean
            Get
                Return CType(Me("MacEmitSeqNums"),Boolean)
            End Get
            Set
                Me("MacEmitSeqNums") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RenumberRestart() As String
            Get
                Return CType(Me("RenumberRestart"),String)
            End Get
            Set
                Me("RenumberRestart") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CommProg() As String
            Get
                Return CType(Me("CommProg"),String)
            End Get
            Set
                Me("CommProg") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AllowMultipleInstances() As Boolean
            Get
                Return CType(Me("AllowMultipleInstances"),Boolean)
            End Get
            Set
                Me("AllowMultipleInstances") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MRUF() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("MRUF"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("MRUF") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ViewerShowExtraOverlayDetails() As Boolean
            Get
                Return CType(Me("ViewerShowExtraOverlayDetails"),Boolean)
            End Get
            Set
                Me("ViewerShowExtraOverlayDetails") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ReverseMouseWheel() As Boolean
            Get
                Return CType(Me("ReverseMouseWheel"),Boolean)
            End Get
            Set
                Me("ReverseMouseWheel") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ViewerShowLimits() As Boolean
            Get
                Return CType(Me("ViewerShowLimits"),Boolean)
            End Get
            Set
                Me("ViewerShowLimits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("\x00\x00|\x0A\x0D\x0D|[\x00-\x09]|[\x0E-\x1F]|[\x7F-\xFF]")>  _
        Public Property JunkFilter() As String
            Get
                Return CType(Me("JunkFilter"),String)
            End Get
            Set
                Me("JunkFilter") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FilterJunkOnOpen() As Boolean
            Get
                Return CType(Me("FilterJunkOnOpen"),Boolean)
            End Get
            Set
                Me("FilterJunkOnOpen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property DisableSave() As Boolean
            Get
                Return CType(Me("DisableSave"),Boolean)
            End Get
            Set
                Me("DisableSave") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DXF_SavePath() As String
            Get
                Return CType(Me("DXF_SavePath"),String)
            End Get
            Set
                Me("DXF_SavePath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property UpdateWeekOfYear() As Integer
            Get
                Return CType(Me("UpdateWeekOfYear"),Integer)
            End Get
            Set
                Me("UpdateWeekOfYear") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FileFavorites() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("FileFavorites"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("FileFavorites") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ViewerPrintMode() As Integer
            Get
                Return CType(Me("ViewerPrintMode"),Integer)
            End Get
            Set
                Me("ViewerPrintMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property ViewPrintScale() As Single
            Get
                Return CType(Me("ViewPrintScale"),Single)
            End Get
            Set
                Me("ViewPrintScale") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.RalvoTor.My.MySettings
            Get
                Return Global.RalvoTor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
