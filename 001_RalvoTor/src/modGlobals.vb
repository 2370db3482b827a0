' Holds application-wide state: the license level, OEM and support contact strings, and every data
' folder path, all stored in private fields behind plain properties. InitPaths must run before any
' path property is read. It fills the support strings from resources, picks a writable data root
' (all-users application data first, then current-user), and lets an embedded OEM resource
' override the contact strings. It then derives each folder from that root, copies the shipped
' Data folder into it and creates three working folders. IsLicensed gates features against
' LicLevel, and LongDirFix and EnsureFormIsOnScreen are display helpers.
Option Compare Text
Option Strict On

Imports MG_MacroB_Debugger

Module modGlobals

	''' <summary>
	''' Current license level that IsLicensed compares against each feature's minimum.
	''' </summary>
	Friend LicLevel As enumLevel

    Private mOEM_Name As String
    Private mSupport_URL As String
    Private mSupport_Email As String
    Private mSupport_Subject As String

	'Folder Locations
    Private mLicenseFolder As String
    Private mSamplesFolder As String
    Private mMachinesDataFolder As String
    Private mHelpFile As String
    Private mScriptFolder As String
    Private mPlugInsFolder As String
    Private mSnippetFolder As String
    Private mUndoDataFolder As String
    Private mBackupDataFolder As String
    Private mMacroBDataFolder As String
    Private mMacroBConfigFolder As String
    Private mCannedCyclesFolder As String
    Private mCodeBarTreeDataFolder As String
    Private mCodeBarImagesFolder As String
    Private mCodeBarDataFolder As String
    Private mColorSchemeFolder As String
    Private mLogPath As String
    Private mDatPath As String
    Private mImagesPath As String
    Private mAppPath As String

	''' <summary>
	''' Writes AccessTest.txt into the folder, overwriting any existing copy and leaving it in
	''' place; returns False if the folder does not exist or if the write throws for any reason,
	''' such as denied access.
	''' </summary>
	Private Function HasOverwriteAccess(ByVal folderName As String) As Boolean
        Try
			If IO.Directory.Exists(folderName) = True Then
				Const fileName As String = "AccessTest.txt"
				IO.File.WriteAllText(IO.Path.Combine(folderName, fileName), "test")
				Return True
			End If
			Return False
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Same probe as HasOverwriteAccess, but it deletes the test file afterwards, so True means
	''' both the write and the delete succeeded.
	''' </summary>
	Private Function HasWriteAndDeleteAccess(ByVal folderName As String) As Boolean
        Try
			If IO.Directory.Exists(folderName) = True Then
				Const fileName As String = "AccessTest.txt"
				IO.File.WriteAllText(IO.Path.Combine(folderName, fileName), "test")
				IO.File.Delete(IO.Path.Combine(folderName, fileName))
				Return True
			End If
			Return False
		Catch ex As Exception
			Return False
		End Try
	End Function
	Public Sub InitPaths()
        ' These resource values are defaults; the OEM resource read below can replace them.
        Support_Email = My.Resources.datEmail
        Support_URL = My.Resources.datWebUrl
        Support_EmailSubject = My.Resources.datEmailSubject
        AppPath = My.Application.Info.DirectoryPath
        'Only use application-wide using this new win 7 approach if we have access, otherwise, use the old way (current user)
        If HasOverwriteAccess(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData) Then
            ' The trailing separator in "Data\" means later Combine calls nest under it, so a root
            ' R gives R\Data\ and then R\Data\MacroB\Configuration\.
            DatPath = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, "Data\")
            ' The license folder is the chosen root itself, not its Data subfolder.
            LicenseFolderByAccess = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
        ElseIf HasOverwriteAccess(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData) Then
            DatPath = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "Data\")
            LicenseFolderByAccess = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        End If
        ' The override needs at least four non-blank lines, in the order name, URL, email,
        ' subject; with fewer, including the empty array from a missing resource, the resource
        ' defaults stay and OEM_Name is left unset.
        Dim oemLines As String() = GetOEM()
        If oemLines.Length > 3 Then
            OEM_Name = oemLines(0)
            Support_URL = oemLines(1)
            Support_Email = oemLines(2)
            Support_EmailSubject = oemLines(3)
        End If
        ' Plug-ins and the help file are resolved against the install folder, while every other
        ' folder is resolved against DatPath.
        PlugInsFolder = IO.Path.Combine(AppPath, "PlugIns\")
        MacroBDataFolder = IO.Path.Combine(DatPath, "MacroB\")
        MacroBConfigFolder = IO.Path.Combine(DatPath, "MacroB\Configuration\")
		CannedCyclesFolder = IO.Path.Combine(DatPath, "CannedCycles\")
		ImagesPath = IO.Path.Combine(DatPath, "Images\")
		LogPath = IO.Path.Combine(DatPath, "Logs\")
		SnippetsFolder = IO.Path.Combine(DatPath, "Snippets\")
		ScriptFolder = IO.Path.Combine(DatPath, "Script\")
		UndoDataFolder = IO.Path.Combine(DatPath, "UndoData\")
		BackupDataFolder = IO.Path.Combine(DatPath, "Backups\")
		SchemeFolder = IO.Path.Combine(DatPath, "ColorSchemes\")
		' NavigatorSettingsFolder is stored in mCodeBarDataFolder and points at CodeBarSettings,
		' not CodeBarData.
		NavigatorSettingsFolder = IO.Path.Combine(DatPath, "CodeBarSettings\")
		' Built from ImagesPath, so it has to stay after ImagesPath is assigned.
		CodeBarImagesFolder = IO.Path.Combine(ImagesPath, "CodeBarItems\")
		CodeBarTreeDataFolder = IO.Path.Combine(DatPath, "CodeBarData\")
		MachinesDataFolder = IO.Path.Combine(DatPath, "Machines\")
		HelpFile = IO.Path.Combine(AppPath, "Help\Discrim.chm")
		SamplesFolder = IO.Path.Combine(DatPath, "Samples\")

        'copy dat folder to datpath, whichever of the options above was chosen
        clsUtils.CopyDirectory(IO.Path.Combine(AppPath, "Data\"), DatPath, Not My.MySettings.Default.HaveReadEULA)

        'ensure that the required folders exist
		If Not IO.Directory.Exists(CodeBarTreeDataFolder) Then IO.Directory.CreateDirectory(CodeBarTreeDataFolder)
		' These checks run after the copy, so folders absent from the shipped Data tree still
		' exist; CreateDirectory also builds any missing parent folders.
		If Not IO.Directory.Exists(UndoDataFolder) Then IO.Directory.CreateDirectory(UndoDataFolder)
		If Not IO.Directory.Exists(BackupDataFolder) Then IO.Directory.CreateDirectory(BackupDataFolder)

	End Sub

	''' <summary>
	''' Reads the embedded resource named "RalvoTor.OEM.dat" from the entry assembly and splits it
	''' into lines. Any failure, including a missing resource, is swallowed, so contents stays ""
	''' and an empty array is returned.
	''' </summary>
	Private Function GetOEM() As String()
        Dim contents As String = ""

        ' The text is split on CRLF only, and RemoveEmptyEntries drops blank lines, so a blank
        ' line moves every later value up one position.
        Dim lineBreaks As String() = {vbNewLine}
        Try
            ' The outer reader only exposes the resource stream; the inner Using disposes the
            ' reader and the stream.
            With New IO.StreamReader(System.Reflection.Assembly.GetEntryAssembly().GetManifestResourceStream("RalvoTor.OEM.dat"))
                Using sr As New IO.StreamReader(.BaseStream)
                    contents = sr.ReadToEnd
                    sr.Close()
                End Using
            End With
        Catch ex As Exception
        End Try
        Return contents.Split(lineBreaks, StringSplitOptions.RemoveEmptyEntries)
	End Function

	''' <summary>
	''' Returns True when the current license may use a feature needing minLicense. STUDENT_EDU
	''' passes everything, and FullOpen is refused. Any other level passes only when its enum value
	''' is not greater than minLicense. For example, a level with value 3 against a minimum of 2 is
	''' refused. A refusal shows a modal message box before returning False, so callers do not need
	''' to show their own.
	''' </summary>
	Public Function IsLicensed(ByVal minLicense As enumLevel) As Boolean

		If LicLevel = enumLevel.STUDENT_EDU Then Return True
		If LicLevel = enumLevel.FullOpen Or LicLevel > minLicense Then
			Dim msg As String = My.Resources.msgFeatureNotLicensed & Environment.NewLine & _
				"License=" & LicLevel.ToString
			MessageBox.Show(msg, My.Resources.msgLicenseAlert, MessageBoxButtons.OK, MessageBoxIcon.Information)
			Return False
		End If
		Return True

	End Function

	''' <summary>
	''' This property and those below are plain get and set wrappers over the module fields;
	''' InitPaths assigns them.
	''' </summary>
	Public Property OEM_Name() As String
        Get
            Return mOEM_Name
        End Get
        Set(ByVal value As String)
            mOEM_Name = value
        End Set
    End Property

    Public Property Support_URL() As String
        Get
            Return mSupport_URL
        End Get
        Set(ByVal value As String)
            mSupport_URL = value
        End Set
    End Property

    Public Property Support_Email() As String
        Get
            Return mSupport_Email
        End Get
        Set(ByVal value As String)
            mSupport_Email = value
        End Set
    End Property

    Public Property Support_EmailSubject() As String
        Get
            Return mSupport_Subject
        End Get
        Set(ByVal value As String)
            mSupport_Subject = value
        End Set
    End Property

    ''' <summary>
    ''' Holds whichever application-data root passed the write probe in InitPaths.
    ''' </summary>
    Public Property LicenseFolderByAccess() As String
        Get
            Return mLicenseFolder
        End Get
        Set(ByVal value As String)
            mLicenseFolder = value
        End Set
    End Property

    Public Property SamplesFolder() As String
        Get
            Return mSamplesFolder
        End Get
        Set(ByVal value As String)
            mSamplesFolder = value
        End Set
    End Property

    Public Property MachinesDataFolder() As String
        Get
            Return mMachinesDataFolder
        End Get
        Set(ByVal value As String)
            mMachinesDataFolder = value
        End Set
    End Property

    Public Property HelpFile() As String
        Get
            Return mHelpFile
        End Get
        Set(ByVal value As String)
            mHelpFile = value
        End Set
    End Property

    Public Property ScriptFolder() As String
        Get
            Return mScriptFolder
        End Get
        Set(ByVal value As String)
            mScriptFolder = value
        End Set
    End Property

    Public Property PlugInsFolder() As String
        Get
            Return mPlugInsFolder
        End Get
        Set(ByVal value As String)
            mPlugInsFolder = value
        End Set
    End Property

    Public Property SnippetsFolder() As String
        Get
            Return mSnippetFolder
        End Get
        Set(ByVal value As String)
            mSnippetFolder = value
        End Set
    End Property

    Public Property UndoDataFolder() As String
        Get
            Return mUndoDataFolder
        End Get
        Set(ByVal value As String)
            mUndoDataFolder = value
        End Set
    End Property

    Public Property BackupDataFolder() As String
        Get
            Return mBackupDataFolder
        End Get
        Set(ByVal value As String)
            mBackupDataFolder = value
        End Set
    End Property

    Public Property MacroBDataFolder() As String
        Get
            Return mMacroBDataFolder
        End Get
        Set(ByVal value As String)
            mMacroBDataFolder = value
        End Set
    End Property

    Public Property MacroBConfigFolder() As String
        Get
            Return mMacroBConfigFolder
        End Get
        Set(ByVal value As String)
            mMacroBConfigFolder = value
        End Set
    End Property

    Public Property CannedCyclesFolder() As String
        Get
            Return mCannedCyclesFolder
        End Get
        Set(ByVal value As String)
            mCannedCyclesFolder = value
        End Set
    End Property

    Public Property CodeBarTreeDataFolder() As String
        Get
            Return mCodeBarTreeDataFolder
        End Get
        Set(ByVal value As String)
            mCodeBarTreeDataFolder = value
        End Set
    End Property

    Public Property CodeBarImagesFolder() As String
        Get
            Return mCodeBarImagesFolder
        End Get
        Set(ByVal value As String)
            mCodeBarImagesFolder = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by mCodeBarDataFolder despite its name.
    ''' </summary>
    Public Property NavigatorSettingsFolder() As String
        Get
            Return mCodeBarDataFolder
        End Get
        Set(ByVal value As String)
            mCodeBarDataFolder = value
        End Set
    End Property

    Public Property SchemeFolder() As String
        Get
            Return mColorSchemeFolder
        End Get
        Set(ByVal value As String)
            mColorSchemeFolder = value
        End Set
    End Property

    Public Property LogPath() As String
        Get
            Return mLogPath
        End Get
        Set(ByVal value As String)
            mLogPath = value
        End Set
    End Property

    ''' <summary>
    ''' Root for nearly every derived folder; InitPaths sets it only when one of the two access
    ''' probes succeeds.
    ''' </summary>
    Public Property DatPath() As String
        Get
            Return mDatPath
        End Get
        Set(ByVal value As String)
            mDatPath = value
        End Set
    End Property

    Public Property ImagesPath() As String
        Get
            Return mImagesPath
        End Get
        Set(ByVal value As String)
            mImagesPath = value
        End Set
    End Property

    Public Property AppPath() As String
        Get
            Return mAppPath
        End Get
        Set(ByVal value As String)
            mAppPath = value
        End Set
    End Property

    ''' <summary>
    ''' Shortens a path for MRU display by keeping its first three characters and the tail that
    ''' starts at the nearest separator at or before the cut point. With a limit of 12,
    ''' "C:\aaaa\bbbb\cccc\file.nc" (length 25) starts at index 13, steps back to the separator at
    ''' 12, and gives "C:\ ...\cccc\file.nc". The result can be longer than the limit because the
    ''' tail starts at or before the cut and the prefix is added on top.
    ''' </summary>
    Public Function LongDirFix(ByVal fullPath As String) As String

		'let's not show long folder paths, drop path in middle

		Dim maxLengthDirs As Integer = My.MySettings.Default.MaxMRUDisplay
		Dim length As Integer = fullPath.Length
		If length <= maxLengthDirs Then Return fullPath
		Dim i As Integer = length - maxLengthDirs
		' The scan stops at index 1, so the drive-root separator at index 2 is the earliest split
		' point a typical drive path can reach.
		While i >= 1
			If fullPath.Chars(i) = IO.Path.DirectorySeparatorChar Then Exit While
			i -= 1
		End While
		Return fullPath.Substring(0, 3) & " ..." & fullPath.Substring(i)

	End Function

	''' <summary>
	''' Checks a point 100 pixels right of and below the form's top-left corner against the bounds
	''' of every attached screen. If no screen contains that point, for example after a monitor is
	''' removed, the form is moved to (10,10).
	''' </summary>
	Public Sub EnsureFormIsOnScreen(ByVal f As Form)
		Dim onScreen As Boolean = False
		For Each s As Screen In Screen.AllScreens
			If s.Bounds.Contains(f.Left + 100, f.Top + 100) Then onScreen = True
		Next
		If Not onScreen Then f.Location = New Point(10, 10)
	End Sub

End Module
