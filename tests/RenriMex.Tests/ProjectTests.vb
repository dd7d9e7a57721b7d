Imports RenriMex.GlobalCode
Imports Syncfusion.Windows.Forms.Tools

<Collection("Program")>
Public Class ProjectTests
    Implements IDisposable

    ''' <summary>
    ''' Folder for the test's own files, from TestFolder("projects"); MakeFile writes everything
    ''' beneath it.
    ''' </summary>
    Private ReadOnly m_folder As String

    ''' <summary>
    ''' Each test starts logged in with no project and one untitled article open; that article is
    ''' the "New Document" that later tests expect to join a new project.
    ''' </summary>
    Public Sub New()
        TestHost.BehindLogin()
        m_folder = TestFolder("projects")
        OnUI(Sub()
                 ClearDocsAndProject()
                 OpenFileInNewTab("", True, False)
             End Sub)
    End Sub

    ''' <summary>
    ''' Tests in the Program collection run one at a time against one shared main window, so its
    ''' state is reset after each test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StartAgain()
    End Sub

    ''' <summary>
    ''' Creates the parent folders first, so names with a subfolder such as "Imported\b.txt" work,
    ''' and overwrites any file left from an earlier run; returns the full path.
    ''' </summary>
    Private Function MakeFile(ByVal name As String, ByVal text As String) As String
        Dim file As String = Path.Combine(m_folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    ''' <summary>
    ''' Finds an item of the project tree's context menu by its name; a name with no match gives
    ''' Nothing, so the PerformClick that follows fails at once.
    ''' </summary>
    Private Shared Function Menu(ByVal name As String) As ToolStripItem
        Return MainWindow.tvwProject.ContextMenuStrip.Items(name)
    End Function

    ''' <summary>Clicks the node as the mouse does.</summary>
    Private Shared Sub ClickNode(ByVal node As TreeNodeAdv)
        ' The handler is called directly with a made-up single left click, so it acts on whichever
        ' node was selected here just before.
        MainWindow.tvwProject.SelectedNode = node
        MainWindow.tvwProject_Click(MainWindow.tvwProject, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>A folder's node is named after the path's part past its last backslash.</summary>
    Private Shared Function FolderName(ByVal folder As String) As String
        ' For example, "C:\t\Imported" gives "Imported"; a path with no backslash gives -1 + 1 = 0
        ' and is kept whole.
        Return folder.Substring(folder.LastIndexOf("\") + 1)
    End Function

    Private Shared Function Child(ByVal folder As TreeNodeAdv, ByVal text As String) As TreeNodeAdv
        ' First throws when no child has that text, so a missing node fails the test at the lookup
        ' rather than later.
        Return folder.Nodes.Cast(Of TreeNodeAdv).First(Function(n) n.Text = text)
    End Function

    ''' <summary>The tree as text: folders with their children, articles with file and text.</summary>
    Private Shared Function Dump(ByVal node As TreeNodeAdv) As String
        ' Articles (nodes whose Tag is an OpenSpinDocument) print as "title=file:text"; every
        ' other node prints as "name(child,child)", recursively. Two equal dumps therefore mean
        ' the same names, order, files and texts.
        If TypeOf node.Tag Is RenriMex.OpenSpinDocument Then
            Dim osd As RenriMex.OpenSpinDocument = node.Tag
            Return node.Text & "=" & osd.fileName & ":" & osd.spinTab.spinDoc.artf.Text
        End If
        ' An empty folder prints as "Name()", so it still counts in comparisons.
        Return node.Text & "(" & String.Join(",", node.Nodes.Cast(Of TreeNodeAdv).Select(AddressOf Dump)) & ")"
    End Function

    <Fact>
    Public Sub NewProjectsTreeIsShownFromItsEdgeTab()
        OnUI(Sub()
                 ' Hidden as at the start, by the designer's own setting.
                 Hidden(Of DockingManager)("MainFormDockingManager").SetAutoHideOnLoad(MainWindow.tvwProject, True)
                 ' The new project's root is named "New Project", but the tree stays hidden until
                 ' its edge tab is pressed.
                 Hidden(Of ToolStripItem)("toolNewProject").PerformClick()
                 Assert.Equal("New Project", MainWindow.tvwProject.Nodes(0).Text)
                 Assert.False(MainWindow.tvwProject.Visible)
                 ' Single requires exactly one visible control captioned "Project", which is the
                 ' auto-hidden tree's tab.
                 Press(FindControls(Of Control)(MainWindow).Single(Function(c) c.Text = "Project" AndAlso c.Visible))
                 Assert.True(MainWindow.tvwProject.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub ProjectIsCreatedAndFilesFoldersAndArticlesAdded()
        ' An article's title is its first line with option 0 of each spin, so this file shows as
        ' "Big news"; the empty two.txt gets "New Document".
        Dim one As String = MakeFile("one.txt", "{Big|Large} news" & vbLf & "Body one")
        Dim two As String = MakeFile("two.txt", "")
        ' The folder is taken from b.txt's path, so it is the "Imported" folder that holds all
        ' three files.
        Dim folder As String = Path.GetDirectoryName(MakeFile("Imported\b.txt", "{Second|2nd} file"))
        MakeFile("Imported\a.txt", "First file")
        ' Only .txt files become articles: the imported folder ends with two nodes, a.txt before
        ' b.txt although b.txt was written first.
        MakeFile("Imported\notes.md", "not an article")
        Dim root As TreeNodeAdv = Nothing
        OnUI(Sub()
                 ' The created project's root is tagged "ROOT" and becomes the first node of the
                 ' tree.
                 MainWindow.toolProjectCreate.PerformClick()
                 root = g_projectRoot
                 Assert.Equal("ROOT", root.Tag)
                 Assert.Same(root, MainWindow.tvwProject.Nodes(0))
                 ' The open article joins the new project.
                 Assert.Equal({"New Document"}, root.Nodes.Cast(Of TreeNodeAdv).Select(Function(n) n.Text))
             End Sub)
        ' The answer for the "Open" dialog is set up before the click that shows it, and it picks
        ' both files.
        AnswerFile("Open", one, two)
        OnUI(Sub() Hidden(Of ToolStripItem)("toolProjectAddFiles").PerformClick())
        OnUI(Sub()
                 ' Presetting SelectedPath makes the "OK" answer choose this folder.
                 Hidden(Of FolderBrowserDialog)("openFolder").SelectedPath = folder
                 MainWindow.tvwProject.SelectedNode = root
             End Sub)
        Answer("Browse For Folder", "OK")
        OnUI(Sub()
                 Menu("mnuProjectImportFolder").PerformClick()
                 ' Order is the existing article, then one.txt ("Big news"), then the empty
                 ' two.txt ("New Document"), with the imported folder last.
                 Assert.Equal("New Document,Big news,New Document," & FolderName(folder), String.Join(",", root.Nodes.Cast(Of TreeNodeAdv).Select(Function(n) n.Text)))
                 Dim imported As TreeNodeAdv = Child(root, FolderName(folder))
                 Assert.Equal({"First file", "Second file"}, imported.Nodes.Cast(Of TreeNodeAdv).Select(Function(n) n.Text))

                 ' A new folder and a new article in it, opened in a tab.
                 MainWindow.tvwProject.SelectedNode = imported
                 ' New folders and articles go under the selected node; the new article becomes
                 ' the current tab and leaves the project unsaved.
                 Menu("mnuProjectNewFolder").PerformClick()
                 MainWindow.tvwProject.SelectedNode = Child(imported, "New Folder")
                 Menu("mnuProjectAddArticle").PerformClick()
                 Dim added As TreeNodeAdv = Child(Child(imported, "New Folder"), "New Document")
                 Assert.Same(added.Tag, Current)
                 Assert.False(g_projectSaved)
             End Sub)
        ' Checks that every prepared dialog answer was used.
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub NewMenuAddsAnArticleToTheCurrentProject()
        ' The new project already holds the constructor's article, so adding one more gives two
        ' nodes, with the new one at index 1 and current.
        OnUI(Sub()
                 CreateProject()
                 MainWindow.tvwProject.SelectedNode = g_projectRoot
                 Hidden(Of ToolStripItem)("toolAddArticle").PerformClick()
                 Assert.Equal(2, g_projectRoot.Nodes.Count)
                 Assert.Same(g_projectRoot.Nodes(1).Tag, Current)
             End Sub)
    End Sub

    <Fact>
    Public Sub ArticlesOpenFromTheTreeAreRenamedAndRemoved()
        ' The title comes from option 0 of the spin, so this file's node is "Kept text".
        Dim kept As String = MakeFile("Folder\kept.txt", "Kept {text|words}")
        Dim folder As String = Path.GetDirectoryName(kept)
        MakeFile("Folder\gone.txt", "Gone text")
        OnUI(Sub()
                 CreateProject()
                 Hidden(Of FolderBrowserDialog)("openFolder").SelectedPath = folder
             End Sub)
        Answer("Browse For Folder", "OK")
        OnUI(Sub()
                 ' No node is selected after CreateProject, and the folder is added as a child of
                 ' the root.
                 MainWindow.toolProjectAddFolder.PerformClick()
                 Dim imported As TreeNodeAdv = Child(g_projectRoot, FolderName(folder))
                 Dim keptNode As TreeNodeAdv = Child(imported, "Kept text")
                 Dim tabs As Integer = MainWindow.tabArticles.TabPages.Count
                 ' Clicking the same article twice opens a single tab; the second click only
                 ' returns to it.
                 ClickNode(keptNode)
                 ClickNode(keptNode)
                 Assert.Equal(tabs + 1, MainWindow.tabArticles.TabPages.Count)
                 Assert.Same(keptNode.Tag, Current)
                 ' The loaded text keeps its spin syntax as written and counts as unchanged.
                 Assert.Equal("Kept {text|words}", Current.spinTab.spinDoc.artf.Text)
                 Assert.False(Current.spinTab.spinDoc.HasChanges)

                 ' Rename: the label editor's text becomes the article's title.
                 SaveProjectToFile(Path.Combine(m_folder, "renamed.tbs"), False)
                 Menu("mnuProjectRename").PerformClick()
                 ' The TextBox and TreeView inside the tree are the label editor's controls;
                 ' EndEdit(False) commits the edit rather than cancelling it.
                 FindControls(Of TextBox)(MainWindow.tvwProject)(0).Text = "Kept article"
                 FindControls(Of TreeView)(MainWindow.tvwProject)(0).SelectedNode.EndEdit(False)
                 Assert.Equal("Kept article", keptNode.Text)
                 Assert.Equal("Kept article", CType(keptNode.Tag, RenriMex.OpenSpinDocument).title)
                 Assert.False(g_projectSaved)
                 ' Opens "Gone text" so that the removal below deals with an article that has a
                 ' tab.
                 ClickNode(Child(imported, "Gone text"))
             End Sub)
        ' Removing an open article closes its tab and keeps its file.
        Answer("Remove Files", "Yes")
        OnUI(Sub()
                 Dim gone As RenriMex.OpenSpinDocument = Current
                 Menu("mnuProjectRemoveArticle").PerformClick()
                 ' The node is detached, the document leaves the open list, its tab is closed, and
                 ' the file stays on disk.
                 Assert.Null(gone.projectNode.Parent)
                 Assert.DoesNotContain(gone, g_spinDocuments.Cast(Of RenriMex.OpenSpinDocument))
                 Assert.Null(gone.tabPage.Parent)
                 Assert.True(File.Exists(Path.Combine(folder, "gone.txt")))
             End Sub)
        ' Removing a folder closes the tabs of its open articles.
        Answer("Remove Files", "Yes")
        OnUI(Sub()
                 Dim imported As TreeNodeAdv = Child(g_projectRoot, FolderName(folder))
                 ' The folder's open article is fetched before removal, so its tab can be checked
                 ' afterwards.
                 Dim open As RenriMex.OpenSpinDocument = Child(imported, "Kept article").Tag
                 MainWindow.tvwProject.SelectedNode = imported
                 Menu("mnuProjectRemoveArticle").PerformClick()
                 Assert.Empty(g_projectRoot.Nodes.Cast(Of TreeNodeAdv).Where(Function(n) n.Text = FolderName(folder)))
                 Assert.DoesNotContain(open, g_spinDocuments.Cast(Of RenriMex.OpenSpinDocument))
                 Assert.Null(open.tabPage.Parent)
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub ASavedProjectOpensWithTheSameTreeAndArticles()
        Dim article As String = MakeFile("article.txt", "An {old|aged} text")
        Dim projectFile As String = Path.Combine(m_folder, "saved.tbs")
        Dim before As String = Nothing
        OnUI(Sub()
                 ClearDocsAndProject()
                 ' The article is backed by a real file, which Save must write to.
                 OpenFileInNewTab(article, False, False)
                 CreateProject()
                 ' A renamed root, markup and non-ASCII text test that the project round trip
                 ' keeps every character.
                 g_projectRoot.Text = "My Project"
                 Current.spinTab.spinDoc.artf.AppendText(" <b>changed</b> ünïcode")
                 MainWindow.tvwProject.SelectedNode = g_projectRoot
                 Menu("mnuProjectNewFolder").PerformClick()
                 Dim folder As TreeNodeAdv = Child(g_projectRoot, "New Folder")
                 ' A folder name with "&" must come back unchanged from the saved project file.
                 folder.Text = "Sub & folder"
                 MainWindow.tvwProject.SelectedNode = folder
                 Menu("mnuProjectAddArticle").PerformClick()
                 ' This article has no file of its own, so its text can only come back through the
                 ' project file.
                 Current.spinTab.spinDoc.AddCodedTextFast("Never saved" & vbLf & "{a|b}", False, False, True)
                 ' The file-backed article is made current again, because Save writes the current
                 ' article to its file.
                 MainWindow.tabArticles.SelectedTab = CType(g_spinDocuments(0), RenriMex.OpenSpinDocument).tabPage
                 before = Dump(g_projectRoot)
             End Sub)
        ' Save writes the current article to its file and the project to the file asked for.
        AnswerFile("Save Project", projectFile)
        ' Calls the handler directly; the "Save Project" answer supplies the project path.
        OnUI(Sub() MainWindow.toolSave_Click(Nothing, EventArgs.Empty))
        Assert.True(AllAnswered())
        OnUI(Sub()
                 Assert.True(g_projectSaved)
                 Assert.Equal(projectFile, g_projectFilename)
                 ' The article file receives the editor's plain text, tags and accented letters
                 ' included.
                 Assert.Equal("An {old|aged} text <b>changed</b> ünïcode", File.ReadAllText(article))
                 ClearDocsAndProject()
             End Sub)
        AnswerFile("Open", projectFile)
        OnUI(Sub()
                 ' Opening the .tbs file rebuilds an identical tree, counts as saved, and puts the
                 ' file first among recent documents.
                 MainWindow.toolOpen_Click(Nothing, EventArgs.Empty)
                 Assert.Equal(before, Dump(g_projectRoot))
                 Assert.Equal(projectFile, g_projectFilename)
                 Assert.True(g_projectSaved)
                 Assert.Equal(projectFile, g_recent_documents(0))
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub SettlingTheWorkCanBeCancelled()
        OnUI(Sub() CreateProject())
        ' Cancel at a prompt or in the save dialog keeps everything.
        Answer("Unsaved Changes", "Cancel")
        OnUI(Sub() MainWindow.toolNewArticle.PerformClick())
        ' "Yes" to saving followed by Cancel in the save dialog still counts as not settled, and
        ' the same root stays.
        Answer("Unsaved Changes", "Yes")
        Answer("Save Project", "Cancel")
        OnUI(Sub()
                 Dim root As TreeNodeAdv = g_projectRoot
                 Assert.False(SaveDocsAndProject())
                 Assert.Same(root, g_projectRoot)
                 ' The article change gives unsaved article work as well as project work for the
                 ' next prompt.
                 Current.spinTab.spinDoc.AddCodedTextFast("Changed", False, False, True)
             End Sub)
        Answer("Unsaved Changes", "Cancel")
        OnUI(Sub() Assert.False(SaveDocsAndProject()))
        Assert.True(AllAnswered())
        ' No to both: the work is dropped with its auto-saves and a new article begins.
        Answer("Unsaved Changes", "No")
        Answer("Unsaved Changes", "No")
        OnUI(Sub()
                 Dim old As RenriMex.OpenSpinDocument = Current
                 ' The project is unsaved, so an auto-save tick writes autosave-project.tbs, which
                 ' the new article must then remove.
                 TickAutoSave()
                 Assert.True(File.Exists(Path.Combine(Application.LocalUserAppDataPath, "autosave-project.tbs")))
                 MainWindow.toolNewArticle.PerformClick()
                 ' After both "No" answers there is no project, only one fresh document remains,
                 ' and every autosave-* file is deleted.
                 Assert.Null(g_projectRoot)
                 Assert.Equal(1, g_spinDocuments.Count)
                 Assert.NotSame(old, Current)
                 Assert.Empty(Directory.GetFiles(Application.LocalUserAppDataPath, "autosave-*"))
             End Sub)
        Assert.True(AllAnswered())
    End Sub

    <Fact>
    Public Sub AnAutoSavedProjectIsRestoredUnsaved()
        Dim autoSaved As String = Nothing
        OnUI(Sub()
                 autoSaved = Path.Combine(Application.LocalUserAppDataPath, "autosave-project.tbs")
                 CreateProject()
                 Current.spinTab.spinDoc.AddCodedTextFast("Work {in|under} way", False, False, True)
                 ' Saving to a file marks the project saved, so the tick that follows writes
                 ' nothing.
                 SaveProjectToFile(Path.Combine(m_folder, "auto.tbs"), False)
                 ' A saved project is not auto-saved.
                 TickAutoSave()
                 Assert.False(File.Exists(autoSaved))
                 ' Changing the article after the save makes the next tick write the auto-save.
                 Current.spinTab.spinDoc.artf.AppendText(" now")
                 TickAutoSave()
                 Assert.True(File.Exists(autoSaved))
                 Dim before As String = Dump(g_projectRoot)
                 ' As after a crash: the next start finds it.
                 ClearDocsAndProject()
                 ' After the documents are cleared, the auto-save is found and restores the same
                 ' tree, but as unsaved and with no project file name.
                 Assert.True(AutoSaveCheck())
                 Assert.Equal(before, Dump(g_projectRoot))
                 Assert.False(g_projectSaved)
                 Assert.Equal("", g_projectFilename)
                 ' Removes the auto-save so that no later test restores it.
                 ClearAutoSaveFiles()
             End Sub)
    End Sub

    <Fact>
    Public Sub ALongSpunArticleOpensFromTheTreeAtOnce()
        ' Each sentence has one plain spin and one spin nested inside another; the article is 5
        ' paragraphs of 10 sentences each.
        Dim paragraph As String = String.Join(" ", Enumerable.Repeat("The {quick|fast} dog {ran|{sprinted|dashed}} home to the farm before dark.", 10))
        Dim article As String = String.Join(vbLf, Enumerable.Repeat(paragraph, 5))
        ' The project file is written by hand with one article whose file attribute is empty and
        ' whose text is inline.
        Dim project As String = MakeFile("long.tbs", "<project name=""Long""><article file="""" title=""Long"">" & article & "</article></project>")
        OnUI(Sub()
                 ProjectLoad(project, False)
                 Dim watch As Stopwatch = Stopwatch.StartNew()
                 ClickNode(Child(g_projectRoot, "Long"))
                 ' Loading and colouring the long article must finish within 15 seconds.
                 Assert.InRange(watch.ElapsedMilliseconds, 0, 15000)
                 Assert.Equal(article, Current.spinTab.spinDoc.artf.Text)
                 ' A nested spin's brace keeps its level's colour.
                 Current.spinTab.spinDoc.artf.Select(article.LastIndexOf("{sprinted"), 1)
                 Assert.Equal(g_lvlColors(2).ToArgb, Current.spinTab.spinDoc.artf.SelectionColor.ToArgb)
             End Sub)
    End Sub

    <Fact>
    Public Sub UnspinTakesTheSameOptionOfEverySpin()
        ' Index n takes option n of every spin, and nested spins too. With 1, {Big|Large} gives
        ' "Large", and {dog|{hound|mutt}} gives {hound|mutt} and then "mutt".
        Assert.Equal("Big dog ran", Unspin("{Big|Large} {dog|{hound|mutt}} ran", 0))
        Assert.Equal("Large mutt ran", Unspin("{Big|Large} {dog|{hound|mutt}} ran", 1))
        ' An index past the last option takes the last option, so 5 gives the same result as 1.
        Assert.Equal("Large mutt ran", Unspin("{Big|Large} {dog|{hound|mutt}} ran", 5))
        ' An empty option leaves nothing, so two spaces remain, and an unclosed "{open|" is kept
        ' as written.
        Assert.Equal("A  b {open|", Unspin("A {|x} b {open|", 0))
    End Sub

End Class
