''' <summary>
''' Lets the user write alternative rewrites for each sentence of a paragraph, keeping them in
''' m_rewrites as one ArrayList per sentence whose first entry starts as the sentence itself.
''' LoadParagraph splits raw text with SplitSentences and leaves the sentence breaks editable, while
''' LoadSentences adopts an existing list and locks them. Choosing a sentence in cboSentence
''' rebuilds flowSentences with one SuperSpinnerSentence per list entry, and a control's position in
''' the panel is its index in that list, so adding, deleting and SaveSentenceChanges all rely on the
''' two staying in step. Edits are copied back on every MarkUnsaved event, before switching
''' sentences and on save, after which the form hides rather than closes.
''' </summary>
Public Class SuperSpinSentences
    ''' <summary>
    ''' Set to False by MarkUnsaved whenever a rewrite control reports a change.
    ''' </summary>
    Private m_saved As Boolean = True
    ''' <summary>
    ''' Element i belongs to cboSentence item i; each inner list must hold at least one string,
    ''' because LoadSentences reads Item(0).
    ''' </summary>
    Private m_rewrites As ArrayList
    Private m_paragraph As String

    ''' <summary>
    ''' Raised on Ctrl+S; the actual saving is left to whoever handles the event.
    ''' </summary>
    Friend Event RequestSave()


    ''' <summary>
    ''' Hands out and accepts the live list itself, so callers see edits made in this form; setting
    ''' it does not refresh cboSentence or the panel.
    ''' </summary>
    Friend Property Rewrites() As ArrayList
        Get
            Return m_rewrites
        End Get
        Set(ByVal value As ArrayList)

            m_rewrites = value
        End Set
    End Property

    ''' <summary>
    ''' Each sentence starts a list holding only itself, and txt is kept in m_paragraph so the
    ''' modify dialog can offer it again for re-splitting.
    ''' </summary>
    Friend Sub LoadParagraph(ByVal txt As String)
        Dim rewriteList As ArrayList
        Dim sents As ArrayList

        m_rewrites = New ArrayList
        m_paragraph = txt

        sents = SplitSentences(txt)

        cboSentence.Items.Clear()
        For Each s As String In sents
            cboSentence.Items.Add(s)
            rewriteList = New ArrayList
            rewriteList.Add(s)
            m_rewrites.Add(rewriteList)
        Next

        If cboSentence.Items.Count > 0 Then
            ' Moving from -1 to 0 raises cboSentence_SelectedIndexChanged, which builds the
            ' rewrite controls for the first sentence.
            cboSentence.SelectedIndex = 0
        End If

        btnModifySentences.Enabled = True
        ToolTip.SetToolTip(btnModifySentences, "Edit Sentence Breaks")

    End Sub

    Friend Sub LoadSentences(ByRef sens As ArrayList)
        Dim rewriteList As ArrayList

        ' The caller's list is shared rather than copied, so rewrites edited here show up in the
        ' caller's own reference.
        m_rewrites = sens

        cboSentence.Items.Clear()

        For Each rewriteList In m_rewrites
            ' The first entry of each list serves as the sentence text shown in the combo box.
            cboSentence.Items.Add(rewriteList.Item(0))
        Next

        If cboSentence.Items.Count > 0 Then
            cboSentence.SelectedIndex = 0
        End If

        btnModifySentences.Enabled = False
        ToolTip.SetToolTip(btnModifySentences, "You cannot modify the sentences breaks after starting the rewriting process.")
    End Sub

    ''' <summary>
    ''' Splits after "?" or "!", after "." followed by a space and a character unchanged by ToUpper,
    ''' and after a period-quote pair followed by a space; for example "Hi there. You ok? Yes" gives
    ''' "Hi there.", "You ok?" and "Yes".
    ''' </summary>
    Private Function SplitSentences(ByVal txt As String) As ArrayList
        Dim SentenceItem As String
        Dim NextChar As String
        Dim NextNextChar As String
        Dim i As Integer
        Dim SrcPos As Integer
        Dim Sents As ArrayList

        Sents = New ArrayList

        ' Repeats because one Replace pass only halves a run, e.g. four spaces become two, then
        ' one.
        While txt.IndexOf("  ") > -1
            txt = txt.Replace("  ", " ")
        End While

        txt = txt.Trim
        SrcPos = 0
        ' i is advanced inside the loop and the For adds one more, so the character right after a
        ' split point is never tested as punctuation.
        For i = 0 To txt.Length - 1
            SentenceItem = txt.Substring(i, 1)
            If SentenceItem = "?" Or SentenceItem = "!" Then
                'question or exclamation mark
                i += 1
                ' i now points past the mark, so the substring includes it and SrcPos starts the
                ' next sentence right after it.
                Dim s As String = txt.Substring(SrcPos, i - SrcPos).Trim
                If s.Length > 0 Then
                    Sents.Add(s)
                End If
                SrcPos = i
            ElseIf SentenceItem = "." Then
                ' Needs two characters after the period; a period among the last two characters
                ' never splits and ends up in the remainder.
                If i < txt.Length - 2 Then
                    NextChar = txt.Substring(i + 1, 1)
                    NextNextChar = txt.Substring(i + 2, 1)

                    ' Digits and punctuation also equal their upper case, so ". 3" splits while
                    ' "e.g. the" does not.
                    If NextChar = " " AndAlso NextNextChar = NextNextChar.ToUpper Then
                        i += 1

                        Dim s As String = txt.Substring(SrcPos, i - SrcPos).Trim
                        If s.Length > 0 Then Sents.Add(s)

                        SrcPos = i
                    ElseIf NextChar = """" AndAlso NextNextChar = " " Then
                        ' Skipping two keeps the closing quote with its sentence, as in: He said
                        ' "Go." Then.
                        i += 2
                        Dim s As String = txt.Substring(SrcPos, i - SrcPos).Trim
                        If s.Length > 0 Then Sents.Add(s)

                        SrcPos = i
                    End If
                End If
            End If
        Next

        'add the remaining text
        If SrcPos < txt.Length OrElse Sents.Count = 0 Then
            ' Also runs when nothing was found, so empty input yields one empty sentence rather
            ' than an empty list.
            Sents.Add(txt.Substring(SrcPos).Trim)
        End If

        Return Sents

    End Function


    Private Sub cboSentence_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSentence.SelectedIndexChanged
        Dim r As ArrayList
        Dim sen As SuperSpinnerSentence

        rtfSentence.Text = CStr(cboSentence.Items(cboSentence.SelectedIndex))
        ' Disposing a child takes it out of Controls, so walking backwards keeps the remaining
        ' indices valid.
        For i As Integer = flowSentences.Controls.Count - 1 To 0 Step -1
            flowSentences.Controls(i).Dispose()
        Next
        flowSentences.Controls.Clear()

        ' Builds one control per stored rewrite, in list order, so panel index equals list index.
        r = CType(m_rewrites(cboSentence.SelectedIndex), ArrayList)
        For Each txt As String In r
            sen = New SuperSpinnerSentence
            sen.spinDoc.AddCodedTextFast(txt, False, False, True)
            sen.Width = flowSentences.Width - 30
            sen.SpellCheck = chkSpellChecking.Checked
            flowSentences.SetFlowBreak(sen, True)            'always wrap
            flowSentences.Controls.Add(sen)
            AddHandler sen.DeleteSentence, AddressOf DeleteSentence
            AddHandler sen.MarkUnsaved, AddressOf MarkUnsaved
        Next

        ' Puts the caret in the first rewrite so typing can start immediately.
        If flowSentences.Controls.Count > 0 Then
            flowSentences.ScrollControlIntoView(flowSentences.Controls.Item(0))
            sen = CType(flowSentences.Controls.Item(0), SuperSpinnerSentence)
            flowSentences.Focus()
            sen.Focus()
            sen.spinDoc.artf.Focus()
        End If

        lblRewrites.Text = flowSentences.Controls.Count.ToString.Trim & " Sentence Rewrites"
    End Sub

    ''' <summary>
    ''' Refuses to remove the last remaining control, so every sentence keeps at least one entry.
    ''' </summary>
    Private Sub DeleteSentence(ByRef sender As SuperSpinnerSentence)
        If flowSentences.Controls.Count > 1 Then
            Dim r As ArrayList

            r = CType(m_rewrites(cboSentence.SelectedIndex), ArrayList)
            ' The control's panel position is its list index; it is read before the control is
            ' removed.
            r.RemoveAt(flowSentences.Controls.GetChildIndex(sender))
            m_rewrites(cboSentence.SelectedIndex) = r

            flowSentences.Controls.Remove(sender)
            RemoveHandler sender.DeleteSentence, AddressOf DeleteSentence
            RemoveHandler sender.MarkUnsaved, AddressOf MarkUnsaved
            sender.Dispose()
        End If

        lblRewrites.Text = flowSentences.Controls.Count.ToString.Trim & " Sentence Rewrites"
    End Sub

    ''' <summary>
    ''' Copies all rewrites back at once, so m_rewrites always reflects the text currently in the
    ''' panel.
    ''' </summary>
    Private Sub MarkUnsaved(ByRef sender As SuperSpinnerSentence)
        m_saved = False

        SaveSentenceChanges()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveSentenceChanges()
        ' Hide keeps the instance alive, so the owner can still read Rewrites after ShowDialog
        ' returns OK.
        DialogResult = Windows.Forms.DialogResult.OK
        Hide()
    End Sub

    ''' <summary>
    ''' Stores the panel's text before the user can pick another sentence, since the change rebuilds
    ''' the panel from m_rewrites.
    ''' </summary>
    Private Sub cboSentence_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboSentence.MouseDown
        SaveSentenceChanges()
    End Sub

    ''' <summary>
    ''' Writes each control's text to the same index of the selected sentence's list; this needs the
    ''' list to be at least as long as the panel, which add and delete maintain.
    ''' </summary>
    Private Sub SaveSentenceChanges()
        Dim r As ArrayList
        Dim sen As SuperSpinnerSentence

        If cboSentence.SelectedIndex > -1 Then
            r = CType(m_rewrites(cboSentence.SelectedIndex), ArrayList)

            For i As Integer = 0 To flowSentences.Controls.Count - 1
                sen = CType(flowSentences.Controls(i), SuperSpinnerSentence)
                r(i) = sen.spinDoc.artf.Text
            Next

            m_rewrites(cboSentence.SelectedIndex) = r
        End If
    End Sub

    ''' <summary>
    ''' Appends an empty rewrite to the list and a matching control to the end of the panel, keeping
    ''' both indices aligned.
    ''' </summary>
    Private Sub btnAddSentence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSentence.Click
        Dim r As ArrayList
        Dim sen As SuperSpinnerSentence

        If cboSentence.SelectedIndex > -1 Then
            r = CType(m_rewrites(cboSentence.SelectedIndex), ArrayList)
            r.Add("")
            m_rewrites(cboSentence.SelectedIndex) = r

            sen = New SuperSpinnerSentence
            sen.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
            sen.Width = flowSentences.Width - 30
            sen.SpellCheck = chkSpellChecking.Checked
            flowSentences.SetFlowBreak(sen, True)            'always wrap
            flowSentences.Controls.Add(sen)
            flowSentences.ScrollControlIntoView(sen)
            flowSentences.Focus()
            sen.Focus()
            sen.spinDoc.artf.Focus()
            AddHandler sen.MarkUnsaved, AddressOf MarkUnsaved
            AddHandler sen.DeleteSentence, AddressOf DeleteSentence
        End If

        lblRewrites.Text = flowSentences.Controls.Count.ToString.Trim & " Sentence Rewrites"
    End Sub

    Private Sub btnModifySentences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifySentences.Click
        Dim dlg As New SuperSpinSentencesModify()
        Dim rewriteList As ArrayList

        ' The dialog starts from the original paragraph, not from the current sentence breaks.
        dlg.rtfSentences.Text = m_paragraph

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            m_rewrites = New ArrayList

            cboSentence.Items.Clear()
            ' Each non-blank line becomes one sentence, and all rewrites collected so far are
            ' replaced by fresh single-entry lists.
            For Each s As String In dlg.rtfSentences.Lines
                s = s.Trim
                If s.Length > 0 Then
                    cboSentence.Items.Add(s.Trim)
                    rewriteList = New ArrayList
                    rewriteList.Add(s)
                    m_rewrites.Add(rewriteList)
                End If
            Next

            If cboSentence.Items.Count > 0 Then
                cboSentence.SelectedIndex = 0
            End If

            btnModifySentences.Enabled = True
            ToolTip.SetToolTip(btnModifySentences, "Edit Sentence Breaks")
        End If
        dlg.Dispose()
    End Sub

    Private Sub flowSentences_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles flowSentences.Resize
        Dim sen As SuperSpinnerSentence

        ' Keeps a 30-pixel margin; the loop assumes every child of the panel is a
        ' SuperSpinnerSentence.
        For Each sen In flowSentences.Controls
            sen.Width = flowSentences.Width - 30
        Next
    End Sub

    Private Sub btnHotKeyAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHotKeyAdd.Click
        ' Shares the add logic so the hot-key button and the add button behave the same.
        btnAddSentence_Click(sender, e)
    End Sub


    Private Sub SuperSpinSentences_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim setFocus As Boolean = False
        Dim sbx As SuperSpinner = CType(Parent, SuperSpinner)
        Dim issu As SuperSpinnerSentence = Nothing
        Dim tme As DateTime = Nothing

        If e.KeyCode = System.Windows.Forms.Keys.S And e.Control = True Then
            'save everything
            RaiseEvent RequestSave()
            ' The status shows the time of the request; whether the save succeeded is not checked
            ' here.
            status.Text = "Document Saved (" & DateTime.Now.ToLongTimeString & ")"
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Down And e.Alt = True Then
            'go to next rewrite
            For Each issu In flowSentences.Controls
                ' setFocus turns True at the control holding focus, so the next iteration focuses
                ' the one after it; with focus in the last control nothing moves.
                If setFocus Then
                    issu.Focus()
                    issu.spinDoc.artf.Focus()
                    flowSentences.ScrollControlIntoView(issu)
                    Exit For
                ElseIf issu.ContainsFocus Then
                    setFocus = True
                End If
            Next
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Up And e.Alt = True Then
            'go to previous rewrite
            For i As Integer = 0 To flowSentences.Controls.Count - 1
                issu = CType(flowSentences.Controls.Item(i), SuperSpinnerSentence)
                ' Starting the check at i > 0 means the first control has no previous rewrite to
                ' jump to.
                If i > 0 AndAlso issu.ContainsFocus Then
                    issu = CType(flowSentences.Controls.Item(i - 1), SuperSpinnerSentence)
                    issu.Focus()
                    issu.spinDoc.artf.Focus()
                    flowSentences.ScrollControlIntoView(issu)
                    Exit For
                End If
            Next
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Right And e.Alt = True Then
            'go to next sentence
            If cboSentence.SelectedIndex < (cboSentence.Items.Count - 1) Then
                ' Saving first matters because the index change rebuilds the panel from m_rewrites
                ' and would drop unstored text.
                SaveSentenceChanges()
                cboSentence.SelectedIndex += 1
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Left And e.Alt = True Then
            'load previous sentence
            If cboSentence.SelectedIndex > 0 Then
                SaveSentenceChanges()
                cboSentence.SelectedIndex -= 1
            End If
        End If

    End Sub

    Private Sub SuperSpinSentences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Expects the form to be shown with a SuperSpinner as its Owner, whose spell-check setting
        ' it copies.
        Dim spinner As SuperSpinner = CType(Owner, SuperSpinner)

        chkSpellChecking.Checked = spinner.chkSpellChecking.Checked
    End Sub

    Private Sub chkSpellChecking_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSpellChecking.CheckedChanged
        Dim s As SuperSpinnerSentence

        ' Applies the setting to every rewrite control currently in the panel; new controls pick
        ' it up when created.
        For Each s In flowSentences.Controls
            s.SpellCheck = chkSpellChecking.Checked
        Next
    End Sub
End Class
