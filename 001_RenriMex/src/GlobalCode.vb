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

    Public Function AutoSaveCheck() As Boolean
        Return False
    End Function

    Public Sub SaveArticleToFile(ByVal osd As OpenSpinDocument)
        Throw New NotImplementedException()
    End Sub

    Public Sub AddRecentFile(ByVal path As String)
        Throw New NotImplementedException()
    End Sub

    Public Sub ClearAutoSaveFiles()
        Throw New NotImplementedException()
    End Sub

    Public Function CurrentOpenSpinDocumentIndex() As Integer
        For i As Integer = 0 To g_spinDocuments.Count - 1
            If CType(g_spinDocuments(i), OpenSpinDocument).tabPage Is MainForm.tabArticles.SelectedTab Then Return i
        Next
        Return -1
    End Function

    Public Sub DoClipboardCopy()
        Throw New NotImplementedException()
    End Sub

    Public Sub DoClipboardCut()
        Throw New NotImplementedException()
    End Sub

    Public Sub DoClipboardPaste()
        Throw New NotImplementedException()
    End Sub

    Public Sub PostToServer(ByVal osd As OpenSpinDocument)
        Throw New NotImplementedException()
    End Sub

    Public Sub PostNegativeVotesToServer(ByVal osd As OpenSpinDocument)
        Throw New NotImplementedException()
    End Sub

#End Region

#Region "Project"

    Public Function GetTextFiles(ByVal folder As String) As IO.FileInfo()
        Throw New NotImplementedException()
    End Function

    Public Function CurrentProjectFolderNode() As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        Throw New NotImplementedException()
    End Function

    Public Function ProjectAddOpenSpinDocument(ByVal osd As OpenSpinDocument, ByVal folder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv) As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        Throw New NotImplementedException()
    End Function

    Public Sub ProjectLoad(ByVal path As String, ByVal isAutoSave As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Sub CreateProject()
        Throw New NotImplementedException()
    End Sub

    Public Sub SaveProjectToFile(ByVal path As String, ByVal isAutoSave As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Sub AutoSaveProject(ByVal root As Syncfusion.Windows.Forms.Tools.TreeNodeAdv)
        Throw New NotImplementedException()
    End Sub

    Public Sub ProjectMarkUnsaved()
        Throw New NotImplementedException()
    End Sub

    Public Function SaveDocsAndProject() As Boolean
        Throw New NotImplementedException()
    End Function

    Public Sub ClearDocsAndProject()
        Throw New NotImplementedException()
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

    Public Function Unspin(ByVal txt As String, ByVal idx As Integer) As String
        Throw New NotImplementedException()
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

    ''' <summary>
    ''' POSTs the form-urlencoded data to the url and returns the reply's bytes, or Nothing when the
    ''' request fails. The credentials are sent only when a user name is given; a1 is not used (its
    ''' callers pass Nothing).
    ''' </summary>
    Public Function GetURLDataBin(ByVal a1 As Object, ByVal url As String, ByVal postData As String, Optional ByVal userName As String = "", Optional ByVal password As String = "") As Byte()
        Dim resp As Net.HttpWebResponse = Nothing
        Try
            Dim req As Net.HttpWebRequest = CType(Net.WebRequest.Create(url), Net.HttpWebRequest)
            Dim data As Byte() = New Text.UTF8Encoding(False).GetBytes(postData)
            req.Method = "POST"
            req.ContentType = "application/x-www-form-urlencoded"
            req.ContentLength = data.Length
            If userName.Length > 0 Then
                req.Credentials = New Net.NetworkCredential(userName, password)
            End If
            Using s As IO.Stream = req.GetRequestStream()
                s.Write(data, 0, data.Length)
            End Using

            resp = CType(req.GetResponse(), Net.HttpWebResponse)
            Using s As IO.Stream = resp.GetResponseStream(), ms As New IO.MemoryStream()
                s.CopyTo(ms)
                Return ms.ToArray()
            End Using
        Catch ex As Exception
            Return Nothing
        Finally
            If resp IsNot Nothing Then resp.Close()
        End Try
    End Function

    ''' <summary>
    ''' Tells the user that the service no longer takes the login (it answered -1).
    ''' </summary>
    Public Sub PleaseLogin()
        MessageBox.Show("Your login is no longer valid.  Please close RenriMex and start it again to log in.", "Please Login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

#End Region

End Module
