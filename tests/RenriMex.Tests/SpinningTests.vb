''' <summary>
''' Checks the spinning tools of the main window end to end: each test opens a fresh article tab,
''' drives the shared window's lists, buttons, menus and keys, then asserts the article's coded text
''' and selection. Events are raised directly through reflection, so a test needs no real mouse or
''' keyboard input. Every test closes its article in a Finally block and resets any checkbox it
''' touched, because the window and its option state are shared by all tests in the "Program"
''' collection, which xUnit runs one at a time. Most tests run inside OnUI; the spin-group test
''' waits outside it.
''' </summary>
<Collection("Program")>
Public Class SpinningTests

    Public Sub New()
        ' xUnit builds a new instance for each test, so this runs before every test.
        TestHost.BehindLogin()
    End Sub

    ''' <summary>A new article tab holding the text as the editor codes it (typing, pasting).</summary>
    Private Shared Function NewArticle(ByVal text As String) As RenriMex.SpinDocument
        ' The new tab becomes the current one, so the next line reads the document just opened.
        ' The caret is put at 0 so each test's own Select and Move calls start from a known place.
        RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
        Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
        doc.AddCodedTextFast(text, False, False, True)
        doc.artf.Select(0, 0)
        Return doc
    End Function

    ''' <summary>
    ''' The tool tab goes back to word/phrase. Setting SelectedTab to the tab that is already
    ''' selected does not raise a change in WinForms, so a later test that picks the sentence,
    ''' paragraph or other tool tab still triggers that tab's selection logic. HasChanges is cleared
    ''' before the tab page closes.
    ''' </summary>
    Private Shared Sub CloseArticle(ByVal doc As RenriMex.SpinDocument)
        MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsWordPhrase
        doc.HasChanges = False
        doc.OpenSpinDocument.tabPage.Close()
    End Sub

    ''' <summary>Raises a control's event as a click, key or mouse press on it does.</summary>
    Private Shared Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal args As EventArgs)
        ' The method is looked up by name on Control, where OnClick, OnMouseDown, OnKeyDown and
        ' OnPreviewKeyDown are protected. MethodInfo.Invoke dispatches virtually, so overrides in
        ' ListBox or the editor control run, and so do their event handlers.
        GetType(Control).GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctl, New Object() {args})
    End Sub

    Private Shared Function Marked(ByVal term As String) As String
        ' Wraps a term in the same two control characters that IdentifySynonymsLocal puts around
        ' each term it recognises, so expected strings can be built with it.
        Return Chr(1) & term & Chr(2)
    End Function

    <Fact>
    Public Sub ClickingSynonymsBuildsTheSpinAndReplaceAllSpreadsIt()
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("The quick dog ran. A quick cat sat.")
                 Try
                     Dim lst As ListBox = MainWindow.lstSyns
                     ' Position 3 is the space before "quick", so MoveToNextWord selects "quick".
                     ' The list then holds "(blank)" at 0, the word itself at 1 (selected), and
                     ' its synonyms after.
                     doc.artf.Select(3, 0)
                     doc.MoveToNextWord()
                     Assert.Equal("quick", doc.artf.SelectedText)
                     Assert.Equal({"(blank)", "quick"}, lst.Items.Cast(Of String).Take(2))
                     Assert.True(lst.GetSelected(1))
                     Assert.Contains("fast", lst.Items.Cast(Of String))

                     ' The synonym under the mouse: its own synonyms in the status bar.
                     Dim rect As Rectangle = lst.GetItemRectangle(lst.Items.IndexOf("fast"))
                     ' A right press over the "fast" item reports that item's own entry, not the
                     ' selected word's. The count is the number of "|"-separated pieces in the
                     ' stored entry minus one: an entry that splits into 5 pieces reads "has 4
                     ' synonyms".
                     Raise(lst, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, rect.X + 2, rect.Y + 2, 0))
                     Dim item As String = "fast"
                     Assert.Equal("""" & item & """ has " & (CStr(RenriMex.GlobalCode.g_synonyms(item)).Split("|"c).Length - 1) & " synonyms in the thesaurus.", MainWindow.status.Text)

                     lst.SetSelected(lst.Items.IndexOf("fast"), True)
                     ' "quick" stays selected at index 1, so with "fast" added, the click turns
                     ' the word into a two-option spin and selects the whole spin.
                     Raise(lst, "OnClick", EventArgs.Empty)
                     Assert.Equal("The {quick|fast} dog ran. A quick cat sat.", doc.artf.Text)
                     Assert.Equal("{quick|fast}", doc.artf.SelectedText)

                     ' Replace All copies the spin to every other plain "quick" in the article.
                     MainWindow.btnReplaceAll.PerformClick()
                     Assert.Equal("The {quick|fast} dog ran. A {quick|fast} cat sat.", doc.artf.Text)
                 Finally
                     CloseArticle(doc)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub ReplaceModeBlankAlphabeticalAndMetricsOutsideTheSynonyms()
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("A quick cat sat on big Zorblax.")
                 Dim lst As ListBox = MainWindow.lstSyns
                 Try
                     ' In replace mode, a single choice overwrites the word instead of building a
                     ' spin, and the caret moves on to the next word.
                     MainWindow.chkWordReplace.Checked = True
                     doc.artf.Select(1, 0)
                     doc.MoveToNextWord()
                     Dim choice As String = lst.Items(3)
                     lst.SelectedIndex = 3
                     Raise(lst, "OnClick", EventArgs.Empty)
                     ' One choice replaces the word and the next word is taken.
                     Assert.Equal("A " & choice & " cat sat on big Zorblax.", doc.artf.Text)
                     Assert.Equal("cat", doc.artf.SelectedText)
                     ' Index 0 is "(blank)": it replaces "cat" with nothing, so both surrounding
                     ' spaces remain, giving two spaces in a row.
                     lst.SelectedIndex = 0
                     Raise(lst, "OnClick", EventArgs.Empty)
                     Assert.Equal("A " & choice & "  sat on big Zorblax.", doc.artf.Text)
                     MainWindow.chkWordReplace.Checked = False

                     ' Alphabetical sorts the synonyms; "(blank)" and the word keep their places.
                     doc.artf.Select(doc.artf.Text.IndexOf(" big"), 0)
                     doc.MoveToNextWord()
                     Assert.Equal("big", doc.artf.SelectedText)
                     MainWindow.chkSynsAlpha.Checked = True
                     ' The first two items are left out because they do not sort. Items containing
                     ' " | " are spin groups (see the spin-group test), so the check covers only
                     ' single synonyms.
                     Dim syns As List(Of String) = lst.Items.Cast(Of String).Skip(2).Where(Function(s) s.IndexOf(" | ") = -1).ToList
                     Assert.Equal({"(blank)", "big"}, lst.Items.Cast(Of String).Take(2))
                     Assert.Equal(syns.OrderBy(Function(s) s, StringComparer.CurrentCultureIgnoreCase), syns)
                     Assert.True(syns.Count > 1)
                     MainWindow.chkSynsAlpha.Checked = False
                     ' Turning the option off must restore the list's unsorted order.
                     Assert.False(lst.Sorted)

                     ' A word with no synonyms: the list holds "(blank)" and the word; pressing on "(blank)"
                     ' or below the items shows nothing.
                     doc.artf.Select(doc.artf.Text.IndexOf(" Zorblax"), 0)
                     doc.MoveToNextWord()
                     Assert.Equal({"(blank)", "Zorblax"}, lst.Items.Cast(Of String))
                     ' A sentinel status text shows whether the following presses change it.
                     MainWindow.status.Text = "unchanged"
                     ' The first press is below the last item, the second lands on "(blank)";
                     ' neither should report anything.
                     Raise(lst, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, lst.ClientSize.Height - 2, 0))
                     Raise(lst, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                     Assert.Equal("unchanged", MainWindow.status.Text)
                     ' A press on item 1, the word itself, reports its lack of synonyms.
                     Raise(lst, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, lst.GetItemRectangle(1).Y + 2, 0))
                     Assert.Equal("""Zorblax"" has no synonyms in the thesaurus.", MainWindow.status.Text)
                 Finally
                     ' Options are reset here as well as in the body, so a failed assertion does
                     ' not leave replace or alphabetical mode on for later tests.
                     MainWindow.chkWordReplace.Checked = False
                     MainWindow.chkSynsAlpha.Checked = False
                     CloseArticle(doc)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub RewritesJoinTheSentenceAndParagraphSpins()
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("The dog ran. It was late." & vbLf & "Second paragraph here.")
                 Try
                     ' Choosing the sentence tool tab selects the sentence at the caret, here the
                     ' first one, ending at its full stop.
                     MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsSentence
                     Assert.Equal("The dog ran.", doc.artf.SelectedText)
                     Assert.Equal({"(blank)", "The dog ran."}, MainWindow.lstSentences.Items.Cast(Of String))
                     MainWindow.txtAddSentence.Text = "The hound ran."
                     MainWindow.btnAddSentence.PerformClick()
                     Assert.Equal("{The dog ran.|The hound ran.} It was late." & vbLf & "Second paragraph here.", doc.artf.Text)
                     ' Clicking the list again: only the rewrite left selected replaces the spin.
                     MainWindow.lstSentences.SetSelected(1, False)
                     Raise(MainWindow.lstSentences, "OnClick", EventArgs.Empty)
                     Assert.Equal("The hound ran. It was late." & vbLf & "Second paragraph here.", doc.artf.Text)

                     doc.artf.Select(0, 0)
                     ' The paragraph tool selects up to the line break, so the paragraph spin
                     ' below leaves the second paragraph outside the braces.
                     MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsParagraph
                     Assert.Equal("The hound ran. It was late.", doc.artf.SelectedText)
                     MainWindow.txtAddParagraph.Text = "A new first paragraph."
                     MainWindow.btnAddParagraph.PerformClick()
                     Assert.Equal("{The hound ran. It was late.|A new first paragraph.}" & vbLf & "Second paragraph here.", doc.artf.Text)
                 Finally
                     CloseArticle(doc)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub TabAndShiftTabSelectEachParagraphWhole()
        OnUI(Sub()
                 ' The first paragraph holds a spin and ends in "!", so the selection must cover
                 ' spin and punctuation alike.
                 Dim paragraphs As String() = {"The quick dog ran. A {big|large} cat sat down!", "Second part starts here. It ends now.", "Third one."}
                 Dim doc As RenriMex.SpinDocument = NewArticle(String.Join(vbLf, paragraphs))
                 Try
                     MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsParagraph
                     Assert.Equal(paragraphs(0), doc.artf.SelectedText)
                     ' Tab twice to the last paragraph, then Shift+Tab twice back to the first.
                     Dim expected As Integer() = {1, 2, 1, 0}
                     For n As Integer = 0 To 3
                         Raise(doc.artf, "OnKeyDown", New KeyEventArgs(If(n < 2, Keys.Tab, Keys.Tab Or Keys.Shift)))
                         Assert.Equal(paragraphs(expected(n)), doc.artf.SelectedText)
                     Next
                     ' Past the last paragraph only blank lines are left: the caret collapses there.
                     doc.AddCodedTextFast(String.Join(vbLf, paragraphs) & vbLf & vbLf, False, False, True)
                     ' The caret is put on the line break just before "Third", so the next
                     ' paragraph found is "Third one.".
                     doc.artf.Select(doc.artf.Text.IndexOf("Third") - 1, 0)
                     doc.MoveToNextParagraph()
                     Assert.Equal(paragraphs(2), doc.artf.SelectedText)
                     ' Only blank lines follow, so no paragraph is selected and the selection
                     ' length drops to 0.
                     doc.MoveToNextParagraph()
                     Assert.Equal(0, doc.artf.SelectionLength)
                 Finally
                     CloseArticle(doc)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub ContextMenuOffersFiveSynonymsAndMakesThenExtendsTheSpin()
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("The quick dog.")
                 Dim menu As ContextMenuStrip = doc.artf.ContextMenuStrip
                 Try
                     doc.artf.Select(4, 5)
                     menu.Show(doc.artf, New Point(10, 10))
                     ' Re-read on every use, because the menu's items are rebuilt after each
                     ' click. Synonym entries are the "mnuSyn" items other than the title and
                     ' separators.
                     Dim synonyms = Function() menu.Items.Cast(Of ToolStripItem).Where(Function(i) i.Name.StartsWith("mnuSyn") AndAlso i.Name <> "mnuSynTitle" AndAlso Not TypeOf i Is ToolStripSeparator).ToList
                     Assert.Equal(5, synonyms().Count)
                     Dim first As String = synonyms()(0).Text
                     synonyms()(0).PerformClick()
                     Assert.Equal("The {quick|" & first & "} dog.", doc.artf.Text)
                     ' A synonym already in the spin is no longer offered, so item 0 now names a
                     ' different one, which the next click appends.
                     Assert.DoesNotContain(first, synonyms().Select(Function(i) i.Text))
                     Dim second As String = synonyms()(0).Text
                     synonyms()(0).PerformClick()
                     Assert.Equal("The {quick|" & first & "|" & second & "} dog.", doc.artf.Text)

                     ' Opened with the pointer below and right of the end of the text, it finds no word there.
                     doc.artf.Select(0, 0)
                     ' The menu is shown at (10,10) both times, so the word comes from the pointer
                     ' position. Here the pointer is near the bottom-right corner, past the end of
                     ' the text, and the protect item is hidden.
                     Cursor.Position = doc.artf.PointToScreen(New Point(doc.artf.ClientSize.Width - 5, doc.artf.ClientSize.Height - 2))
                     menu.Show(doc.artf, New Point(10, 10))
                     Assert.False(menu.Items("mnuProtectWord").Visible)
                 Finally
                     ' Escape goes through the editor's key handler, so the menu also closes when
                     ' an assertion fails; the check after the block confirms it.
                     Raise(doc.artf, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                     CloseArticle(doc)
                 End Try
                 Assert.False(menu.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub ContextMenuTakesTheWholeWordThatEndsTheText()
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("The quick dog")
                 Dim menu As ContextMenuStrip = doc.artf.ContextMenuStrip
                 Try
                     ' In "The quick dog", index 11 is the "o" of "dog", the last word, with no
                     ' space or stop after it.
                     doc.artf.Select(11, 0)
                     ' The pointer is put a little right of and below the top-left of that
                     ' character, inside the glyph, since the menu reads the word under the
                     ' pointer.
                     Cursor.Position = doc.artf.PointToScreen(doc.artf.GetPositionFromCharIndex(11) + New Size(2, 5))
                     menu.Show(doc.artf, New Point(10, 10))
                     Assert.Equal("Protect ""dog""", menu.Items("mnuProtectWord").Text)
                     Dim first As ToolStripItem = menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Name.StartsWith("mnuSyn") AndAlso i.Name <> "mnuSynTitle" AndAlso Not TypeOf i Is ToolStripSeparator)
                     Dim syn As String = first.Text
                     first.PerformClick()
                     Assert.Equal("The quick {dog|" & syn & "}", doc.artf.Text)
                     ' The menu stays open after a synonym click, but Escape or a click outside closes it.
                     menu.Close(ToolStripDropDownCloseReason.Keyboard)
                     Assert.False(menu.Visible)
                 Finally
                     Raise(doc.artf, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                     CloseArticle(doc)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub IdentifySynonymsMarksOpenArticlesUnlessTurnedOff()
        OnUI(Sub()
                 ' A test word counts as marked when its first character is not italic.
                 Dim isMarked = Function(d As RenriMex.SpinDocument, word As String)
                                    d.artf.Select(d.artf.Text.IndexOf(word), 1)
                                    Return Not d.artf.SelectionFont.Italic
                                End Function
                 ' With the option checked, articles open without marking, so both documents start
                 ' unmarked.
                 MainWindow.chkDontIdentifySynonyms.Checked = True
                 Dim doc1 As RenriMex.SpinDocument = NewArticle("The quick dog.")
                 Dim doc2 As RenriMex.SpinDocument = NewArticle("A fast cat.")
                 Try
                     Assert.False(isMarked(doc1, "quick"))
                     Assert.False(isMarked(doc2, "fast"))
                     MainWindow.chkDontIdentifySynonyms.Checked = False
                     ' The button's main action marks only the current article, the last one
                     ' opened (doc2), and leaves doc1 as it was.
                     MainWindow.toolIdentifySynonyms.PerformButtonClick()
                     Assert.True(isMarked(doc2, "fast"))
                     Assert.False(isMarked(doc1, "quick"))
                     MainWindow.toolIdentifySynonymsOpen.PerformClick()
                     Assert.True(isMarked(doc1, "quick"))
                     ' Marking is formatting only; the text itself is unchanged.
                     Assert.Equal("The quick dog.", doc1.artf.Text)
                 Finally
                     MainWindow.chkDontIdentifySynonyms.Checked = False
                     CloseArticle(doc2)
                     CloseArticle(doc1)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SelectedParagraphsSpinTogether()
        ' Answer is called before the UI work and AllAnswered is asserted after it, outside OnUI.
        Answer("Spin Paragraphs", "No")
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("First para." & vbLf & "Second para." & vbLf & "Third.")
                 Try
                     ' The selection runs from "Second" to the end of the text, covering the last
                     ' two paragraphs.
                     doc.artf.Select(doc.artf.Text.IndexOf("Second"), doc.artf.TextLength - doc.artf.Text.IndexOf("Second"))
                     MainWindow.toolSpinTogether.PerformClick()
                     ' The line break between the two selected paragraphs becomes the "|"
                     ' separating the options.
                     Assert.Equal("First para." & vbLf & "{Second para.|Third.}", doc.artf.Text)
                 Finally
                     CloseArticle(doc)
                 End Try
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub EasySpinListsTermsAndRewritesTheTextButRefusesNestedSpins()
        Answer("EasySpin", "OK")
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("The quick dog ran.")
                 Try
                     doc.artf.Select(0, doc.artf.TextLength)
                     MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsEasySpin
                     ' Every term of the selected text gets its own tile; the one labelled "quick"
                     ' is picked out. Item 2 is its first synonym after "(blank)" and the word.
                     Dim tile As RenriMex.EasySpinTerm = FindControls(Of RenriMex.EasySpinTerm)(MainWindow.spinToolsEasySpin).Single(Function(t) t.lblTerm.Text = "quick")
                     Dim syn As String = tile.lstSyns.Items(2)
                     tile.lstSyns.SetSelected(2, True)
                     ' Selecting in a tile rewrites the article at once, without a separate apply
                     ' step.
                     Assert.Equal("The {quick|" & syn & "} dog ran.", doc.artf.Text)

                     ' The article's own EasySpin tab, opened from the editor's menu.
                     Dim tab As RenriMex.SpinDocumentTab = doc.OpenSpinDocument.spinTab
                     doc.artf.ContextMenuStrip.Items("mnuEasySpin").PerformClick()
                     Assert.Same(tab.tabEasySpin, tab.SpinDocumentTabPage.SelectedTab)
                     Dim dogTile As RenriMex.EasySpinTerm = FindControls(Of RenriMex.EasySpinTerm)(tab.easySpinArticle).Single(Function(t) t.lblTerm.Text = "dog")
                     Dim dogSyn As String = dogTile.lstSyns.Items(2)
                     dogTile.lstSyns.SetSelected(2, True)
                     tab.SpinDocumentTabPage.SelectedTab = tab.tabArticle
                     Assert.Equal("The {quick|" & syn & "} {dog|" & dogSyn & "} ran.", doc.artf.Text)

                     ' A spin nested inside another spin is loaded here. Switching to the EasySpin
                     ' tab and back must leave it untouched.
                     doc.AddCodedTextFast("The dog {ran|{sprinted|dashed}}", False, False, True)
                     tab.SpinDocumentTabPage.SelectedTab = tab.tabEasySpin
                     tab.SpinDocumentTabPage.SelectedTab = tab.tabArticle
                     Assert.Equal("The dog {ran|{sprinted|dashed}}", doc.artf.Text)
                 Finally
                     CloseArticle(doc)
                 End Try
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub NestedSpinAddsAnOptionToTheSelectedSpin()
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("The dog {ran|sprinted} home.")
                 Try
                     ' The selection covers the whole spin, braces included, so the nested-spin
                     ' tool opens one column for it.
                     doc.artf.Select(doc.artf.Text.IndexOf("{"), "{ran|sprinted}".Length)
                     MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsNestedSpin
                     Dim column As RenriMex.NestedFlowList = FindControls(Of RenriMex.NestedFlowList)(MainWindow.spinToolsNestedSpin).Single
                     Assert.Equal({"(blank)", "ran", "sprinted"}, column.lstSyns.Items.Cast(Of String).Take(3))
                     FindControls(Of TextBox)(column).Single.Text = "dashed"
                     ' The typed text is appended as a new option after the existing ones.
                     Click(column, "Add")
                     Assert.Equal("The dog {ran|sprinted|dashed} home.", doc.artf.Text)
                     ' "(blank)" is an empty option.
                     column.lstSyns.SetSelected(0, True)
                     Assert.Equal("The dog {|ran|sprinted|dashed} home.", doc.artf.Text)
                     ' One option left selected is the text itself.
                     For Each i As Integer In {0, 1, 3}
                         column.lstSyns.SetSelected(i, False)
                     Next
                     Assert.Equal("The dog sprinted home.", doc.artf.Text)
                 Finally
                     CloseArticle(doc)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub NestedSpinEnterAddsTheTextOnce()
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("The dog {ran|sprinted} home.")
                 Try
                     doc.artf.Select(doc.artf.Text.IndexOf("{"), "{ran|sprinted}".Length)
                     MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsNestedSpin
                     Dim box As TextBox = FindControls(Of TextBox)(FindControls(Of RenriMex.NestedFlowList)(MainWindow.spinToolsNestedSpin).Single).Single
                     box.Text = "dashed"
                     ' A key press raises PreviewKeyDown, then KeyDown.
                     Raise(box, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Enter))
                     Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                     Assert.Equal("The dog {ran|sprinted|dashed} home.", doc.artf.Text)
                 Finally
                     CloseArticle(doc)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SpinGroupsFromTheSpinServiceJoinTheSynonymsList()
        ' Declared outside OnUI so the Finally below can close the article even if the wait or an
        ' assertion fails.
        Dim doc As RenriMex.SpinDocument = Nothing
        OnUI(Sub()
                 Assert.True(MainWindow.chkSpinGroups.Checked)
                 doc = NewArticle("The quick dog.")
             End Sub)
        Try
            ' Polls off the UI thread, up to 100 times at 100 ms (about 10 seconds), until groups
            ' for "quick" appear. If they never do, the loop simply ends and the assertions below
            ' fail.
            For i As Integer = 1 To 100
                If doc.m_spinGroups.ContainsKey("quick") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            OnUI(Sub()
                     doc.artf.Select(3, 0)
                     doc.MoveToNextWord()
                     ' Item 2, the first entry after "(blank)" and the word, is the spin group,
                     ' its terms joined by " | " with the word first.
                     Dim group As String() = CStr(MainWindow.lstSyns.Items(2)).Split({" | "}, StringSplitOptions.None)
                     Assert.Equal("quick", group(0))
                     Assert.True(group.Length > 1)
                     ' Terms that spin together are each other's synonyms.
                     For Each term As String In group.Skip(1)
                         Assert.Contains(term, CStr(RenriMex.GlobalCode.g_synonyms("quick")).Split("|"c))
                         Assert.Contains("quick", CStr(RenriMex.GlobalCode.g_synonyms(term)).Split("|"c))
                     Next
                 End Sub)
        Finally
            OnUI(Sub() CloseArticle(doc))
        End Try
    End Sub

    <Fact>
    Public Sub IdentifySynonymsLocalKeepsToTermsTheCodingCanHold()
        OnUI(Sub()
                 ' Covers in one string a multi-word term, spin options, an HTML tag with an
                 ' attribute, a backslash, text between Chr(3) and Chr(4), a hyphenated word, a
                 ' possessive, and "new"/"york" split across a line break.
                 Dim text As String = "New York dog{quick|fast}<b class=cat>cat</b>\dog" & vbLf & "dog" & Chr(3) & "quick" & Chr(4) & "quick-cat dog's new" & vbLf & "york quick"
                 ' Only these terms are expected to be marked: the attribute value "cat", the
                 ' words between Chr(3) and Chr(4), "quick-cat" and "dog's" stay bare, and "new"
                 ' and "york" are marked one by one because the line break keeps them from
                 ' matching "New York".
                 Assert.Equal(Marked("New York") & " " & Marked("dog") & "{" & Marked("quick") & "|" & Marked("fast") & "}<b class=cat>" & Marked("cat") & "</b>\" & Marked("dog") & vbLf & Marked("dog") & Chr(3) & "quick" & Chr(4) & "quick-cat dog's " & Marked("new") & vbLf & Marked("york") & " " & Marked("quick"),
                              RenriMex.GlobalCode.IdentifySynonymsLocal(text))

                 ' A whole article with the full database.
                 Dim article As String = String.Join(" ", Enumerable.Repeat("The quick brown fox jumps over the lazy dog in a way that is new to New York.", 800))
                 ' 800 copies of the sentence must be marked in under 2 seconds; the message
                 ' reports the measured time.
                 Dim watch As Stopwatch = Stopwatch.StartNew
                 Dim coded As String = RenriMex.GlobalCode.IdentifySynonymsLocal(article)
                 Assert.True(watch.ElapsedMilliseconds < 2000, watch.ElapsedMilliseconds & " ms")
                 ' Removing the markers must give back the exact input, so marking only inserts
                 ' characters and never changes any.
                 Assert.Equal(article, coded.Replace(Chr(1), "").Replace(Chr(2), ""))
                 ' Multi-word terms such as "in a way" are marked as one unit.
                 Assert.Contains(Marked("in a way"), coded)
             End Sub)
    End Sub

    <Fact>
    Public Sub TitleCaseCapitalisesEveryWordAndSpinOption()
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = NewArticle("the {quick|fast} dog's iPod")
                 Try
                     doc.artf.Select(0, doc.artf.TextLength)
                     doc.DoTitleCase()
                     ' Every word and spin option gets an upper-case first letter. Letters after
                     ' it keep their case, so "iPod" becomes "IPod" and "dog's" becomes "Dog's".
                     Assert.Equal("The {Quick|Fast} Dog's IPod", doc.artf.Text)
                 Finally
                     CloseArticle(doc)
                 End Try
             End Sub)
    End Sub

End Class
