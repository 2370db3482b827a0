Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The program's start: the folders first, then the licence check and, until it is agreed,
    ''' the licence agreement; then the main window.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Function OnInitialize(ByVal commandLineArgs As Global.System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            InitPaths()
            LicenseMgr.CheckLicense(LicenseForm.CustomerEmail)
            If Not My.Settings.HaveReadEULA Then
                Using eula As New Global.RalvoTor.frmEULA
                    eula.ShowDialog()
                End Using
                ' Closed without agreeing, the program ends as "I Do NOT Agree" ends it.
                If Not My.Settings.HaveReadEULA Then Return False
            End If
            Return MyBase.OnInitialize(commandLineArgs)
        End Function

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RalvoTor.My.Forms.frmApp
            AddHandler Me.MainForm.Shown, Sub() Global.RalvoTor.My.Forms.frmApp.CheckForUpdatesAtStart()
        End Sub
    End Class

End Namespace
