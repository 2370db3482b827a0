' Collects print options for the editor's rich text box, restores them from application settings
' and saves them again on close, and passes them to a single clsPrintDocument for preview,
' printing or page setup. The constructor reads the file name from the editor and runs Init to
' load the settings and the color scheme, and only then builds the print document from the box's
' text and line count. Before each preview, print or page setup, SetPrintDocSettings copies the
' current controls, range, scheme, font and header and footer text onto that document. Option
' Compare Text makes the `=` and `<>` string comparisons here case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Drawing.Text

Friend Class frmPrint
    Private mLog As clsLogger = clsLogger.Instance("")
    Private mScheme As New clsColorScheme
    Private mMgRtb As MG_RichTextBox
    Private mFormEditor As frmEditor = Nothing
    ''' <summary>
    ''' Character range handed to the print document as SelStart and SelLength; SetRange fills it
    ''' from the selection or from the whole text.
    ''' </summary>
    Private mRangeStart As Integer
    Private mRangeLen As Integer
    Private mFileName As String = ""
    Private mFilePath As String = ""
    ''' <summary>
    ''' Created once in the constructor and reused by every preview, print and page setup.
    ''' </summary>
    Private mPdoc As clsPrintDocument
    ''' <summary>
    ''' Font passed to ForceFont; Init falls back to the form's own font when no font was saved.
    ''' </summary>
    Private mCustFont As Font

    ''' <summary>
    ''' A selection that crosses a line feed allows the selection scope and prints only the
    ''' selection. For example, "a" + vbLf + "b" selected at 10 gives start 10 and length 3. A
    ''' selection within one line, or no selection, locks the scope to index 1 and covers the whole
    ''' text, from 0 to Text.Length.
    ''' </summary>
    Private Sub SetRange()
        If mMgRtb.SelectedText.Contains(vbLf) Then
            cboScope.SelectedIndex = 0
            cboScope.Enabled = True
            mRangeStart = mMgRtb.SelectionStart
            mRangeLen = mMgRtb.SelectionLength
        Else
            cboScope.SelectedIndex = 1
            cboScope.Enabled = False
            mRangeStart = 0
            mRangeLen = mMgRtb.Text.Length
        End If
    End Sub

    Private Sub frmPrint_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Gives the editor's box back its AllowApply state whatever happens below. Errors
            ' while saving are only logged, so the form still closes.
            mMgRtb.AllowApply = True
            My.Settings.PrintBorders = chkBorders.Checked
            My.Settings.PrintHeader = chkHeader.Checked
            My.Settings.PrintColorMode = chkColorByMode.Checked
            My.Settings.PrintFooter = chkFooter.Checked
            My.Settings.PrintOverrideFont = chkForceFont.Checked
            My.Settings.PrintTwoCols = chkTwoColumns.Checked
            My.Settings.PrintLineNumbers = chkLineNumbers.Checked
            My.Settings.PrintScheme = cboScheme.Text
            My.Settings.PrintHeaderText = txtHeader.Text
            My.Settings.PrintFooterText = txtFooter.Text
            My.Settings.PrintFont = mCustFont
            My.Settings.PrintDialogLocation = Me.Location

            With Me.prnSetup
                My.Settings.PrintPageMargins = .PageSettings.Margins
            End With

        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub


    Private Sub Init()
        Try
            ' Init now sets the shared color scheme
            ' for the print procedures.
            mScheme.DataFolder = SchemeFolder
            ' The scheme folder is set on mScheme before its file names fill the combo, because
            ' the combo's text is later used to load a scheme from that folder.
            Call clsUtils.LoadComboNames(SchemeFolder, cboScheme, "*.xml")
            chkBorders.Checked = My.Settings.PrintBorders
            chkHeader.Checked = My.Settings.PrintHeader
            chkColorByMode.Checked = My.Settings.PrintColorMode
            chkFooter.Checked = My.Settings.PrintFooter
            chkForceFont.Checked = My.Settings.PrintOverrideFont
            chkTwoColumns.Checked = My.Settings.PrintTwoCols
            chkLineNumbers.Checked = My.Settings.PrintLineNumbers
            ' FindString returns -1 when the saved name is not listed, which clears the selection.
            ' The empty text then makes the code further down load the first listed scheme.
            cboScheme.SelectedIndex = cboScheme.FindString(My.Settings.PrintScheme)
            txtHeader.Text = My.Settings.PrintHeaderText
            txtFooter.Text = My.Settings.PrintFooterText

            If My.Settings.PrintFont Is Nothing Then
                mCustFont = Me.Font
            Else
                mCustFont = My.Settings.PrintFont
            End If

            Me.Location = My.Settings.PrintDialogLocation
            ' Moves a restored location back onto a visible screen, for example when that position
            ' belongs to a monitor that is no longer attached.
            Call EnsureFormIsOnScreen(Me)

            With Me.prnSetup

                ' This sets the default page margins.
                .PageSettings = New PageSettings

                ' This sets the printer 
                .PrinterSettings = New PrinterSettings

                .AllowPrinter = True

                ' The fresh PageSettings assigned above would otherwise discard the user's
                ' margins, so saved margins are applied after it.
                If Not My.Settings.PrintPageMargins Is Nothing Then
                    .PageSettings.Margins = My.Settings.PrintPageMargins
                End If
            End With

            If cboScheme.Text <> "" Then
                mScheme.Load(cboScheme.Text)
            Else
                ' With no scheme files, Items(0) throws and the exception is only logged.
                mScheme.Load(cboScheme.Items.Item(0).ToString)
            End If

            ' If unlicensed, disable the watermark
            If Not IsLicensed(enumLevel.Standard) Then
                txtWatermark.Text = My.Resources.msgTrialExpired
                txtWatermark.Enabled = False
            End If

        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' String.Replace is ordinal and case-sensitive, so "[date]" stays as written. "Page
    ''' [FileName]" with mFileName "a.txt" gives "Page a.txt". With no file, both file tags become
    ''' empty. [Date] takes the current culture's format at the moment of printing.
    ''' </summary>
    Private Function ReplaceHeaderFooterTags(ByVal sInput As String) As String
        Dim sRet As String

        sRet = sInput
        sRet = sRet.Replace("[Date]", Date.Now.ToString)
        sRet = sRet.Replace("[FilePath]", mFilePath)
        sRet = sRet.Replace("[FileName]", mFileName)

        ReplaceHeaderFooterTags = sRet
    End Function


    ''' <summary>
    ''' Preview ignores showPrintDialog. For a real print, Print runs only when the dialog returns
    ''' OK, or at once when no dialog is asked for.
    ''' </summary>
    Sub Print(ByVal preview As Boolean, ByVal showPrintDialog As Boolean)

        Try

            With mPdoc
                ' Settings are copied again on every call, so changes made after the form opened
                ' still apply.
                Call SetPrintDocSettings(mPdoc)
                .WatermarkText = txtWatermark.Text
                ' Mono's preview leaves its own controller on the document: each print and preview
                ' starts from a standard one again.
                .PrintController = New StandardPrintController

                If preview Then
                    Using prevDlg As New PrintPreviewDialog
                        prevDlg.Document = mPdoc
                        prevDlg.ShowDialog()
                    End Using
                Else
                    ' Show a PrintDialog.
                    Using PrintDialog1 As New PrintDialog
                        PrintDialog1.Document = mPdoc

                        If (showPrintDialog) Then
                            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                .Print()
                            End If
                        Else
                            .Print()
                        End If
                    End Using
                End If
            End With

        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

    Private Sub tsbPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbPreview.Click
        Call Print(True, False)
    End Sub

    Private Sub tsbSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbSetup.Click
        Try

            ' Set PrintDocument properties.
            Call SetPrintDocSettings(mPdoc)

            ' Set the workers properties.
            With Me.prnSetup
                ' Assigning the document lets the page setup dialog work on the same settings.
                ' SetPrintDocSettings reads them back from prnSetup on the next print.
                .Document = mPdoc
                .AllowPrinter = True
                .ShowDialog()
            End With
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub


    Private Sub SetPrintDocSettings(ByRef pDoc As clsPrintDocument)

        With pDoc
            .DefaultPageSettings = prnSetup.PageSettings
            .PrinterSettings = prnSetup.PrinterSettings

            .Scheme = mScheme
            .SelStart = mRangeStart
            .SelLength = mRangeLen
            .PrintLineNumbers = chkLineNumbers.Checked
            .Print2Columns = chkTwoColumns.Checked
            .DrawBorders = chkBorders.Checked
            .ColorByMode = chkColorByMode.Checked
            ' ForceFont receives the font even when the box is unchecked. The flag decides whether
            ' the font is used.
            .ForceFont(chkForceFont.Checked, mCustFont)

            ' An unchecked header or footer is sent as an empty string rather than the saved
            ' template.
            If chkHeader.Checked Then
                .HeaderText = ReplaceHeaderFooterTags(txtHeader.Text)
            Else
                .HeaderText = ""
            End If

            If chkFooter.Checked Then
                .FooterText = ReplaceHeaderFooterTags(txtFooter.Text)
            Else
                .FooterText = ""
            End If
        End With

    End Sub

    Private Sub tsbPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbPrint.Click
        Call Print(False, True)
    End Sub

    Private Sub cboScope_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles cboScope.LocationChanged
        Call SetRange()
    End Sub

    Friend Sub New(ByVal editor As frmEditor)
        MyBase.New()

        mFormEditor = editor
        ' The box is taken before InitializeComponent and Init, because Init and the print
        ' document both read from it.
        mMgRtb = editor.RTB1

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Moved this out of Init because 
        ' the color scheme needs to be current.
        Try
            If Not mFormEditor Is Nothing Then
                If Not mFormEditor.FileName Is Nothing AndAlso mFormEditor.FileName.Length > 0 Then
                    mFileName = System.IO.Path.GetFileName(mFormEditor.FileName)
                    mFilePath = LongDirFix(System.IO.Path.GetFullPath(mFormEditor.FileName))
                End If
                ' Init must run before clsPrintDocument is built, so the document starts with a
                ' loaded scheme and the initial range.
                Call Init()
                mPdoc = New clsPrintDocument(mScheme, mMgRtb.Text, mRangeStart, mRangeLen, mMgRtb.LineCount)

                ' At this licence level the header template is forced and its checkbox is locked,
                ' so every page carries the tags after replacement.
                If LicLevel >= enumLevel.Editor Then
                    txtHeader.Text = "TRIAL EXPIRED [Date][FilePath][FileName]"
                    chkHeader.Checked = True
                    chkHeader.Enabled = False
                End If

            End If
        Catch ex As Exception
            mLog.LogError(ex)
        End Try
    End Sub

    Private Sub cboScheme_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboScheme.SelectedIndexChanged
        ' With Option Compare Text, a name that differs only in case does not reload the scheme.
        If mScheme.Name <> cboScheme.Text Then
            mScheme.Load(cboScheme.Text)
        End If
    End Sub


    Private Sub chkForceFont_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkForceFont.CheckedChanged
        ' Any state other than Unchecked, including Indeterminate, disables the scheme and
        ' colour-by-mode controls. Unchecking enables them again.
        chkColorByMode.Enabled = chkForceFont.CheckState = CheckState.Unchecked
        cboScheme.Enabled = chkForceFont.CheckState = CheckState.Unchecked
    End Sub

    Private Sub btnSelectFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFont.Click

        With Me.FontDialog1
            .Font = mCustFont
            ' Cancelling keeps the previous font. The chosen font is saved to settings on close.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                mCustFont = .Font
            End If
        End With

    End Sub
End Class
