' Fills an About dialog from the assembly's metadata when the form loads, and closes it from the
' OK button. The support link's text is both what the user sees and what the click handler
' launches, so the two handlers depend on that text.
Option Compare Text
Friend NotInheritable Class frmAbout
    Private Sub AboutDiscrim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialize dialog
        ' Set the title of the form.
        Dim applicationTitle As String
        ' An empty Title falls back to the assembly name with any extension removed.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
        ' The newline separates the assembly description from the two credit lines appended below.
        Me.TextBoxDescription.Text &= System.Environment.NewLine
        ' The click handler passes this exact text to Process.Start, so it must be something the
        ' shell can open.
        Me.lnkSupport.Text = modGlobals.Support_URL
        Me.TextBoxDescription.Text &= "Scripting provided by Microsoft"
        Me.TextBoxDescription.Text &= System.Environment.NewLine
        Me.TextBoxDescription.Text &= "Text compare provided by WinDiff"

    End Sub 'AboutDiscrim_Load

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub lnkSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSupport.Click
        Try
            ' Any failure to launch is swallowed, and the dialog stays open because Close is
            ' skipped.
            Process.Start(Me.lnkSupport.Text)
            Me.Close()
        Catch
        End Try
    End Sub

End Class 'frmAbout
