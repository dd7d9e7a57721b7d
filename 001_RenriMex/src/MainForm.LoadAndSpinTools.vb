' Runs the main window's start-up and routes most ribbon, list and text-box events for the spin
' tools. MainForm_Load does the work in order: the login dialog, fonts from settings, an autosaved
' session or a blank tab, the spell checkers, a thesaurus freshness check, the protected-word
' categories, the saved ribbon and docking layout, and a one-time changelog. Most handlers fetch
' the active tab's document with CurrentOpenSpinDocument, do nothing when it isNull, and call into
' its SpinDocument. The "open documents" variants walk the shared g_spinDocuments list instead.
' The word, sentence and paragraph add handlers share one pattern: search case-insensitively,
' select a match or append and select the new entry, then rebuild the synonyms list.
Imports Syncfusion.Windows.Forms.Tools
Imports System.IO
Imports Keyoti.RapidSpell
Imports Syncfusion.Runtime.Serialization

Partial Public Class MainForm
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    ''' <summary>
    ''' Later steps depend on earlier ones. The font combos are filled before any tab opens, and the
    ''' spell checkers are wired after the first document exists. The ribbon and docking state are
    ''' restored near the end, and the changelog comes last, after the form is shown.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Login screen

        Dim objLogin As New Login
        ' This flag is set before the modal login dialog opens, so code that runs while the dialog
        ' is up already sees the application as started.
        g_app_started = True

        ' ShowDialog blocks until the login form closes. Its DialogResult is not checked, so
        ' loading continues whatever the dialog returns.
        objLogin.ShowDialog(Me)

        Me.Text = "RenriMex " & g_version

        Dim fontName As String
        ' Every font name offered in cboFontList is copied into cboArticleFont, so the article
        ' font picker offers the same list.
        For Each fontName In Me.cboFontList.Items
            Me.cboArticleFont.Items.Add(fontName)
        Next fontName

        ' The saved font and size are set before any document tab is opened.
        Me.cboArticleFont.Text = g_settings("article_font")
        Me.cboArticleFontSize.Text = g_settings("article_font_size")

        'Open a new document.
        Dim autoSaved As Boolean
        ' A blank tab, opened by passing an empty path to OpenFileInNewTab, is created only when
        ' AutoSaveCheck returns False.
        autoSaved = AutoSaveCheck()
        If autoSaved = False Then
            OpenFileInNewTab("", True, False)
        End If

        ' Both spelling components get a CustomParser for word boundaries and the same user
        ' dictionary file under the local application data folder, so they share one store of user
        ' words.
        rapidSpellAsYouType.RapidSpellChecker.TextBoundary = New CustomParser
        rapidSpellAsYouType.UserDictionaryFile = Application.LocalUserAppDataPath & "\UserDictionary.dict"
        ' As-you-type checking starts on the synonym box and ignores sentence capitalization,
        ' matching the Word case in tabSpinTools_SelectedIndexChanged.
        rapidSpellAsYouType.TextBoxBase = Me.txtAddSyn
        rapidSpellAsYouType.IgnoreIncorrectSentenceCapitalization = True

        rapidSpellDialogBox.CheckerEngine.TextBoundary = New CustomParser
        rapidSpellDialogBox.UserDictionaryFile = Application.LocalUserAppDataPath & "\UserDictionary.dict"

        'Download syn file.
        DownloadSynFile()

        ' Fields of thesDat used here: 0 is the thesaurus file name in the local data folder, 1 is
        ' its display name, 2 is a flag, and 5 is its listed date. The update check runs only when
        ' the flag is "0" and the thesaurus is not the named default.
        Dim thesDat() As String = CurrentThesaurusInfo()
        If thesDat(2) = "0" AndAlso thesDat(1) <> "TBS Standard English (default)" Then
            Dim date1 As String
            ' The creation date is written month-day-year with two-digit month and day, whatever
            ' the culture, so the parts compare as strings with the listed yyyy-MM-dd date.
            date1 = File.GetCreationTime(Application.LocalUserAppDataPath & "\" & thesDat(0)).ToString("MM-dd-yyyy", Globalization.CultureInfo.InvariantCulture)
            ' After the split, d1(0) is the month, d1(1) the day and d1(2) the year of the local
            ' file.
            Dim d1() As String = date1.Split("-"c)
            Dim thesDate() As String
            thesDate = thesDat(5).Split("-"c)

            ' The parts are compared as strings in year, month, day order: thesDat(5) is split
            ' as year-month-day, while the file date is month-day-year. A true result means the
            ' listed thesaurus date is later than the local file's creation date.
            If thesDate(0) > d1(2) Or (thesDate(0) = d1(2) And thesDate(1) > d1(0)) Or (thesDate(0) = d1(2) And thesDate(1) = d1(0) And thesDate(2) > d1(1)) Then
                ' On Yes, the form is shown and messages are pumped so the window and the status
                ' text paint. Only then does UpdateThesaurus run on the UI thread, reporting
                ' through the progress control.
                If MessageBox.Show("A newer version of the current thesaurus (" & thesDat(1) & ") is available. Would you like to download it now? The changes and additions you've made to your local copy of this thesaurus will be preserved.", "Update Thesaurus", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Show()
                    Application.DoEvents()
                    Me.status.Text = "Updating current thesaurus.."
                    Application.DoEvents()
                    UpdateThesaurus(thesDat, Me.progress)
                    Me.status.Text = "Done."
                End If
            End If
        End If

        'Fill the protected word type combobox.
        Dim key As String
        ' The combo lists the keys of g_protected in enumeration order. Setting SelectedIndex to 0
        ' needs at least one key, because an empty list makes that assignment throw.
        For Each key In g_protected.Keys
            Me.cboProtectedCategory.Items.Add(key)
        Next key
        Me.cboProtectedCategory.SelectedIndex = 0

        ' Load the RibbonAdv State
        ribbonControl.LoadState(m_app)

        ' Load the DockingManager state
        MainFormDockingManager.LoadDockState(m_app)

        ' Pumps pending messages so the restored ribbon and docking layout are processed before
        ' the changelog check can show the form and a modal dialog.
        Application.DoEvents()

        Dim showChangelog As String
        ' GetSetting reads the application's settings store. When the key is missing, the result
        ' is an empty string, so the changelog appears only when the stored value is exactly "0".
        ' Writing "1" afterwards keeps it from appearing on later starts.
        showChangelog = GetSetting("RenriMex", "Settings", "latestversion")

        If showChangelog = "0" Then
            Me.Show()
            Application.DoEvents()
            Dim objChangeLog As New ChangeLog
            objChangeLog.ShowDialog(Me)
            SaveSetting("RenriMex", "Settings", "latestversion", "1")
        End If
    End Sub

    ''' <summary>
    ''' The choice between project and documents rests on FileName, the first selected file. A .tbs
    ''' file is loaded as a project, but only if SaveDocsAndProject returns True. Only then are the
    ''' open documents and project cleared, the project loaded, its tree view activated and the path
    ''' added to the recent list. Any other selection opens every chosen file in its own tab.
    ''' </summary>
    Friend Sub toolOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolOpen.Click
        If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim fileToOpen As String
            If openFile.FileName.EndsWith(".tbs") Then
                If SaveDocsAndProject() = True Then
                    ClearDocsAndProject()
                    ProjectLoad(openFile.FileName, False)
                    MainFormDockingManager.ActivateControl(tvwProject)
                    AddRecentFile(openFile.FileName)
                End If
            Else
                For Each fileToOpen In openFile.FileNames
                    OpenFileInNewTab(fileToOpen, False, False)
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Finds the closing tab's document by matching tab names. The unsaved-changes prompt appears
    ''' only when no project is loaded. Cancel sets args.Cancel and leaves the document in the list.
    ''' Yes saves it. No deletes its autosave file, which is named from the document's guid.
    ''' </summary>
    Public Sub OpenSpinDocument_Closing(ByVal sender As System.Object, ByVal args As Syncfusion.Windows.Forms.Tools.TabPageAdvClosingEventArgs)
        Dim tab As TabPageAdv = sender
        Dim i As Integer
        Dim doc As OpenSpinDocument
        For i = 0 To g_spinDocuments.Count - 1
            doc = CType(g_spinDocuments.Item(i), OpenSpinDocument)
            If doc.tabPage.Name = tab.Name Then
                If g_projectRoot Is Nothing AndAlso doc.spinTab.spinDoc.HasChanges Then
                    Dim result As System.Windows.Forms.DialogResult
                    result = MessageBox.Show("This document has unsaved changes.  Would you like to save the document now?", "Unsaved Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.Cancel Then
                        args.Cancel = True
                        Exit Sub
                    ElseIf result = System.Windows.Forms.DialogResult.Yes Then
                        SaveDocument(doc)
                    ElseIf result = System.Windows.Forms.DialogResult.No AndAlso File.Exists(Application.LocalUserAppDataPath & "\autosave-" & doc.guid & ".txt") Then
                        System.IO.File.Delete(Application.LocalUserAppDataPath & "\autosave-" & doc.guid & ".txt")
                    End If
                End If
                ' Exit For right after RemoveAt is needed because the loop bound was fixed at the
                ' start and the later items have shifted down by one.
                g_spinDocuments.RemoveAt(i)
                If g_spinDocuments.Count = 0 Then
                    ' When the last document closes, the current-document reference is cleared so
                    ' it no longer points at a removed entry.
                    g_currentSpinDocument = Nothing
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub toolStripLabelCopyscapeSignup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripLabelCopyscapeSignup.Click
        ' Opens the signup page in the default browser through the shell.
        System.Diagnostics.Process.Start("http://copyscape.com/signup.php?sign_up&pro=1&o=f")
    End Sub

    ''' <summary>
    ''' A click can change the list's selection, so the current document rebuilds its synonym output
    ''' from it.
    ''' </summary>
    Private Sub lstSyns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSyns.Click
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            doc.spinTab.spinDoc.BuildSynonymsList()
        End If
    End Sub

    Private Sub toolIdentifySynonyms_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolIdentifySynonyms.ButtonClick
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            doc.spinTab.spinDoc.IdentifySynonyms()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every open document, not only the active one. An empty list does nothing.
    ''' </summary>
    Private Sub toolIdentifySynonymsOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolIdentifySynonymsOpen.Click
        Dim doc As OpenSpinDocument
        For Each doc In g_spinDocuments
            doc.spinTab.spinDoc.IdentifySynonyms()
        Next
    End Sub

    ''' <summary>
    ''' When checked, the list allows one selection, for a single replacement word. When unchecked,
    ''' clicks toggle several synonyms. Either way focus returns to the article editor.
    ''' </summary>
    Private Sub chkWordReplace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWordReplace.CheckedChanged
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If chkWordReplace.Checked = True Then
            lstSyns.SelectionMode = SelectionMode.One
        Else
            lstSyns.SelectionMode = SelectionMode.MultiSimple
        End If
        If Not doc.isNull Then
            doc.spinTab.spinDoc.artf.Focus()
        End If
    End Sub

    ''' <summary>
    ''' While this box has focus it is the form's accept button target, so Enter triggers btnAddSyn.
    ''' Leave clears it so Enter does nothing special elsewhere.
    ''' </summary>
    Private Sub txtAddSyn_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddSyn.Enter
        Me.AcceptButton = btnAddSyn
    End Sub

    Private Sub txtAddSyn_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddSyn.Leave
        Me.AcceptButton = Nothing
    End Sub

    Private Sub btnAddSyn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSyn.Click
        ' The trimmed, lowercased text is used only for comparison. The item added to the list
        ' keeps the typed case.
        Dim syn As String = txtAddSyn.Text.Trim.ToLower()
        Dim i As Integer
        Dim s As String
        Dim exists As Boolean = False
        Dim info() As String

        'First, check to see if it already exists in the list.
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        info = GetThesaurusInfo(g_currentThesaurus)

        ' Item 1 of the list is used as the thesaurus key, so with fewer than two entries (no
        ' term selected) nothing is added.
        If Not doc.isNull AndAlso lstSyns.Items.Count > 1 Then
            ' Item 1 of the list, lowercased, is the g_synonyms key. Each value is a
            ' pipe-separated string that starts with the key. For example, with key "big" and no
            ' entry, adding "large" stores "big|large". Adding "huge" next gives "big|large|huge".
            Dim key As String = lstSyns.Items(1).ToString.ToLower
            For i = 0 To lstSyns.Items.Count - 1
                s = lstSyns.Items.Item(i)
                If s.ToLower = syn Then
                    ' A word already in the list, in any case, is selected rather than added
                    ' again, and the thesaurus is left unchanged.
                    lstSyns.SelectedIndices.Add(i)
                    exists = True
                    Exit For
                End If
            Next
            If Not exists Then
                lstSyns.Items.Add(txtAddSyn.Text.Trim)
                lstSyns.SelectedIndices.Add(lstSyns.Items.Count - 1)

                ' Only when the thesaurus info flag at index 2 is "-1" is the word also written
                ' into g_synonyms. Otherwise it goes only into the on-screen list.
                If info(2) = "-1" Then
                    s = g_synonyms.Item(key)
                    If s Is Nothing OrElse s.Length = 0 Then
                        s = key & "|" & txtAddSyn.Text.ToLower.Trim()
                    Else
                        s = s & "|" & txtAddSyn.Text.ToLower.Trim()
                    End If
                    g_synonyms.Item(key) = s
                End If
            End If

            doc.spinTab.spinDoc.BuildSynonymsList()

            ' 30 * 60 is 1800 seconds. The custom thesaurus is rebuilt only when more than half an
            ' hour has passed since g_lastThesSave. Otherwise the additions stay in memory.
            If Now.Subtract(g_lastThesSave).TotalSeconds > (30 * 60) Then
                status.Text = "Saving custom thesaurus..."
                Application.DoEvents()
                RebuildCustomThesaurus(info)
                status.Text = "Done."
                Application.DoEvents()
            End If

            ' SynonymMetrics receives the list count less one.
            SynonymMetrics(lstSyns.Items.Count - 1)
            txtAddSyn.Text = ""
            txtAddSyn.Focus()
        End If

    End Sub

    Private Sub txtAddSentence_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddSentence.Enter
        Me.AcceptButton = btnAddSentence
    End Sub

    Private Sub txtAddSentence_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddSentence.Leave
        Me.AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' SetSelectionTypeBySpinTool runs first so the document's SelectionType reflects the newly
    ''' chosen tool tab. The as-you-type checker then moves to that tab's entry box. Only word
    ''' entries ignore sentence capitalization.
    ''' </summary>
    Private Sub tabSpinTools_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabSpinTools.SelectedIndexChanged
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            SetSelectionTypeBySpinTool()
            Select Case doc.spinTab.spinDoc.SelectionType
                Case SpinDocument.SelectionTypeEnum.Word
                    rapidSpellAsYouType.TextBoxBase = txtAddSyn
                    rapidSpellAsYouType.IgnoreIncorrectSentenceCapitalization = True
                Case SpinDocument.SelectionTypeEnum.Sentence
                    rapidSpellAsYouType.TextBoxBase = txtAddSentence
                    rapidSpellAsYouType.IgnoreIncorrectSentenceCapitalization = False
                Case SpinDocument.SelectionTypeEnum.Paragraph
                    rapidSpellAsYouType.TextBoxBase = txtAddParagraph
                    rapidSpellAsYouType.IgnoreIncorrectSentenceCapitalization = False
            End Select
            doc.spinTab.spinDoc.artf.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shift+Tab is tested first because it also reports KeyCode Tab. Both Tab keys move between
    ''' sentences, and Return adds the entry. SuppressKeyPress and Handled keep the key from moving
    ''' focus or reaching the box.
    ''' </summary>
    Private Sub txtAddSentence_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddSentence.KeyDown
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            If e.Shift AndAlso e.KeyCode = Keys.Tab Then
                doc.spinTab.spinDoc.MoveToPreviousSentence()
                e.SuppressKeyPress = True
                e.Handled = True
            ElseIf e.KeyCode = Keys.Tab Then
                doc.spinTab.spinDoc.MoveToNextSentence()
                e.SuppressKeyPress = True
                e.Handled = True
            ElseIf e.KeyCode = Keys.Return Then
                btnAddSentence_Click(sender, New System.EventArgs)
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub btnAddSentence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSentence.Click
        ' Matching is case-insensitive on trimmed text. For example, "The Cat." matches an
        ' existing "the cat." and only selects it.
        Dim sent As String = txtAddSentence.Text.Trim.ToLower()
        Dim i As Integer
        Dim s As String
        Dim exists As Boolean = False
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()

        If Not doc.isNull Then
            For i = 0 To lstSentences.Items.Count - 1
                s = lstSentences.Items.Item(i)
                If s.ToLower = sent Then
                    lstSentences.SelectedIndices.Add(i)
                    exists = True
                    Exit For
                End If
            Next
            If Not exists Then
                lstSentences.Items.Add(txtAddSentence.Text.Trim)
                lstSentences.SelectedIndices.Add(lstSentences.Items.Count - 1)
            End If

            ' The synonyms list is rebuilt even when the sentence already existed, so a selection
            ' added to an existing entry is also picked up.
            doc.spinTab.spinDoc.BuildSynonymsList()

            txtAddSentence.Text = ""
            txtAddSentence.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key handling as the sentence box, but Tab and Shift+Tab step between words.
    ''' </summary>
    Private Sub txtAddSyn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddSyn.KeyDown
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            If e.Shift AndAlso e.KeyCode = Keys.Tab Then
                doc.spinTab.spinDoc.MoveToPreviousWord()
                e.SuppressKeyPress = True
                e.Handled = True
            ElseIf e.KeyCode = Keys.Tab Then
                doc.spinTab.spinDoc.MoveToNextWord()
                e.SuppressKeyPress = True
                e.Handled = True
            ElseIf e.KeyCode = Keys.Return Then
                btnAddSyn_Click(sender, New System.EventArgs)
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub lstSentences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSentences.Click
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            doc.spinTab.spinDoc.BuildSynonymsList()
        End If
    End Sub

    Private Sub toolAutoRewrite_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolAutoRewrite.ButtonClick
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            AutoRewrite(doc)
        End If
    End Sub

    Friend Sub toolNew_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolNew.ButtonClick
        CreateNewArticle()
    End Sub

    ''' <summary>
    ''' Ctrl+N creates a new article through the same routine as the New button.
    ''' </summary>
    Private Sub MainForm_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        If e.Control AndAlso e.KeyCode = Keys.N Then
            CreateNewArticle()
        End If
    End Sub

    Private Sub toolRemoveOriginalWord_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolRemoveOriginalWord.ButtonClick
        Dim doc As OpenSpinDocument = Nothing
        doc = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            RemoveOriginalWord(doc.spinTab.spinDoc)
        End If
    End Sub

    ''' <summary>
    ''' A current document must exist even though every open document is processed. Each tab is
    ''' selected and messages are pumped before its editor is used. The editor's selection is
    ''' collapsed to its start before AutoRewrite. The originally active tab is reselected at the
    ''' end.
    ''' </summary>
    Private Sub toolAutoRewriteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolAutoRewriteOpen.Click
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim doc2 As OpenSpinDocument
        If Not doc.isNull Then
            For Each doc2 In g_spinDocuments
                tabArticles.SelectedTab = doc2.tabPage
                Application.DoEvents()
                doc2.spinTab.spinDoc.artf.Select(doc2.spinTab.spinDoc.artf.SelectionStart, 0)
                AutoRewrite(doc2)
            Next
            tabArticles.SelectedTab = doc.tabPage
            status.Text = "All open documents were successfully rewritten."
        End If
    End Sub

    ''' <summary>
    ''' Same pass as the rewrite-all handler: every open document is selected in turn and gets
    ''' RemoveOriginalWord, and then the first active tab is restored.
    ''' </summary>
    Private Sub toolRemoveOriginalWordAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolRemoveOriginalWordOpen.Click
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim doc2 As OpenSpinDocument
        If Not doc.isNull Then
            For Each doc2 In g_spinDocuments
                tabArticles.SelectedTab = doc2.tabPage
                Application.DoEvents()
                RemoveOriginalWord(doc2.spinTab.spinDoc)
            Next
            tabArticles.SelectedTab = doc.tabPage
            status.Text = "Original word removed from all spintax in all open documents."
        End If
    End Sub

    Private Sub toolUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolUndo.Click

        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            doc.spinTab.spinDoc.DoUndo()
        End If

    End Sub

    Private Sub toolRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolRedo.Click
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            doc.spinTab.spinDoc.DoRedo()
        End If
    End Sub

    Private Sub toolSpinTogether_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolSpinTogether.Click
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            doc.spinTab.spinDoc.SpinSelectedParagraphsTogether()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the bottom tools panel at most 300 pixels tall. For example, with a container height
    ''' of 900 and a taller panel, the splitter moves to 600.
    ''' </summary>
    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SetCurrentSentenceHeight()
        If splitArticlesSpinTools.Panel2.Height > 300 Then
            splitArticlesSpinTools.SplitterDistance = splitArticlesSpinTools.Height - 300
        End If
    End Sub

    Private Sub txtAddParagraph_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddParagraph.Enter
        Me.AcceptButton = btnAddParagraph
    End Sub

    Private Sub txtAddParagraph_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddParagraph.Leave
        Me.AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' Same key handling as the sentence box, but Tab and Shift+Tab step between paragraphs.
    ''' </summary>
    Private Sub txtAddParagraph_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddParagraph.KeyDown
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            If e.Shift AndAlso e.KeyCode = Keys.Tab Then
                doc.spinTab.spinDoc.MoveToPreviousParagraph()
                e.SuppressKeyPress = True
                e.Handled = True
            ElseIf e.KeyCode = Keys.Tab Then
                doc.spinTab.spinDoc.MoveToNextParagraph()
                e.SuppressKeyPress = True
                e.Handled = True
            ElseIf e.KeyCode = Keys.Return Then
                btnAddParagraph_Click(sender, New System.EventArgs)
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same find-or-append pattern as the sentence add. A match in any case is selected, and new
    ''' text is added trimmed with its original case.
    ''' </summary>
    Private Sub btnAddParagraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddParagraph.Click
        Dim par As String = txtAddParagraph.Text.Trim.ToLower()
        Dim i As Integer
        Dim s As String
        Dim exists As Boolean = False
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()

        If Not doc.isNull Then
            For i = 0 To lstParagraphs.Items.Count - 1
                s = lstParagraphs.Items.Item(i)
                If s.ToLower = par Then
                    lstParagraphs.SelectedIndices.Add(i)
                    exists = True
                    Exit For
                End If
            Next
            If Not exists Then
                lstParagraphs.Items.Add(txtAddParagraph.Text.Trim)
                lstParagraphs.SelectedIndices.Add(lstParagraphs.Items.Count - 1)
            End If

            doc.spinTab.spinDoc.BuildSynonymsList()

            txtAddParagraph.Text = ""
            txtAddParagraph.Focus()
        End If
    End Sub

    ''' <summary>
    ''' shouldSave becomes True when any open document has changes or has no file name. Only the
    ''' current document is then passed to SaveDocument. A loaded project is saved separately
    ''' whenever g_projectSaved is False.
    ''' </summary>
    Friend Sub toolSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolSave.Click

        Dim doc As OpenSpinDocument
        Dim shouldSave As Boolean = False
        For Each doc In g_spinDocuments
            If doc.spinTab.spinDoc.HasChanges Or doc.fileName = "" Then
                shouldSave = True
                Exit For
            End If
        Next

        doc = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            If shouldSave Then
                SaveDocument(doc)
            End If
        End If

        'Saving the project.
        If Not (g_projectRoot Is Nothing) AndAlso g_projectSaved = False Then
            SaveCurrentProject()
        End If

    End Sub

    ''' <summary>
    ''' Save As prefers the current document. The project is saved under a new name only when no
    ''' document tab is active.
    ''' </summary>
    Private Sub toolSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolSaveAs.Click
        Dim doc As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not doc.isNull Then
            SaveDocumentAs(doc)
        ElseIf Not (g_projectRoot Is Nothing) Then
            SaveCurrentProjectAs()
        End If
    End Sub

    Private Sub toolClipboardCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolClipboardCopy.Click
        DoClipboardCopy()
    End Sub

End Class
