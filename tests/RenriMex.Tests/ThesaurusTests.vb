' The thesaurus jobs behind the login: the Thesaurus window, the start-up update offer of a shared
' thesaurus, and adding and removing synonyms, with thesaurus files made in a temp folder and shared
' thesauri put in the stand-in server's data folder.
<Collection("Program")>
Public Class ThesaurusTests
    Implements IDisposable

    ''' <summary>
    ''' Description under which the built-in thesaurus is listed and made current; Dispose returns
    ''' to it, and the first test expects it as the window's first row.
    ''' </summary>
    Private Const DefaultThesaurus As String = "TBS Standard English (default)"
    ''' <summary>
    ''' A fresh folder for each test instance, named with a GUID so that runs never share files;
    ''' Dispose deletes it with everything in it.
    ''' </summary>
    Private m_dir As String = Path.Combine(Path.GetTempPath(), "renrimex-thesaurus-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' A file put here shows up after LoadThesauri as a shared thesaurus named after the file
    ''' without ".txt", for example "Offer Test.txt" becomes "Offer Test".
    ''' </summary>
    Private m_shared As String = Path.Combine(ServerData, "thesauri")

    Public Sub New()
        TestHost.BehindLogin()
        Directory.CreateDirectory(m_dir)
        Directory.CreateDirectory(m_shared)
    End Sub

    ''' <summary>
    ''' Back to the default thesaurus with nothing removed, and no thesaurus or local copy of this
    ''' test left.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deleted recursively, so each test starts with no shared thesauri; the constructor makes
        ' the folder again.
        Directory.Delete(m_shared, True)
        File.Delete(Path.Combine(ServerData, "thesauri-test-token.txt"))
        ' Loading a shared thesaurus leaves a copy of it under LocalUserAppDataPath, and
        ' SharedThesaurus writes one there too, so both test names are cleared from it.
        For Each copy As String In {"Offer Test.txt", "Shared Test.txt"}
            File.Delete(Path.Combine(Application.LocalUserAppDataPath, copy))
        Next
        ' The reset runs on the UI thread in this order: the default becomes current, its synonyms
        ' are parsed again, the list is reloaded without the test's custom entries, and the
        ' settings are saved so that settings.xml no longer names a test thesaurus.
        OnUI(Sub()
                 RenriMex.GlobalCode.g_currentThesaurus = DefaultThesaurus
                 MainWindow.lblCurrentThesaurus.Text = DefaultThesaurus
                 RenriMex.GlobalCode.g_removedSynonyms.Clear()
                 RenriMex.GlobalCode.ParseSynsFile()
                 RenriMex.GlobalCode.LoadThesauri()
                 RenriMex.GlobalCode.SaveSettings()
             End Sub)
        ' Its result is ignored here; UpdateOfferOnlyWhenTheListedDateIsLater leaves its offer
        ' answer unused and expects that.
        AllAnswered()
        ' Done after the UI reset, because the current thesaurus may have been a file in this
        ' folder until then.
        Directory.Delete(m_dir, True)
    End Sub

    ''' <summary>
    ''' Writes one line per argument, so with no lines it makes an empty file, and returns the full
    ''' path used both to load and to list the thesaurus.
    ''' </summary>
    Private Function ThesaurusFile(ByVal name As String, ByVal ParamArray lines As String()) As String
        Dim fileName As String = Path.Combine(m_dir, name)
        File.WriteAllLines(fileName, lines)
        Return fileName
    End Function

    ''' <summary>Makes the custom thesaurus file the current thesaurus, listed as the server would list it.</summary>
    Private Sub UseCustomThesaurus(ByVal fileName As String, ByVal description As String)
        ' Fields are separated by "|", with the description second, where Listed looks for it; the
        ' other fields match what the window itself writes for a file added through it, as the
        ' first test checks.
        RenriMex.GlobalCode.g_thesauri.Add(fileName & "|" & description & "|-1|0|0|0")
        ' The current description is set before loading, so the loaded synonyms and the current
        ' name agree.
        RenriMex.GlobalCode.g_currentThesaurus = description
        RenriMex.GlobalCode.LoadThesaurus(description)
    End Sub

    ''' <summary>
    ''' Answers the program's file dialog, opened next, by choosing this file from its folder (the
    ''' dialog starts there, as Mono's dialog may remember a folder that is gone).
    ''' </summary>
    Private Sub ChooseFile(ByVal dialog As FileDialog, ByVal fileName As String, ByVal button As String)
        ' Set before the dialog opens, because the answer is registered now and runs only when the
        ' program shows the dialog.
        dialog.InitialDirectory = Path.GetDirectoryName(fileName)
        Expect(Function(f) f.Text = dialog.Title, Sub(f)
                                                       ' The exact type check skips controls derived from
                                                       ' ComboBox, and the last plain ComboBox gets the
                                                       ' full path.
                                                       FindControls(Of ComboBox)(f).Last(Function(c) c.GetType Is GetType(ComboBox)).Text = fileName
                                                       Click(f, button)
                                                   End Sub)
    End Sub

    ''' <summary>Answers the next InputBox with this title by typing this text.</summary>
    Private Sub Type(ByVal title As String, ByVal text As String)
        ' The first TextBox of the InputBox gets the text, and OK then closes it.
        Expect(Function(f) f.Text = title, Sub(f)
                                                FindControls(Of TextBox)(f).First.Text = text
                                                Click(f, "OK")
                                            End Sub)
    End Sub

    ''' <summary>Opens the Thesaurus window from the main window and runs the action in it.</summary>
    Private Sub InThesaurusWindow(ByVal action As Action(Of RenriMex.Thesaurus))
        ' Written by the posted action on the UI thread and read once the window is closed.
        Dim failure As Exception = Nothing
        ' Posted, so that the dialogs the action opens are answered while it waits for them.
        Expect(Function(f) TypeOf f Is RenriMex.Thesaurus, Sub(f) f.BeginInvoke(Sub()
                                                                                 Try
                                                                                     action(CType(f, RenriMex.Thesaurus))
                                                                                 Catch ex As Exception
                                                                                     ' Closing the window lets the blocking click below
                                                                                     ' return, so a failed action ends the test instead
                                                                                     ' of hanging it.
                                                                                     failure = ex
                                                                                     f.Close()
                                                                                 End Try
                                                                             End Sub))
        ' Returns only when the window has closed, so any failure of the action has been stored by
        ' now.
        OnUI(Sub() MainWindow.toolSelectThesaurus.PerformClick())
        ' The original exception's text, stack trace included, goes into the message, and the
        ' exception itself is kept as the inner one.
        If failure IsNot Nothing Then Throw New Exception(failure.ToString, failure)
    End Sub

    ''' <summary>Double-clicks the row of the Thesaurus window with this description.</summary>
    Private Sub DoubleClickRow(ByVal form As RenriMex.Thesaurus, ByVal description As String)
        ' The handler acts on the selected row, so the row is selected first; the handler is not
        ' public, so it is called through reflection with the list view as sender.
        Row(form, description).Selected = True
        form.GetType.GetMethod("lvwThesaurus_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {form.lvwThesaurus, EventArgs.Empty})
    End Sub

    Private Function Row(ByVal form As RenriMex.Thesaurus, ByVal description As String) As ListViewItem
        ' Column 1 holds the description; First throws when no row has it, which fails the calling
        ' test.
        Return form.lvwThesaurus.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(1).Text = description)
    End Function

    ''' <summary>The main window's "Remove ... From Synonyms" item of the synonyms list menu.</summary>
    Private Function RemoveMenu() As ToolStripMenuItem
        ' The menu item is not public, so it is read through reflection.
        Return CType(MainWindow.GetType.GetProperty("mnuSynonymsRemove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(MainWindow), ToolStripMenuItem)
    End Function

    Private Function Listed(ByVal description As String) As String
        ' Gives the whole listed entry, or Nothing when no entry has this description, which is
        ' how a deleted thesaurus is checked.
        Return RenriMex.GlobalCode.g_thesauri.Cast(Of String).FirstOrDefault(Function(x) x.Split("|"c)(1) = description)
    End Function

    ''' <summary>
    ''' Runs the main window's Load again (closing the login dialog it opens), as a new start does, and
    ''' takes away the article tab and the list entries it adds a second time.
    ''' </summary>
    Private Sub RestartMainWindow(ByVal offerAnswer As String)
        OnUI(Sub()
                 ' Load adds article tabs and list items again, so the counts and items are taken
                 ' before it runs.
                 Dim tabs As Integer = RenriMex.GlobalCode.g_spinDocuments.Count
                 Dim fonts As Object() = MainWindow.cboArticleFont.Items.Cast(Of Object).ToArray
                 Dim categories As Object() = MainWindow.cboProtectedCategory.Items.Cast(Of Object).ToArray
                 ' Load runs on this same thread and shows its dialogs while it runs, so the
                 ' answers are registered before it is invoked.
                 Expect(Function(f) TypeOf f Is RenriMex.Login, Sub(f) f.Close())
                 Answer("Update Thesaurus", offerAnswer)
                 MainWindow.GetType.GetMethod("MainForm_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(MainWindow, {MainWindow, EventArgs.Empty})
                 ' The first tab is selected before the added tabs are taken away.
                 MainWindow.tabArticles.SelectedIndex = 0
                 ' Removing at index tabs moves the next added document into that index, so the
                 ' loop ends when the count is back to what it was.
                 While RenriMex.GlobalCode.g_spinDocuments.Count > tabs
                     Dim osd As RenriMex.OpenSpinDocument = RenriMex.GlobalCode.g_spinDocuments(tabs)
                     RenriMex.GlobalCode.g_spinDocuments.RemoveAt(tabs)
                     MainWindow.tabArticles.TabPages.Remove(osd.tabPage)
                 End While
                 ' The lists are filled again from the snapshots, which drops the entries Load
                 ' added a second time.
                 MainWindow.cboArticleFont.Items.Clear()
                 MainWindow.cboArticleFont.Items.AddRange(fonts)
                 MainWindow.cboArticleFont.Text = "Segoe UI"
                 MainWindow.cboProtectedCategory.Items.Clear()
                 MainWindow.cboProtectedCategory.Items.AddRange(categories)
                 MainWindow.cboProtectedCategory.SelectedIndex = 0
             End Sub)
    End Sub

    ''' <summary>
    ''' A shared thesaurus on the server, dated by its file, and its local copy in LocalUserAppDataPath
    ''' made on another date; the shared thesaurus is the current one.
    ''' </summary>
    Private Function SharedThesaurus(ByVal listed As Date, ByVal localCopy As Date) As String
        ' The server copy has two entries, while the local copy lacks "fleet" and has no "new"
        ' entry, which makes it the local change that the update has to keep.
        Dim serverFile As String = Path.Combine(m_shared, "Offer Test.txt")
        File.WriteAllLines(serverFile, {"rapid|swift|fleet", "new|fresh|novel"})
        ' The write time of the server file is the date listed for the shared thesaurus.
        File.SetLastWriteTime(serverFile, listed)
        Dim localFile As String = Path.Combine(Application.LocalUserAppDataPath, "Offer Test.txt")
        File.WriteAllLines(localFile, {"rapid|swift"})
        ' Mono takes a file's creation time as the earlier of its change and write times.
        File.SetLastWriteTime(localFile, localCopy)
        OnUI(Sub()
                 ' Lists the shared file, then makes it current and loads it, as after a start
                 ' with it chosen.
                 RenriMex.GlobalCode.LoadThesauri()
                 RenriMex.GlobalCode.g_currentThesaurus = "Offer Test"
                 RenriMex.GlobalCode.LoadThesaurus("Offer Test")
             End Sub)
        Return localFile
    End Function

    <Fact>
    Public Sub SelectThesaurusAddsCreatesDeletesAndSavesOnClose()
        ' Two entries, so loading it gives 2 synonyms, while the created thesaurus is empty and
        ' gives 0.
        Dim mine As String = ThesaurusFile("mine.txt", "quick|fast|speedy", "slow|sluggish")
        ' The file does not exist yet; creating the thesaurus must write it, as checked below.
        Dim created As String = Path.Combine(m_dir, "created.txt")
        Dim rows As String() = Nothing
        Dim loaded As New List(Of Integer)

        ' Each dialog is answered by registering its answer before the click that opens it,
        ' because the click waits until the dialog closes.
        InThesaurusWindow(Sub(form)
                              rows = form.lvwThesaurus.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text).ToArray
                              ChooseFile(form.OpenFile, mine, "Open")
                              Type("Description", "Mine")
                              Click(form, "Add Thesaurus From File")
                              ChooseFile(form.SaveFile, created, "Save")
                              Type("Description", "Created")
                              Click(form, "Create New Thesaurus")
                              ' The added rows load before the window closes.
                              DoubleClickRow(form, "Mine")
                              loaded.Add(RenriMex.GlobalCode.g_synonyms.Count)
                              DoubleClickRow(form, "Created")
                              loaded.Add(RenriMex.GlobalCode.g_synonyms.Count)
                              Click(form, "Close")
                          End Sub)
        Assert.True(AllAnswered())
        Assert.Equal({2, 0}, loaded)
        Assert.Equal(DefaultThesaurus, rows(0))
        Assert.True(File.Exists(created))
        OnUI(Sub()
                 Assert.Equal(created & "|Created|-1|0|0|0", Listed("Created"))
                 Assert.Equal(mine & "|Mine|-1|0|0|0", Listed("Mine"))
                 Assert.Equal("Created", RenriMex.GlobalCode.g_currentThesaurus)
                 Assert.Equal(0, RenriMex.GlobalCode.g_synonyms.Count)
             End Sub)

        ' The second window makes "Mine" current first, so the thesaurus being deleted is not the
        ' current one.
        InThesaurusWindow(Sub(form)
                              DoubleClickRow(form, "Mine")
                              Row(form, "Created").Selected = True
                              Click(form, "   Delete Selected Thesaurus")
                              Click(form, "Close")
                          End Sub)
        OnUI(Sub()
                 Assert.Null(Listed("Created"))
                 Assert.NotNull(Listed("Mine"))
                 Assert.Equal("Mine", RenriMex.GlobalCode.g_currentThesaurus)
                 Assert.Equal("Mine", MainWindow.lblCurrentThesaurus.Text)
                 Assert.Equal("quick|fast|speedy", RenriMex.GlobalCode.g_synonyms("quick"))
             End Sub)
        ' Closing the window saved the settings file with the new current thesaurus.
        Assert.Contains("value=""Mine""", File.ReadAllText(Path.Combine(Application.LocalUserAppDataPath, "settings.xml")))
    End Sub

    <Fact>
    Public Sub DoubleClickLoadsASharedACustomAndTheDefaultThesaurus()
        File.WriteAllLines(Path.Combine(m_shared, "Shared Test.txt"), {"rapid|swift|fleet"})
        Dim custom As String = ThesaurusFile("custom.txt", "rapid|hasty")
        Dim loaded As New List(Of String)

        OnUI(Sub()
                 RenriMex.GlobalCode.LoadThesauri()
                 ' Listed the same way as UseCustomThesaurus lists a file, but not made current.
                 RenriMex.GlobalCode.g_thesauri.Add(custom & "|Custom|-1|0|0|0")
             End Sub)
        InThesaurusWindow(Sub(form)
                              DoubleClickRow(form, "Shared Test")
                              loaded.Add(RenriMex.GlobalCode.g_synonyms("rapid"))
                              DoubleClickRow(form, "Custom")
                              loaded.Add(RenriMex.GlobalCode.g_synonyms("rapid"))
                              DoubleClickRow(form, DefaultThesaurus)
                              loaded.Add(RenriMex.GlobalCode.g_synonyms("quick"))
                              Click(form, "Close")
                          End Sub)
        Assert.Equal("rapid|swift|fleet", loaded(0))
        ' Loading the shared thesaurus also left a local copy with the server's content.
        Assert.Equal({"rapid|swift|fleet"}, File.ReadAllLines(Path.Combine(Application.LocalUserAppDataPath, "Shared Test.txt")))
        Assert.Equal("rapid|hasty", loaded(1))
        ' The default thesaurus has "fast" among the synonyms of "quick".
        Assert.Contains("fast", loaded(2).Split("|"c))
        OnUI(Sub() Assert.Equal(DefaultThesaurus, RenriMex.GlobalCode.g_currentThesaurus))
    End Sub

    <Fact>
    Public Sub StartUpOfferUpdatesTheSharedThesaurusKeepingLocalChanges()
        ' Month 10 is later than month 9 in the US culture too, where short dates have no leading zero.
        Dim localFile As String = SharedThesaurus(New Date(2026, 10, 1), New Date(2026, 9, 5))
        ' The culture reaches the UI thread with each call made on it.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            ' The listed date, 1 October, is later than the local copy's date, 5 September, so the
            ' offer appears and is answered "Yes".
            RestartMainWindow("Yes")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        Assert.True(AllAnswered())
        OnUI(Sub()
                 Assert.Equal("rapid|swift", RenriMex.GlobalCode.g_synonyms("rapid"))
                 Assert.Equal("new|fresh|novel", RenriMex.GlobalCode.g_synonyms("new"))
             End Sub)
        ' The updated local file holds the server entry that was missing, and its own "rapid"
        ' entry without "fleet".
        Assert.Equal({"new|fresh|novel", "rapid|swift"}, File.ReadAllLines(localFile))
    End Sub

    <Fact>
    Public Sub UpdateOfferOnlyWhenTheListedDateIsLater()
        ' Both dates are equal, so no offer appears: the "Yes" answer stays unused, and the local
        ' file keeps its one line.
        Dim localFile As String = SharedThesaurus(New Date(2026, 9, 5), New Date(2026, 9, 5))
        RestartMainWindow("Yes")

        Assert.False(AllAnswered())
        Assert.Equal({"rapid|swift"}, File.ReadAllLines(localFile))
    End Sub

    <Fact>
    Public Sub AddedSynonymGoesIntoTheCustomThesaurusFile()
        Dim custom As String = ThesaurusFile("add.txt", "quick|fast")
        OnUI(Sub()
                 UseCustomThesaurus(custom, "Adding")
                 ' A new empty article tab, in which "quick" is typed and its 5 characters are
                 ' selected.
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 Dim doc As RenriMex.SpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument().spinTab.spinDoc
                 doc.artf.Text = "quick"
                 doc.artf.Select(0, 5)
                 ' With no term selected the list is empty, and Add adds nothing.
                 MainWindow.lstSyns.Items.Clear()
                 MainWindow.txtAddSyn.Text = "Speedy"
                 MainWindow.btnAddSyn.PerformClick()
                 Assert.Equal(0, MainWindow.lstSyns.Items.Count)
                 ' ShowSynonyms fills this list for the selected word; here the test fills it.
                 MainWindow.lstSyns.Items.Clear()
                 MainWindow.lstSyns.Items.AddRange({"(blank)", "quick", "fast"})
                 ' The last thesaurus save is put 31 minutes back, and the add then writes the
                 ' file, as checked at the end.
                 RenriMex.GlobalCode.g_lastThesSave = Now.AddMinutes(-31)
                 MainWindow.txtAddSyn.Text = "Speedy"
                 ' With the add box active, the form's AcceptButton, which Enter would press, adds
                 ' the typed synonym.
                 MainWindow.ActiveControl = MainWindow.txtAddSyn
                 MainWindow.AcceptButton.PerformClick()
                 ' The entry stores the synonym in lower case, while the list shows it as typed.
                 Assert.Equal("quick|fast|speedy", RenriMex.GlobalCode.g_synonyms("quick"))
                 Assert.Contains("Speedy", MainWindow.lstSyns.Items.Cast(Of String))
                 Dim osd As RenriMex.OpenSpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument()
                 ' The added tab, the list and the AcceptButton are undone, so later tests see the
                 ' main window as before.
                 MainWindow.tabArticles.SelectedIndex = 0
                 RenriMex.GlobalCode.g_spinDocuments.Remove(osd)
                 MainWindow.tabArticles.TabPages.Remove(osd.tabPage)
                 MainWindow.lstSyns.Items.Clear()
                 MainWindow.txtAddSyn.Text = ""
                 MainWindow.AcceptButton = Nothing
             End Sub)
        ' The file was rewritten with the single changed entry.
        Assert.Equal({"quick|fast|speedy"}, File.ReadAllLines(custom))
    End Sub

    <Fact>
    Public Sub RemovedSynonymOfTheDefaultIsLeftOutAndPostedAtExit()
        Dim before As List(Of String) = Nothing
        OnUI(Sub()
                 ' The default's entry for "quick" is taken before the removal, to compare with
                 ' afterwards.
                 before = CStr(RenriMex.GlobalCode.g_synonyms("quick")).Split("|"c).ToList
                 MainWindow.lstSyns.Items.Clear()
                 MainWindow.lstSyns.Items.AddRange({"(blank)", "quick", "fast", "speedy"})
                 ' The Tag is the index of the synonym to remove: item 2 of this list is "fast".
                 RemoveMenu().Tag = 2
             End Sub)
        Answer("Remove Synonym", "Yes")
        OnUI(Sub()
                 RemoveMenu().PerformClick()
                 ' The default thesaurus file is not changed; the removal is kept by word in
                 ' g_removedSynonyms, and the synonym is left out of the loaded entry.
                 Assert.Equal("fast", RenriMex.GlobalCode.g_removedSynonyms("quick"))
                 before.Remove("fast")
                 Assert.Equal(before, CStr(RenriMex.GlobalCode.g_synonyms("quick")).Split("|"c))
                 RenriMex.GlobalCode.PostRemovedSynsToServer()
                 MainWindow.lstSyns.Items.Clear()
             End Sub)
        Assert.True(AllAnswered())
        ' Posting the removals wrote "quick|fast" into the server's file of removed synonyms.
        Assert.Contains("quick|fast", File.ReadAllLines(Path.Combine(ServerData, "removed-test-token.txt")))
    End Sub

    <Fact>
    Public Sub RemovedSynonymOfACustomThesaurusIsWrittenBack()
        Dim custom As String = ThesaurusFile("remove.txt", "quick|fast|speedy", "slow|sluggish")
        OnUI(Sub()
                 UseCustomThesaurus(custom, "Removing")
                 MainWindow.lstSyns.Items.Clear()
                 ' With spin groups on, the list holds the word's spin group too.
                 MainWindow.lstSyns.Items.AddRange({"(blank)", "quick", "quick | fast | speedy", "fast", "speedy"})
                 RemoveMenu().Tag = 3
             End Sub)
        Answer("Remove Synonym", "Yes")
        OnUI(Sub()
                 RemoveMenu().PerformClick()
                 Assert.Equal("quick|speedy", RenriMex.GlobalCode.g_synonyms("quick"))
                 ' With a custom thesaurus, no removal is recorded for the server; the file is
                 ' rewritten instead, as checked below.
                 Assert.Equal(0, RenriMex.GlobalCode.g_removedSynonyms.Count)
                 MainWindow.lstSyns.Items.Clear()
             End Sub)
        Assert.True(AllAnswered())
        Assert.Equal({"quick|speedy", "slow|sluggish"}, File.ReadAllLines(custom))
    End Sub

    <Fact>
    Public Sub CustomThesaurusFormatSpinGroupsAndInvalidFiles()
        ' Traced: " fast " is trimmed, the key of "Quick" is lower case while its value keeps its
        ' case, blank lines and both kinds of line break pass, the spin group stays one field, and
        ' "lonely|" and "|orphan|synonym" are dropped, which leaves 2 entries.
        Dim h As Hashtable = RenriMex.GlobalCode.ParseCustomThesaurus("Quick| fast |speedy" & vbCrLf & vbCrLf & "slow|spingroup_lazy~idle~sluggish|tardy" & vbLf & "lonely|" & vbLf & "|orphan|synonym")
        Assert.Equal(2, h.Count)
        Assert.Equal("Quick|fast|speedy", h("quick"))
        Assert.Equal("slow|spingroup_lazy~idle~sluggish|tardy", h("slow"))

        ' What the exit writes back reads in again the same, spin groups and all; the default
        ' thesaurus is never written.
        Dim custom As String = ThesaurusFile("format.txt")
        OnUI(Sub()
                 RenriMex.GlobalCode.g_synonyms = h
                 ' RebuildCustomThesaurus takes the listed fields of a thesaurus as an array: the
                 ' path, then the description, then the rest.
                 RenriMex.GlobalCode.RebuildCustomThesaurus({custom, "Format", "-1", "0", "0", "0"})
                 RenriMex.GlobalCode.RebuildCustomThesaurus(RenriMex.GlobalCode.GetThesaurusInfo(DefaultThesaurus))
             End Sub)
        Dim again As Hashtable = RenriMex.GlobalCode.ParseCustomThesaurus(File.ReadAllText(custom))
        ' Hashtable order is not defined, so both sides are sorted by key before they are
        ' compared.
        Assert.Equal(h.Cast(Of DictionaryEntry).OrderBy(Function(x) x.Key), again.Cast(Of DictionaryEntry).OrderBy(Function(x) x.Key))
        ' No default thesaurus file was written to the working directory.
        Assert.False(File.Exists("tbsdefault"))

        ' Neither line has a head word followed by a non-empty synonym, so the file holds no valid
        ' entry.
        Dim invalid As String = ThesaurusFile("invalid.txt", "just words", "no synonyms|")
        InThesaurusWindow(Sub(form)
                              ChooseFile(form.OpenFile, invalid, "Open")
                              Answer("Invalid Thesaurus", "OK")
                              Click(form, "Add Thesaurus From File")
                              ' The rejected file adds no row, and only the default is listed.
                              Assert.Equal(1, form.lvwThesaurus.Items.Count)
                              Click(form, "Close")
                          End Sub)
        Assert.True(AllAnswered())
    End Sub

End Class
