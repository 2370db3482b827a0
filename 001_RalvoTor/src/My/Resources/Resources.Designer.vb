Option Compare Text
Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RalvoTor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _Select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_Select", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BlockSkip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BlockSkip", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CNCEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CNCEdit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CNCEdit90() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CNCEdit90", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Collapsed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Collapsed", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ColorPicker() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ColorPicker", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ColorPickerButton() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ColorPickerButton", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Control_TrackBar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Control_TrackBar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CopySettings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CopySettings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property datEmail() As String
            Get
                Return ResourceManager.GetString("datEmail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Emailing Discriminator support.
        '''</summary>
        Friend ReadOnly Property datEmailSubject() As String
            Get
                Return ResourceManager.GetString("datEmailSubject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property datGUID() As String
            Get
                Return ResourceManager.GetString("datGUID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;Discriminator/&gt;
        '''.
        '''</summary>
        Friend ReadOnly Property datMG_COMM() As String
            Get
                Return ResourceManager.GetString("datMG_COMM", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Discriminator.
        '''</summary>
        Friend ReadOnly Property datProductName() As String
            Get
                Return ResourceManager.GetString("datProductName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to (^\s*\;?.*).
        '''</summary>
        Friend ReadOnly Property datRegExEntireLineMatch() As String
            Get
                Return ResourceManager.GetString("datRegExEntireLineMatch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to [ABCDFGHIJKMRSTXYZabcdfghijkmrstxyz][-+]?[.\d]+|[;].*|[O]\d+.?.*|[Mm]\d+.?.*|{.*}|\(.*\)|N\d+.
        '''</summary>
        Friend ReadOnly Property datRegexNcWords() As String
            Get
                Return ResourceManager.GetString("datRegexNcWords", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to \S+(\s*\S*\s*|\s*)+.
        '''</summary>
        Friend ReadOnly Property datRegExpandSpaces() As String
            Get
                Return ResourceManager.GetString("datRegExpandSpaces", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to (?&lt;!(N[-+]?[0-9]*\.?[0-9]+\.?))(N[-+]?[0-9]*\.?[0-9]+).
        '''</summary>
        Friend ReadOnly Property datRegExSeqNumberMatch() As String
            Get
                Return ResourceManager.GetString("datRegExSeqNumberMatch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to (^\s*\;.*)|(^\s*\\(.*))|\%|(\;\s*)(.*).
        '''</summary>
        Friend ReadOnly Property datRegJunkFilter() As String
            Get
                Return ResourceManager.GetString("datRegJunkFilter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property datSampleFile() As String
            Get
                Return ResourceManager.GetString("datSampleFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to eDoc.
        '''</summary>
        Friend ReadOnly Property datWebDeployFolder() As String
            Get
                Return ResourceManager.GetString("datWebDeployFolder", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property datWebUrl() As String
            Get
                Return ResourceManager.GetString("datWebUrl", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeleteRemote() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteRemote", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DisplayOpts() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DisplayOpts", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EditSettings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditSettings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to parse one or more values. Check value fields for trailing characters or incorrect input..
        '''</summary>
        Friend ReadOnly Property ErrorParsingValues() As String
            Get
                Return ResourceManager.GetString("ErrorParsingValues", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Both upper and lower limits must be on same side of 0..
        '''</summary>
        Friend ReadOnly Property FilterRangeError() As String
            Get
                Return ResourceManager.GetString("FilterRangeError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FilterZ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilterZ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoLtrHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoLtrHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoRtlHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoRtlHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoToNextHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToNextHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoToPrevious() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToPrevious", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property imgColor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgColor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property License() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("License", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Discriminator.lic.
        '''</summary>
        Friend ReadOnly Property LicenseFile() As String
            Get
                Return ResourceManager.GetString("LicenseFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to DiscriminatorKey.xml.
        '''</summary>
        Friend ReadOnly Property LicenseKeyFile() As String
            Get
                Return ResourceManager.GetString("LicenseKeyFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Minus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Minus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You can redefine the quick folder where plot settings are stored..
        '''</summary>
        Friend ReadOnly Property msgAskToRedefineQuickFolder() As String
            Get
                Return ResourceManager.GetString("msgAskToRedefineQuickFolder", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your beta test period has expired. You may run this program once for 24 hours. Thank you for helping us make the official release a truly awesome CNC application!.
        '''</summary>
        Friend ReadOnly Property msgBetaProgramEnded() As String
            Get
                Return ResourceManager.GetString("msgBetaProgramEnded", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Checking for updates....
        '''</summary>
        Friend ReadOnly Property msgCheckingForUpdates() As String
            Get
                Return ResourceManager.GetString("msgCheckingForUpdates", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Checking license....
        '''</summary>
        Friend ReadOnly Property msgCheckingLicense() As String
            Get
                Return ResourceManager.GetString("msgCheckingLicense", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Click To Download....
        '''</summary>
        Friend ReadOnly Property msgClickToDownload() As String
            Get
                Return ResourceManager.GetString("msgClickToDownload", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No specified Communication Program Found.
        '''</summary>
        Friend ReadOnly Property msgCommProgNotExist() As String
            Get
                Return ResourceManager.GetString("msgCommProgNotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Compare command not configured..
        '''</summary>
        Friend ReadOnly Property msgCompareProgramNotComfigured() As String
            Get
                Return ResourceManager.GetString("msgCompareProgramNotComfigured", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You are about to permanently delete files. Proceed?.
        '''</summary>
        Friend ReadOnly Property msgConfirmDelete() As String
            Get
                Return ResourceManager.GetString("msgConfirmDelete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Connecting....
        '''</summary>
        Friend ReadOnly Property msgConnecting() As String
            Get
                Return ResourceManager.GetString("msgConnecting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Path : {0}
        '''{1}{2}.
        '''</summary>
        Friend ReadOnly Property msgCustomNodeInfo() As String
            Get
                Return ResourceManager.GetString("msgCustomNodeInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to the the file &apos;{0}&apos; has been modified?.
        '''</summary>
        Friend ReadOnly Property msgDirtyFilePrompt() As String
            Get
                Return ResourceManager.GetString("msgDirtyFilePrompt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to One or more settings have not been saved..
        '''</summary>
        Friend ReadOnly Property msgDirtySetting() As String
            Get
                Return ResourceManager.GetString("msgDirtySetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Error.
        '''</summary>
        Friend ReadOnly Property msgError() As String
            Get
                Return ResourceManager.GetString("msgError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Feature is not licensed..
        '''</summary>
        Friend ReadOnly Property msgFeatureNotLicensed() As String
            Get
                Return ResourceManager.GetString("msgFeatureNotLicensed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to file &apos;{0}&apos; already exists..
        '''</summary>
        Friend ReadOnly Property msgFileAlreadyExists() As String
            Get
                Return ResourceManager.GetString("msgFileAlreadyExists", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to File &apos;{0}&apos; not found..
        '''</summary>
        Friend ReadOnly Property msgFileNotFound() As String
            Get
                Return ResourceManager.GetString("msgFileNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Open File for Discrimination.
        '''</summary>
        Friend ReadOnly Property msgFileOpenTitle() As String
            Get
                Return ResourceManager.GetString("msgFileOpenTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save File As.
        '''</summary>
        Friend ReadOnly Property msgFileSaveAsTitle() As String
            Get
                Return ResourceManager.GetString("msgFileSaveAsTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Processing...
        '''
        '''This feature is disabled in this version of Discriminator..
        '''</summary>
        Friend ReadOnly Property msgFilterJunk() As String
            Get
                Return ResourceManager.GetString("msgFilterJunk", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to {0} replacement(s) made..
        '''</summary>
        Friend ReadOnly Property msgFindReplacementsMade() As String
            Get
                Return ResourceManager.GetString("msgFindReplacementsMade", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Replacing....
        '''</summary>
        Friend ReadOnly Property msgFindReplacing() As String
            Get
                Return ResourceManager.GetString("msgFindReplacing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Finished loading..
        '''</summary>
        Friend ReadOnly Property msgFinishedLoading() As String
            Get
                Return ResourceManager.GetString("msgFinishedLoading", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Finished saving..
        '''</summary>
        Friend ReadOnly Property msgFinishedSaving() As String
            Get
                Return ResourceManager.GetString("msgFinishedSaving", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your free trial has expired. Please purchase a license for Discriminator..
        '''</summary>
        Friend ReadOnly Property msgFreeTrialExpired() As String
            Get
                Return ResourceManager.GetString("msgFreeTrialExpired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to {0}.
        '''{1}{2}.
        '''</summary>
        Friend ReadOnly Property msgGeneralNodeInfo() As String
            Get
                Return ResourceManager.GetString("msgGeneralNodeInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Highlighting....
        '''</summary>
        Friend ReadOnly Property msgHighlighting() As String
            Get
                Return ResourceManager.GetString("msgHighlighting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Item already exists..
        '''</summary>
        Friend ReadOnly Property msgItemExists() As String
            Get
                Return ResourceManager.GetString("msgItemExists", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to License accepted..
        '''</summary>
        Friend ReadOnly Property msgLicenseAccepted() As String
            Get
                Return ResourceManager.GetString("msgLicenseAccepted", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Discriminator License Alert.
        '''</summary>
        Friend ReadOnly Property msgLicenseAlert() As String
            Get
                Return ResourceManager.GetString("msgLicenseAlert", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to License is not valid..
        '''</summary>
        Friend ReadOnly Property msgLicenseInvalid() As String
            Get
                Return ResourceManager.GetString("msgLicenseInvalid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to License validated..
        '''</summary>
        Friend ReadOnly Property msgLicenseLevel() As String
            Get
                Return ResourceManager.GetString("msgLicenseLevel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to License rejected..
        '''</summary>
        Friend ReadOnly Property msgLicenseRejected() As String
            Get
                Return ResourceManager.GetString("msgLicenseRejected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Loading configuration....
        '''</summary>
        Friend ReadOnly Property msgLoading() As String
            Get
                Return ResourceManager.GetString("msgLoading", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Loading images....
        '''</summary>
        Friend ReadOnly Property msgLoadingImages() As String
            Get
                Return ResourceManager.GetString("msgLoadingImages", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Loading menu items....
        '''</summary>
        Friend ReadOnly Property msgLoadingMenuItems() As String
            Get
                Return ResourceManager.GetString("msgLoadingMenuItems", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Loading plug-ins....
        '''</summary>
        Friend ReadOnly Property msgLoadingPlugIns() As String
            Get
                Return ResourceManager.GetString("msgLoadingPlugIns", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Loading toolbars....
        '''</summary>
        Friend ReadOnly Property msgLoadingToolbars() As String
            Get
                Return ResourceManager.GetString("msgLoadingToolbars", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Match Found!.
        '''</summary>
        Friend ReadOnly Property msgMatchFound() As String
            Get
                Return ResourceManager.GetString("msgMatchFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Name Not Specified..
        '''</summary>
        Friend ReadOnly Property msgNameNotSpecified() As String
            Get
                Return ResourceManager.GetString("msgNameNotSpecified", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgNewVersionAvailable() As String
            Get
                Return ResourceManager.GetString("msgNewVersionAvailable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Match Not Found!.
        '''</summary>
        Friend ReadOnly Property msgNoMatchFound() As String
            Get
                Return ResourceManager.GetString("msgNoMatchFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property msgNoUpdatesAvailable() As String
            Get
                Return ResourceManager.GetString("msgNoUpdatesAvailable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Item &apos;{0}&apos; already exists. Overwrite?.
        '''</summary>
        Friend ReadOnly Property msgOperateItemExists() As String
            Get
                Return ResourceManager.GetString("msgOperateItemExists", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Operating..
        '''</summary>
        Friend ReadOnly Property msgOperateOperating() As String
            Get
                Return ResourceManager.GetString("msgOperateOperating", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Ready..
        '''</summary>
        Friend ReadOnly Property msgOperateReady() As String
            Get
                Return ResourceManager.GetString("msgOperateReady", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Results..
        '''</summary>
        Friend ReadOnly Property msgOperateResults() As String
            Get
                Return ResourceManager.GetString("msgOperateResults", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Divide by zero error..
        '''</summary>
        Friend ReadOnly Property msgOperateZeroDevision() As String
            Get
                Return ResourceManager.GetString("msgOperateZeroDevision", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Processing....
        '''</summary>
        Friend ReadOnly Property msgProcessing() As String
            Get
                Return ResourceManager.GetString("msgProcessing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save changes you&apos;ve made to the file &apos;{0}&apos;.
        '''</summary>
        Friend ReadOnly Property msgPromptToSave() As String
            Get
                Return ResourceManager.GetString("msgPromptToSave", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Ready..
        '''</summary>
        Friend ReadOnly Property msgReady() As String
            Get
                Return ResourceManager.GetString("msgReady", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This will undo any edits you have made to the original file.
        '''</summary>
        Friend ReadOnly Property msgReloadConfirmation() As String
            Get
                Return ResourceManager.GetString("msgReloadConfirmation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to {0} more undo available..
        '''</summary>
        Friend ReadOnly Property msgRemainingUndoData() As String
            Get
                Return ResourceManager.GetString("msgRemainingUndoData", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Renumbering....
        '''</summary>
        Friend ReadOnly Property msgRenumbering() As String
            Get
                Return ResourceManager.GetString("msgRenumbering", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Error Saving.
        '''</summary>
        Friend ReadOnly Property msgSaveError() As String
            Get
                Return ResourceManager.GetString("msgSaveError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Saving....
        '''</summary>
        Friend ReadOnly Property msgSaving() As String
            Get
                Return ResourceManager.GetString("msgSaving", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Syntax error in string.
        '''</summary>
        Friend ReadOnly Property msgSearchSyntaxError() As String
            Get
                Return ResourceManager.GetString("msgSearchSyntaxError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Select a program for comparisons.
        '''</summary>
        Friend ReadOnly Property msgSelectExternalProgram() As String
            Get
                Return ResourceManager.GetString("msgSelectExternalProgram", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This shortcut is already in use. Pick another one..
        '''</summary>
        Friend ReadOnly Property msgShortcutAlreadyInUse() As String
            Get
                Return ResourceManager.GetString("msgShortcutAlreadyInUse", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Shortcut assignment is not valid..
        '''</summary>
        Friend ReadOnly Property msgShortcutNotValid() As String
            Get
                Return ResourceManager.GetString("msgShortcutNotValid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Slower processing time due to graphics rendering performance.
        '''</summary>
        Friend ReadOnly Property msgSlowGfxPerf() As String
            Get
                Return ResourceManager.GetString("msgSlowGfxPerf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to {0}.
        '''{1}{2}.
        '''</summary>
        Friend ReadOnly Property msgStandardNodeInfo() As String
            Get
                Return ResourceManager.GetString("msgStandardNodeInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your free trial has expired..
        '''</summary>
        Friend ReadOnly Property msgTrialExpired() As String
            Get
                Return ResourceManager.GetString("msgTrialExpired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to Connect to host&apos;{0}&apos;..
        '''</summary>
        Friend ReadOnly Property msgUnableToConnect() As String
            Get
                Return ResourceManager.GetString("msgUnableToConnect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to upload of &apos;{0}&apos; complete.
        '''</summary>
        Friend ReadOnly Property msgUploadComplete() As String
            Get
                Return ResourceManager.GetString("msgUploadComplete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Upload of &apos;{0}&apos; failed.
        '''</summary>
        Friend ReadOnly Property msgUploadFailed() As String
            Get
                Return ResourceManager.GetString("msgUploadFailed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NavForward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NavForward", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewSettings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewSettings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PlotPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PlotPage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PlotSinglePage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PlotSinglePage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PlotToCursor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PlotToCursor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Plus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Plus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Properties() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Properties", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property QuickPlotSelection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("QuickPlotSelection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RefreshWeb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshWeb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RefreshWeb1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshWeb1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to (?&lt;=\S)\s+(\S+).
        '''</summary>
        Friend ReadOnly Property regContractSpaces() As String
            Get
                Return ResourceManager.GetString("regContractSpaces", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SaveSettings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveSettings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Screen1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Screens2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screens2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Screens4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screens4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Send() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Send", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Send1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Send1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShareToWeb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShareToWeb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Add Bookmark.
        '''</summary>
        Friend ReadOnly Property tipAddBookmark() As String
            Get
                Return ResourceManager.GetString("tipAddBookmark", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Add X spaces.
        '''</summary>
        Friend ReadOnly Property tipAddSpaces() As String
            Get
                Return ResourceManager.GetString("tipAddSpaces", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Alert Option.
        '''</summary>
        Friend ReadOnly Property tipAlert() As String
            Get
                Return ResourceManager.GetString("tipAlert", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Close Window.
        '''</summary>
        Friend ReadOnly Property tipClose() As String
            Get
                Return ResourceManager.GetString("tipClose", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Line Command.
        '''</summary>
        Friend ReadOnly Property tipCodeBar() As String
            Get
                Return ResourceManager.GetString("tipCodeBar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Coding Recomendations.
        '''</summary>
        Friend ReadOnly Property tipCodes() As String
            Get
                Return ResourceManager.GetString("tipCodes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Communication Options.
        '''</summary>
        Friend ReadOnly Property tipComm() As String
            Get
                Return ResourceManager.GetString("tipComm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Compare With Other File.
        '''</summary>
        Friend ReadOnly Property tipCompare() As String
            Get
                Return ResourceManager.GetString("tipCompare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Copy.
        '''</summary>
        Friend ReadOnly Property tipCopy() As String
            Get
                Return ResourceManager.GetString("tipCopy", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cut Selection.
        '''</summary>
        Friend ReadOnly Property tipCut() As String
            Get
                Return ResourceManager.GetString("tipCut", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cut To End Of Line.
        '''</summary>
        Friend ReadOnly Property tipCutLine() As String
            Get
                Return ResourceManager.GetString("tipCutLine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cut To End Of File.
        '''</summary>
        Friend ReadOnly Property tipCutToEnd() As String
            Get
                Return ResourceManager.GetString("tipCutToEnd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete.
        '''</summary>
        Friend ReadOnly Property tipDelete() As String
            Get
                Return ResourceManager.GetString("tipDelete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Exit Program.
        '''</summary>
        Friend ReadOnly Property tipExit() As String
            Get
                Return ResourceManager.GetString("tipExit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Find Text.
        '''</summary>
        Friend ReadOnly Property tipFind() As String
            Get
                Return ResourceManager.GetString("tipFind", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Find Next String.
        '''</summary>
        Friend ReadOnly Property tipFindNext() As String
            Get
                Return ResourceManager.GetString("tipFindNext", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Help File.
        '''</summary>
        Friend ReadOnly Property tipHelp() As String
            Get
                Return ResourceManager.GetString("tipHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Table of Contents.
        '''</summary>
        Friend ReadOnly Property tipHelpContents() As String
            Get
                Return ResourceManager.GetString("tipHelpContents", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Filter Junk Data.
        '''</summary>
        Friend ReadOnly Property tipJunkFilter() As String
            Get
                Return ResourceManager.GetString("tipJunkFilter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to License Info.
        '''</summary>
        Friend ReadOnly Property tipLicense() As String
            Get
                Return ResourceManager.GetString("tipLicense", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Macro Processors.
        '''</summary>
        Friend ReadOnly Property tipMacroProccs() As String
            Get
                Return ResourceManager.GetString("tipMacroProccs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Numeric Precision.
        '''</summary>
        Friend ReadOnly Property tipModes() As String
            Get
                Return ResourceManager.GetString("tipModes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to New File.
        '''</summary>
        Friend ReadOnly Property tipNew() As String
            Get
                Return ResourceManager.GetString("tipNew", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Next Bookmark.
        '''</summary>
        Friend ReadOnly Property tipNextBookmark() As String
            Get
                Return ResourceManager.GetString("tipNextBookmark", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Open Existing File.
        '''</summary>
        Friend ReadOnly Property tipOpen() As String
            Get
                Return ResourceManager.GetString("tipOpen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Operate with Editor Data.
        '''</summary>
        Friend ReadOnly Property tipOperate() As String
            Get
                Return ResourceManager.GetString("tipOperate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Paste.
        '''</summary>
        Friend ReadOnly Property tipPaste() As String
            Get
                Return ResourceManager.GetString("tipPaste", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Paste Line.
        '''</summary>
        Friend ReadOnly Property tipPasteLine() As String
            Get
                Return ResourceManager.GetString("tipPasteLine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Plot Options.
        '''</summary>
        Friend ReadOnly Property tipPlot() As String
            Get
                Return ResourceManager.GetString("tipPlot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Plug-In Options.
        '''</summary>
        Friend ReadOnly Property tipPlugIns() As String
            Get
                Return ResourceManager.GetString("tipPlugIns", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Print Document.
        '''</summary>
        Friend ReadOnly Property tipPrint() As String
            Get
                Return ResourceManager.GetString("tipPrint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Print Selection.
        '''</summary>
        Friend ReadOnly Property tipPrintPlain() As String
            Get
                Return ResourceManager.GetString("tipPrintPlain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Print Selection(Rich).
        '''</summary>
        Friend ReadOnly Property tipPrintRich() As String
            Get
                Return ResourceManager.GetString("tipPrintRich", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Printer Setup.
        '''</summary>
        Friend ReadOnly Property tipPrintSetup() As String
            Get
                Return ResourceManager.GetString("tipPrintSetup", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Program Update Status.
        '''</summary>
        Friend ReadOnly Property tipProgramUpdates() As String
            Get
                Return ResourceManager.GetString("tipProgramUpdates", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Plot Selection As Configured.
        '''</summary>
        Friend ReadOnly Property tipQuickPlot() As String
            Get
                Return ResourceManager.GetString("tipQuickPlot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Redo.
        '''</summary>
        Friend ReadOnly Property tipRedo() As String
            Get
                Return ResourceManager.GetString("tipRedo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Reload Original File.
        '''</summary>
        Friend ReadOnly Property tipReload() As String
            Get
                Return ResourceManager.GetString("tipReload", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Remove All Bookmarks.
        '''</summary>
        Friend ReadOnly Property tipRemoveAllBoolmarks() As String
            Get
                Return ResourceManager.GetString("tipRemoveAllBoolmarks", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Remove Bookmark.
        '''</summary>
        Friend ReadOnly Property tipRemoveBookmark() As String
            Get
                Return ResourceManager.GetString("tipRemoveBookmark", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Remove X Spaces.
        '''</summary>
        Friend ReadOnly Property tipRemoveSpaces() As String
            Get
                Return ResourceManager.GetString("tipRemoveSpaces", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Renumber Lines.
        '''</summary>
        Friend ReadOnly Property tipRenumber() As String
            Get
                Return ResourceManager.GetString("tipRenumber", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Find/Replace.
        '''</summary>
        Friend ReadOnly Property tipReplace() As String
            Get
                Return ResourceManager.GetString("tipReplace", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Reset Macro Processors.
        '''</summary>
        Friend ReadOnly Property tipResetMacro() As String
            Get
                Return ResourceManager.GetString("tipResetMacro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Run From File.
        '''</summary>
        Friend ReadOnly Property tipRunFromFile() As String
            Get
                Return ResourceManager.GetString("tipRunFromFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save Open File.
        '''</summary>
        Friend ReadOnly Property tipSave() As String
            Get
                Return ResourceManager.GetString("tipSave", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save All Open Files.
        '''</summary>
        Friend ReadOnly Property tipSaveAll() As String
            Get
                Return ResourceManager.GetString("tipSaveAll", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save File As.
        '''</summary>
        Friend ReadOnly Property tipSaveAs() As String
            Get
                Return ResourceManager.GetString("tipSaveAs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Color Schemes.
        '''</summary>
        Friend ReadOnly Property tipSchemes() As String
            Get
                Return ResourceManager.GetString("tipSchemes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Select All.
        '''</summary>
        Friend ReadOnly Property tipSelectAll() As String
            Get
                Return ResourceManager.GetString("tipSelectAll", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Tile Cascade.
        '''</summary>
        Friend ReadOnly Property tipTileCascade() As String
            Get
                Return ResourceManager.GetString("tipTileCascade", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Tile Vertical.
        '''</summary>
        Friend ReadOnly Property tipTileHoriz() As String
            Get
                Return ResourceManager.GetString("tipTileHoriz", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Tile Horizontal.
        '''</summary>
        Friend ReadOnly Property tipTileVert() As String
            Get
                Return ResourceManager.GetString("tipTileVert", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Undo.
        '''</summary>
        Friend ReadOnly Property tipUndo() As String
            Get
                Return ResourceManager.GetString("tipUndo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property tipWebSite() As String
            Get
                Return ResourceManager.GetString("tipWebSite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ToolLayers() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ToolLayers", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invert Selection.
        '''</summary>
        Friend ReadOnly Property undo_AddSpaces() As String
            Get
                Return ResourceManager.GetString("undo_AddSpaces", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invert Selection.
        '''</summary>
        Friend ReadOnly Property undo_Operate() As String
            Get
                Return ResourceManager.GetString("undo_Operate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invert Selection.
        '''</summary>
        Friend ReadOnly Property undo_Reload() As String
            Get
                Return ResourceManager.GetString("undo_Reload", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invert Selection.
        '''</summary>
        Friend ReadOnly Property undo_RemoveSpaces() As String
            Get
                Return ResourceManager.GetString("undo_RemoveSpaces", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invert Selection.
        '''</summary>
        Friend ReadOnly Property undo_Renumber() As String
            Get
                Return ResourceManager.GetString("undo_Renumber", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Upper limit must be greater than lower limit..
        '''</summary>
        Friend ReadOnly Property UpperLimitMustBeGreaterThanLowerLimit() As String
            Get
                Return ResourceManager.GetString("UpperLimitMustBeGreaterThanLowerLimit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewFence() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewFence", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewFit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewFit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewFront() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewFront", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewIso() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewIso", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewPan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewPan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewRight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewRotate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewRotate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewTop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewTop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ViewZoom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewZoom", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Warning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Warning", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Web() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Web", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property window() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("window", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Zoom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Zoom", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Zorder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Zorder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
    End Module
End Namespace
