''' <summary>
''' The licence dialog: shows the licence level and activates this machine by the customer's e-mail
''' and purchase transaction id through the licence server.
''' </summary>
Public Class LicenseForm

    ''' <summary>
    ''' Shared, so every dialog instance and LicenseMgr work on one level; until CheckLicense calls
    ''' SetLevel it reads as the expired trial.
    ''' </summary>
    Private Shared mLevel As LicenseMgr.eLicenseLevel = LicenseMgr.eLicenseLevel.eLicExpired
    Private Shared mCustomerEmail As String = ""

    Public Shared ReadOnly Property CustomerEmail As String
        Get
            Return mCustomerEmail
        End Get
    End Property

    Public Shared ReadOnly Property LicenseLevel As LicenseMgr.eLicenseLevel
        Get
            Return mLevel
        End Get
    End Property

    Friend Shared Sub SetLevel(ByVal level As LicenseMgr.eLicenseLevel)
        mLevel = level
    End Sub

    Private Sub LicenseForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtEmail.Text = mCustomerEmail
        ShowLevel()
    End Sub

    Private Sub ShowLevel()
        ' Any level below eLicExpired counts as licensed; the second line shows LicLevel, which
        ' CheckLicense sets to All when licensed and to Editor otherwise.
        lblLevel.Text = If(mLevel < LicenseMgr.eLicenseLevel.eLicExpired, My.Resources.msgLicenseLevel, My.Resources.msgFreeTrialExpired) &
            Environment.NewLine & "License=" & LicLevel.ToString
    End Sub

    ''' <summary>Sends the activation request; the level changes only if the server then confirms it.</summary>
    Private Sub btnActivate_Click(sender As Object, e As EventArgs) Handles btnActivate.Click
        Try
            Cursor = Cursors.WaitCursor
            lblStatus.Text = My.Resources.msgCheckingLicense
            ' Stored in the shared field before the server call, so the e-mail stays filled in
            ' next time even when activation fails.
            mCustomerEmail = txtEmail.Text.Trim()
            Dim answer As String = New UploadWebService.MG_Status().AuthorizeMachineByTxnID(My.Resources.datGUID, Environment.MachineName, mCustomerEmail, txtTransactionID.Text.Trim(), False, "")
            ' The authorise answer only feeds the message; the level comes from CheckLicense
            ' asking the server again, which also updates mLevel.
            If LicenseMgr.CheckLicense(mCustomerEmail) < LicenseMgr.eLicenseLevel.eLicExpired Then
                lblStatus.Text = My.Resources.msgLicenseAccepted
            Else
                lblStatus.Text = My.Resources.msgLicenseRejected & " " & answer
            End If
        Catch ex As Exception
            clsLogger.Instance("").LogError(ex)
            lblStatus.Text = My.Resources.msgLicenseRejected & " " & ex.Message
        Finally
            Cursor = Cursors.Default
            ' Runs after success and after an exception alike, so the label shows mLevel as
            ' CheckLicense last left it.
            ShowLevel()
        End Try
    End Sub

End Class
