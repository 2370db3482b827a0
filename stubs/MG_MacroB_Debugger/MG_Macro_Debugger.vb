' PLAIN STAND-IN for the Macro B (custom macro G-code) interpreter and debugger that the CodeBar's
' Macro B tab hosts. The real engine would outgrow all its callers, so it is not rebuilt: this
' control only has every member and event MG_CodeBar uses. It lists the appended programs and their
' blocks (one per non-empty line) in a tree, raises OnRefreshClick from its refresh button and
' OnParserNodeSelect when a block is picked. It evaluates nothing: its output is always empty.
Imports System.IO

''' <summary>How evaluated code is emitted; the stand-in emits nothing.</summary>
Public Enum EmitMethod As Integer
    Sequential = 0
    Block = 1
End Enum

''' <summary>The kind of a parse tree node.</summary>
Public Enum NodeType As Integer
    Program = 0
    Block = 1
End Enum

''' <summary>An evaluation error with the span of the source it concerns.</summary>
Public Class EvalException
    Inherits Exception

    Public ReadOnly startPos As Integer
    Public ReadOnly length As Integer

    Public Sub New(ByVal message As String, ByVal startPos As Integer, ByVal length As Integer)
        MyBase.New(message)
        Me.startPos = startPos
        Me.length = length
    End Sub
End Class

Public Class MG_Macro_Debugger
    Inherits UserControl

    Public Event OnEmit(ByVal gcode As String, ByVal method As EmitMethod)
    Public Event OnEvalBreak(ByVal sender As Object, ByVal filename As String)
    Public Event OnEvalComplete(ByVal sender As Object, ByVal success As Boolean)
    Public Event OnExternalSubLoaded(ByVal sender As Object, ByVal filename As String)
    Public Event OnParserError(ByVal sender As Object, ByVal filename As String, ByVal msg As String, ByVal selStart As Integer, ByVal selLength As Integer)
    Public Event OnRefreshClick(ByVal sender As Object)
    Public Event OnParserNodeSelect(ByVal sender As Object, ByVal filename As String, ByVal parserNodeType As NodeType, ByVal startPos As Integer, ByVal spanLength As Integer, ByVal nodeTextLength As Integer)
    Public Event OnPropertyGridVarSelect(ByVal sender As System.Object, ByVal varName As String)
    Public Event OnEvalError(ByVal sender As System.Object, ByVal filename As String, ByVal ex As EvalException)

    Private WithEvents tvParse As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}
    Private WithEvents btnRefresh As New Button With {.Text = "Refresh", .Dock = DockStyle.Top}
    Private ReadOnly mImages As New ImageList
    Private mSelecting As Boolean

    Public Property ConfigurationFolder As String
    Public Property ImagesFolder As String
    Public Property EmitComments As Boolean
    Public Property EmitSequenceNumbers As Boolean
    Public Property MaxStackDepth As Integer = 1024
    Public Property NumberFormat As String = "##0.0####"
    Public Property ShowAddresses As Boolean
    Public Property ShowSequenceNumbers As Boolean
    Public Property ShowSystem As Boolean

    Public Sub New()
        tvParse.ImageList = mImages
        Controls.Add(tvParse)
        Controls.Add(btnRefresh)
    End Sub

    Public ReadOnly Property SequentialBlockOutputLength As Integer
        Get
            Return 0
        End Get
    End Property

    Public Function GetOutputLength(ByVal method As EmitMethod) As Integer
        Return 0
    End Function

    Public Function GetOutput(ByVal method As EmitMethod) As String
        Return ""
    End Function

    ''' <summary>Loads the tree's images from the folder, keyed by file name without extension.</summary>
    Public Sub LoadImageList(ByVal folder As String, ByVal pattern As String)
        If Not Directory.Exists(folder) Then Exit Sub
        For Each f As String In Directory.GetFiles(folder, pattern)
            mImages.Images.Add(Path.GetFileNameWithoutExtension(f), Image.FromFile(Path.GetFullPath(f)))
        Next
    End Sub

    Public Sub ClearParseTree()
        tvParse.Nodes.Clear()
    End Sub

    Public Sub InitWithSystemFiles()
        ClearParseTree()
    End Sub

    ''' <summary>Adds the program under the tree's root with one node per non-empty line.</summary>
    Public Sub AppendProgToParseTreeRoot(ByVal macroText As String, ByVal fileName As String)
        Dim prog As TreeNode = tvParse.Nodes.Add(Path.GetFileName(fileName))
        prog.Tag = New Object() {fileName, NodeType.Program, 0, macroText.Length}
        prog.ImageKey = NodeType.Program.ToString()
        Dim pos As Integer = 0
        For Each line As String In macroText.Split(ControlChars.Lf)
            If line.Trim().Length > 0 Then
                Dim blk As TreeNode = prog.Nodes.Add(line.TrimEnd(ControlChars.Cr))
                blk.Tag = New Object() {fileName, NodeType.Block, pos, line.TrimEnd(ControlChars.Cr).Length}
                blk.ImageKey = NodeType.Block.ToString()
            End If
            pos += line.Length + 1
        Next
        prog.Expand()
    End Sub

    ''' <summary>Selects the block of that file which holds the character position.</summary>
    Public Sub SetSelectedParserNode(ByVal selStart As Integer, ByVal fileName As String)
        For Each prog As TreeNode In tvParse.Nodes
            If String.Equals(CStr(prog.Tag(0)), fileName, StringComparison.OrdinalIgnoreCase) Then
                For Each blk As TreeNode In prog.Nodes
                    If selStart >= CInt(blk.Tag(2)) AndAlso selStart <= CInt(blk.Tag(2)) + CInt(blk.Tag(3)) Then
                        mSelecting = True
                        tvParse.SelectedNode = blk
                        mSelecting = False
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>Nothing is emitted, so no output position maps to a node.</summary>
    Public Sub SelectNodeByOutputPos(ByVal pos As Integer)
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RaiseEvent OnRefreshClick(Me)
    End Sub

    Private Sub tvParse_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvParse.AfterSelect
        If mSelecting OrElse e.Node.Tag Is Nothing Then Exit Sub
        Dim info() As Object = CType(e.Node.Tag, Object())
        RaiseEvent OnParserNodeSelect(Me, CStr(info(0)), CType(info(1), NodeType), CInt(info(2)), CInt(info(3)), e.Node.Text.Length)
    End Sub

End Class
