Imports DiscrimSDK.DiscrimConstants

Public Class MyPlugIn
    Inherits DiscrimPlugIn

    Private mainForm As MyForm

    Private Sub MyPlugIn_Initialize(ByVal App As IDiscrimApp) Handles Me.Initialize

        'This Sub is executed (once) when the host application starts

        MyPlugInCode.Discrim = App
        Me.ShortcutKey = Shortcut.F12

    End Sub

    Private Sub MyPlugIn_OnClick(ByVal name As String) Handles Me.OnClick

        ' Read on each click, so the form works on the document active when the plug-in was
        ' opened.
        MyPlugInCode.DiscrimDoc = MyPlugInCode.Discrim.Document
        ' Each click makes a new form, and only the newest one is kept for Terminate to close.
        mainForm = New MyForm
        mainForm.Show()

    End Sub

    Private Sub MyPlugIn_Terminate() Handles Me.Terminate

        'This Sub is executed (once) when the host application is closed

        If mainForm IsNot Nothing Then
            mainForm.Close()
        End If

    End Sub

End Class
