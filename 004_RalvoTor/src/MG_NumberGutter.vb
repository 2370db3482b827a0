Imports System.Drawing.Drawing2D
Public Class MG_NumberGutter
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' GDI+ drawing members
    ''' </summary>
    Private mDrawFormat As StringFormat
    Private mLineNumberPadding As String
    ''' <summary>
    ''' Size of width of a line number with current padding.
    ''' </summary>
    Private mLineNumbersSize As SizeF
    ''' <summary>
    ''' Brush used for Gutter Line Numbers.
    ''' </summary>
    Private mGutterBrush As SolidBrush
    ''' <summary>
    ''' Brush used for Bookmarked line numbers.
    ''' </summary>
    Private mBookmarkBrush As SolidBrush
    ''' <summary>
    ''' Pen used for the Gutter.
    ''' </summary>
    Private mGutterPen As Pen
    ''' <summary>
    ''' Base rectangle used for calculations and drawing the Gutter line numbers.
    ''' </summary>
    Private mLineRectangle As RectangleF
    Private mGutterSurface As Graphics
    ''' <summary>
    ''' The control's own surface, that the buffer renders to.
    ''' </summary>
    Private mTargetSurface As Graphics
    ''' <summary>
    ''' Used to create a graphics buffer for draw performance.
    ''' </summary>
    Private mContext As BufferedGraphicsContext
    ''' <summary>
    ''' Graphics buffer used for all rendering.
    ''' </summary>
    Private mGfxBuff As BufferedGraphics

    Private mScrollShift As Long
    ''' <summary>
    ''' Set of line numbers that are bookmarked.
    ''' </summary>
    Private mBookmarks As List(Of Integer)
    ''' <summary>
    ''' Reuseable list of Lines to paint
    ''' </summary>
    Private mLinesToDraw As List(Of LineToDraw)
    ''' <summary>
    ''' Internal parameter
    ''' </summary>
    Private mIsOptimized As Boolean
    ''' <summary>
    ''' Color of bookmark entries.
    ''' </summary>
    Private mBookmarkColor As Color
    ''' <summary>
    ''' Last visible line used for populated the mLinesToDraw list.
    ''' Set by the owning control.
    ''' </summary>
    Private mLastVisibleLine As Integer
    ''' <summary>
    ''' Line buffer used by the Gutter.
    ''' </summary>
    Private mLineListBuffer As Integer
    ''' <summary>
    ''' Set by the owning control.
    ''' </summary>
    Private mFirstVisibleLine As Integer
    ''' <summary>
    ''' Total number of lines in the owning document.
    ''' </summary>
    Private mLinecount As Long
    ''' <summary>
    ''' Set this to prevent the gutter from updating until you wish it to. (only stops repainting, not mods.)
    ''' </summary>
    Private mPreventUpdate As Boolean
    ''' <summary>
    ''' Internal Structure containing Information about a line to draw in the Gutter.
    ''' </summary>
    Private Structure LineToDraw
        Dim ln As Long
        Dim bookmark As Boolean
        Dim rect As RectangleF
    End Structure

    ''' <summary>
    ''' This returns the live list. Edits show after the next BuildGutterList.
    ''' </summary>
    Public ReadOnly Property Bookmarks As List(Of Integer)
        Get
            Return mBookmarks
        End Get
    End Property

    <System.ComponentModel.Category("General"), System.ComponentModel.Description("Set TRUE if all text is the same font size.")> _
    Public Property IsOptimized As Boolean
        Get
            Return mIsOptimized
        End Get
        Set(value As Boolean)
            mIsOptimized = value
        End Set
    End Property

    Public Property BookmarkColor As Color
        Get
            Return mBookmarkColor
        End Get
        Set(value As Color)
            mBookmarkColor = value
        End Set
    End Property
    ''' <summary>
    ''' The last visible string line.
    ''' </summary>
    ''' <value>0 based line index.</value>
    ''' <returns>0 based line index.</returns>
    Public Property LastVisibleLine As Integer
        Get
            Return mLastVisibleLine
        End Get
        Set(value As Integer)
            mLastVisibleLine = value
        End Set
    End Property
    ''' <summary>
    ''' The number of lines outside the visible lines to place in the GutterLinesList.
    ''' </summary>
    <System.ComponentModel.DefaultValue(1000)> _
    Public Property LineListBuffer As Integer
        Get
            Return mLineListBuffer
        End Get
        Set(ByVal value As Integer)
            mLineListBuffer = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property FirstVisibleLine As Integer
        Get
            Return mFirstVisibleLine
        End Get
        Set(ByVal value As Integer)
            mFirstVisibleLine = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property LineCount As Long
        Get
            Return mLinecount
        End Get
        Set(ByVal value As Long)
            mLinecount = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
       Public Property PreventUpdate As Boolean
        Get
            Return mPreventUpdate
        End Get
        Set(value As Boolean)
            mPreventUpdate = value
        End Set
    End Property


    Public Sub New()
        InitializeComponent()
        mDrawFormat = New StringFormat()
        mGutterPen = New Pen(ForeColor)
        mGutterBrush = New SolidBrush(ForeColor)
        mBookmarks = New List(Of Integer)
        mLinesToDraw = New List(Of LineToDraw)
        mLineListBuffer = 1000
    End Sub

    Public Sub Init(Optional lnCt As Long = -1)
        ' Any exception is swallowed. BuildGutterList detects a failed Init only by mGutterSurface
        ' still being Nothing.
        Try
            If lnCt > 0 Then LineCount = lnCt
            mDrawFormat.Alignment = StringAlignment.Center
            mDrawFormat.LineAlignment = StringAlignment.Center
            mDrawFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap
            mGutterPen.DashStyle = DashStyle.Dot

            ' The brush is recreated here, so a new BookmarkColor shows only after the next Init.
            If mBookmarkBrush IsNot Nothing Then mBookmarkBrush.Dispose()
            mBookmarkBrush = New SolidBrush(BookmarkColor)


            ' The control's own BufferedGraphics does the double-buffering, so the built-in one is
            ' off. Together with the empty OnPaintBackground this avoids flicker from erasing.
            SetStyle(ControlStyles.OptimizedDoubleBuffer, False)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            SetStyle(ControlStyles.UserPaint, True)
            mContext = BufferedGraphicsManager.Current
            Me.Text = "0000"
            SetRenderContext()
        Catch
            'Do nothing here.
        End Try
    End Sub


    ''' <summary>
    ''' Recreates the render context based on changes in the layout of this control.
    ''' </summary>
    Private Sub SetRenderContext()
        ' The buffer size is fixed at allocation, so the old buffer and its surfaces are released
        ' before a new one is sized to the control.
        If mGfxBuff IsNot Nothing Then
            mGutterSurface.Dispose()
            mGutterSurface = Nothing
            mGfxBuff.Dispose()
            mGfxBuff = Nothing
            mTargetSurface.Dispose()
        End If
        Using g As Graphics = Graphics.FromHwnd(Me.Handle)
            mLineNumbersSize = g.MeasureString(Text, Font) : mLineNumbersSize.Width += 2
        End Using
        ' With nothing measured or no client area, no buffer is allocated and every draw call
        ' exits early.
        If mLineNumbersSize.Width = 0 Then Exit Sub
        If Width = 0 Or Height = 0 Then Exit Sub
        ' Width follows the measured sample. If "0000" measures 30 px, the 2 px added above gives
        ' 32 and the control becomes 36 px wide.
        Width = CInt(mLineNumbersSize.Width + 4)
        ' A new width raises Resize, whose Init has already allocated the buffer at this size.
        If mGfxBuff IsNot Nothing Then Exit Sub
        mLineRectangle.Width = Width
        With mContext
            ' The context serves the allocation from its own buffer only while the request fits
            ' MaximumBuffer, so it is kept one pixel larger than the control.
            .MaximumBuffer = New Size(Width + 1, Height + 1)
            mTargetSurface = CreateGraphics()
            mGfxBuff = .Allocate(mTargetSurface, New Rectangle(0, 0, Width, Height))
            mGutterSurface = mGfxBuff.Graphics
        End With
    End Sub


    Private Sub MG_Gutter_Control_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If mGfxBuff IsNot Nothing Then
            mGfxBuff.Render()
        End If
    End Sub

    Public Sub Scroll(v As Long)
        DrawGutterList(v)
    End Sub

    Private Sub DrawGutterList(offset As Long)
        Dim lineRect As RectangleF
        If mPreventUpdate Then Exit Sub
        If mGutterSurface Is Nothing Then Exit Sub
        ' Offsets accumulate until BuildGutterList resets them. Scroll(20) then Scroll(10) draws
        ' every stored rectangle 30 px higher.
        mScrollShift -= offset
        lineRect.X = 0
        lineRect.Width = Width
        mGutterSurface.Clear(BackColor)

        ' If a number is at least three lines tall it cannot fit, so an X is drawn across the
        ' gutter instead.
        If mLineNumbersSize.Height < FontHeight * 3 Then
            For Each lnRect In mLinesToDraw
                lineRect = lnRect.rect
                lineRect.Y += mScrollShift
                If lineRect.Y > -100 Then
                    If lineRect.Y < Bounds.Bottom + 100 Then
                        If lnRect.bookmark Then
                            mGutterSurface.DrawString(lnRect.ln.ToString(Text), Font, mBookmarkBrush, lineRect, mDrawFormat)
                        Else
                            mGutterSurface.DrawString(lnRect.ln.ToString(Text), Font, mGutterBrush, lineRect, mDrawFormat)
                        End If
                    End If
                End If
                ' Rectangles are stored in ascending Y order, so nothing after this one can be
                ' visible.
                If lineRect.Y > Bounds.Height Then Exit For
            Next
        Else
            mGutterSurface.DrawLine(mGutterPen, 0, 0, Width, Height)
            mGutterSurface.DrawLine(mGutterPen, Width, 0, 0, Height)
        End If
        mGutterSurface.DrawLine(mGutterPen, Width - 1, 0, Width - 1, Height)
        Invalidate()
    End Sub

    Public Sub BuildGutterList(tbBase As System.Windows.Forms.TextBoxBase, firstVisLine As Integer, lastVisLine As Integer)
        Dim nextLineChar As Integer
        Dim firstLineChar As Integer
        Dim lineheight As Single
        Dim gLine As LineToDraw
        Dim firstLineStart As Single
        Dim secondLineStart As Single
        ' The rectangles are rebuilt at the current positions, so earlier scroll offsets no longer
        ' apply.
        mScrollShift = 0
        If mPreventUpdate Then Exit Sub
        mLinesToDraw.Clear()
        If mGutterSurface Is Nothing Then Init()
        If mGutterSurface Is Nothing Then Exit Sub
        mGutterSurface.Clear(BackColor)
        FirstVisibleLine = firstVisLine : LastVisibleLine = lastVisLine
        firstLineChar = tbBase.GetFirstCharIndexFromLine(FirstVisibleLine)
        nextLineChar = tbBase.GetFirstCharIndexFromLine(FirstVisibleLine + 1)
        firstLineStart = tbBase.GetPositionFromCharIndex(firstLineChar).Y
        secondLineStart = tbBase.GetPositionFromCharIndex(nextLineChar).Y
        ' A first line that starts above the top is partly hidden, so measuring begins at the next
        ' line.
        If firstLineStart < 0 Then
            firstLineStart = secondLineStart
            nextLineChar = tbBase.GetFirstCharIndexFromLine(FirstVisibleLine + 2)
            secondLineStart = tbBase.GetPositionFromCharIndex(nextLineChar).Y
            FirstVisibleLine += 1
        End If
        lineheight = secondLineStart - firstLineStart
        ' A zero or negative spacing, e.g. both positions equal, falls back to the font height.
        If lineheight <= 0 Then lineheight = tbBase.Font.Height
        mGutterBrush.Color = ForeColor : mGutterPen.Color = ForeColor
        mGutterSurface.Clear(BackColor)

        If mLineNumbersSize.Height < lineheight * 3 Then
            mLineRectangle.Height = lineheight
            For idx As Integer = mFirstVisibleLine To 0 Step -1
                mLineRectangle.Y = firstLineStart + (-lineheight * (idx))
                gLine.rect = mLineRectangle
                gLine.ln = mLinesToDraw.Count + 1
                gLine.bookmark = mBookmarks.Contains(gLine.ln)
                mLinesToDraw.Add(gLine)
            Next
            firstLineStart = secondLineStart
            For idx As Integer = FirstVisibleLine + 1 To mLastVisibleLine - 1
                ' Without optimization each line's real position is read, so mixed font sizes stay
                ' aligned. With it a constant height is added.
                If Not IsOptimized Then
                    nextLineChar = tbBase.GetFirstCharIndexFromLine(idx + 1)
                    ' GetFirstCharIndexFromLine returns -1 past the last line, so the previous
                    ' start is reused.
                    If nextLineChar > -1 Then
                        secondLineStart = tbBase.GetPositionFromCharIndex(nextLineChar).Y
                        lineheight = secondLineStart - firstLineStart
                        mLineRectangle.Y = secondLineStart - lineheight
                    Else
                        mLineRectangle.Y = firstLineStart
                    End If
                    mLineRectangle.Height = lineheight
                Else
                    mLineRectangle.Y += lineheight
                    mLineRectangle.Height = lineheight

                End If
                firstLineChar = nextLineChar
                firstLineStart = secondLineStart
                If lineheight > 0 Then
                    gLine.rect = mLineRectangle
                    ' Bookmarks hold 1-based line numbers, while idx is 0-based.
                    gLine.bookmark = mBookmarks.Contains(idx + 1)
                    gLine.ln = idx + 1
                    mLinesToDraw.Add(gLine)
                ElseIf idx = 0 Then
                    lineheight = mLineNumbersSize.Height
                    mLineRectangle.Y = mLineNumbersSize.Height
                End If
            Next
            Dim endIdx As Integer = CInt(System.Math.Min(mLastVisibleLine + mLineListBuffer, LineCount))
            For idx As Integer = Math.Max(mLastVisibleLine, mFirstVisibleLine + 1) To endIdx - 1
                mLineRectangle.Y += lineheight
                gLine.rect = mLineRectangle
                gLine.ln = idx + 1
                gLine.bookmark = mBookmarks.Contains(idx + 1)
                mLinesToDraw.Add(gLine)
            Next


        End If
        DrawGutterList(0)
    End Sub

    ''' <summary>
    ''' A resize rebuilds the buffer to the new size.
    ''' </summary>
    Private Sub MG_NumberGutter_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Init()
    End Sub

    Protected Overrides Sub OnPaintBackground(pevent As PaintEventArgs)
        '   Do not paint background here.
    End Sub

End Class
