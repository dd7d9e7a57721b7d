Imports RenriMex.GlobalCode

''' <summary>
''' What the document and project tests share: a folder of files per test, the file dialogs and the
''' main window's private controls.
''' </summary>
Public Module DocumentHelpers

    ''' <summary>An empty folder of this name in the server's data folder.</summary>
    Public Function TestFolder(ByVal name As String) As String
        ' Deleting the folder with its contents first means a test never reads files left by an
        ' earlier run, whatever that run left behind.
        Dim folder As String = Path.Combine(ServerData, name)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Answers the next file dialog with this title: the paths go into its file name box (several
    ''' quoted), then its Open or Save button is clicked.
    ''' </summary>
    Public Sub AnswerFile(ByVal title As String, ByVal ParamArray paths As String())
        ' Expect is given a test on the form's title and a handler that receives the form, so one
        ' call covers the Open dialog and the Save dialog alike.
        Expect(Function(f) f.Text = title,
               Sub(f)
                   ' The exact-type check skips combo boxes of derived types, and DropDown style
                   ' picks the one the user can type into, which is the file name box.
                   Dim nameBox As ComboBox = FindControls(Of ComboBox)(f).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   ' Matching either caption lets the same helper answer both Open and Save
                   ' dialogs.
                   Dim accept As Button = FindControls(Of Button)(f).First(Function(b) b.Text = "Open" OrElse b.Text = "Save")
                   ' From a folder that is there (Mono's dialog checks its own first); after this
                   ' answer, so that a message the dialog shows can be answered too.
                   f.BeginInvoke(Sub()
                                     ' Press raises Click through OnClick, so this works whether
                                     ' or not the folder control can be selected at that moment.
                                     Press(FindControls(Of Control)(f).First(Function(c) c.Text = "Personal"))
                                     ' With one path the name goes in bare; with two paths a and b
                                     ' the box gets "a" "b", each quoted, so a path with spaces
                                     ' still counts as one name.
                                     nameBox.Text = If(paths.Length = 1, paths(0), String.Join(" ", paths.Select(Function(p) """" & p & """")))
                                     accept.PerformClick()
                                 End Sub)
               End Sub)
    End Sub

    ''' <summary>A control or component the main window keeps private.</summary>
    Public Function Hidden(Of T)(ByVal name As String) As T
        ' GetProperty looks the member up as a property, public or not, on the main window's own
        ' type; the value is then cast to T, so T must match the member's type.
        Return CType(MainWindow.GetType.GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(MainWindow), T)
    End Function

    ''' <summary>Runs a private method of an object, as its handler would.</summary>
    Public Sub RunPrivate(ByVal target As Object, ByVal type As Type, ByVal name As String, ByVal ParamArray args As Object())
        ' Only instance methods that are not public are searched, on the type passed in; passing
        ' GetType(Control) reaches the protected On... methods that Control declares, whatever the
        ' object's actual class.
        type.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>Raises a button's Click as a click does, shown or not.</summary>
    Public Sub Press(ByVal button As Control)
        ' Calling OnClick directly skips the check PerformClick makes that the control can be
        ' selected, which is why a hidden control still gets its Click.
        RunPrivate(button, GetType(Control), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Lets tests write Current instead of the longer global function name.
    ''' </summary>
    Public Function Current() As RenriMex.OpenSpinDocument
        Return CurrentOpenSpinDocument()
    End Function

    ''' <summary>Clicks the close button at the right end of the selected article tab, as the mouse does.</summary>
    Public Sub PressTabClose()
        ' GetTabRect gives the header of the selected tab in the tab control's own coordinates,
        ' which are the ones its mouse events take.
        Dim tab As Rectangle = MainWindow.tabArticles.GetTabRect(MainWindow.tabArticles.SelectedIndex)
        ' For a tab with Right 180, Top 0 and Height 20, the click lands at x 170 and y 10
        ' (integer division): ten pixels inside the right edge and halfway down.
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, tab.Right - 10, tab.Top + tab.Height \ 2, 0)
        ' Down and then up at the same point, as a real click does, so code watching either event
        ' sees the whole click.
        RunPrivate(MainWindow.tabArticles, GetType(Control), "OnMouseDown", click)
        RunPrivate(MainWindow.tabArticles, GetType(Control), "OnMouseUp", click)
    End Sub

    ''' <summary>Raises the auto-save timer's Tick.</summary>
    Public Sub TickAutoSave()
        ' Timer.OnTick is protected; raising it runs the auto-save at once, without waiting for
        ' the interval and whether or not the timer is running.
        RunPrivate(MainWindow.timerAutoSave, GetType(Timer), "OnTick", EventArgs.Empty)
    End Sub

    ''' <summary>Closes every tab and the project and opens the blank article the program starts with.</summary>
    Public Sub StartAgain()
        OnUI(Sub()
                 ClearDocsAndProject()
                 ' An empty path opens an untitled article, like the one the program starts with.
                 OpenFileInNewTab("", True, False)
             End Sub)
        ' The result is not checked here, so cleanup still runs when a test left an answer unused.
        AllAnswered()
    End Sub

End Module

''' <summary>
''' xUnit runs the classes of one collection one after another, never in parallel, which these tests
''' need because they share the one main window and the global document state.
''' </summary>
<Collection("Program")>
Public Class DocumentTests
    Implements IDisposable

    ''' <summary>
    ''' Set anew for every test, since xUnit builds a new instance of the class for each one.
    ''' </summary>
    Private ReadOnly m_folder As String

    ''' <summary>
    ''' Runs before each test: logs in, empties the test folder and closes any documents and project
    ''' still open.
    ''' </summary>
    Public Sub New()
        TestHost.BehindLogin()
        m_folder = TestFolder("documents")
        OnUI(Sub() ClearDocsAndProject())
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test, so the next test starts from the blank article even when
    ''' this one failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StartAgain()
    End Sub

    ''' <summary>
    ''' Writes the text as UTF-8 and replaces any file of the same name.
    ''' </summary>
    Private Function MakeFile(ByVal name As String, ByVal text As String) As String
        Dim file As String = Path.Combine(m_folder, name)
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    <Fact>
    Public Sub NewArticleIsSavedAndSavedAs()
        Dim first As String = Path.Combine(m_folder, "first.txt")
        Dim second As String = Path.Combine(m_folder, "second.txt")
        ' The answer is set up before the click, since the save's dialog opens inside the click
        ' and holds it until answered.
        AnswerFile("Save Current Article", first)
        OnUI(Sub()
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Current.spinTab.spinDoc.AddCodedTextFast("A {quick|fast} dog", False, False, True)
                 Assert.True(Current.spinTab.spinDoc.HasChanges)
                 ' The article has no file name yet, so saving asks for one; the answer above
                 ' gives first.txt.
                 MainWindow.toolSave_Click(Nothing, EventArgs.Empty)
                 Assert.Equal("A {quick|fast} dog", File.ReadAllText(first))
                 Assert.False(Current.spinTab.spinDoc.HasChanges)
                 Assert.Equal(first, Current.fileName)
             End Sub)
        ' Save As asks again even though the article now has a name.
        AnswerFile("Save Current Article", second)
        OnUI(Sub()
                 ' The appended word makes the two files differ, so the asserts show Save As wrote
                 ' only second.txt and left first.txt as it was.
                 Current.spinTab.spinDoc.artf.AppendText(" ran")
                 MainWindow.toolSaveAs.PerformClick()
                 Assert.Equal("A {quick|fast} dog ran", File.ReadAllText(second))
                 Assert.Equal("A {quick|fast} dog", File.ReadAllText(first))
                 ' The newest saved file heads the recent list.
                 Assert.Equal(second, g_recent_documents(0))
                 CreateProject()
             End Sub)
        ' True here means both dialogs were shown and both queued answers used.
        Assert.True(AllAnswered())
        ' Save As does nothing for an article of a project: no dialog takes this answer.
        Answer("Save Current Article", "Cancel")
        OnUI(Sub() MainWindow.toolSaveAs.PerformClick())
        Assert.False(AllAnswered())
    End Sub

    <Fact>
    Public Sub OpenPutsEachFileInItsOwnTabAndSwitchingShowsItsCount()
        ' The accented letters check that the text is read back exactly as written; three words,
        ' against five in the other file.
        Dim one As String = MakeFile("one.txt", "Ünïcode words here")
        Dim two As String = MakeFile("two.txt", "Five words are in here")
        ' Two paths go into the name box quoted, so the one dialog opens both files.
        AnswerFile("Open", one, two)
        OnUI(Sub() MainWindow.toolOpen_Click(Nothing, EventArgs.Empty))
        Assert.True(AllAnswered())
        Dim docs As List(Of RenriMex.OpenSpinDocument) = Nothing
        OnUI(Sub() docs = g_spinDocuments.Cast(Of RenriMex.OpenSpinDocument).ToList)
        ' The documents are in the order the files were named.
        Assert.Equal({"Ünïcode words here", "Five words are in here"}, docs.Select(Function(d) d.spinTab.spinDoc.artf.Text))
        ' Waits up to 50 × 100 ms, five seconds, for every document to have a word count; if the
        ' time runs out the loop just ends and the asserts below fail.
        For i As Integer = 1 To 50
            If docs.All(Function(d) d.spinTab.spinDoc.WordCount > 0) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        OnUI(Sub()
                 ' Selecting a tab switches the status bar to that tab's own count: 3 for the
                 ' first file, 5 for the second.
                 MainWindow.tabArticles.SelectedTab = docs(0).tabPage
                 Assert.Equal("3 Words", MainWindow.statusWordCount.Text)
                 MainWindow.tabArticles.SelectedTab = docs(1).tabPage
                 Assert.Equal("5 Words", MainWindow.statusWordCount.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub RecentFilesKeepTheSixLatestFirstAndReopen()
        ' Seven files, one more than the menu shows, so the oldest must drop off.
        Dim files As List(Of String) = Enumerable.Range(1, 7).Select(Function(i) MakeFile("recent" & i & ".txt", "Recent " & i)).ToList
        Dim project As String = Path.Combine(m_folder, "recent.tbs")
        OnUI(Sub()
                 For Each file As String In files
                     OpenFileInNewTab(file, False, False)
                 Next
                 ' Opening one again moves it to the top.
                 OpenFileInNewTab(files(3), False, False)
                 ' Opened 1 to 7, the list reads 7,6,5,4,3,2,1; reopening recent4 moves it up to
                 ' give 4,7,6,5,3,2 in the first six, so recent1 is gone.
                 Dim expected As String() = {files(3), files(6), files(5), files(4), files(2), files(1)}
                 ' Take(6) compares only the first six entries of the list.
                 Assert.Equal(expected, g_recent_documents.Cast(Of String).Take(6))
                 Assert.Equal(expected(0), MainWindow.toolRecentFile1.Text)
                 Assert.Equal(expected(5), Hidden(Of ToolStripItem)("toolRecentFile6").Text)
                 Dim saved As XElement = XElement.Load(Path.Combine(Application.LocalUserAppDataPath, "settings.xml"))
                 ' Assert.Equal compares the whole sequence, so exactly these six recent elements,
                 ' in this order, must be in the settings file.
                 Assert.Equal(expected, saved.Elements("recent").Select(Function(x) x.Value))

                 ClearDocsAndProject()
                 ' The third menu entry is expected(2), recent6, whose text is "Recent 6".
                 Hidden(Of ToolStripItem)("toolRecentFile3").PerformClick()
                 Assert.Equal("Recent 6", Current.spinTab.spinDoc.artf.Text)

                 ClearDocsAndProject()
                 CreateProject()
                 ' Saving the project puts its path at the top of the recent list, above the
                 ' articles.
                 SaveProjectToFile(project, False)
                 ClearDocsAndProject()
                 Assert.Equal(project, MainWindow.toolRecentFile1.Text)
                 MainWindow.toolRecentFile1.PerformClick()
                 Assert.Equal(project, g_projectFilename)
                 ' The project opened from the menu has a root node tagged "ROOT".
                 Assert.Equal("ROOT", g_projectRoot.Tag)
             End Sub)
    End Sub

    <Fact>
    Public Sub AutoSaveIsRestoredAtStartAndDiscardedWithNo()
        Dim autoSaved As String = Nothing
        OnUI(Sub()
                 ' With no auto-save files left, the check finds nothing to restore and returns
                 ' False.
                 ClearAutoSaveFiles()
                 Assert.False(AutoSaveCheck())
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Current.spinTab.spinDoc.AddCodedTextFast("Keep {this|that}", False, False, True)
                 ' The auto-save file is named after the document's guid, in the user's local app
                 ' data folder.
                 autoSaved = Path.Combine(Application.LocalUserAppDataPath, "autosave-" & Current.guid & ".txt")
                 TickAutoSave()
                 Assert.Equal("Keep {this|that}", File.ReadAllText(autoSaved))
                 ' As after a crash: the next start finds the file.
                 ClearDocsAndProject()
                 ' Now the check finds the file, reopens it as the only document and marks it
                 ' changed, so closing it asks first.
                 Assert.True(AutoSaveCheck())
                 Assert.Equal(1, g_spinDocuments.Count)
                 Assert.Equal("Keep {this|that}", Current.spinTab.spinDoc.artf.Text)
                 Assert.True(Current.spinTab.spinDoc.HasChanges)
             End Sub)
        ' No at the close prompt closes the tab without saving and deletes its auto-save file.
        Answer("Unsaved Changes", "No")
        OnUI(Sub()
                 Current.tabPage.Close()
                 Assert.False(File.Exists(autoSaved))
                 Assert.Equal(0, MainWindow.tabArticles.TabPages.Count)
             End Sub)
        Assert.True(AllAnswered())
        OnUI(Sub()
                 ' One text auto-save and one project auto-save, both matching autosave-*, so
                 ' clearing must remove both kinds.
                 File.WriteAllText(Path.Combine(Application.LocalUserAppDataPath, "autosave-x.txt"), "x")
                 File.WriteAllText(Path.Combine(Application.LocalUserAppDataPath, "autosave-project.tbs"), "<project/>")
                 ClearAutoSaveFiles()
                 Assert.Empty(Directory.GetFiles(Application.LocalUserAppDataPath, "autosave-*"))
             End Sub)
    End Sub

    <Fact>
    Public Sub ClosingATabAsksAndCancelKeepsIt()
        Dim saved As String = Path.Combine(m_folder, "closed.txt")
        OnUI(Sub()
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Current.spinTab.spinDoc.AddCodedTextFast("Closing text", False, False, True)
             End Sub)
        ' Cancel leaves the tab and its document open.
        Answer("Unsaved Changes", "Cancel")
        OnUI(Sub()
                 PressTabClose()
                 Assert.Equal(1, MainWindow.tabArticles.TabPages.Count)
                 Assert.Equal(1, g_spinDocuments.Count)
             End Sub)
        ' Yes is followed by the Save dialog in the same click, so both answers are queued before
        ' the click.
        Answer("Unsaved Changes", "Yes")
        AnswerFile("Save Current Article", saved)
        OnUI(Sub()
                 PressTabClose()
                 Assert.Equal(0, MainWindow.tabArticles.TabPages.Count)
                 Assert.Equal(0, g_spinDocuments.Count)
             End Sub)
        Assert.True(AllAnswered())
        Assert.Equal("Closing text", File.ReadAllText(saved))
    End Sub

    <Fact>
    Public Sub ExitAsksFirstAndSendsTheArticleAndTheRemovedOptions()
        ' This name holds no document's guid, yet after No it is gone, so No removes auto-save
        ' files by name pattern and not only those of open documents.
        Dim autoSaved As String = Path.Combine(Application.LocalUserAppDataPath, "autosave-exit.txt")
        OnUI(Sub()
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Current.spinTab.spinDoc.AddCodedTextFast("The {big|large|huge} dog", False, False, True)
             End Sub)
        ' Cancel at the first prompt leaves the window open.
        Answer("Unsaved Changes", "Cancel")
        OnUI(Sub() MainWindow.Close())
        ' No discards the documents' auto-saves; Cancel at the project's prompt still stops.
        File.WriteAllText(autoSaved, "x")
        ' Two prompts in turn: No for the article, then Cancel for the project that is created
        ' below.
        Answer("Unsaved Changes", "No")
        Answer("Unsaved Changes", "Cancel")
        OnUI(Sub()
                 CreateProject()
                 MainWindow.Close()
                 ' The Cancel at the project's prompt keeps the window open.
                 Assert.True(MainWindow.Visible)
                 Assert.False(File.Exists(autoSaved))
             End Sub)
        Assert.True(AllAnswered())

        ' What the exit sends once past the prompts: Ctrl+click removes "large" from the spin.
        OnUI(Sub()
                 Dim doc As RenriMex.SpinDocument = Current.spinTab.spinDoc
                 ' In "The {big|large|huge} dog" "large" starts at index 9, so the caret goes to
                 ' 10, inside the word, where the removal looks for the clicked term.
                 doc.artf.Select(doc.artf.Text.IndexOf("large") + 1, 0)
                 RunPrivate(doc, GetType(RenriMex.SpinDocument), "RemoveClickedTermFromSpin")
                 Assert.Equal("The {big|huge} dog", doc.artf.Text)
                 ' The two posts are made directly, as the exit would; their output lands under
                 ' the server's feedback folder for test-token.
                 PostToServer(Current)
                 PostNegativeVotesToServer(Current)
             End Sub)
        Dim sent As String = Path.Combine(ServerData, "feedback", "test-token")
        Assert.Contains("The {big|huge} dog", Directory.GetFiles(sent, "article*.txt").Select(Function(f) File.ReadAllText(f)))
        ' The removed option is sent paired with the option before it in the spin.
        Assert.Contains("big|large", File.ReadAllLines(Path.Combine(sent, "votes.txt")))
    End Sub

    <Fact>
    Public Sub ClipboardCaseAndTagCommandsEditTheArticle()
        OnUI(Sub()
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Dim artf As RichTextBox = Current.spinTab.spinDoc.artf
                 artf.Text = "One two three."

                 ' Selects "two" (index 4, length 3); cutting it leaves two spaces between "One"
                 ' and "three.".
                 artf.Select(4, 3)
                 MainWindow.toolClipboardCut.PerformClick()
                 Assert.Equal("One  three.", artf.Text)
                 ' The caret goes to the end, so the paste appends "two".
                 artf.Select(artf.Text.Length, 0)
                 MainWindow.toolClipboardPaste.PerformClick()
                 Assert.Equal("One  three.two", artf.Text)
                 artf.Select(0, 3)
                 MainWindow.toolClipboardCopy.PerformClick()
                 Assert.Equal("One", Clipboard.GetText)

                 artf.Select(0, 3)
                 ' Only the selection changes case: "One" becomes "ONE", the rest stays as it was.
                 Current.spinTab.spinDoc.MnuUpperCaseClick(Nothing, EventArgs.Empty)
                 Assert.StartsWith("ONE ", artf.Text)
                 artf.Select(0, 3)
                 Current.spinTab.spinDoc.MnuLowerCaseClick(Nothing, EventArgs.Empty)
                 Assert.StartsWith("one ", artf.Text)

                 ' ">" typed after a tag name closes the tag, the caret between the two.
                 artf.Text = "<b"
                 artf.Select(2, 0)
                 ' Raising KeyPress does not itself put a character in the box, so the handler
                 ' must write the whole "></b>"; index 3 is just after "<b>".
                 RunPrivate(artf, GetType(Control), "OnKeyPress", New KeyPressEventArgs(">"c))
                 Assert.Equal("<b></b>", artf.Text)
                 Assert.Equal(3, artf.SelectionStart)
             End Sub)
    End Sub

    <Fact>
    Public Sub UndoRedoFindReplaceAndMovingByWord()
        OnUI(Sub()
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Dim artf As RichTextBox = Current.spinTab.spinDoc.artf
                 ' Two separate edits, so one Undo goes back to the first text and Redo brings
                 ' back the second.
                 Current.spinTab.spinDoc.AddCodedTextFast("cat and cat", False, False, True)
                 Current.spinTab.spinDoc.AddCodedTextFast("cat and cat ran", False, False, True)
                 MainWindow.toolUndo.PerformClick()
                 Assert.Equal("cat and cat", artf.Text)
                 MainWindow.toolRedo.PerformClick()
                 Assert.Equal("cat and cat ran", artf.Text)

                 Dim panel As RenriMex.FindReplace = CType(MainWindow.panFindReplace.Controls(0), RenriMex.FindReplace)
                 MainWindow.toolFind.PerformClick()
                 panel.txtFind.Text = "and"
                 artf.Select(0, 0)
                 ' The search starts at the caret, index 0; the first "and" is at index 4.
                 Press(panel.btnFind)
                 Assert.Equal(4, artf.SelectionStart)
                 Assert.Equal("and", artf.SelectedText)
                 MainWindow.toolReplace.PerformClick()
                 ' The replace pane has its own find box, apart from txtFind.
                 panel.txtFind2.Text = "cat"
                 panel.txtReplace.Text = "dog"
                 ' Replace All changes both "cat"s, the one before the caret and the one after.
                 Press(panel.btnReplaceAll)
                 Assert.Equal("dog and dog ran", artf.Text)

                 ' On the word and phrase tab the arrow buttons move by word.
                 MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsWordPhrase
                 artf.Select(0, 0)
                 Press(MainWindow.btnRight)
                 Dim first As String = artf.SelectedText
                 Press(MainWindow.btnRight)
                 Dim second As String = artf.SelectedText
                 Press(MainWindow.btnLeft)
                 Assert.Equal({"dog", "and", "dog"}, {first, second, artf.SelectedText})

                 ' The first word is taken without the comma after it; at the start there is no word before.
                 Current.spinTab.spinDoc.AddCodedTextFast("dog, and cat", False, False, True)
                 ' In "dog, and cat" index 5 starts "and"; Left from there selects "dog" without
                 ' the comma.
                 artf.Select(5, 3)
                 Press(MainWindow.btnLeft)
                 Assert.Equal("dog", artf.SelectedText)
                 artf.Select(0, 0)
                 Press(MainWindow.btnLeft)
                 Assert.Equal(0, artf.SelectionStart)
                 ' From the start, a word that ends the text is taken whole.
                 Current.spinTab.spinDoc.AddCodedTextFast("dogs", False, False, True)
                 artf.Select(0, 0)
                 Press(MainWindow.btnRight)
                 Assert.Equal("dogs", artf.SelectedText)
                 ' Alt+Left from the end of the text selects the last spin; an empty article has no sentence before the caret.
                 Current.spinTab.spinDoc.AddCodedTextFast("{a|b} c", False, False, True)
                 artf.Select(artf.TextLength, 0)
                 ' Alt and Left are sent as one key with modifier, as the key press gives it.
                 RunPrivate(artf, GetType(Control), "OnKeyDown", New KeyEventArgs(Keys.Left Or Keys.Alt))
                 Assert.Equal("{a|b}", artf.SelectedText)
                 artf.Text = ""
                 ' On the sentence tab the buttons move by sentence; with no text the caret stays
                 ' at 0.
                 MainWindow.tabSpinTools.SelectedTab = MainWindow.tabSpinToolsSentence
                 Press(MainWindow.btnLeft)
                 Assert.Equal(0, artf.SelectionStart)
             End Sub)
    End Sub

    <Fact>
    Public Sub SpellingIsCheckedBetweenTheSpinMarks()
        OnUI(Sub()
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Current.spinTab.spinDoc.AddCodedTextFast("The {quick|fastt} dog", False, False, True)
             End Sub)
        ' Only the misspelt option is shown; Change takes its first suggestion.
        Answer("Spelling", "Change")
        ' OK answers the box shown when the check has finished.
        Answer("Spelling", "OK")
        ' PerformButtonClick runs the split button's main part, not its menu.
        OnUI(Sub() MainWindow.toolCheckSpelling.PerformButtonClick())
        Assert.True(AllAnswered())
        Dim first As RenriMex.OpenSpinDocument = Nothing
        OnUI(Sub()
                 first = Current
                 Assert.DoesNotContain("fastt", first.spinTab.spinDoc.artf.Text)
                 ' Only the removal of "fastt" and the unchanged start are checked, since the
                 ' replacement is whatever the first suggestion turns out to be.
                 Assert.StartsWith("The {quick|", first.spinTab.spinDoc.artf.Text)
                 Assert.True(first.spinTab.spinDoc.HasChanges)
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Current.spinTab.spinDoc.AddCodedTextFast("A {smal|little} cat", False, False, True)
                 ' The first article now holds a misspelling with no spin marks around it.
                 first.spinTab.spinDoc.artf.Text = "Two dogz"
             End Sub)
        ' All open articles, one dialog after another, the finished box after the last.
        Answer("Spelling", "Ignore")
        Answer("Spelling", "Change")
        Answer("Spelling", "OK")
        OnUI(Sub()
                 MainWindow.toolStripSpellCheckOpen.PerformClick()
                 Assert.Equal("Two dogz", first.spinTab.spinDoc.artf.Text)
                 Assert.DoesNotContain("smal|", Current.spinTab.spinDoc.artf.Text)
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndReadAtTheNextStart()
        Dim settingsFile As String = Nothing
        Dim before As Object() = Nothing
        OnUI(Sub()
                 settingsFile = Path.Combine(Application.LocalUserAppDataPath, "settings.xml")
                 ' The settings persist past this test, so the starting values are kept to be put
                 ' back at the end.
                 before = {MainWindow.txtColor1.ForeColor, MainWindow.txtCopyscapeUsername.Text, MainWindow.txtCopyscapeAPIKey.Text, MainWindow.chkDontIdentifySynonyms.Checked, MainWindow.chkSpinGroups.Checked, MainWindow.cboArticleFont.Text, MainWindow.cboArticleFontSize.Text}
                 MainWindow.toolNew_ButtonClick(Nothing, EventArgs.Empty)
                 Current.spinTab.spinDoc.AddCodedTextFast("A {quick|fast} dog", False, False, True)
                 ' The dialog's colour is set beforehand; answering OK returns it as the chosen
                 ' colour.
                 Hidden(Of ColorDialog)("colors").Color = Color.FromArgb(255, 10, 20, 30)
             End Sub)
        Answer("Color", "OK")
        OnUI(Sub()
                 ' Its swatch is clicked on the Settings and Options tab, where the mouse finds it.
                 MainWindow.ribbonControl.SelectedTab = MainWindow.toolTabSettings
                 Dim swatch As ToolStripItem = MainWindow.txtColor1
                 ' A ToolStripItem is not a Control, so the control under a point 4 pixels inside
                 ' the item's top-left corner is found on its owner and pressed instead.
                 Press(swatch.Owner.GetChildAtPoint(New Point(swatch.Bounds.Left + 4, swatch.Bounds.Top + 4)))
                 MainWindow.txtCopyscapeUsername.Text = "copy-user"
                 MainWindow.txtCopyscapeAPIKey.Text = "copy-key"
                 ' Inverting the starting value makes sure the setting changes, whatever it was.
                 MainWindow.chkDontIdentifySynonyms.Checked = Not before(3)
                 MainWindow.chkSpinGroups.Checked = Not before(4)
                 MainWindow.cboArticleFont.SelectedIndex = MainWindow.cboArticleFont.Items.Count - 1
                 MainWindow.cboArticleFontSize.SelectedItem = "14"
             End Sub)
        Assert.True(AllAnswered())
        OnUI(Sub()
                 ' The document is coded again in the new colour, in the new font.
                 Assert.Contains("\red10\green20\blue30", Current.spinTab.spinDoc.artf.Rtf)
                 Assert.Equal(14.0F, Current.spinTab.spinDoc.artf.Font.Size)
                 Assert.Equal(MainWindow.cboArticleFont.Text, Current.spinTab.spinDoc.artf.Font.Name)

                 ' The next start reads them from the settings file.
                 Dim font As String = MainWindow.cboArticleFont.Text
                 ' Reads the settings file back as at start-up, into the global settings.
                 LoadGlobalSettings(MainWindow.status)
                 ' Compared as ARGB numbers, since Color equality also takes the colour's name
                 ' into account.
                 Assert.Equal(Color.FromArgb(255, 10, 20, 30).ToArgb, g_lvlColors(1).ToArgb)
                 Assert.Equal("copy-user", g_settings("copyscape_username"))
                 Assert.Equal("copy-key", g_settings("copyscape_apikey"))
                 Assert.Equal(Not CBool(before(3)), g_settings("dont_identify_synonyms"))
                 Assert.Equal(Not CBool(before(4)), g_settings("spin_groups"))
                 Assert.Equal(font, g_settings("article_font"))
                 Assert.Equal("14", g_settings("article_font_size"))

                 ' As it was.
                 MainWindow.txtColor1.ForeColor = before(0)
                 MainWindow.txtCopyscapeUsername.Text = before(1)
                 MainWindow.txtCopyscapeAPIKey.Text = before(2)
                 MainWindow.chkDontIdentifySynonyms.Checked = before(3)
                 MainWindow.chkSpinGroups.Checked = before(4)
                 MainWindow.cboArticleFont.Text = before(5)
                 MainWindow.cboArticleFontSize.Text = before(6)
                 MainWindow.ribbonControl.SelectedTab = MainWindow.toolTabSpinTools
             End Sub)
    End Sub

End Class
