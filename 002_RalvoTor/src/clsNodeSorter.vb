''' <summary>
''' Orders sibling nodes by their start position (the first number of the "position,length" Tag);
''' at the same start the longer match comes first.
''' </summary>
Public Class clsNodeSorter
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a() As Integer = PosAndLength(CType(x, TreeNode))
        Dim b() As Integer = PosAndLength(CType(y, TreeNode))
        If a(0) <> b(0) Then Return a(0).CompareTo(b(0))
        Return b(1).CompareTo(a(1))
    End Function

    Private Shared Function PosAndLength(ByVal nd As TreeNode) As Integer()
        If nd.Tag Is Nothing Then Return New Integer() {Integer.MaxValue, 0}
        Return Array.ConvertAll(nd.Tag.ToString.Split(","c), Function(s) Integer.Parse(s, Globalization.NumberFormatInfo.InvariantInfo))
    End Function

End Class
