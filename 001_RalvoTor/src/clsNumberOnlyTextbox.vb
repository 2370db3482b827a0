''' <summary>
''' Text box that accepts only the digits 0 through 9 and Backspace as keystrokes; any other typed
''' key is replaced with character 0 and marked handled, so it never reaches the text.
''' </summary>
Friend Class clsNumberOnlyTextbox
    Inherits TextBox
    Private Sub clsNumberOnlyTextbox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Integer = AscW(e.KeyChar)
        Select Case KeyAscii
            Case 48 To 57, Keys.Back
        Case Else
            KeyAscii = 0
        End Select
        e.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
End Class
