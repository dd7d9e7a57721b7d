' Drives the editor's right-click menu for spinning text. Opening the menu reads the selection or
' the word and phrase under the caret and stores them in m_currentWord, m_currentPhrase and
' m_currentTermType. It then rebuilds the synonym entries from g_synonyms. Click handlers read
' those fields. A synonym click writes spin syntax such as {big|large} into the document and
' rebuilds the menu. Setting m_currentDoNotClose in Opening keeps the menu open across synonym
' clicks. Other actions protect terms, wrap the selection in an anchor, turn keywords into
' hyperlinks by category, or start sentence rewriting.
Imports Syncfusion.Windows.Forms.Tools
Imports HTMLParser
Imports System.Text
Imports Keyoti.RapidSpell

Partial Public Class SpinDocument
    Inherits System.Windows.Forms.UserControl

#Region " Variables "
#End Region

#Region " Controls "
#End Region

#Region " Enumerations "
    Public Enum SelectionTypeEnum
        Word = 0
        Sentence = 1
        Paragraph = 2
    End Enum
#End Region

#Region " Structures "
    ''' <summary>
    ''' Snapshot of the editor for undo: the RTF markup, the caret position and the scroll position.
    ''' </summary>
    Private Structure UndoItem
        Dim rtf As String
        Dim selectionStart As Integer
        Dim scrollPoint As Point
    End Structure
#End Region

#Region " Right Click Context Menu "
    ''' <summary>
    ''' Rebuilds the menu as spelling items first, then up to five synonym items, then every other
    ''' item. Any old "mnuSyn" item, including the title and separator, is dropped because it lands
    ''' in neither saved list. With an empty or unknown term, only the spelling items and the other
    ''' items return.
    ''' </summary>
    Private Sub AddSynonymsToMenu(ByVal term As String, Optional ByRef menuStrip As ContextMenuStrip = Nothing)
        Dim l_item As ToolStripItem
        Dim l_count As Integer
        Dim l_c As Integer = 0
        Dim l_quick As Boolean = False
        Dim others As New ArrayList
        Dim spellings As New ArrayList
        Dim selections As New ArrayList
        Dim l_addSelection As Boolean = False
        Dim l_firstCapped As Boolean = False
        Dim l_lower As String = ""
        Dim l_spin As String
        Dim l_spins() As String
        Dim l_inSpin As Boolean

        If menuStrip Is Nothing Then menuStrip = mnuRTF

        If term IsNot Nothing Then l_lower = term.ToLower

        ' l_c counts the mnuSyn items above the highlighted one, title included, so the highlight
        ' can be restored. Old menu: title, syn1, syn2 (highlighted) gives l_c = 2, and the new
        ' second synonym is selected. With nothing highlighted, l_c counts every mnuSyn item.
        For Each l_item In menuStrip.Items
            If l_item.Name.StartsWith("spelling") Then
                spellings.Add(l_item)
            ElseIf Not l_item.Name.StartsWith("mnuSyn") Then
                others.Add(l_item)
            ElseIf Not l_quick AndAlso Not l_item.Selected Then
                l_c += 1
            ElseIf l_item.Selected Then
                l_quick = True
            End If
        Next
        menuStrip.SuspendLayout()
        menuStrip.Items.Clear()

        For Each l_item In spellings
            menuStrip.Items.Add(l_item)
        Next

        ' g_synonyms is keyed by lower-case term; its value is a "|"-separated list of synonyms.
        If l_lower.Length > 0 AndAlso g_synonyms.ContainsKey(l_lower) Then
            ' If the term starts with a capital, each synonym shown gets its first letter
            ' capitalised, so "Big" offers "Large" rather than "large".
            If term.Substring(0, 1).ToUpper = term.Substring(0, 1) Then l_firstCapped = True

            'spins capture
            l_inSpin = InSpin(artf)
            If l_inSpin Then
                l_spin = CurrentSpin(0)
                ' The braces are stripped and the options split on "|": "{big|large}" gives "big"
                ' and "large". These are lower-cased so that synonyms already in the spin are not
                ' offered again.
                l_spins = l_spin.Replace("{", "").Replace("}", "").Split("|"c)

                For Each Phrase As String In l_spins
                    selections.Add(Phrase.ToLower.Trim)
                Next
            End If

            l_item = menuStrip.Items.Add("Synonyms:")
            l_item.Name = "mnuSynTitle"
            l_item.BackColor = Color.WhiteSmoke
            l_item.ForeColor = Color.Gray

            For Each Phrase As String In g_synonyms(l_lower).Split("|")
                ' The term itself is never offered as its own synonym.
                If Phrase <> l_lower Then
                    If l_inSpin Then
                        If Not selections.Contains(Phrase) Then l_addSelection = True
                    Else
                        l_addSelection = True
                    End If

                    If l_addSelection Then

                        If l_firstCapped Then
                            Phrase = Phrase.Substring(0, 1).ToUpper & Phrase.Substring(1)
                        End If
                        l_item = menuStrip.Items.Add(Phrase, icons.Images(0), AddressOf MenuSynonymClick)
                        l_count += 1
                        l_item.Name = "mnuSyn" & l_count.ToString

                        ' And binds tighter than Or here, so the first synonym is selected when
                        ' nothing was counted; otherwise the one at the old highlighted position
                        ' is selected.
                        If l_c = 0 And l_count = 1 Or l_count = l_c Then l_item.Select()

                        ' At most five synonyms are listed, however many the list holds.
                        If l_count = 5 Then Exit For
                    End If
                End If
                l_addSelection = False
            Next

            ' The separator is named in the mnuSyn series so the next rebuild removes it together
            ' with the synonyms.
            If l_count > 0 Then
                l_count += 1
                l_item = menuStrip.Items.Add("-")
                l_item.Name = "mnuSyn" & l_count.ToString
            End If
        End If


        For Each l_item In others
            menuStrip.Items.Add(l_item)
        Next

        menuStrip.ResumeLayout()
    End Sub

    Private Sub MnuRTFClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles mnuRTF.Closing
        ' Keeps the menu open after a synonym click so several options can be added in a row.
        ' Handlers that must close the menu on a click clear this flag before calling Close, or the
        ' close is cancelled. Escape and a click outside the menu close it.
        If m_currentDoNotClose AndAlso e.CloseReason = ToolStripDropDownCloseReason.ItemClicked Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Adds the clicked synonym as a spin option, then rebuilds the menu so that only options not
    ''' yet used remain. The menu stays open because Closing cancels this click.
    ''' </summary>
    Private Sub MenuSynonymClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim l_text As String
        Dim l_selStart As Integer
        Dim l_spinStart As Integer
        Dim l_item As ToolStripItem
        Dim l_replace As String

        l_item = DirectCast(sender, ToolStripItem)
        l_selStart = artf.SelectionStart

        If InSpin(artf) Then
            ' CurrentSpin sets l_spinStart. The one character just before it is replaced with
            ' "|option}". When that character is the spin's closing brace, {big|large} becomes
            ' {big|large|huge}.
            l_replace = CurrentSpin(l_spinStart)

            artf.SelectionStart = l_spinStart - 1
            artf.SelectionLength = 1
            artf.SelectedText = "|" & l_item.Text & "}"

            artf.SelectionStart = l_selStart

        Else
            If m_currentTermType = "phrase" Then

                ' The returned text is not used; the next line reads artf.SelectedText, which the
                ' term lookup has set. The word "big" with option "large" becomes "{big|large}".
                l_text = CurrentPhrase(True, True)
                l_replace = "{" & artf.SelectedText & "|" & l_item.Text & "}"

            ElseIf m_currentTermType = "word" Then

                l_text = CurrentWord(True, True)
                l_replace = "{" & artf.SelectedText & "|" & l_item.Text & "}"

            ElseIf m_currentTermType = "selection" Then
                l_replace = "{" & artf.SelectedText & "|" & l_item.Text & "}"

            End If

            AddCodedTextFast(l_replace, True, True, True)

            ' The caret goes back to where it was before the insert and nothing stays selected.
            artf.SelectionStart = l_selStart
            artf.SelectionLength = 0
        End If

        If m_currentTermType = "phrase" Then
            AddSynonymsToMenu(m_currentPhrase)
        Else
            AddSynonymsToMenu(m_currentWord)
        End If

    End Sub

    ''' <summary>
    ''' Runs before every display. It resets the shared term fields, so handlers see only what this
    ''' opening found.
    ''' </summary>
    Private Sub MnuRTFOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuRTF.Opening
        Dim l_cat As String

        ' Shifts the menu 10 pixels down and lets pending window messages run before the items are
        ' changed.
        mnuRTF.Top += 10
        Application.DoEvents()

        cboProtectedCategory.Items.Clear()
        If g_protected.Keys.Count > 0 Then
            For Each l_cat In g_protected.Keys
                cboProtectedCategory.Items.Add(l_cat)
                ' The local category box selects the entry equal to the main form's selected
                ' category; with no selection there, none is made here.
                If MainForm.cboProtectedCategory.SelectedIndex > -1 Then
                    If l_cat = MainForm.cboProtectedCategory.Items(MainForm.cboProtectedCategory.SelectedIndex) Then cboProtectedCategory.SelectedIndex = cboProtectedCategory.Items.Count - 1
                End If
            Next
        End If

        ' Keeps the menu open when an item is clicked, until a handler clears this flag.
        m_currentDoNotClose = True

        mnuProtectPhrase.Visible = True
        mnuProtectWord.Visible = True

        m_currentWord = ""
        m_currentPhrase = ""
        m_currentTermType = ""

        If Clipboard.ContainsText Then
            mnuRTFPaste.Visible = True
        Else
            mnuRTFPaste.Visible = False
        End If

        'check is there selected text, if so, check the text count of selected text.
        If artf.SelectedText.Length > 0 Then
            mnuRTFCopy.Visible = True
            mnuRTFCut.Visible = True
            mnuRTFSep1.Visible = True
            mnuTitleCase.Visible = True
            mnuLowerCase.Visible = True
            mnuUpperCase.Visible = True
            mnuRTFSep2.Visible = True
            mnuCreateHyperlink.Visible = True

            m_currentTermType = "selection"
            mnuProtectPhrase.Visible = False
            ' Synonyms are offered for a selection only if it splits into fewer than six pieces on
            ' single spaces and holds no line break. It must also neither start with "{" nor end
            ' with "}", so spin markup itself is not looked up.
            If artf.SelectedText.Split(" "c).Length < 6 AndAlso artf.SelectedText.IndexOf(vbCr) = -1 AndAlso artf.SelectedText.IndexOf(vbLf) = -1 Then
                If Not artf.SelectedText.StartsWith("{") And Not artf.SelectedText.EndsWith("}") Then
                    mnuRTFSep3.Visible = True
                    m_currentWord = artf.SelectedText.Trim
                    mnuProtectWord.Text = "Protect """ & m_currentWord & """"
                    AddSynonymsToMenu(m_currentWord)

                Else
                    mnuRTFSep3.Visible = False
                End If

            Else
                mnuProtectWord.Visible = False
                mnuRTFSep3.Visible = False
            End If

            mnuEasySpin.Text = "Easy &Spin Selected Text"
        Else

            mnuRTFCopy.Visible = False
            mnuRTFCut.Visible = False
            mnuRTFSep1.Visible = False
            mnuTitleCase.Visible = False
            mnuLowerCase.Visible = False
            mnuUpperCase.Visible = False
            mnuRTFSep2.Visible = False
            mnuCreateHyperlink.Visible = False

            ' With no selection, the word and phrase around the caret are looked up. The phrase
            ' wins when it differs from the word.
            m_currentWord = CurrentWord(False, False)
            m_currentPhrase = CurrentPhrase(False, False)

            mnuEasySpin.Text = "Easy &Spin Article"
            If m_currentWord Is Nothing OrElse (m_currentWord.IndexOf(vbCr) > -1 Or m_currentWord.IndexOf(vbLf) > -1) Then
                mnuProtectWord.Visible = False
            Else
                mnuProtectWord.Text = "Protect """ & m_currentWord & """"
            End If
            ' Phrase protection is hidden when the phrase is just the word, or when it spans a
            ' line break.
            If m_currentWord = m_currentPhrase OrElse (m_currentPhrase.IndexOf(vbCr) > -1 Or m_currentPhrase.IndexOf(vbLf) > -1) Then
                mnuProtectPhrase.Visible = False
            Else
                mnuProtectPhrase.Text = "Protect """ & m_currentPhrase & """"
            End If

            If m_currentPhrase <> m_currentWord Then
                m_currentTermType = "phrase"
                AddSynonymsToMenu(m_currentPhrase)
            Else
                If m_currentWord IsNot Nothing Then
                    m_currentTermType = "word"
                    AddSynonymsToMenu(m_currentWord)
                Else
                    ' An empty term still rebuilds the menu, so synonym items from a previous
                    ' opening are removed.
                    AddSynonymsToMenu("")
                End If
            End If

        End If

    End Sub

    Private Sub MnuCreateHyperlinkClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCreateHyperlink.Click
        m_currentDoNotClose = False
        mnuRTF.Close()
        If artf.SelectedText.Length > 0 Then
            Dim l_url As String = InputBox("Enter the URL of the Hyperlink:", "Create Hyperlink", "http://")
            If l_url.Length > 0 Then
                AddCodedTextFast("<a href=""" & l_url & """>" & artf.SelectedText & "</a>", True, False, True)
            End If
        End If
    End Sub

    Private Sub MnuProtectWordClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProtectWord.Click
        ProtectText(m_currentWord)
        m_currentDoNotClose = False
        mnuRTF.Close()
    End Sub

    Private Sub MnuProtectPhraseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProtectPhrase.Click
        ProtectText(m_currentPhrase)
        m_currentDoNotClose = False
        mnuRTF.Close()
    End Sub

    ''' <summary>
    ''' Adds a term to the protected list of g_projectedCategory, ignoring case and surrounding
    ''' spaces when checking for duplicates. The text is stored as given. All documents are recoded
    ''' only when the list changed; the status message appears either way.
    ''' </summary>
    Private Sub ProtectText(ByVal txt As String)

        Dim currentSpinDocument As OpenSpinDocument = CurrentOpenSpinDocument()
        Dim l_txt As String = txt.Trim.ToLower
        Dim l_found As Boolean = False

        Dim lst As ArrayList = g_protected(g_projectedCategory)
        For Each item As String In lst
            If item.Trim.ToLower = l_txt Then l_found = True
        Next

        If Not l_found Then
            lst.Add(txt)
            g_protected(g_projectedCategory) = lst
            MainForm.ReCodeAllDocuments()
        End If

        MainForm.status.Text = """" & txt & """ added to protected terms."

    End Sub

#End Region

#Region " Replace With Hyperlinks "

    ''' <summary>
    ''' Turns keywords of the given category into anchors in plain text and returns the result. The
    ''' work is done in an off-screen RichTextBoxScroll, so formatting is not kept.
    ''' </summary>
    Private Function ReplaceHyperlinks(ByVal category As String, ByVal max As Integer, ByVal txt As String) As String

        Dim l_link As Hyperlink
        Dim lngStart As Integer
        Dim lngCount As Integer
        Dim rtfClean As New RichTextBoxScroll
        Dim replaceHyperlink = ""
        Dim hash, hash2 As Hashtable
        Dim arr, words As ArrayList
        Dim index As String()
        Dim builder As New StringBuilder()

        hash = New Hashtable
        words = New ArrayList
        hash2 = New Hashtable

        ' hash groups keyword strings by how many space-separated words they have. hash2 maps each
        ' keyword string to the first link that has it, whatever that link's category.
        For Each obj As Object In g_links
            l_link = CType(obj, Hyperlink)

            index = l_link.keywords.Split(New Char() {" "c})
            If Not hash.ContainsKey(index.Length) Then hash.Add(index.Length, New ArrayList)
            arr = hash.Item((index.Length))
            If Not arr.Contains(l_link.keywords) Then
                arr.Add(l_link.keywords)
                hash.Item(index.Length) = arr
            End If

            If Not hash2.Contains(l_link.keywords) Then hash2.Add(l_link.keywords, l_link)

        Next

        For Each l_index As Integer In hash.Keys
            words.Add(l_index)
        Next
        words.Sort()

        rtfClean.Text = txt
        ' Word counts are visited from highest to lowest, so "red car" is linked before "car". The
        ' later "car" match then falls inside the earlier anchor and is skipped.
        For count As Integer = words.Count - 1 To 0 Step -1
            arr = hash.Item(words(count))

            For Each str As String In arr
                l_link = CType(hash2(str), Hyperlink)
                lngStart = 0
                lngCount = 0
                If l_link.category = category Then
                    Dim replaceKeywords As String = l_link.replaceKeywords
                    Dim replacementUrl As String = l_link.replaceHyperlinks

                    replaceHyperlink = "<a href=""" & replacementUrl & """>" & replaceKeywords & "</a>"
                    ' RichTextBox.Find selects the match; without MatchCase it ignores case, and
                    ' WholeWord rejects partial words. Assigning SelectedText then replaces
                    ' exactly the match.
                    lngStart = rtfClean.Find(l_link.keywords, lngStart, RichTextBoxFinds.WholeWord)
                    Dim previousFind As Integer = -1
                    Do While lngStart > -1
                        Dim skipLength As Integer = l_link.keywords.Length
                        Dim before As String = rtfClean.Text.Substring(0, lngStart)
                        ' Matches inside a spin, or inside a link made for a longer keyword, are
                        ' left as they are.
                        If Not InSpin(rtfClean) AndAlso before.LastIndexOf("<a ") <= before.LastIndexOf("</a>") Then
                            rtfClean.SelectedText = replaceHyperlink
                            skipLength = replaceHyperlink.Length
                            lngCount += 1
                            ' lngCount is raised before this test, so a max of 0 or less never
                            ' matches and every occurrence of the keyword is replaced. The limit
                            ' counts per keyword, not across all keywords.
                            If lngCount = max Then Exit Do
                        End If
                        ' Searching resumes after the inserted anchor, or after a match left in a
                        ' spin. If the next match is not past the previous one the loop ends, so
                        ' it cannot cycle.
                        lngStart = rtfClean.Find(l_link.keywords, lngStart + skipLength, RichTextBoxFinds.WholeWord)

                        If lngStart <= previousFind Then Exit Do
                        previousFind = lngStart
                    Loop
                End If
            Next
        Next

        Return rtfClean.Text

    End Function

    Private Sub mnuHyperlinkManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHyperlinkManager.Click
        Dim l_dlg As New URLManager

        m_currentDoNotClose = False
        mnuRTF.Close()

        l_dlg.ShowDialog(Me)
    End Sub

    Private Sub mnuReplaceWithHyperlinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReplaceWithHyperlinks.Click
        Dim l_dlg As New URLCategory
        Dim l_result As DialogResult
        Dim l_category As String
        Dim l_count As Integer

        m_currentDoNotClose = False
        mnuRTF.Close()

        l_result = l_dlg.ShowDialog(Me)

        If l_result = Windows.Forms.DialogResult.OK Then

            l_category = l_dlg.cboCategory.Text
            ' The index in the count box is passed as the per-keyword limit; see ReplaceHyperlinks
            ' for how 0 behaves.
            l_count = l_dlg.cboReplaceCount.SelectedIndex

            ' With a selection, only the selected text is processed and written back; otherwise
            ' the whole document text is.
            If artf.SelectionLength > 0 Then
                AddCodedTextFast(ReplaceHyperlinks(l_category, l_count, artf.SelectedText), True, True, True)
            Else
                AddCodedTextFast(ReplaceHyperlinks(l_category, l_count, artf.Text), False, False, True)
            End If

            MainForm.status.Text = "All keywords replaced with hyperlinks."

        End If
        ' The dialog is closed whether or not OK was chosen.
        l_dlg.Close()

    End Sub

    Private Sub mnuRewriteSentences_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRewriteSentences.Click
        Dim lst As ArrayList
        Dim lst2 As String
        Dim l_text As String

        ' Joins the protected terms of the current category, trimmed and lower-cased, with commas.
        ' " Apple" and "Pear" give "apple,pear"; the trailing comma is removed, and an empty list
        ' stays "".
        lst = g_protected(g_projectedCategory)
        lst2 = ""
        For Each obj As String In lst
            lst2 &= obj.Trim.ToLower & ","
        Next
        If lst2.Length > 0 Then lst2 = lst2.Substring(0, lst2.Length - 1)

        'check if text is selected before rewriting the sentence
        If artf.SelectedText.Length > 0 Then
            l_text = artf.SelectedText
        Else
            l_text = artf.Text
        End If

        m_currentDoNotClose = False
        mnuRTF.Close()

        DoRewriteSentences(OpenSpinDocument)
    End Sub
#End Region

End Class
