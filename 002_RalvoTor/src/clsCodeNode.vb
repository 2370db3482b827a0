''' <summary>
''' A navigator node built from a template match: MatchPos is its absolute start in the document,
''' MatchLength the length of the match.
''' </summary>
Public Class clsCodeNode
    Inherits TreeNode

    Public Property MatchPos As Integer
    Public Property MatchLength As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal text As String)
        MyBase.New(text)
    End Sub

End Class
