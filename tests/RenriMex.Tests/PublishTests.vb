' The jobs of the Publish ribbon tab against the stand-in services, and how the windows read their
' replies, error branches included.
<Collection("Program")>
Public Class PublishTests

    ''' <summary>
    ''' A subfolder of ServerData that the tests in this class write their zips, texts and CSV into.
    ''' The constructor creates it, and the tests overwrite the same file names on each run.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(ServerData, "publish")
    ' "title: text" of each message box answered through Tell
    Private ReadOnly m_said As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for every fact, so this runs before each test and m_said starts
    ''' empty each time. CreateDirectory does nothing when the folder already exists.
    ''' </summary>
    Public Sub New()
        TestHost.BehindLogin()
        Directory.CreateDirectory(m_folder)
    End Sub

    <Fact>
    Public Sub GenerateArticlesSavesUniqueSpinsAsAZipOrOneIndexedText()
        ' Three choices times two choices make six distinct spins, so a count of six can give each
        ' spin exactly once.
        Dim doc As RenriMex.OpenSpinDocument = NewArticle("{Hello|Hi|Hey} {world|earth}")
        Try
            Dim zip As String = Path.Combine(m_folder, "generated.zip")
            ' The constructor returns once the options window is showing. SaveAs is registered
            ' after that but before the click, so the save dialog that the click opens is caught.
            Dim options As New Dialog(Of RenriMex.GenerateOptions)(Sub() MainWindow.toolGenerateArticles.PerformButtonClick())
            SaveAs("Save Generate Articles", zip)
            OnUI(Sub()
                     Find(Of TextBox)(options.Window, "txtCount").Text = "6"
                     Click(options.Window, "Generate Articles")
                 End Sub)
            options.Finish()
            Using archive As New Compression.ZipArchive(File.OpenRead(zip))
                ' Entry names carry a three-digit, zero-padded index starting at 001, one per
                ' requested article.
                Assert.Equal({"article001.txt", "article002.txt", "article003.txt", "article004.txt", "article005.txt", "article006.txt"}, archive.Entries.Select(Function(e) e.Name).ToArray)
                ' The texts are sorted before comparing, so only the set of spins is checked, not
                ' their order in the archive.
                Dim texts As List(Of String) = archive.Entries.Select(Function(e) New StreamReader(e.Open()).ReadToEnd).ToList
                ' Six articles of a text with six spins: each spin once.
                Assert.Equal({"Hello earth", "Hello world", "Hey earth", "Hey world", "Hi earth", "Hi world"}, texts.OrderBy(Function(t) t).ToArray)
            End Using

            Dim oneFile As String = Path.Combine(m_folder, "generated.txt")
            options = New Dialog(Of RenriMex.GenerateOptions)(Sub() MainWindow.toolGenerateArticles.PerformButtonClick())
            SaveAs("Save Generate Articles", oneFile)
            OnUI(Sub()
                     Find(Of TextBox)(options.Window, "txtCount").Text = "3"
                     ' With one file and indexed spins, the expected text fits each group taking
                     ' the option at the article's zero-based index, wrapping around. Article 3
                     ' takes Hey (index 2 of 3) and world (2 mod 2 = 0).
                     Find(Of CheckBox)(options.Window, "chkSingleFile").Checked = True
                     Find(Of CheckBox)(options.Window, "chkIndexSpin").Checked = True
                     Click(options.Window, "Generate Articles")
                 End Sub)
            options.Finish()
            ' Articles are joined by "#BREAK#" on a line of its own, with LF endings and no
            ' separator after the last one.
            Assert.Equal("Hello world" & vbLf & "#BREAK#" & vbLf & "Hi earth" & vbLf & "#BREAK#" & vbLf & "Hey world", File.ReadAllText(oneFile))
            Assert.True(AllAnswered())
        Finally
            ' The tab is closed even when an assertion fails, so later tests start from the same
            ' tabs.
            CloseArticle(doc)
        End Try
    End Sub

    <Fact>
    Public Sub DataMergeGivesEachRowItsArticle()
        ' The placeholders are the CSV header names in square brackets, as the column check below
        ' confirms.
        Dim doc As RenriMex.OpenSpinDocument = NewArticle("{Hello|Hi} [name] from [city].")
        Try
            Dim csv As String = Path.Combine(m_folder, "people.csv")
            ' The quoted field holds a comma, so a naive split would give Bob's row three fields;
            ' the loader must keep "Bob, Jr" as one value.
            File.WriteAllText(csv, "name,city" & vbCrLf & "Ann,Paris" & vbCrLf & """Bob, Jr"",Rome" & vbCrLf)
            Tell("Merge Data")
            ' With no data loaded, the merge shows only a message box and opens no options window,
            ' so m_said holds just that line.
            OnUI(Sub() Press(doc.tabPage, "Merge Data With Article"))
            Assert.Equal({"Merge Data: Please load the CSV data from a file first."}, m_said)

            OpenFile("Load Merge Data", csv)
            OnUI(Sub()
                     Press(doc.tabPage, "Load Data From File")
                     ' The list view's column headers are the CSV headers wrapped in brackets,
                     ' which ties each column to its placeholder in the article.
                     Dim data As ListView = Find(Of ListView)(doc.tabPage, "lvwData")
                     Assert.Equal({"[name]", "[city]"}, data.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToArray)
                     Assert.Equal("Bob, Jr", data.Items(1).Text)
                 End Sub)

            Dim zip As String = Path.Combine(m_folder, "merged.zip")
            Dim options As New Dialog(Of RenriMex.GenerateOptions)(Sub() Press(doc.tabPage, "Merge Data With Article"))
            ' An emptied count is refused, not taken.
            Tell("Invalid Value")
            SaveAs("Save Generate Articles", zip)
            OnUI(Sub()
                     Dim count As TextBox = Find(Of TextBox)(options.Window, "txtCount")
                     ' The merge opens the same options window as Generate Articles, with the
                     ' count already set to one.
                     Assert.Equal("1", count.Text)
                     ' The empty count is answered by the Invalid Value box registered above. The
                     ' window stays open, so the second click with "1" goes on to the save dialog.
                     count.Text = ""
                     Click(options.Window, "Generate Articles")
                     count.Text = "1"
                     Click(options.Window, "Generate Articles")
                 End Sub)
            options.Finish()
            Using archive As New Compression.ZipArchive(File.OpenRead(zip))
                Dim texts As List(Of String) = archive.Entries.Select(Function(e) New StreamReader(e.Open()).ReadToEnd).ToList
                ' A count of one with two data rows gives two articles, one per row, in row order.
                ' The spin part may still pick Hello or Hi.
                Assert.Equal(2, texts.Count)
                Assert.Matches("^(Hello|Hi) Ann from Paris\.$", texts(0))
                Assert.Matches("^(Hello|Hi) Bob, Jr from Rome\.$", texts(1))
            End Using
            Assert.True(AllAnswered())
        Finally
            ' The loaded data is cleared in Finally so it cannot carry over to a later article.
            OnUI(Sub() Press(doc.tabPage, "Clear Merge Data"))
            CloseArticle(doc)
        End Try
    End Sub

    <Fact>
    Public Sub ExportSavesTheSpinText()
        ' The text holds a bare LF and unspun braces. The export shows the spin syntax as it
        ' stands, and the file must match it exactly, line ending included.
        Dim text As String = "{The|A} {quick|fast} dog." & vbLf & "{Ran|Sprinted} {home|away}."
        Dim doc As RenriMex.OpenSpinDocument = NewArticle(text)
        Try
            Dim saved As String = Path.Combine(m_folder, "export.txt")
            Dim export As New Dialog(Of RenriMex.Export)(Sub() MainWindow.toolExportSpin.PerformClick())
            SaveAs("Save Spin", saved)
            OnUI(Sub()
                     Assert.Equal(text, export.Window.rtfArticle.Text)
                     Click(export.Window, "Save To File")
                 End Sub)
            export.Finish()
            Assert.Equal(text, File.ReadAllText(saved))
        Finally
            CloseArticle(doc)
        End Try
    End Sub

    <Fact>
    Public Sub GenerateAndCompareFillsTheUniquenessGridAndACellComparesItsPair()
        ' Two, three, two, two, two, two, two and two choices make 384 possible spins, far more
        ' than the three requested.
        Dim doc As RenriMex.OpenSpinDocument = NewArticle("{The|A} {quick|fast|swift} {brown|red} {fox|dog} {jumps|leaps} over {the|a} {lazy|sleepy} {cat|hound}.")
        Try
            Dim compare As New Dialog(Of RenriMex.GenerateAndCompare)(Sub() MainWindow.toolGenerateAndCompare.PerformClick())
            Dim grid As Syncfusion.Windows.Forms.Grid.GridControl = Nothing
            Tell("Error")
            OnUI(Sub()
                     ' A non-numeric count brings the Error box registered above and generates
                     ' nothing. The numeric count then fills the tabs and the grid.
                     compare.Window.txtSpinCount.Text = "three"
                     Click(compare.Window, "Generate")
                     compare.Window.txtSpinCount.Text = "3"
                     Click(compare.Window, "Generate")
                     grid = compare.Window.gridSpins
                     ' Each generated spin gets its own tab page, and the grid has one row per
                     ' spin.
                     Assert.Equal(3, compare.Window.tabSpins.TabPages.Count)
                     Assert.Equal(3, grid.RowCount)
                     ' The diagonal compares a spin with itself and shows "-". The grid is
                     ' symmetric, so row 1 column 3 equals row 3 column 1, and other cells hold a
                     ' whole percentage such as "42%".
                     Assert.Equal("-", grid(2, 2).Text)
                     Assert.Equal(grid(1, 3).Text, grid(3, 1).Text)
                     Assert.Matches("^\d+%$", grid(1, 2).Text)
                 End Sub)
            Assert.Equal({"Error: Please enter a numeric value in the text field."}, m_said)

            ' A click on the cell of row 1, column 2 (the stand-in grid's cells are 70 pixels wide).
            Dim cellHeight As Integer = CInt(grid.GetType.GetProperty("CellHeight", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(grid))
            ' OnMouseClick is protected, so it is invoked by reflection. x = 2 * 70 + 10 = 150
            ' lies in the 140 to 209 band, column 2. y = cellHeight + 2 lies just inside the
            ' second band, row 1.
            Dim pair As New Dialog(Of RenriMex.CompareSpins)(Sub() GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, 2 * 70 + 10, cellHeight + 2, 0)}))
            OnUI(Sub()
                     ' The window shows the longer text of the pair first.
                     Assert.Equal({compare.Window.tabSpins.TabPages(0).Controls(0).Text, compare.Window.tabSpins.TabPages(1).Controls(0).Text}.OrderBy(Function(t) t),
                                  {pair.Window.rtf1.Text, pair.Window.rtf2.Text}.OrderBy(Function(t) t))
                     ' The pair window repeats the percentage of the clicked cell in its sentence.
                     Assert.Equal("The Two Articles Are " & grid(1, 2).Text & " Unique", pair.Window.lblUnique.Text)
                     ' When the window is opened from a grid cell, its Compare button is hidden,
                     ' because the pair is already compared.
                     Assert.False(pair.Window.btnCompare.Visible)
                 End Sub)
            ' The pair window was shown from inside the compare window's handler, so it is
            ' finished first and that handler can return.
            pair.Finish()
            compare.Finish()
        Finally
            CloseArticle(doc)
        End Try
    End Sub

    <Fact>
    Public Sub CompareTwoTextsCountsWordsAndUniqueness()
        ' Opened from the ribbon, the window starts empty and compares whatever is typed into both
        ' boxes.
        Dim compare As New Dialog(Of RenriMex.CompareSpins)(Sub() MainWindow.toolCompareArticles.PerformClick())
        OnUI(Sub()
                 compare.Window.rtf1.Text = "the quick brown fox jumps over the lazy dog"
                 compare.Window.rtf2.Text = "the quick brown fox jumps over the lazy cat"
                 Click(compare.Window, "Compare")
                 ' Nine space-separated words; the texts differ only in the last one.
                 Assert.Equal("9 Words", compare.Window.lblWords1.Text)
                 ' The label reads "The Two Articles Are N% Unique". Word 4 of the split is "N%",
                 ' which is trimmed and parsed.
                 Assert.InRange(CInt(compare.Window.lblUnique.Text.Split(" "c)(4).TrimEnd("%"c)), 1, 50)
                 compare.Window.rtf2.Text = "one two three four"
                 Click(compare.Window, "Compare")
                 Assert.Equal("4 Words", compare.Window.lblWords2.Text)
                 ' With no word shared, the texts are fully unique.
                 Assert.Equal("The Two Articles Are 100% Unique", compare.Window.lblUnique.Text)
                 ' Comparing leaves the typed text itself unchanged.
                 Assert.Equal("one two three four", compare.Window.rtf2.Text)
                 ' A run shared up to the end keeps its last mark, and a last word is not written twice.
                 For Each texts As String() In {New String() {"A fast brown fox jumps over the sleepy cat.", "The fast red dog jumps over the sleepy cat."},
                                                New String() {"xx one two three four five six", "yy one two three four five six"}}
                     compare.Window.rtf1.Text = texts(0)
                     compare.Window.rtf2.Text = texts(1)
                     Click(compare.Window, "Compare")
                     ' Each pair shares a run that reaches the end of both texts. After comparing,
                     ' both boxes must still hold exactly what was typed.
                     Assert.Equal(texts, {compare.Window.rtf1.Text, compare.Window.rtf2.Text})
                 Next
             End Sub)
        compare.Finish()
    End Sub

    ' toolPostToBlog_ButtonClick calls PostToServer (Documents) first, so the window is driven here
    ' as that handler shows it.
    <Fact>
    Public Sub PostToBlogSavesPostsAndDeletesBlogs()
        ' The window is shown directly with a title and body already set, so posting needs no
        ' article tab.
        Dim blog As New Dialog(Of RenriMex.PostToBlog)(Sub()
                                                  Dim o As New RenriMex.PostToBlog()
                                                  o.SetTitle("My Title")
                                                  o.SetText("The body of the post.")
                                                  o.ShowDialog(MainWindow)
                                              End Sub)
        Dim w As RenriMex.PostToBlog = blog.Window
        ' The four boxes are expected in the order they appear. Each Tell catches the next box
        ' with its title, and m_said keeps their texts in that order.
        Tell("Blog Error")
        Tell("Blog Saved")
        Tell("Posted")
        Tell("Error")
        OnUI(Sub()
                 Dim blogs As ListBox = Find(Of ListBox)(w, "lstBlogs")
                 Assert.Equal(0, blogs.Items.Count)
                 Press(w, "Add Blog")
                 Find(Of TextBox)(w, "txtDesc").Text = "My Blog"
                 ' An address the blog service cannot reach makes Save show the service's error.
                 ' The blog is not added, as the single entry after the next Save shows.
                 Find(Of TextBox)(w, "txtUrl").Text = "not an address"
                 Press(w, "Save")
                 Find(Of TextBox)(w, "txtUrl").Text = "http://blog.example/"
                 Find(Of TextBox)(w, "txtUsername").Text = "writer"
                 Press(w, "Save")
                 ' Only the second, valid Save added the blog.
                 Assert.Equal({"My Blog"}, blogs.Items.Cast(Of String).ToArray)
                 ' Saving selects the blog, and its details come back with the blog's categories.
                 Dim categories As ComboBox = Find(Of ComboBox)(w, "cboCategory")
                 Assert.Equal({"Business", "Health", "Technology", "Travel"}, categories.Items.Cast(Of String).ToArray)
                 Assert.Equal("writer", Find(Of TextBox)(w, "txtUsername").Text)
                 categories.SelectedIndex = 1
                 Find(Of CheckBox)(w, "chkPubNow").Checked = True
                 Press(w, "Post To Blog")
                 ' An emptied title makes the second post fail with the Error box, so only
                 ' post1.txt is written.
                 w.SetTitle("")
                 Press(w, "Post To Blog")
             End Sub)
        Assert.Equal({"Blog Error: The WordPress blog returned the following error:" & vbCrLf & vbCrLf & "Could not connect to 'not an address'.",
                      "Blog Saved: Blog details have been saved.",
                      "Posted: Blog post successful published.",
                      "Error: An error was encountered posting to the blog:" & vbCrLf & vbCrLf & "The post needs a title and a text."}, m_said)
        ' The saved post has the blog description, the category value, "true" for the checked
        ' publish-now box and the title, tab separated, then the body on the next line after a
        ' bare LF.
        Assert.Equal("My Blog" & vbTab & "4" & vbTab & "true" & vbTab & "My Title" & vbLf & "The body of the post.", File.ReadAllText(Path.Combine(ServerData, "blogposts", "post1.txt")))

        ' Each request answered -1 (no valid login) asks the user to log in again.
        m_said.Clear()
        ' Save, Post, Delete and the reselection each make a request, and each one shows its own
        ' box.
        For i As Integer = 1 To 4
            Tell("Please Login")
        Next
        ' The login token is emptied so every request is refused. It is restored in Finally so the
        ' blog can be deleted below and later tests keep their login.
        Dim uniq As String = RenriMex.GlobalCode.g_uniq
        RenriMex.GlobalCode.g_uniq = ""
        Try
            OnUI(Sub()
                     Dim blogs As ListBox = Find(Of ListBox)(w, "lstBlogs")
                     Press(w, "Save")
                     Press(w, "Post To Blog")
                     Press(w, "Delete Blog")
                     ' Clearing the selection first makes the reselection of index 0 a real
                     ' change, so its handler requests the blog details again.
                     blogs.SelectedIndex = -1
                     blogs.SelectedIndex = 0
                 End Sub)
        Finally
            RenriMex.GlobalCode.g_uniq = uniq
        End Try
        Assert.Equal(4, m_said.Count)

        ' Delete takes the selected blog, whatever the description box holds.
        Tell("Blog Deleted")
        OnUI(Sub()
                 ' Deletion still removes "My Blog", because Delete works from the list selection
                 ' and ignores the edited description.
                 Find(Of TextBox)(w, "txtDesc").Text = "Renamed"
                 Press(w, "Delete Blog")
                 Assert.Equal(0, Find(Of ListBox)(w, "lstBlogs").Items.Count)
             End Sub)
        blog.Finish()
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub ArticleDirectorySubmitsListsLoadsAndDeletesArticles()
        ' 160 pairs give 320 words, half of them inside braces.
        Dim body As String = SpunBody("directory", 160)
        Dim doc As RenriMex.OpenSpinDocument = NewArticle(body)
        Try
            Dim dir As New Dialog(Of RenriMex.ArticleDirectory)(Sub() MainWindow.toolArticleDirectory.PerformClick())
            Dim w As RenriMex.ArticleDirectory = dir.Window
            Dim id As String = ""
            Dim edited As String = ""
            Tell("Submission")
            OnUI(Sub()
                     Dim cats As TreeView = Find(Of TreeView)(w, "tvCats")
                     ' Only the text before the first space of each node is compared, so anything
                     ' a node shows after its name is ignored. Business is expected first, with
                     ' Marketing and Finance under it.
                     Assert.Equal({"Business", "Health", "Technology", "Travel"}, cats.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Split(" "c)(0)).ToArray)
                     Assert.Equal({"Marketing", "Finance"}, cats.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Split(" "c)(0)).ToArray)
                     Dim newCat As ComboBox = Find(Of ComboBox)(w, "cboNewCat")
                     ' Categories in the combo are "parent:child" strings; the submission is filed
                     ' under Health's Fitness node.
                     newCat.SelectedItem = "Health:Fitness"
                     Find(Of TextBox)(w, "txtNewTitle").Text = "Good Days"
                     Find(Of TextBox)(w, "txtAuthor").Text = "Jane Doe"
                     ' Load Article From Editor copies the current article's text into the
                     ' submission body unchanged.
                     Press(w, "Load Article From Editor")
                     Assert.Equal(body, Find(Of RichTextBox)(w, "rtfNewBody").Text)
                     Press(w, "Submit For Review")
                     ' After a successful submission, the category combo goes back to its first
                     ' entry.
                     Assert.Equal(0, newCat.SelectedIndex)

                     Dim subs As ListView = Bring(Find(Of ListView)(w, "lvwSubmissions"))
                     Assert.Equal(1, subs.Items.Count)
                     ' A submission row holds category, title, today's date as yyyy-MM-dd, and
                     ' "pending". Its Tag carries the article id used by the later checks.
                     Assert.Equal({"Health:Fitness", "Good Days", Date.Today.ToString("yyyy-MM-dd"), "pending"}, subs.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray)
                     id = CStr(subs.Items(0).Tag)
                     ' Selecting the row fills the detail fields with that submission's title and
                     ' body.
                     subs.Items(0).Selected = True
                     Assert.Equal("Good Days", Find(Of TextBox)(w, "txtSubTitle").Text)
                     Assert.Equal(body, Find(Of RichTextBox)(w, "rtfSubArticle").Text)
                 End Sub)
            Assert.Equal("Submission: Your article was successfully submitted for review.  A human reviewer must first check the article against the quality and content guidelines before accepting the submission.  Reviews can take up to 3 business days.", m_said.Single)

            ' The article, listed in its category and found by a keyword, previews a spin of it; copied, then modified in the editor.
            Expect(Function(f) FindControls(Of Label)(f).Any(Function(l) l.Text = "Enter the keywords to search for:"),
                   Sub(f)
                       FindControls(Of TextBox)(f).Single.Text = "directory160"
                       Click(f, "OK")
                   End Sub)
            Tell("Copied")
            Tell("Article Loaded")
            OnUI(Sub()
                     Dim cats As TreeView = Find(Of TreeView)(w, "tvCats")
                     Dim listed As ListView = Bring(Find(Of ListView)(w, "lvwArticles"))
                     ' Selecting Fitness under Health lists that category's articles. The row is
                     ' found by its id, since the folder may hold rows from earlier runs.
                     cats.SelectedNode = cats.Nodes(1).Nodes(0)
                     Assert.Equal({"Jane Doe", "Good Days", Date.Today.ToString("yyyy-MM-dd")}, listed.Items.Cast(Of ListViewItem).Single(Function(r) CStr(r.Tag) = id).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray)
                     Press(w, "Keyword Search Articles")
                     Assert.Equal(id, CStr(listed.Items.Cast(Of ListViewItem).Single.Tag))
                     listed.Items(0).Selected = True
                     ' The uniqueness label and field 3 of m_currentArticle both show 50, matching
                     ' a body where half the words are spun.
                     Assert.Equal("322", Find(Of Label)(w, "lblWordCount").Text)
                     Assert.Equal("50%", Find(Of Label)(w, "lblUnique").Text)
                     ' m_currentArticle has six fields. Field 1 is the title, field 2 is a spin of
                     ' the body and field 3 is the uniqueness.
                     Assert.Equal(6, w.m_currentArticle.Length)
                     Assert.Equal("Good Days", w.m_currentArticle(1))
                     ' Each of the 160 pairs is resolved to good or fine, so no braces remain in
                     ' the preview.
                     Assert.Matches("^((good|fine) directory\d+ ?){160}$", w.m_currentArticle(2))
                     Assert.Equal("50", w.m_currentArticle(3))
                     Press(w, "Copy to Clipboard")
                     ' The copy is the title, a blank line, then the previewed spin, with CRLF
                     ' endings.
                     Assert.Equal("Good Days" & vbCrLf & vbCrLf & w.m_currentArticle(2), Clipboard.GetText())
                     Press(w, "Modify In Editor")
                     ' Modify In Editor opens a new article tab and makes it current. Its text is
                     ' read and the tab closed right away, so the comparison happens after the
                     ' window is finished.
                     Dim edit As RenriMex.OpenSpinDocument = RenriMex.GlobalCode.CurrentOpenSpinDocument()
                     edited = edit.spinTab.spinDoc.artf.Text
                     CloseArticle(edit)
                 End Sub)
            ' The view, the copy and the edit are recorded on threads of their own; the stats show them.
            Dim stats As String() = Nothing
            ' The counts are written asynchronously, so Refresh is polled up to 50 times, 100 ms
            ' apart, about five seconds, until views, copies and edits each read 1.
            For i As Integer = 1 To 50
                OnUI(Sub()
                         Press(w, "Refresh")
                         stats = Find(Of ListView)(w, "lvwStats").Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray
                     End Sub)
                If stats(2) = "1" AndAlso stats(3) = "1" AndAlso stats(4) = "1" Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' The last stats column stays at zero, since nothing in this test counts toward it.
            Assert.Equal({"Health:Fitness", "Good Days", "1", "1", "1", "0"}, stats)

            ' The deletion asks for confirmation, and it is answered Yes.
            Answer("Delete Article", "Yes")
            OnUI(Sub()
                     Bring(Find(Of ListView)(w, "lvwSubmissions")).Items(0).Selected = True
                     Press(w, "Delete Article")
                     Assert.Equal(0, Find(Of ListView)(w, "lvwSubmissions").Items.Count)
                     ' Deleting the selected submission also clears the detail fields.
                     Assert.Equal("", Find(Of TextBox)(w, "txtSubTitle").Text)
                 End Sub)
            dir.Finish()
            Assert.True(AllAnswered())
            ' CRs are stripped and trailing LFs trimmed, since the editor's line endings differ
            ' from the body's. What remains must be the title, a blank line, then the original
            ' unspun body.
            Assert.Equal("Good Days" & vbLf & vbLf & body, edited.Replace(vbCr, "").TrimEnd(ChrW(10)))
        Finally
            CloseArticle(doc)
        End Try
    End Sub

    <Fact>
    Public Sub ArticleDirectoryRefusesWhatItsRulesAndTheDirectoryRefuse()
        ' The token is changed for this test only and restored in Finally, so the submissions made
        ' here are made under a token of their own.
        Dim uniq As String = RenriMex.GlobalCode.g_uniq
        RenriMex.GlobalCode.g_uniq = "refusals-token"
        Try
            Dim dir As New Dialog(Of RenriMex.ArticleDirectory)(Sub() MainWindow.toolArticleDirectory.PerformClick())
            Dim w As RenriMex.ArticleDirectory = dir.Window
            ' Each call fills every field with the same category and author, then submits. The
            ' title and body vary between calls.
            Dim submit = Sub(title As String, body As String, noChanges As Boolean)
                             Find(Of ComboBox)(w, "cboNewCat").SelectedItem = "Travel"
                             Find(Of TextBox)(w, "txtNewTitle").Text = title
                             Find(Of TextBox)(w, "txtAuthor").Text = "Jo Bloggs"
                             Find(Of RichTextBox)(w, "rtfNewBody").Text = body
                             Find(Of CheckBox)(w, "chkNoChanges").Checked = noChanges
                             Press(w, "Submit For Review")
                         End Sub
            ' Eight boxes in all. Only the first is titled Errors Found; the other seven share the
            ' Submission title.
            For i As Integer = 1 To 8
                Tell(If(i = 1, "Errors Found", "Submission"))
            Next
            OnUI(Sub()
                     ' 400 plain words contain no spins, so the uniqueness is 0%, under the 33%
                     ' minimum. That gives the Errors Found box.
                     submit("Plain", String.Join(" ", Enumerable.Range(1, 400).Select(Function(n) "plain" & n)), False)
                     ' 100 pairs make 200 words, under the 300-word minimum.
                     submit("Short", SpunBody("short", 100), False)
                     ' 150 pairs make 300 words at 50% unique, so this one is accepted; it is also
                     ' marked to allow no changes.
                     submit("First", SpunBody("first", 150), True)
                     ' The same body under another title is refused as a duplicate.
                     submit("Again", SpunBody("first", 150), False)
                     ' The 256-character title makes the directory fail. The error text goes to
                     ' the clipboard, as the assertion below checks.
                     submit(New String("t"c, 256), SpunBody("long", 150), False)
                     submit("Second", SpunBody("second", 150), False)
                     submit("Third", SpunBody("third", 150), False)
                     ' A fourth pending submission is refused. The form keeps its fields, so the
                     ' title box still reads "Fourth".
                     submit("Fourth", SpunBody("fourth", 150), False)
                     Assert.Equal("Fourth", Find(Of TextBox)(w, "txtNewTitle").Text)
                     Assert.Equal({"First", "Second", "Third"}, Find(Of ListView)(w, "lvwSubmissions").Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(1).Text).ToArray)
                     Assert.Equal("Data too long for column 'title'", Clipboard.GetText())
                 End Sub)
            Assert.Equal("Errors Found: Please correct the following before submitting:" & vbCr & vbLf & vbCr & vbLf & "-> The submitted article must be at least 33% unique.  This article is only 0%.", m_said(0))
            ' Skip(1) drops the Errors Found box, and Distinct folds the three identical
            ' acceptance messages into one while keeping first-seen order. The prefix is then cut
            ' from each.
            Assert.Equal({"Your article is too short.  The article must be at least 300 words, but this one is only about 200.",
                          "Your article was successfully submitted for review.  A human reviewer must first check the article against the quality and content guidelines before accepting the submission.  Reviews can take up to 3 business days.",
                          "This article appears to already exist in the database.",
                          "There was an error attempting to add your article to the database.  The error has been copied to the clipboard.  Please paste the error into a new thread at the forum.  Our apologies for the problem.",
                          "You have reached the maximum number of unreviewed submissions.  Please wait until your other submissions have been reviewed before submitting more articles."},
                         m_said.Skip(1).Distinct.Select(Function(s) s.Substring("Submission: ".Length)).ToArray)

            ' An author who allows only spun versions keeps the source out of the editor, and no tab is opened for it.
            Tell("Not Allowed")
            OnUI(Sub()
                     Dim tabs As Integer = MainWindow.tabArticles.TabPages.Count
                     ' Item 0 is "First", the only article submitted with no changes allowed.
                     SelectListed(w, CStr(Find(Of ListView)(w, "lvwSubmissions").Items(0).Tag))
                     Press(w, "Modify In Editor")
                     ' No tab is added; only the Not Allowed box appears.
                     Assert.Equal(tabs, MainWindow.tabArticles.TabPages.Count)
                 End Sub)
            Assert.Equal("Not Allowed: The author of this article is not allowing the modification of the original source text.", m_said.Last)
            dir.Finish()
            Assert.True(AllAnswered())
        Finally
            RenriMex.GlobalCode.g_uniq = uniq
        End Try
    End Sub

    <Fact>
    Public Sub ContentGeneratorImportsAnArticleFromTheKeywords()
        ' The article starts empty, so the imported content becomes its whole text.
        Dim doc As RenriMex.OpenSpinDocument = NewArticle("")
        Try
            Dim gen As New Dialog(Of RenriMex.ContentGenerator)(Sub() MainWindow.toolContentGenerator.PerformClick())
            Dim content As String = ""
            Tell("Word Count")
            OnUI(Sub()
                     ' Categories are filled when the window loads. The suggestions box is empty
                     ' at this point, before any suggestions have been saved.
                     Assert.Equal({"Business", "Health", "Technology", "Travel"}, gen.Window.cboCategory.Items.Cast(Of String).ToArray)
                     Assert.Equal("", gen.Window.rtfSuggested.Text)
                     gen.Window.txtKeywords.Text = "garden"
                     ' 50 is below the accepted range of 100 to 1000, so the first Generate shows
                     ' the Word Count box. The second, with 100, produces the content.
                     gen.Window.txtWordCount.Text = "50"
                     Click(gen.Window, "Generate")
                     gen.Window.txtWordCount.Text = "100"
                     Click(gen.Window, "Generate")
                     content = gen.Window.rtfContent.Text
                     ' These suggestions are set before Import, and they reappear the next time
                     ' the window opens.
                     gen.Window.rtfSuggested.Text = "roses" & vbLf & "tulips"
                     Click(gen.Window, "Import")
                 End Sub)
            gen.Finish()
            Assert.Equal("Word Count: Please enter a number between 100 and 1000 as the word count.", m_said.Single)
            ' Splitting on spaces, LF and CR with empty entries removed counts exactly 100 words.
            ' The keyword opens the text capitalized.
            Assert.Equal(100, content.Split({" "c, ChrW(10), ChrW(13)}, StringSplitOptions.RemoveEmptyEntries).Length)
            Assert.StartsWith("Garden ", content)
            OnUI(Sub()
                     ' CRs are dropped and trailing LFs trimmed, so only the words and their line
                     ' breaks are compared.
                     Assert.Equal(content.Replace(vbCr, ""), doc.spinTab.spinDoc.artf.Text.Replace(vbCr, "").TrimEnd(ChrW(10)))
                     Assert.Equal("Content imported.", MainWindow.status.Text)
                 End Sub)

            ' Into an article that has text, the content comes after it.
            gen = New Dialog(Of RenriMex.ContentGenerator)(Sub() MainWindow.toolContentGenerator.PerformClick())
            Dim more As String = ""
            OnUI(Sub()
                     gen.Window.txtKeywords.Text = "pond"
                     Click(gen.Window, "Generate")
                     more = gen.Window.rtfContent.Text
                     Click(gen.Window, "Import")
                 End Sub)
            gen.Finish()
            ' The second import is appended after a blank line, leaving the first content in
            ' place.
            OnUI(Sub() Assert.Equal((content & vbLf & vbLf & more).Replace(vbCr, ""), doc.spinTab.spinDoc.artf.Text.Replace(vbCr, "").TrimEnd(ChrW(10))))

            ' The suggestions saved on leaving come back the next time.
            gen = New Dialog(Of RenriMex.ContentGenerator)(Sub() MainWindow.toolContentGenerator.PerformClick())
            OnUI(Sub()
                     Assert.Equal("roses" & vbLf & "tulips", gen.Window.rtfSuggested.Text)
                     ' Cancel closes the window, imports nothing and writes "Canceled." to the
                     ' status bar.
                     Click(gen.Window, "Cancel")
                 End Sub)
            gen.Finish()
            OnUI(Sub() Assert.Equal("Canceled.", MainWindow.status.Text))
        Finally
            CloseArticle(doc)
        End Try
    End Sub

    ' Without a valid login the services answer -1, and each window asks the user to log in again.
    <Fact>
    Public Sub MinusOneRepliesAskTheUserToLogInAgain()
        Dim doc As RenriMex.OpenSpinDocument = NewArticle("{a|b} c")
        Dim uniq As String = RenriMex.GlobalCode.g_uniq
        ' Emptying the token makes every service refuse the request. It is restored in Finally
        ' together with closing the article.
        RenriMex.GlobalCode.g_uniq = ""
        Try
            Dim options As New Dialog(Of RenriMex.GenerateOptions)(Sub() MainWindow.toolGenerateArticles.PerformButtonClick())
            Tell("Please Login")
            OnUI(Sub() Click(options.Window, "Generate Articles"))
            options.Finish()
            Assert.Single(m_said)

            ' Each window's first request is made as it loads, before it shows.
            Tell("Please Login")
            ' The blog window's first request fails while it loads, so its list stays empty.
            Dim blog As New Dialog(Of RenriMex.PostToBlog)(Sub() Call New RenriMex.PostToBlog().ShowDialog(MainWindow))
            OnUI(Sub() Assert.Equal(0, Find(Of ListBox)(blog.Window, "lstBlogs").Items.Count))
            blog.Finish()
            Tell("Please Login")
            ' The directory's box appears during loading. Finish then only has to close the
            ' window.
            Dim dir As New Dialog(Of RenriMex.ArticleDirectory)(Sub() MainWindow.toolArticleDirectory.PerformClick())
            dir.Finish()
            Tell("Please Login")
            ' Two boxes are expected here: one as the categories load and one for Generate.
            Dim gen As New Dialog(Of RenriMex.ContentGenerator)(Sub() MainWindow.toolContentGenerator.PerformClick())
            Tell("Please Login")
            OnUI(Sub()
                     Assert.Equal(0, gen.Window.cboCategory.Items.Count)
                     Click(gen.Window, "Generate")
                     Click(gen.Window, "Cancel")
                 End Sub)
            gen.Finish()
            ' One box from Generate Articles, one from the blog window, one from the directory and
            ' two from the content generator make five.
            Assert.Equal(5, m_said.Count)
            Assert.Equal("Please Login: Your login is no longer valid.  Please close RenriMex and start it again to log in.", m_said(0))
            Assert.True(AllAnswered())
        Finally
            RenriMex.GlobalCode.g_uniq = uniq
            CloseArticle(doc)
        End Try
    End Sub

    ''' <summary>
    ''' A window that a handler shows with ShowDialog. The handler runs on the UI thread (from a task,
    ''' as it waits in ShowDialog) while the test drives the window.
    ''' </summary>
    Private Class Dialog(Of T As Form)
        ''' <summary>
        ''' Nothing when the handler returned without ever showing a form of type T.
        ''' </summary>
        Public Window As T
        Private m_handler As Threading.Tasks.Task

        ''' <summary>
        ''' Expect catches the first form of type T and keeps it. The handler runs on the UI thread
        ''' through a task, so its ShowDialog does not block this thread. The loop polls every 100
        ''' ms for up to 300 rounds, about 30 seconds, and stops early if the handler has already
        ''' returned.
        ''' </summary>
        Public Sub New(ByVal open As Action)
            Dim shown As T = Nothing
            Expect(Function(f) TypeOf f Is T, Sub(f) shown = CType(f, T))
            m_handler = Threading.Tasks.Task.Run(Sub() OnUI(open))
            Dim waited As Integer = 0
            While shown Is Nothing AndAlso Not m_handler.IsCompleted AndAlso waited < 300
                Threading.Thread.Sleep(100)
                waited += 1
            End While
            ' When no window appeared, Finish waits for the handler, so an exception it threw
            ' surfaces here instead of as a null Window later.
            If shown Is Nothing Then Finish()
            Window = shown
        End Sub

        ''' <summary>
        ''' Closes the window if it is still open and waits for the handler, rethrowing what it
        ''' threw.
        ''' </summary>
        Public Sub Finish()
            ' Closing a modal form ends its ShowDialog, which lets the handler return. A window
            ' the handler already closed is left alone.
            If Window IsNot Nothing Then OnUI(Sub() If Window.Visible Then Window.Close())
            ' Task.Wait rethrows the handler's exception wrapped in an AggregateException. On
            ' timeout, the message lists the visible windows to show what is still blocking.
            If Not m_handler.Wait(30000) Then Throw New TimeoutException("The handler did not return; open: " & OpenWindows())
        End Sub

        Private Shared Function OpenWindows() As String
            Dim names As String = ""
            ' The null-conditional returns Nothing for forms without the private msgbox_text
            ' field, and CStr turns that into an empty string. Only message boxes add their text.
            OnUI(Sub() names = String.Join(", ", Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).Select(Function(f) f.GetType.Name & " '" & f.Text & "' " & CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f)))))
            Return names
        End Function
    End Class

    ''' <summary>The next message box with this title: its text is kept in m_said and OK clicked.</summary>
    Private Sub Tell(ByVal title As String)
        ' Matching on the form type name and title catches only message boxes. The text comes from
        ' a private field, since the box exposes it no other way.
        Expect(Function(f) f.Text = title AndAlso f.GetType.Name = "MessageBoxForm",
               Sub(f)
                   m_said.Add(title & ": " & CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                   ' Boxes with Yes and No buttons have no OK, so Yes is clicked instead.
                   Click(f, If(FindControls(Of Button)(f).Any(Function(b) b.Text = "OK"), "OK", "Yes"))
               End Sub)
    End Sub

    ' Mono's file dialogs: the file name goes into the editable combo box. The dialog first goes to
    ' the Personal place, as it refuses to save or open while it shows a folder that is gone.
    Private Sub SaveAs(ByVal title As String, ByVal path As String)
        FileDialog(title, path, "Save")
    End Sub

    Private Sub OpenFile(ByVal title As String, ByVal path As String)
        FileDialog(title, path, "Open")
    End Sub

    Private Sub FileDialog(ByVal title As String, ByVal path As String, ByVal button As String)
        Expect(Function(f) f.Text = title AndAlso f.GetType.Name = "DialogForm",
               Sub(f)
                   ' OnClick is protected, so the Personal place is clicked through reflection
                   ' before the path is typed.
                   Dim personal As Control = FindControls(Of Control)(f).First(Function(c) c.Text = "Personal")
                   GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(personal, {EventArgs.Empty})
                   ' The exact-type check skips subclasses of ComboBox. The DropDown style picks
                   ' the one editable combo, where the file name is typed.
                   FindControls(Of ComboBox)(f).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Click(f, button)
               End Sub)
    End Sub

    ''' <summary>Lists the article and selects it, as a category's listing or a search lists it.</summary>
    Private Shared Sub SelectListed(ByVal w As RenriMex.ArticleDirectory, ByVal id As String)
        ' The row's text is only filler. The Tag carries the id, just as on rows the window lists
        ' itself, and selecting the row triggers the same handling.
        Dim row As ListViewItem = Bring(Find(Of ListView)(w, "lvwArticles")).Items.Add("author")
        row.Tag = id
        row.Selected = True
    End Sub

    ' Clicks the button after bringing forward the tab page it is on, as the user does.
    Private Shared Sub Press(ByVal window As Control, ByVal caption As String)
        ' First takes the first button with that caption anywhere in the window, hidden tab pages
        ' included, so captions pressed this way must be unique within it.
        Bring(FindControls(Of Button)(window).First(Function(b) b.Text = caption))
        Click(window, caption)
    End Sub

    ' Brings forward the tab pages the control is on.
    Private Shared Function Bring(Of T As Control)(ByVal control As T) As T
        ' Every enclosing TabPage, at each level of nesting, is selected in its TabControl. The
        ' control is returned so the call can wrap a Find.
        Dim page As Control = control.Parent
        While page IsNot Nothing
            If TypeOf page Is TabPage Then CType(page.Parent, TabControl).SelectedTab = CType(page, TabPage)
            page = page.Parent
        End While
        Return control
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' First throws when no control has that name, which fails the test at the lookup.
        Return FindControls(Of T)(parent).First(Function(c) c.Name = name)
    End Function

    ' A body of n "{good|fine} wordN" pairs: half its words are spun.
    Private Shared Function SpunBody(ByVal word As String, ByVal n As Integer) As String
        ' For example, SpunBody("x", 2) gives "{good|fine} x1 {good|fine} x2", which is 2n words
        ' once spun, half of them from the braces.
        Return String.Join(" ", Enumerable.Range(1, n).Select(Function(i) "{good|fine} " & word & i))
    End Function

    ''' <summary>A new article tab, selected, with the text typed in.</summary>
    Private Shared Function NewArticle(ByVal text As String) As RenriMex.OpenSpinDocument
        Dim doc As RenriMex.OpenSpinDocument = Nothing
        OnUI(Sub()
                 ' The new tab becomes the current document. Its rich text box is filled directly,
                 ' without typing.
                 RenriMex.GlobalCode.OpenFileInNewTab("", False, False)
                 doc = RenriMex.GlobalCode.CurrentOpenSpinDocument()
                 doc.spinTab.spinDoc.artf.Text = text
             End Sub)
        Return doc
    End Function

    Private Shared Sub CloseArticle(ByVal doc As RenriMex.OpenSpinDocument)
        OnUI(Sub()
                 ' Clearing HasChanges lets the tab close without a save prompt. The first tab is
                 ' selected before closing, so the closing tab is not the selected one.
                 doc.spinTab.spinDoc.HasChanges = False
                 MainWindow.tabArticles.SelectedIndex = 0
                 doc.tabPage.Close()
             End Sub)
    End Sub

End Class
