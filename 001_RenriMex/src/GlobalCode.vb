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
        If CurrentThesaurusInfo()(2) <> "1" Then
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

    ' The synonyms table whose longest term was counted last, and that count in words.
    Private m_phraseTable As Hashtable
    Private m_phraseTableCount As Integer
    Private m_phraseWords As Integer

    ''' <summary>
    ''' The number of words of the longest term in g_synonyms, counted again when the table changes.
    ''' </summary>
    Private Function SynonymPhraseWords() As Integer
        If m_phraseTable IsNot g_synonyms OrElse m_phraseTableCount <> g_synonyms.Count Then
            m_phraseWords = 1
            For Each key As String In g_synonyms.Keys
                Dim words As Integer = key.Split(" "c).Length
                If words > m_phraseWords Then m_phraseWords = words
            Next
            m_phraseTable = g_synonyms
            m_phraseTableCount = g_synonyms.Count
        End If
        Return m_phraseWords
    End Function

    ''' <summary>
    ''' Letters, digits, apostrophes and hyphens make up the words that are looked up.
    ''' </summary>
    Private Function IsTermChar(ByVal c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "'"c OrElse c = "-"c
    End Function

    ''' <summary>
    ''' Wraps each term or phrase of the text that g_synonyms holds in Chr(1) and Chr(2), the longest
    ''' first ("new york" before "new"). Phrase words are joined by single spaces, so no term runs
    ''' over a brace, "|", "\", a line break or other punctuation; protected terms (Chr(3) to Chr(4))
    ''' and tags ("&lt;" to "&gt;") are copied as they are.
    ''' </summary>
    Public Function IdentifySynonymsLocal(ByVal txt As String) As String
        If txt Is Nothing OrElse txt.Length = 0 OrElse g_synonyms.Count = 0 Then Return txt
        Dim maxWords As Integer = SynonymPhraseWords()
        Dim coded As New System.Text.StringBuilder(txt.Length + 256)
        Dim wordEnds As New List(Of Integer)
        Dim i As Integer = 0
        Dim endAt As Integer
        While i < txt.Length
            Dim c As Char = txt(i)
            If c = Chr(3) OrElse (c = "<"c AndAlso txt.IndexOf(">"c, i) > -1) Then
                endAt = txt.IndexOf(If(c = "<"c, ">"c, Chr(4)), i)
                If endAt = -1 Then endAt = txt.Length - 1
                coded.Append(txt, i, endAt - i + 1)
                i = endAt + 1
            ElseIf IsTermChar(c) AndAlso (i = 0 OrElse Not IsTermChar(txt(i - 1))) Then
                ' The ends of this word and of the words that follow it after one space each.
                wordEnds.Clear()
                endAt = i
                Do
                    While endAt < txt.Length AndAlso IsTermChar(txt(endAt))
                        endAt += 1
                    End While
                    wordEnds.Add(endAt)
                    If wordEnds.Count = maxWords OrElse endAt + 1 >= txt.Length OrElse txt(endAt) <> " "c OrElse Not IsTermChar(txt(endAt + 1)) Then Exit Do
                    endAt += 1
                Loop
                Dim found As Integer = -1
                For k As Integer = wordEnds.Count - 1 To 0 Step -1
                    If g_synonyms.ContainsKey(txt.Substring(i, wordEnds(k) - i).ToLower) Then
                        found = wordEnds(k)
                        Exit For
                    End If
                Next
                If found > -1 Then
                    coded.Append(Chr(1)).Append(txt, i, found - i).Append(Chr(2))
                    i = found
                Else
                    coded.Append(txt, i, wordEnds(0) - i)
                    i = wordEnds(0)
                End If
            Else
                coded.Append(c)
                i += 1
            End If
        End While
        Return coded.ToString
    End Function

    ''' <summary>
    ''' Title case: the first letter or digit of each word goes to upper case; with lowerRest the
    ''' rest of each word goes to lower case, otherwise it stays as written. Braces and "|" part
    ''' words like spaces do ("{quick|fast}" gives "{Quick|Fast}"); an apostrophe does not.
    ''' </summary>
    Public Function Proper(ByVal txt As String, ByVal lowerRest As Boolean) As String
        Dim chars As Char() = txt.ToCharArray
        Dim wordStart As Boolean = True
        For i As Integer = 0 To chars.Length - 1
            If Char.IsLetterOrDigit(chars(i)) Then
                If wordStart Then
                    chars(i) = Char.ToUpper(chars(i))
                ElseIf lowerRest Then
                    chars(i) = Char.ToLower(chars(i))
                End If
                wordStart = False
            ElseIf chars(i) <> "'"c Then
                wordStart = True
            End If
        Next
        Return New String(chars)
    End Function

    ''' <summary>
    ''' True when a spin holds another spin, as in "{ran|{sprinted|dashed}}".
    ''' </summary>
    Public Function IsNestedSpin(ByVal txt As String) As Boolean
        Dim depth As Integer = 0
        For Each c As Char In txt
            If c = "{"c Then
                depth += 1
                If depth > 1 Then Return True
            ElseIf c = "}"c AndAlso depth > 0 Then
                depth -= 1
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when the text is one spin: its first "{" closes at its last character.
    ''' </summary>
    Private Function IsWholeSpin(ByVal txt As String) As Boolean
        If txt.Length < 2 OrElse Not txt.StartsWith("{") OrElse Not txt.EndsWith("}") Then Return False
        Dim depth As Integer = 0
        For i As Integer = 0 To txt.Length - 1
            If txt(i) = "{"c Then
                depth += 1
            ElseIf txt(i) = "}"c Then
                depth -= 1
                If depth = 0 AndAlso i < txt.Length - 1 Then Return False
            End If
        Next
        Return depth = 0
    End Function

    ''' <summary>
    ''' Fills a spin-tool list for the selected text: "(blank)" first, then the text itself, or each
    ''' option when the selection is one spin, all of them selected (BuildSynonymsList makes the
    ''' spin from the selected items). Returns the text or first option ("" for no selection).
    ''' </summary>
    Private Function FillSpinList(ByVal lst As ListBox, ByVal sel As String) As String
        lst.Items.Clear()
        If sel.Length = 0 Then Return ""
        lst.Items.Add("(blank)")
        Dim options As ArrayList
        If IsWholeSpin(sel) Then
            options = SpinFunctions.ParseSpin(sel)
        Else
            options = New ArrayList
            options.Add(sel)
        End If
        For Each opt As String In options
            If opt.Length = 0 OrElse opt = "(blank)" Then
                lst.SetSelected(0, True)
            ElseIf lst.FindStringExact(opt) = -1 Then
                lst.SetSelected(lst.Items.Add(opt), True)
            End If
        Next
        If options.Count = 0 Then Return ""
        Return CStr(options(0))
    End Function

    ''' <summary>
    ''' A synonym in the case of the term it stands for: every word capitalised for a phrase in
    ''' proper case, the first letter for a capitalised term.
    ''' </summary>
    Private Function CasedLike(ByVal term As String, ByVal synonym As String) As String
        If synonym.Length = 0 OrElse term.Length = 0 Then Return synonym
        If term.IndexOf(" ") > -1 AndAlso Proper(term, False) = term Then Return Proper(synonym, False)
        If Char.IsUpper(term(0)) Then Return Char.ToUpper(synonym(0)) & synonym.Substring(1)
        Return synonym
    End Function

    ''' <summary>
    ''' Fills lstSyns for the selected word or phrase: "(blank)", the term (index 1, the key that
    ''' btnAddSyn and mnuSynonymsRemove read), the other options of a selected spin, its spin group
    ''' ("a | b | c") while chkSpinGroups is on, then its synonyms from g_synonyms, alphabetical
    ''' with chkSynsAlpha. The fixed first entries keep their places, so the list itself is not
    ''' sorted.
    ''' </summary>
    Public Sub ShowSynonyms(ByVal doc As SpinDocument)
        Dim lst As ListBox = MainForm.lstSyns
        lst.BeginUpdate()
        lst.Sorted = False
        Dim root As String = FillSpinList(lst, doc.artf.SelectedText.Trim)
        If root.Length > 0 Then
            Dim key As String = root.ToLower
            Dim groups As Hashtable = doc.m_spinGroups
            If MainForm.chkSpinGroups.Checked AndAlso groups.ContainsKey(key) Then
                Dim group As New List(Of String)
                For Each term As String In CType(groups(key), ArrayList)
                    group.Add(CasedLike(root, term))
                Next
                If group.Count > 1 Then lst.Items.Add(String.Join(" | ", group))
            End If
            If g_synonyms.ContainsKey(key) Then
                Dim syns As New List(Of String)
                For Each syn As String In CStr(g_synonyms(key)).Split("|"c).Skip(1)
                    syn = CasedLike(root, syn)
                    If syn.Length > 0 AndAlso lst.FindStringExact(syn) = -1 AndAlso Not syns.Contains(syn) Then syns.Add(syn)
                Next
                If MainForm.chkSynsAlpha.Checked Then syns.Sort(StringComparer.CurrentCultureIgnoreCase)
                lst.Items.AddRange(syns.ToArray)
            End If
        End If
        lst.TopIndex = 0
        lst.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills lstSentences with the selected sentence, or the options of a selected sentence spin,
    ''' selected; rewrites added with btnAddSentence join them in the spin.
    ''' </summary>
    Public Sub ShowSentences(ByVal doc As SpinDocument)
        FillSpinList(MainForm.lstSentences, doc.artf.SelectedText.Trim)
    End Sub

    ''' <summary>
    ''' Fills lstParagraphs as ShowSentences fills lstSentences.
    ''' </summary>
    Public Sub ShowParagraphs(ByVal doc As SpinDocument)
        FillSpinList(MainForm.lstParagraphs, doc.artf.SelectedText.Trim)
    End Sub

    ''' <summary>
    ''' Loads the selected text into the lower EasySpin panel (an empty panel without a selection).
    ''' </summary>
    Public Sub ShowEasySpin(ByVal doc As SpinDocument)
        MainForm.spinToolsEasySpin.LoadEasySpin(doc.artf.SelectedText, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Loads the selected text into the lower NestedSpin panel, or leaves it one empty column.
    ''' </summary>
    Public Sub ShowNestedSpin(ByVal doc As SpinDocument)
        If doc.artf.SelectedText.Length > 0 Then
            MainForm.spinToolsNestedSpin.LoadText(doc.artf.SelectedText)
        Else
            MainForm.spinToolsNestedSpin.ClearItems()
        End If
    End Sub

    ''' <summary>
    ''' Shows the sentence at the caret under the articles (it ends at ".", "!", "?" or a line
    ''' break), with the selected text in bold.
    ''' </summary>
    Public Sub ShowCurrentSentence(ByVal doc As SpinDocument)
        Dim enders As Char() = {"."c, "!"c, "?"c, ControlChars.Cr, ControlChars.Lf}
        Dim txt As String = doc.artf.Text
        Dim caret As Integer = Math.Min(doc.artf.SelectionStart, txt.Length)
        Dim first As Integer = 0
        If caret > 0 Then first = txt.LastIndexOfAny(enders, caret - 1) + 1
        Dim last As Integer = txt.IndexOfAny(enders, caret)
        If last = -1 Then
            last = txt.Length
        ElseIf txt(last) <> ControlChars.Cr AndAlso txt(last) <> ControlChars.Lf Then
            last += 1
        End If
        Dim sentence As String = txt.Substring(first, last - first)
        Dim box As RichTextBox = MainForm.rtfCurrentSentence
        box.Text = sentence.Trim
        Dim selStart As Integer = caret - first - (sentence.Length - sentence.TrimStart.Length)
        Dim selLength As Integer = Math.Min(doc.artf.SelectionLength, box.TextLength - selStart)
        If selStart >= 0 AndAlso selLength > 0 Then
            box.Select(selStart, selLength)
            box.SelectionFont = New Font(box.Font, FontStyle.Bold)
            box.Select(0, 0)
        End If
        SetCurrentSentenceHeight()
    End Sub

    ''' <summary>
    ''' Shows the selected sentence or paragraph under the articles.
    ''' </summary>
    Public Sub ShowCurrentSelection(ByVal doc As SpinDocument)
        MainForm.rtfCurrentSentence.Text = doc.artf.SelectedText.Trim
        SetCurrentSentenceHeight()
    End Sub

    ''' <summary>
    ''' Sizes the current sentence box to its lines, at most half the height it shares with the
    ''' articles. The main window resizes while it is being made, before its start (g_app_started).
    ''' </summary>
    Public Sub SetCurrentSentenceHeight()
        If Not g_app_started Then Exit Sub
        Dim box As RichTextBox = MainForm.rtfCurrentSentence
        Dim split As SplitContainer = MainForm.splitArticlesCurrentSentence
        Dim lines As Integer = box.GetLineFromCharIndex(box.TextLength) + 1
        Dim wanted As Integer = Math.Min(lines * box.Font.Height + 8, split.Height \ 2)
        Dim distance As Integer = split.Height - split.SplitterWidth - wanted
        If distance >= split.Panel1MinSize AndAlso distance <= split.Height - split.SplitterWidth - split.Panel2MinSize Then split.SplitterDistance = distance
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

    ''' <summary>
    ''' Shows in the status bar what the thesaurus holds for the entry of lstSyns at this index (the
    ''' item under the mouse, or one just added): the number of its own synonyms, or of the terms
    ''' of a spin group. Nothing for -1 or "(blank)".
    ''' </summary>
    Public Sub SynonymMetrics(ByVal index As Integer)
        If index < 1 OrElse index >= MainForm.lstSyns.Items.Count Then Exit Sub
        Dim item As String = MainForm.lstSyns.Items(index).ToString
        If item.IndexOf(" | ") > -1 Then
            MainForm.status.Text = "Spin group of " & item.Split("|"c).Length & " terms."
        ElseIf g_synonyms.ContainsKey(item.ToLower) Then
            MainForm.status.Text = """" & item & """ has " & (CStr(g_synonyms(item.ToLower)).Split("|"c).Length - 1) & " synonyms in the thesaurus."
        Else
            MainForm.status.Text = """" & item & """ has no synonyms in the thesaurus."
        End If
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

    ''' <summary>
    ''' Wraps the protected terms of the current category (g_projectedCategory) in Chr(3) and Chr(4),
    ''' which AddCodedText3 shows bold and the spin tools leave alone. Terms match whole words or
    ''' phrases ignoring case, longer terms first. The marked text goes into the RTF as it is, so a
    ''' term holding "{", "}", "|", "\", "<", ">", a line break or a marker is never marked, nor is a
    ''' match inside a tag or inside text already marked.
    ''' </summary>
    Public Function markProtectedTerms(ByVal txt As String) As String
        Dim lst As ArrayList = g_protected(g_projectedCategory)
        If lst Is Nothing OrElse txt Is Nothing OrElse txt.Length = 0 Then Return txt

        ' Characters inside a tag or an already marked term are taken.
        Dim taken(txt.Length - 1) As Boolean
        Dim closeAt As Integer
        For i As Integer = 0 To txt.Length - 1
            If txt(i) = "<"c Or txt(i) = Chr(3) Then
                closeAt = txt.IndexOf(If(txt(i) = "<"c, ">"c, Chr(4)), i)
                If closeAt > -1 Then
                    For j As Integer = i To closeAt
                        taken(j) = True
                    Next
                    i = closeAt
                End If
            End If
        Next

        Dim terms As New List(Of String)
        For Each item As String In lst
            Dim term As String = item.Trim
            If term.Length > 0 AndAlso term.IndexOfAny(("{}|\<>" & vbCr & vbLf & Chr(1) & Chr(2) & Chr(3) & Chr(4)).ToCharArray) = -1 Then terms.Add(term)
        Next
        terms.Sort(Function(a, b) b.Length.CompareTo(a.Length))

        ' start index -> length of each marked match
        Dim marks As New SortedList(Of Integer, Integer)
        For Each term As String In terms
            Dim at As Integer = txt.IndexOf(term, StringComparison.OrdinalIgnoreCase)
            Do While at > -1
                If IsTermEdge(txt, at - 1) AndAlso IsTermEdge(txt, at + term.Length) AndAlso Array.IndexOf(taken, True, at, term.Length) = -1 Then
                    For j As Integer = at To at + term.Length - 1
                        taken(j) = True
                    Next
                    marks.Add(at, term.Length)
                    at += term.Length - 1
                End If
                at = txt.IndexOf(term, at + 1, StringComparison.OrdinalIgnoreCase)
            Loop
        Next

        Dim builder As New System.Text.StringBuilder
        Dim last As Integer = 0
        For Each mark As KeyValuePair(Of Integer, Integer) In marks
            builder.Append(txt, last, mark.Key - last)
            builder.Append(Chr(3)).Append(txt, mark.Key, mark.Value).Append(Chr(4))
            last = mark.Key + mark.Value
        Next
        builder.Append(txt, last, txt.Length - last)
        Return builder.ToString
    End Function

    ''' <summary>
    ''' True when the character at index is no letter or digit, or lies outside the text: a term may
    ''' start after it or end before it.
    ''' </summary>
    Private Function IsTermEdge(ByVal txt As String, ByVal index As Integer) As Boolean
        Return index < 0 OrElse index >= txt.Length OrElse Not Char.IsLetterOrDigit(txt(index))
    End Function

#End Region

#Region "Thesaurus"

    ''' <summary>
    ''' Fills g_thesauri: the default thesaurus first, then the shared thesauri and the user's own
    ''' ones that the thesaurus service lists.
    ''' </summary>
    Public Sub LoadThesauri()
        g_thesauri = New ArrayList
        g_thesauri.Add("tbsdefault|TBS Standard English (default)|1|0|0|" & g_settings("syns_db_date"))
        Dim reply As String = EasyHttp.Send("http://thesaurus-service.example/", "action=app_thesauri_list&uniq=" & g_uniq, EasyHttp.HTTPMethod.HTTP_POST, "")
        For Each entry As String In reply.Split(Chr(10))
            If entry.Trim.Length > 0 Then g_thesauri.Add(entry.TrimEnd(Chr(13)))
        Next
    End Sub

    ''' <summary>
    ''' The file that holds a thesaurus's synonyms: the user's own file, or the local copy of a shared
    ''' thesaurus in LocalUserAppDataPath.
    ''' </summary>
    Private Function ThesaurusFile(ByVal info As String()) As String
        If info(2) = "0" Then Return Application.LocalUserAppDataPath & "\" & info(0)
        Return info(0)
    End Function

    ''' <summary>
    ''' Loads the listed thesaurus with this description from its file into g_synonyms.
    ''' </summary>
    Public Sub LoadThesaurus(ByVal description As String)
        Dim info As String() = GetThesaurusInfo(description)
        ' A description that is not listed leaves g_synonyms as it is.
        If info(1) <> description Then Exit Sub
        If IO.File.Exists(ThesaurusFile(info)) Then
            g_synonyms = ParseCustomThesaurus(IO.File.ReadAllText(ThesaurusFile(info), System.Text.Encoding.Default))
        Else
            g_synonyms = New Hashtable
        End If
    End Sub

    ''' <summary>
    ''' Downloads a shared thesaurus, showing the progress, and loads it. The entries of the local
    ''' copy, which keeps the user's changes, stand over the downloaded ones; the merged thesaurus
    ''' becomes the new local copy.
    ''' </summary>
    Public Sub UpdateThesaurus(ByVal info As String(), ByVal progress As ToolStripProgressBar)
        progress.Maximum = 100
        Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://thesaurus-service.example/?action=app_thesauri_download&uniq=" & g_uniq & "&file=" & System.Web.HttpUtility.UrlEncode(info(0)))
        Dim data As New IO.MemoryStream
        Using response As System.Net.WebResponse = request.GetResponse(), source As IO.Stream = response.GetResponseStream()
            Dim buffer(65535) As Byte
            Dim read As Integer
            Do
                read = source.Read(buffer, 0, buffer.Length)
                data.Write(buffer, 0, read)
                If response.ContentLength > 0 Then progress.Value = CInt(Math.Min(100, data.Length * 100 \ response.ContentLength))
                Application.DoEvents()
            Loop While read > 0
        End Using

        Dim synonyms As Hashtable = ParseCustomThesaurus(System.Text.Encoding.UTF8.GetString(data.ToArray))
        Dim localFile As String = ThesaurusFile(info)
        If IO.File.Exists(localFile) Then
            For Each entry As DictionaryEntry In ParseCustomThesaurus(IO.File.ReadAllText(localFile, System.Text.Encoding.Default))
                synonyms(entry.Key) = entry.Value
            Next
            ' Written anew, the local copy's creation date is the update's (MainForm_Load compares it).
            IO.File.Delete(localFile)
        End If
        g_synonyms = synonyms
        RebuildCustomThesaurus(info)
        progress.Value = 0
    End Sub

    ''' <summary>
    ''' Reads a thesaurus file, one "term|syn1|syn2" line a term, where a synonym may be a spin group
    ''' "spingroup_syn1~syn2~synX", into lower-case term -> "term|syn1|syn2". Lines with no synonym
    ''' are left out, so a file that is no thesaurus gives an empty table.
    ''' </summary>
    Public Function ParseCustomThesaurus(ByVal text As String) As Hashtable
        Dim synonyms As New Hashtable
        For Each line As String In text.Split(New Char() {Chr(13), Chr(10)}, StringSplitOptions.RemoveEmptyEntries)
            Dim terms As String() = line.Split("|"c)
            If terms(0).Trim = "" Then Continue For
            Dim kept As New List(Of String)
            For Each term As String In terms
                If term.Trim.Length > 0 Then kept.Add(term.Trim)
            Next
            If kept.Count > 1 Then synonyms(kept(0).ToLower) = String.Join("|", kept)
        Next
        Return synonyms
    End Function

    ''' <summary>
    ''' Writes g_synonyms back to the file of the user's own thesaurus or to the local copy of a shared
    ''' one, in the format ParseCustomThesaurus reads. The default thesaurus is never written.
    ''' </summary>
    Public Sub RebuildCustomThesaurus(ByVal info As String())
        g_lastThesSave = Now
        If info(2) <> "-1" AndAlso info(2) <> "0" Then Exit Sub
        Dim lines As List(Of String) = g_synonyms.Values.Cast(Of String).OrderBy(Function(x) x.ToLower).ToList
        IO.File.WriteAllLines(ThesaurusFile(info), lines, System.Text.Encoding.Default)
    End Sub

    ''' <summary>
    ''' Sends the synonyms removed from the default thesaurus, one "root|syn1|syn2" line a root.
    ''' </summary>
    Public Sub PostRemovedSynsToServer()
        If g_removedSynonyms.Count = 0 Then Exit Sub
        Dim removed As String = ""
        For Each root As String In g_removedSynonyms.Keys
            removed = removed & root & "|" & g_removedSynonyms(root) & Chr(10)
        Next
        EasyHttp.Send("http://thesaurus-service.example/", "action=app_syns_removed&uniq=" & g_uniq & "&removed=" & System.Web.HttpUtility.UrlEncode(removed), EasyHttp.HTTPMethod.HTTP_POST, "")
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
