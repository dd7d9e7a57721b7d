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

    Private m_rewriteRandom As New Random

    ''' <summary>
    ''' Replaces each word or phrase that auto-select would spin (with the last auto-select options)
    ''' by one of its synonyms, picked at random: in the selection when there is one, otherwise in
    ''' the whole article.
    ''' </summary>
    Public Sub AutoRewrite(ByVal osd As OpenSpinDocument)
        Dim doc As SpinDocument = osd.spinTab.spinDoc
        Dim selected As Boolean = doc.artf.SelectionLength > 0
        Dim txt As String = markProtectedTerms(If(selected, doc.artf.SelectedText, doc.artf.Text))
        txt = doc.ReplaceAllFast(SynonymsToSelect(txt, g_last_options_autoSelectSynonyms, True), txt, True, "All", "All", g_last_options_autoSelectSynonyms.InSpin)
        doc.AddCodedTextFast(WithoutProtectedMarks(txt), selected, False, True)
    End Sub

    ''' <summary>
    ''' Spins the words and phrases of the article that have synonyms, as the options say (see
    ''' SynonymsToSelect). b is True when the options are the last ones kept; options from a
    ''' dialog (b False) are kept in g_last_options_autoSelectSynonyms for the button.
    ''' </summary>
    Public Sub DoAutoSelectSynonyms(ByVal osd As OpenSpinDocument, ByVal options As AutoSelectSynonyms.AutoSelectOptions, ByVal b As Boolean)
        If Not b Then
            g_last_options_autoSelectSynonyms = options
            SaveSettings()
        End If
        ' The sentences are rewritten first; their words are spun only with InSpin.
        If options.RewriteSentences Then DoRewriteSentences(osd)
        Dim doc As SpinDocument = osd.spinTab.spinDoc
        Dim txt As String = markProtectedTerms(doc.artf.Text)
        txt = doc.ReplaceAllFast(SynonymsToSelect(txt, options, False), txt, False, "All", "All", options.InSpin)
        doc.AddCodedTextFast(WithoutProtectedMarks(txt), False, False, True)
    End Sub

    ''' <summary>
    ''' The words and phrases of txt found in g_synonyms, as the table ReplaceAllFast takes:
    ''' lower-case term -> "term|syn1|syn2", with the thesaurus' first MaxSyns synonyms. Phrases
    ''' only when ReplaceType is "Phrases Only"; where phrases overlap the longest wins. Text in
    ''' spins counts only with InSpin, merge fields and protected terms never. Of the terms in the
    ''' order they first appear every (Frequency + 1)th is taken: 0 every one, 1 every other one.
    ''' With rewrite a term gets one of those synonyms instead, picked at random.
    ''' </summary>
    Private Function SynonymsToSelect(ByVal txt As String, ByVal options As AutoSelectSynonyms.AutoSelectOptions, ByVal rewrite As Boolean) As Hashtable
        Dim favs As New Hashtable
        Dim seen As New Hashtable
        Dim scan As String = ""
        For Each part As String In SpinFunctions.ParseSpins(txt)
            If options.InSpin OrElse Not part.StartsWith("{") Then scan &= part Else scan &= " . "
        Next
        scan = System.Text.RegularExpressions.Regex.Replace(scan, "\[[^\]]*\]|" & Chr(3) & "[^" & Chr(4) & "]*" & Chr(4), " . ")
        ' Runs of words with single spaces between them; a phrase never crosses anything else.
        For Each run As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(scan, "[\w'-]+( [\w'-]+)*")
            Dim words As String() = run.Value.Split(" "c)
            Dim i As Integer = 0
            While i < words.Length
                Dim n As Integer = Math.Min(5, words.Length - i)
                Dim term As String = ""
                While n > 0 AndAlso term = ""
                    Dim phrase As String = String.Join(" ", words, i, n).ToLower
                    If g_synonyms.ContainsKey(phrase) AndAlso (n > 1 OrElse options.ReplaceType <> "Phrases Only") Then
                        term = phrase
                    Else
                        n -= 1
                    End If
                End While
                If term = "" Then
                    i += 1
                Else
                    If Not seen.ContainsKey(term) Then
                        If seen.Count Mod (options.Frequency + 1) = 0 Then
                            Dim entry As String() = CStr(g_synonyms(term)).Split("|"c)
                            Dim syns As String() = entry.Skip(1).Take(options.MaxSyns).ToArray
                            If syns.Length > 0 Then
                                If rewrite Then
                                    favs(term) = syns(m_rewriteRandom.Next(syns.Length))
                                Else
                                    favs(term) = entry(0) & "|" & String.Join("|", syns)
                                End If
                            End If
                        End If
                        seen(term) = True
                    End If
                    i += n
                End If
            End While
        Next
        Return favs
    End Function

    ''' <summary>
    ''' markProtectedTerms' marks, taken out again before the text is coded (which marks it itself).
    ''' </summary>
    Private Function WithoutProtectedMarks(ByVal txt As String) As String
        Return txt.Replace(Chr(3), "").Replace(Chr(4), "")
    End Function

    ''' <summary>
    ''' Takes the first option, the original word, out of every spin: "{big|large|huge}" becomes
    ''' "{large|huge}", and a spin left with one option becomes that option, "{big|large}" "large".
    ''' </summary>
    Public Sub RemoveOriginalWord(ByVal doc As SpinDocument)
        Dim txt As String = ""
        For Each part As String In SpinFunctions.ParseSpins(doc.artf.Text)
            If part.StartsWith("{") AndAlso TopLevelBar(part) > -1 Then
                part = "{" & part.Substring(TopLevelBar(part) + 1)
                If TopLevelBar(part) = -1 Then part = part.Substring(1, part.Length - 2)
            End If
            txt &= part
        Next
        doc.AddCodedTextFast(txt, False, False, True)
    End Sub

    ''' <summary>
    ''' The index of the first "|" between the spin's own options (not those of a spin inside it);
    ''' -1 when it has one option.
    ''' </summary>
    Private Function TopLevelBar(ByVal spin As String) As Integer
        Dim depth As Integer = 0
        For i As Integer = 0 To spin.Length - 1
            If spin(i) = "{"c Then
                depth += 1
            ElseIf spin(i) = "}"c Then
                depth -= 1
            ElseIf spin(i) = "|"c AndAlso depth = 1 Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Opens RewriteSentences on the selection, or on the whole article, split into paragraphs
    ''' and their sentences (a blank entry between paragraphs), and puts the spin it saves in
    ''' MainForm.m_rewrittenSentences in their place.
    ''' </summary>
    Public Sub DoRewriteSentences(ByVal osd As OpenSpinDocument)
        Dim doc As SpinDocument = osd.spinTab.spinDoc
        Dim selected As Boolean = doc.artf.SelectionLength > 0
        Dim txt As String = If(selected, doc.artf.SelectedText, doc.artf.Text)
        Dim sentences As New ArrayList
        Dim paragraphs As New ArrayList
        For Each paragraph As String In txt.Split(vbLf)
            If paragraph.Trim.Length = 0 Then Continue For
            If paragraphs.Count > 0 Then
                sentences.Add("")
                paragraphs.Add("")
            End If
            paragraphs.Add(paragraph.Trim)
            sentences.AddRange(System.Text.RegularExpressions.Regex.Split(paragraph.Trim, "(?<=[.!?])\s+"))
        Next
        ' The dialog needs at least one sentence.
        If paragraphs.Count = 0 Then Exit Sub

        Dim rewrite As New RewriteSentences
        rewrite.m_parent = MainForm
        rewrite.LoadFont(doc.artf.Font)
        rewrite.LoadSentences(sentences)
        rewrite.LoadParagraphs(paragraphs)
        If rewrite.ShowDialog(MainForm) = DialogResult.OK Then
            doc.AddCodedTextFast(MainForm.m_rewrittenSentences, selected, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Spins the words of the article that are favourites of the options' category. b is True for
    ''' the button's last category, which is asked for when there is none yet; a category chosen
    ''' in a dialog (b False) is kept in g_last_options_replaceFavorites for the button.
    ''' </summary>
    Public Sub DoReplaceFavorites(ByVal osd As OpenSpinDocument, ByVal options As FavoritesCategory.FavoritesOptions, ByVal b As Boolean)
        If b AndAlso Not g_favorites.ContainsKey(If(options.Category, "")) Then
            Dim fc As New FavoritesCategory
            fc.LoadFavorites(g_favorites)
            If fc.ShowDialog(MainForm) <> DialogResult.OK Then Exit Sub
            options = fc.Options
            b = False
        End If
        If Not b Then
            g_last_options_replaceFavorites = options
            SaveSettings()
        End If
        Dim doc As SpinDocument = osd.spinTab.spinDoc
        Dim favs As Hashtable = g_favorites(options.Category)
        Dim txt As String = markProtectedTerms(doc.artf.Text)
        txt = doc.ReplaceAllFast(favs, txt)
        doc.AddCodedTextFast(WithoutProtectedMarks(txt), False, False, True)
    End Sub

    ''' <summary>
    ''' Spins the words of the article with the favourites the server holds from all users
    ''' (action app_everyonesfavorites: "term|syn1|syn2" lines, the synonyms that at least quality
    ''' users saved, the most saved first). Best->Better->Good (4) replaces with the best first,
    ''' then the words left with the lesser ones. b as in DoAutoSelectSynonyms.
    ''' </summary>
    Public Sub DoReplaceAllFavorites(ByVal osd As OpenSpinDocument, ByVal options As ReplaceEveryonesFavorites.EveryonesFavoritesOptions, ByVal b As Boolean)
        If Not b Then
            g_last_options_replaceEveryonesFavorites = options
            SaveSettings()
        End If
        Dim doc As SpinDocument = osd.spinTab.spinDoc
        Dim txt As String = markProtectedTerms(doc.artf.Text)
        Dim qualities As Integer() = If(options.QualityLevel = 4, New Integer() {3, 2, 1}, New Integer() {Math.Max(options.QualityLevel, 1)})
        For Each quality As Integer In qualities
            Dim reply As String = EasyHttp.Send("http://favsync.example/?uniq=" & g_uniq & "&action=app_everyonesfavorites&language=&quality=" & quality, "", EasyHttp.HTTPMethod.HTTP_GET, "")
            Dim favs As New Hashtable
            For Each line As String In reply.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim opts As String() = line.Split("|"c)
                Dim syns As String() = opts.Skip(1).Take(If(options.OnlyTheBestWord, 1, options.MaxSyns)).ToArray
                If options.LeaveOriginalWord Then syns = New String() {opts(0)}.Concat(syns).ToArray
                If syns.Length > 0 Then favs(opts(0).ToLower) = String.Join("|", syns)
            Next
            txt = doc.ReplaceAllFast(favs, txt, False, options.StartLevel, options.EndLevel, options.InSpin)
        Next
        doc.AddCodedTextFast(WithoutProtectedMarks(txt), False, False, True)
    End Sub

    ''' <summary>
    ''' The articles under these project nodes, those of sub-folders too, in tree order: folder
    ''' nodes have a String Tag, article nodes an OpenSpinDocument.
    ''' </summary>
    Private Function ProjectArticles(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection) As List(Of OpenSpinDocument)
        Dim articles As New List(Of OpenSpinDocument)
        For Each node As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In nodes
            If TypeOf node.Tag Is OpenSpinDocument Then
                articles.Add(node.Tag)
            Else
                articles.AddRange(ProjectArticles(node.Nodes))
            End If
        Next
        Return articles
    End Function

    ''' <summary>
    ''' Makes a project article the current document before it is worked on, showing its tab when
    ''' it has one; the whole article is worked on, so its selection is collapsed.
    ''' </summary>
    Private Sub ShowProjectArticle(ByVal osd As OpenSpinDocument)
        If FindOSDGuid(osd.guid) > -1 Then
            MainForm.tabArticles.SelectedTab = osd.tabPage
            Application.DoEvents()
        End If
        g_currentSpinDocument = osd.spinTab.spinDoc
        osd.spinTab.spinDoc.artf.Select(osd.spinTab.spinDoc.artf.SelectionStart, 0)
    End Sub

    Public Sub ProjectAutoRewrite(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection)
        For Each osd As OpenSpinDocument In ProjectArticles(nodes)
            ShowProjectArticle(osd)
            AutoRewrite(osd)
        Next
    End Sub

    Public Sub ProjectIdentifySynonyms(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection)
        For Each osd As OpenSpinDocument In ProjectArticles(nodes)
            ShowProjectArticle(osd)
            osd.spinTab.spinDoc.IdentifySynonyms()
        Next
    End Sub

    Public Sub ProjectRemoveOriginalWord(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection)
        For Each osd As OpenSpinDocument In ProjectArticles(nodes)
            ShowProjectArticle(osd)
            RemoveOriginalWord(osd.spinTab.spinDoc)
        Next
    End Sub

    ''' <summary>
    ''' Checks each article in turn as the check of all open articles does; the finished box
    ''' appears after the last one only.
    ''' </summary>
    Public Sub ProjectCheckSpelling(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection)
        Dim articles As List(Of OpenSpinDocument) = ProjectArticles(nodes)
        For i As Integer = 0 To articles.Count - 1
            ShowProjectArticle(articles(i))
            MainForm.rapidSpellDialogBox.ShowFinishedBoxAtEnd = (i = articles.Count - 1)
            MainForm.rapidSpellDialogBox.TextBoxBaseToCheck = articles(i).spinTab.spinDoc.artf
            MainForm.rapidSpellDialogBox.Check()
            articles(i).spinTab.spinDoc.MarkAsUnsaved(False)
        Next
    End Sub

    Public Sub ProjectAutoSelectSynonyms(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection, ByVal options As AutoSelectSynonyms.AutoSelectOptions)
        For Each osd As OpenSpinDocument In ProjectArticles(nodes)
            ShowProjectArticle(osd)
            DoAutoSelectSynonyms(osd, options, False)
        Next
    End Sub

    Public Sub ProjectReplaceFavorites(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection, ByVal options As FavoritesCategory.FavoritesOptions)
        For Each osd As OpenSpinDocument In ProjectArticles(nodes)
            ShowProjectArticle(osd)
            DoReplaceFavorites(osd, options, False)
        Next
    End Sub

    Public Sub ProjectReplaceEveryonesFavorites(ByVal nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection, ByVal options As ReplaceEveryonesFavorites.EveryonesFavoritesOptions)
        For Each osd As OpenSpinDocument In ProjectArticles(nodes)
            ShowProjectArticle(osd)
            DoReplaceAllFavorites(osd, options, False)
        Next
    End Sub

    ''' <summary>
    ''' Loads each .txt file of the folder into a document of its own (no tab), spins it and
    ''' writes its text back to the file.
    ''' </summary>
    Private Sub BulkSpin(ByVal folder As String, ByVal spin As Action(Of OpenSpinDocument))
        For Each file As IO.FileInfo In New IO.DirectoryInfo(folder).GetFiles("*.txt")
            Dim osd As OpenSpinDocument = CreateNewOpenSpinDocument(file.FullName, False, False, False)
            spin(osd)
            Dim sw As New IO.StreamWriter(file.FullName, False)
            sw.Write(osd.spinTab.spinDoc.artf.Text)
            sw.Close()
            osd.tabPage.Dispose()
        Next
    End Sub

    Public Sub BulkAutoSelectSynonyms(ByVal folder As String, ByVal options As AutoSelectSynonyms.AutoSelectOptions)
        BulkSpin(folder, Sub(osd) DoAutoSelectSynonyms(osd, options, False))
    End Sub

    Public Sub BulkReplaceFavorites(ByVal folder As String, ByVal options As FavoritesCategory.FavoritesOptions)
        BulkSpin(folder, Sub(osd) DoReplaceFavorites(osd, options, False))
    End Sub

    Public Sub BulkReplaceEveryonesFavorites(ByVal folder As String, ByVal options As ReplaceEveryonesFavorites.EveryonesFavoritesOptions)
        BulkSpin(folder, Sub(osd) DoReplaceAllFavorites(osd, options, False))
    End Sub

    Public Sub BulkAutoRewrite(ByVal folder As String)
        BulkSpin(folder, AddressOf AutoRewrite)
    End Sub

    ''' <summary>
    ''' Writes copies random spins of each .txt file of the folder into its sub-folder Spun, as
    ''' name-1.txt, name-2.txt...
    ''' </summary>
    Public Sub GenerateSpunArticles(ByVal folder As String, ByVal copies As Integer)
        Dim spun As String = IO.Path.Combine(folder, "Spun")
        IO.Directory.CreateDirectory(spun)
        For Each file As IO.FileInfo In New IO.DirectoryInfo(folder).GetFiles("*.txt")
            Dim txt As String = IO.File.ReadAllText(file.FullName, System.Text.Encoding.UTF8)
            For i As Integer = 1 To copies
                IO.File.WriteAllText(IO.Path.Combine(spun, IO.Path.GetFileNameWithoutExtension(file.Name) & "-" & i & ".txt"), SpinFunctions.randomSpin(txt))
            Next
        Next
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
