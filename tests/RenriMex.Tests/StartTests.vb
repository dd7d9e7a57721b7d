''' <summary>
''' Drives the editor end to end on the shared UI thread: each test opens its own blank or
''' file-backed tab, acts through synthetic keystrokes, tool buttons or direct method calls, then
''' checks text, colours and the side panels. Dialogs that the code raises are queued in advance
''' with Answer or Expect; AllAnswered confirms the queue was emptied and also clears it, so nothing
''' carries over into the next test. Each test that opens a tab resets HasChanges before closing it
''' in Finally, so closing never stops on a save prompt. The Program collection makes every test
''' share one server, one UI thread and one main window.
''' </summary>
<Collection("Program")>
Public Class StartTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this runs each time; BehindLogin returns at
    ''' once after the first call, when MainWindow is already set.
    ''' </summary>
    Public Sub New()
        TestHost.BehindLogin()
    End Sub

    <Fact>
    Public Sub FirstStartOpensABlankArticleAndLoadsTheSynonymsDatabase()
        OnUI(Sub()
                 ' This passes only if both expectations that BehindLogin queued, the Login close
                 ' and the Synonyms Db OK, were used up during start.
                 Assert.True(AllAnswered())
                 Assert.Equal(1, MainWindow.tabArticles.TabPages.Count)
                 Assert.False(RenriMex.GlobalCode.CurrentOpenSpinDocument().isNull)
                 ' BehindLogin waits for this setting to become non-empty, so by now the
                 ' downloaded database has been recorded.
                 Assert.Equal("2023-01-25", RenriMex.GlobalCode.g_settings("syns_db_date"))
                 ' Each g_synonyms value is one string of synonyms separated by pipes, so it is
                 ' split before the membership check.
                 Assert.Contains("fast", CStr(RenriMex.GlobalCode.g_synonyms("quick")).Split("|"c))
             End Sub)
    End Sub

    <Fact>
    Public Sub LoginIsRefusedAndSavedInfoIsFilledBack()
        Dim keys As String() = {"SaveInfo", "Username", "Password"}
        Dim before As String() = keys.Select(Function(k) GetSetting("RenriMex", "Settings", k, "<none>")).ToArray
        Try
            ' The login click shows this box modally; the watch timer from TestHost.Start keeps
            ' ticking inside that modal loop and clicks OK, which is what lets Click return.
            Answer("Login Failed", "OK")
            OnUI(Sub()
                     SaveSetting("RenriMex", "Settings", "SaveInfo", "1")
                     SaveSetting("RenriMex", "Settings", "Username", "writer@example.invalid")
                     SaveSetting("RenriMex", "Settings", "Password", "secret")
                     Dim login As New RenriMex.Login
                     login.Show()
                     ' With SaveInfo set to "1", the dialog's single check box starts ticked and
                     ' the saved username appears in one of its text boxes.
                     Assert.True(FindControls(Of CheckBox)(login).Single.Checked)
                     Assert.Contains(FindControls(Of TextBox)(login), Function(t) t.Text = "writer@example.invalid")
                     Click(login, "Login")
                     ' The account service refuses: the dialog says so and stays, and nothing is let in.
                     Assert.True(login.Visible)
                     ' The refused login leaves the token that BehindLogin set, so no new session
                     ' was stored.
                     Assert.Equal("test-token", RenriMex.GlobalCode.g_uniq)
                     login.Close()

                     ' With SaveInfo set to "0", opening the dialog must untick the box and blank
                     ' the stored username and password, which the two reads below check.
                     SaveSetting("RenriMex", "Settings", "SaveInfo", "0")
                     login = New RenriMex.Login
                     login.Show()
                     Assert.False(FindControls(Of CheckBox)(login).Single.Checked)
                     Assert.Equal("", GetSetting("RenriMex", "Settings", "Username"))
                     Assert.Equal("", GetSetting("RenriMex", "Settings", "Password"))
                     login.Close()
                 End Sub)
            ' Checked outside OnUI, once the UI call has returned, to confirm the Login Failed
            ' answer was used.
            Assert.True(AllAnswered())
        Finally
            ' The index pairs each key with the value captured before the test, so restoring keeps
            ' the same order.
            For i As Integer = 0 To keys.Length - 1
                If before(i) = "<none>" Then
                    DeleteSetting("RenriMex", "Settings", keys(i))
                Else
                    SaveSetting("RenriMex", "Settings", keys(i), before(i))
                End If
            Next
        End Try
    End Sub

    <Fact>
    Public Sub MainWindowStartsWithFontsCategoriesDefaultLayoutAndTheChangeLog()
        OnUI(Sub()
                 ' The font list must be filled at start, and the article font list must hold the
                 ' same names in the same order.
                 Assert.True(MainWindow.cboFontList.Items.Count > 0)
                 Assert.Equal(MainWindow.cboFontList.Items.Cast(Of String), MainWindow.cboArticleFont.Items.Cast(Of String))
                 ' The protected category box lists the keys of g_protected in key order and
                 ' starts on the first.
                 Assert.Equal(RenriMex.GlobalCode.g_protected.Keys.Cast(Of String).First, MainWindow.cboProtectedCategory.Items(0))
                 Assert.Equal(0, MainWindow.cboProtectedCategory.SelectedIndex)
                 ' The layout the window keeps (its m_app file) comes back as it was saved; with no file
                 ' the ribbon keeps its first tab.
                 Dim state As Object = GetType(RenriMex.MainForm).GetField("m_app", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(MainWindow)
                 ' With the saved layout file removed, LoadState finds nothing and the ribbon
                 ' falls back to its first tab, Spin Tools.
                 File.Delete(Application.LocalUserAppDataPath & "/tbscustomdata")
                 MainWindow.ribbonControl.LoadState(state)
                 Assert.Same(MainWindow.toolTabSpinTools, MainWindow.ribbonControl.SelectedTab)
                 ' Round trip: select Publish, save it and write it to disk, move away, then
                 ' reload; Publish coming back proves the layout persists.
                 MainWindow.ribbonControl.SelectedTab = MainWindow.toolTabPublish
                 MainWindow.ribbonControl.SaveState(state)
                 state.PersistNow()
                 MainWindow.ribbonControl.SelectedTab = MainWindow.toolTabSpinTools
                 MainWindow.ribbonControl.LoadState(state)
                 Assert.Same(MainWindow.toolTabPublish, MainWindow.ribbonControl.SelectedTab)
                 ' Puts the default tab back so later tests start from the same ribbon.
                 MainWindow.ribbonControl.SelectedTab = MainWindow.toolTabSpinTools
             End Sub)
        ' Filled in by the Expect callback on the UI thread and read afterwards on the test
        ' thread.
        Dim shown As String = Nothing
        ' The answer runs on the first visible ChangeLog window: it keeps the text, checks that
        ' the box is read-only and closes the window with its Close button.
        Expect(Function(f) TypeOf f Is RenriMex.ChangeLog, Sub(f)
                                                              shown = CType(f, RenriMex.ChangeLog).txtChanges.Text
                                                              Assert.True(CType(f, RenriMex.ChangeLog).txtChanges.ReadOnly)
                                                              Click(f, "Close")
                                                          End Sub)
        ' Finally makes AllAnswered run even when the click throws, so a leftover ChangeLog
        ' expectation is cleared rather than matching a window in a later test.
        Try
            OnUI(Sub() MainWindow.toolChangeLog.PerformClick())
        Finally
            Assert.True(AllAnswered())
        End Try
        ' The shown text starts with the program name and version, and it contains the first line
        ' of the changelog.txt beside the test binaries.
        Assert.StartsWith("RenriMex " & RenriMex.GlobalCode.g_version, shown)
        Assert.Contains(File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "changelog.txt"))(0), shown)
    End Sub

    <Fact>
    Public Sub TypingColoursLevelsMarksSynonymsAndTheCaretFillsThePanels()
        OnUI(Sub()
                 ' An empty path opens a blank article in a new tab, which becomes the current
                 ' document.
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     Dim text As String = "The {quick|fast} dog {ran|{sprinted|dashed}} past Zorblax. It was late."
                     doc.AddCodedTextFast(text, False, False, True)
                     Assert.Equal(text, doc.artf.Text)
                     ' Selects the first character of the first place the word occurs and returns
                     ' its text colour as ARGB.
                     Dim colourAt = Function(word As String)
                                        doc.artf.Select(text.IndexOf(word), 1)
                                        Return doc.artf.SelectionColor.ToArgb
                                    End Function
                     Dim levels As Color() = RenriMex.GlobalCode.g_lvlColors
                     ' Spin depth picks the colour from g_lvlColors: "dog" lies outside every
                     ' brace (0), "quick" is one brace deep (1) and "sprinted" two deep (2).
                     Assert.Equal(levels(0).ToArgb, colourAt("dog"))
                     Assert.Equal(levels(1).ToArgb, colourAt("quick"))
                     Assert.Equal(levels(2).ToArgb, colourAt("sprinted"))
                     ' Terms of the thesaurus stand upright, other words are slanted.
                     doc.artf.Select(text.IndexOf("quick"), 1)
                     Assert.False(doc.artf.SelectionFont.Italic)
                     ' "Zorblax" is not in the synonyms database, so it is shown slanted, while
                     ' "quick" is not.
                     doc.artf.Select(text.IndexOf("Zorblax"), 1)
                     Assert.True(doc.artf.SelectionFont.Italic)

                     ' Tab in the editor moves to the next word: the synonyms and the current sentence follow.
                     doc.artf.Select(text.IndexOf("It was"), 0)
                     ' The caret sits at the start of "It"; moving to the next word skips the word
                     ' holding the caret and selects "was".
                     doc.MoveToNextWord()
                     Assert.Equal("was", doc.artf.SelectedText)
                     ' The synonyms list puts a "(blank)" entry first, then the selected word
                     ' itself.
                     Assert.Equal("(blank)", MainWindow.lstSyns.Items(0))
                     Assert.Equal("was", MainWindow.lstSyns.Items(1))
                     Assert.Equal("It was late.", MainWindow.rtfCurrentSentence.Text)
                     ' Index 3 of "It was late." is the "w" of "was": the current word is bold in
                     ' the sentence panel.
                     MainWindow.rtfCurrentSentence.Select(3, 1)
                     Assert.True(MainWindow.rtfCurrentSentence.SelectionFont.Bold)

                     ' Switching articles refreshes the list for the article shown.
                     Dim first As RenriMex.OpenSpinDocument = RenriMex.GlobalCode.g_spinDocuments(0)
                     ' The first tab is the blank article from start; a caret at 0 there gives no
                     ' word, so the list below is empty.
                     first.spinTab.spinDoc.artf.Select(0, 0)
                     MainWindow.tabArticles.SelectedTab = first.tabPage
                     Assert.Equal(0, MainWindow.lstSyns.Items.Count)
                     MainWindow.tabArticles.SelectedTab = doc.OpenSpinDocument.tabPage
                     Assert.Equal("was", MainWindow.lstSyns.Items(1))

                     ' A brace left open, even as the first character, is marked and nothing is coded.
                     Answer("Mismatched Brackets", "OK")
                     doc.AddCodedTextFast("{quick dog", False, False, True)
                     Assert.True(AllAnswered())
                     doc.artf.Select(0, 1)
                     ' The unmatched brace at index 0 takes the background colour stored in the
                     ' mismatch_color setting.
                     Assert.Equal(CType(RenriMex.GlobalCode.g_settings("mismatch_color"), Color).ToArgb, doc.artf.SelectionBackColor.ToArgb)
                 Finally
                     ' Marking the document unchanged lets the tab close without asking to save.
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SpinTextTypedKeyByKeyStaysWholeColouredAndPaints()
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     Dim text As String = "The {quick|fast} dog {ran|{sprinted|dashed}} home."
                     doc.artf.Focus()
                     ' Each character goes in as key down, character and key up; the Refresh after
                     ' each one forces a paint, so drawing runs after every keystroke.
                     For Each c As Char In text
                         TypeKey(doc.artf, c)
                         doc.artf.Refresh()
                     Next
                     Assert.Equal(text, doc.artf.Text)
                     Dim levels As Color() = RenriMex.GlobalCode.g_lvlColors
                     Dim colourAt = Function(at As Integer)
                                        doc.artf.Select(at, 1)
                                        Return doc.artf.SelectionColor.ToArgb
                                    End Function
                     ' A brace takes the colour of the spin it opens or closes: "{ran" and the
                     ' outer "}" before " home" are level 1, "{sprinted" level 2, and "home" level
                     ' 0.
                     Assert.Equal(levels(1).ToArgb, colourAt(text.IndexOf("{ran")))
                     Assert.Equal(levels(2).ToArgb, colourAt(text.IndexOf("{sprinted")))
                     Assert.Equal(levels(1).ToArgb, colourAt(text.IndexOf("} home")))
                     Assert.Equal(levels(0).ToArgb, colourAt(text.IndexOf("home")))

                     ' Lower Case of a spin run, then the whole text selected and deleted with the key.
                     doc.artf.Select(text.IndexOf("{ran"), "{ran|{sprinted|dashed}} home".Length)
                     ' Called directly with no sender; the run is already lower case, so the text
                     ' must come back unchanged with every brace kept.
                     doc.MnuLowerCaseClick(Nothing, EventArgs.Empty)
                     doc.artf.Refresh()
                     Assert.Equal(text, doc.artf.Text)
                     doc.artf.SelectAll()
                     ' A null character sends no character message, so only the Delete key down
                     ' and up reach the editor, and the whole selection must go.
                     TypeKey(doc.artf, ChrW(0), Keys.Delete)
                     doc.artf.Refresh()
                     Assert.Equal("", doc.artf.Text)
                 Finally
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub KeysDeleteExactlyTheSelectionAcrossLines()
        ' Used by the Spin Together click below; AllAnswered at the end checks that it was asked
        ' once.
        Answer("Spin Paragraphs", "No")
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     doc.artf.Focus()
                     ' From inside the first line to inside the second: Delete, Backspace and a letter typed over it.
                     For Each key As Keys In {Keys.Delete, Keys.Back, Keys.X}
                         ' Each pass replaces the whole article, which is why each assertion
                         ' expects only the one remaining line.
                         doc.AddCodedTextFast("One line." & vbLf & "Two line." & vbLf)
                         ' "One line." plus its line feed fills indices 0 to 9, so 10 characters
                         ' from index 2 span "e line.", the break and "Tw", leaving "On" joined to
                         ' "o line.".
                         doc.artf.Select(2, 10)
                         ' Delete sends no character, Backspace sends character 8 and X sends "x",
                         ' which replaces the selection and gives "Onxo line.".
                         TypeKey(doc.artf, If(key = Keys.Delete, ChrW(0), If(key = Keys.Back, ChrW(8), "x"c)), key)
                         Assert.Equal(If(key = Keys.X, "Onxo line.", "Ono line.") & vbLf, doc.artf.Text)
                     Next
                     ' Three paragraphs spun together keep the text after them.
                     doc.AddCodedTextFast("First para." & vbLf & "Second para." & vbLf & "Third para." & vbLf & "Fourth.")
                     ' The selection stops one character before "Fourth", so the line break ahead
                     ' of it is left out.
                     doc.artf.Select(0, doc.artf.Text.IndexOf("Fourth") - 1)
                     MainWindow.toolSpinTogether.PerformClick()
                     Assert.Equal("{First para.|Second para.|Third para.}" & vbLf & "Fourth.", doc.artf.Text)
                 Finally
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub UndoAndOptionRemovalKeepEveryBrace()
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     doc.artf.Focus()
                     ' Typed key by key, so the brace handling that records undo states runs on
                     ' every brace.
                     For Each c As Char In "The {quick|fast} dog {ran|{sprinted|dashed}} home."
                         TypeKey(doc.artf, c)
                     Next
                     ' Undo goes back to the text as it was when a brace was last typed.
                     doc.DoUndo()
                     ' Undo removes only what followed the last brace typed, " home.", and keeps
                     ' every brace before it.
                     Assert.StartsWith("The {quick|fast} dog {ran|{sprinted|dashed}}", doc.artf.Text)
                     ' Alt+click on "fast" takes it out of its spin.
                     doc.artf.Select(doc.artf.Text.IndexOf("fast") + 1, 0)
                     RunPrivate(doc, GetType(RenriMex.SpinDocument), "RemoveClickedTermFromAllSpins")
                     ' With "fast" removed, "{quick|fast}" keeps one option and becomes plain
                     ' "quick", while the other spin stays whole.
                     Assert.StartsWith("The quick dog {ran|{sprinted|dashed}}", doc.artf.Text)
                 Finally
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub TypingBeforeTheSpinThatOpensAWrappedLine()
        ' Long enough, with many spins, to wrap onto a second display line in the editor.
        Dim first As String = "{The|A} {quick|fast|speedy} {brown|dark} fox {jumps|leaps {over|across}} the {lazy|sleepy|idle} dog and {runs|goes} {far|a long way} {away|off} into the {deep|dark} {woods|forest} {where|in which} {nobody|no one} can {find|see} it {again|any more}."
        ' The server data folder is deleted when the fixture is disposed, so the file goes with
        ' it.
        Dim wrapped As String = Path.Combine(ServerData, "wrapped.txt")
        File.WriteAllText(wrapped, first & vbCrLf & "Second line.")
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab(wrapped, False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     ' The last character of the first line sits on a display line after the
                     ' first, proving the line wraps.
                     Assert.True(doc.artf.GetLineFromCharIndex(first.Length - 1) > 0)
                     doc.artf.Focus()
                     doc.artf.Select(0, 0)
                     TypeKey(doc.artf, "a"c)
                     TypeKey(doc.artf, "b"c)
                     doc.artf.Refresh()
                     ' The CRLF from the file comes back as a single line feed in the editor text.
                     Assert.Equal("ab" & first & vbLf & "Second line.", doc.artf.Text)
                     ' The letters are outside every spin and take its colour.
                     doc.artf.Select(0, 2)
                     Assert.Equal(RenriMex.GlobalCode.g_lvlColors(0).ToArgb, doc.artf.SelectionColor.ToArgb)
                     ' A click before the spin's closing brace, Enter, and a word typed before the brace.
                     doc.artf.Select(8, 0)
                     Press(doc.artf)
                     For Each c As Char In vbCr & "new"
                         ' The carriage return is sent with the Enter key; the letters use the
                         ' keys that TypeKey derives.
                         TypeKey(doc.artf, c, If(c = vbCr, Keys.Enter, Keys.None))
                     Next
                     ' The new line and the word go inside the spin, ahead of its closing brace.
                     Assert.StartsWith("ab{The|A" & vbLf & "new} {quick", doc.artf.Text)
                 Finally
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub LinesPutIntoALineKeepTheRestOfItAfterThem()
        ' The three answers are used in order by the three Spin Together clicks: Yes, Yes, then
        ' No.
        Answer("Spin Paragraphs", "Yes")
        Answer("Spin Paragraphs", "Yes")
        Answer("Spin Paragraphs", "No")
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     ' Spin Together over three paragraphs, with the line break after them and without it.
                     Dim paragraphs As String = "First para." & vbLf & "Second para." & vbLf & "Third para." & vbLf & "Fourth."
                     ' A Yes answer keeps each paragraph with its break plus a blank line, and it
                     ' adds an empty last option.
                     Dim withBlank As String = "{First para." & vbLf & vbLf & "|Second para." & vbLf & vbLf & "|Third para." & vbLf & vbLf & "|}"
                     Dim spun As String() = {withBlank, withBlank, "{First para.|Second para.|Third para.}"}
                     For i As Integer = 0 To 2
                         doc.AddCodedTextFast(paragraphs)
                         ' Pass 1 ends the selection before the line break ahead of "Fourth";
                         ' passes 0 and 2 include it, and both Yes passes give the same result.
                         doc.artf.Select(0, paragraphs.IndexOf("Fourth") - If(i = 1, 1, 0))
                         MainWindow.toolSpinTogether.PerformClick()
                         Assert.Equal(spun(i) & vbLf & "Fourth.", doc.artf.Text)
                     Next
                     ' Two lines pasted inside a line.
                     doc.AddCodedTextFast("Alpha beta." & vbLf & "Gamma delta.")
                     ' Eleven characters from index 6 are "beta.", the break and "Gamma".
                     doc.artf.Select(6, 11)
                     MainWindow.toolClipboardCopy.PerformClick()
                     ' Pasting after the "d" of "delta" splits it: "Gamma d", the copied lines,
                     ' then "elta.".
                     doc.artf.Select(doc.artf.Text.IndexOf("delta") + 1, 0)
                     doc.ClipboardPaste()
                     Assert.Equal("Alpha beta." & vbLf & "Gamma dbeta." & vbLf & "Gammaelta.", doc.artf.Text)
                 Finally
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub WordToolAtTheEndOfAnArticleThatEndsInALineBreak()
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     Dim text As String = "One {two|three} four." & vbLf & "Five six." & vbLf
                     doc.AddCodedTextFast(text)
                     ' Moving from the sentence tool to the word tool must leave the caret at the
                     ' very end, after the final line break.
                     MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsSentence
                     doc.artf.Select(text.Length, 0)
                     MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsWordPhrase
                     Assert.Equal(text.Length, doc.artf.SelectionStart)
                     ' The Right button walks the words, then stays at the end.
                     doc.artf.Select(0, 0)
                     Dim words As New List(Of String)
                     ' Seven presses: the five words, with "{two|three}" selected whole as one
                     ' word, then empty selections once the end is reached.
                     For i As Integer = 1 To 7
                         MainWindow.btnRight.PerformClick()
                         words.Add(doc.artf.SelectedText)
                     Next
                     Assert.Equal({"One", "{two|three}", "four", "Five", "six", "", ""}, words)
                     Assert.Equal(text.Length, doc.artf.SelectionStart)
                 Finally
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub BracesOfTheSpinThatHoldsTheCaretShowOnTheirColour()
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     doc.AddCodedTextFast("A {b|c} d {e|f} g.")
                     ' Recording the current RTF as saved lets the check below show that the brace
                     ' recolouring alone does not count as a change.
                     doc.LastSavedRTF = doc.artf.Rtf
                     doc.artf.Focus()
                     doc.artf.Select(1, 0)
                     Dim level As Integer = RenriMex.GlobalCode.g_lvlColors(1).ToArgb
                     ' The arrow keys put the caret into {b|c}, then into {e|f}: its braces stand on their colour,
                     ' and the saved article is not marked unsaved.
                     For i As Integer = 1 To 11
                         ' In "A {b|c} d {e|f} g." the braces are at 2, 6, 10 and 14; eleven steps
                         ' right from 1 leave the caret at 12, inside {e|f}.
                         TypeKey(doc.artf, ChrW(0), Keys.Right)
                     Next
                     Assert.False(doc.HasChanges)
                     doc.artf.Refresh()
                     ' Inside the spin its braces are inverted: the text takes the editor's back
                     ' colour and the background takes the level colour.
                     Assert.Equal({doc.artf.BackColor.ToArgb, level}, ColoursAt(doc.artf, 10))
                     Assert.Equal({doc.artf.BackColor.ToArgb, level}, ColoursAt(doc.artf, 14))
                     ' Out of the spins, every brace is back in its colour.
                     doc.artf.Select(12, 0)
                     ' Four steps from 12 reach 16, the "g", outside every spin.
                     For i As Integer = 1 To 4
                         TypeKey(doc.artf, ChrW(0), Keys.Right)
                     Next
                     ' Once the caret is outside, all four braces are back to level-1 text on the
                     ' editor's own background.
                     For Each at As Integer In {2, 6, 10, 14}
                         Assert.Equal({level, doc.artf.BackColor.ToArgb}, ColoursAt(doc.artf, at))
                     Next
                 Finally
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub UndoToACaretInASpinGivesItsBracesBackOnTheirColour()
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 Try
                     doc.AddCodedTextFast("One {red|blue|green} day.")
                     doc.artf.Focus()
                     ' Index 25 is the end of "One {red|blue|green} day.", so six steps left reach
                     ' 19, just before the closing brace.
                     doc.artf.Select(25, 0)
                     Dim level As Integer = RenriMex.GlobalCode.g_lvlColors(1).ToArgb
                     ' The caret goes into the spin, where a key let go of after a pause keeps the state for undo;
                     ' an "x" typed, then undone.
                     For i As Integer = 1 To 6
                         TypeKey(doc.artf, ChrW(0), Keys.Left)
                     Next
                     ' More than two seconds pass before the next key, so its key up counts as
                     ' coming after a pause and records the undo state with the caret at 18.
                     Threading.Thread.Sleep(2100)
                     TypeKey(doc.artf, ChrW(0), Keys.Left)
                     TypeKey(doc.artf, "x"c)
                     ' Undoing the "x" goes back to that state: original text with the caret
                     ' inside the spin, so braces 4 and 19 must be inverted again.
                     doc.DoUndo()
                     Assert.Equal("One {red|blue|green} day.", doc.artf.Text)
                     Assert.Equal({doc.artf.BackColor.ToArgb, level}, ColoursAt(doc.artf, 4))
                     Assert.Equal({doc.artf.BackColor.ToArgb, level}, ColoursAt(doc.artf, 19))
                     ' The caret on "day": the braces are in their colour again.
                     doc.artf.Select(21, 0)
                     ' From 21 one step right reaches 22, inside "day", which is outside the spin.
                     TypeKey(doc.artf, ChrW(0), Keys.Right)
                     Assert.Equal({level, doc.artf.BackColor.ToArgb}, ColoursAt(doc.artf, 4))
                     Assert.Equal({level, doc.artf.BackColor.ToArgb}, ColoursAt(doc.artf, 19))
                 Finally
                     doc.HasChanges = False
                     doc.OpenSpinDocument.tabPage.Close()
                 End Try
             End Sub)
    End Sub

    ''' <summary>
    ''' The text and back colours of the editor's character at the index.
    ''' </summary>
    Private Function ColoursAt(ByVal box As RenriMex.RichTextBoxScroll, ByVal at As Integer) As Integer()
        ' Selecting one character moves the editor's selection as a side effect; the callers
        ' reposition the caret afterwards as they need.
        box.Select(at, 1)
        Return {box.SelectionColor.ToArgb, box.SelectionBackColor.ToArgb}
    End Function

    ''' <summary>
    ''' Sends a key to the editor as the keyboard does: key down, its character, key up.
    ''' </summary>
    Private Sub TypeKey(ByVal box As Control, ByVal c As Char, Optional ByVal key As Keys = Keys.None)
        ' Braces, pipe and period map to their OEM keys; any other character uses its upper-case
        ' code, which equals the Keys value for letters, digits and space, so "a" becomes 65,
        ' Keys.A.
        If key = Keys.None Then key = If(c = "{"c, Keys.OemOpenBrackets, If(c = "}"c, Keys.OemCloseBrackets, If(c = "|"c, Keys.OemPipe, If(c = "."c, Keys.OemPeriod, CType(AscW(Char.ToUpper(c)), Keys)))))
        ' WndProc is protected, so it is reached by reflection; Invoke dispatches virtually, so
        ' the editor's own override handles each message.
        Dim send As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' The messages are WM_KEYDOWN, WM_CHAR and WM_KEYUP; they are delivered directly rather
        ' than posted, so every handler has run before TypeKey returns.
        send.Invoke(box, New Object() {Message.Create(box.Handle, &H100, CType(key, IntPtr), IntPtr.Zero)})
        ' A null character means a key with no character, such as Delete or an arrow, so no
        ' WM_CHAR is sent.
        If c <> ChrW(0) Then send.Invoke(box, New Object() {Message.Create(box.Handle, &H102, CType(AscW(c), IntPtr), IntPtr.Zero)})
        send.Invoke(box, New Object() {Message.Create(box.Handle, &H101, CType(key, IntPtr), IntPtr.Zero)})
    End Sub

End Class
