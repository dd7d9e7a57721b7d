' Runs the main window's ribbon and toolbar commands and its shutdown sequence, as part of the
' MainForm class. Document commands start from CurrentOpenSpinDocument(), leave early when it
' reports isNull, and work on the SpinDocument reached through spinTab.spinDoc and its artf text
' box. Commands for all open documents walk the shared g_spinDocuments list, selecting each tab
' and pumping messages with Application.DoEvents so the user sees which article is being
' processed. Option dialogs are seeded from the g_last_options_* globals. Article generation sends
' the text to a remote service and writes the returned bytes to disk, and closing prompts to save
' before rebuilding the thesaurus and posting feedback.
#Region "Imports"

Imports System.IO
Imports System.Drawing.Printing
Imports System.Web

#End Region

#Region "Namespace"

Partial Public Class MainForm
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

#Region "MainForm_FormClosing"

    ''' <summary>
    ''' A Cancel answer to either prompt sets e.Cancel and returns before the window hides, but the
    ''' dock and ribbon layout have already been persisted by then. Only when both prompts pass does
    ''' shutdown go on to the thesaurus rebuild, the server posts and End. End stops the process at
    ''' once, so nothing placed after it runs.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '-------------------------------------------------------------------------------------
        ' MainForm_FormClosing
        '
        ' Main form is closing.  Verify with the user that it's OK to quit if there are
        ' unsaved changes.  Save the layout, rebuild the custom thesaurus and post
        ' feedback to the server before quitting.
        '-------------------------------------------------------------------------------------

        Dim result As DialogResult
        Dim spinDoc As OpenSpinDocument
        Dim hasChanges As Boolean = False
        ' The thesaurus info is read on entry, before any save or discard below, and this same
        ' array is later handed to RebuildCustomThesaurus.
        Dim customSyns As String() = GetThesaurusInfo(g_currentThesaurus)

        ' Save the ribbon layout.
        MainFormDockingManager.SaveDockState(m_app)
        ' Dock state and ribbon state are written into m_app, and PersistNow then flushes them.
        ' DoEvents lets pending UI messages run before any prompt appears.
        ribbonControl.SaveState(m_app)
        m_app.PersistNow()
        Application.DoEvents()

        ' Check if any documents have changed.
        For Each spinDoc In g_spinDocuments
            ' One changed document is enough to trigger the prompt, so the scan stops at the first
            ' hit.
            If spinDoc.spinTab.spinDoc.HasChanges Then
                hasChanges = True
                Exit For
            End If
        Next

        If hasChanges Then
            result = MessageBox.Show( _
                "There are open documents with unsaved changes.  Would you like to save these documents before exiting?", _
                "Unsaved Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            ' Cancel keeps the form open. The layout saved above stays saved.
            If result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub

            ElseIf result = Windows.Forms.DialogResult.Yes Then

                ' Yes saves only the documents that report HasChanges; unchanged ones are not
                ' rewritten.
                For i As Integer = 0 To g_spinDocuments.Count - 1
                    spinDoc = g_spinDocuments(i)
                    If spinDoc.spinTab.spinDoc.HasChanges Then
                        SaveDocument(spinDoc)
                    End If
                Next

            ElseIf result = Windows.Forms.DialogResult.No Then
                ' Discard changes.
                ClearAutoSaveFiles()
            End If
        End If

        ' The project prompt is separate: it appears only when a project root exists and
        ' g_projectSaved is False. Cancel here also aborts closing, even if documents were already
        ' saved by the prompt above.
        If Not g_projectRoot Is Nothing AndAlso Not g_projectSaved Then
            Result = MessageBox.Show( _
                "The current project has not been saved.  Would you like to save it before exiting?", _
                "Unsaved Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If Result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub

            ElseIf Result = Windows.Forms.DialogResult.Yes Then

                SaveCurrentProject()

            ElseIf Result = Windows.Forms.DialogResult.No Then
                ' No discards by clearing the autosave files, the same step taken when the
                ' document prompt is declined.
                ClearAutoSaveFiles()
            End If
        End If

        ' The window is hidden before the slow steps below. The status label is still updated, and
        ' DoEvents pumps messages so it repaints.
        Me.Hide()

        status.Text = "Rebuilding custom thesaurus..."
        Application.DoEvents()
        RebuildCustomThesaurus(customSyns)
        status.Text = "Done."
        Application.DoEvents()

        ' Submit removed synonyms to the web service.
        PostRemovedSynsToServer()

        ' Only the active document goes through PostToServer, and only when one exists. The
        ' negative-vote loop below covers every entry in g_spinDocuments.
        spinDoc = CurrentOpenSpinDocument()
        If Not spinDoc.isNull Then PostToServer(spinDoc)

        ' Submit negative feedback to the server.
        For Each spinDoc In g_spinDocuments
            PostNegativeVotesToServer(spinDoc)
        Next

        ' Quit application.
        End

    End Sub

#End Region

#Region "spinToolsEasySpin_ListClick"

    ''' <summary>
    ''' No isNull check comes before the spinTab access, so this handler needs a document to be open
    ''' whenever the EasySpin list raises ListClick.
    ''' </summary>
    Private Sub spinToolsEasySpin_ListClick() Handles spinToolsEasySpin.ListClick
        '-------------------------------------------------------------------------------------
        ' spinToolsEasySpin_ListClick
        '
        ' EasySpin was clicked.  Replace the text.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim d As SpinDocument = spinDoc.spinTab.spinDoc

        ' IgnoreChanges is raised around the insertion so the document's change tracking doesn't
        ' react to text written by this handler. The unsaved mark is then set once, explicitly,
        ' through MarkAsUnsaved(False).
        d.IgnoreChanges = True
        d.AddCodedTextFast(spinToolsEasySpin.GetSpin, True, False, True)
        d.IgnoreChanges = False
        d.MarkAsUnsaved(False)
        ' Focus goes back to the article box so typing continues in the editor after a list click.
        d.artf.Focus()
        d = Nothing

    End Sub

#End Region

#Region "spinToolsEasySpin_KeyDown"

    ''' <summary>
    ''' Tab moves forward one sentence and Shift+Tab moves back one. Any other key passes through
    ''' untouched.
    ''' </summary>
    Private Sub spinToolsEasySpin_KeyDown( _
        ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs _
    )
        '-------------------------------------------------------------------------------------
        ' spinToolsEasySpin_KeyDown
        '
        ' Handle the Tab key being pressed which jumps to the previous and next 
        ' EasySpin() groups.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        ' Shift+Tab has to be tested first, because the plain Keys.Tab test below would also match
        ' it. Both branches set SuppressKeyPress and Handled so no tab character reaches the
        ' control.
        If e.Shift AndAlso e.KeyCode = Keys.Tab Then
            spinDoc.spinTab.spinDoc.MoveToPreviousSentence()
            e.SuppressKeyPress = True
            e.Handled = True
        ElseIf e.KeyCode = Keys.Tab Then
            spinDoc.spinTab.spinDoc.MoveToNextSentence()
            e.SuppressKeyPress = True
            e.Handled = True
        End If

    End Sub

#End Region

#Region "spinToolsNestedSpin_SpinChanged"

    ''' <summary>
    ''' spinText arrives with the nested-spin control's SpinChanged event. It is inserted through
    ''' the same IgnoreChanges bracket and AddCodedTextFast call as the EasySpin list click, and
    ''' focus then returns to the article box.
    ''' </summary>
    Private Sub spinToolsNestedSpin_SpinChanged(ByVal spinText As String) Handles spinToolsNestedSpin.SpinChanged
        '-------------------------------------------------------------------------------------
        ' spinToolsNestedSpin_SpinChanged
        '
        ' One of the nested spin buttons got clicked.  Tell the spinDoc about the new
        ' spin text.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim d As SpinDocument = spinDoc.spinTab.spinDoc

        d.IgnoreChanges = True
        d.AddCodedTextFast(spinText, True, False, True)
        d.IgnoreChanges = False
        d.artf.Focus()
        d = Nothing

    End Sub

#End Region

#Region "btnLeft_Click"

    ''' <summary>
    ''' The navigation unit follows the selected spin-tools tab. The word/phrase and nested-spin
    ''' tabs move by word, the sentence and EasySpin tabs by sentence, and the paragraph tab by
    ''' paragraph. The Case strings must match the tab pages' Name values exactly; any other name
    ''' falls through and nothing moves.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        '-------------------------------------------------------------------------------------
        ' btnLeft_Click
        '
        ' 'Left' button pressed.  Find the previous word, sentence, or paragraph.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        Select Case tabSpinTools.SelectedTab.Name
            Case "tabSpinToolsWordPhrase", "tabSpinToolsNestedSpin"
                spinDoc.spinTab.spinDoc.MoveToPreviousWord()

            Case "tabSpinToolsSentence", "tabSpinToolsEasySpin"
                spinDoc.spinTab.spinDoc.MoveToPreviousSentence()

            Case "tabSpinToolsParagraph"
                spinDoc.spinTab.spinDoc.MoveToPreviousParagraph()

        End Select

    End Sub

#End Region

#Region "btnRight_Click"

    ''' <summary>
    ''' This uses the same tab-to-unit mapping as btnLeft_Click but moves forward. A renamed tab
    ''' page would stop navigation in both handlers.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        '-------------------------------------------------------------------------------------
        ' btnRight_Click
        '
        ' 'Right' button pressed.  Find the next word, sentence, or paragraph.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        Select Case tabSpinTools.SelectedTab.Name
            Case "tabSpinToolsWordPhrase", "tabSpinToolsNestedSpin"
                spinDoc.spinTab.spinDoc.MoveToNextWord()

            Case "tabSpinToolsSentence", "tabSpinToolsEasySpin"
                spinDoc.spinTab.spinDoc.MoveToNextSentence()

            Case "tabSpinToolsParagraph"
                spinDoc.spinTab.spinDoc.MoveToNextParagraph()

        End Select

    End Sub

#End Region

#Region "btnReplaceAll_Click"

    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        '-------------------------------------------------------------------------------------
        ' btnReplaceAll_Click
        '
        ' 'Replace All' button pressed.  Replace all spins if it's a word, sentence, or
        ' paragraph spin.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        ' The document does the whole replacement; this handler only guards against there being no
        ' open document.
        spinDoc.spinTab.spinDoc.ReplaceAllSpins()

    End Sub

#End Region

#Region "chkSpinSkip_CheckedChanged"

    Private Sub chkSpinSkip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSpinSkip.CheckedChanged
        '-------------------------------------------------------------------------------------
        ' chkSpinSkip_CheckedChanged
        '
        ' Skip spinning buttons.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        ' The only action taken on toggle is handing focus back to the article box, so clicking
        ' the checkbox doesn't leave keyboard input on it.
        spinDoc.spinTab.spinDoc.artf.Focus()

    End Sub

#End Region

#Region "chkSynsAlpha_CheckedChanged"

    Private Sub chkSynsAlpha_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSynsAlpha.CheckedChanged
        '-------------------------------------------------------------------------------------
        ' chkSynsAlpha_CheckedChanged
        '
        ' Alphabetize checkbox was changed.  Sort the synonym list in the listbox.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        ' Sorted is set even with no document open, so the preference is already in place for the
        ' next fill. With a document open, ShowSynonyms refills the list so the new order shows at
        ' once.
        lstSyns.Sorted = chkSynsAlpha.Checked

        If Not spinDoc.isNull Then
            spinDoc.spinTab.spinDoc.artf.Focus()
            ShowSynonyms(spinDoc.spinTab.spinDoc)
        End If

    End Sub

#End Region

#Region "tabArticles_SelectedIndexChanged"

    ''' <summary>
    ''' Switching articles refreshes whichever spin-tools panel is visible for the newly selected
    ''' document, then updates the status bar. For example, WordCount 250 and Uniqueness 80 show
    ''' "250 Words" and "80% Unique". With a zero word count and at least one tab page open, both
    ''' labels read "Calculating.." instead. In either case UpdateSpinStats(False) is called.
    ''' </summary>
    Private Sub tabArticles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabArticles.SelectedIndexChanged
        '-------------------------------------------------------------------------------------
        ' tabArticles_SelectedIndexChanged
        '
        ' Select a different tab.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        Select Case tabSpinTools.SelectedTab.Name
            Case "tabSpinToolsWordPhrase"
                ShowSynonyms(spinDoc.spinTab.spinDoc)

            Case "tabSpinToolsSentence"
                ShowSentences(spinDoc.spinTab.spinDoc)

            Case "tabSpinToolsParagraph"
                ShowParagraphs(spinDoc.spinTab.spinDoc)

            Case "tabSpinToolsEasySpin"
                ShowEasySpin(spinDoc.spinTab.spinDoc)

            Case "tabSpinToolsNestedSpin"
                ShowNestedSpin(spinDoc.spinTab.spinDoc)

        End Select

        If spinDoc.spinTab.spinDoc.WordCount > 0 Then
            statusWordCount.Text = spinDoc.spinTab.spinDoc.WordCount & " Words"
            statusUniqueness.Text = spinDoc.spinTab.spinDoc.Uniqueness & "% Unique"
            spinDoc.spinTab.spinDoc.UpdateSpinStats(False)

        ElseIf tabArticles.TabPages.Count > 0 Then
            statusWordCount.Text = "Calculating.."
            statusUniqueness.Text = "Calculating.."
            spinDoc.spinTab.spinDoc.UpdateSpinStats(False)

        End If

    End Sub

#End Region

#Region "toolCheckSpelling_Click"

    ''' <summary>
    ''' The body matches toolCheckSpelling_ButtonClick. With no Handles clause, it fires only for
    ''' events it is explicitly attached to.
    ''' </summary>
    Private Sub toolCheckSpelling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '-------------------------------------------------------------------------------------
        ' toolCheckSpelling_Click
        '
        ' Run spell check on the doc.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        ' The dialog checks the article box in place. The document and project are then marked
        ' unsaved after every run, whether or not any word was corrected.
        rapidSpellDialogBox.TextBoxBaseToCheck = spinDoc.spinTab.spinDoc.artf
        rapidSpellDialogBox.Check()
        spinDoc.spinTab.spinDoc.MarkAsUnsaved(False)
        ProjectMarkUnsaved()

    End Sub

#End Region

#Region "toolCheckSpelling_ButtonClick"

    Private Sub toolCheckSpelling_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolCheckSpelling.ButtonClick
        '-------------------------------------------------------------------------------------
        ' toolCheckSpelling_ButtonClick
        '
        ' Run spell check on the doc.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        ' The dialog checks the article box in place. The document and project are marked unsaved
        ' after every run, whether or not anything changed.
        rapidSpellDialogBox.TextBoxBaseToCheck = spinDoc.spinTab.spinDoc.artf
        rapidSpellDialogBox.Check()
        spinDoc.spinTab.spinDoc.MarkAsUnsaved(False)
        ProjectMarkUnsaved()

    End Sub

#End Region

#Region "toolStripSpellCheckOpen_Click"

    ''' <summary>
    ''' The spell dialog runs once per open document, in list order. idx counts every list entry,
    ''' null ones included, so the finished box is enabled only while the last entry of
    ''' g_spinDocuments is being checked. For example, with three documents the first two runs set
    ''' ShowFinishedBoxAtEnd to False and the third sets it to True.
    ''' </summary>
    Private Sub toolStripSpellCheckOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripSpellCheckOpen.Click
        '-------------------------------------------------------------------------------------
        ' toolStripSpellCheckOpen_Click
        '
        ' Run spell check on all docs.
        '-------------------------------------------------------------------------------------

        Dim idx As Integer = 0
        Dim spinDoc As OpenSpinDocument

        For Each spinDoc In g_spinDocuments
            If Not spinDoc.isNull Then

                If idx = g_spinDocuments.Count - 1 Then
                    rapidSpellDialogBox.ShowFinishedBoxAtEnd = True
                Else
                    rapidSpellDialogBox.ShowFinishedBoxAtEnd = False
                End If

                ' Selecting the tab and pumping messages brings the document into view before the
                ' dialog opens on it.
                tabArticles.SelectedTab = spinDoc.tabPage

                Application.DoEvents()

                ' Modal is forced on so each check finishes before the loop moves to the next
                ' document.
                rapidSpellDialogBox.Modal = True
                rapidSpellDialogBox.TextBoxBaseToCheck = spinDoc.spinTab.spinDoc.artf
                rapidSpellDialogBox.Check()
                spinDoc.spinTab.spinDoc.MarkAsUnsaved(False)
                ProjectMarkUnsaved()
            End If

            idx += 1
        Next spinDoc

        ' Both dialog settings are put back after the loop, so later single-document checks run
        ' with Modal False and still show the finished box.
        rapidSpellDialogBox.Modal = False
        rapidSpellDialogBox.ShowFinishedBoxAtEnd = True

    End Sub

#End Region

#Region "toolAutoSelectSynonyms_ButtonClick"

    Private Sub toolAutoSelectSynonyms_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolAutoSelectSynonyms.ButtonClick
        '-------------------------------------------------------------------------------------
        ' toolAutoSelectSynonyms_ButtonClick
        '
        ' Run the AutoSelectSynonyms() utility.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        ' The remembered options are used directly, with no dialog. The last argument is True here
        ' and False in the all-documents version.
        DoAutoSelectSynonyms(spinDoc, g_last_options_autoSelectSynonyms, True)
        status.Text = "Synonyms selected."

    End Sub

#End Region

#Region "toolAutoSelectSynonymsOpen_Click"

    Private Sub toolAutoSelectSynonymsOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolAutoSelectSynonymsOpen.Click
        '-------------------------------------------------------------------------------------
        ' toolAutoSelectSynonymsOpen_Click
        '
        ' Run the AutoSelectSynonyms() utility on all open documents.  Ask for settings.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim thisSpinDoc As OpenSpinDocument
        Dim result As DialogResult
        ' The dialog is seeded with the last used options. Any result other than OK leaves every
        ' document untouched.
        Dim o As New AutoSelectSynonyms(g_last_options_autoSelectSynonyms)

        result = o.ShowDialog(Me)
        If result <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' Each document's tab is selected and messages are pumped before it is processed, so the
        ' user sees which article is changing. The options edited in this dialog (o.Options) are
        ' applied to every document.
        For Each thisSpinDoc In g_spinDocuments
            tabArticles.SelectedTab = thisSpinDoc.tabPage
            Application.DoEvents()

            DoAutoSelectSynonyms(thisSpinDoc, o.Options, False)
        Next

        ' The tab that was active when the command started is captured at the top and reselected
        ' here.
        tabArticles.SelectedTab = spinDoc.tabPage
        status.Text = "Synonyms selected in all open documents."

    End Sub

#End Region

#Region "toolManageMyFavorites_Click"

    Private Sub toolManageMyFavorites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolManageMyFavorites.Click
        '-------------------------------------------------------------------------------------
        ' toolManageMyFavorites_Click
        '
        ' Manage Favorites groups.
        '-------------------------------------------------------------------------------------

        Dim f As New Favorites()
        ' Favorites are edited entirely inside the modal dialog; its result isn't read here.
        f.ShowDialog(Me)

    End Sub

#End Region

#Region "toolReplaceMyFavorites_ButtonClick"

    Private Sub toolReplaceMyFavorites_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolReplaceMyFavorites.ButtonClick
        '-------------------------------------------------------------------------------------
        ' toolReplaceMyFavorites_ButtonClick
        '
        ' Replace favorites button was clicked.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        ' This runs with g_last_options_replaceFavorites and shows no dialog, like the
        ' single-document synonym command.
        DoReplaceFavorites(spinDoc, g_last_options_replaceFavorites, True)
        status.Text = "Favorites replaced."

    End Sub

#End Region

#Region "toolReplaceMyFavoritesOpen_Click"

    Private Sub toolReplaceMyFavoritesOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolReplaceMyFavoritesOpen.Click
        '-------------------------------------------------------------------------------------
        ' toolReplaceMyFavoritesOpen_Click
        '
        ' Replace My Favorites in all open documents.
        '-------------------------------------------------------------------------------------

        Dim f As New FavoritesCategory()
        Dim result As DialogResult
        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim thisSpinDoc As OpenSpinDocument

        ' The category dialog is filled from the shared g_favorites before it opens, and only OK
        ' lets the replacement proceed.
        f.LoadFavorites(g_favorites)
        result = f.ShowDialog(Me)
        If result <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        For Each thisSpinDoc In g_spinDocuments
            ' Null entries in the document list are skipped here, as in the Everyone's Favorites
            ' loop.
            If thisSpinDoc.isNull Then Continue For

            tabArticles.SelectedTab = thisSpinDoc.tabPage
            Application.DoEvents()

            DoReplaceFavorites(thisSpinDoc, f.Options, False)
        Next

        ' The command returns to the document that was active when it started.
        tabArticles.SelectedTab = spinDoc.tabPage
        status.Text = "Favorites replaced in all open documents."

    End Sub

#End Region

#Region "toolReplaceEveryonesFavorites_ButtonClick"

    Private Sub toolReplaceEveryonesFavorites_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolReplaceEveryonesFavorites.ButtonClick
        '-------------------------------------------------------------------------------------
        ' toolReplaceEveryonesFavorites_ButtonClick
        '
        ' Replace Everyone's Favorites button was clicked.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        If spinDoc.isNull Then Exit Sub

        ' The stored Everyone's Favorites options are used without showing a dialog.
        DoReplaceAllFavorites(spinDoc, g_last_options_replaceEveryonesFavorites, True)
        status.Text = "Replaced Everyone's Favorites."

    End Sub

#End Region

#Region "toolReplaceEveryonesFavoritesOpen_Click"

    Private Sub toolReplaceEveryonesFavoritesOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolReplaceEveryonesFavoritesOpen.Click
        '-------------------------------------------------------------------------------------
        ' toolReplaceEveryonesFavoritesOpen_Click
        '
        ' Replace Everyone's Favorites in all open documents.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim thisSpinDoc As OpenSpinDocument
        Dim result As DialogResult
        ' The dialog is seeded from the stored options. The edited o.Options, not the stored ones,
        ' drive the loop below.
        Dim o As New ReplaceEveryonesFavorites(g_last_options_replaceEveryonesFavorites)

        result = o.ShowDialog(Me)
        If result <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        For Each thisSpinDoc In g_spinDocuments
            If thisSpinDoc.isNull Then Continue For

            tabArticles.SelectedTab = thisSpinDoc.tabPage
            Application.DoEvents()

            DoReplaceAllFavorites(thisSpinDoc, o.Options, False)
        Next

        tabArticles.SelectedTab = spinDoc.tabPage
        status.Text = "Replaced Everyone's Favorites on all open documents."

    End Sub

#End Region

#Region "toolClipboardPaste_Click"

    ''' <summary>
    ''' Everything is delegated to DoClipboardPaste, so this handler holds no clipboard logic of its
    ''' own.
    ''' </summary>
    Private Sub toolClipboardPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolClipboardPaste.Click
        '-------------------------------------------------------------------------------------
        ' toolClipboardPaste_Click
        '
        ' Paste a word, sentence, or paragraph from the most recent copy or cut.
        '-------------------------------------------------------------------------------------

        DoClipboardPaste()

    End Sub

#End Region

#Region "toolClipboardCut_Click"

    ''' <summary>
    ''' Everything is delegated to DoClipboardCut; the handler adds nothing.
    ''' </summary>
    Private Sub toolClipboardCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolClipboardCut.Click
        '-------------------------------------------------------------------------------------
        ' toolClipboardCut_Click
        '
        ' Cut a word, sentence, or paragraph and add to the clipboard collection.
        '-------------------------------------------------------------------------------------

        DoClipboardCut()

    End Sub

#End Region

#Region "toolFind_Click"

    ''' <summary>
    ''' The first child of panFindReplace is cast to FindReplace, so that control must stay at index
    ''' 0. The find tab is chosen and its text box focused before the docking manager activates the
    ''' panel, so the panel comes up ready for typing.
    ''' </summary>
    Friend Sub toolFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolFind.Click
        '-------------------------------------------------------------------------------------
        ' toolFind_Click
        '
        ' Search for text.
        '-------------------------------------------------------------------------------------

        Dim findPanel As FindReplace = panFindReplace.Controls(0)

        findPanel.tabFindReplace.SelectedTab = findPanel.tabFind
        findPanel.ActiveControl = findPanel.txtFind
        findPanel.txtFind.Focus()

        MainFormDockingManager.ActivateControl(panFindReplace)

    End Sub

#End Region

#Region "toolReplace_Click"

    ''' <summary>
    ''' This works like toolFind_Click but selects the replace tab and focuses txtFind2, the search
    ''' box on that tab.
    ''' </summary>
    Private Sub toolReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolReplace.Click
        '-------------------------------------------------------------------------------------
        ' toolReplace_Click
        '
        ' Replace text.
        '-------------------------------------------------------------------------------------

        Dim findPanel As FindReplace = panFindReplace.Controls(0)

        findPanel.tabFindReplace.SelectedTab = findPanel.tabReplace
        findPanel.ActiveControl = findPanel.txtFind2
        findPanel.txtFind2.Focus()

        MainFormDockingManager.ActivateControl(panFindReplace)

    End Sub

#End Region

#Region "cboArticleFont_SelectedIndexChanged"

    ''' <summary>
    ''' The family from cboArticleFont.Text is applied to each document's article box, and each box
    ''' keeps its current size.
    ''' </summary>
    Private Sub cboArticleFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboArticleFont.SelectedIndexChanged
        '-------------------------------------------------------------------------------------
        ' cboArticleFont_SelectedIndexChanged
        '
        ' Set the article font.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument

        For Each spinDoc In g_spinDocuments
            ' Repainting is stopped while the font changes and the coded text is rebuilt, so the
            ' box redraws once at StartRepaint instead of during each step.
            spinDoc.spinTab.spinDoc.artf.StopRepaint()

            spinDoc.spinTab.spinDoc.artf.Font = New Font(cboArticleFont.Text, spinDoc.spinTab.spinDoc.artf.Font.Size)
            ' The box's own text is fed back through AddCodedTextFast so the coded formatting is
            ' applied again in the new font.
            spinDoc.spinTab.spinDoc.AddCodedTextFast(spinDoc.spinTab.spinDoc.artf.Text, False, False, True)

            spinDoc.spinTab.spinDoc.artf.StartRepaint()

            ' The two side boxes take the article box's new Font object, so all three boxes show
            ' the same font.
            spinDoc.spinTab.txtCopyscape.Font = spinDoc.spinTab.spinDoc.artf.Font
            spinDoc.spinTab.txtFlatSpin.Font = spinDoc.spinTab.spinDoc.artf.Font

            ' SaveSettings runs once per document inside the loop. With no documents open it
            ' doesn't run at all, and only the project tree font changes.
            SaveSettings()
        Next spinDoc

        ' The project tree follows the chosen family as well, at its own size.
        tvwProject.Font = New Font(cboArticleFont.Text, tvwProject.Font.Size)

    End Sub

#End Region

#Region "cboArticleFontSize_SelectedIndexChanged"

    ''' <summary>
    ''' Each article box keeps its family and takes the size parsed from cboArticleFontSize.Text.
    ''' That text must convert to a Single, for example "12" becomes 12.0; otherwise CSng throws.
    ''' </summary>
    Private Sub cboArticleFontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboArticleFontSize.SelectedIndexChanged
        '-------------------------------------------------------------------------------------
        ' cboArticleFontSize_SelectedIndexChanged
        '
        ' Set the font size.
        '-------------------------------------------------------------------------------------

        Dim spinDoc As OpenSpinDocument

        For Each spinDoc In g_spinDocuments
            spinDoc.spinTab.spinDoc.artf.StopRepaint()

            spinDoc.spinTab.spinDoc.artf.Font = _
                New Font(spinDoc.spinTab.spinDoc.artf.Font.FontFamily, CSng(cboArticleFontSize.Text))
            spinDoc.spinTab.spinDoc.AddCodedTextFast(spinDoc.spinTab.spinDoc.artf.Text, False, False, True)

            spinDoc.spinTab.spinDoc.artf.StartRepaint()

            spinDoc.spinTab.txtCopyscape.Font = spinDoc.spinTab.spinDoc.artf.Font
            spinDoc.spinTab.txtFlatSpin.Font = spinDoc.spinTab.spinDoc.artf.Font

            SaveSettings()
        Next spinDoc

        ' The project tree keeps its family and takes the same parsed size.
        tvwProject.Font = New Font(tvwProject.Font.FontFamily, CSng(cboArticleFontSize.Text))

    End Sub

#End Region

#Region "toolGenerateArticles_ButtonClick"

    ''' <summary>
    ''' The command builds default generation options and refuses to go on if brackets are
    ''' mismatched. It then lets the user adjust the options, sends the article to the remote
    ''' generator, and saves the returned bytes as a .txt or .zip file.
    ''' </summary>
    Friend Sub toolGenerateArticles_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolGenerateArticles.ButtonClick
        '-------------------------------------------------------------------------------------
        ' toolGenerateArticles_ButtonClick
        '
        ' Start generating articles.
        '-------------------------------------------------------------------------------------

        Dim fs As FileStream
        Dim writer As BinaryWriter
        Dim empty As String = ""
        Dim http As New EasyHttp()
        Dim error_response As String = ""
        Dim options As New GenerateOptions()
        Dim optionsStruct As GenerateOptions.GenerateOptionsStruct
        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim response() As Byte

        If spinDoc.isNull Then Exit Sub

        ' These defaults appear in the dialog: 10 articles with the prefix "article", the
        ' separator "#BREAK#", one file per article, and NthSynonym off.
        optionsStruct.Count = 10
        optionsStruct.Prefix = "article"
        optionsStruct.NthSynonym = False
        optionsStruct.SingleTextFile = False
        optionsStruct.SeperatorText = "#BREAK#"
        options.Options = optionsStruct

        ' Generation is refused while brackets are unbalanced. IdentifyMismatch is asked to point
        ' out the problem, and nothing is sent.
        If spinDoc.spinTab.spinDoc.CheckForMismatchedBrackets Then
            spinDoc.spinTab.spinDoc.IdentifyMismatch(Nothing, -1)
            Exit Sub
        End If

        ' When this tab uses merge data, the dialog is prepared for it before it is shown.
        If spinDoc.spinTab.UseMergeData Then
            options.MergeData()
        End If

        If options.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The struct is replaced with whatever the dialog returned, so every request field below
        ' comes from the user's final choices.
        optionsStruct = options.Options

        If spinDoc.spinTab.UseMergeData Then
            ' Merge mode sends unique=False plus the tab's MergeData as csv, while the plain
            ' request below sends unique=True and no csv. Free-text fields are URL-encoded. Count
            ' and the two Booleans go as plain text, for example count=10, singlefile=False,
            ' indexspin=True.
            response = GetURLDataBin(Nothing, "http://articletool.example/", _
                "uniq=" & g_uniq & "" & _
                "&action=app_spin" & _
                "&unique=False" & _
                "&count=" & optionsStruct.Count & _
                "&prefix=" & HttpUtility.UrlEncode(optionsStruct.Prefix) & _
                "&singlefile=" & optionsStruct.SingleTextFile.ToString & _
                "&septext=" & HttpUtility.UrlEncode(optionsStruct.SeperatorText) & _
                "&article=" & HttpUtility.UrlEncode(spinDoc.spinTab.spinDoc.artf.Text) & _
                "&indexspin=" & optionsStruct.NthSynonym.ToString & _
                "&csv=" & HttpUtility.UrlEncode(spinDoc.spinTab.MergeData), _
                "", "")
        Else
            response = GetURLDataBin(Nothing, "http://articletool.example/", _
                "uniq=" & g_uniq & "" & _
                "&action=app_spin" & _
                "&unique=True" & _
                "&count=" & optionsStruct.Count & _
                "&prefix=" & HttpUtility.UrlEncode(optionsStruct.Prefix) & _
                "&singlefile=" & optionsStruct.SingleTextFile.ToString & _
                "&septext=" & HttpUtility.UrlEncode(optionsStruct.SeperatorText) & _
                "&article=" & HttpUtility.UrlEncode(spinDoc.spinTab.spinDoc.artf.Text) & _
                "&indexspin=" & optionsStruct.NthSynonym.ToString, _
                "", "")
        End If
        ' The service answers -1 in place of the articles when the login is not valid.
        error_response = System.Text.Encoding.UTF8.GetString(response)

        ' Anything other than exactly "-1" is treated as the generated output itself, whether that
        ' is text or zip bytes.
        If error_response = "-1" Then
            PleaseLogin()
        Else
            ' The save filter follows SingleTextFile: a single text file when True, a zip archive
            ' otherwise. FileName is cleared so no earlier name is offered.
            If optionsStruct.SingleTextFile Then
                saveZip.Filter = "Text File (*.txt)|*.txt"
                saveZip.FileName = ""
            Else
                saveZip.Filter = "Zip Archive (*.zip)|*.zip"
                saveZip.FileName = ""
            End If

            If saveZip.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' FileMode.Create overwrites an existing file. The response bytes are written
                ' unchanged, with no decoding.
                fs = New FileStream(saveZip.FileName, FileMode.Create, FileAccess.Write)
                writer = New BinaryWriter(fs)

                writer.Write(response)

                writer.Close()
                fs.Close()

                ' The article is posted to the server only after a successful save; cancelling the
                ' save dialog skips both the write and the post.
                PostToServer(spinDoc)
            End If
        End If

    End Sub

#End Region

#Region "toolArticleDirectory_Click"

    Private Sub toolArticleDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolArticleDirectory.Click
        '-------------------------------------------------------------------------------------
        ' toolArticleDirectory_Click
        '
        ' Start a new article directory submission.
        '-------------------------------------------------------------------------------------

        Dim ad As New ArticleDirectory()

        ad.ShowDialog(Me)

    End Sub

#End Region

#Region "toolExportSpin_Click"

    Private Sub toolExportSpin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolExportSpin.Click
        '-------------------------------------------------------------------------------------
        ' toolExportSpin_Click
        '
        ' Export spin.
        '-------------------------------------------------------------------------------------

        Dim o As New Export()
        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()

        If spinDoc.isNull Then Exit Sub

        ' The raw article text, spin markup included, is handed to the export dialog.
        o.Article = spinDoc.spinTab.spinDoc.artf.Text
        o.ShowDialog(Me)

    End Sub

#End Region

#Region "toolPostToBlog_ButtonClick"

    Private Sub toolPostToBlog_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolPostToBlog.Click
        '-------------------------------------------------------------------------------------
        ' toolPostToBlog_ButtonClick
        '
        ' Start posting to the blog.
        '-------------------------------------------------------------------------------------

        Dim o As New PostToBlog()
        Dim idx As Integer
        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()

        If spinDoc.isNull Then Exit Sub

        ' The article is posted before the title check, so it is sent even when the format message
        ' below stops the command.
        PostToServer(spinDoc)

        ' The first line feed splits the title from the body. For example, "My Title" & vbLf &
        ' "Body text" gives idx 8, the title "My Title" and the body "Body text". Each part goes
        ' through SpinFunctions.randomSpin separately. Text with no line feed shows the format
        ' message and never opens the dialog.
        idx = spinDoc.spinTab.spinDoc.artf.Text.IndexOf(vbLf)
        If idx > -1 Then
            o.SetTitle(SpinFunctions.randomSpin(spinDoc.spinTab.spinDoc.artf.Text.Substring(0, idx)))
            o.SetText(SpinFunctions.randomSpin(spinDoc.spinTab.spinDoc.artf.Text.Substring(idx + 1)))
        Else
            MessageBox.Show( _
                "Please format your article with a title and body.  " & _
                "The title is the first line of the article text.  Follow that with a line break " & _
                "and the body of the article.  For example:" & vbNewLine & vbNewLine & _
                "This Is The Article Title" & vbNewLine & vbNewLine & _
                "This is the article body. This is the article body. This is the article body. " & _
                "This is the article body. This is the article body. " & vbNewLine & vbNewLine & _
                "This is the article body. This is the article body. This is the article body. " & _
                "This is the article body. This is the article body. ", _
                    "Post To Blog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        o.ShowDialog(Me)

    End Sub

#End Region

#Region "toolWebReference_Click"

    ''' <summary>
    ''' Process.Start hands the address to the shell, so the user's default browser opens it; the
    ''' application doesn't wait for it.
    ''' </summary>
    Private Sub toolWebReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolWebReference.Click
        '-------------------------------------------------------------------------------------
        ' toolWebReference_Click
        '
        ' Show the web site.
        '-------------------------------------------------------------------------------------

        System.Diagnostics.Process.Start("http://articletool.example/?action=help")

    End Sub

#End Region

#Region "toolSupportForum_Click"

    ''' <summary>
    ''' Like the other help links, this opens through the shell's default handler.
    ''' </summary>
    Private Sub toolSupportForum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolSupportForum.Click
        '-------------------------------------------------------------------------------------
        ' toolSupportForum_Click
        '
        ' Show the support forum.
        '-------------------------------------------------------------------------------------

        System.Diagnostics.Process.Start("http://userforum.example/tbs-version-3-beta/")

    End Sub

#End Region

#Region "toolHelpDesk_Click"

    Private Sub toolHelpDesk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolHelpDesk.Click
        '-------------------------------------------------------------------------------------
        ' toolHelpDesk_Click
        '
        ' Show the help desk.
        '-------------------------------------------------------------------------------------

        System.Diagnostics.Process.Start("http://helpdesk.example/")

    End Sub

#End Region

#Region "toolVideoTutorials_Click"

    Private Sub toolVideoTutorials_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolVideoTutorials.Click
        '-------------------------------------------------------------------------------------
        ' toolVideoTutorials_Click
        '
        ' Show the video tutorials.
        '-------------------------------------------------------------------------------------

        System.Diagnostics.Process.Start("http://userforum.example/tbs3-video-tutorials/")

    End Sub

#End Region

#Region "toolGenerateAndCompare_Click"

    Private Sub toolGenerateAndCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolGenerateAndCompare.Click
        '-------------------------------------------------------------------------------------
        ' toolGenerateAndCompare_Click
        '
        ' Begin generating and comparing articles.
        '-------------------------------------------------------------------------------------

        Dim o As New GenerateAndCompare()
        ' GenerateAndCompare receives the article's full text, spin markup included, through
        ' SpinText.
        Dim spinDoc As OpenSpinDocument = CurrentOpenSpinDocument()

        If spinDoc.isNull Then Exit Sub

        o.SpinText = spinDoc.spinTab.spinDoc.artf.Text
        o.ShowDialog(Me)

    End Sub

#End Region

#Region "toolCompareArticles_Click"

    Private Sub toolCompareArticles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolCompareArticles.Click
        '-------------------------------------------------------------------------------------
        ' toolCompareArticles_Click
        '
        ' Show the article comparison utility.
        '-------------------------------------------------------------------------------------

        Dim c As New CompareSpins()

        c.ShowDialog(Me)

    End Sub

#End Region

#Region "txtColor1_Click"

    ''' <summary>
    ''' colors is one dialog shared by all three swatches, so it opens on the last color picked. The
    ''' chosen color is stored as the label's ForeColor. Settings are then saved, and
    ''' ReCodeAllDocuments re-renders every open document. Cancel changes nothing.
    ''' </summary>
    Private Sub txtColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtColor1.Click
        '-------------------------------------------------------------------------------------
        ' txtColor1_Click
        '
        ' Modify the first highlight color.
        '-------------------------------------------------------------------------------------

        Dim result As DialogResult = colors.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            txtColor1.ForeColor = colors.Color
            SaveSettings()
            ReCodeAllDocuments()
        End If

    End Sub

#End Region

#Region "txtColor2_Click"

    ''' <summary>
    ''' This follows the same flow as txtColor1_Click for the second swatch.
    ''' </summary>
    Private Sub txtColor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtColor2.Click
        '-------------------------------------------------------------------------------------
        ' txtColor2_Click
        '
        ' Modify the second highlight color.
        '-------------------------------------------------------------------------------------

        Dim result As DialogResult = colors.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            txtColor2.ForeColor = colors.Color
            SaveSettings()
            ReCodeAllDocuments()
        End If

    End Sub

#End Region

#Region "txtColor3_Click"

    ''' <summary>
    ''' This follows the same flow as txtColor1_Click for the third swatch.
    ''' </summary>
    Private Sub txtColor3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtColor3.Click
        '-------------------------------------------------------------------------------------
        ' txtColor3_Click
        '
        ' Modify the third highlight color.
        '-------------------------------------------------------------------------------------

        Dim result As DialogResult = colors.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            txtColor3.ForeColor = colors.Color
            SaveSettings()
            ReCodeAllDocuments()
        End If

    End Sub

#End Region


End Class

#End Region
