' Rewrites the sequence numbers of a program text line by line, using the dialog's settings. The
' dialog loads its fields from settings and saves them back only when closed with OK, but it
' always stores its location and whether the options panel is shown. RenumberText parses the
' fields with fallback values, finds each line's existing number using a pattern from resources
' built around the address, and either replaces that number or inserts a new one at the start of
' the block. A running counter advances after each numbered line.
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>Renumbers the sequence numbers of the selection or the document by the Renumber settings.</summary>
Public Class frmRenumber

    Private Sub frmRenumber_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        txtAddress.Text = My.Settings.RenumberAddress
        txtStart.Text = My.Settings.RenumberStart
        txtIncrement.Text = My.Settings.RenumberIncrement
        txtFormat.Text = My.Settings.RenumberFormat
        chkExistingOnly.Checked = My.Settings.RenumberExistingOnly
        chkExcludeComments.Checked = My.Settings.RenumberExcludeComments
        txtSkip.Text = My.Settings.RenumberSkip
        txtMax.Text = My.Settings.RenumberMax
        txtRestart.Text = My.Settings.RenumberRestart
        txtJumpVal.Text = My.Settings.RenumberJumpVal
        ShowOptions(My.Settings.RenumberOptionsVisible)
        If My.Settings.RenumberLocation.IsEmpty AndAlso Owner IsNot Nothing Then
            Location = New Point(Owner.Left + (Owner.Width - Width) \ 2, Owner.Top + (Owner.Height - Height) \ 2)
        Else
            Location = My.Settings.RenumberLocation
        End If
    End Sub

    Private Sub frmRenumber_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.RenumberLocation = Location
        My.Settings.RenumberOptionsVisible = pnlOptions.Visible
        ' Location and panel visibility are stored on every close; the fields below are stored
        ' only when the dialog returns OK.
        If DialogResult <> DialogResult.OK Then Exit Sub
        My.Settings.RenumberAddress = txtAddress.Text
        My.Settings.RenumberStart = txtStart.Text
        My.Settings.RenumberIncrement = txtIncrement.Text
        My.Settings.RenumberFormat = txtFormat.Text
        My.Settings.RenumberExistingOnly = chkExistingOnly.Checked
        My.Settings.RenumberExcludeComments = chkExcludeComments.Checked
        My.Settings.RenumberSkip = txtSkip.Text
        My.Settings.RenumberMax = txtMax.Text
        My.Settings.RenumberRestart = txtRestart.Text
        My.Settings.RenumberJumpVal = txtJumpVal.Text
    End Sub

    Private Sub btnOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOptions.Click
        ShowOptions(Not pnlOptions.Visible)
    End Sub

    Private Sub ShowOptions(ByVal visible As Boolean)
        pnlOptions.Visible = visible
        ' Height is cut to the panel's top to hide it or extended to its bottom to show it, and
        ' the width stays the same.
        ClientSize = New Size(ClientSize.Width, If(visible, pnlOptions.Bottom, pnlOptions.Top))
    End Sub

    ''' <summary>
    ''' Returns otherwise for empty or unparsable text, which supplies the defaults used in
    ''' RenumberText.
    ''' </summary>
    Private Shared Function Number(ByVal text As String, ByVal otherwise As Double) As Double
        Dim value As Double
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, value) Then Return value
        Return otherwise
    End Function

    ''' <summary>
    ''' Numbers each block from Start by Increment in Format. Blank lines, tape marks (%) and lines
    ''' starting with the skip character are left alone, and make the numbering jump by the jump
    ''' value; past Max it restarts at the restart value (Start when empty). With existing-only
    ''' set, blocks without a number are left alone.
    ''' </summary>
    Public Function RenumberText(ByVal text As String) As String
        Dim address As String = txtAddress.Text.Trim().ToUpper()
        Dim start As Double = Number(txtStart.Text, 0)
        Dim increment As Double = Number(txtIncrement.Text, 1)
        ' Without a max the counter never wraps, and without a restart value it wraps back to
        ' start.
        Dim max As Double = Number(txtMax.Text, Double.MaxValue)
        Dim restart As Double = Number(txtRestart.Text, start)
        Dim jump As Double = Number(txtJumpVal.Text, 0)
        Dim skip As String = txtSkip.Text.Trim()
        ' The "N" placeholder in the resource pattern is replaced by the escaped address, so any
        ' regex characters in the address match literally.
        Dim seqNumber As New Regex(My.Resources.datRegExSeqNumberMatch.Replace("N", Regex.Escape(address)), RegexOptions.IgnoreCase)
        Dim value As Double = start
        ' Splitting on LF leaves any CR at the end of each line, and joining with LF restores the
        ' original line endings.
        Dim lines As String() = text.Split(ControlChars.Lf)
        For i As Integer = 0 To lines.Length - 1
            Dim block As String = lines(i).TrimStart()
            If block.Trim().Length = 0 OrElse block.StartsWith("%") OrElse (skip.Length > 0 AndAlso block.StartsWith(skip)) Then
                ' Skipped lines keep their text but still advance the counter by the jump value,
                ' which is 0 unless set.
                value += jump
                Continue For
            End If
            ' A line that starts with a comment is skipped without using up a number.
            If chkExcludeComments.Checked AndAlso block.StartsWith("(") Then Continue For
            ' Comments are blanked in the copy that is searched, so a number inside one is not taken.
            Dim searched As String = If(chkExcludeComments.Checked, Regex.Replace(lines(i), "\([^)]*\)?", Function(m) New String(" "c, m.Length)), lines(i))
            ' Comments are blanked with the same number of spaces, so match positions stay valid
            ' in the original line.
            Dim found As Match = seqNumber.Match(searched)
            Dim newNumber As String = address & value.ToString(txtFormat.Text, CultureInfo.InvariantCulture)
            If found.Success Then
                ' Only the matched span is replaced, so the text before and after the old number
                ' is kept.
                lines(i) = lines(i).Substring(0, found.Index) & newNumber & lines(i).Substring(found.Index + found.Length)
            ElseIf chkExistingOnly.Checked Then
                ' With existing-only set, a block without a number is left unchanged and does not
                ' use up a number.
                Continue For
            Else
                ' The new number is placed after the leading whitespace and before the block,
                ' followed by one space.
                lines(i) = lines(i).Substring(0, lines(i).Length - block.Length) & newNumber & " " & block
            End If
            value += increment
            ' Example: with start 10, increment 10 and max 30, lines get 10, 20 and 30; the
            ' counter then reaches 40, which exceeds max, so the next line gets the restart value.
            If value > max Then value = restart
        Next
        Return String.Join(ControlChars.Lf, lines)
    End Function

End Class
