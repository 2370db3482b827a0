Imports RalvoTor
Imports MG_StatusServer

''' <summary>
''' Shared files, log upload, licence activation and the update check, through the program's own
''' forms against the stub server, which the program's service setting is pointed at.
''' </summary>
Public Class OnlineTests
    Implements IDisposable

    Private Shared ReadOnly Store As String = TempFolder()
    Private Shared ReadOnly Server As StatusServer = StartServer()

    Private Shared Function StartServer() As StatusServer
        Dim started As New StatusServer(Store, 0, "9.0.0.0")
        Dim settings As Object = ProgramSettings()
        settings.Item("Discriminator_com_velsavik_www_MG_Status") = started.Url
        Return started
    End Function

    Public Sub New()
        StartAsTheProgram()
        For Each folder In Directory.GetDirectories(Store)
            Directory.Delete(folder, True)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

    Private Shared Function Names(tree As TreeView) As String()
        Return tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    <Fact>
    Public Sub SchemesAreListedDownloadedAndDeletedButNotUploadedUnlicensed()
        Directory.CreateDirectory(Path.Combine(Store, "ColorSchemes"))
        File.Copy(Path.Combine(SchemeFolder, "Sample.xml"), Path.Combine(Store, "ColorSchemes", "Shared.xml"))
        Dim downloaded = Path.Combine(SchemeFolder, "Shared.xml")
        If File.Exists(downloaded) Then File.Delete(downloaded)
        Using dlg As New frmShareFiles(frmShareFiles.ShareType.ColorSchemes)
            dlg.Show()
            dlg.btnRefresh.PerformClick()
            Assert.Equal({"Shared"}, Names(dlg.tvRemote))
            Assert.Contains("Sample", Names(dlg.tvLocal))

            dlg.tvRemote.Nodes(0).Checked = True
            dlg.btnDownload.PerformClick()
            Assert.Equal(File.ReadAllText(Path.Combine(Store, "ColorSchemes", "Shared.xml")), File.ReadAllText(downloaded))
            Assert.Contains("Shared", Names(dlg.tvLocal))

            ' A name from the server that leaves the data folder is not written.
            Dim evil = dlg.tvRemote.Nodes.Add("Evil", "Evil")
            evil.Tag = "..\..\Evil.xml"
            dlg.tvRemote.Nodes("Shared").Checked = False
            evil.Checked = True
            dlg.btnDownload.PerformClick()
            Assert.StartsWith("Path is outside", dlg.lblStatus.Text)

            dlg.tvLocal.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Sample").Checked = True
            Assert.Equal(1, CloseMessageBoxes(Sub() dlg.btnUpload.PerformClick()))
            Assert.False(File.Exists(Path.Combine(Store, "ColorSchemes", "Sample.xml")))

            dlg.btnRefresh.PerformClick()
            dlg.tvRemote.Nodes(0).Checked = True
            dlg.btnDelete.PerformClick()
            Assert.Empty(Directory.GetFiles(Path.Combine(Store, "ColorSchemes")))
            Assert.Empty(dlg.tvRemote.Nodes)
        End Using
    End Sub

    <Fact>
    Public Sub RemoteSnippetsAreGroupedByFolder()
        Directory.CreateDirectory(Path.Combine(Store, "Snippets", "Milling"))
        File.WriteAllText(Path.Combine(Store, "Snippets", "Milling", "Face.rtf"), "{\rtf1 G01 X10}")
        Using dlg As New frmShareFiles(frmShareFiles.ShareType.Snippets)
            dlg.Show()
            dlg.btnRefresh.PerformClick()
            Assert.Equal({"Milling"}, Names(dlg.tvRemote))
            Assert.Equal("Snippets\Milling\Face.rtf", dlg.tvRemote.Nodes(0).Nodes(0).Tag)
        End Using
    End Sub

    <Fact>
    Public Sub ActivationIsRefusedAndTheLevelStaysExpired()
        Using dlg As New LicenseForm
            dlg.Show()
            dlg.txtEmail.Text = "buyer@example.com"
            dlg.txtTransactionID.Text = "TX-1"
            dlg.btnActivate.PerformClick()
            Assert.StartsWith("License rejected. ERROR", dlg.lblStatus.Text)
            Assert.Equal(enumLevel.Editor, LicLevel)
        End Using
    End Sub

    <Fact>
    Public Sub SubmitUploadsTheErrorLog()
        MG_ExceptionLogger.clsLogger.Instance("").LogError(New Exception("submitted"))
        Using dlg As New frmExceptions
            dlg.Show()
            dlg.txtEmail.Text = "user@example.com"
            ' The support mail opens afterwards when this machine has a mail handler; a message says so when not.
            CloseMessageBoxes(Sub() dlg.btnSubmit.PerformClick())
        End Using
        Dim uploaded = Directory.GetFiles(Path.Combine(Store, "Logs")).Single()
        Assert.Contains("submitted", File.ReadAllText(uploaded))
    End Sub

    <Fact>
    Public Sub UpdateCheckReportsTheServersNewerVersion()
        Dim app As New frmApp()
        Try
            app.Show()
            Assert.Equal(1, CloseMessageBoxes(Sub() app.mnuProgramUpdates.PerformClick()))
            Assert.Equal("A new version (9.0.0.0) is available.", app.lblStatus.Text)

            ' At start (in force at the expired level) a newer version is told of; a failed check is only logged.
            Assert.Equal(1, CloseMessageBoxes(Sub() app.CheckForUpdatesAtStart()))
            Dim stopped As New StatusServer(TempFolder(), 0, "9.0.0.0")
            stopped.Dispose()
            ' The program's service proxy; MG_CodeBar has a My.MyProject of the same name.
            Dim service As Object = GetType(frmApp).Assembly.GetType("RalvoTor.My.MyProject").GetProperty("WebServices", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing).MG_Status
            Dim url As String = service.Url
            service.Url = stopped.Url
            Try
                Dim logged = MG_ExceptionLogger.clsLogger.Instance().Exceptions.Count
                Assert.Equal(0, CloseMessageBoxes(Sub() app.CheckForUpdatesAtStart()))
                Assert.Equal(logged + 1, MG_ExceptionLogger.clsLogger.Instance().Exceptions.Count)
            Finally
                service.Url = url
            End Try
        Finally
            app.Close()
            app.Dispose()
        End Try
    End Sub

End Class
