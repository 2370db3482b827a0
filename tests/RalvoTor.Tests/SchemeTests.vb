' Tests the colour scheme class on its own and then, in ProgramServicesTests, the shortcut store,
' error logger, licence check and combo history helpers. Scheme tests load Sample.xml from the
' test output's Data folder into a scheme whose DataFolder is a fresh temporary folder, so saving,
' renaming and deleting touch only copies. A loaded scheme does three jobs here: it splits text
' into styled runs and RTF, it searches with simple, wildcard and regex patterns, and it replaces
' matches while reporting where each one landed.
Imports RalvoTor

Public Class SchemeTests

    ''' <summary>
    ''' Resolved from the test's base directory, so it points into the output folder's
    ''' Data\ColorSchemes.
    ''' </summary>
    Private Shared ReadOnly SampleScheme As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "ColorSchemes", "Sample.xml")

    Private Shared Function LoadSample() As clsColorScheme
        Dim scheme As New clsColorScheme With {.DataFolder = TempFolder()}
        ' Load gets a full path here, while other tests pass a bare name that is looked up in
        ' DataFolder.
        Assert.True(scheme.Load(SampleScheme))
        Return scheme
    End Function

    Private Shared Function Item(scheme As clsColorScheme, name As String) As clsOneSetting
        ' First throws when the sample has no setting of that name, so the test fails at that
        ' point.
        Return scheme.Settings.First(Function(s) s.Name = name)
    End Function

    <Fact>
    Public Sub SchemeLoadsWithItsEventsInOrderAndIsSavedRenamedCopiedAndDeleted()
        Dim folder = TempFolder()
        File.Copy(SampleScheme, Path.Combine(folder, "Sample.xml"))
        ' DataFolder ends with a separator here but not for the reload below; both forms are
        ' expected to work.
        Dim scheme As New clsColorScheme With {.DataFolder = folder & Path.DirectorySeparatorChar}
        Dim events As New List(Of String)
        ' The handlers record the load order: a start event naming the background colour, one
        ' event per setting, then an end event.
        AddHandler scheme.OnStartLoading, Sub(back, indent, gutterBack, gutterFore, bookmark, gutterFont, box) events.Add("start " & back.Name)
        AddHandler scheme.OnEachSetting, Sub(one) events.Add(one.Name)
        AddHandler scheme.OnEndLoading, Sub(indent) events.Add("end")
        Assert.True(scheme.Load("Sample"))
        Assert.Equal("start White", events.First())
        Assert.Equal("end", events.Last())
        ' The middle events must match Settings in the same order, so OnEachSetting fires once per
        ' item.
        Assert.Equal(scheme.Settings.Select(Function(s) s.Name), events.Skip(1).Take(events.Count - 2))
        Assert.Equal("Sample", scheme.Name)

        Item(scheme, "X").Color = Color.Teal
        scheme.Name = "Mine"
        Assert.True(scheme.Save())
        ' Rename with True leaves Mine.xml in place, as a copy would; with False the old
        ' Mine_Copy.xml disappears.
        Assert.True(scheme.Rename("Mine_Copy", True))
        Assert.True(File.Exists(Path.Combine(folder, "Mine.xml")))
        Assert.True(scheme.Rename("Renamed", False))
        Assert.False(File.Exists(Path.Combine(folder, "Mine_Copy.xml")))

        Dim reloaded As New clsColorScheme With {.DataFolder = folder}
        Assert.True(reloaded.Load("Renamed"))
        Assert.Equal(Color.Teal.ToArgb(), Item(reloaded, "X").Color.ToArgb())
        Assert.Equal(10.0F, Item(reloaded, "X").Font.Size)
        Assert.True(reloaded.Delete())
        Assert.False(File.Exists(Path.Combine(folder, "Renamed.xml")))

        events.Clear()
        ' A missing scheme gives False without raising any load event.
        Assert.False(scheme.Load("Missing"))
        Assert.Empty(events)
    End Sub

    <Fact>
    Public Sub WordsCommentsSkippedBlocksAndModesTakeTheirItems()
        Dim scheme = LoadSample()
        ' Covers a bracketed comment, a block skipped with a slash, a comment after a semicolon,
        ' and a last line with no G word of its own.
        Dim text = "N10 G00 X1.5 Z-2. (ROUGH)" & vbLf & "/N20 M00" & vbLf & "N30 G01 Y2. ; FINISH" & vbLf & "N40 X3."
        Dim runs = scheme.GetRuns(text, 0, text.Length, False)
        ' Returns the style name of the first run whose text is the given word.
        Dim styleOf = Function(word As String) runs.First(Function(r) r.Text = word).Setting.Name
        Assert.Equal("X", styleOf("X1.5"))
        ' In the sample, Z-2. takes Custom_2 and G00 takes Rapid, and the whole skipped block is a
        ' single Skip run.
        Assert.Equal("Custom_2", styleOf("Z-2."))
        Assert.Equal("Rapid", styleOf("G00"))
        Assert.Equal("Comment", styleOf("(ROUGH)"))
        Assert.Equal("Skip", styleOf("/N20 M00"))
        Assert.Equal("Comment", styleOf("; FINISH"))
        ' The spaces between words take Default. Joining all runs gives back the text, so no
        ' character is lost or repeated.
        Assert.Equal("Default", styleOf(" "))
        Assert.Equal(text, String.Concat(runs.Select(Function(r) r.Text)))

        Dim start = text.IndexOf("N40")
        ' The range starts at N40, so only the last line is split; with the last argument True,
        ' X3. takes the Cutting style.
        Dim byModes = scheme.GetRuns(text, start, text.Length - start, True)
        Assert.Equal("Cutting", byModes.First(Function(r) r.Text = "X3.").Setting.Name)

        Dim box As New RichTextBox()
        ' The RTF is loaded into a plain RichTextBox, and the colours read back at X1.5 and ROUGH
        ' must be those of the X and Comment items.
        box.Rtf = scheme.BuildRtf(text, 0, text.Length, False)
        Assert.Equal(text, box.Text)
        box.Select(text.IndexOf("X1.5"), 4)
        Assert.Equal(Item(scheme, "X").Color.ToArgb(), box.SelectionColor.ToArgb())
        box.Select(text.IndexOf("ROUGH"), 5)
        Assert.Equal(Item(scheme, "Comment").Color.ToArgb(), box.SelectionColor.ToArgb())
    End Sub

    <Fact>
    Public Sub SampleRtfHasOneLinePerItemAndRejectsABadPattern()
        Dim scheme = LoadSample()
        Dim box As New RichTextBox()
        ' BuildRtfSample fills its argument with one line per scheme item, and line index 1 is
        ' expected to name X Positions.
        Assert.True(scheme.BuildRtfSample(box.Rtf))
        Assert.Equal(scheme.Settings.Count, box.Lines.Length)
        Assert.Contains("X Positions", box.Lines(1))

        ' G( has an unclosed group, so building the sample fails and RegexParseError names the
        ' item.
        scheme.SetSchemeItem(New clsOneSetting("Custom_9", "Broken", "G(", Nothing, Color.Red, True))
        Dim rtf As String = ""
        Assert.False(scheme.BuildRtfSample(rtf))
        Assert.Contains("Broken", scheme.RegexParseError)
    End Sub

    <Fact>
    Public Sub SearchFindsByEachModeAndOptionAndWraps()
        Dim scheme = LoadSample()
        Dim text = "G01 X10 (x10 note)" & vbLf & "G01 x10 X100"
        ' Sets the options with offset 5, then collects match starts until FindNextMatch returns
        ' False. The first call clears the first flag, and 5 is subtracted because each start
        ' comes back with the offset added.
        Dim find = Function(pattern As String, matchCase As Boolean, wholeWord As Boolean, exclude As Boolean, mode As clsColorScheme.MatchType) As List(Of Integer)
                       scheme.SetSearchOptions(5, pattern, matchCase, wholeWord, exclude, mode)
                       scheme.TextToSearch = text
                       Dim found As New List(Of Integer)
                       Dim first = True
                       Dim start, length As Integer
                       While scheme.FindNextMatch(first, start, length, False)
                           Assert.False(first)
                           found.Add(start - 5)
                       End While
                       Return found
                   End Function
        ' X10 sits at 4, x10 at 9 inside the brackets, x10 at 23, and X100 starts at 27. Match
        ' case drops 9 and 23, whole word drops 27 because X100 runs on past X10, and exclude
        ' drops 9, the one inside the brackets.
        Assert.Equal({4, 9, 23, 27}, find("X10", False, False, False, clsColorScheme.MatchType.Simple))
        Assert.Equal({4, 27}, find("X10", True, False, False, clsColorScheme.MatchType.Simple))
        Assert.Equal({4, 9, 23}, find("X10", False, True, False, clsColorScheme.MatchType.Simple))
        Assert.Equal({4, 23, 27}, find("X10", False, False, True, clsColorScheme.MatchType.Simple))
        ' The wildcard finds only 27, where X100 supplies a character between 1 and 0. The regex
        ' needs at least one digit after X1, so it takes X10 and X100.
        Assert.Equal({27}, find("X1?0", True, False, False, clsColorScheme.MatchType.Wildcard))
        Assert.Equal({4, 27}, find("X1\d+", True, False, False, clsColorScheme.MatchType.Regex))
        ' An invalid regex makes SetSearchOptions throw ArgumentException at once.
        Assert.Throws(Of ArgumentException)(Sub() scheme.SetSearchOptions(0, "X(", False, False, False, clsColorScheme.MatchType.Regex))

        scheme.SetSearchOptions(0, "X10", True, False, False, clsColorScheme.MatchType.Simple)
        scheme.TextToSearch = text
        Dim again = True, s1, l1 As Integer
        ' With the last argument True, the first match reported is 27, the last case-matched X10
        ' in the text, rather than 4.
        Assert.True(scheme.FindNextMatch(again, s1, l1, True))
        Assert.Equal(27, s1)
    End Sub

    <Fact>
    Public Sub ReplaceAllReportsEachReplacementAtItsNewPlace()
        Dim scheme = LoadSample()
        ' Exclude is on, so X9 inside the brackets stays; $1 carries the captured digits into the
        ' replacement.
        scheme.SetSearchOptions(0, "X(\d+)", True, False, True, clsColorScheme.MatchType.Regex)
        scheme.Replacement = "X$1.0"
        Dim text = "G01 X1 (X9)" & vbLf & "X22"
        ' Indexes are given in the new text plus the offset 100. X1.0 is at 104, and X22, at 12 in
        ' the old text, moves to 14 because X1 grew by two characters, giving 114.
        Assert.Equal("G01 X1.0 (X9)" & vbLf & "X22.0", scheme.ReplaceAll(text, 100, text.Length, True))
        Assert.Equal({104, 114}, scheme.HighlightMatches.Select(Function(m) m.Index))
        Assert.Equal({"X1.0", "X22.0"}, scheme.HighlightMatches.Select(Function(m) m.Replacement))
        ' None of the reported matches is marked as highlighted.
        Assert.All(scheme.HighlightMatches, Sub(m) Assert.False(m.Highlighted))

        ' With offset 10, X5 is reported at 10 and X6 at 13.
        scheme.MatchAll("X5 X6", 10, 5)
        Assert.Equal({10, 13}, scheme.HighlightMatches.Select(Function(m) m.Index))
        Dim box As New RichTextBox()
        ' The indexes are shifted back by 10 so they point into the string being built. Position 3
        ' is the X of X6 and must take the Highlight colour.
        box.Rtf = scheme.BuildHighlightRtf("X5 X6", scheme.HighlightMatches.Select(Function(m) New clsColorScheme.ReplacementMatch With {.Index = m.Index - 10, .Replacement = m.Replacement}).ToList())
        Assert.Equal("X5 X6", box.Text)
        box.Select(3, 1)
        Assert.Equal(Item(scheme, "Highlight").Color.ToArgb(), box.SelectionColor.ToArgb())
    End Sub

    <Fact>
    Public Sub ReplaceChangesOnlyTheSelectedMatchAndShiftsTheNext()
        Dim scheme = LoadSample()
        Dim box As New MG_RichTextBox With {.Text = "X1 X1 X1"}
        scheme.SetSearchOptions(0, "X1", True, False, False, clsColorScheme.MatchType.Simple)
        scheme.Replacement = "X100"
        scheme.TextToSearch = box.Text
        Dim first = True, start, length As Integer
        Assert.True(scheme.FindNextMatch(first, start, length, False))
        ' Replace returns False while the box has no selection on the match. After the match is
        ' selected, only the first X1 changes.
        Assert.False(scheme.Replace(box))
        box.Select(start, length)
        Assert.True(scheme.Replace(box))
        Assert.Equal("X100 X1 X1", box.Text)
        Assert.True(scheme.FindNextMatch(first, start, length, False))
        ' The second X1, at 3 in the old text, is now found at 5 because X100 is two characters
        ' longer.
        Assert.Equal(5, start)
    End Sub

End Class

''' <summary>
''' Each test builds the menu, files or combos it needs, so none of them needs a main window.
''' </summary>
Public Class ProgramServicesTests

    <Fact>
    Public Sub ShortcutChangeSurvivesSaveAndLoadAndBackupRestoresDefaults()
        Dim file = Path.Combine(TempFolder(), "Shortcuts.xml")
        Dim menu As New MenuStrip()
        Dim fileMenu As New ToolStripMenuItem("&File")
        Dim open As New ToolStripMenuItem("&Open...") With {.ShortcutKeys = Keys.Control Or Keys.O}
        fileMenu.DropDownItems.Add(open)
        menu.Items.Add(fileMenu)

        ' Keys come from item texts with the ampersand and the trailing dots removed, and each is
        ' joined to its parent's key by a dot.
        Dim shortcuts As New clsShortcuts(file, menu.Items)
        Assert.Equal({"File", "File.Open"}, shortcuts.Shortcuts.Keys)
        Assert.Equal("Ctrl+O", shortcuts.ShortcutKeyToString(shortcuts.Shortcuts("File.Open").KeyCombo))
        ' A plain letter with no modifier gives an empty string.
        Assert.Equal("", shortcuts.ShortcutKeyToString(Keys.A))
        shortcuts.Shortcuts("File.Open").KeyCombo = Keys.Control Or Keys.Shift Or Keys.F5
        Assert.True(shortcuts.SaveShortcuts())

        ' A second store over the same file reads the saved combination back, and ApplyTo writes
        ' it onto the menu item.
        Dim reloaded As New clsShortcuts(file, menu.Items)
        Assert.Equal(Keys.Control Or Keys.Shift Or Keys.F5, reloaded.Shortcuts("File.Open").KeyCombo)
        reloaded.ApplyTo(menu.Items)
        Assert.Equal(Keys.Control Or Keys.Shift Or Keys.F5, open.ShortcutKeys)

        ' Restoring the backup and reloading brings back Ctrl+O, the combination held before the
        ' save.
        Assert.True(reloaded.RestoreBackupFile())
        reloaded.LoadShortcuts()
        Assert.Equal(Keys.Control Or Keys.O, reloaded.Shortcuts("File.Open").KeyCombo)
    End Sub

    <Fact>
    Public Sub LogErrorNeverThrowsAndLandsInTheLogFile()
        Dim logFile = Path.Combine(TempFolder(), "Logs", "ErrorLog.xml")
        ' Instance with a path returns the shared logger, and the call without one returns that
        ' same object.
        Dim log = MG_ExceptionLogger.clsLogger.Instance(logFile)
        Assert.Same(log, MG_ExceptionLogger.clsLogger.Instance())
        Dim shown As String = Nothing
        AddHandler log.Status, Sub(message) shown = message
        log.LogError(New InvalidOperationException("disk <full>"))
        ' A Nothing exception must not throw, and afterwards the Status message and the logged
        ' entry still hold the earlier message.
        log.LogError(Nothing)
        Assert.Equal("disk <full>", shown)
        Assert.Contains(log.Exceptions, Function(e) e.Message = "disk <full>")
        ' The log parses as XML with the angle brackets of the message intact, so the text is
        ' escaped when written.
        Dim contents = Xml.Linq.XElement.Parse(log.ReadLogContents)
        Assert.Equal("disk <full>", contents.Elements("Error").Last().Element("Message").Value)
    End Sub

    <Fact>
    Public Sub ExpiredLicenceRefusesEveryGatedFeature()
        ' An empty licence string is reported as expired, and the level stays at Editor.
        Assert.Equal(LicenseMgr.eLicenseLevel.eLicExpired, LicenseMgr.CheckLicense(""))
        Assert.Equal(enumLevel.Editor, LicLevel)
        Dim results As New List(Of Boolean)
        ' Each higher level is refused with one message box, three in all, while Editor is still
        ' allowed.
        Dim boxes = CloseMessageBoxes(Sub()
                                          results.Add(IsLicensed(enumLevel.All))
                                          results.Add(IsLicensed(enumLevel.Standard))
                                          results.Add(IsLicensed(enumLevel.Registered))
                                      End Sub)
        Assert.Equal({False, False, False}, results)
        Assert.Equal(3, boxes)
        Assert.True(IsLicensed(enumLevel.Editor))
    End Sub

    <Fact>
    Public Sub ComboHistoryIsKeptPerComboAndNamesAreListedWithoutExtension()
        Dim folder = TempFolder()
        ' Only the two XML names, without extension, must replace the combo's old item, and the
        ' typed text is kept.
        File.WriteAllText(Path.Combine(folder, "Mill.xml"), "")
        File.WriteAllText(Path.Combine(folder, "Lathe.xml"), "")
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "")
        Dim combo As New ComboBox With {.Text = "Lathe"}
        combo.Items.Add("old")
        clsUtils.LoadComboNames(folder, combo, "*.xml")
        Assert.Equal({"Lathe", "Mill"}, combo.Items.Cast(Of String).OrderBy(Function(s) s))
        Assert.Equal("Lathe", combo.Text)

        Dim find As New ComboBox With {.Name = "cboFindTest", .Text = "G01"}
        find.Items.Add("X10")
        ' Each combo's list is saved under its Name. Restoring cboFindTest gives its typed text
        ' followed by its item, and the other combo has no effect on it.
        clsUtils.SaveComboList(find)
        Dim other As New ComboBox With {.Name = "cboOtherTest", .Text = "M30"}
        clsUtils.SaveComboList(other)
        Dim restored As New ComboBox With {.Name = "cboFindTest"}
        clsUtils.GetComboList(restored)
        Assert.Equal({"G01", "X10"}, restored.Items.Cast(Of String))
    End Sub

End Class
