' Macros for the active document. Application is the macro host: SelText, SelStart,
' SelLength, Text, LineText, LineCount, LineNumber, Fmt, LoadScheme and OpenFile.

Sub UpperCaseSelection()
    Application.SelText = UCase(Application.SelText)
End Sub

Sub InsertComment()
    Application.SelText = "(" & InputBox("Comment:", "Insert Comment") & ")"
End Sub

Sub InsertDateStamp()
    Application.SelText = "(" & Application.Fmt(Now, "yyyy-MM-dd HH:mm") & ")"
End Sub

Sub ShowLineInfo()
    MsgBox("Line " & (Application.LineNumber + 1) & " of " & Application.LineCount & ": " & Application.LineText)
End Sub
