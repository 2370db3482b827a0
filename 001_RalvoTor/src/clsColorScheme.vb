' Holds a G-code colour scheme, made of general editor colours and an ordered list of
' clsOneSetting items, and stores it as an XML file named after the scheme in DataFolder. Load
' parses the whole file before it replaces any state. It then raises OnStartLoading, OnEachSetting
' per item and OnEndLoading so a listener can rebuild its styles. For colouring, GetRuns cuts each
' line into comment spans and NC words and gives each piece an item, and RunsToRtf turns those
' runs into RTF with font and colour tables. SetSearchOptions and TextToSearch set search state
' that FindNextMatch and Replace share, and Replace acts only on the match the last FindNextMatch
' returned.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

''' <summary>
''' A colour scheme: general colours and one clsOneSetting per item, kept as DataFolder\Name.xml.
''' It colours G-code into RTF (each NC word by the item it matches, comments, block skip lines,
''' or whole blocks by their motion mode) and searches and replaces text by the same rules.
''' </summary>
Public Class clsColorScheme

    ''' <summary>
    ''' Decides how SetSearchOptions turns the find text into a pattern: Simple escapes everything,
    ''' Wildcard maps * and ? within one line, and Regex uses the text as given.
    ''' </summary>
    Public Enum MatchType
        Simple = 0
        Wildcard = 1
        Regex = 2
    End Enum

    ''' <summary>A match found or made by MatchAll or ReplaceAll, at its position in the box.</summary>
    Public Class ReplacementMatch
        ''' <summary>
        ''' Box position of the text; in ReplaceAll it counts the length changes of earlier
        ''' replacements in the same call.
        ''' </summary>
        Public Property Index As Integer
        ''' <summary>
        ''' The text put in by ReplaceAll, or found by MatchAll; its length is how many characters
        ''' BuildHighlightRtf colours.
        ''' </summary>
        Public Property Replacement As String
        ''' <summary>
        ''' Set by BuildHighlightRtf once drawn; ReplaceAll starts it True when no highlight was
        ''' asked for.
        ''' </summary>
        Public Property Highlighted As Boolean
    End Class

    ''' <summary>The scheme's general values.</summary>
    Public Class SchemeColors
        Public Property Indent As Integer
        Public Property BackColor As Color = Color.White
        Public Property GutterBackColor As Color = SystemColors.Control
        Public Property GutterForeColor As Color = Color.Black
        Public Property BookmarkColor As Color = Color.Red
        Public Property GutterFont As Font = New Font("Courier New", 10)
        Public Property TextRangeBoxColor As Color = SystemColors.Highlight
    End Class

    ''' <summary>A piece of text and the item it is shown with; Nothing marks a line break.</summary>
    Public Class StyledRun
        Public Text As String
        ''' <summary>
        ''' A run with Setting Nothing stands for line breaks, and RunsToRtf writes one \par per
        ''' character of its Text.
        ''' </summary>
        Public Setting As clsOneSetting
    End Class

    ''' <summary>
    ''' Raised by Load only after the whole file has parsed, before any OnEachSetting.
    ''' </summary>
    Public Event OnStartLoading(ByVal backColor As Color, ByVal indent As Integer, ByVal gutterBackColor As Color, ByVal gutterForeColor As Color, ByVal bookmarkColor As Color, ByVal gutterFont As Font, ByVal textRangeBoxColor As Color)
    Public Event OnEachSetting(ByVal one As clsOneSetting)
    Public Event OnEndLoading(ByVal indent As Integer)

    ''' <summary>
    ''' Names of the standard items with fixed roles. IsSpecial compares them exactly and only for
    ''' non-Custom items, while FindItem ignores case.
    ''' </summary>
    Private Const ItemDefault As String = "Default"
    Private Const ItemComment As String = "Comment"
    Private Const ItemSkip As String = "Skip"
    Private Const ItemHighlight As String = "Highlight"
    ''' <summary>
    ''' One letter, then an optionally signed run of digits and dots, filling the whole string:
    ''' "G01" and "X-1.5" match, "G01X" does not.
    ''' </summary>
    Private Shared ReadOnly CodePattern As New Regex("^([A-Za-z])([-+]?[\d.]+)$")
    ''' <summary>
    ''' Same shape but anchored only at the start, so it measures the letter-and-number prefix of a
    ''' longer match.
    ''' </summary>
    Private Shared ReadOnly LeadingWord As New Regex("^[A-Za-z][-+]?[\d.]+")
    ''' <summary>
    ''' Matches G0 to G3 with any leading zeros and an optional ".0" tail, so "G01" and "g3.0" match
    ''' but "G10" and "G04" do not.
    ''' </summary>
    Private Shared ReadOnly ModeWord As New Regex("^G0*([0-3])(\.0*)?$", RegexOptions.IgnoreCase)

    Private mColors As New SchemeColors
    Private ReadOnly mSettings As New List(Of clsOneSetting)
    Private mRegexParseError As String = ""
    ''' <summary>
    ''' Pattern text from the program resources that finds NC words in a segment; Words splits its
    ''' matches further.
    ''' </summary>
    Private ReadOnly mNcWords As New Regex(My.Resources.datRegexNcWords)
    Private ReadOnly mLog As clsLogger = clsLogger.Instance("")

    Public Property DataFolder As String = ""
    Public Property Name As String = ""
    Public Property HighlightMatch As Boolean

    Public ReadOnly Property ColorSettings As SchemeColors
        Get
            Return mColors
        End Get
    End Property

    ''' <summary>The items in stored order, standard items first.</summary>
    Public ReadOnly Property Settings As List(Of clsOneSetting)
        Get
            Return mSettings
        End Get
    End Property

    Public ReadOnly Property RegexParseError As String
        Get
            Return mRegexParseError
        End Get
    End Property

#Region "Scheme files"

    Private Function SchemeFile(ByVal schemeName As String) As String
        Return Path.Combine(DataFolder, schemeName & ".xml")
    End Function

    ''' <summary>
    ''' Loads a scheme by name from DataFolder, or from a full path, and raises OnStartLoading,
    ''' OnEachSetting for each item and OnEndLoading. Nothing is raised when the file cannot be read.
    ''' </summary>
    Public Function Load(ByVal nameOrPath As String) As Boolean
        Try
            ' An existing path is used as is; any other text is taken as a scheme name in
            ' DataFolder.
            Dim file As String = If(IO.File.Exists(nameOrPath), nameOrPath, SchemeFile(nameOrPath))
            Dim root As XElement = XDocument.Load(file).Root
            ' Every general value and item is parsed into locals first, so a file that fails
            ' part-way leaves the current scheme and list untouched and raises no events.
            Dim colors As New SchemeColors With {
                .Indent = CInt(root.@Indent),
                .BackColor = ParseColor(root.@BackColor),
                .GutterBackColor = ParseColor(root.@GutterBackColor),
                .GutterForeColor = ParseColor(root.@GutterForeColor),
                .BookmarkColor = ParseColor(root.@BookmarkColor),
                .GutterFont = ParseFont(root.@GutterFont),
                .TextRangeBoxColor = ParseColor(root.@TextRangeBoxColor)}
            Dim items As New List(Of clsOneSetting)
            For Each item As XElement In root.Elements("Setting")
                items.Add(New clsOneSetting(item.@Name, item.@Description, item.@MatchText, ParseFont(item.@Font), ParseColor(item.@Color), CBool(item.@Custom)))
            Next
            ' Name comes from the file actually read, so loading by full path renames the scheme,
            ' and a later Save writes it into DataFolder under that name.
            Name = Path.GetFileNameWithoutExtension(file)
            mColors = colors
            mSettings.Clear()
            mSettings.AddRange(items)
            ' Handlers run after mColors and mSettings are replaced, so ColorSettings and Settings
            ' already hold the new scheme.
            RaiseEvent OnStartLoading(colors.BackColor, colors.Indent, colors.GutterBackColor, colors.GutterForeColor, colors.BookmarkColor, colors.GutterFont, colors.TextRangeBoxColor)
            For Each one As clsOneSetting In items
                RaiseEvent OnEachSetting(one)
            Next
            RaiseEvent OnEndLoading(colors.Indent)
            Return True
        Catch ex As Exception
            mLog.LogError(ex)
            Return False
        End Try
    End Function

    ''' <summary>Writes the general values and items to DataFolder\Name.xml.</summary>
    Public Function Save() As Boolean
        Try
            ' Attribute names mirror what Load reads, so renaming one means changing both.
            Dim root As New XElement("Scheme",
                New XAttribute("Indent", mColors.Indent),
                New XAttribute("BackColor", ColorText(mColors.BackColor)),
                New XAttribute("GutterBackColor", ColorText(mColors.GutterBackColor)),
                New XAttribute("GutterForeColor", ColorText(mColors.GutterForeColor)),
                New XAttribute("BookmarkColor", ColorText(mColors.BookmarkColor)),
                New XAttribute("GutterFont", FontText(mColors.GutterFont)),
                New XAttribute("TextRangeBoxColor", ColorText(mColors.TextRangeBoxColor)))
            For Each one As clsOneSetting In mSettings
                ' A Nothing description or match text is written as empty, and XAttribute writes
                ' Custom as "true" or "false", which CBool in Load reads back.
                root.Add(New XElement("Setting",
                    New XAttribute("Name", one.Name),
                    New XAttribute("Description", If(one.Description, "")),
                    New XAttribute("MatchText", If(one.MatchText, "")),
                    New XAttribute("Font", FontText(one.Font)),
                    New XAttribute("Color", ColorText(one.Color)),
                    New XAttribute("Custom", one.Custom)))
            Next
            ' Creates the folder first so saving into a new DataFolder succeeds; it does nothing
            ' when the folder exists.
            Directory.CreateDirectory(DataFolder)
            root.Save(SchemeFile(Name))
            Return True
        Catch ex As Exception
            mLog.LogError(ex)
            Return False
        End Try
    End Function

    Public Function Delete() As Boolean
        Try
            ' File.Delete does not throw for a missing file, so this returns True then too.
            File.Delete(SchemeFile(Name))
            Return True
        Catch ex As Exception
            mLog.LogError(ex)
            Return False
        End Try
    End Function

    ''' <summary>Moves the scheme file to the new name, or copies it when keepOriginal is set.</summary>
    Public Function Rename(ByVal newName As String, ByVal keepOriginal As Boolean) As Boolean
        Try
            If keepOriginal Then
                ' File.Copy and File.Move both throw when a file for newName already exists, so
                ' the method returns False and Name keeps its old value.
                File.Copy(SchemeFile(Name), SchemeFile(newName))
            Else
                File.Move(SchemeFile(Name), SchemeFile(newName))
            End If
            ' Reached only after the file operation succeeded; with keepOriginal the object now
            ' refers to the copy.
            Name = newName
            Return True
        Catch ex As Exception
            mLog.LogError(ex)
            Return False
        End Try
    End Function

    ''' <summary>Sets the general values and starts a new, empty item list.</summary>
    Public Sub SetSchemeGeneral(ByVal indent As Integer, ByVal backColor As Color, ByVal gutterBackColor As Color, ByVal gutterForeColor As Color, ByVal bookmarkColor As Color, ByVal gutterFont As Font, ByVal textRangeBoxColor As Color)
        ' Replaces the SchemeColors object instead of editing it, so a reference taken earlier
        ' from ColorSettings keeps the old values.
        mColors = New SchemeColors With {.Indent = indent, .BackColor = backColor, .GutterBackColor = gutterBackColor,
            .GutterForeColor = gutterForeColor, .BookmarkColor = bookmarkColor, .GutterFont = gutterFont, .TextRangeBoxColor = textRangeBoxColor}
        ' Call this first: the SetSchemeItem calls that follow rebuild the list in order.
        mSettings.Clear()
    End Sub

    Public Sub SetSchemeItem(ByVal one As clsOneSetting)
        ' Appends without checking names; with a duplicate, FindItem returns the first.
        mSettings.Add(one)
    End Sub

    Private Shared Function ColorText(ByVal c As Color) As String
        ' Known colours keep their name, and others become 8 hex digits of ARGB: opaque RGB 10,
        ' 20, 30 gives "FF0A141E".
        If c.IsKnownColor Then Return c.Name
        Return c.ToArgb().ToString("X8")
    End Function

    Private Shared Function ParseColor(ByVal text As String) As Color
        If String.IsNullOrEmpty(text) Then Return Color.Empty
        ' Convert.ToInt32 with base 16 reads an 8-digit value with the top bit set as the same
        ' negative number ToArgb produced, so the colour round-trips.
        If Regex.IsMatch(text, "^[0-9A-Fa-f]{8}$") Then Return Color.FromArgb(Convert.ToInt32(text, 16))
        ' Any other text is taken as a colour name; an unknown name gives a colour with zero ARGB
        ' rather than an exception.
        Return Color.FromName(text)
    End Function

    Private Shared Function FontText(ByVal f As Font) As String
        If f Is Nothing Then Return ""
        ' Invariant culture, so the text reads back the same on any locale.
        Return New FontConverter().ConvertToInvariantString(f)
    End Function

    Private Shared Function ParseFont(ByVal text As String) As Font
        ' A missing font gives Nothing, and RunsToRtf then uses the Default item's font or Courier
        ' New 10.
        If String.IsNullOrEmpty(text) Then Return Nothing
        Return CType(New FontConverter().ConvertFromInvariantString(text), Font)
    End Function

#End Region

#Region "Colouring"

    Private Function FindItem(ByVal itemName As String) As clsOneSetting
        Return mSettings.FirstOrDefault(Function(s) String.Equals(s.Name, itemName, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function IsSpecial(ByVal one As clsOneSetting) As Boolean
        Return Not one.Custom AndAlso (one.Name = ItemDefault OrElse one.Name = ItemComment OrElse one.Name = ItemSkip OrElse one.Name = ItemHighlight)
    End Function

    ''' <summary>
    ''' True when the word is what the item matches: a code such as "G01" matches "G1" and "G001",
    ''' anything else is a pattern the word must start with ("X", "Z-").
    ''' </summary>
    Private Shared Function ItemMatches(ByVal one As clsOneSetting, ByVal word As String) As Boolean
        ' Items with empty match text never match a word.
        If String.IsNullOrEmpty(one.MatchText) Then Return False
        Dim code As Match = CodePattern.Match(one.MatchText)
        ' Code items compare the letter without case and the number by value, so "G01" matches
        ' "G1", "G001" and "g1.0", but not "G10".
        If code.Success Then
            Dim w As Match = CodePattern.Match(word)
            Return w.Success AndAlso String.Equals(w.Groups(1).Value, code.Groups(1).Value, StringComparison.OrdinalIgnoreCase) _
                AndAlso Val(w.Groups(2).Value) = Val(code.Groups(2).Value)
        End If
        Try
            ' Otherwise the match text is a regular expression anchored at the word start, and the
            ' group keeps alternatives such as "X|Y" both anchored. "Z-" matches "Z-5" but not
            ' "Z5", and an invalid pattern counts as no match.
            Return Regex.IsMatch(word, "^(?:" & one.MatchText & ")", RegexOptions.IgnoreCase)
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>The item a word is shown with: custom items first, then standard ones, else Default.</summary>
    Private Function ItemForWord(ByVal word As String, ByVal defaultItem As clsOneSetting) As clsOneSetting
        ' Custom items are tried before standard ones and special items are never tried, so a
        ' custom item wins over a standard one matching the same word. Within each group, list
        ' order decides.
        For Each one As clsOneSetting In mSettings.Where(Function(s) s.Custom).Concat(mSettings.Where(Function(s) Not s.Custom AndAlso Not IsSpecial(s)))
            If ItemMatches(one, word) Then Return one
        Next
        Return defaultItem
    End Function

    ''' <summary>The item of a motion word G00 to G03, or Nothing when the word sets no motion mode.</summary>
    Private Function ModeItem(ByVal word As String) As clsOneSetting
        ' Only G0 to G3 words pass. The first non-special standard item matching the word is
        ' returned, and Nothing leaves the caller's previous mode in force.
        If Not ModeWord.IsMatch(word) Then Return Nothing
        Return mSettings.FirstOrDefault(Function(s) Not s.Custom AndAlso Not IsSpecial(s) AndAlso ItemMatches(s, word))
    End Function

    ''' <summary>
    ''' The comment spans of one line, from the Comment item's delimiters: a character followed by
    ''' its closing bracket is a pair such as "()", any other starts a comment to the end of line.
    ''' </summary>
    Private Function CommentSpans(ByVal line As String) As List(Of Point)
        Dim spans As New List(Of Point)
        ' The delimiters are the Comment item's match text, read for each line; with "();"
        ' parentheses form pairs and ";" comments to the end of the line.
        Dim comment As clsOneSetting = FindItem(ItemComment)
        If comment Is Nothing OrElse String.IsNullOrEmpty(comment.MatchText) Then Return spans
        Dim delims As String = comment.MatchText
        Dim i As Integer = 0
        While i < line.Length
            Dim d As Integer = delims.IndexOf(line(i))
            If d >= 0 Then
                Dim closer As Char = ClosingOf(delims(d))
                If d + 1 < delims.Length AndAlso delims(d + 1) = closer Then
                    ' An unclosed pair runs to the end of the line: in "G1 (note" the span is 3 to
                    ' 8.
                    Dim e As Integer = line.IndexOf(closer, i + 1)
                    If e < 0 Then e = line.Length - 1
                    ' X holds the start and Y the position past the last character, so "(a)" at
                    ' column 3 gives (3, 6).
                    spans.Add(New Point(i, e + 1))
                    i = e + 1
                    Continue While
                ElseIf Not ")]}>".Contains(line(i)) Then
                    spans.Add(New Point(i, line.Length))
                    Exit While
                End If
            End If
            i += 1
        End While
        Return spans
    End Function

    Private Shared Function ClosingOf(ByVal c As Char) As Char
        Dim i As Integer = "([{<".IndexOf(c)
        ' Maps an opening bracket to its closer by position; any other character gives ChrW(0).
        Return If(i < 0, ChrW(0), ")]}>"(i))
    End Function

    ''' <summary>
    ''' Splits text.Substring(start, length) into runs with the item each is shown with. By modes,
    ''' the words of a block take the item of the motion mode G00-G03 in force, which the text
    ''' before start sets up.
    ''' </summary>
    Public Function GetRuns(ByVal text As String, ByVal start As Integer, ByVal length As Integer, ByVal byModes As Boolean) As List(Of StyledRun)
        Dim runs As New List(Of StyledRun)
        ' Without a Default item, a black item with no font is made for this call, so every word
        ' run gets a setting.
        Dim defaultItem As clsOneSetting = If(FindItem(ItemDefault), New clsOneSetting(ItemDefault, "", "*", Nothing, Color.Black, False))
        Dim commentItem As clsOneSetting = If(FindItem(ItemComment), defaultItem)
        Dim skip As clsOneSetting = FindItem(ItemSkip)
        Dim mode As clsOneSetting = Nothing
        If byModes Then
            ' Replays each line before start to find the mode in force, so colouring a late range
            ' scans all earlier text. A line without a G0 to G3 word keeps the mode it found.
            For Each line As String In text.Substring(0, start).Split(ControlChars.Lf)
                mode = If(LineMode(line), mode)
            Next
        End If
        ' Split on LF only; a CR stays as text at the line end, and RtfEscape drops it.
        Dim lines As String() = text.Substring(start, length).Split(ControlChars.Lf)
        For n As Integer = 0 To lines.Length - 1
            ' A run with no Setting carries the line break between lines.
            If n > 0 Then runs.Add(New StyledRun With {.Text = vbLf})
            Dim line As String = lines(n)
            ' A line whose trimmed start begins with the Skip text is shown whole in the Skip
            ' item, comments included, and does not change the mode.
            If skip IsNot Nothing AndAlso Not String.IsNullOrEmpty(skip.MatchText) AndAlso line.TrimStart().StartsWith(skip.MatchText) Then
                runs.Add(New StyledRun With {.Text = line, .Setting = skip})
                Continue For
            End If
            ' The line's own mode covers the whole line, including words before the G-word: in "X5
            ' G2 Y3" all three take the G2 item.
            If byModes Then mode = If(LineMode(line), mode)
            Dim pos As Integer = 0
            For Each span As Point In CommentSpans(line)
                ' With byModes, each non-comment piece takes the mode item, or Default before any
                ' mode is set. Without it, blockItem is Nothing and each word is matched on its
                ' own.
                AddWords(runs, line.Substring(pos, span.X - pos), defaultItem, If(byModes, If(mode, defaultItem), Nothing))
                runs.Add(New StyledRun With {.Text = line.Substring(span.X, span.Y - span.X), .Setting = commentItem})
                pos = span.Y
            Next
            AddWords(runs, line.Substring(pos), defaultItem, If(byModes, If(mode, defaultItem), Nothing))
        Next
        Return runs
    End Function

    ''' <summary>The motion mode item the line sets, or Nothing.</summary>
    Private Function LineMode(ByVal line As String) As clsOneSetting
        Dim mode As clsOneSetting = Nothing
        Dim pos As Integer = 0
        For Each span As Point In CommentSpans(line)
            mode = If(SegmentMode(line.Substring(pos, span.X - pos)), mode)
            pos = span.Y
        Next
        ' Only text outside comments counts: both "(G2) G1" and "G1 (G2)" set the G1 mode.
        Return If(SegmentMode(line.Substring(pos)), mode)
    End Function

    Private Function SegmentMode(ByVal segment As String) As clsOneSetting
        Dim mode As clsOneSetting = Nothing
        For Each w As KeyValuePair(Of Integer, String) In Words(segment)
            ' A later word overrides an earlier one, so "G1 G2" gives G2, and a G-word with no
            ' item leaves the previous one.
            mode = If(ModeItem(w.Value), mode)
        Next
        Return mode
    End Function

    ''' <summary>
    ''' The NC words of a segment with their positions. A match that runs on past its address and
    ''' number (the sequence and program number forms run to the end of the line) gives that word,
    ''' and the rest is split again.
    ''' </summary>
    Private Iterator Function Words(ByVal segment As String, Optional ByVal offset As Integer = 0) As IEnumerable(Of KeyValuePair(Of Integer, String))
        For Each m As Match In mNcWords.Matches(segment)
            Dim lead As Match = LeadingWord.Match(m.Value)
            ' A match longer than its leading letter and number yields that word first. The
            ' remainder is then searched again with positions shifted: for a match "N10 G1" at 0,
            ' N10 comes at 0 and the remainder's words count from 3.
            If lead.Success AndAlso lead.Length < m.Length Then
                Yield New KeyValuePair(Of Integer, String)(offset + m.Index, lead.Value)
                For Each w As KeyValuePair(Of Integer, String) In Words(m.Value.Substring(lead.Length), offset + m.Index + lead.Length)
                    Yield w
                Next
            Else
                ' Keys are positions within the segment given to the outermost call.
                Yield New KeyValuePair(Of Integer, String)(offset + m.Index, m.Value)
            End If
        Next
    End Function

    ''' <summary>Adds a segment without comments: its NC words, and Default for what lies between.</summary>
    Private Sub AddWords(ByVal runs As List(Of StyledRun), ByVal segment As String, ByVal defaultItem As clsOneSetting, ByVal blockItem As clsOneSetting)
        Dim pos As Integer = 0
        For Each w As KeyValuePair(Of Integer, String) In Words(segment)
            ' Gaps between words take the block item when modes are on, or Default otherwise.
            If w.Key > pos Then runs.Add(New StyledRun With {.Text = segment.Substring(pos, w.Key - pos), .Setting = If(blockItem, defaultItem)})
            ' Words take the block item when modes are on, or otherwise the item ItemForWord
            ' picks.
            runs.Add(New StyledRun With {.Text = w.Value, .Setting = If(blockItem, ItemForWord(w.Value, defaultItem))})
            pos = w.Key + w.Value.Length
        Next
        If pos < segment.Length Then runs.Add(New StyledRun With {.Text = segment.Substring(pos), .Setting = If(blockItem, defaultItem)})
    End Sub

    ''' <summary>RTF of text.Substring(start, length), coloured by the scheme.</summary>
    Public Function BuildRtf(ByVal text As String, ByVal start As Integer, ByVal length As Integer, ByVal byModes As Boolean) As String
        ' The whole text is passed so the mode in force before start can be worked out.
        Return RunsToRtf(GetRuns(text, start, length, byModes))
    End Function

    ''' <summary>RTF of one line per item, each in the item's font and colour.</summary>
    Public Function BuildRtfSample(ByRef rtf As String) As Boolean
        ' Cleared first so RegexParseError reports only this call's first invalid pattern.
        mRegexParseError = ""
        For Each one As clsOneSetting In mSettings.Where(Function(s) Not IsSpecial(s) AndAlso Not String.IsNullOrEmpty(s.MatchText))
            Try
                ' Matching an empty string compiles the pattern; an ArgumentException marks it
                ' invalid, and then no RTF is built.
                Regex.Match("", one.MatchText)
            Catch ex As ArgumentException
                mRegexParseError = one.Description & ": " & ex.Message
                Return False
            End Try
        Next
        Dim runs As New List(Of StyledRun)
        For Each one As clsOneSetting In mSettings
            If runs.Count > 0 Then runs.Add(New StyledRun With {.Text = vbLf})
            ' Items with empty or "*" match text show only the description; others show the match
            ' text, two spaces and the description, so match text X with description D gives "X
            ' D".
            Dim sample As String = If(String.IsNullOrEmpty(one.MatchText) OrElse one.MatchText = "*", "", one.MatchText & "  ") & one.Description
            runs.Add(New StyledRun With {.Text = sample, .Setting = one})
        Next
        rtf = RunsToRtf(runs)
        Return True
    End Function

    ''' <summary>RTF of the text in the Highlight item's font and colour.</summary>
    Public Function HighlightRTF(ByVal text As String) As String
        Dim item As clsOneSetting = If(FindItem(ItemHighlight), New clsOneSetting(ItemHighlight, "", "", Nothing, Color.Red, False))
        ' Each LF becomes a break run and each line one run in the Highlight item, so inserted
        ' replacement text keeps its lines.
        Return RunsToRtf(text.Split(ControlChars.Lf).SelectMany(Function(line, i) If(i = 0, {New StyledRun With {.Text = line, .Setting = item}},
            {New StyledRun With {.Text = vbLf}, New StyledRun With {.Text = line, .Setting = item}})).ToList())
    End Function

    ''' <summary>RTF of the whole text coloured by the scheme, each match in the Highlight item.</summary>
    Public Function BuildHighlightRtf(ByVal text As String, ByVal matches As List(Of ReplacementMatch)) As String
        Dim item As clsOneSetting = If(FindItem(ItemHighlight), New clsOneSetting(ItemHighlight, "", "", Nothing, Color.Red, False))
        ' One setting per character; empty text gives an empty array and RTF with no runs.
        Dim styles(text.Length - 1) As clsOneSetting
        Dim pos As Integer = 0
        ' GetRuns keeps every character, LFs included as break runs, so the runs cover the text
        ' exactly and pos ends at text.Length.
        For Each run As StyledRun In GetRuns(text, 0, text.Length, False)
            For i As Integer = pos To pos + run.Text.Length - 1
                styles(i) = run.Setting
            Next
            pos += run.Text.Length
        Next
        For Each m As ReplacementMatch In matches
            ' Colours from Index for the replacement's length, clipped at the text end. LFs keep
            ' their break setting so lines stay separate.
            For i As Integer = m.Index To Math.Min(m.Index + m.Replacement.Length, text.Length) - 1
                If text(i) <> ControlChars.Lf Then styles(i) = item
            Next
            ' Every entry passed in is marked, including one the loop clipped to nothing.
            m.Highlighted = True
        Next
        Dim runs As New List(Of StyledRun)
        Dim startOfRun As Integer = 0
        For i As Integer = 1 To text.Length
            ' A new run starts wherever the setting object changes. The comparison is by
            ' reference, so two items with equal styles still split runs. Adjacent LFs merge into
            ' one run with no Setting.
            If i = text.Length OrElse styles(i) IsNot styles(startOfRun) Then
                runs.Add(New StyledRun With {.Text = text.Substring(startOfRun, i - startOfRun), .Setting = styles(startOfRun)})
                startOfRun = i
            End If
        Next
        Return RunsToRtf(runs)
    End Function

    Private Function RunsToRtf(ByVal runs As List(Of StyledRun)) As String
        Dim defaultItem As clsOneSetting = FindItem(ItemDefault)
        ' The font for runs whose item has none.
        Dim fallbackFont As Font = If(defaultItem IsNot Nothing AndAlso defaultItem.Font IsNot Nothing, defaultItem.Font, New Font("Courier New", 10))
        Dim fonts As New List(Of String)
        Dim colors As New List(Of Integer)
        Dim body As New StringBuilder
        For Each run As StyledRun In runs
            If run.Setting Is Nothing Then
                For Each c As Char In run.Text
                    ' One \par per character, so a break run of two LFs gives two paragraph ends.
                    body.Append("\par" & vbLf)
                Next
                Continue For
            End If
            Dim f As Font = If(run.Setting.Font, fallbackFont)
            ' Fonts are deduplicated by family name only, so two items in one family share an \f
            ' index; size and style are set per run.
            If Not fonts.Contains(f.Name) Then fonts.Add(f.Name)
            Dim argb As Integer = run.Setting.Color.ToArgb()
            If Not colors.Contains(argb) Then colors.Add(argb)
            ' Each run restarts with \plain so bold or italic does not carry over. \fs is in
            ' half-points, so 10 pt gives \fs20, and the colour index is one higher than the list
            ' position.
            body.Append("\plain\f").Append(fonts.IndexOf(f.Name)).Append("\fs").Append(CInt(f.SizeInPoints * 2)) _
                .Append("\cf").Append(colors.IndexOf(argb) + 1)
            If f.Bold Then body.Append("\b")
            If f.Italic Then body.Append("\i")
            If f.Underline Then body.Append("\ul")
            body.Append(" ").Append(RtfEscape(run.Text))
        Next
        Dim rtf As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl")
        For i As Integer = 0 To fonts.Count - 1
            rtf.Append("{\f").Append(i).Append(" ").Append(fonts(i)).Append(";}")
        Next
        ' With no runs, \f0 is still declared so \deff0 refers to a defined font.
        If fonts.Count = 0 Then rtf.Append("{\f0 ").Append(fallbackFont.Name).Append(";}")
        ' The empty entry before the first ";" is colour 0, hence the +1 in each \cf.
        rtf.Append("}{\colortbl ;")
        For Each argb As Integer In colors
            Dim c As Color = Color.FromArgb(argb)
            rtf.Append("\red").Append(c.R).Append("\green").Append(c.G).Append("\blue").Append(c.B).Append(";")
        Next
        ' Header, font table and colour table come first, then the body, closed by the brace
        ' opened with \rtf1.
        Return rtf.Append("}" & vbLf).Append(body).Append("}").ToString()
    End Function

    Private Shared Function RtfEscape(ByVal text As String) As String
        Dim sb As New StringBuilder(text.Length)
        For Each c As Char In text
            Select Case c
                Case "\"c, "{"c, "}"c
                    sb.Append("\"c).Append(c)
                Case ControlChars.Tab
                    sb.Append("\tab ")
                ' CR is dropped; line breaks come only from break runs.
                Case ControlChars.Cr
                Case Else
                    If AscW(c) > 127 Then sb.Append("\u").Append(AscW(c)).Append("?") Else sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

#End Region

#Region "Search and replace"

    ''' <summary>
    ''' Offset of the searched text within the box; FindNextMatch and Replace add it to turn
    ''' positions into box positions.
    ''' </summary>
    Private mRangeStart As Integer
    Private mExcludeComments As Boolean
    Private mMode As MatchType
    Private mSearch As Regex
    Private mText As String = ""
    ''' <summary>
    ''' Where the next search continues in mText: at the end of the last match going forward, at its
    ''' start going backward.
    ''' </summary>
    Private mSearchPos As Integer
    ''' <summary>
    ''' Net length change from Replace calls since the search started; it is added to positions
    ''' because mText itself is not updated.
    ''' </summary>
    Private mReplAdjust As Integer
    ''' <summary>
    ''' The match Replace acts on; a failed find sets it to Nothing.
    ''' </summary>
    Private mLastMatch As Match
    Private ReadOnly mHighlightMatches As New List(Of ReplacementMatch)

    Public Property Replacement As String = ""

    ''' <summary>
    ''' Set it to the text that starts at mRangeStart before calling FindNextMatch.
    ''' </summary>
    Public WriteOnly Property TextToSearch As String
        Set(ByVal value As String)
            mText = value
        End Set
    End Property

    Public ReadOnly Property HighlightMatches As List(Of ReplacementMatch)
        Get
            Return mHighlightMatches
        End Get
    End Property

    ''' <summary>Sets up a search; an invalid regular expression throws ArgumentException.</summary>
    Public Sub SetSearchOptions(ByVal rangeStart As Integer, ByVal findText As String, ByVal matchCase As Boolean, ByVal wholeWord As Boolean, ByVal excludeComments As Boolean, ByVal mode As MatchType)
        mRangeStart = rangeStart
        mExcludeComments = excludeComments
        mMode = mode
        Dim pattern As String = findText
        Select Case mode
            Case MatchType.Simple
                pattern = Regex.Escape(findText)
            Case MatchType.Wildcard
                ' In Wildcard mode, * is any run of characters within a line and ? is one
                ' character other than LF, so "G?1*" finds "G01 X5".
                pattern = Regex.Escape(findText).Replace("\*", "[^\n]*").Replace("\?", "[^\n]")
        End Select
        ' \b needs a word character on one side, so a whole-word find text that starts or ends
        ' with a non-word character such as "(" matches only next to a word character.
        If wholeWord Then pattern = "\b(?:" & pattern & ")\b"
        ' Multiline makes ^ and $ in Regex mode match at each line. An invalid pattern throws
        ' here, and mSearch keeps the previous search.
        mSearch = New Regex(pattern, If(matchCase, RegexOptions.None, RegexOptions.IgnoreCase) Or RegexOptions.Multiline)
    End Sub

    Private Function InComment(ByVal text As String, ByVal index As Integer) As Boolean
        ' Finds the line holding index, then tests its column against that line's comment spans.
        Dim lineStart As Integer = text.LastIndexOf(ControlChars.Lf, Math.Max(index - 1, 0)) + 1
        ' At index 0 the backward search would look at position 0 itself, so the line start is set
        ' to 0.
        If index = 0 Then lineStart = 0
        Dim lineEnd As Integer = text.IndexOf(ControlChars.Lf, index)
        If lineEnd < 0 Then lineEnd = text.Length
        Dim column As Integer = index - lineStart
        Return CommentSpans(text.Substring(lineStart, lineEnd - lineStart)).Any(Function(s) column >= s.X AndAlso column < s.Y)
    End Function

    Private Iterator Function Matches(ByVal text As String) As IEnumerable(Of Match)
        For Each m As Match In mSearch.Matches(text)
            ' Empty matches, which patterns such as "x*" give at every position, are dropped; with
            ' mExcludeComments, so are matches starting inside a comment.
            If m.Length > 0 AndAlso Not (mExcludeComments AndAlso InComment(text, m.Index)) Then Yield m
        Next
    End Function

    ''' <summary>
    ''' Finds the next match in the text set by TextToSearch, or the previous one when backwards is
    ''' set. firstMatch starts over and is cleared. The position returned is in the whole box, after
    ''' the replacements made so far.
    ''' </summary>
    Public Function FindNextMatch(ByRef firstMatch As Boolean, ByRef matchStart As Integer, ByRef matchLength As Integer, ByVal backwards As Boolean) As Boolean
        If firstMatch Then
            ' A backward search starts at the end and a forward one at 0; mReplAdjust resets
            ' because positions restart.
            mSearchPos = If(backwards, mText.Length, 0)
            mReplAdjust = 0
            firstMatch = False
        End If
        Dim found As Match = Nothing
        ' The whole text is matched again on each call, and the loop only picks a match by
        ' position.
        For Each m As Match In Matches(mText)
            If backwards Then
                ' Going backward, the last match ending at or before mSearchPos wins, and the next
                ' call then needs a match ending at or before this one's start.
                If m.Index + m.Length > mSearchPos Then Exit For
                found = m
            ElseIf m.Index >= mSearchPos Then
                found = m
                Exit For
            End If
        Next
        mLastMatch = found
        If found Is Nothing Then Return False
        mSearchPos = If(backwards, found.Index, found.Index + found.Length)
        ' With the range at 100, the match at 5 and one earlier replacement 2 characters longer
        ' than its match, the result is 100 + 5 + 2 = 107.
        matchStart = mRangeStart + found.Index + mReplAdjust
        matchLength = found.Length
        Return True
    End Function

    Private Function ReplacementFor(ByVal m As Match) As String
        ' In Regex mode the replacement may use $1, ${name} and $$ through Match.Result; the other
        ' modes insert it literally.
        If mMode = MatchType.Regex Then Return m.Result(Replacement)
        Return Replacement
    End Function

    ''' <summary>Replaces the match FindNextMatch found last, if it is what the box has selected.</summary>
    Public Function Replace(ByVal rtb As MG_RichTextBox) As Boolean
        If mLastMatch Is Nothing Then Return False
        Dim start As Integer = mRangeStart + mLastMatch.Index + mReplAdjust
        ' Returns False when the selection moved or was edited, so only the text FindNextMatch
        ' reported is replaced.
        If rtb.SelectionStart <> start OrElse rtb.SelectionLength <> mLastMatch.Length Then Return False
        Dim repl As String = ReplacementFor(mLastMatch)
        If HighlightMatch Then
            ' With HighlightMatch, the replacement goes in as RTF in the Highlight item's style.
            rtb.SelectedRtf = HighlightRTF(repl)
        Else
            rtb.SelectedText = repl
        End If
        ' Later matches in mText move by the length difference: replacing "G1" with "G01" adds 1.
        mReplAdjust += repl.Length - mLastMatch.Length
        ' A second Replace without a new find then does nothing.
        mLastMatch = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Replaces every match in text, whose first character is at offset in the box. HighlightMatches
    ''' then holds one entry per replacement; without highlight they count as already highlighted.
    ''' </summary>
    Public Function ReplaceAll(ByVal text As String, ByVal offset As Integer, ByVal length As Integer, ByVal highlight As Boolean) As String
        mHighlightMatches.Clear()
        Dim result As New StringBuilder
        Dim last As Integer = 0
        Dim adjust As Integer = 0
        For Each m As Match In Matches(text)
            Dim repl As String = ReplacementFor(m)
            ' Copies the text between matches unchanged, then the replacement.
            result.Append(text, last, m.Index - last).Append(repl)
            ' Index is where the replacement lands in the new text: with offset 10 and a first
            ' match at 4 replaced by text 3 characters longer, a second match at 20 gets 10 + 20 +
            ' 3 = 33.
            mHighlightMatches.Add(New ReplacementMatch With {.Index = offset + m.Index + adjust, .Replacement = repl, .Highlighted = Not highlight})
            adjust += repl.Length - m.Length
            last = m.Index + m.Length
        Next
        ' The tail after the last match is kept, so with no matches the text comes back unchanged.
        Return result.Append(text.Substring(last)).ToString()
    End Function

    ''' <summary>Fills HighlightMatches with every match in text, whose first character is at offset.</summary>
    Public Sub MatchAll(ByVal text As String, ByVal offset As Integer, ByVal length As Integer)
        mHighlightMatches.Clear()
        For Each m As Match In Matches(text)
            ' No adjustment is needed because nothing is replaced; Highlighted stays False until
            ' BuildHighlightRtf draws the match.
            mHighlightMatches.Add(New ReplacementMatch With {.Index = offset + m.Index, .Replacement = m.Value})
        Next
    End Sub

#End Region

End Class
