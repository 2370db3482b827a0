' Edits the numbers in a program text that follow a chosen address letter: each one is added to,
' subtracted from, multiplied or divided by a value, optionally only when it lies within lower and
' upper limits. InputError checks the inputs and stores the parsed value and limits in the form's
' fields. OperateText and its per-match handler OperateWord then read those fields, so InputError
' must succeed before OperateText is called. Named operations are kept as pipe-joined strings in
' the settings list and are loaded back into the fields when picked from the name box.
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Adds, subtracts, multiplies or divides one address's values by a value, optionally only the
''' values within lower and upper limits. Operations are saved by name in OperationsList as
''' "name|address|operator|value|limits|lower|upper".
''' </summary>
Public Class frmOperate

    ''' <summary>
    ''' Parsed operand and limits, written by InputError and read by OperateWord; they keep their
    ''' previous values until InputError runs again.
    ''' </summary>
    Private mValue, mLower, mUpper As Double

    Private Sub frmOperate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The settings list is empty on first run, so it is created before it is read or appended
        ' to.
        If My.Settings.OperationsList Is Nothing Then My.Settings.OperationsList = New Specialized.StringCollection
        For Each item As String In My.Settings.OperationsList
            ' Only the name field, the first pipe-separated part, is shown in the combo box.
            cboName.Items.Add(item.Split("|"c)(0))
        Next
        txtAddress.Text = "X"
        cboOperator.SelectedIndex = 0
        lblResult.Text = My.Resources.msgOperateReady
        ' The dialog is centred over its owner when no location has been saved yet.
        If My.Settings.OperateLocation.IsEmpty AndAlso Owner IsNot Nothing Then
            Location = New Point(Owner.Left + (Owner.Width - Width) \ 2, Owner.Top + (Owner.Height - Height) \ 2)
        Else
            Location = My.Settings.OperateLocation
        End If
    End Sub

    Private Sub frmOperate_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.OperateLocation = Location
    End Sub

    ''' <summary>
    ''' Linear search for the entry whose name field equals name exactly, including case; returns -1
    ''' when there is none.
    ''' </summary>
    Private Function SavedOperation(ByVal name As String) As Integer
        For i As Integer = 0 To My.Settings.OperationsList.Count - 1
            If My.Settings.OperationsList(i).Split("|"c)(0) = name Then Return i
        Next
        Return -1
    End Function

    Private Sub cboName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboName.SelectedIndexChanged
        Dim index As Integer = SavedOperation(cboName.Text)
        ' Typed text that matches no saved name leaves the fields as they are.
        If index < 0 Then Exit Sub
        Dim parts As String() = My.Settings.OperationsList(index).Split("|"c)
        txtAddress.Text = parts(1)
        cboOperator.SelectedItem = parts(2)
        txtValue.Text = parts(3)
        ' The limits flag was stored with Boolean.ToString, so "True" or "False" converts back
        ' here.
        chkLimits.Checked = CBool(parts(4))
        txtLower.Text = parts(5)
        txtUpper.Text = parts(6)
    End Sub

    Private Sub btnSaveOperation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveOperation.Click
        ' The pipe is removed from the name because it separates the fields of the saved string.
        Dim name As String = cboName.Text.Trim().Replace("|", "")
        If name.Length = 0 Then Exit Sub
        Dim item As String = String.Join("|", {name, txtAddress.Text, cboOperator.Text, txtValue.Text, chkLimits.Checked.ToString(), txtLower.Text, txtUpper.Text})
        Dim index As Integer = SavedOperation(name)
        If index >= 0 Then
            ' An existing name is overwritten only after the user confirms, and the combo box
            ' already lists it, so it is not added again.
            If MessageBox.Show(String.Format(My.Resources.msgOperateItemExists, name), Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            My.Settings.OperationsList(index) = item
        Else
            My.Settings.OperationsList.Add(item)
            cboName.Items.Add(name)
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim message As String = InputError()
        If message.Length > 0 Then
            MessageBox.Show(message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Invariant culture with Float style means "1.5" and "-2e3" parse the same under any locale,
    ''' and a comma is never taken as a decimal separator.
    ''' </summary>
    Private Shared Function Parse(ByVal text As String, ByRef value As Double) As Boolean
        Return Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, value)
    End Function

    ''' <summary>The message for the first wrong input, or an empty string.</summary>
    Public Function InputError() As String
        If txtAddress.Text.Trim().Length = 0 OrElse Not Parse(txtValue.Text, mValue) Then Return My.Resources.ErrorParsingValues
        If cboOperator.Text = "/" AndAlso mValue = 0 Then Return My.Resources.msgOperateZeroDevision
        If chkLimits.Checked Then
            If Not Parse(txtLower.Text, mLower) OrElse Not Parse(txtUpper.Text, mUpper) Then Return My.Resources.ErrorParsingValues
            If mUpper <= mLower Then Return My.Resources.UpperLimitMustBeGreaterThanLowerLimit
            ' Rejects a range that crosses zero: lower -5 and upper 5 give signs -1 and 1, whose
            ' product is -1. A limit of exactly zero has sign 0 and passes.
            If Math.Sign(mLower) * Math.Sign(mUpper) < 0 Then Return My.Resources.FilterRangeError
        End If
        Return ""
    End Function

    ''' <summary>Applies the operation to each value of the address outside comments; call InputError first.</summary>
    Public Function OperateText(ByVal text As String) As String
        ' The first alternative matches a parenthesized comment, running to the end of the text if
        ' it is unclosed, so comments are consumed and later returned unchanged. The second
        ' matches the address, when no letter comes before it, followed by a signed decimal in
        ' group 1.
        Dim word As String = "\([^)]*\)?|(?<![A-Z])" & Regex.Escape(txtAddress.Text.Trim()) & "([-+]?(\d+\.?\d*|\.\d+))"
        Return Regex.Replace(text, word, AddressOf OperateWord, RegexOptions.IgnoreCase)
    End Function

    Private Function OperateWord(ByVal m As Match) As String
        ' Comment matches have no group 1.
        If Not m.Groups(1).Success Then Return m.Value
        Dim value As Double = Double.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture)
        ' Values outside the limits are returned unchanged; both limits are inclusive.
        If chkLimits.Checked AndAlso (value < mLower OrElse value > mUpper) Then Return m.Value
        Select Case cboOperator.Text
            Case "+" : value += mValue
            Case "-" : value -= mValue
            Case "*" : value *= mValue
            Case "/" : value /= mValue
        End Select
        ' Example with "+" and 2: "X10.5" becomes "12.5", and "X10." becomes "12", which the next
        ' line turns into "12."; results are rounded to four decimals.
        Dim result As String = value.ToString("0.####", CultureInfo.InvariantCulture)
        If m.Groups(1).Value.Contains(".") AndAlso Not result.Contains(".") Then result &= "."
        ' The address is kept as written, in its original case, and only the number is replaced.
        Return m.Value.Substring(0, m.Groups(1).Index - m.Index) & result
    End Function

End Class
