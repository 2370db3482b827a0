Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Drawing.Drawing2D

Friend Class clsPagePrinter

    ''' <summary>
    ''' One measured piece of text. WordSize comes from the word's own font and the shared draw
    ''' format, and printing advances X by its width.
    ''' </summary>
    Public Structure PrnWord
        Public WordText As String 'Display-Data for the word
        Public WordFont As Font 'Font to use
        Public WordColor As Color 'Color for the text
        Public WordSize As SizeF 'Size of the word
    End Structure

    ''' <summary>
    ''' One printed row. Page and Column are filled in by SetPageAndColumnValue during layout;
    ''' printing only reads them.
    ''' </summary>
    Public Structure PrnLine
        Public Words As List(Of PrnWord) 'List of words that make up this line
        Public LineSize As SizeF 'Size of the line
        Public LineNumber As Integer 'Line number (if <=0 then no line number)
        Public Page As Integer 'On which page
        Public Column As Integer 'In which column
    End Structure

#Region " Members "
    Dim mUlCorner As PointF
    Dim mDrawFormat As StringFormat 'Drawing format
    Dim mLineNumberFormat As StringFormat 'Line numbers format
    Dim g As Graphics
    Dim mPrnWords As List(Of PrnWord) 'List of words in the current line
    Dim mPrnLines As List(Of PrnLine) 'List of lines to print
    Dim mIndent As Single 'Indent amount
    Dim mCurPrintBrush As SolidBrush 'Brush used for printing
    Dim mMarginRectangle As RectangleF 'Margin rectangle (easy way to read values passed to us)
    Dim mGutterRectangle As RectangleF 'Area used to print-out line numbers
    Dim mColumnRectangle As RectangleF 'Area used for a column
    Dim mPageRectangle As RectangleF 'Area of the page itself
    Dim mLineRectangle As RectangleF 'Actual area that encapsulates the current line
    Dim mHeaderRectangle As RectangleF 'Actual area with text
    Dim mFooterRectangle As RectangleF 'Actual area with text
    Dim mDefaultColor As Color 'Default Brush color
    Dim mCurFont As Font 'I know there's an "e.Graphics.Font" property, but this is easier
    Dim mGutterForeColor As Color 'Line number brush color
    Dim mGutterFont As Font 'Font to use for the line numbers
    Dim mPrintLineNumbers As Boolean 'Should we print line numbers?
    Dim mLineNumberPadding As String 'Padding we apply to the line numbers
    Dim mLineNumbersSize As SizeF 'Size of the line numbers text
    Dim mPrint2Columns As Boolean 'Should we print in two columns
    Dim mFinishedCol1 As Boolean 'Are we finished printing column 1 and should start the second one
    Dim mCurPrnLine As Integer 'Current line being printed
    Dim mLineNumber As Integer 'Current line's line-number (if <=0 then no line number)
    Dim mCurPage As Integer 'Current page calculated for printing
    Dim mCurColumn As Integer 'Current column calculated for printing
    Dim mCurColumnLinesHeight As Single 'Total height of the lines in the current column
    Dim mHeaderFooterHeight As Single 'How many pixels did we take for header/footer
    Dim mRegexWords As Regex 'Regex object to divide words (and also spaces)
#End Region

    ''' <summary>
    ''' Lays out pages inside marginBounds on gfx. The gutter is as wide as the largest line
    ''' number (lineCount) when line numbers print, and numbering starts at firstLineNumber.
    ''' Header and footer take one and a half gutter-font lines each when they are turned on.
    ''' </summary>
    Public Sub New(ByVal gfx As Graphics, ByVal marginBounds As RectangleF, ByVal gutterFont As Font, ByVal gutterForeColor As Color, ByVal lineCount As Integer,
                   ByVal firstLineNumber As Integer, ByVal printLineNumbers As Boolean, ByVal print2Columns As Boolean, ByVal indent As Single)
        g = gfx
        mDrawFormat = New StringFormat(StringFormat.GenericTypographic)
        mDrawFormat.FormatFlags = StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap
        mLineNumberFormat = New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        mPrnWords = New List(Of PrnWord)
        mPrnLines = New List(Of PrnLine)
        mCurPrintBrush = New SolidBrush(Color.Black)
        mDefaultPen = New Pen(Color.Black)
        mMarginRectangle = marginBounds
        mPageRectangle = marginBounds
        mGutterFont = gutterFont
        mGutterForeColor = gutterForeColor
        mCurFont = New Font(gutterFont.FontFamily, gutterFont.Size)
        mHeaderFooterHeight = gutterFont.GetHeight(g) * 1.5F
        mLineNumberPadding = New String("0"c, Math.Max(lineCount, 1).ToString().Length)
        mPrintLineNumbers = printLineNumbers
        mPrint2Columns = print2Columns
        mIndent = indent
        ' The wrap arrow needs 12 units beside the number.
        If printLineNumbers Then mGutterRectangle.Width = g.MeasureString(mLineNumberPadding, gutterFont).Width + 12
        mColumnRectangle = New RectangleF(marginBounds.X, marginBounds.Y, If(print2Columns, marginBounds.Width / 2, marginBounds.Width), marginBounds.Height)
        mHeaderRectangle = New RectangleF(marginBounds.X, marginBounds.Y, marginBounds.Width, 0)
        mFooterRectangle = New RectangleF(marginBounds.X, marginBounds.Bottom - mHeaderFooterHeight, marginBounds.Width, 0)
        mRegexWords = New Regex("\S+\s*|\s+")
        mLineNumber = firstLineNumber
        mCurPage = 1
        mHeaderText = ""
        mFooterText = ""
        mWatermarkText = ""
    End Sub

#Region "Properties"
    Public Property WatermarkText() As String
        Get
            Return mWatermarkText
        End Get
        Set(ByVal value As String)
            mWatermarkText = value
        End Set
    End Property

    Public Property HasBorders() As Boolean
        Get
            Return mHasBorders
        End Get
        Set(ByVal value As Boolean)
            mHasBorders = value
        End Set
    End Property

    Public Property HasWatermark() As Boolean
        Get
            Return mHasWatermark
        End Get
        Set(ByVal value As Boolean)
            mHasWatermark = value
        End Set
    End Property

    Public Property CurPage() As Integer
        Get
            Return mCurPage
        End Get
        Set(ByVal value As Integer)
            mCurPage = value
        End Set
    End Property

    Public Property TotalPages() As Integer
        Get
            Return mTotalPages
        End Get
        Set(ByVal value As Integer)
            mTotalPages = value
        End Set
    End Property

    Public Property HeaderText() As String
        Get
            Return mHeaderText
        End Get
        Set(ByVal value As String)
            mHeaderText = value
            ' value must not be Nothing; an empty string turns the header off.
            Me.HasHeader = value.Length > 0
        End Set
    End Property

    Public Property FooterText() As String
        Get
            Return mFooterText
        End Get
        Set(ByVal value As String)
            mFooterText = value
            ' Same rule as HeaderText: Nothing fails, and an empty string turns the footer off.
            Me.HasFooter = value.Length > 0
        End Set
    End Property

    Public Property HasHeader() As Boolean
        Get
            Return mHasHeader
        End Get
        Set(ByVal value As Boolean)
            mHasHeader = value
            ' Reserves mHeaderFooterHeight at the top: the column begins below the header and
            ' loses that much height.
            If mHasHeader Then
                mHeaderRectangle.Height = mHeaderFooterHeight
            Else
                mHeaderRectangle.Height = 0
            End If
            mColumnRectangle.Y = mMarginRectangle.Top + mHeaderRectangle.Height
            mColumnRectangle.Height = mMarginRectangle.Height - mHeaderRectangle.Height - mFooterRectangle.Height
        End Set
    End Property

    Public Property HasFooter() As Boolean
        Get
            Return mHasFooter
        End Get
        Set(ByVal value As Boolean)
            mHasFooter = value
            If mHasFooter Then
                mFooterRectangle.Height = mHeaderFooterHeight
            Else
                mFooterRectangle.Height = 0
            End If
            mColumnRectangle.Height = mMarginRectangle.Height - mHeaderRectangle.Height - mFooterRectangle.Height
        End Set
    End Property

    Public Property DefaultPen() As Pen
        Get
            Return mDefaultPen
        End Get
        Set(ByVal value As Pen)
            mDefaultPen = value
        End Set
    End Property
#End Region

#Region " Default Values "
    Private mWatermarkText As String
    Private mHasBorders As Boolean
    Private mHasWatermark As Boolean
    Private mTotalPages As Integer
    Private mHeaderText As String
    Private mFooterText As String
    Private mHasHeader As Boolean
    Private mHasFooter As Boolean
    Private mDefaultPen As Pen
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Height of the tallest word from index startIndex to the end of mPrnWords; 0 when startIndex
    ''' is past the end.
    ''' </summary>
    Private Function MeasureRemainingWordsHeight(ByVal startIndex As Integer) As Single
        Dim tallest As Single

        For i As Integer = startIndex To mPrnWords.Count - 1
            Dim pw As PrnWord = mPrnWords(i)
            tallest = Math.Max(tallest, pw.WordSize.Height)
        Next

        Return tallest
    End Function

    ''' <summary>
    ''' Turns the collected words into one or more PrnLine entries. Only the first piece of a
    ''' wrapped line keeps its number; later pieces get -1, which prints as the wrap arrow.
    ''' mLineNumber advances once per call that has words.
    ''' </summary>
    Public Sub AddLine()
        Dim pl As PrnLine
        Dim curLineNum As Integer
        Dim width As Single
        Dim wordIdx As Integer = 0

        width = mIndent + mGutterRectangle.Width
        curLineNum = mLineNumber

        ' A line with no words adds nothing and does not advance mLineNumber.
        If mPrnWords.Count = 0 Then Return

        If mGutterRectangle.Width + mLineRectangle.Width + mIndent > mColumnRectangle.Width Then
            'we go here only if this is a super-long line, that actually (at least based on the number of words in the line) consists of a few lines

            pl = New PrnLine
            pl.Words = New List(Of PrnWord)

            For Each pw As PrnWord In mPrnWords
                width += pw.WordSize.Width 'Incrament the width based on the current word
                ' Example: column 500, gutter 40 and indent 10 give a start of 50. Words of 200,
                ' 200 and 200 reach 250, 450 and 650, so the third word opens a new piece whose
                ' width starts at 250.
                If width >= mColumnRectangle.Width Then
                    'We reached the "end of the line"m form a new line
                    pl.LineSize = mLineRectangle.Size
                    pl.LineNumber = curLineNum
                    ' SetPageAndColumnValue must run before Add: PrnLine is a structure, so the
                    ' list keeps a copy and later changes to pl would not reach it.
                    SetPageAndColumnValue(pl)
                    mPrnLines.Add(pl)

                    curLineNum = -1

                    width = mIndent + mGutterRectangle.Width + pw.WordSize.Width

                    pl = New PrnLine
                    pl.Words = New List(Of PrnWord)

                    pl.Words.Add(pw)

                    ' Each piece takes the height of the tallest word from here to the end of the
                    ' line, not only of its own words.
                    mLineRectangle.Height = MeasureRemainingWordsHeight(wordIdx)

                    pl.LineSize = mLineRectangle.Size
                    pl.LineNumber = curLineNum
                Else
                    'The current line is not filled yet, add the word and add the width
                    pl.Words.Add(pw)
                End If

                wordIdx += 1
            Next

            SetPageAndColumnValue(pl)
            mPrnLines.Add(pl)

        Else
            'This is a normal line that can fit in a printing area.
            pl.Words = New List(Of PrnWord)
            pl.Words.AddRange(mPrnWords)
            pl.LineSize = mLineRectangle.Size
            pl.LineNumber = mLineNumber
            SetPageAndColumnValue(pl)
            mPrnLines.Add(pl)

        End If

        'reset the rectangle value
        mLineRectangle.Height = 0
        mLineRectangle.Width = 0
        'We can now clear the words since they are already in the line-structure
        mPrnWords.Clear()
        mLineNumber += 1
    End Sub

    ''' <summary>
    ''' ByRef lets the page and column land in the caller's copy. A line that overflows the column
    ''' moves to the next column or page, and the new column's height starts with that line alone.
    ''' With two columns the order is column 0, column 1, then column 0 of the next page.
    ''' </summary>
    Private Sub SetPageAndColumnValue(ByRef ln As PrnLine)
        'Increase the current column height by the height of the current line
        mCurColumnLinesHeight += ln.LineSize.Height
        'Check if the height we now have is greater than the allowed column height
        Dim startNewColumn As Boolean = mCurColumnLinesHeight > mColumnRectangle.Height
        'The we go to second column (if print to 2 columns is chosen)
        If startNewColumn Then
            'We start a whole new column.
            mCurColumnLinesHeight = ln.LineSize.Height

            If mPrint2Columns Then
                'Prints in 2 columns
                If mCurColumn = 0 Then
                    mCurColumn += 1
                Else
                    mCurColumn = 0
                    mCurPage += 1
                End If
            Else
                mCurPage += 1
            End If
        End If

        ln.Column = mCurColumn
        ln.Page = mCurPage
    End Sub
#End Region
#Region " Public Methods "
    Public Sub AddWord(ByVal text As String, ByVal font As Font, ByVal color As Color)
        Dim nextIndex As Integer = 0
        Dim curSize As SizeF
        Dim pw As New PrnWord 'CreatePrnWord
        'Checks if the text has a length (e.g. is not only spaces). 
        curSize = g.MeasureString(text, font, mUlCorner, mDrawFormat)
        ' Empty text adds no word and leaves the line size untouched.
        If text.Length = 0 Then
            Return
        End If

        'if the text has a length and the "end od the line" is reached..
        If mGutterRectangle.Width + curSize.Width + mIndent > mColumnRectangle.Width Then
            'min your current line h, make it an array value
            mLineRectangle.Width += curSize.Width
            mLineRectangle.Height = Math.Max(mLineRectangle.Height, curSize.Height)

            ' Text too wide for the column is split at the regex matches. Each word runs from the
            ' end of the previous match through the end of this one, so text between matches goes
            ' with the following match. The line width still grows by the whole text, which makes
            ' AddLine wrap it.
            For Each m As Match In mRegexWords.Matches(text)
                pw.WordText = text.Substring(nextIndex, m.Index + m.Value.Length - nextIndex)
                pw.WordFont = font
                pw.WordColor = color
                pw.WordSize = g.MeasureString(pw.WordText, pw.WordFont, mUlCorner, mDrawFormat)

                mPrnWords.Add(pw)

                nextIndex = m.Index + m.Value.Length
            Next
        Else
            pw.WordText = text
            pw.WordFont = font
            pw.WordColor = color
            pw.WordSize = curSize
            mLineRectangle.Height = Math.Max(mLineRectangle.Height, pw.WordSize.Height)
            mLineRectangle.Width += pw.WordSize.Width

            mPrnWords.Add(pw)
        End If
    End Sub

    Public Sub PrintHeader()
        mCurPrintBrush.Color = Color.Black

        Dim s As String = HeaderText

        If LicenseForm.LicenseLevel >= LicenseMgr.eLicenseLevel.eLicExpired Then
            s = "Unregistered! " + HeaderText
        End If

        ' Replacing "[Page]" cannot touch "[Pages]", because there "[Page" is followed by "s".
        s = s.Replace("[Page]", mCurPage.ToString)
        s = s.Replace("[Pages]", mTotalPages.ToString)
        g.DrawString(s, mGutterFont, mCurPrintBrush, mHeaderRectangle, mLineNumberFormat)
    End Sub

    Public Sub PrintFooter()
        mCurPrintBrush.Color = Color.Black
        Dim s As String = FooterText
        s = s.Replace("[Page]", mCurPage.ToString)
        s = s.Replace("[Pages]", mTotalPages.ToString)
        g.DrawString(s, mGutterFont, mCurPrintBrush, mFooterRectangle, mLineNumberFormat)
    End Sub

    Public Sub PrintWatermark(ByVal text As String, ByVal scale As Integer, ByVal angle As Single)
        Dim transform As Matrix = g.Transform
        ' Scales about the page centre, then rotates about it. With scale 10 and angle -30 the
        ' text is drawn ten times larger and tilted 30 degrees.
        Dim center As New PointF(mPageRectangle.Left + mPageRectangle.Width / 2, mPageRectangle.Top + mPageRectangle.Height / 2)

        transform.Translate(center.X, center.Y)
        transform.Scale(scale, scale)
        transform.Translate(-center.X, -center.Y)
        transform.RotateAt(angle, center)

        ' This alignment stays on mLineNumberFormat, so the header, footer and line numbers drawn
        ' later with it are centred vertically too.
        mLineNumberFormat.LineAlignment = StringAlignment.Center

        g.Transform = transform

        g.DrawString(text, mCurFont, Brushes.LightGray, mPageRectangle, mLineNumberFormat)

        ' Later drawing on g uses the identity transform, whatever g.Transform held before this
        ' call.
        transform.Reset()
        g.Transform = transform
    End Sub

    Public Sub PrintBorders()
        Dim gutter As Single = Me.mGutterRectangle.Width

        'page area
        g.DrawRectangle(DefaultPen, mPageRectangle.Left, mPageRectangle.Top, mPageRectangle.Width, mPageRectangle.Height)

        If mPrintLineNumbers Then
            'vertical line between line-numbers and text
            g.DrawLine(Me.DefaultPen, gutter + mPageRectangle.Left, mPageRectangle.Top + mHeaderRectangle.Height, gutter + mPageRectangle.Left, mPageRectangle.Bottom - mFooterRectangle.Height)
        End If

        ' The column divider is shifted right of the page's middle by the gutter width.
        If mPrint2Columns Then
            'vertical line for columns
            g.DrawLine(Me.DefaultPen, gutter + mPageRectangle.Left + mPageRectangle.Width / 2, mPageRectangle.Top + mHeaderRectangle.Height, gutter + mPageRectangle.Left + mPageRectangle.Width / 2, mPageRectangle.Bottom - mFooterRectangle.Height)
        End If

        If Me.HasHeader Then
            g.DrawRectangle(DefaultPen, mHeaderRectangle.Left, mHeaderRectangle.Top, mHeaderRectangle.Width, mHeaderRectangle.Height)
        End If

        If Me.HasFooter Then
            g.DrawRectangle(DefaultPen, mFooterRectangle.Left, mFooterRectangle.Top, mFooterRectangle.Width, mFooterRectangle.Height)
        End If
    End Sub

    ''' <summary>
    ''' Prints lines starting at mCurPrnLine. Returns True when a line belongs to a later page,
    ''' meaning more remains to print, and False once every line is printed. mCurPrnLine is left on
    ''' the first line of the next page, so the next call starts there.
    ''' </summary>
    Public Function PrintOnePage(ByVal gfx As Graphics) As Boolean
        g = gfx
        'Initialize the starting point for the first line (y)
        mLineRectangle.Y = mColumnRectangle.Y

        mLineRectangle.Width = mColumnRectangle.Width - mGutterRectangle.Width

        'An unlicensed executable always prints a header
        If LicenseForm.LicenseLevel >= LicenseMgr.eLicenseLevel.eLicExpired Then
            Me.HasHeader = True
        End If

        ' Header and footer show mCurPage, which must hold this page's number before the call.
        If HasHeader Then
            PrintHeader()
        End If

        If HasFooter Then
            PrintFooter()
        End If

        If HasWatermark Then
            PrintWatermark(WatermarkText, 10, -30)
        End If

        If HasBorders Then
            PrintBorders()
        End If

        Dim totalLines As Integer = mPrnLines.Count

        For curLine As Integer = mCurPrnLine To totalLines - 1
            mCurPrnLine = curLine
            Dim ln As PrnLine = mPrnLines(curLine)

            ' mCurPage moves on here so that the next call's header and footer show the next
            ' page's number.
            If ln.Page > mCurPage Then
                'We are finished due to page ending
                mCurPage += 1
                Return True
            End If

            If ln.Column = 0 Then
                'Column 0 always starts at the left-side of the margin
                mColumnRectangle.X = mMarginRectangle.X
            Else
                'Any other line will be on the right-side of the margin
                mColumnRectangle.X = mMarginRectangle.X + mMarginRectangle.Width / 2
                g.DrawLine(DefaultPen, mColumnRectangle.Left, mColumnRectangle.Top, mColumnRectangle.Left, mColumnRectangle.Bottom)
            End If

            ' Switching column restarts drawing at the top of the column.
            If mCurColumn <> ln.Column Then
                mLineRectangle.Y = mColumnRectangle.Y
            End If

            mGutterRectangle.X = mColumnRectangle.X
            ' Set again for every line because PrintCurrentLine advances X by each word's width.
            mLineRectangle.X = mColumnRectangle.X + mGutterRectangle.Width + mIndent
            mLineRectangle.Height = ln.LineSize.Height
            mGutterRectangle.Y = mLineRectangle.Y
            mGutterRectangle.Height = mLineRectangle.Height

            PrintCurrentLine(ln)
            mLineRectangle.Y += ln.LineSize.Height
            mCurPage = ln.Page
            mCurColumn = ln.Column
        Next

        'We are finished
        Return False
    End Function

    ''' <summary>
    ''' Draws the words left to right from mLineRectangle.X, then the gutter. The gutter shows a
    ''' padded number, or for continuation pieces (number &lt;= 0) an arrow pointing left from the
    ''' gutter's right edge.
    ''' </summary>
    Public Sub PrintCurrentLine(ByVal ln As PrnLine)
        'Print the line's words
        For Each pw As PrnWord In ln.Words
            mCurPrintBrush.Color = pw.WordColor
            g.DrawString(pw.WordText, pw.WordFont, mCurPrintBrush, mLineRectangle, mDrawFormat)
            mLineRectangle.X += pw.WordSize.Width
        Next

        'Print the line's number
        If mPrintLineNumbers Then
            Dim p As Pen
            Dim arrowY As Single
            mCurPrintBrush.Color = mGutterForeColor
            p = New Pen(mGutterForeColor)
            If ln.LineNumber > 0 Then
                g.DrawString(ln.LineNumber.ToString(mLineNumberPadding), mGutterFont, mCurPrintBrush, mGutterRectangle, mLineNumberFormat)
            Else
                ' SmoothingMode stays HighQuality on g for all later drawing.
                g.SmoothingMode = SmoothingMode.HighQuality

                arrowY = (mGutterRectangle.Top + mGutterRectangle.Bottom) / 2
                g.DrawLine(p, mGutterRectangle.Right - 4, (arrowY) - 4, mGutterRectangle.Right - 4, arrowY)
                g.DrawLine(p, mGutterRectangle.Right - 4, (arrowY), mGutterRectangle.Left + 4, arrowY)
                g.DrawLine(p, mGutterRectangle.Left + 4, (arrowY), mGutterRectangle.Left + 8, arrowY + 3)
                g.DrawLine(p, mGutterRectangle.Left + 4, (arrowY), mGutterRectangle.Left + 8, arrowY - 3)

            End If
            p.Dispose()
        End If

    End Sub
#End Region

End Class
