' Lists the logger's recorded exceptions and alerts, shows the text stored with the selected
' entry, and lets the user upload the log and open a support email. The constructor fills the
' list. Load then copies the licence email into the text box, and when that changes the text, the
' TextChanged check re-decides whether submit is enabled. Submitting uploads the log, then opens
' the mail client.
Option Compare Text
Option Strict On

Imports System.Text
Imports System.IO
Imports MG_ExceptionLogger

Friend Class frmExceptions
    Dim mLogger As clsLogger = clsLogger.Instance("")

    Public Sub New()
        InitializeComponent()
        Dim item As ListViewItem

        Try
            For Each logItem As Exception In mLogger.Exceptions
                'show them
                item = lvExceptions.Items.Add(logItem.Message, 0)
                ' The Tag holds what the selection handler shows in txtTrace: the stack trace
                ' here, the alert contents below.
                item.Tag = logItem.StackTrace
                item.ImageKey = "Error"
            Next

            For Each logItem As Alert In mLogger.Alerts
                'show them
                item = lvExceptions.Items.Add(logItem.Name)
                item.Tag = logItem.Contents
                item.ImageKey = "Alert"
            Next
            ' At this point submit depends only on having exceptions. The TextChanged check later
            ' uses different conditions.
            btnSubmit.Enabled = mLogger.Exceptions.Count > 0

        Catch
        End Try
    End Sub
    Private Sub lvExceptions_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvExceptions.ItemSelectionChanged
        Try
            If e.Item.Tag IsNot Nothing Then
                txtTrace.Text = e.Item.Tag.ToString
            Else
                txtTrace.Text = "Empty"
            End If
        Catch ex As Exception
            txtTrace.Text = "Empty"
        End Try

    End Sub

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        Try
            SendLogFile()

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Upload Error")
        End Try
    End Sub

    Private Sub SendLogFile()
        Dim logContents As String
        Dim postData As Byte()
        Dim logFileName As String

        mLogger.UserInfo = My.User.Name & "-" & txtEmail.Text

        Try
            ' Date parts are not zero-padded, so minute 7 gives "_7". The backslash of a domain
            ' user name becomes an underscore.
            logFileName = My.User.Name.Replace("\", "_") & "_" & Date.Now.Year & "_" & Date.Now.Month & "_" & Date.Now.Day & "_" & Date.Now.Hour & "_" & Date.Now.Minute & ".xml"

            logContents = mLogger.ReadLogContents

            postData = System.Text.Encoding.UTF8.GetBytes(logContents)

            ' Any failure while building or uploading the log is ignored, so the email window
            ' still opens.
            My.WebServices.MG_Status.UploadLogFile(My.Resources.datGUID, My.Resources.datProductName, logFileName, postData)

        Catch
        End Try

        'now pop up an email window

        Dim body As String = "Please describe the problem as much as possible in this email."
        ' %0A is a URL-encoded line feed, giving line breaks in the mailto body.
        body = body & "%0A"
        body = body & "%0AAlso include the active document for for testing."
        body = body & "%0A%0A"

        Process.Start("mailto:" & Support_Email & "?subject=MG_SUPPORT:" & My.Application.Info.ProductName & "&body=" & body)

    End Sub

    Private Sub frmExceptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtEmail.Text = LicenseForm.CustomerEmail
    End Sub

    Private Sub txtEmail_TextChanged(sender As Object, e As EventArgs) Handles txtEmail.TextChanged
        ' Needs both an existing log file and an "@" in the email.
        btnSubmit.Enabled = (IO.File.Exists(mLogger.LogFile) AndAlso txtEmail.Text.Contains("@"))
    End Sub
End Class
