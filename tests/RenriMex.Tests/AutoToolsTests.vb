' The automatic tools, favourites, rewrite sentences and bulk spin, through the ribbon, the editor's
' menu and the project menu behind the login. The text of the editor ends in line breaks that the
' platform's rich text box adds, so the tests compare it without them.
<Collection("Program")>
Public Class AutoToolsTests

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so the login step runs before every
    ''' test. The Collection attribute keeps these tests from running at the same time as others in
    ''' that collection, which share the program's global state.
    ''' </summary>
    Public Sub New()
        TestHost.BehindLogin()
    End Sub

    ''' <summary>Opens a new article tab holding the text (on the UI thread).</summary>
    Private Function OpenArticle(ByVal text As String) As RenriMex.OpenSpinDocument
        ' The new tab is read back as the current document, and the rest of this helper relies on
        ' that being the tab just opened.
        RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
        Dim osd As RenriMex.OpenSpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument()
        ' The tests that call this again on the same document rely on it replacing the text that
        ' was there, so each run starts from the given text only.
        osd.spinTab.spinDoc.AddCodedTextFast(text, False, False, True)
        ' An empty selection at the start. The auto-rewrite test shows that a selection narrows a
        ' tool to the selected text, so clearing it makes tools take the whole article.
        osd.spinTab.spinDoc.artf.Select(0, 0)
        Return osd
    End Function

    Private Sub CloseArticle(ByVal osd As RenriMex.OpenSpinDocument)
        ' The document is marked unchanged before its tab is closed, so a test's edits are not
        ' treated as work to keep when the tab goes.
        osd.spinTab.spinDoc.HasChanges = False
        osd.tabPage.Close()
    End Sub

    Private Function TextOf(ByVal osd As RenriMex.OpenSpinDocument) As String
        ' Only trailing LF characters are trimmed. Any CR the box keeps stays in the text, which
        ' is why the rewrite-sentences test also strips CRs before it compares.
        Return osd.spinTab.spinDoc.artf.Text.TrimEnd(ChrW(10))
    End Function

    ''' <summary>The synonyms of the thesaurus for a term, the term first.</summary>
    Private Function Synonyms(ByVal term As String) As String()
        ' g_synonyms maps a term to one "|"-joined string, so element 0 is the term itself and its
        ' synonyms follow in their stored order.
        Return CStr(RenriMex.GlobalCode.g_synonyms(term)).Split("|"c)
    End Function

    ''' <summary>The spin auto-select makes of a term: the term and its first synonyms.</summary>
    Private Function SpinOf(ByVal term As String, ByVal count As Integer) As String
        ' Take(count + 1) keeps the term plus count synonyms. SpinOf("big", 2) gives
        ' "{big|s1|s2}", where s1 and s2 are the first two synonyms stored for big.
        Return "{" & String.Join("|", Synonyms(term).Take(count + 1)) & "}"
    End Function

    ''' <summary>
    ''' Quality is always "Good" here. Each test chooses only the replace type, the number of
    ''' synonyms, the frequency and whether spun text is spun again.
    ''' </summary>
    Private Function AutoOptions(ByVal type As String, ByVal maxSyns As Integer, ByVal frequency As Integer, ByVal inSpin As Boolean) As RenriMex.AutoSelectSynonyms.AutoSelectOptions
        Return New RenriMex.AutoSelectSynonyms.AutoSelectOptions With {.Quality = "Good", .ReplaceType = type, .MaxSyns = maxSyns, .Frequency = frequency, .InSpin = inSpin}
    End Function

    ''' <summary>
    ''' Every options object asks for up to five synonyms over the "All" range. The tests vary only
    ''' the quality level and the two word choices.
    ''' </summary>
    Private Function EveryonesOptions(ByVal quality As Integer, ByVal original As Boolean, ByVal best As Boolean) As RenriMex.ReplaceEveryonesFavorites.EveryonesFavoritesOptions
        Return New RenriMex.ReplaceEveryonesFavorites.EveryonesFavoritesOptions With {.QualityLevel = quality, .LeaveOriginalWord = original, .OnlyTheBestWord = best, .MaxSyns = 5, .StartLevel = "All", .EndLevel = "All"}
    End Function

    Private Function SettingsText() As String
        ' The options and favourites the program saves are checked as plain text in this file, for
        ' example MaxSyns="1" or a <favorite> element.
        Return File.ReadAllText(Path.Combine(Application.LocalUserAppDataPath, "settings.xml"))
    End Function

    ''' <summary>The favourites the stand-in server holds for a user.</summary>
    Private Function ServerFavorites(ByVal user As String) As String
        Dim userFile As String = Path.Combine(ServerData, "favorites", user & ".txt")
        Return If(File.Exists(userFile), File.ReadAllText(userFile), "")
    End Function

    ''' <summary>Favourites of other users, as the server stores them; Nothing removes them.</summary>
    Private Sub OtherUsersFavorites(ByVal users As String()())
        Directory.CreateDirectory(Path.Combine(ServerData, "favorites"))
        For Each user As String() In users
            Dim userFile As String = Path.Combine(ServerData, "favorites", user(0) & ".txt")
            ' An array holding only the user name deletes that user's file, which is how the tests
            ' remove what they wrote. Any further elements become the file's lines.
            If user.Length = 1 Then File.Delete(userFile) Else File.WriteAllLines(userFile, user.Skip(1))
        Next
    End Sub

    Private Sub ChooseCategory(ByVal category As String)
        ' Each caller registers this before the command that opens the category dialog. It picks
        ' the category in the dialog's first list box and confirms with Replace.
        Expect(Function(f) TypeOf f Is RenriMex.FavoritesCategory, Sub(f)
                                                                     FindControls(Of ListBox)(f)(0).SelectedItem = category
                                                                     Click(f, "Replace")
                                                                 End Sub)
    End Sub

    Private Sub NewCategory(ByVal category As String)
        ' Types the name, creates the category and saves, so the favourite being stored lands
        ' under that new category.
        Expect(Function(f) TypeOf f Is RenriMex.FavoritesCategory, Sub(f)
                                                                     FindControls(Of TextBox)(f)(0).Text = category
                                                                     Click(f, "New Category")
                                                                     Click(f, "Save")
                                                                 End Sub)
    End Sub

    Private Sub AutoSelectDialog(ByVal maxSyns As String)
        ' Only the maximum-synonyms box is changed. The rest of the dialog keeps its options, so
        ' the expected spins use this count and not the one set in g_last_options.
        Expect(Function(f) TypeOf f Is RenriMex.AutoSelectSynonyms, Sub(f)
                                                                      FindControls(Of TextBox)(f).First(Function(t) t.Name = "txtMaxSyns").Text = maxSyns
                                                                      Click(f, "Auto Select")
                                                                  End Sub)
    End Sub

#Region "Auto-select, auto-rewrite, original word, rewrite sentences"

    <Fact>
    Public Sub AutoSelectSynonymsButtonSpinsTheArticleWithTheLastOptions()
        ' The options are swapped for known ones and put back at the end, since
        ' g_last_options_autoSelectSynonyms is program-wide state that other tests read.
        OnUI(Sub()
                 Dim kept As RenriMex.AutoSelectSynonyms.AutoSelectOptions = RenriMex.GlobalCode.g_last_options_autoSelectSynonyms
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = AutoOptions("Words And Phrases", 2, 0, False)
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("The big car.")
                 ' PerformButtonClick runs the button part of the split button. The test expects
                 ' that part to use the stored options without showing a dialog.
                 MainWindow.toolAutoSelectSynonyms.PerformButtonClick()
                 ' With MaxSyns 2, "The big car." should become "The {big|b1|b2} {car|c1|c2}.",
                 ' where b1, b2 and c1, c2 are the first two synonyms of each term. "The" stays
                 ' plain.
                 Assert.Equal("The " & SpinOf("big", 2) & " " & SpinOf("car", 2) & ".", TextOf(osd))
                 CloseArticle(osd)
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = kept
             End Sub)
    End Sub

    <Fact>
    Public Sub AutoSelectSynonymsForAllOpenArticlesKeepsTheDialogsOptions()
        OnUI(Sub()
                 Dim kept As RenriMex.AutoSelectSynonyms.AutoSelectOptions = RenriMex.GlobalCode.g_last_options_autoSelectSynonyms
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = AutoOptions("Words And Phrases", 3, 0, False)
                 Dim first As RenriMex.OpenSpinDocument = OpenArticle("The big car.")
                 Dim second As RenriMex.OpenSpinDocument = OpenArticle("The old house.")
                 ' The dialog sets 1 synonym in place of the stored 3, so each spin below holds
                 ' the term and one synonym.
                 AutoSelectDialog("1")
                 MainWindow.toolAutoSelectSynonymsOpen.PerformClick()
                 Assert.True(AllAnswered())
                 Assert.Equal("The " & SpinOf("big", 1) & " " & SpinOf("car", 1) & ".", TextOf(first))
                 Assert.Equal("The " & SpinOf("old", 1) & " " & SpinOf("house", 1) & ".", TextOf(second))
                 ' Both the global options and settings.xml must now carry the dialog's value, so
                 ' a later run without the dialog would use 1.
                 Assert.Equal(1, RenriMex.GlobalCode.g_last_options_autoSelectSynonyms.MaxSyns)
                 Assert.Contains("MaxSyns=""1""", SettingsText())
                 CloseArticle(first)
                 CloseArticle(second)
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = kept
             End Sub)
    End Sub

    <Fact>
    Public Sub AutoSelectOptionsChooseTheTermsToSpin()
        OnUI(Sub()
                 ' One empty document serves every case below. run puts new text in before each
                 ' call, so no case sees another case's spins.
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("")
                 Dim run As Func(Of String, RenriMex.AutoSelectSynonyms.AutoSelectOptions, String) =
                     Function(text, options)
                         osd.spinTab.spinDoc.AddCodedTextFast(text, False, False, True)
                         RenriMex.GlobalCode.DoAutoSelectSynonyms(osd, options, True)
                         Return TextOf(osd)
                     End Function
                 ' Frequency 1: every other term.
                 Assert.Equal(SpinOf("big", 1) & " car, " & SpinOf("old", 1) & " house.", run("big car, old house.", AutoOptions("Words And Phrases", 1, 1, False)))
                 ' Phrases only; where a phrase and its first word are both spun, the phrase wins.
                 Assert.Equal("The " & SpinOf("quick fix", 1) & " and the quick car.", run("The quick fix and the quick car.", AutoOptions("Phrases Only", 1, 0, False)))
                 ' With words and phrases both chosen, "quick fix" is spun as one term. The later
                 ' "quick" and "car" are spun one by one.
                 Assert.Equal("The " & SpinOf("quick fix", 1) & " and the " & SpinOf("quick", 1) & " " & SpinOf("car", 1) & ".", run("The quick fix and the quick car.", AutoOptions("Words And Phrases", 1, 0, False)))
                 ' Spun text is left alone unless in-spin is chosen.
                 Assert.Equal("{big|large} " & SpinOf("car", 1) & ".", run("{big|large} car.", AutoOptions("Words And Phrases", 1, 0, False)))
                 ' With in-spin on, the option "big" inside the existing spin is itself spun, so
                 ' the text starts with a nested spin. Only that start is checked.
                 Assert.StartsWith("{" & SpinOf("big", 1) & "|", run("{big|large} car.", AutoOptions("Words And Phrases", 1, 0, True)))
                 CloseArticle(osd)
             End Sub)
    End Sub

    <Fact>
    Public Sub AutoRewriteButtonPutsASynonymInPlaceOfEachWord()
        OnUI(Sub()
                 Dim kept As RenriMex.AutoSelectSynonyms.AutoSelectOptions = RenriMex.GlobalCode.g_last_options_autoSelectSynonyms
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = AutoOptions("Words And Phrases", 2, 0, False)
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("The big car.")
                 MainWindow.toolAutoRewrite.PerformButtonClick()
                 ' Dropping the full stop and splitting on spaces must leave three words: "The"
                 ' and one replacement each for big and car.
                 Dim words As String() = TextOf(osd).TrimEnd("."c).Split(" "c)
                 Assert.Equal(3, words.Length)
                 ' Skip(1) leaves out the term itself, and Take(2) matches MaxSyns 2, so the word
                 ' must be one of big's first two synonyms.
                 Assert.Contains(words(1), Synonyms("big").Skip(1).Take(2))
                 Assert.Contains(words(2), Synonyms("car").Skip(1).Take(2))
                 ' With a selection only the selection is rewritten.
                 osd.spinTab.spinDoc.AddCodedTextFast("The big car.", False, False, True)
                 ' Characters 4 to 6 of "The big car." are "big", so only that word may change
                 ' while "The" and "car." stay.
                 osd.spinTab.spinDoc.artf.Select(4, 3)
                 MainWindow.toolAutoRewrite.PerformButtonClick()
                 Assert.Matches("^The \w+ car\.$", TextOf(osd))
                 CloseArticle(osd)
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = kept
             End Sub)
    End Sub

    <Fact>
    Public Sub AutoRewriteForAllOpenArticlesRewritesEachOne()
        OnUI(Sub()
                 Dim kept As RenriMex.AutoSelectSynonyms.AutoSelectOptions = RenriMex.GlobalCode.g_last_options_autoSelectSynonyms
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = AutoOptions("Words And Phrases", 2, 0, False)
                 Dim first As RenriMex.OpenSpinDocument = OpenArticle("The big car.")
                 Dim second As RenriMex.OpenSpinDocument = OpenArticle("The big house.")
                 ' A selection in the first article does not narrow the all-articles command: both
                 ' big and car must go from it.
                 first.spinTab.spinDoc.artf.Select(4, 3)
                 MainWindow.toolAutoRewriteOpen.PerformClick()
                 Assert.DoesNotContain("big", TextOf(first))
                 Assert.DoesNotContain("car", TextOf(first))
                 Assert.DoesNotContain("big", TextOf(second))
                 CloseArticle(first)
                 CloseArticle(second)
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = kept
             End Sub)
    End Sub

    <Fact>
    Public Sub RemoveOriginalWordButtonTakesTheFirstOptionOutOfEverySpin()
        OnUI(Sub()
                 ' In the nested case, taking out the outer spin's first option, the inner spin
                 ' {old|aged}, leaves "former". A spin left with one option, such as {car|auto}
                 ' turning into auto, becomes plain text.
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("{big|large|huge} and {car|auto}, {{old|aged}|former} days.")
                 MainWindow.toolRemoveOriginalWord.PerformButtonClick()
                 Assert.Equal("{large|huge} and auto, former days.", TextOf(osd))
                 CloseArticle(osd)
             End Sub)
    End Sub

    <Fact>
    Public Sub RemoveOriginalWordForAllOpenArticles()
        OnUI(Sub()
                 Dim first As RenriMex.OpenSpinDocument = OpenArticle("A {big|large} car.")
                 Dim second As RenriMex.OpenSpinDocument = OpenArticle("An {old|aged|former} house.")
                 MainWindow.toolRemoveOriginalWordOpen.PerformClick()
                 Assert.Equal("A large car.", TextOf(first))
                 Assert.Equal("An {aged|former} house.", TextOf(second))
                 CloseArticle(first)
                 CloseArticle(second)
             End Sub)
    End Sub

    <Fact>
    Public Sub RewriteSentencesMenuPutsTheRewrittenSentencesInTheText()
        OnUI(Sub()
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("One fine day. The sun shone." & vbLf & "It was warm.")
                 ' Registered before the menu click that opens the dialog. The rewrite it adds
                 ' ends up as the second option of the first sentence's spin.
                 Expect(Function(f) TypeOf f Is RenriMex.RewriteSentences, Sub(f)
                                                                             FindControls(Of TextBox)(f).First(Function(t) t.Name = "txtSentence").Text = "A fine day."
                                                                             Click(f, "Add Rewrite")
                                                                             Click(f, "Save")
                                                                         End Sub)
                 osd.spinTab.spinDoc.mnuRewriteSentences.PerformClick()
                 Assert.True(AllAnswered())
                 ' CRs are removed before comparing. The expected string keeps the space and the
                 ' doubled LF that stand where the line break was.
                 Assert.Equal("{One fine day.|A fine day.} The sun shone. " & vbLf & vbLf & "It was warm.", TextOf(osd).Replace(vbCr, ""))
                 CloseArticle(osd)
             End Sub)
    End Sub

#End Region

#Region "Favourites"

    <Fact>
    Public Sub SaveFavoriteButtonStoresTheSelectedSynonymsOnTheServer()
        OnUI(Sub()
                 ' The list is filled by hand so the selection is known. All three items, with big
                 ' first, make the favourite "big|large|huge" keyed by big.
                 MainWindow.lstSyns.Items.Clear()
                 MainWindow.lstSyns.Items.AddRange(New Object() {"big", "large", "huge"})
                 For i As Integer = 0 To 2
                     MainWindow.lstSyns.SetSelected(i, True)
                 Next
                 ' The category dialog that the save opens is answered by creating Sizes.
                 NewCategory("Sizes")
                 MainWindow.btnSaveFavorite.PerformClick()
                 Assert.True(AllAnswered())
             End Sub)
        ' The favourite is stored locally once the server has answered 1.
        For i As Integer = 1 To 100
            If CType(RenriMex.GlobalCode.g_favorites("Sizes"), Hashtable).ContainsKey("big") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("big|large|huge", CType(RenriMex.GlobalCode.g_favorites("Sizes"), Hashtable)("big"))
        Assert.Contains("Sizes|big|large|huge", ServerFavorites("test-token"))
        OnUI(Sub()
                 ' Removing the category and clearing the list keeps later tests from seeing this
                 ' favourite.
                 RenriMex.GlobalCode.g_favorites.Remove("Sizes")
                 MainWindow.lstSyns.Items.Clear()
             End Sub)
    End Sub

    <Fact>
    Public Sub SaveSpinsAsFavoritesSendsTheWholeTable()
        OnUI(Sub()
                 ' Two spins make two favourites, each keyed by its first option.
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("The {quick|fast} {car|auto}.")
                 Answer("Save Favorites", "Yes")
                 NewCategory("Spins")
                 osd.spinTab.spinDoc.mnuSaveAsFavorite.PerformClick()
                 Assert.True(AllAnswered())
                 Dim spins As Hashtable = RenriMex.GlobalCode.g_favorites("Spins")
                 Assert.Equal("quick|fast", spins("quick"))
                 Assert.Equal("car|auto", spins("car"))
                 ' Both lines must be in the test login's server file, so the whole table reached
                 ' the server, not just one row.
                 Assert.Contains("Spins|quick|fast", ServerFavorites("test-token"))
                 Assert.Contains("Spins|car|auto", ServerFavorites("test-token"))
                 RenriMex.GlobalCode.g_favorites.Remove("Spins")
                 CloseArticle(osd)
             End Sub)
    End Sub

    <Fact>
    Public Sub ManageFavoritesEditsSavesAndSendsTheFavorites()
        OnUI(Sub()
                 ' The category holds one favourite keyed by big. The dialog deletes it and saves
                 ' red|ruddy in its place.
                 RenriMex.GlobalCode.g_favorites("Manage") = New Hashtable From {{"big", "big|large"}}
                 Expect(Function(f) TypeOf f Is RenriMex.Favorites, Sub(f)
                                                                      Dim lists As List(Of ListBox) = FindControls(Of ListBox)(f)
                                                                      lists(0).SelectedItem = "Manage"
                                                                      lists(1).SelectedItem = "big|large"
                                                                      Click(f, "Delete Favorite")
                                                                      ' The second text box takes the new favourite as a
                                                                      ' "|"-joined spin. Which box is second depends on
                                                                      ' the dialog's control order.
                                                                      FindControls(Of TextBox)(f)(1).Text = "red|ruddy"
                                                                      Click(f, "Save Favorite")
                                                                      Click(f, "Close")
                                                                  End Sub)
                 MainWindow.toolManageMyFavorites.PerformClick()
                 Assert.True(AllAnswered())
                 Dim manage As Hashtable = RenriMex.GlobalCode.g_favorites("Manage")
                 ' Only red is left as a key, so the deletion reached g_favorites and not just the
                 ' list shown in the dialog.
                 Assert.Equal(New String() {"red"}, manage.Keys.Cast(Of String).ToArray)
                 Assert.Contains("<favorite>red|ruddy</favorite>", SettingsText())
                 Assert.Contains("Manage|red|ruddy", ServerFavorites("test-token"))
                 ' Manage|big was only ever in memory, so this checks that the deleted favourite
                 ' was not among what was sent.
                 Assert.DoesNotContain("Manage|big", ServerFavorites("test-token"))
                 RenriMex.GlobalCode.g_favorites.Remove("Manage")
                 ' Saving after the removal takes the test category out of settings.xml again, for
                 ' the tests that read that file.
                 RenriMex.GlobalCode.SaveSettings()
             End Sub)
    End Sub

    <Fact>
    Public Sub ReplaceMyFavoritesButtonAsksForACategoryOnceThenUsesIt()
        OnUI(Sub()
                 Dim kept As RenriMex.FavoritesCategory.FavoritesOptions = RenriMex.GlobalCode.g_last_options_replaceFavorites
                 ' Fresh options with no category, so the first click has to ask for one.
                 RenriMex.GlobalCode.g_last_options_replaceFavorites = New RenriMex.FavoritesCategory.FavoritesOptions
                 RenriMex.GlobalCode.g_favorites("Cars") = New Hashtable From {{"car", "car|auto"}}
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("The car stopped.")
                 ChooseCategory("Cars")
                 MainWindow.toolReplaceMyFavorites.PerformButtonClick()
                 Assert.True(AllAnswered())
                 Assert.Equal("The {car|auto} stopped.", TextOf(osd))
                 ' The chosen category is kept in the options, and the second click below relies
                 ' on that to go without a dialog.
                 Assert.Equal("Cars", RenriMex.GlobalCode.g_last_options_replaceFavorites.Category)
                 ' The second time no dialog is shown.
                 osd.spinTab.spinDoc.AddCodedTextFast("A car.", False, False, True)
                 MainWindow.toolReplaceMyFavorites.PerformButtonClick()
                 Assert.Equal("A {car|auto}.", TextOf(osd))
                 CloseArticle(osd)
                 RenriMex.GlobalCode.g_favorites.Remove("Cars")
                 RenriMex.GlobalCode.g_last_options_replaceFavorites = kept
             End Sub)
    End Sub

    <Fact>
    Public Sub ReplaceMyFavoritesForAllOpenArticles()
        OnUI(Sub()
                 RenriMex.GlobalCode.g_favorites("Cars") = New Hashtable From {{"car", "car|auto"}}
                 Dim first As RenriMex.OpenSpinDocument = OpenArticle("The car stopped.")
                 Dim second As RenriMex.OpenSpinDocument = OpenArticle("My car.")
                 ChooseCategory("Cars")
                 MainWindow.toolReplaceMyFavoritesOpen.PerformClick()
                 Assert.True(AllAnswered())
                 Assert.Equal("The {car|auto} stopped.", TextOf(first))
                 Assert.Equal("My {car|auto}.", TextOf(second))
                 CloseArticle(first)
                 CloseArticle(second)
                 RenriMex.GlobalCode.g_favorites.Remove("Cars")
             End Sub)
    End Sub

    <Fact>
    Public Sub FavoritesTakeTheLongestMatchAndLeaveSpinsMergeFieldsAndProtectedTermsAlone()
        OnUI(Sub()
                 ' These are the protected terms of g_projectedCategory. "my car" is added so the
                 ' car inside it must stay plain.
                 Dim protectedTerms As ArrayList = RenriMex.GlobalCode.g_protected(RenriMex.GlobalCode.g_projectedCategory)
                 protectedTerms.Add("my car")
                 ' Two keys overlap. At "The car park" the longer key wins, so the text gets one
                 ' "car park" spin, not a "car" spin followed by "park".
                 RenriMex.GlobalCode.g_favorites("Cars") = New Hashtable From {{"car", "car|auto"}, {"car park", "car park|parking lot"}}
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("The car park, car, {car|van}, [car], my car and car.")
                 RenriMex.GlobalCode.DoReplaceFavorites(osd, New RenriMex.FavoritesCategory.FavoritesOptions With {.Category = "Cars"}, True)
                 ' The existing spin {car|van}, the [car] field and the protected "my car" keep
                 ' their car. The other two loose cars become {car|auto}.
                 Assert.Equal("The {car park|parking lot}, {car|auto}, {car|van}, [car], my car and {car|auto}.", TextOf(osd))
                 CloseArticle(osd)
                 ' A key that ends the text is replaced, and a "<" with no ">" after it is plain text.
                 osd = OpenArticle("A car < 3 car")
                 RenriMex.GlobalCode.DoReplaceFavorites(osd, New RenriMex.FavoritesCategory.FavoritesOptions With {.Category = "Cars"}, True)
                 Assert.Equal("A {car|auto} < 3 {car|auto}", TextOf(osd))
                 CloseArticle(osd)
                 protectedTerms.Remove("my car")
                 RenriMex.GlobalCode.g_favorites.Remove("Cars")
             End Sub)
    End Sub

    <Fact>
    Public Sub ReplaceEveryonesFavoritesButtonUsesAllUsersFavorites()
        OtherUsersFavorites({New String() {"alice", "Cars|sedan|saloon|limousine"}, New String() {"bob", "Other|sedan|saloon"}})
        OnUI(Sub()
                 Dim kept As RenriMex.ReplaceEveryonesFavorites.EveryonesFavoritesOptions = RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites
                 RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites = EveryonesOptions(1, True, False)
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("The sedan stopped.")
                 MainWindow.toolReplaceEveryonesFavorites.PerformButtonClick()
                 ' The synonym most users saved comes first.
                 Assert.Equal("The {sedan|saloon|limousine} stopped.", TextOf(osd))
                 CloseArticle(osd)
                 RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites = kept
             End Sub)
        ' Passing the names alone deletes both files, so later tests see no other users.
        OtherUsersFavorites({New String() {"alice"}, New String() {"bob"}})
    End Sub

    <Fact>
    Public Sub ReplaceEveryonesFavoritesForAllOpenArticles()
        OtherUsersFavorites({New String() {"alice", "Cars|sedan|saloon"}})
        OnUI(Sub()
                 Dim kept As RenriMex.ReplaceEveryonesFavorites.EveryonesFavoritesOptions = RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites
                 RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites = EveryonesOptions(1, True, False)
                 Dim first As RenriMex.OpenSpinDocument = OpenArticle("The sedan stopped.")
                 Dim second As RenriMex.OpenSpinDocument = OpenArticle("My sedan.")
                 ' The "Replace Everyone's Favorites" box is answered Replace before the click
                 ' that shows it.
                 Answer("Replace Everyone's Favorites", "Replace")
                 MainWindow.toolReplaceEveryonesFavoritesOpen.PerformClick()
                 Assert.True(AllAnswered())
                 Assert.Equal("The {sedan|saloon} stopped.", TextOf(first))
                 Assert.Equal("My {sedan|saloon}.", TextOf(second))
                 CloseArticle(first)
                 CloseArticle(second)
                 RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites = kept
             End Sub)
        OtherUsersFavorites({New String() {"alice"}})
    End Sub

    <Fact>
    Public Sub EveryonesFavoritesQualityAndOptionsChooseTheSynonyms()
        ' Counts per synonym across the three files: saloon 3, limousine 1, two-seater 1.
        OtherUsersFavorites({New String() {"alice", "A|sedan|saloon|limousine", "A|coupe|two-seater"},
                             New String() {"bob", "B|sedan|saloon"}, New String() {"carol", "C|sedan|saloon"}})
        OnUI(Sub()
                 Dim osd As RenriMex.OpenSpinDocument = OpenArticle("")
                 Dim run As Func(Of RenriMex.ReplaceEveryonesFavorites.EveryonesFavoritesOptions, String) =
                     Function(options)
                         osd.spinTab.spinDoc.AddCodedTextFast("The sedan and the coupe.", False, False, True)
                         RenriMex.GlobalCode.DoReplaceAllFavorites(osd, options, True)
                         Return TextOf(osd)
                     End Function
                 ' Quality 1 takes every synonym any one user saved, most saved first: saloon (3)
                 ' before limousine (1), and two-seater (1) for coupe. At quality 2 only saloon
                 ' passes, leaving coupe with nothing to spin.
                 Assert.Equal("The {sedan|saloon|limousine} and the {coupe|two-seater}.", run(EveryonesOptions(1, True, False)))
                 ' Better: saved by two users at least.
                 Assert.Equal("The {sedan|saloon} and the coupe.", run(EveryonesOptions(2, True, False)))
                 ' Best->Better->Good: a word spun from the best is not spun again.
                 Assert.Equal("The {sedan|saloon} and the {coupe|two-seater}.", run(EveryonesOptions(4, True, False)))
                 ' Without the original word and with only the best word, each spin keeps just one
                 ' synonym and stays a one-option spin in braces.
                 Assert.Equal("The {saloon} and the {two-seater}.", run(EveryonesOptions(1, False, True)))
                 CloseArticle(osd)
             End Sub)
        OtherUsersFavorites({New String() {"alice"}, New String() {"bob"}, New String() {"carol"}})
    End Sub

#End Region

#Region "Project folder"

    ''' <summary>
    ''' A project as the project functions build it (on the UI thread): the root (Tag "ROOT") in
    ''' the project tree, a folder holding an article and a sub-folder with another; folder nodes
    ''' have a String Tag, article nodes their document, which has no tab. Returns the folder.
    ''' </summary>
    Private Function MakeProject(ByVal first As String, ByVal second As String) As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        ' The root's Tag "ROOT" and the folders' String Tags tell folder nodes apart from article
        ' nodes, whose Tag is a document.
        Dim root As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv With {.Text = "Project", .Tag = "ROOT"}
        Dim folder As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv With {.Text = "Folder", .Tag = "Folder"}
        Dim subFolder As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv With {.Text = "Sub-folder", .Tag = "Sub-folder"}
        MainWindow.tvwProject.Nodes.Add(root)
        root.Nodes.Add(folder)
        ' The article is added before the sub-folder, so ProjectTexts finds it at Nodes(0) and the
        ' sub-folder at Nodes(1).
        folder.Nodes.Add(ArticleNode(first))
        folder.Nodes.Add(subFolder)
        subFolder.Nodes.Add(ArticleNode(second))
        ' The program's project root is pointed here, and CloseProject uses it to take the tree
        ' out again.
        RenriMex.GlobalCode.g_projectRoot = root
        ' The project menu tests rely on the selected node being the folder the commands work on.
        MainWindow.tvwProject.SelectedNode = folder
        Return folder
    End Function

    Private Function ArticleNode(ByVal text As String) As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        ' The document is created without a tab, so the project functions must reach it through
        ' its node.
        Dim osd As RenriMex.OpenSpinDocument = RenriMex.GlobalCode.CreateNewOpenSpinDocument("", True, False, False)
        osd.spinTab.spinDoc.AddCodedTextFast(text, False, False, True)
        ' The node and the document point at each other: the Tag leads from node to document, and
        ' projectNode leads back.
        osd.projectNode = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv With {.Text = "Article", .Tag = osd}
        Return osd.projectNode
    End Function

    ''' <summary>The texts of the folder's article and of its sub-folder's article.</summary>
    Private Function ProjectTexts(ByVal folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv) As String()
        ' The Tags are Object and are passed to TextOf by implicit conversion to the document
        ' type.
        Return {TextOf(folder.Nodes(0).Tag), TextOf(folder.Nodes(1).Nodes(0).Tag)}
    End Function

    Private Sub CloseProject()
        ' Removing the root takes out the whole tree MakeProject built. Clearing the global leaves
        ' later tests with no project.
        MainWindow.tvwProject.Nodes.Remove(RenriMex.GlobalCode.g_projectRoot)
        RenriMex.GlobalCode.g_projectRoot = Nothing
    End Sub

    Private Sub ProjectMenu(ByVal caption As String)
        ' Only ToolStripMenuItem entries are searched, by exact caption. First throws if the
        ' caption is absent, which fails the test at this point.
        MainWindow.tvwProject.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem).First(Function(m) m.Text = caption).PerformClick()
    End Sub

    <Fact>
    Public Sub ProjectAutoRewriteRewritesTheArticlesOfTheFolderAndItsSubFolders()
        OnUI(Sub()
                 Dim kept As RenriMex.AutoSelectSynonyms.AutoSelectOptions = RenriMex.GlobalCode.g_last_options_autoSelectSynonyms
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = AutoOptions("Words And Phrases", 2, 0, False)
                 Dim folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = MakeProject("The big car.", "The big house.")
                 ProjectMenu("Auto Rewrite")
                 Assert.All(ProjectTexts(folder), Sub(text) Assert.DoesNotContain("big", text))
                 CloseProject()
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = kept
             End Sub)
    End Sub

    <Fact>
    Public Sub ProjectAutoSelectSynonymsSpinsTheFoldersArticles()
        OnUI(Sub()
                 Dim kept As RenriMex.AutoSelectSynonyms.AutoSelectOptions = RenriMex.GlobalCode.g_last_options_autoSelectSynonyms
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = AutoOptions("Words And Phrases", 3, 0, False)
                 Dim folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = MakeProject("The big car.", "The old house.")
                 AutoSelectDialog("1")
                 ProjectMenu("Auto-Select Synonyms")
                 Assert.True(AllAnswered())
                 Assert.Equal({"The " & SpinOf("big", 1) & " " & SpinOf("car", 1) & ".", "The " & SpinOf("old", 1) & " " & SpinOf("house", 1) & "."}, ProjectTexts(folder))
                 CloseProject()
                 RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = kept
             End Sub)
    End Sub

    <Fact>
    Public Sub ProjectReplaceMyFavoritesSpinsTheFoldersArticles()
        OnUI(Sub()
                 RenriMex.GlobalCode.g_favorites("Cars") = New Hashtable From {{"car", "car|auto"}}
                 Dim folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = MakeProject("The car stopped.", "My car.")
                 ChooseCategory("Cars")
                 ProjectMenu("Replace My Favorites")
                 Assert.True(AllAnswered())
                 Assert.Equal({"The {car|auto} stopped.", "My {car|auto}."}, ProjectTexts(folder))
                 CloseProject()
                 RenriMex.GlobalCode.g_favorites.Remove("Cars")
             End Sub)
    End Sub

    <Fact>
    Public Sub ProjectReplaceEveryonesFavoritesSpinsTheFoldersArticles()
        OtherUsersFavorites({New String() {"alice", "Cars|sedan|saloon"}})
        OnUI(Sub()
                 Dim kept As RenriMex.ReplaceEveryonesFavorites.EveryonesFavoritesOptions = RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites
                 RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites = EveryonesOptions(1, True, False)
                 Dim folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = MakeProject("The sedan stopped.", "My sedan.")
                 Answer("Replace Everyone's Favorites", "Replace")
                 ProjectMenu("Replace Everyone's Favorites")
                 Assert.True(AllAnswered())
                 Assert.Equal({"The {sedan|saloon} stopped.", "My {sedan|saloon}."}, ProjectTexts(folder))
                 CloseProject()
                 RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites = kept
             End Sub)
        OtherUsersFavorites({New String() {"alice"}})
    End Sub

    ' The ribbon's Selected Project Folder commands below start from CurrentProjectFolderNode
    ' (Project area), so these call the project functions with the folder's nodes as they do.

    <Fact>
    Public Sub ProjectRemoveOriginalWordReachesTheSubFolders()
        OnUI(Sub()
                 Dim folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = MakeProject("A {big|large} car.", "An {old|aged|former} house.")
                 ' folder.Nodes holds the article and the sub-folder. The second article must
                 ' change too, so the function has to reach into sub-folders.
                 RenriMex.GlobalCode.ProjectRemoveOriginalWord(folder.Nodes)
                 Assert.Equal({"A large car.", "An {aged|former} house."}, ProjectTexts(folder))
                 CloseProject()
             End Sub)
    End Sub

    <Fact>
    Public Sub ProjectIdentifySynonymsCodesTheFoldersArticles()
        OnUI(Sub()
                 Dim folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = MakeProject("", "")
                 Dim articles As RenriMex.OpenSpinDocument() = {folder.Nodes(0).Tag, folder.Nodes(1).Nodes(0).Tag}
                 For Each osd As RenriMex.OpenSpinDocument In articles
                     ' The text is set straight on the box as plain characters, so the spins exist
                     ' only as text for the identification to find.
                     osd.spinTab.spinDoc.artf.Text = "A {big|large} car."
                 Next
                 RenriMex.GlobalCode.ProjectIdentifySynonyms(folder.Nodes)
                 ' A colour table in the RTF shows the spins were marked with colour. The next
                 ' assert shows the characters themselves stayed the same.
                 Assert.All(articles, Sub(osd) Assert.Contains("\colortbl", osd.spinTab.spinDoc.artf.Rtf))
                 Assert.Equal({"A {big|large} car.", "A {big|large} car."}, ProjectTexts(folder))
                 CloseProject()
             End Sub)
    End Sub

    <Fact>
    Public Sub ProjectCheckSpellingChecksEachArticleAndTellsTheEndOnce()
        OnUI(Sub()
                 Dim folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = MakeProject("Teh car.", "Teh house.")
                 ' One spelling dialog is expected per article, each changing "Teh" to "The". The
                 ' single Spelling box after them shows the end is reported once for the whole
                 ' folder.
                 For i As Integer = 1 To 2
                     Expect(Function(f) TypeOf f Is Keyoti.RapidSpell.RapidSpellDialog, Sub(f)
                                                                                          FindControls(Of TextBox)(f)(0).Text = "The"
                                                                                          Click(f, "Change")
                                                                                      End Sub)
                 Next
                 Answer("Spelling", "OK")
                 RenriMex.GlobalCode.ProjectCheckSpelling(folder.Nodes)
                 Assert.True(AllAnswered())
                 Assert.Equal({"The car.", "The house."}, ProjectTexts(folder))
                 CloseProject()
             End Sub)
    End Sub

#End Region

#Region "Bulk spin"

    ''' <summary>
    ''' Runs toolBulkSpin on a new folder holding one.txt with the text, choosing the spin type
    ''' (BulkSpinType's values); dialogs expects the dialogs the type opens. Returns the folder.
    ''' </summary>
    Private Function BulkSpin(ByVal spinType As String, ByVal text As String, ByVal dialogs As Action) As String
        Dim folder As String = Path.Combine(ServerData, "bulk-" & spinType)
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "one.txt"), text)
        OnUI(Sub()
                 ' The browse dialog is a private field of the main form. It is reached by
                 ' reflection to set the folder it returns before its OK is answered.
                 Dim openFolder As FolderBrowserDialog = GetType(RenriMex.MainForm).GetField("_openFolder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(MainWindow)
                 openFolder.SelectedPath = folder
                 Answer("Browse For Folder", "OK")
                 Expect(Function(f) TypeOf f Is RenriMex.BulkSpinType, Sub(f)
                                                                         ' The radio buttons are told apart by their Tag,
                                                                         ' which holds the spin type's name, for example
                                                                         ' "MyFavorites".
                                                                         FindControls(Of RadioButton)(f).First(Function(r) CStr(r.Tag) = spinType).Checked = True
                                                                         Click(f, "OK")
                                                                     End Sub)
                 ' The caller's dialogs are registered after the type dialog and before the click,
                 ' in the order the command opens them.
                 dialogs()
                 MainWindow.toolBulkSpin.PerformClick()
                 Assert.True(AllAnswered())
             End Sub)
        Return folder
    End Function

    Private Function FileText(ByVal folder As String, ByVal name As String) As String
        ' Files are compared without trailing LFs, the same way the editor text is.
        Return File.ReadAllText(Path.Combine(folder, name)).TrimEnd(ChrW(10))
    End Function

    <Fact>
    Public Sub BulkAutoSelectSynonymsSpinsTheFilesInPlace()
        Dim kept As RenriMex.AutoSelectSynonyms.AutoSelectOptions = RenriMex.GlobalCode.g_last_options_autoSelectSynonyms
        RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = AutoOptions("Words And Phrases", 3, 0, False)
        ' The stored count of 3 is lowered to 1 by the dialog the bulk run opens, so each spin in
        ' the file holds the term and one synonym.
        Dim folder As String = BulkSpin("AutoSelectSynonyms", "The big car.", Sub() AutoSelectDialog("1"))
        Assert.Equal("The " & SpinOf("big", 1) & " " & SpinOf("car", 1) & ".", FileText(folder, "one.txt"))
        RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = kept
    End Sub

    <Fact>
    Public Sub BulkReplaceMyFavoritesSpinsTheFilesInPlace()
        RenriMex.GlobalCode.g_favorites("Cars") = New Hashtable From {{"car", "car|auto"}}
        Dim folder As String = BulkSpin("MyFavorites", "The car stopped.", Sub() ChooseCategory("Cars"))
        Assert.Equal("The {car|auto} stopped.", FileText(folder, "one.txt"))
        RenriMex.GlobalCode.g_favorites.Remove("Cars")
    End Sub

    <Fact>
    Public Sub BulkReplaceEveryonesFavoritesSpinsTheFilesInPlace()
        OtherUsersFavorites({New String() {"alice", "Cars|sedan|saloon"}})
        Dim kept As RenriMex.ReplaceEveryonesFavorites.EveryonesFavoritesOptions = RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites
        RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites = EveryonesOptions(1, True, False)
        Dim folder As String = BulkSpin("AllFavorites", "The sedan stopped.", Sub() Answer("Replace Everyone's Favorites", "Replace"))
        Assert.Equal("The {sedan|saloon} stopped.", FileText(folder, "one.txt"))
        RenriMex.GlobalCode.g_last_options_replaceEveryonesFavorites = kept
        OtherUsersFavorites({New String() {"alice"}})
    End Sub

    <Fact>
    Public Sub BulkAutoRewriteRewritesTheFilesInPlace()
        Dim kept As RenriMex.AutoSelectSynonyms.AutoSelectOptions = RenriMex.GlobalCode.g_last_options_autoSelectSynonyms
        RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = AutoOptions("Words And Phrases", 2, 0, False)
        ' AutoRewrite opens no dialog of its own, so the action is empty.
        Dim folder As String = BulkSpin("AutoRewrite", "The big car.", Sub()
                                                                       End Sub)
        ' The file is rewritten in place: three words remain and big is gone.
        Assert.Matches("^The \w+ \w+\.$", FileText(folder, "one.txt"))
        Assert.DoesNotContain("big", FileText(folder, "one.txt"))
        RenriMex.GlobalCode.g_last_options_autoSelectSynonyms = kept
    End Sub

    <Fact>
    Public Sub GenerateSpunArticlesWritesTheAskedCopiesIntoSpun()
        Dim folder As String = BulkSpin("GenerateSpunArticles", "The {big|large} {car|auto}.",
                                        Sub() Expect(Function(f) f.Text = "Generate Spun Articles", Sub(f)
                                                                                                      FindControls(Of TextBox)(f)(0).Text = "2"
                                                                                                      Click(f, "OK")
                                                                                                  End Sub))
        ' Asking for two copies gives one-1.txt and one-2.txt in a Spun sub-folder. Sorting the
        ' names makes the comparison independent of file order.
        Assert.Equal({"one-1.txt", "one-2.txt"}, Directory.GetFiles(Path.Combine(folder, "Spun")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        For Each name As String In {"one-1.txt", "one-2.txt"}
            ' Each copy picks one option of each spin, so no braces remain.
            Assert.Matches("^The (big|large) (car|auto)\.$", FileText(Path.Combine(folder, "Spun"), name))
        Next
        ' The source file itself stays spun.
        Assert.Equal("The {big|large} {car|auto}.", FileText(folder, "one.txt"))
    End Sub

#End Region

End Class
