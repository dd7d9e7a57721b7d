' The document's checking tabs (spun article, flat spin, encode, Copyscape and duplicate checks,
' grammar) and the Super Spinner, driven through their own buttons, menus and tabs.
<Collection("Program")>
Public Class ChecksTests
    Implements IDisposable

    ' A page the stand-in compares articles with, and an article whose first nine words it shares.
    Private Const PageText As String = "Our garden keeps the roses blooming all through the long summer months, and the bees love it."
    ''' <summary>
    ''' Nine words that PageText contains word for word. The Copyscape test expects "9 words
    ''' matched:" followed by this exact text, and the duplicate check expects 9 in its count
    ''' column.
    ''' </summary>
    Private Const Duplicated As String = "The roses blooming all through the long summer months"
    ''' <summary>
    ''' The copied run opens the first line, so its highlight begins at character 0. The second
    ''' line, after vbLf, adds words that PageText does not hold.
    ''' </summary>
    Private Const Article As String = Duplicated & " are a delight." & vbLf & "Nothing else on this line is copied."

    ''' <summary>
    ''' Set by OpenArticle, or by the Super Spinner import test, so that Dispose can close that
    ''' article tab after the test.
    ''' </summary>
    Private m_doc As RenriMex.OpenSpinDocument
    ''' <summary>
    ''' Every file a test writes is listed here as soon as its path is known. Dispose then deletes
    ''' it even when an assertion failed first.
    ''' </summary>
    Private m_files As New List(Of String)

    Public Sub New()
        ' xUnit builds a fresh instance for each test, so every test starts after this call. The
        ' Collection attribute keeps the tests in "Program" from running side by side.
        TestHost.BehindLogin()
    End Sub

    ''' <summary>Closes the article tab the test opened and deletes the files it wrote.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Answers a failed test left waiting are dropped, so they cannot take the cleanup's place.
        AllAnswered()
        ' Only a test that opened an article tab has one to close here.
        If m_doc IsNot Nothing Then
            Dim changed As Boolean
            ' HasChanges is read on the UI thread. The value is carried out in a local, so the
            ' reply to the prompt can be registered before the close runs.
            OnUI(Sub() changed = m_doc.spinTab.spinDoc.HasChanges)
            ' A changed article raises the Unsaved Changes prompt when it closes. Answering "No"
            ' lets the tab close without writing a file.
            If changed Then Answer("Unsaved Changes", "No")
            OnUI(Sub()
                     MainWindow.tabArticles.SelectedIndex = 0
                     m_doc.tabPage.Close()
                 End Sub)
        End If
        ' Runs after the tab is closed. File.Delete raises no error for a file that does not
        ' exist, so a test that failed before writing its file still cleans up.
        For Each file As String In m_files
            IO.File.Delete(file)
        Next
    End Sub

    ''' <summary>Opens a new article tab and types the text into it.</summary>
    Private Function OpenArticle(ByVal text As String) As RenriMex.SpinDocumentTab
        ' Opening the tab, fetching it and setting its text all happen in one UI-thread call.
        ' CurrentOpenSpinDocument therefore returns the tab just opened, and the text is in place
        ' before any later step looks at the tab.
        OnUI(Sub()
                 RenriMex.GlobalCode.OpenFileInNewTab("", True, False)
                 m_doc = RenriMex.GlobalCode.CurrentOpenSpinDocument()
                 m_doc.spinTab.spinDoc.artf.Text = text
             End Sub)
        Return m_doc.spinTab
    End Function

    ''' <summary>
    ''' The GUID in the name keeps pages from different tests and runs apart. Each path is recorded
    ''' for deletion, and the caller gets the file's URI.
    ''' </summary>
    Private Function StorePage(ByVal text As String) As String
        Dim file As String = Path.Combine(ServerData, "pages", "checks-" & Guid.NewGuid.ToString & ".txt")
        ' CreateDirectory does nothing when the folder already exists, so whichever test stores a
        ' page first creates it.
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
        m_files.Add(file)
        ' For a local path, AbsoluteUri gives a file URI. The Copyscape results must contain this
        ' exact string, and the duplicate check's first column must equal it.
        Return New Uri(file).AbsoluteUri
    End Function

    ''' <summary>Right-clicks the box at the character and returns the captions of the menu it opens.</summary>
    Private Function RightClick(ByVal box As RichTextBox, ByVal index As Integer, ByVal menu As ContextMenuStrip) As List(Of String)
        ' Gives the character's top-left corner in client coordinates. Adding one pixel to each
        ' coordinate puts the click inside the character rather than on its edge.
        Dim p As Point = box.GetPositionFromCharIndex(index)
        ' OnMouseDown is protected on Control, so reflection calls it to raise a right-button
        ' MouseDown without moving the real mouse. The box's own handler then builds the menu that
        ' is read below.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New MouseEventArgs(MouseButtons.Right, 1, p.X + 1, p.Y + 1, 0)})
        ' The menu is closed at once so it does not stay over later steps. Its items stay in
        ' place, and tests later click them through mnuGrammar.Items.
        menu.Close()
        ' Captions come back in menu order. A test can compare the first entries and use IndexOf
        ' to find an item to click.
        Return menu.Items.Cast(Of ToolStripItem).Select(Function(item) item.Text).ToList
    End Function

    Private Function SpinsOf(ByVal ParamArray spins As String()) As HashSet(Of String)
        ' Assert.Contains against this set checks that a spin is one of the allowed texts.
        ' Duplicate arguments collapse into one entry.
        Return New HashSet(Of String)(spins)
    End Function

    <Fact>
    Public Sub SpunArticleTabShowsOneSpinAndNewSpinDrawsAnother()
        ' Two independent two-way choices give exactly the four texts listed in valid.
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle("The {quick|fast} dog {ran|sprinted} home.")
        Dim valid As HashSet(Of String) = SpinsOf("The quick dog ran home.", "The quick dog sprinted home.", "The fast dog ran home.", "The fast dog sprinted home.")
        ' The article's browsers, made before the Super Spinner's was closed, still work.
        OnUI(Sub() LaunchSuperSpinner("").Close())
        OnUI(Sub()
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabSpunArticle
                 ' The spin is shown, inside its page, in the place of a browser that has no document (Mono's).
                 Assert.True(tab.txtSpun.Visible)
                 ' Both rectangles are compared in screen coordinates, so the check holds whatever
                 ' parent txtSpun has. Rectangle.Contains is true only when txtSpun lies wholly
                 ' inside the page's client area.
                 Assert.True(tab.tabPlainText.RectangleToScreen(tab.tabPlainText.ClientRectangle).Contains(tab.txtSpun.RectangleToScreen(tab.txtSpun.ClientRectangle)))
                 Assert.Contains(tab.txtSpun.Text, valid)
                 Dim seen As New HashSet(Of String)
                 ' Each of forty new spins must be one of the four valid texts. Seeing more than
                 ' one distinct text shows that the button draws again rather than keeping the
                 ' first spin.
                 For i As Integer = 1 To 40
                     tab.btnSpunNewSpin.PerformClick()
                     Assert.Contains(tab.txtSpun.Text, valid)
                     seen.Add(tab.txtSpun.Text)
                 Next
                 Assert.True(seen.Count > 1)
             End Sub)
        ' The duplicate check's window opens over it too.
        StorePage(String.Join(" ", valid))
        ' The handler closes the results window when it appears. The AllAnswered assertion below
        ' fails if the window never came up.
        Expect(Function(f) TypeOf f Is RenriMex.DuplicateResults, Sub(f) f.Close())
        OnUI(Sub() tab.btnSpunTBSCheck.PerformClick())
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub FlatSpinTabKeepsTheTopSpinsAndPicksInsideThem()
        ' The outer braces stay and only the nested choice is resolved. {walk|stroll} becomes one
        ' word inside {run|…}, so exactly the two texts in valid can appear.
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle("Dogs {run|{walk|stroll}} home.")
        Dim valid As HashSet(Of String) = SpinsOf("Dogs {run|walk} home.", "Dogs {run|stroll} home.")
        OnUI(Sub()
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabFlatSpin
                 Assert.Contains(tab.txtFlatSpin.Text, valid)
                 Dim seen As New HashSet(Of String)
                 For i As Integer = 1 To 40
                     tab.btnNewSpin.PerformClick()
                     Assert.Contains(tab.txtFlatSpin.Text, valid)
                     seen.Add(tab.txtFlatSpin.Text)
                 Next
                 ' Any text outside the two would already have failed inside the loop. A count of
                 ' exactly 2 shows that forty clicks produced both.
                 Assert.Equal(2, seen.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub EncodeTabShowsTheSpunArticleWithLookAlikeLetters()
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle("Copy {spun|rewritten} text to pass every scan.")
        OnUI(Sub()
                 ' Entering the tab with no spin yet makes one first.
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabEncode
                 Assert.Contains(tab.txtSpun.Text, SpinsOf("Copy spun text to pass every scan.", "Copy rewritten text to pass every scan."))
                 ' Encoding swaps characters one for one, so the encoded text keeps the spin's
                 ' length.
                 Assert.Equal(tab.txtSpun.Text.Length, tab.txtEncode.Text.Length)
                 ' Seven positions differ: one for each of the seven words (Copy, spun or
                 ' rewritten, text, to, pass, every, scan), whichever spin was drawn.
                 Assert.Equal(7, Enumerable.Range(0, tab.txtSpun.Text.Length).Count(Function(i) tab.txtSpun.Text(i) <> tab.txtEncode.Text(i)))

                 tab.txtSpun.Text = ""
                 tab.txtEncode.Text = ""
                 ' With both boxes emptied, the button must make a new spin before encoding it, as
                 ' entering the tab did above.
                 tab.btnEncode.PerformClick()
                 Assert.NotEqual("", tab.txtSpun.Text)
                 Assert.Equal(tab.txtSpun.Text.Length, tab.txtEncode.Text.Length)
                 ' Equal lengths but different text show that at least one letter was swapped.
                 Assert.NotEqual(tab.txtSpun.Text, tab.txtEncode.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub PassCopyscapeMinimalSwapsOneLookAlikeLetterInEachWordThatHasOne()
        Dim plain As String = "Hunt 42 dogs, then SLEEP; a thud."
        ' The words matched by \w+ are, in order: Hunt, 42, dogs, then, SLEEP, a, thud.
        Dim encoded As String = RenriMex.SpinFunctions.passCopyscapeMinimal(plain)
        ' Each swap replaces one character with one character, so the length is unchanged.
        Assert.Equal(plain.Length, encoded.Length)
        ' "Hunt" (H), "dogs", "then", "SLEEP" and "a" have look-alike letters; "42" and "thud" have none.
        Assert.Equal({1, 0, 1, 1, 1, 1, 0}, Text.RegularExpressions.Regex.Matches(plain, "\w+").Cast(Of Text.RegularExpressions.Match).Select(Function(w) Enumerable.Range(w.Index, w.Length).Count(Function(i) plain(i) <> encoded(i))))
        For i As Integer = 0 To plain.Length - 1
            ' Every changed character must fall in U+0400 to U+04FF, the Cyrillic block.
            If plain(i) <> encoded(i) Then Assert.InRange(AscW(encoded(i)), &H400, &H4FF)
        Next
        ' Empty input gives empty output.
        Assert.Equal("", RenriMex.SpinFunctions.passCopyscapeMinimal(""))
    End Sub

    <Fact>
    Public Sub HtmlStripTagsDropsTagsAndReplacesTheEntitiesAsked()
        ' The HTML comment wraps a <b> tag, so stripping must drop the whole comment and not stop
        ' at the inner tag's end. &bogus; matches no entity and stays as written in every call.
        Dim html As String = "<p class=""a"">Fish &amp; chips<!-- a <b>note</b> -->" & vbLf & "<b>cost</b> &#163;5 &#x41;&nbsp;&lt;b&gt; &amp;#39; &bogus;</p>"
        ' With both flags on, named and numeric entities are decoded. &amp;#39; becomes &#39; and
        ' is not decoded a second time, so replacement is a single pass.
        Assert.Equal("Fish & chips" & vbLf & "cost " & ChrW(163) & "5 A" & ChrW(160) & "<b> &#39; &bogus;", RenriMex.HtmlStripTags.HtmlHelper.HtmlStripTags(html, True, True))
        ' Second flag off: &#163; and &#x41; stay, while &amp;, &nbsp;, &lt; and &gt; are still
        ' decoded. So the second flag governs numeric entities.
        Assert.Equal("Fish & chips" & vbLf & "cost &#163;5 &#x41;" & ChrW(160) & "<b> &#39; &bogus;", RenriMex.HtmlStripTags.HtmlHelper.HtmlStripTags(html, True, False))
        ' First flag off: named entities stay and numeric ones are decoded. So the first flag
        ' governs named entities.
        Assert.Equal("Fish &amp; chips" & vbLf & "cost " & ChrW(163) & "5 A&nbsp;&lt;b&gt; &amp;#39; &bogus;", RenriMex.HtmlStripTags.HtmlHelper.HtmlStripTags(html, False, True))
    End Sub

    <Fact>
    Public Sub CopyscapeCheckShowsTheResultPageAndHighlightsTheDuplicates()
        Dim url As String = StorePage(PageText)
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle(Article)
        Dim results As String = ""
        Dim user As String = "", key As String = ""
        ' The account fields are saved here and restored in Finally, so the values this test types
        ' do not stay in the main window for later tests.
        OnUI(Sub()
                 user = MainWindow.txtCopyscapeUsername.Text
                 key = MainWindow.txtCopyscapeAPIKey.Text
                 MainWindow.txtCopyscapeUsername.Text = "tester"
                 MainWindow.txtCopyscapeAPIKey.Text = "key-1"
                 ' Article has no braces, so its spin is the article itself, and the check sends
                 ' the same text that was typed.
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabSpunArticle
             End Sub)
        ' The results window's text is captured before it closes. It is asserted on only after
        ' AllAnswered shows the window appeared.
        Expect(Function(f) TypeOf f Is RenriMex.Copyscape, Sub(f)
                                                             results = CType(f, RenriMex.Copyscape).txtResults.Text
                                                             f.Close()
                                                         End Sub)
        Try
            OnUI(Sub()
                     tab.btnSpunCopyscapeCheck.PerformClick()
                     ' The check moves to the Copyscape tab and copies the spin there before it
                     ' searches.
                     Assert.Same(tab.tabCopyscape, tab.SpinDocumentTabPage.SelectedTab)
                     Assert.Equal(tab.txtSpun.Text, tab.txtCopyscape.Text)
                     ' The duplicate starts the text, where the check leaves the caret.
                     Assert.Equal(Color.Yellow, tab.txtCopyscape.SelectionBackColor)
                 End Sub)
            Assert.True(AllAnswered())
            Assert.Contains("1 results found", results)
            Assert.Contains(url, results)
            ' Nine is the number of words in Duplicated.
            Assert.Contains("9 words matched: " & Duplicated, results)
        Finally
            OnUI(Sub()
                     MainWindow.txtCopyscapeUsername.Text = user
                     MainWindow.txtCopyscapeAPIKey.Text = key
                 End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub CopyscapeCheckAsksForTheAccountAndReadsTheErrorAndPassedReplies()
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle(Article)
        Dim user As String = "", key As String = ""
        OnUI(Sub()
                 user = MainWindow.txtCopyscapeUsername.Text
                 key = MainWindow.txtCopyscapeAPIKey.Text
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabCopyscape
                 ' No stored page shares these words, so a completed check finds nothing to
                 ' report.
                 tab.txtCopyscape.Text = "Nothing on any stored page matches these words."
             End Sub)
        Try
            ' No username: the program asks for one and sends nothing.
            Answer("Copyscape", "OK")
            OnUI(Sub()
                     MainWindow.txtCopyscapeUsername.Text = ""
                     tab.btnCopyscapeCheck.PerformClick()
                 End Sub)
            ' A key of spaces is sent trimmed, so the service answers with an error.
            Answer("Copyscape Error", "OK")
            OnUI(Sub()
                     MainWindow.txtCopyscapeUsername.Text = "tester"
                     MainWindow.txtCopyscapeAPIKey.Text = "   "
                     tab.btnCopyscapeCheck.PerformClick()
                 End Sub)
            ' With a real key the service finds no match and reports a pass. Nothing is
            ' highlighted, so the selection's back colour is not yellow.
            Answer("Passed CopyScape", "OK")
            OnUI(Sub()
                     MainWindow.txtCopyscapeAPIKey.Text = "key-1"
                     tab.btnCopyscapeCheck.PerformClick()
                     Assert.NotEqual(Color.Yellow, tab.txtCopyscape.SelectionBackColor)
                 End Sub)
            Assert.True(AllAnswered())
        Finally
            OnUI(Sub()
                     MainWindow.txtCopyscapeUsername.Text = user
                     MainWindow.txtCopyscapeAPIKey.Text = key
                 End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub DuplicateCheckListsTheMatchingPagesAndHighlightsTheDuplicates()
        Dim url As String = StorePage(PageText)
        ' The article text does not matter here; the check reads txtCopyscape, which is filled
        ' below.
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle("x")
        Dim rows As New List(Of String())
        Expect(Function(f) TypeOf f Is RenriMex.DuplicateResults, Sub(f)
                                                                     For Each item As ListViewItem In CType(f, RenriMex.DuplicateResults).lvwResults.Items
                                                                         rows.Add({item.Text, item.SubItems(1).Text, CStr(item.Tag)})
                                                                     Next
                                                                     f.Close()
                                                                 End Sub)
        OnUI(Sub()
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabCopyscape
                 ' The tags are stripped before the text is searched and sent. Words before the duplicate
                 ' wrap its line inside it: it is marked exactly, as each of its characters reads back.
                 Dim before As String = ""
                 ' One sentence is added at a time until the duplicate's first and last characters
                 ' sit on different lines. This forces the highlight across a wrap while keeping
                 ' the text as short as possible.
                 Do
                     before &= "Some words first. "
                     tab.txtCopyscape.Text = before & Duplicated & " <b>are</b> a delight."
                 Loop Until tab.txtCopyscape.GetLineFromCharIndex(before.Length + Duplicated.Length - 1) > tab.txtCopyscape.GetLineFromCharIndex(before.Length)
                 tab.btnTBSCheck.PerformClick()
                 ' Runs from one character before the duplicate to one past it. Yellow is expected
                 ' exactly inside, so a highlight that starts early or runs over fails.
                 For at As Integer = before.Length - 1 To before.Length + Duplicated.Length
                     tab.txtCopyscape.Select(at, 1)
                     Assert.Equal(at >= before.Length AndAlso at < before.Length + Duplicated.Length, tab.txtCopyscape.SelectionBackColor = Color.Yellow)
                 Next
             End Sub)
        Assert.True(AllAnswered())
        ' One row is expected: the page URI, 9 matched words, and the page text, which the item
        ' carries in its Tag.
        Assert.Equal({url, "9", PageText}, rows.Single())
    End Sub

    <Fact>
    Public Sub DuplicateCheckOfTheSpinWithNoMatchingPageSaysNoneWereFound()
        ' Neither spin appears on any stored page, so the check must say none were found.
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle("Nothing {stored|kept} anywhere matches these words.")
        Answer("No Duplicates", "OK")
        OnUI(Sub()
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabSpunArticle
                 tab.btnSpunTBSCheck.PerformClick()
                 Assert.Same(tab.tabCopyscape, tab.SpinDocumentTabPage.SelectedTab)
                 Assert.Equal(tab.txtSpun.Text, tab.txtCopyscape.Text)
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub GrammarCheckMarksErrorsWhoseSuggestionsReplaceTheText()
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle("This sentense has the the error in it.")
        OnUI(Sub()
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabSpunArticle
                 tab.btnGrammar.PerformClick()
                 Assert.Same(tab.tabGrammar, tab.SpinDocumentTabPage.SelectedTab)
                 ' Two characters past the start puts the click inside the misspelled word.
                 Dim items As List(Of String) = RightClick(tab.rtfGrammar, tab.rtfGrammar.Text.IndexOf("sentense") + 2, tab.mnuGrammar)
                 ' The first two captions name the error's kind and category; suggestions follow
                 ' them.
                 Assert.Equal({"spelling", "Spelling"}, items.Take(2))
                 Assert.Contains("sentence", items)
                 ' Clicking a suggestion replaces the marked word in rtfGrammar with the
                 ' suggestion.
                 tab.mnuGrammar.Items(items.IndexOf("sentence")).PerformClick()
                 Assert.Equal("This sentence has the the error in it.", tab.rtfGrammar.Text)

                 ' Checking again sends the spun text; the mended misspelling is no longer found.
                 tab.btnCheckGrammarAgain.PerformClick()
                 ' An empty menu means no error is marked at the corrected word any more.
                 Assert.Empty(RightClick(tab.rtfGrammar, tab.rtfGrammar.Text.IndexOf("sentence") + 2, tab.mnuGrammar))
                 ' One character in lands inside the first "the" of the doubled pair.
                 items = RightClick(tab.rtfGrammar, tab.rtfGrammar.Text.IndexOf("the the") + 1, tab.mnuGrammar)
                 ' Exactly three entries: the kind, the category and the single suggestion.
                 Assert.Equal({"grammar", "Repeated Word", "the"}, items)
             End Sub)
        Expect(Function(f) TypeOf f Is RenriMex.GrammarPopUp, Sub(f) f.Close())
        ' The menu from the last right-click is still filled. Its second item, the category, is
        ' expected to open a GrammarPopUp, which the handler closes.
        OnUI(Sub() tab.mnuGrammar.Items(1).PerformClick())
        Assert.True(AllAnswered())
        OnUI(Sub()
                 ' The third item, the suggestion "the", replaces the doubled pair with a single
                 ' word.
                 tab.mnuGrammar.Items(2).PerformClick()
                 Assert.Equal("This sentence has the error in it.", tab.rtfGrammar.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub GrammarCheckOfCleanTextSaysNoErrorsWereFound()
        Dim tab As RenriMex.SpinDocumentTab = OpenArticle("The dog ran home.")
        ' Clean text brings a "Check Grammar" message; answering OK lets the click return.
        Answer("Check Grammar", "OK")
        OnUI(Sub()
                 tab.SpinDocumentTabPage.SelectedTab = tab.tabSpunArticle
                 tab.btnGrammar.PerformClick()
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    ''' <summary>Opens the Super Spinner from its ribbon tab and splits its original text into paragraphs.</summary>
    Private Function LaunchSuperSpinner(ByVal original As String) As RenriMex.SuperSpinner
        Dim spinner As RenriMex.SuperSpinner = Nothing
        OnUI(Sub()
                 MainWindow.ribbonControl.SelectedTab = MainWindow.toolTabSuperSpinner
                 ' Main placement means the launch button sits on the visible ribbon and has not
                 ' been moved to overflow, so PerformClick acts on a shown button.
                 Assert.Equal(ToolStripItemPlacement.Main, MainWindow.toolLaunchSuperSpinner.Placement)
                 MainWindow.toolLaunchSuperSpinner.PerformClick()
                 MainWindow.ribbonControl.SelectedTab = MainWindow.toolTabSpinTools
                 ' OpenForms keeps forms in the order they opened, so Last takes the spinner this
                 ' click just opened.
                 spinner = Application.OpenForms.OfType(Of RenriMex.SuperSpinner).Last
                 ' The original is set before the Paragraphs tab is selected; selecting that tab
                 ' is what builds the paragraph list.
                 spinner.rtfOriginal.Text = original
                 spinner.tabSuperSpinner.SelectedTab = spinner.tabParagraphs
             End Sub)
        Return spinner
    End Function

    Private Function Paragraph(ByVal spinner As RenriMex.SuperSpinner, ByVal index As Integer) As RenriMex.SuperSpinnerParagraph
        ' Paragraph editors are the controls of flowParagraphs in order, so index 0 is the first
        ' paragraph.
        Return CType(spinner.flowParagraphs.Controls(index), RenriMex.SuperSpinnerParagraph)
    End Function

    <Fact>
    Public Sub SuperSpinnerRewritesParagraphsAndSentencesIntoOneSpunText()
        ' Two lines give two paragraphs, and the first holds two sentences for the sentence
        ' spinner.
        Dim spinner As RenriMex.SuperSpinner = LaunchSuperSpinner("Cats sleep all day. They wake at night." & vbCrLf & "Dogs bark.")
        ' Outer braces choose between paragraph one's sentence-spun form and its rewrite. The
        ' sentence form is {Cats sleep|Cats nap} then {They wake at night.}. Paragraph two has one
        ' form, and each paragraph ends with two line feeds.
        Dim spun As String = "{{{Cats sleep all day. |Cats nap all day. }{They wake at night. }} " & vbLf & vbLf & "|Cats doze all day long." & vbLf & vbLf & "}{Dogs bark." & vbLf & vbLf & "}"
        Dim tabs As Integer
        Expect(Function(f) TypeOf f Is RenriMex.SuperSpinSentences, Sub(f)
                                                                       Dim sentences As RenriMex.SuperSpinSentences = CType(f, RenriMex.SuperSpinSentences)
                                                                       ' Two entries, one for each sentence of the first
                                                                       ' paragraph.
                                                                       Assert.Equal(2, sentences.cboSentence.Items.Count)
                                                                       sentences.btnAddSentence.PerformClick()
                                                                       CType(sentences.flowSentences.Controls(1), RenriMex.SuperSpinnerSentence).spinDoc.artf.Text = "Cats nap all day."
                                                                       sentences.btnSave.PerformClick()
                                                                   End Sub)
        Answer("Copied", "OK")
        OnUI(Sub()
                 Assert.Equal(2, spinner.cboParagraph.Items.Count)
                 spinner.btnAddParagraph.PerformClick()
                 Paragraph(spinner, 1).spinDoc.artf.Text = "Cats doze all day long."
                 Paragraph(spinner, 0).btnSpinSentences.PerformClick()
                 ' The first sentence has two forms and the second has one, which gives 3.
                 Assert.Equal("Sentences Are Spun (3 rewrites)", Paragraph(spinner, 0).lblSpunSentences.Text)

                 spinner.tabSuperSpinner.SelectedTab = spinner.tabSpun
                 ' Carriage returns are dropped, so the comparison holds whether the box stores
                 ' breaks as CRLF or LF.
                 Assert.Equal(spun, spinner.rtfSpun.Text.Replace(vbCr, ""))
                 spinner.btnCopy.PerformClick()
                 Assert.Equal(spinner.rtfSpun.Text, Clipboard.GetText())

                 ' A blank open article takes the spun text.
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 m_doc = RenriMex.GlobalCode.CurrentOpenSpinDocument()
                 ' The tab count taken before the import must not change, which shows the spun
                 ' text filled the blank article instead of opening a new tab.
                 tabs = MainWindow.tabArticles.TabPages.Count
                 spinner.btnImport.PerformClick()
                 Assert.Equal(tabs, MainWindow.tabArticles.TabPages.Count)
                 Assert.Equal(spun, m_doc.spinTab.spinDoc.artf.Text.Replace(vbCr, ""))
             End Sub)
        ' Closing asks twice: once from the menu, once as the window closes.
        Answer("Unsaved Changes", "No")
        Answer("Save", "No")
        OnUI(Sub() spinner.mnuFileExit.PerformClick())
        Assert.True(AllAnswered())
        Assert.True(spinner.IsDisposed)
    End Sub

    <Fact>
    Public Sub SuperSpinnerSavesOpensAndStartsNewDocuments()
        Dim ssd As String = Path.Combine(ServerData, "checks-" & Guid.NewGuid.ToString & ".ssd")
        Dim txt As String = Path.Combine(ServerData, "checks-" & Guid.NewGuid.ToString & ".txt")
        ' Both paths are recorded before anything is written, so Dispose removes them even if a
        ' later step fails.
        m_files.AddRange({ssd, txt})
        IO.File.WriteAllText(txt, "A plain paragraph.")
        Dim spinner As RenriMex.SuperSpinner = LaunchSuperSpinner("Birds sing." & vbLf & "Fish swim.")
        ' Builds a dialog handler that types the path into the dialog's one plain, editable combo
        ' box. It then presses Open or Save according to the title; GetType Is GetType(ComboBox)
        ' leaves out derived combo types.
        Dim chooseFile As Func(Of String, Action(Of Form)) = Function(file) Sub(f)
                                                                                FindControls(Of ComboBox)(f).Single(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                                                Click(f, If(f.Text.StartsWith("Open"), "Open", "Save"))
                                                                            End Sub

        Expect(Function(f) f.Text = "Save Super Spun Document As..", chooseFile(ssd))
        OnUI(Sub()
                 spinner.btnAddParagraph.PerformClick()
                 Paragraph(spinner, 1).spinDoc.artf.Text = "Birds chirp."
                 spinner.mnuFileSaveAs.PerformClick()
                 Assert.Equal(ssd, spinner.m_fileName)
                 ' Saved, so a new document asks nothing.
                 Assert.True(spinner.m_saved)
                 spinner.mnuFileNew.PerformClick()
                 Assert.Equal("", spinner.rtfOriginal.Text)
                 Assert.Equal("", spinner.m_fileName)
                 Assert.Equal(0, spinner.cboParagraph.Items.Count)
             End Sub)
        ' The save wrote the file to the path typed into the dialog.
        Assert.True(IO.File.Exists(ssd))

        Expect(Function(f) f.Text = "Open Super Spun Document..", chooseFile(ssd))
        OnUI(Sub()
                 spinner.mnuFileOpen.PerformClick()
                 Assert.Equal("Birds sing." & vbLf & "Fish swim.", spinner.rtfOriginal.Text)
                 Assert.Equal(2, spinner.cboParagraph.Items.Count)
                 ' The rewrite typed just before saving was saved, and each paragraph is there once.
                 Assert.Equal(2, spinner.m_rewrites.Count)
                 Assert.Equal({"Birds sing.", "Birds chirp."}, CType(spinner.m_rewrites(0), ArrayList).Cast(Of String))
                 Assert.Equal({"Fish swim."}, CType(spinner.m_rewrites(1), ArrayList).Cast(Of String))
                 Assert.Equal("Birds chirp.", Paragraph(spinner, 1).spinDoc.artf.Text)
             End Sub)

        ' A file that holds any type but the document's lists and text is refused before it is read.
        Dim foreign As String = Path.Combine(ServerData, "checks-" & Guid.NewGuid.ToString & ".ssd")
        m_files.Add(foreign)
        Using stream As New FileStream(foreign, FileMode.Create)
            ' A Hashtable inside the list is a type outside the document's lists and text. Opening
            ' this file must throw and leave the loaded document as it was.
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(stream, New ArrayList From {"Birds fly.", New Hashtable})
        End Using
        Expect(Function(f) f.Text = "Open Super Spun Document..", chooseFile(foreign))
        OnUI(Sub()
                 Assert.Throws(Of Runtime.Serialization.SerializationException)(Sub() spinner.mnuFileOpen.PerformClick())
                 Assert.Equal("Birds sing." & vbLf & "Fish swim.", spinner.rtfOriginal.Text)
             End Sub)

        ' A text file becomes the original text of a new document.
        Expect(Function(f) f.Text = "Open Super Spun Document..", chooseFile(txt))
        OnUI(Sub()
                 spinner.mnuFileOpen.PerformClick()
                 Assert.Equal("A plain paragraph.", spinner.rtfOriginal.Text)
                 ' An opened text file leaves the document without a file name.
                 Assert.Equal("", spinner.m_fileName)
                 ' No prompt answers are registered for this exit. AllAnswered then only confirms
                 ' that each expected dialog was handled.
                 spinner.mnuFileExit.PerformClick()
             End Sub)
        Assert.True(AllAnswered())
        Assert.True(spinner.IsDisposed)
    End Sub

End Class
