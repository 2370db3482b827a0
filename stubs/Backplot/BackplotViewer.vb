' PLAIN STAND-IN for the program's tool-path viewer (a 3D renderer that is not rebuilt). It is a tool
' window that parses the code with BackplotParser and draws its moves in XY, scaled to fit: rapid
' moves dashed, the lines set by SetSelection in the highlight colour. A click selects the nearest
' move's line through OnSelect.
Imports DiscrimSDK

Public Class BackplotViewer
    Inherits Form
    Implements IDiscrimViewer

    Public Event OnSelect As IDiscrimViewer.OnSelectEventHandler Implements IDiscrimViewer.OnSelect
    Public Event OnParseError As IDiscrimViewer.OnParseErrorEventHandler Implements IDiscrimViewer.OnParseError

    Private mMoves As New List(Of BackplotParser.Move)
    Private mFileName As String = ""
    Private mSelStart, mSelEnd As Integer
    Private mPitch, mRoll, mYaw As Single

    Public Sub New()
        Text = "Backplot"
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        ShowInTaskbar = False
        BackColor = Color.Black
        DoubleBuffered = True
        Size = New Size(320, 260)
    End Sub

    ''' <summary>Parses and shows the code; errors are reported through OnParseError.</summary>
    Public Sub Plot(ByVal parser As BackplotParser, ByVal code As String, ByVal fileName As String)
        mFileName = fileName
        Try
            parser.Parse(code, fileName)
            mMoves = New List(Of BackplotParser.Move)(parser.Moves)
        Catch ex As Exception
            mMoves.Clear()
            RaiseEvent OnParseError(0, 0)
        End Try
        Invalidate()
    End Sub

    Public ReadOnly Property Moves As List(Of BackplotParser.Move)
        Get
            Return mMoves
        End Get
    End Property

    ''' <summary>Draws the moves of these lines (1-based, inclusive) in the highlight colour.</summary>
    Public Sub SetSelection(ByVal lineStart As Integer, ByVal lineEnd As Integer)
        mSelStart = lineStart
        mSelEnd = lineEnd
        Invalidate()
    End Sub

    Public Sub SetViewOrientation(ByVal pitch As Single, ByVal roll As Single, ByVal yaw As Single) Implements IDiscrimViewer.SetViewOrientation
        mPitch = pitch : mRoll = roll : mYaw = yaw
    End Sub

    Public Sub GetViewOrientation(ByRef pitch As Single, ByRef roll As Single, ByRef yaw As Single) Implements IDiscrimViewer.GetViewOrientation
        pitch = mPitch : roll = mRoll : yaw = mYaw
    End Sub

    ''' <summary>The scale and offset that fit all moves into the client area.</summary>
    Private Function Fit(ByRef scale As Single, ByRef origin As PointF) As Boolean
        If mMoves.Count = 0 Then Return False
        Dim pts = mMoves.SelectMany(Function(m) {m.FromPoint, m.ToPoint}).ToList()
        Dim minX = pts.Min(Function(p) p.X), maxX = pts.Max(Function(p) p.X)
        Dim minY = pts.Min(Function(p) p.Y), maxY = pts.Max(Function(p) p.Y)
        scale = Math.Min((ClientSize.Width - 20) / Math.Max(maxX - minX, 0.001F), (ClientSize.Height - 20) / Math.Max(maxY - minY, 0.001F))
        origin = New PointF(10 - minX * scale, ClientSize.Height - 10 + minY * scale)
        Return True
    End Function

    Private Function ToScreen(ByVal p As PointF, ByVal scale As Single, ByVal origin As PointF) As PointF
        Return New PointF(origin.X + p.X * scale, origin.Y - p.Y * scale)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim scale As Single, origin As PointF
        If Not Fit(scale, origin) Then Exit Sub
        Using feed As New Pen(Color.Lime), rapid As New Pen(Color.Yellow) With {.DashStyle = Drawing2D.DashStyle.Dash}, selected As New Pen(Color.Red, 2)
            For Each m As BackplotParser.Move In mMoves
                Dim p As Pen = If(m.Line >= mSelStart AndAlso m.Line <= mSelEnd AndAlso mSelEnd > 0, selected, If(m.Rapid, rapid, feed))
                e.Graphics.DrawLine(p, ToScreen(m.FromPoint, scale, origin), ToScreen(m.ToPoint, scale, origin))
            Next
        End Using
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim scale As Single, origin As PointF
        If Not Fit(scale, origin) Then Exit Sub
        Dim nearest = mMoves.OrderBy(Function(m)
                                         Dim p = ToScreen(m.ToPoint, scale, origin)
                                         Return (p.X - e.X) ^ 2 + (p.Y - e.Y) ^ 2
                                     End Function).First()
        RaiseEvent OnSelect(nearest.Line, mFileName)
    End Sub

End Class
