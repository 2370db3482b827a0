' Lets a user exchange three kinds of shared files (code bar settings, color schemes and rich-text
' snippets) between local folders and a remote library reached through the
' UploadWebService.MG_Status proxy. The constructor fixes the kind, local folder and preview
' control, and the trees stay empty until btnRefresh fetches a "|"-separated remote list, fills
' tvRemote and then rereads tvLocal. Checking nodes enables the upload, download and delete
' buttons. These loop over checked top-level nodes for the XML kinds, or over checked second-level
' nodes for snippets, and refresh afterwards. Selecting a node previews it: local files directly,
' remote ones after a download into a temp folder that is removed when the form closes.
Option Compare Text

Friend Class frmShareFiles
    Public Enum ShareType
        CodeBarSettings
        ColorSchemes
        Snippets
    End Enum

    ''' <summary>
    ''' Exceptions caught in the form's handlers are logged through this shared instance rather than
    ''' rethrown.
    ''' </summary>
    Private mLog As clsLogger = clsLogger.Instance("")

#Region " Color Scheme "
    ''' <summary>
    ''' Its OnStartLoading and OnEndLoading events are handled below to restyle rtfSample and the
    ''' gutter around a scheme load.
    ''' </summary>
    Private WithEvents Scheme As New clsColorScheme
#End Region

    ''' <summary>
    ''' Set once in the constructor; every handler branches on it to choose flat XML lists or the
    ''' two-level snippet layout.
    ''' </summary>
    Private mShareType As ShareType
    ''' <summary>
    ''' Remote library proxy; every call passes My.Resources.datGUID first, and the write calls also
    ''' pass My.User.Name.
    ''' </summary>
    Private WithEvents mWebCustStatus As New UploadWebService.MG_Status
    ''' <summary>
    ''' Used by the refresh only for the XML kinds; the snippet tree reads SnippetsFolder directly.
    ''' </summary>
    Private mLocalFolder As String = ""
    ''' <summary>
    ''' Remote previews are mirrored here by relative path; the constructor creates the folder and
    ''' FormClosing deletes it recursively.
    ''' </summary>
    Private mTempFolder As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Discrim\")
    ''' <summary>
    ''' Scratch state, overwritten on every download, holding the last relative path requested and
    ''' its resolved local target.
    ''' </summary>
    Private mDownloadDestination As String
    Private mRequestFile As String
    Private mIsPreview As Boolean = True

    ''' <summary>
    ''' Only one of tvNavigator (code bar settings) or Panel1 (schemes and snippets) is made
    ''' visible, so the preview area matches the kind; tvNavigator takes over Panel1's position and
    ''' size.
    ''' </summary>
    Public Sub New(ByVal dataType As ShareType)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        If Not System.IO.Directory.Exists(mTempFolder) Then System.IO.Directory.CreateDirectory(mTempFolder)
        ilNavigator.TransparentColor = My.Settings.TransparentColor
        ' The key becomes each tree's default ImageKey; snippets show a document icon and the XML
        ' kinds an XML icon.
        Dim itemType As String = "XMLFile"
        Select Case dataType
            Case ShareType.CodeBarSettings
                tvNavigator.Location = Panel1.Location
                tvNavigator.Size = Panel1.Size
                tvNavigator.Visible = True
                mLocalFolder = NavigatorSettingsFolder
                itemType = "XMLFile"
                clsUtils.LoadImageList(ilNavigator, System.IO.Path.Combine(ImagesPath, "CodeBarItems"), "*.bmp")
                tvNavigator.ImageList = ilNavigator
            Case ShareType.ColorSchemes
                Panel1.Visible = True
                mLocalFolder = SchemeFolder
                itemType = "XMLFile"
            Case ShareType.Snippets
                Panel1.Visible = True
                mLocalFolder = SnippetsFolder
                itemType = "Document"
        End Select
        mShareType = dataType
        tvLocal.ImageKey = itemType
        tvRemote.ImageKey = itemType
        ' Only snippets have a folder level, so root lines are drawn just for that kind.
        tvLocal.ShowRootLines = dataType = ShareType.Snippets
        tvRemote.ShowRootLines = dataType = ShareType.Snippets
    End Sub

    ''' <summary>
    ''' Builds a two-level tree with one node per subfolder of SnippetsFolder and one child per
    ''' top-level *.rtf file in it. Files placed directly in SnippetsFolder are not listed. The
    ''' default indexes 0 and 1 are replaced by IndexOfKey, which gives -1 when a key is absent.
    ''' </summary>
    Private Sub PopulateLocalTreeWithSnippets()
        Dim folderName As String
        Dim folderImageIndex As Integer = 0
        Dim snippetImageIndex As Integer = 1
        Try
            folderImageIndex = ImageList1.Images.IndexOfKey("Folder")
            snippetImageIndex = ImageList1.Images.IndexOfKey("Snippet")

            Dim dirs As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetDirectories(SnippetsFolder)
            Dim folder As String
            Dim snip As String
            Dim dirNode As TreeNode
            Dim fileNode As TreeNode
            With tvLocal
                .BeginUpdate()
                .Nodes.Clear()
                For Each folder In dirs
                    ' Keeps the text after the last "\" or "/", so "C:\Data\Snippets\Loops"
                    ' becomes "Loops".
                    folderName = folder.Substring(folder.LastIndexOfAny({"\"c, "/"c}) + 1)
                    dirNode = New TreeNode(folderName, folderImageIndex, folderImageIndex)
                    .Nodes.Add(dirNode)

                    Dim snippetFiles As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(folder, FileIO.SearchOption.SearchTopLevelOnly, "*.rtf")
                    For Each snip In snippetFiles
                        Dim snipName As String = System.IO.Path.GetFileNameWithoutExtension(snip)
                        fileNode = New TreeNode(snipName, snippetImageIndex, snippetImageIndex)
                        dirNode.Nodes.Add(fileNode)
                        ' The full path in Tag is loaded on selection; upload strips the DatPath
                        ' prefix from it. Folder nodes keep a Nothing Tag, which
                        ' tvLocal_AfterSelect uses to ignore them.
                        fileNode.Tag = snip
                        fileNode.EnsureVisible()
                    Next
                Next
                ' Sort orders nodes alphabetically at every level, so folders and snippets appear
                ' by name regardless of disk order.
                .Sort()
                .EndUpdate()
            End With
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Flat list of *.xml files in the given folder; the node text is the name without extension,
    ''' which the color scheme branch of tvLocal_AfterSelect passes to Scheme.Load.
    ''' </summary>
    Private Sub PopulateLocalTreeWithFiles(ByVal folder As String)
        Try
            Dim imageIndex As Integer = ImageList1.Images.IndexOfKey("XMLFile")
            Dim xmlFiles() As String
            xmlFiles = System.IO.Directory.GetFiles(folder, "*.xml")
            Dim tempNode As TreeNode
            Dim fName As String
            With tvLocal
                .BeginUpdate()
                .Nodes.Clear()
                For Each file As String In xmlFiles
                    fName = System.IO.Path.GetFileNameWithoutExtension(file)
                    tempNode = New TreeNode(fName, imageIndex, imageIndex)
                    tempNode.Tag = file
                    tempNode.EnsureVisible()
                    .Nodes.Add(tempNode)
                Next
                .Sort()
                .EndUpdate()
            End With
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each "|"-separated entry is a relative path that becomes a top-level node keyed by its file
    ''' name, with the relative path kept in Tag for GetLibFile and DeleteLibFile. Returns False
    ''' after logging if anything throws, so the refresh skips rereading the local tree.
    ''' </summary>
    Private Function PopulateRemoteTreeWithFiles(ByVal data As String) As Boolean
        Try
            Dim imageIndex As Integer = ImageList1.Images.IndexOfKey("XMLFile")
            Dim files() As String
            Dim fName As String
            Dim tNode As TreeNode
            files = Split(data, "|")
            With tvRemote
                .BeginUpdate()
                .Nodes.Clear()
                ' Split of an empty string yields one empty element, so this check keeps an empty
                ' list from producing a blank node.
                If data.Length > 0 Then
                    For Each file As String In files
                        fName = System.IO.Path.GetFileNameWithoutExtension(file)
                        tNode = .Nodes.Add(fName, fName, imageIndex, imageIndex)
                        tNode.Tag = file
                    Next
                End If
                .Sort()
                .EndUpdate()
            End With
            Return True
        Catch ex As Exception
            mLog.LogError(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Entries under a "Snippets\" prefix are grouped under one folder node per directory; other
    ''' entries become top-level nodes. For example, "Snippets\Loops\ForEach.rtf" yields folder
    ''' "Loops" holding node "ForEach". Returns False after logging on failure.
    ''' </summary>
    Private Function PopulateRemoteTreeWithSnippets(ByVal data As String) As Boolean
        Dim imageIndex As Integer = 0
        Dim fName As String = ""
        Dim folderName As String = ""
        Dim folderImageIndex As Integer = 0
        Dim snippetImageIndex As Integer = 1

        Try
            folderImageIndex = ImageList1.Images.IndexOfKey("Folder")
            snippetImageIndex = ImageList1.Images.IndexOfKey("Snippet")

            Dim files() As String
            Dim tNode As TreeNode
            Dim dNode As TreeNode
            files = Split(data, "|")
            With tvRemote
                .BeginUpdate()
                .Nodes.Clear()
                If data.Length > 0 Then
                    For Each file As String In files
                        fName = System.IO.Path.GetFileNameWithoutExtension(file)
                        If file.Contains("Snippets\") Then
                            ' Removing the 9-character "Snippets\" prefix leaves
                            ' "Loops\ForEach.rtf", whose directory name "Loops" becomes both the
                            ' key and the text of the folder node.
                            folderName = System.IO.Path.GetDirectoryName(file.Substring("Snippets\".Length))
                            ' The lookup uses the node key, so later files in the same folder
                            ' reuse the existing node instead of adding a duplicate.
                            If Not .Nodes.ContainsKey(folderName) Then
                                'addfolder
                                dNode = .Nodes.Add(folderName, folderName, folderImageIndex, folderImageIndex)
                            End If
                            ' Fetching by key gives one path whether the folder node was just
                            ' created or already existed.
                            dNode = .Nodes.Item(folderName)
                            'add child node
                            tNode = dNode.Nodes.Add(fName, fName, snippetImageIndex, snippetImageIndex)
                        Else
                            tNode = .Nodes.Add(fName, fName, snippetImageIndex, snippetImageIndex)
                        End If
                        tNode.Tag = file
                        tNode.EnsureVisible()
                    Next
                End If
                .Sort()
                .EndUpdate()
            End With
            Return True
        Catch ex As Exception
            mLog.LogError(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the parent's state to its direct children. Each assignment raises AfterCheck again
    ''' for that child, so the change reaches every level below. The buttons for the tree that
    ''' raised the event are then re-evaluated.
    ''' </summary>
    Private Sub tv_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvRemote.AfterCheck, tvLocal.AfterCheck
        Dim nd As TreeNode
        For Each nd In e.Node.Nodes
            nd.Checked = e.Node.Checked
        Next
        If sender Is tvLocal Then
            btnUpload.Enabled = HaveCheckedNodes(tvLocal)
        End If
        If sender Is tvRemote Then
            btnDelete.Enabled = HaveCheckedNodes(tvRemote)
            btnDownload.Enabled = HaveCheckedNodes(tvRemote)
        End If
    End Sub
    ''' <summary>
    ''' Looks only at the level the button handlers act on: top-level nodes for the XML kinds, and
    ''' second-level nodes for snippets, where the top level holds folders.
    ''' </summary>
    Private Function HaveCheckedNodes(ByVal tv As TreeView) As Boolean
        Select Case mShareType
            Case ShareType.CodeBarSettings, ShareType.ColorSchemes
                For Each nd As TreeNode In tv.Nodes
                    If nd.Checked Then Return True
                Next
            Case ShareType.Snippets
                For Each nd As TreeNode In tv.Nodes
                    For Each subNd As TreeNode In nd.Nodes
                        If subNd.Checked Then Return True
                    Next
                Next
        End Select
        Return False
    End Function

#Region " Color Scheme "
    ''' <summary>
    ''' Rebuilds the gutter for the newly visible line range so it stays aligned with the scrolled
    ''' text.
    ''' </summary>
    Private Sub rtfSample_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfSample.VScroll
        Gutter.BuildGutterList(rtfSample, rtfSample.FirstVisibleLine, rtfSample.LastVisibleLine)
    End Sub

    ''' <summary>
    ''' Completes what OnStartLoading began: it fills the sample text, restores the scroll position
    ''' saved there and releases the lock. SelectionIndent is in pixels, so an indent of 4 gives 40.
    ''' </summary>
    Private Sub Scheme_OnEndLoading(ByVal indent As Integer) Handles Scheme.OnEndLoading
        Try
            With rtfSample
                Scheme.BuildRtfSample(.RTF)
                .SelectAll()
                .SelectionIndent = indent * 10
                ' Clears the whole-text selection made for the indent so the sample is not shown
                ' highlighted.
                .SelectionLength = 0
                .RestoreScroll()
                ' The gutter is re-initialised because the rebuilt sample can have a different
                ' line count.
                Gutter.Init(rtfSample.LineCount)
                Gutter.BuildGutterList(rtfSample, .FirstVisibleLine, .LastVisibleLine)
                .UnLock()
            End With
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the scroll position and locks the sample before restyling; the matching restore and
    ''' unlock happen in OnEndLoading.
    ''' </summary>
    Private Sub Scheme_OnStartLoading(ByVal backColor As System.Drawing.Color, ByVal indent As Integer, ByVal gutterBackColor As System.Drawing.Color, ByVal gutterForeColor As System.Drawing.Color, ByVal bookmarkColor As System.Drawing.Color, ByVal gutterFont As System.Drawing.Font, ByVal textRangeBoxColor As System.Drawing.Color) Handles Scheme.OnStartLoading
        Try
            With rtfSample
                .SaveScroll()
                .Lock()
                .BackColor = backColor
                ' Colors are compared by ToArgb because Color equality also compares names. When
                ' the box color equals the system Highlight color, the inverse of the background
                ' is used instead: Not on each Byte gives 255 minus the value, so a back color of
                ' (30,30,30) gives (225,225,225).
                If Scheme.ColorSettings.TextRangeBoxColor.ToArgb = Color.FromKnownColor(KnownColor.Highlight).ToArgb Then
                    .TextRangeBoxColor = Color.FromArgb(Not .BackColor.R, Not .BackColor.G, Not .BackColor.B)
                Else
                    .TextRangeBoxColor = textRangeBoxColor
                End If
            End With
            Gutter.BackColor = gutterBackColor
            Gutter.BookmarkColor = bookmarkColor
            Gutter.ForeColor = gutterForeColor
            Gutter.Font = gutterFont
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Previews a local file in the control matching the kind. Color schemes load by name from
    ''' SchemeFolder; the other kinds load the full path held in Tag.
    ''' </summary>
    Private Sub tvLocal_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLocal.AfterSelect
        Try
            If e.Node.Tag Is Nothing Then Exit Sub
            Select Case mShareType
                Case ShareType.ColorSchemes
                    Scheme.DataFolder = SchemeFolder
                    Scheme.Load(e.Node.Text)
                Case ShareType.CodeBarSettings
                    tvNavigator.Nodes.Clear()
                    tvNavigator.LoadXML(e.Node.Tag.ToString)
                Case ShareType.Snippets
                    ' The background is reset to the window color, and the gutter follows it, so a
                    ' dark color left by a scheme preview does not carry over to a plain RTF
                    ' snippet.
                    rtfSample.BackColor = SystemColors.Window
                    Gutter.BackColor = rtfSample.BackColor
                    rtfSample.LoadFile(e.Node.Tag.ToString(), System.Windows.Forms.RichTextBoxStreamType.RichText)
                    Gutter.Init(rtfSample.LineCount)
                    Gutter.BuildGutterList(rtfSample, rtfSample.FirstVisibleLine, rtfSample.LastVisibleLine)
            End Select
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only leaf nodes are fetched, so selecting a snippet folder node does nothing. The file is
    ''' downloaded again on every selection, written under the temp folder at its relative path and
    ''' then previewed. The cursor is reset in Finally even if the download throws.
    ''' </summary>
    Private Sub tvRemote_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvRemote.AfterSelect
        Try
            If e.Node.GetNodeCount(False) = 0 Then
                Cursor = Cursors.WaitCursor
                mRequestFile = e.Node.Tag.ToString()
                ' CombineWithinFolder throws when the server path resolves outside the temp
                ' folder; the exception is logged and nothing is written.
                mDownloadDestination = CombineWithinFolder(mTempFolder, e.Node.Tag.ToString)
                WriteBytesToFile(mWebCustStatus.GetLibFile(My.Resources.datGUID, mRequestFile), mDownloadDestination)
                UpdatePreview(mDownloadDestination)
            End If
        Catch ex As Exception
            mLog.LogError(ex)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Writes every checked remote file under DatPath at its relative path, overwriting any
    ''' existing copy. An exception ends the loop, so files written before it remain, and the
    ''' message is shown in lblStatus.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim fileBytes() As Byte = Nothing
        Try
            Cursor = Cursors.WaitCursor
            Select Case mShareType
                Case ShareType.CodeBarSettings, ShareType.ColorSchemes
                    For Each nd As TreeNode In tvRemote.Nodes
                        If nd.Checked Then
                            mRequestFile = nd.Tag.ToString()
                            ' A relative path such as "Sub\File.xml" resolves to
                            ' DatPath\Sub\File.xml, the reverse of the prefix removal done by the
                            ' upload.
                            mDownloadDestination = CombineWithinFolder(DatPath, mRequestFile)
                            fileBytes = mWebCustStatus.GetLibFile(My.Resources.datGUID, mRequestFile)
                            WriteBytesToFile(fileBytes, mDownloadDestination)
                        End If
                    Next
                Case ShareType.Snippets
                    For Each nd As TreeNode In tvRemote.Nodes
                        For Each subNd As TreeNode In nd.Nodes
                            If subNd.Checked Then
                                mRequestFile = subNd.Tag.ToString()
                                mDownloadDestination = CombineWithinFolder(DatPath, mRequestFile)
                                fileBytes = mWebCustStatus.GetLibFile(My.Resources.datGUID, mRequestFile)
                                WriteBytesToFile(fileBytes, mDownloadDestination)
                            End If
                        Next
                    Next
            End Select
            ' fileBytes stays Nothing unless at least one checked item was fetched, so the refresh
            ' only runs after a download.
            If fileBytes IsNot Nothing Then btnRefresh.PerformClick()
        Catch ex As Exception
            lblStatus.Text = ex.Message
            mLog.LogError(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uploads every checked local file under its path relative to DatPath. It returns without
    ''' uploading when IsLicensed does not confirm the Registered level.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Dim response As String = ""
        Dim fileName As String
        Try
            If Not IsLicensed(enumLevel.Registered) Then Exit Sub

            Cursor = Cursors.WaitCursor
            Select Case mShareType
                Case ShareType.CodeBarSettings, ShareType.ColorSchemes
                    For Each nd As TreeNode In tvLocal.Nodes
                        If nd.Checked Then
                            fileName = nd.Tag.ToString()
                            ' Removes DatPath and the following separator, so a Tag of
                            ' "C:\Data\Sub\File.xml" with DatPath "C:\Data" gives "Sub\File.xml";
                            ' the Tag must start with DatPath.
                            fileName = fileName.Substring(DatPath.Length + 1)
                            response = mWebCustStatus.AddLibFile(My.Resources.datGUID, My.User.Name, fileName, System.IO.File.ReadAllBytes(nd.Tag.ToString()))
                            ' Each upload overwrites the status, so only the last file's response
                            ' stays visible.
                            lblStatus.Text = response & "-" & fileName
                        End If
                    Next
                Case ShareType.Snippets
                    For Each snndNd As TreeNode In tvLocal.Nodes
                        For Each nd As TreeNode In snndNd.Nodes
                            If nd.Checked Then
                                fileName = nd.Tag.ToString()
                                fileName = fileName.Substring(DatPath.Length + 1)
                                response = mWebCustStatus.AddLibFile(My.Resources.datGUID, My.User.Name, fileName, System.IO.File.ReadAllBytes(nd.Tag.ToString()))
                                lblStatus.Text = response & "-" & fileName
                            End If
                        Next
                    Next
            End Select
            ' Only the last response decides the refresh. "=" is case-insensitive under Option
            ' Compare Text, while StartsWith on the next line is a String method and compares
            ' case-sensitively.
            If response = "OK" Then btnRefresh.PerformClick()
            If response.StartsWith("ERROR") Then mLog.LogError(New Exception(response))
        Catch ex As Exception
            mLog.LogError(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same per-kind preview as tvLocal_AfterSelect, applied to a downloaded file given by its full
    ''' temp path.
    ''' </summary>
    Private Sub UpdatePreview(ByVal filename As String)
        Try
            Select Case mShareType
                Case ShareType.ColorSchemes
                    Scheme.Load(filename)
                Case ShareType.CodeBarSettings
                    tvNavigator.Nodes.Clear()
                    tvNavigator.LoadXML(filename)
                Case ShareType.Snippets
                    rtfSample.BackColor = SystemColors.Window
                    Gutter.BackColor = rtfSample.BackColor
                    rtfSample.LoadFile(filename, System.Windows.Forms.RichTextBoxStreamType.RichText)
                    Gutter.Init(rtfSample.LineCount)
                    Gutter.BuildGutterList(rtfSample, rtfSample.FirstVisibleLine, rtfSample.LastVisibleLine)
            End Select
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Resolves relativePath under baseFolder and throws IOException if the result lands outside
    ''' it. GetFullPath collapses ".." segments, so with base "C:\T" the path "..\x.xml" resolves to
    ''' "C:\x.xml" and is rejected. An empty base falls back to the current directory.
    ''' </summary>
    Private Function CombineWithinFolder(ByVal baseFolder As String, ByVal relativePath As String) As String
        Dim root As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(baseFolder), ".", baseFolder))
        ' The trailing separator stops a sibling such as "C:\TempX\a" from passing the prefix test
        ' for "C:\Temp".
        If Not root.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then root &= System.IO.Path.DirectorySeparatorChar.ToString()
        Dim full As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(root, relativePath))
        ' The comparison ignores case to match Windows path comparison. A rooted relativePath
        ' replaces root in Combine and then fails this test.
        If Not full.StartsWith(root, StringComparison.OrdinalIgnoreCase) Then
            Throw New System.IO.IOException("Path is outside the destination folder: " & relativePath)
        End If
        Return full
    End Function
    ''' <summary>
    ''' Creates any missing parent folders, then writes the bytes. FileMode.Create truncates an
    ''' existing file, so older content is replaced entirely.
    ''' </summary>
    Private Sub WriteBytesToFile(ByVal b() As Byte, ByVal fileName As String)
        Dim folder As String = System.IO.Path.GetDirectoryName(fileName)
        If Not System.IO.Directory.Exists(folder) Then System.IO.Directory.CreateDirectory(folder)
        Using stream As New System.IO.FileStream(fileName, IO.FileMode.Create)
            stream.Write(b, 0, b.Length)
            stream.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Reloads the remote list and, only if that succeeds, the local tree. All three buttons start
    ''' disabled because rebuilding the trees clears every check; AfterCheck turns them back on.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim data As String = ""
        Dim ok As Boolean
        Try
            Cursor = Cursors.WaitCursor
            btnDownload.Enabled = False
            btnUpload.Enabled = False
            btnDelete.Enabled = False
            Select Case mShareType
                Case ShareType.CodeBarSettings, ShareType.ColorSchemes
                    ' The category sent to the server is the enum name, for example
                    ' "ColorSchemes", together with a file pattern for the kind.
                    data = mWebCustStatus.GetFilesList(My.Resources.datGUID, mShareType.ToString, "*.xml")
                Case ShareType.Snippets
                    data = mWebCustStatus.GetFilesList(My.Resources.datGUID, mShareType.ToString, "*.rtf")
            End Select
            ' A reply starting with "ERROR" is shown as-is, and both trees keep their previous
            ' contents.
            If Not data.StartsWith("ERROR") Then
                Select Case mShareType
                    Case ShareType.CodeBarSettings, ShareType.ColorSchemes
                        ok = PopulateRemoteTreeWithFiles(data)
                        If ok Then PopulateLocalTreeWithFiles(mLocalFolder)
                    Case ShareType.Snippets
                        ok = PopulateRemoteTreeWithSnippets(data)
                        If ok Then PopulateLocalTreeWithSnippets()
                End Select
                lblStatus.Text = "OK"
            Else
                lblStatus.Text = data
            End If
        Catch ex As Exception
            lblStatus.Text = ex.Message
            mLog.LogError(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the temp folder and every preview downloaded into it; a failure is logged and the
    ''' form still closes.
    ''' </summary>
    Private Sub frmShareFiles_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If System.IO.Directory.Exists(mTempFolder) Then System.IO.Directory.Delete(mTempFolder, True)
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every checked remote entry on behalf of My.User.Name. Only the last response is
    ''' kept: "OK" triggers a refresh, and anything else, including an empty string when nothing was
    ''' deleted, is shown in lblStatus.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim response As String = ""
        Try
            Cursor = Cursors.WaitCursor
            Select Case mShareType
                Case ShareType.CodeBarSettings, ShareType.ColorSchemes
                    For Each nd As TreeNode In tvRemote.Nodes
                        If nd.Checked Then
                            response = mWebCustStatus.DeleteLibFile(My.Resources.datGUID, My.User.Name, nd.Tag.ToString())
                        End If
                    Next
                Case ShareType.Snippets
                    For Each nd As TreeNode In tvRemote.Nodes
                        For Each subNd As TreeNode In nd.Nodes
                            If subNd.Checked Then
                                response = mWebCustStatus.DeleteLibFile(My.Resources.datGUID, My.User.Name, subNd.Tag.ToString())
                            End If
                        Next
                    Next
            End Select
            If response = "OK" Then
                btnRefresh.PerformClick()
            Else
                lblStatus.Text = response
            End If
        Catch ex As Exception
            lblStatus.Text = ex.Message
            mLog.LogError(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
