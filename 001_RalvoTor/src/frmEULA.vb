' Gates acceptance of the licence agreement: Agree is enabled only while the read box is ticked,
' agreeing saves a persisted setting, and declining ends the whole process.
Option Compare Text
Option Strict On

Friend Class frmEULA
    Private Sub chkHaveRead_CheckedChanged(sender As Object, e As EventArgs) Handles chkHaveRead.CheckedChanged
        btnAgree.Enabled = chkHaveRead.Checked
    End Sub

    Private Sub btnNotAgree_Click(sender As Object, e As EventArgs) Handles btnNotAgree.Click
        End
    End Sub

    Private Sub btnAgree_Click(sender As Object, e As EventArgs) Handles btnAgree.Click
        My.Settings.HaveReadEULA = True
        My.Settings.Save()
        Me.Close()
    End Sub
End Class
