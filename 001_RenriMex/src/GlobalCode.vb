''' <summary>
''' The program's shared state (the g_* values) and the functions the windows call on it.
''' </summary>
Module GlobalCode

#Region "Globals"

    Public g_uniq As String = ""
    Public g_uniqATD As String = ""
    Public g_version As String = My.Application.Info.Version.ToString
    Public g_app_started As Boolean = False

    ' Open documents: OpenSpinDocument entries in tab order.
    Public g_spinDocuments As New ArrayList
    Public g_currentSpinDocument As SpinDocument

    ' The open project: Nothing when there is none.
    Public g_projectRoot As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
    Public g_projectSaved As Boolean = True
    Public g_projectFilename As String = ""

    ' lower-case term -> "term|syn1|syn2"
    Public g_synonyms As New Hashtable
    ' lower-case root -> "syn1|syn2" removed from the default thesaurus
    Public g_removedSynonyms As New Hashtable
    ' category -> Hashtable(lower-case first option -> "opt1|opt2")
    Public g_favorites As New Hashtable
    ' category -> ArrayList of protected terms
    Public g_protected As New Hashtable
    Public g_projectedCategory As String = ""

    Public g_settings As New Hashtable
    ' 0 is plain text, 1 to 7 the spin levels.
    Public g_lvlColors As Color()
    ' 1-based open/close pairs: spins, merge fields, protected terms.
    Public g_lvlChars As String() = {"", "{", "}", "[", "]", Chr(3), Chr(4)}
    Public g_links As New ArrayList

    ' "file|description|type|x|x|date" entries
    Public g_thesauri As New ArrayList
    Public g_currentThesaurus As String = "TBS Standard English (default)"
    Public g_lastThesSave As Date = Now
    Public g_recent_documents As New ArrayList

    Public g_last_options_autoSelectSynonyms As AutoSelectSynonyms.AutoSelectOptions
    Public g_last_options_replaceEveryonesFavorites As ReplaceEveryonesFavorites.EveryonesFavoritesOptions
    Public g_last_options_replaceFavorites As FavoritesCategory.FavoritesOptions

    ' SaveSettings writes nothing until the settings have been loaded once.
    Private m_settingsLoaded As Boolean = False

#End Region

#Region "Start"

    Private Function SettingsFile() As String
        Return Application.LocalUserAppDataPath & "\settings.xml"
    End Function

    Private Function ReadSetting(ByVal doc As XElement, ByVal key As String, ByVal defaultValue As String) As String
        Dim el As XElement = doc.Elements("setting").FirstOrDefault(Function(x) x.@key = key)
        If el Is Nothing Then Return defaultValue
        Return el.@value
    End Function

    Private Function ReadColor(ByVal doc As XElement, ByVal key As String, ByVal defaultValue As Color) As Color
        Return Color.FromArgb(CInt(ReadSetting(doc, key, defaultValue.ToArgb.ToString)))
    End Function

    ''' <summary>
    ''' Copies the fields of an options structure to and from the attributes of one element.
    ''' </summary>
    Private Function ReadOptions(Of T)(ByVal doc As XElement, ByVal name As String, ByVal options As T) As T
        Dim el As XElement = doc.Elements("options").FirstOrDefault(Function(x) x.@name = name)
        Dim boxed As Object = options
        If el IsNot Nothing Then
            For Each field As Reflection.FieldInfo In GetType(T).GetFields()
                If el.Attribute(field.Name) IsNot Nothing Then field.SetValue(boxed, Convert.ChangeType(el.Attribute(field.Name).Value, field.FieldType))
            Next
        End If
        Return CType(boxed, T)
    End Function

    Private Function WriteOptions(Of T)(ByVal name As String, ByVal options As T) As XElement
        Dim el As New XElement("options", New XAttribute("name", name))
        For Each field As Reflection.FieldInfo In GetType(T).GetFields()
            el.Add(New XAttribute(field.Name, If(field.GetValue(options), "")))
        Next
        Return el
    End Function

    ''' <summary>
    ''' Loads the settings file in LocalUserAppDataPath (plain defaults where it is missing), then
    ''' the links, the thesauri and the current thesaurus, and shows the settings in the main window.
    ''' </summary>
    Public Sub LoadGlobalSettings(ByVal status As ToolStripStatusLabel)
        status.Text = "Loading settings..."
        Application.DoEvents()
        Dim doc As XElement
        If IO.File.Exists(SettingsFile()) Then
            doc = XElement.Load(SettingsFile())
        Else
            doc = New XElement("settings")
        End If

        g_uniqATD = "renrimex-" & g_uniq

        g_settings = New Hashtable
        g_settings("syns_db_date") = ReadSetting(doc, "syns_db_date", "")
        g_settings("mismatch_color") = ReadColor(doc, "mismatch_color", Color.Yellow)
        g_settings("first_term_color") = ReadColor(doc, "first_term_color", Color.Gray)
        g_settings("tag_color") = ReadColor(doc, "tag_color", Color.Teal)
        g_settings("replace_color") = ReadColor(doc, "replace_color", Color.Gray)
        g_settings("color_first_term") = CBool(ReadSetting(doc, "color_first_term", "False"))
        g_settings("dont_identify_synonyms") = CBool(ReadSetting(doc, "dont_identify_synonyms", "False"))
        g_settings("spin_groups") = CBool(ReadSetting(doc, "spin_groups", "True"))
        g_settings("language") = ReadSetting(doc, "language", "English")
        g_settings("copyscape_username") = ReadSetting(doc, "copyscape_username", "")
        g_settings("copyscape_apikey") = ReadSetting(doc, "copyscape_apikey", "")
        g_settings("article_font") = ReadSetting(doc, "article_font", "Segoe UI")
        g_settings("article_font_size") = ReadSetting(doc, "article_font_size", "11")

        Dim defaults As Color() = {Color.Black, Color.Blue, Color.Green, Color.Orange, Color.Red, Color.Purple, Color.Brown, Color.DarkCyan}
        g_lvlColors = New Color(defaults.Length - 1) {}
        For i As Integer = 0 To defaults.Length - 1
            g_lvlColors(i) = ReadColor(doc, "level_color" & i, defaults(i))
        Next

        g_protected = New Hashtable
        For Each el As XElement In doc.Elements("protected")
            g_protected(el.@category) = New ArrayList(el.Elements("term").Select(Function(x) x.Value).ToList)
        Next
        If g_protected.Count = 0 Then g_protected("Default") = New ArrayList
        g_projectedCategory = ReadSetting(doc, "protected_category", "")
        If Not g_protected.ContainsKey(g_projectedCategory) Then g_projectedCategory = g_protected.Keys.Cast(Of String).First

        g_favorites = New Hashtable
        For Each el As XElement In doc.Elements("favorites")
            Dim category As New Hashtable
            For Each fav As XElement In el.Elements("favorite")
                category(fav.Value.Split("|"c)(0).ToLower) = fav.Value
            Next
            g_favorites(el.@category) = category
        Next

        g_removedSynonyms = New Hashtable
        For Each el As XElement In doc.Elements("removed")
            g_removedSynonyms(el.@root) = el.Value
        Next

        g_recent_documents = New ArrayList(doc.Elements("recent").Select(Function(x) x.Value).ToList)

        g_last_options_autoSelectSynonyms = ReadOptions(doc, "autoSelectSynonyms", New AutoSelectSynonyms.AutoSelectOptions With {.Quality = "Good", .ReplaceType = "Words", .MaxSyns = 3, .Frequency = 1})
        g_last_options_replaceEveryonesFavorites = ReadOptions(doc, "replaceEveryonesFavorites", New ReplaceEveryonesFavorites.EveryonesFavoritesOptions With {.StartLevel = "All", .EndLevel = "All", .MaxSyns = 3})
        g_last_options_replaceFavorites = ReadOptions(doc, "replaceFavorites", New FavoritesCategory.FavoritesOptions)

        g_currentThesaurus = ReadSetting(doc, "current_thesaurus", "TBS Standard English (default)")

        LoadLinks()

        status.Text = "Loading thesaurus..."
        Application.DoEvents()
        LoadThesauri()
        If CurrentThesaurusInfo()(2) = "-1" Then
            LoadThesaurus(g_currentThesaurus)
        Else
            g_currentThesaurus = CurrentThesaurusInfo()(1)
            ParseSynsFile()
        End If

        ' The main window shows the loaded settings.
        MainForm.lblCurrentThesaurus.Text = g_currentThesaurus
        MainForm.txtColor1.ForeColor = g_lvlColors(1)
        MainForm.txtColor2.ForeColor = g_lvlColors(2)
        MainForm.txtColor3.ForeColor = g_lvlColors(3)
        MainForm.txtColor4.ForeColor = g_lvlColors(4)
        MainForm.txtColorWordReplace.ForeColor = g_settings("replace_color")
        MainForm.chkDontIdentifySynonyms.Checked = g_settings("dont_identify_synonyms")
        MainForm.chkSpinGroups.Checked = g_settings("spin_groups")
        MainForm.txtCopyscapeUsername.Text = g_settings("copyscape_username")
        MainForm.txtCopyscapeAPIKey.Text = g_settings("copyscape_apikey")
        MainForm.SetRecentDocuments()

        m_settingsLoaded = True
        status.Text = "Settings loaded."
    End Sub

    ''' <summary>
    ''' Takes the settings shown in the main window into g_settings and g_lvlColors, and writes
    ''' every setting to the settings file.
    ''' </summary>
    Public Sub SaveSettings()
        If Not m_settingsLoaded Then Exit Sub

        g_lvlColors(1) = Color.FromArgb(MainForm.txtColor1.ForeColor.ToArgb)
        g_lvlColors(2) = Color.FromArgb(MainForm.txtColor2.ForeColor.ToArgb)
        g_lvlColors(3) = Color.FromArgb(MainForm.txtColor3.ForeColor.ToArgb)
        g_lvlColors(4) = Color.FromArgb(MainForm.txtColor4.ForeColor.ToArgb)
        g_settings("replace_color") = Color.FromArgb(MainForm.txtColorWordReplace.ForeColor.ToArgb)
        g_settings("dont_identify_synonyms") = MainForm.chkDontIdentifySynonyms.Checked
        g_settings("spin_groups") = MainForm.chkSpinGroups.Checked
        g_settings("copyscape_username") = MainForm.txtCopyscapeUsername.Text
        g_settings("copyscape_apikey") = MainForm.txtCopyscapeAPIKey.Text
        g_settings("article_font") = MainForm.cboArticleFont.Text
        g_settings("article_font_size") = MainForm.cboArticleFontSize.Text

        Dim doc As New XElement("settings")
        For Each key As String In g_settings.Keys
            Dim value As Object = g_settings(key)
            If TypeOf value Is Color Then value = CType(value, Color).ToArgb
            doc.Add(New XElement("setting", New XAttribute("key", key), New XAttribute("value", value.ToString)))
        Next
        For i As Integer = 0 To g_lvlColors.Length - 1
            doc.Add(New XElement("setting", New XAttribute("key", "level_color" & i), New XAttribute("value", g_lvlColors(i).ToArgb)))
        Next
        doc.Add(New XElement("setting", New XAttribute("key", "protected_category"), New XAttribute("value", g_projectedCategory)))
        doc.Add(New XElement("setting", New XAttribute("key", "current_thesaurus"), New XAttribute("value", g_currentThesaurus)))
        For Each category As String In g_protected.Keys
            doc.Add(New XElement("protected", New XAttribute("category", category), CType(g_protected(category), ArrayList).Cast(Of String).Select(Function(x) New XElement("term", x))))
        Next
        For Each category As String In g_favorites.Keys
            doc.Add(New XElement("favorites", New XAttribute("category", category), CType(g_favorites(category), Hashtable).Values.Cast(Of String).Select(Function(x) New XElement("favorite", x))))
        Next
        For Each root As String In g_removedSynonyms.Keys
            doc.Add(New XElement("removed", New XAttribute("root", root), g_removedSynonyms(root)))
        Next
        For Each recent As String In g_recent_documents
            If recent <> "" Then doc.Add(New XElement("recent", recent))
        Next
        doc.Add(WriteOptions("autoSelectSynonyms", g_last_options_autoSelectSynonyms))
        doc.Add(WriteOptions("replaceEveryonesFavorites", g_last_options_replaceEveryonesFavorites))
        doc.Add(WriteOptions("replaceFavorites", g_last_options_replaceFavorites))
        doc.Save(SettingsFile())
    End Sub

    ''' <summary>
    ''' The document of the selected article tab; isNull is True when there is none.
    ''' </summary>
    Public Function CurrentOpenSpinDocument() As OpenSpinDocument
        Dim index As Integer = CurrentOpenSpinDocumentIndex()
        If index = -1 Then Return New OpenSpinDocument With {.isNull = True}
        Dim osd As OpenSpinDocument = g_spinDocuments(index)
        g_currentSpinDocument = osd.spinTab.spinDoc
        Return osd
    End Function

    ''' <summary>
    ''' Makes the document, its tabs and its tab page, and loads the file when one is named. The
    ''' page is not yet added to the article tabs.
    ''' </summary>
    Public Function CreateNewOpenSpinDocument(ByVal fileName As String, ByVal blank As Boolean, ByVal renamed As Boolean, ByVal noProcess As Boolean) As OpenSpinDocument
        Dim osd As New OpenSpinDocument
        osd.guid = System.Guid.NewGuid.ToString
        osd.fileName = fileName
        osd.blank = blank
        osd.renamed = renamed
        osd.spinTab = New SpinDocumentTab
        osd.spinTab.spinDoc.OpenSpinDocument = osd
        osd.tabPage = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        osd.tabPage.Name = osd.guid
        If fileName = "" Then
            osd.tabPage.Text = "New Document"
        Else
            osd.tabPage.Text = fileName.Substring(fileName.LastIndexOf("\") + 1)
        End If
        ' The page holds the document's own sub-tabs, so the editor is three parents below it.
        osd.tabPage.Controls.Add(osd.spinTab.SpinDocumentTabPage)
        AddHandler osd.tabPage.Closing, AddressOf MainForm.OpenSpinDocument_Closing
        osd.spinTab.spinDoc.artf.Font = New Font(MainForm.cboArticleFont.Text, CSng(MainForm.cboArticleFontSize.Text))
        If fileName <> "" Then osd.spinTab.spinDoc.LoadDocument(fileName, noProcess)
        Return osd
    End Function

    ''' <summary>
    ''' Opens the file ("" for a new empty document) in a new article tab and selects it.
    ''' </summary>
    Public Sub OpenFileInNewTab(ByVal fileName As String, ByVal blank As Boolean, ByVal renamed As Boolean)
        Dim osd As OpenSpinDocument = CreateNewOpenSpinDocument(fileName, blank, renamed, False)
        g_spinDocuments.Add(osd)
        MainForm.tabArticles.TabPages.Add(osd.tabPage)
        MainForm.tabArticles.SelectedTab = osd.tabPage
        osd.spinTab.spinDoc.UpdateSpinStats(True)
        MainForm.ActiveControl = osd.spinTab.spinDoc.artf
        If fileName <> "" Then AddRecentFile(fileName)
    End Sub

    Public Function CurrentThesaurusInfo() As String()
        Return GetThesaurusInfo(g_currentThesaurus)
    End Function

    ''' <summary>
    ''' The fields of the g_thesauri entry with this description; the default entry when none has it.
    ''' </summary>
    Public Function GetThesaurusInfo(ByVal description As String) As String()
        For Each entry As String In g_thesauri
            Dim fields As String() = entry.Split("|"c)
            If fields.Length > 5 AndAlso fields(1) = description Then Return fields
        Next
        Return CStr(g_thesauri(0)).Split("|"c)
    End Function

    ''' <summary>
    ''' Reads the synonyms database tbssf.dat ("term|syn1|syn2" lines) into g_synonyms, leaving out
    ''' the synonyms in g_removedSynonyms.
    ''' </summary>
    Public Sub ParseSynsFile()
        Dim synonyms As New Hashtable
        Dim dbFile As String = Application.LocalUserAppDataPath & "\tbssf.dat"
        If IO.File.Exists(dbFile) Then
            For Each line As String In IO.File.ReadAllLines(dbFile, System.Text.Encoding.UTF8)
                Dim terms As String() = line.Split("|"c)
                If terms.Length < 2 OrElse terms(0).Trim = "" Then Continue For
                Dim root As String = terms(0).ToLower
                Dim removed As String() = If(g_removedSynonyms.ContainsKey(root), CStr(g_removedSynonyms(root)).Split("|"c), New String() {})
                Dim kept As New List(Of String)
                kept.Add(terms(0))
                For i As Integer = 1 To terms.Length - 1
                    If terms(i).Length > 0 AndAlso Not removed.Contains(terms(i).ToLower) Then kept.Add(terms(i))
                Next
                If kept.Count > 1 Then synonyms(root) = String.Join("|", kept)
            Next
        End If
        g_synonyms = synonyms
    End Sub

    ''' <summary>
    ''' Reads the hyperlink rules that URLManager writes to tbslinkdata.dat into g_links.
    ''' </summary>
    Public Sub LoadLinks()
        g_links = New ArrayList
        Dim linkFile As String = Application.LocalUserAppDataPath & "\tbslinkdata.dat"
        If Not IO.File.Exists(linkFile) Then Exit Sub
        For Each record As String In IO.File.ReadAllText(linkFile).Split(vbLf)
            Dim fields As String() = record.Split(Chr(1))
            If fields.Length < 4 Then Continue For
            Dim link As Hyperlink
            link.category = fields(0)
            link.keywords = fields(1)
            link.replaceKeywords = fields(2)
            link.replaceHyperlinks = fields(3)
            g_links.Add(link)
        Next
    End Sub

    Public Function IdentifySynonymsLocal(ByVal txt As String) As String
        Return txt
    End Function

    Public Function Proper(ByVal txt As String, ByVal b As Boolean) As String
        Throw New NotImplementedException()
    End Function

    Public Function IsNestedSpin(ByVal txt As String) As Boolean
        Throw New NotImplementedException()
    End Function

    Public Sub ShowSynonyms(ByVal doc As SpinDocument)
    End Sub

    Public Sub ShowSentences(ByVal doc As SpinDocument)
    End Sub

    Public Sub ShowParagraphs(ByVal doc As SpinDocument)
    End Sub

    Public Sub ShowEasySpin(ByVal doc As SpinDocument)
    End Sub

    Public Sub ShowNestedSpin(ByVal doc As SpinDocument)
    End Sub

    Public Sub ShowCurrentSentence(ByVal doc As SpinDocument)
    End Sub

    Public Sub ShowCurrentSelection(ByVal doc As SpinDocument)
    End Sub

    Public Sub SetCurrentSentenceHeight()
    End Sub

#End Region

#Region "Documents"

    ''' <summary>
    ''' Restores what the auto-save left from the last run: autosave-project.tbs as the project, then
    ''' each autosave-&lt;guid&gt;.txt as an unsaved document in a tab of its own (it keeps its guid,
    ''' so its file goes when it is saved or discarded). True when anything was restored.
    ''' </summary>
    Public Function AutoSaveCheck() As Boolean
        Dim restored As Boolean = False
        Dim folder As String = Application.LocalUserAppDataPath
        If IO.File.Exists(folder & "\autosave-project.tbs") Then
            ProjectLoad(folder & "\autosave-project.tbs", True)
            restored = True
        End If
        For Each autoSaved As String In IO.Directory.GetFiles(folder, "autosave-*.txt")
            Dim osd As OpenSpinDocument = CreateNewOpenSpinDocument(autoSaved, False, False, False)
            osd.guid = IO.Path.GetFileNameWithoutExtension(autoSaved).Substring("autosave-".Length)
            osd.tabPage.Name = osd.guid
            osd.fileName = ""
            osd.tabPage.Text = "New Document"
            g_spinDocuments.Add(osd)
            MainForm.tabArticles.TabPages.Add(osd.tabPage)
            MainForm.tabArticles.SelectedTab = osd.tabPage
            osd.spinTab.spinDoc.MarkAsUnsaved(True)
            restored = True
        Next
        Return restored
    End Function

    ''' <summary>
    ''' Writes the document's spin text to its file (UTF-8), marks it saved, drops its auto-saved
    ''' copy and puts the file first in the recent files.
    ''' </summary>
    Public Sub SaveArticleToFile(ByVal osd As OpenSpinDocument)
        IO.File.WriteAllText(osd.fileName, osd.spinTab.spinDoc.artf.Text)
        osd.spinTab.spinDoc.LastSavedRTF = osd.spinTab.spinDoc.artf.Rtf
        If Not osd.projectNode Is Nothing Then osd.projectNode.TextColor = Color.Black
        If IO.File.Exists(Application.LocalUserAppDataPath & "\autosave-" & osd.guid & ".txt") Then
            IO.File.Delete(Application.LocalUserAppDataPath & "\autosave-" & osd.guid & ".txt")
        End If
        AddRecentFile(osd.fileName)
    End Sub

    ''' <summary>
    ''' Puts the path first in g_recent_documents (once), keeps as many as the six recent-file
    ''' buttons show, saves the list and shows it.
    ''' </summary>
    Public Sub AddRecentFile(ByVal path As String)
        g_recent_documents.Remove(path)
        g_recent_documents.Insert(0, path)
        While g_recent_documents.Count > 6
            g_recent_documents.RemoveAt(g_recent_documents.Count - 1)
        End While
        MainForm.SetRecentDocuments()
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Deletes every auto-saved document and project.
    ''' </summary>
    Public Sub ClearAutoSaveFiles()
        For Each autoSaved As String In IO.Directory.GetFiles(Application.LocalUserAppDataPath, "autosave-*")
            IO.File.Delete(autoSaved)
        Next
    End Sub

    Public Function CurrentOpenSpinDocumentIndex() As Integer
        For i As Integer = 0 To g_spinDocuments.Count - 1
            If CType(g_spinDocuments(i), OpenSpinDocument).tabPage Is MainForm.tabArticles.SelectedTab Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Copies the selection of the current article, or the whole article when nothing is
    ''' selected, as the article's own menu does.
    ''' </summary>
    Public Sub DoClipboardCopy()
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()
        If osd.isNull OrElse osd.spinTab.spinDoc.artf.Text.Length = 0 Then Exit Sub
        If osd.spinTab.spinDoc.artf.SelectionLength = 0 Then
            Clipboard.SetText(osd.spinTab.spinDoc.artf.Text)
        Else
            Clipboard.SetText(osd.spinTab.spinDoc.artf.SelectedText)
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected word, sentence or paragraph of the current article to the clipboard.
    ''' </summary>
    Public Sub DoClipboardCut()
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()
        If osd.isNull OrElse osd.spinTab.spinDoc.artf.SelectionLength = 0 Then Exit Sub
        Clipboard.SetText(osd.spinTab.spinDoc.artf.SelectedText)
        osd.spinTab.spinDoc.artf.SelectedText = ""
    End Sub

    ''' <summary>
    ''' Pastes into the current article as Ctrl+V does.
    ''' </summary>
    Public Sub DoClipboardPaste()
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()
        If osd.isNull OrElse Not Clipboard.ContainsText Then Exit Sub
        osd.spinTab.spinDoc.ClipboardPaste()
        ShowCurrentSentence(osd.spinTab.spinDoc)
    End Sub

    ''' <summary>
    ''' Sends the document's spin text to the feedback service (action app_post_article).
    ''' </summary>
    Public Sub PostToServer(ByVal osd As OpenSpinDocument)
        EasyHttp.Send("http://feedback.example/", "uniq=" & g_uniq & "&action=app_post_article&article=" & System.Web.HttpUtility.UrlEncode(osd.spinTab.spinDoc.artf.Text), EasyHttp.HTTPMethod.HTTP_POST, "")
    End Sub

    ''' <summary>
    ''' Sends the spin options the user removed from the document (action app_negative_votes), one
    ''' "first term|removed|removed" line each; nothing when none were removed.
    ''' </summary>
    Public Sub PostNegativeVotesToServer(ByVal osd As OpenSpinDocument)
        Dim votes As Hashtable = osd.spinTab.spinDoc.NegativeVotes
        If votes.Count = 0 Then Exit Sub
        Dim lines As New List(Of String)
        For Each term As String In votes.Keys
            lines.Add(term & CStr(votes(term)).TrimEnd("|"c))
        Next
        EasyHttp.Send("http://feedback.example/", "uniq=" & g_uniq & "&action=app_negative_votes&votes=" & System.Web.HttpUtility.UrlEncode(String.Join(vbLf, lines)), EasyHttp.HTTPMethod.HTTP_POST, "")
    End Sub

#End Region

#Region "Project"

    ''' <summary>
    ''' The plain-text (*.txt) files of the folder, by name.
    ''' </summary>
    Public Function GetTextFiles(ByVal folder As String) As IO.FileInfo()
        Dim files As IO.FileInfo() = New IO.DirectoryInfo(folder).GetFiles("*.txt")
        Array.Sort(files, Function(a, b) String.Compare(a.Name, b.Name))
        Return files
    End Function

    ''' <summary>
    ''' The selected folder of the project tree, the folder of the selected article, or the root
    ''' when nothing is selected; Nothing when no project is open.
    ''' </summary>
    Public Function CurrentProjectFolderNode() As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        If g_projectRoot Is Nothing Then Return Nothing
        Dim node As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = MainForm.tvwProject.SelectedNode
        If node Is Nothing Then Return g_projectRoot
        If TypeOf node.Tag Is OpenSpinDocument Then Return node.Parent
        Return node
    End Function

    ''' <summary>
    ''' Adds a node for the document to the folder, titled from its first line unspun, as the
    ''' import commands do.
    ''' </summary>
    Public Function ProjectAddOpenSpinDocument(ByVal osd As OpenSpinDocument, ByVal folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv) As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        Dim node As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        node.LeftImageIndices = {1}
        If osd.spinTab.spinDoc.artf.Text.Length > 0 Then
            node.Text = Unspin(osd.spinTab.spinDoc.artf.Lines(0), 0)
        Else
            node.Text = "New Document"
        End If
        osd.projectNode = node
        node.Tag = osd
        folder.Nodes.Add(node)
        ProjectMarkUnsaved()
        Return node
    End Function

    ''' <summary>
    ''' Opens a .tbs project: an XML file whose root element "project" and its "folder" elements
    ''' (attribute name) hold "article" elements (attributes file and title, the spin text as
    ''' content). The articles open in tabs only when clicked. An auto-saved project is opened as
    ''' an unsaved project with no file.
    ''' </summary>
    Public Sub ProjectLoad(ByVal path As String, ByVal isAutoSave As Boolean)
        Dim doc As XElement = XElement.Load(path)
        CreateProject()
        g_projectRoot.Text = doc.@name
        ProjectLoadFolder(doc, g_projectRoot)
        g_projectRoot.ExpandAll()
        If isAutoSave Then
            g_projectFilename = ""
            g_projectSaved = False
        Else
            g_projectFilename = path
            g_projectSaved = True
        End If
    End Sub

    Private Sub ProjectLoadFolder(ByVal folderElement As XElement, ByVal folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv)
        For Each el As XElement In folderElement.Elements
            If el.Name = "folder" Then
                Dim node As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv
                node.Text = el.@name
                node.Tag = node.Text
                node.LeftImageIndices = {0}
                folder.Nodes.Add(node)
                ProjectLoadFolder(el, node)
            Else
                Dim osd As OpenSpinDocument = CreateNewOpenSpinDocument("", False, False, True)
                osd.fileName = el.@file
                If osd.fileName <> "" Then osd.tabPage.Text = osd.fileName.Substring(osd.fileName.LastIndexOf("\") + 1)
                osd.title = el.@title
                ' Put in uncoded, as an imported file is; tvwProject_Click codes it when opened.
                osd.spinTab.spinDoc.IgnoreChanges = True
                osd.spinTab.spinDoc.artf.Text = el.Value
                osd.spinTab.spinDoc.IgnoreChanges = False
                osd.spinTab.spinDoc.Unprocessed = True
                ProjectAddOpenSpinDocument(osd, folder).Text = osd.title
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes a new, unsaved project (root Tag "ROOT") in tvwProject, holding the open documents.
    ''' </summary>
    Public Sub CreateProject()
        g_projectRoot = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        g_projectRoot.Text = "New Project"
        g_projectRoot.Tag = "ROOT"
        g_projectRoot.LeftImageIndices = {0}
        MainForm.tvwProject.Nodes.Add(g_projectRoot)
        g_projectFilename = ""
        For Each osd As OpenSpinDocument In g_spinDocuments
            ProjectAddOpenSpinDocument(osd, g_projectRoot)
        Next
        MainForm.tvwProject.SelectedNode = g_projectRoot
        g_projectSaved = False
    End Sub

    ''' <summary>
    ''' Writes the project tree to a .tbs file (format at ProjectLoad). A saved project is not
    ''' auto-saved; a real save marks it saved, drops its auto-saved copy and puts it first in the
    ''' recent files.
    ''' </summary>
    Public Sub SaveProjectToFile(ByVal path As String, ByVal isAutoSave As Boolean)
        If g_projectRoot Is Nothing OrElse (isAutoSave AndAlso g_projectSaved) Then Exit Sub
        Dim doc As XElement = ProjectFolderToXml(g_projectRoot)
        doc.Name = "project"
        doc.Save(path)
        If Not isAutoSave Then
            g_projectSaved = True
            If IO.File.Exists(Application.LocalUserAppDataPath & "\autosave-project.tbs") Then
                IO.File.Delete(Application.LocalUserAppDataPath & "\autosave-project.tbs")
            End If
            AddRecentFile(path)
        End If
    End Sub

    Private Function ProjectFolderToXml(ByVal folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv) As XElement
        Dim el As New XElement("folder", New XAttribute("name", folder.Text))
        For Each node As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In folder.Nodes
            If TypeOf node.Tag Is OpenSpinDocument Then
                Dim osd As OpenSpinDocument = node.Tag
                el.Add(New XElement("article", New XAttribute("file", If(osd.fileName, "")), New XAttribute("title", node.Text), osd.spinTab.spinDoc.artf.Text))
            Else
                el.Add(ProjectFolderToXml(node))
            End If
        Next
        Return el
    End Function

    ''' <summary>
    ''' Runs before the timer writes autosave-project.tbs; the status bar tells of it while the
    ''' project holds unsaved changes (a saved project is not auto-saved).
    ''' </summary>
    Public Sub AutoSaveProject(ByVal root As Syncfusion.Windows.Forms.Tools.TreeNodeAdv)
        If Not root Is Nothing AndAlso Not g_projectSaved Then MainForm.status.Text = "Auto-Saved."
    End Sub

    Public Sub ProjectMarkUnsaved()
        If Not g_projectRoot Is Nothing Then g_projectSaved = False
    End Sub

    ''' <summary>
    ''' Settles the open work before it is cleared, with the prompts of the exit: changed documents,
    ''' then an unsaved project. False when the user cancels a prompt or a save dialog.
    ''' </summary>
    Public Function SaveDocsAndProject() As Boolean
        Dim result As DialogResult
        Dim hasChanges As Boolean = False
        For Each osd As OpenSpinDocument In g_spinDocuments
            If osd.spinTab.spinDoc.HasChanges Then
                hasChanges = True
                Exit For
            End If
        Next

        If hasChanges Then
            result = MessageBox.Show("There are open documents with unsaved changes.  Would you like to save these documents first?", "Unsaved Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.Cancel Then Return False
            If result = DialogResult.Yes Then
                For Each osd As OpenSpinDocument In g_spinDocuments.ToArray
                    If osd.spinTab.spinDoc.HasChanges Then
                        MainForm.SaveDocument(osd)
                        If osd.spinTab.spinDoc.HasChanges Then Return False
                    End If
                Next
            Else
                ClearAutoSaveFiles()
            End If
        End If

        If Not g_projectRoot Is Nothing AndAlso Not g_projectSaved Then
            result = MessageBox.Show("The current project has not been saved.  Would you like to save it first?", "Unsaved Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.Cancel Then Return False
            If result = DialogResult.Yes Then
                MainForm.SaveCurrentProject()
                If Not g_projectSaved Then Return False
            Else
                ClearAutoSaveFiles()
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Closes every document tab without prompts and closes the project.
    ''' </summary>
    Public Sub ClearDocsAndProject()
        For Each osd As OpenSpinDocument In g_spinDocuments.ToArray
            g_spinDocuments.Remove(osd)
            osd.tabPage.Close()
        Next
        g_currentSpinDocument = Nothing
        If Not g_projectRoot Is Nothing Then MainForm.tvwProject.Nodes.Remove(g_projectRoot)
        g_projectRoot = Nothing
        g_projectFilename = ""
        g_projectSaved = True
    End Sub

    ''' <summary>
    ''' The index in g_spinDocuments of the document with this guid; -1 when it has no open tab.
    ''' </summary>
    Public Function FindOSDGuid(ByVal guid As String) As Integer
        For i As Integer = 0 To g_spinDocuments.Count - 1
            If CType(g_spinDocuments(i), OpenSpinDocument).guid = guid Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The text with every spin, nested ones too, replaced by its option idx (0 is the first; the
    ''' last option when there are fewer): Unspin("{Big|Large} {dog|hound}", 0) is "Big dog". An
    ''' unclosed spin is left as it is.
    ''' </summary>
    Public Function Unspin(ByVal txt As String, ByVal idx As Integer) As String
        Dim result As New System.Text.StringBuilder
        Dim i As Integer = 0
        While i < txt.Length
            If txt(i) <> "{"c Then
                result.Append(txt(i))
                i += 1
                Continue While
            End If
            Dim options As New List(Of String)
            Dim depth As Integer = 1
            Dim start As Integer = i + 1
            Dim j As Integer = i + 1
            While j < txt.Length AndAlso depth > 0
                If txt(j) = "{"c Then
                    depth += 1
                ElseIf txt(j) = "}"c Then
                    depth -= 1
                    If depth = 0 Then options.Add(txt.Substring(start, j - start))
                ElseIf txt(j) = "|"c AndAlso depth = 1 Then
                    options.Add(txt.Substring(start, j - start))
                    start = j + 1
                End If
                j += 1
            End While
            If depth > 0 Then
                result.Append(txt.Substring(i))
                Exit While
            End If
            result.Append(Unspin(options(Math.Min(idx, options.Count - 1)), idx))
            i = j
        End While
        Return result.ToString
    End Function

#End Region

#Region "Spinning"

    Public Sub SynonymMetrics(ByVal index As Integer)
        Throw New NotImplementedException()
    End Sub

#End Region

#Region "AutoTools"

    Public Sub AutoRewrite(ByVal osd As OpenSpinDocument)
        Throw New NotImplementedException()
    End Sub

    Public Sub DoAutoSelectSynonyms(ByVal osd As OpenSpinDocument, ByVal options As AutoSelectSynonyms.AutoSelectOptions, ByVal b As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Sub RemoveOriginalWord(ByVal doc As SpinDocument)
        Throw New NotImplementedException()
    End Sub

    Public Sub DoRewriteSentences(ByVal osd As OpenSpinDocument)
        Throw New NotImplementedException()
    End Sub

    Public Sub DoReplaceFavorites(ByVal osd As OpenSpinDocument, ByVal options As FavoritesCategory.FavoritesOptions, ByVal b As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Sub DoReplaceAllFavorites(ByVal osd As OpenSpinDocument, ByVal options As ReplaceEveryonesFavorites.EveryonesFavoritesOptions, ByVal b As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Sub ProjectAutoRewrite(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection)
        Throw New NotImplementedException()
    End Sub

    Public Sub ProjectIdentifySynonyms(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection)
        Throw New NotImplementedException()
    End Sub

    Public Sub ProjectRemoveOriginalWord(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection)
        Throw New NotImplementedException()
    End Sub

    Public Sub ProjectCheckSpelling(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection)
        Throw New NotImplementedException()
    End Sub

    Public Sub ProjectAutoSelectSynonyms(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection, ByVal options As AutoSelectSynonyms.AutoSelectOptions)
        Throw New NotImplementedException()
    End Sub

    Public Sub ProjectReplaceFavorites(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection, ByVal options As FavoritesCategory.FavoritesOptions)
        Throw New NotImplementedException()
    End Sub

    Public Sub ProjectReplaceEveryonesFavorites(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection, ByVal options As ReplaceEveryonesFavorites.EveryonesFavoritesOptions)
        Throw New NotImplementedException()
    End Sub

    Public Sub BulkAutoSelectSynonyms(ByVal folder As String, ByVal options As AutoSelectSynonyms.AutoSelectOptions)
        Throw New NotImplementedException()
    End Sub

    Public Sub BulkReplaceFavorites(ByVal folder As String, ByVal options As FavoritesCategory.FavoritesOptions)
        Throw New NotImplementedException()
    End Sub

    Public Sub BulkReplaceEveryonesFavorites(ByVal folder As String, ByVal options As ReplaceEveryonesFavorites.EveryonesFavoritesOptions)
        Throw New NotImplementedException()
    End Sub

    Public Sub BulkAutoRewrite(ByVal folder As String)
        Throw New NotImplementedException()
    End Sub

    Public Sub GenerateSpunArticles(ByVal folder As String, ByVal copies As Integer)
        Throw New NotImplementedException()
    End Sub

#End Region

#Region "Protect"

    Public Function markProtectedTerms(ByVal txt As String) As String
        Return txt
    End Function

#End Region

#Region "Thesaurus"

    ''' <summary>
    ''' Fills g_thesauri: the default thesaurus first.
    ''' </summary>
    Public Sub LoadThesauri()
        g_thesauri = New ArrayList
        g_thesauri.Add("tbsdefault|TBS Standard English (default)|1|0|0|" & g_settings("syns_db_date"))
    End Sub

    Public Sub LoadThesaurus(ByVal description As String)
        Throw New NotImplementedException()
    End Sub

    Public Sub UpdateThesaurus(ByVal info As String(), ByVal progress As ToolStripProgressBar)
        Throw New NotImplementedException()
    End Sub

    Public Function ParseCustomThesaurus(ByVal text As String) As Hashtable
        Throw New NotImplementedException()
    End Function

    Public Sub RebuildCustomThesaurus(ByVal info As String())
        Throw New NotImplementedException()
    End Sub

    Public Sub PostRemovedSynsToServer()
        Throw New NotImplementedException()
    End Sub

#End Region

#Region "Publish"

    Public Function GetURLDataBin(ByVal a1 As Object, ByVal url As String, ByVal postData As String, Optional ByVal userName As String = "", Optional ByVal password As String = "") As Byte()
        Throw New NotImplementedException()
    End Function

    Public Sub PleaseLogin()
        Throw New NotImplementedException()
    End Sub

#End Region

End Module
