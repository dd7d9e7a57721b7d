''' <summary>
''' Protected terms and hyperlinks (issue 9), each job through the main window's own handlers, on an
''' article tab of the test's own that it closes again.
''' </summary>
<Collection("Program")>
Public Class ProtectTests
    Implements IDisposable

    ''' <summary>
    ''' The test's own article tab, which Dispose closes again.
    ''' </summary>
    Private m_osd As RenriMex.OpenSpinDocument
    ''' <summary>
    ''' A copy of the protected-term categories, put back in Dispose.
    ''' </summary>
    Private m_protected As Hashtable
    ''' <summary>
    ''' The chosen category, put back in Dispose.
    ''' </summary>
    Private m_category As String

    ''' <summary>
    ''' Each list is copied, not just the Hashtable, because the tests add terms to the lists in
    ''' place and a shallow copy would share them.
    ''' </summary>
    Public Sub New()
        TestHost.BehindLogin()
        OnUI(Sub()
                 m_protected = New Hashtable
                 For Each key As String In RenriMex.GlobalCode.g_protected.Keys
                     m_protected(key) = New ArrayList(CType(RenriMex.GlobalCode.g_protected(key), ArrayList))
                 Next
                 m_category = RenriMex.GlobalCode.g_projectedCategory
                 RenriMex.GlobalCode.OpenFileInNewTab("", True, False)
                 m_osd = RenriMex.GlobalCode.CurrentOpenSpinDocument()
             End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUI(Sub()
                 ' The tab is marked unchanged so that closing it has no unsaved work to settle.
                 m_osd.spinTab.spinDoc.HasChanges = False
                 MainWindow.tabArticles.SelectedIndex = 0
                 m_osd.tabPage.Close()
                 ' The categories go back through the editor's own close path (refill, save).
                 RenriMex.GlobalCode.g_protected = m_protected
                 RenriMex.GlobalCode.g_projectedCategory = m_category
                 ' Opening the editor and closing it at once runs the put-back categories through
                 ' the editor's close path.
                 Expect(Function(f) TypeOf f Is RenriMex.ProtectedTerms, Sub(f) f.Close())
                 MainWindow.toolProtectedTerms.PerformClick()
                 MainWindow.cboProtectedCategory.SelectedItem = m_category
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    Private ReadOnly Property Doc As RenriMex.SpinDocument
        Get
            Return m_osd.spinTab.spinDoc
        End Get
    End Property

    ''' <summary>
    ''' The runs of bold text in the editor, in order, without the space Mono's RTF reader may keep
    ''' bold after a run.
    ''' </summary>
    Private Function BoldRuns() As String()
        Dim runs As New List(Of String)
        Dim run As String = ""
        ' Selects one character at a time. Consecutive bold characters form a run, and the first
        ' non-bold character ends it; for example, "Our Acme Widgets beat" gives {"Acme Widgets"}.
        For i As Integer = 0 To Doc.artf.TextLength - 1
            Doc.artf.Select(i, 1)
            If Doc.artf.SelectionFont.Bold Then
                run &= Doc.artf.SelectedText
            ElseIf run <> "" Then
                runs.Add(run.TrimEnd)
                run = ""
            End If
        Next
        ' Keeps a run that reaches the end of the text.
        If run <> "" Then runs.Add(run.TrimEnd)
        Return runs.ToArray
    End Function

    Private Function Named(Of T As Control)(ByVal window As Control, ByVal name As String) As T
        Return FindControls(Of T)(window).First(Function(c) c.Name = name)
    End Function

    ''' <summary>
    ''' Opens the editor's context menu with the mouse on the first word, as a right-click there
    ''' does.
    ''' </summary>
    Private Sub ShowMenu()
        ' The point is 2 pixels right and 4 down from the first character, and the cursor is moved
        ' to the same screen point, so the mouse really is on the first word.
        Dim onText As Point = Doc.artf.GetPositionFromCharIndex(0) + New Size(2, 4)
        Cursor.Position = Doc.artf.PointToScreen(onText)
        Doc.artf.ContextMenuStrip.Show(Doc.artf, onText)
    End Sub

    Private Sub MenuClick(ByVal item As String)
        ShowMenu()
        Doc.artf.ContextMenuStrip.Items(item).PerformClick()
        ' Closes the menu so that the next ShowMenu starts from a closed menu.
        Doc.artf.ContextMenuStrip.Close()
    End Sub

    Private Function Marked(ByVal txt As String) As String
        ' markProtectedTerms wraps each term in Chr(3) and Chr(4), and these are shown here as
        ' brackets. With category "Other" holding "dog", "car dog" gives "car [dog]".
        Return RenriMex.GlobalCode.markProtectedTerms(txt).Replace(Chr(3), "[").Replace(Chr(4), "]")
    End Function

    <Fact>
    Public Sub EditingProtectedTermsSavesThemAndShowsThemBold()
        OnUI(Sub()
                 Doc.AddCodedTextFast("Our Acme Widgets beat any zebra, and the gnu.", False, False, True)
                 Expect(Function(f) TypeOf f Is RenriMex.ProtectedTerms,
                        Sub(f)
                            ' The spaces are trimmed, and the term goes into the category chosen
                            ' when the editor opened.
                            Named(Of TextBox)(f, "txtTerm").Text = " Acme Widgets "
                            Click(f, "Add Term")
                            Named(Of TextBox)(f, "txtCategory").Text = "Brands"
                            Click(f, "Add Category")
                            ' Posted, so the bulk dialog is answered once this answer has returned.
                            f.BeginInvoke(Sub()
                                              Click(f, "Bulk Add")
                                              Click(f, "Close")
                                          End Sub)
                        End Sub)
                 Expect(Function(f) TypeOf f Is RenriMex.ProtectedTermsBulkAdd,
                        Sub(f)
                            ' A duplicate in another case and an empty line are dropped, leaving
                            ' {"zebra","gnu"} in the newly added Brands category.
                            CType(f, RenriMex.ProtectedTermsBulkAdd).txtTerms.Text = "zebra" & vbCrLf & "ZEBRA" & vbCrLf & vbCrLf & "gnu"
                            Click(f, "OK")
                        End Sub)
                 MainWindow.toolProtectedTerms.PerformClick()
                 Assert.True(AllAnswered())

                 Assert.Equal({"Acme Widgets"}, CType(RenriMex.GlobalCode.g_protected(m_category), ArrayList).ToArray)
                 Assert.Equal({"zebra", "gnu"}, CType(RenriMex.GlobalCode.g_protected("Brands"), ArrayList).ToArray)
                 Assert.True(MainWindow.cboProtectedCategory.Items.Contains("Brands"))
                 ' Adding a category does not change which category the main combo has chosen.
                 Assert.Equal(m_category, MainWindow.cboProtectedCategory.SelectedItem)
                 ' The terms are saved to settings.xml, with one "protected" element per category
                 ' and one "term" element per term.
                 Dim saved = System.Xml.Linq.XElement.Load(Path.Combine(Application.LocalUserAppDataPath, "settings.xml"))
                 Assert.Equal({"zebra", "gnu"}, saved.Elements("protected").First(Function(x) x.Attribute("category").Value = "Brands").Elements("term").Select(Function(x) x.Value).ToArray)
                 ' Only the chosen category is shown bold, so "zebra" and "gnu" in the text stay
                 ' plain.
                 Assert.Equal({"Acme Widgets"}, BoldRuns)
             End Sub)
    End Sub

    <Fact>
    Public Sub DeletingTheChosenCategoryChoosesAnotherAndKeepsTheLast()
        OnUI(Sub()
                 RenriMex.GlobalCode.g_protected("Brands") = New ArrayList({"gnu"})
                 Expect(Function(f) TypeOf f Is RenriMex.ProtectedTerms, Sub(f) f.Close())
                 MainWindow.toolProtectedTerms.PerformClick()
                 ' Choosing in the main combo also sets g_projectedCategory.
                 MainWindow.cboProtectedCategory.SelectedItem = "Brands"
                 Assert.Equal("Brands", RenriMex.GlobalCode.g_projectedCategory)

                 Dim shown As Object = Nothing
                 Dim lastDeletable As Boolean = True
                 Expect(Function(f) TypeOf f Is RenriMex.ProtectedTerms,
                        Sub(f)
                            ' The editor opens with the chosen category selected.
                            shown = Named(Of ListBox)(f, "lstCategories").SelectedItem
                            Click(f, "Delete Category")
                            ' With Brands gone, the test expects the delete button to be disabled,
                            ' so the remaining category cannot be deleted.
                            lastDeletable = Named(Of Button)(f, "btnDeleteCategory").Enabled
                            Click(f, "Close")
                        End Sub)
                 MainWindow.toolProtectedTerms.PerformClick()
                 Assert.True(AllAnswered())

                 Assert.Equal("Brands", shown)
                 Assert.False(lastDeletable)
                 Assert.False(RenriMex.GlobalCode.g_protected.ContainsKey("Brands"))
                 ' The choice falls back to the category chosen before the test.
                 Assert.Equal(m_category, MainWindow.cboProtectedCategory.SelectedItem)
                 Assert.Equal(m_category, RenriMex.GlobalCode.g_projectedCategory)
             End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingTheCategoryInTheEditorMenuChoosesItForTheDocuments()
        ' The names are listed out of order on purpose, and each category's single term is its own
        ' name in lower case.
        Dim names As String() = {"Cars", "Zoo", "Brands", "Moon"}
        OnUI(Sub()
                 For Each name As String In names
                     RenriMex.GlobalCode.g_protected(name) = New ArrayList({name.ToLower})
                 Next
                 Expect(Function(f) TypeOf f Is RenriMex.ProtectedTerms, Sub(f) f.Close())
                 MainWindow.toolProtectedTerms.PerformClick()
                 Doc.AddCodedTextFast("cars zoo brands moon", False, False, True)

                 Dim menu As ContextMenuStrip = Doc.artf.ContextMenuStrip
                 ShowMenu()
                 ' The context menu holds its own category combo, which mirrors the main one.
                 Dim mirror As ToolStripComboBox = CType(menu.Items("cboProtectedCategory"), ToolStripComboBox)
                 Assert.Equal(MainWindow.cboProtectedCategory.SelectedItem, mirror.SelectedItem)
                 ' The main combo is sorted, the mirror is in g_protected's order.
                 Assert.NotEqual(MainWindow.cboProtectedCategory.Items.Cast(Of String).ToArray, mirror.Items.Cast(Of String).ToArray)
                 For Each name As String In names
                     ' Choosing in the mirror sets the global category and the main combo, and
                     ' re-bolds the text so that only that category's word is bold.
                     mirror.SelectedItem = name
                     Assert.Equal(name, RenriMex.GlobalCode.g_projectedCategory)
                     Assert.Equal(name, MainWindow.cboProtectedCategory.SelectedItem)
                     Assert.Equal({name.ToLower}, BoldRuns)
                 Next
                 menu.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ProtectingTheSelectedWordFromTheEditorMenu()
        OnUI(Sub()
                 Doc.AddCodedTextFast("The quick dog ran. A Quick fox.", False, False, True)
                 ' Characters 4 to 8 are "quick".
                 Doc.artf.Select(4, 5)
                 MenuClick("mnuProtectWord")
                 Assert.Contains("quick", CType(RenriMex.GlobalCode.g_protected(RenriMex.GlobalCode.g_projectedCategory), ArrayList).Cast(Of String))
                 Assert.Equal("""quick"" added to protected terms.", MainWindow.status.Text)
                 ' Matching ignores case, so "Quick" later in the text is bold too.
                 Assert.Equal({"quick", "Quick"}, BoldRuns)
             End Sub)
    End Sub

    <Fact>
    Public Sub CreatingAHyperlinkFromTheSelection()
        OnUI(Sub()
                 Doc.AddCodedTextFast("Read our guide today.", False, False, True)
                 ' Characters 9 to 13 are "guide".
                 Doc.artf.Select(9, 5)
                 Expect(Function(f) f.Text = "Create Hyperlink",
                        Sub(f)
                            FindControls(Of TextBox)(f).First.Text = "http://guide.example/"
                            Click(f, "OK")
                        End Sub)
                 MenuClick("mnuCreateHyperlink")
                 Assert.True(AllAnswered())
                 ' The selection is wrapped in an anchor tag written as plain text.
                 Assert.Equal("Read our <a href=""http://guide.example/"">guide</a> today.", Doc.artf.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub TheUrlManagerWritesTheRulesThatLoadLinksReadsBack()
        OnUI(Sub()
                 Dim linkFile As String = Path.Combine(Application.LocalUserAppDataPath, "tbslinkdata.dat")
                 ' The test starts with no rules on disk, then reloads so that g_links matches.
                 If File.Exists(linkFile) Then File.Delete(linkFile)
                 RenriMex.GlobalCode.LoadLinks()
                 ' Adds one rule through the form: New, fill in the four fields, then Save.
                 Dim rule = Sub(f As Form, category As String, keywords As String, replace As String, url As String)
                                Click(f, "New")
                                Named(Of ComboBox)(f, "cboCategory").Text = category
                                Named(Of TextBox)(f, "txtKeywords").Text = keywords
                                Named(Of TextBox)(f, "txtReplaceKeywords").Text = replace
                                Named(Of TextBox)(f, "txtUrls").Text = url
                                Click(f, "Save")
                            End Sub
                 Dim shown As String = Nothing
                 Expect(Function(f) f.Text = "Hyperlink Manager",
                        Sub(f)
                            Dim links As ListView = Named(Of ListView)(f, "lvwLinks")
                            rule(f, "Cars", "car", "new car", "http://cars.example/")
                            rule(f, "Boats", "boat", "boat", "http://boats.example/")
                            rule(f, "Art", "paint", "paint", "http://paint.example/")
                            ' Edit the Cars rule, then delete the Art rule (the list is sorted).
                            links.Items(2).Selected = True
                            ' Selecting a rule loads it into the form fields.
                            shown = Named(Of ComboBox)(f, "cboCategory").Text
                            Named(Of TextBox)(f, "txtUrls").Text = "http://autos.example/"
                            Click(f, "Save")
                            links.SelectedItems.Clear()
                            links.Items(0).Selected = True
                            Click(f, "Delete")
                            Click(f, "OK")
                        End Sub)
                 MenuClick("mnuHyperlinkManager")
                 Assert.True(AllAnswered())

                 Assert.Equal("Cars", shown)
                 ' One LF-ended line per rule, sorted by category, with category, keywords,
                 ' replacement and URL separated by Chr(1).
                 Assert.Equal("Boats" & Chr(1) & "boat" & Chr(1) & "boat" & Chr(1) & "http://boats.example/" & vbLf &
                              "Cars" & Chr(1) & "car" & Chr(1) & "new car" & Chr(1) & "http://autos.example/" & vbLf, File.ReadAllText(linkFile))
                 Dim loaded As RenriMex.Hyperlink() = RenriMex.GlobalCode.g_links.Cast(Of RenriMex.Hyperlink).ToArray
                 Assert.Equal({"Boats", "Cars"}, loaded.Select(Function(x) x.category).ToArray)
                 Assert.Equal({"car", "new car", "http://autos.example/"}, {loaded(1).keywords, loaded(1).replaceKeywords, loaded(1).replaceHyperlinks})
                 ' The rules file is removed and reloaded so that later tests see no rules.
                 File.Delete(linkFile)
                 RenriMex.GlobalCode.LoadLinks()
             End Sub)
    End Sub

    <Fact>
    Public Sub ReplacingKeywordsWithLinksLeavesSpinsAlone()
        OnUI(Sub()
                 Dim saved As ArrayList = RenriMex.GlobalCode.g_links
                 ' Two rules share the Cars category; the Boats rule is never applied because only
                 ' Cars is chosen.
                 RenriMex.GlobalCode.g_links = New ArrayList From {
                     New RenriMex.Hyperlink With {.category = "Cars", .keywords = "car", .replaceKeywords = "new car", .replaceHyperlinks = "http://cars.example/"},
                     New RenriMex.Hyperlink With {.category = "Cars", .keywords = "car insurance", .replaceKeywords = "car cover", .replaceHyperlinks = "http://cover.example/"},
                     New RenriMex.Hyperlink With {.category = "Boats", .keywords = "boat", .replaceKeywords = "boat", .replaceHyperlinks = "http://boats.example/"}}
                 Doc.AddCodedTextFast("My car. {A car|An auto} or a car, cars, car insurance, boat.", False, False, True)
                 Dim categories As String() = Nothing
                 Expect(Function(f) f.Text = "Hyperlink Category",
                        Sub(f)
                            Dim dlg As RenriMex.URLCategory = CType(f, RenriMex.URLCategory)
                            ' The dialog lists each category once, sorted.
                            categories = dlg.cboCategory.Items.Cast(Of String).ToArray
                            dlg.cboCategory.SelectedItem = "Cars"
                            Click(f, "OK")
                        End Sub)
                 MenuClick("mnuReplaceWithHyperlinks")
                 ' The saved rules are put back before the asserts, so a failing assert cannot
                 ' leave the test rules in place.
                 RenriMex.GlobalCode.g_links = saved
                 Assert.True(AllAnswered())
                 Assert.Equal({"Boats", "Cars"}, categories)
                 ' "car" becomes a link wherever it is a whole word outside a spin. "cars" is left
                 ' alone, the spin is untouched, and the longer keyword "car insurance" wins over
                 ' "car".
                 Assert.Equal("My <a href=""http://cars.example/"">new car</a>. {A car|An auto} or a <a href=""http://cars.example/"">new car</a>, cars, <a href=""http://cover.example/"">car cover</a>, boat.", Doc.artf.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub MarkingTakesWholeTermsOfTheCurrentCategoryIgnoringCase()
        OnUI(Sub()
                 ' " Car Wash " is trimmed and matched ignoring case, while the text keeps its own
                 ' case, as in "[Car wash]".
                 RenriMex.GlobalCode.g_protected("Brands") = New ArrayList({"car", " Car Wash ", "gnu"})
                 RenriMex.GlobalCode.g_protected("Other") = New ArrayList({"dog"})
                 RenriMex.GlobalCode.g_projectedCategory = "Brands"
                 ' Only whole words match, so "scar", "cars" and "car2" stay unmarked, and "dog"
                 ' belongs to another category.
                 Assert.Equal("[CAR], [car]. scar cars car2 [Car wash] dog", Marked("CAR, car. scar cars car2 Car wash dog"))
                 ' A term that is already marked is not marked twice.
                 Assert.Equal("[car] [gnu]", Marked("car " & Chr(3) & "gnu" & Chr(4)))
                 RenriMex.GlobalCode.g_projectedCategory = "Other"
                 Assert.Equal("car [dog]", Marked("car dog"))
             End Sub)
    End Sub

    <Fact>
    Public Sub MarkingNeverSpansSpinSyntaxTagsOrBackslashes()
        OnUI(Sub()
                 RenriMex.GlobalCode.g_protected("Brands") = New ArrayList({"car|auto", "a\b", "href", "car"})
                 RenriMex.GlobalCode.g_projectedCategory = "Brands"
                 ' A match never crosses a spin's "|" or braces, a backslash, or a tag. Options
                 ' inside spins and link text are marked, but the attribute value "car" is not.
                 Assert.Equal("{red|[car]} [car] {[car]|auto} a\b <a href=""car"">[car]</a>", Marked("{red|car} car {car|auto} a\b <a href=""car"">car</a>"))
                 ' The marked text codes without breaking the document.
                 Doc.AddCodedTextFast("{red|car} and <b>car</b>", False, False, True)
                 Assert.Equal("{red|car} and <b>car</b>", Doc.artf.Text)
             End Sub)
    End Sub

End Class
