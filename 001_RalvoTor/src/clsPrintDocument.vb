Imports System.Drawing.Printing

''' <summary>
''' Prints a document, or a range of it, in the scheme's fonts and colours (or one forced font),
''' with line numbers, one or two columns, borders, header, footer and watermark. The pages are
''' laid out anew for every job, on the first page's graphics.
''' </summary>
Friend Class clsPrintDocument
    Inherits PrintDocument

    Private ReadOnly mText As String
    Private ReadOnly mLineCount As Integer
    Private mForcedFont As Font
    Private mPrinter As clsPagePrinter

    Public Sub New(ByVal scheme As clsColorScheme, ByVal text As String, ByVal selStart As Integer, ByVal selLength As Integer, ByVal lineCount As Integer)
        Me.Scheme = scheme
        mText = text
        Me.SelStart = selStart
        Me.SelLength = selLength
        mLineCount = lineCount
    End Sub

    Public Property Scheme As clsColorScheme
    Public Property SelStart As Integer
    Public Property SelLength As Integer
    Public Property PrintLineNumbers As Boolean
    Public Property Print2Columns As Boolean
    Public Property DrawBorders As Boolean
    Public Property ColorByMode As Boolean
    Public Property HeaderText As String = ""
    Public Property FooterText As String = ""
    Public Property WatermarkText As String = ""

    ''' <summary>With force, every word prints black in the font; the scheme's fonts and colours are not used.</summary>
    Public Sub ForceFont(ByVal force As Boolean, ByVal font As Font)
        mForcedFont = If(force, font, Nothing)
    End Sub

    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
        mPrinter = Nothing
        MyBase.OnBeginPrint(e)
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        If mPrinter Is Nothing Then mPrinter = Layout(e.Graphics, e.MarginBounds)
        e.HasMorePages = mPrinter.PrintOnePage(e.Graphics)
        MyBase.OnPrintPage(e)
    End Sub

    ''' <summary>Lays the range out into lines, columns and pages within the margins.</summary>
    Friend Function Layout(ByVal g As Graphics, ByVal margins As RectangleF) As clsPagePrinter
        Dim colors As clsColorScheme.SchemeColors = Scheme.ColorSettings
        Dim gutterFont As Font = If(mForcedFont, If(colors.GutterFont, SystemFonts.DefaultFont))
        Dim firstLine As Integer = mText.Substring(0, SelStart).Count(Function(c) c = ControlChars.Lf) + 1
        Dim printer As New clsPagePrinter(g, margins, gutterFont, If(mForcedFont Is Nothing, colors.GutterForeColor, Color.Black), mLineCount,
                                          firstLine, PrintLineNumbers, Print2Columns, colors.Indent * 10)
        printer.HasBorders = DrawBorders
        printer.HeaderText = HeaderText
        ' An unlicensed program prints a header on every page, so its room is kept from the start.
        If LicenseForm.LicenseLevel >= LicenseMgr.eLicenseLevel.eLicExpired AndAlso Not printer.HasHeader Then printer.HasHeader = True
        printer.FooterText = FooterText
        printer.WatermarkText = WatermarkText
        printer.HasWatermark = WatermarkText.Length > 0
        Dim lineHasWords As Boolean = False
        For Each run As clsColorScheme.StyledRun In Scheme.GetRuns(mText, SelStart, SelLength, ColorByMode AndAlso mForcedFont Is Nothing)
            If run.Setting Is Nothing Then
                For Each lineBreak As Char In run.Text
                    ' An empty line still takes its place and its number.
                    If Not lineHasWords Then printer.AddWord(" ", gutterFont, Color.Black)
                    printer.AddLine()
                    lineHasWords = False
                Next
            ElseIf run.Text.Length > 0 Then
                printer.AddWord(run.Text, If(mForcedFont, If(run.Setting.Font, gutterFont)), If(mForcedFont Is Nothing, run.Setting.Color, Color.Black))
                lineHasWords = True
            End If
        Next
        printer.AddLine()
        printer.TotalPages = printer.CurPage
        printer.CurPage = 1
        Return printer
    End Function

End Class
