''' <summary>A bookmarked line of a document; the editor makes them, the CodeBar lists them.</summary>
Public Class clsBookmark
    Public Property Name As String
    ''' <summary>1-based line number.</summary>
    Public Property Linenumber As Integer
    Public Property StartIndex As Integer
    Public Property EndIndex As Integer
End Class
