''' <summary>
''' Holds an alert's name and contents, both set together by the constructor.
''' </summary>
Public Structure Alert
    Public Name As String
    Public Contents As String

    Public Sub New(ByVal alertname As String, ByVal alertcontents As String)
        Name = alertname
        Contents = alertcontents
    End Sub
End Structure
