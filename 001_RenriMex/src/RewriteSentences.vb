' Walks the user through a list of sentences, and on a second tab a list of paragraphs, collecting
' alternative wordings for each one and joining them into brace-and-pipe spin text on save. Every
' entry in m_sentences has an ArrayList at the same position in m_rewrites, seeded with the
' original text; m_index picks which list the ListView shows and which list the add, update and
' delete handlers change. The paragraph members, ending in P, repeat this with their own index and
' lists. LoadSentences or LoadParagraphs must run before navigating or editing a tab, because the
' handlers index into the rewrite lists, and m_parent must be set before either save button is
' used.
Public Partial Class RewriteSentences
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Position in m_sentences and m_rewrites together; blank entries keep their slots, so this is
	''' not a count of visible sentences.
	''' </summary>
	Public m_index As Integer = 0
	Public m_sentences As ArrayList = New ArrayList()
	''' <summary>
	''' Number of non-blank sentences only, so it can be smaller than m_sentences.Count; it is the
	''' denominator of the counter label.
	''' </summary>
	Public m_count As Integer = 0
	Public m_rewrites As ArrayList = New ArrayList()
	
	' The below are used if we are rewriting paragraphs also
	Public m_indexP As Integer = 0
	Public m_paragraphs As ArrayList = New ArrayList()
	Public m_countP As Integer = 0
	Public m_rewritesP As ArrayList = New ArrayList()
	
	''' <summary>
	''' Both save handlers write their result into this form's m_rewrittenSentences field.
	''' </summary>
	Public m_parent As MainForm
	
	Public Sub New()
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Element 0 is shown whether or not it is blank, and m_index is not reset, so LoadRewrites
	''' uses whatever index is current (0 on a new form). If every entry is blank, m_rewrites keeps
	''' its old contents and the list view is not filled.
	''' </summary>
	Public Sub LoadSentences(ByRef sentences As ArrayList)
		m_sentences = sentences
		m_count = SentenceCount()
		If m_count > 0 Then
			txtSentence.Text = m_sentences(0)
			ShowContext()
			lblCount.Text = "1 / " & m_count
			
			m_rewrites = New ArrayList()
			Dim sentence As String
			Dim rewrites As ArrayList
			' Blank entries get a list too, so m_rewrites(i) always matches m_sentences(i).
			For Each sentence In m_sentences
				rewrites = New ArrayList()
				rewrites.Add(sentence)
				m_rewrites.Add(rewrites)
			Next
			
			LoadRewrites()
		End If
	End Sub
	
	Public Sub LoadParagraphs(ByRef paragraphs As ArrayList)
		m_paragraphs = paragraphs
		m_countP = ParagraphCount()
		If m_countP > 0 Then
			txtParagraph.Text = m_paragraphs(0)
			ShowContextP()
			lblCountP.Text = "1 / " & m_countP
			
			m_rewritesP = New ArrayList()
			Dim paragraph As String
			Dim rewrites As ArrayList
			For Each paragraph In m_paragraphs
				rewrites = New ArrayList()
				rewrites.Add(paragraph)
				m_rewritesP.Add(rewrites)
			Next
			
			LoadRewritesP()
		End If
	End Sub
	
	''' <summary>
	''' Only family and size are copied, so any bold or italic in the passed font is dropped.
	''' </summary>
	Public Sub LoadFont(ByRef font As Font)
		txtSentence.Font = New Font(font.FontFamily, font.Size)
		txtParagraph.Font = New Font(font.FontFamily, font.Size)
	End Sub
	
	Public Sub LoadRewrites()
		Dim rewrites As ArrayList = m_rewrites(m_index)
		lvwRewrites.Items.Clear()
		Dim rewrite As String
		For Each rewrite In rewrites
			lvwRewrites.Items.Add(rewrite)
		Next
		' Selecting the first item raises SelectedIndexChanged, which copies that variation into
		' txtSentence.
		If lvwRewrites.Items.Count > 0 Then lvwRewrites.Items(0).Selected = True
	End Sub
	
	Public Sub LoadRewritesP()
		Dim rewrites As ArrayList = m_rewritesP(m_indexP)
		lvwRewritesP.Items.Clear()
		Dim rewrite As String
		For Each rewrite In rewrites
			lvwRewritesP.Items.Add(rewrite)
		Next
		If lvwRewritesP.Items.Count > 0 Then lvwRewritesP.Items(0).Selected = True
	End Sub
	
	Public Sub ShowCount()
		Dim cnt As Integer = 0
		Dim i As Integer
		' Counts non-blank entries up to and including m_index, giving the position among visible
		' sentences; for A, blank, B at index 2 the label reads "2 / 2".
		For i = 0 To m_index
			If m_sentences(i).ToString().Trim().Length > 0 Then cnt += 1
		Next
		lblCount.Text = cnt.ToString() & " / " & m_count
	End Sub
	
	Public Sub ShowCountP()
		Dim cnt As Integer = 0
		Dim i As Integer
		For i = 0 To m_indexP
			If m_paragraphs(i).ToString().Trim().Length > 0 Then cnt += 1
		Next
		lblCountP.Text = cnt.ToString() & " / " & m_countP
	End Sub
	
	''' <summary>
	''' Example: for A, B, blank, C, D, E with m_index 3, i becomes 2; the blank at j = i is skipped
	''' without stopping, and C, D, E fill the three slots.
	''' </summary>
	Public Sub ShowContext()
		' Show up to 3 sentences, starting with the one before the current one
		
		Dim i As Integer = m_index
		Dim sentence As String = ""
		Dim current As String = ""
		Dim displayed As Integer = 0
		If i > 0 Then i -= 1
		lblSentence.Text = ""
		' Resets to regular so bold from the previous call does not carry over.
		lblSentence.Font = New Font(lblSentence.Font.FontFamily, lblSentence.Font.Size, FontStyle.Regular)
		Dim j As Integer
		For j = i To m_sentences.Count - 1
			sentence = m_sentences(j).Trim()
			If sentence.Length > 0 Then
				lblSentence.Text &= sentence & " "
				If j = m_index Then
					current = sentence
				End If
				displayed += 1
				If displayed = 3 Then Exit For
			Else
				' Stop at an empty sentence after the first position
				If j > i Then Exit For
			End If
		Next
		
		' Make the current sentence bold
		lblSentence.Find(current)
		lblSentence.SelectionFont = New Font(lblSentence.Font.FontFamily, lblSentence.Font.Size, FontStyle.Bold)
	End Sub
	
	Public Sub ShowContextP()
		' Show the current paragraph
		lblParagraph.Text = m_paragraphs(m_indexP)
		
	End Sub
	
	''' <summary>
	''' Example: lists Hi|Hello, then Bye, then a blank give "{Hi|Hello} Bye " followed by a line
	''' break pair. A blank sentence, or a list emptied by delete, yields "" after the trailing pipe
	''' is cut and becomes a paragraph break.
	''' </summary>
	Public Function BuildSpin() As String
		Dim output As String = ""
		Dim rewrites As ArrayList
		Dim variations As String = ""
		Dim i As Integer
		For i = 0 To m_rewrites.Count - 1
			rewrites = m_rewrites(i)
			variations = ""
			Dim rewrite As String
			For Each rewrite In rewrites
				variations &= rewrite & "|"
			Next
			If variations.EndsWith("|") Then variations = variations.Substring(0, variations.Length - 1)
			If variations = "" Then
				output &= vbCrLf & vbCrLf
			ElseIf rewrites.Count > 1 Then
				output &= "{" & variations & "} "
			Else
				output &= rewrites(0) & " "
			End If
		Next
		' Trim drops the last trailing space and any breaks at the ends.
		Return output.Trim()
	End Function
	
	''' <summary>
	''' Same joining as BuildSpin, one group per paragraph.
	''' </summary>
	Public Function BuildSpinP() As String
		Dim output As String = ""
		Dim rewrites As ArrayList
		Dim variations As String = ""
		Dim i As Integer
		For i = 0 To m_rewritesP.Count - 1
			rewrites = m_rewritesP(i)
			variations = ""
			Dim rewrite As String
			For Each rewrite In rewrites
				variations &= rewrite & "|"
			Next
			If variations.EndsWith("|") Then variations = variations.Substring(0, variations.Length - 1)
			If variations = "" Then
				output &= vbCrLf & vbCrLf
			ElseIf rewrites.Count > 1 Then
				output &= "{" & variations & "} "
			Else
				output &= rewrites(0) & " "
			End If
		Next
		Return output.Trim()
	End Function
	
	''' <summary>
	''' Whitespace-only entries are not counted.
	''' </summary>
	Public Function SentenceCount() As Integer
		Dim cnt As Integer = 0
		Dim sentence As String
		For Each sentence In m_sentences
			If sentence.Trim().Length > 0 Then cnt += 1
		Next
		Return cnt
	End Function
	
	Public Function ParagraphCount() As Integer
		Dim cnt As Integer = 0
		Dim paragraph As String
		For Each paragraph In m_paragraphs
			If paragraph.Trim().Length > 0 Then cnt += 1
		Next
		Return cnt
	End Function
	
	Sub BtnCancelClick(sender As Object, e As EventArgs)
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub
	
	Sub BtnCancelPClick(sender As Object, e As EventArgs)
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub
	
	Sub BtnNextClick(sender As Object, e As EventArgs)
		' Moves forward past blank entries. If only blanks remain, the index is restored and
		' nothing on screen changes.
		If m_index < m_sentences.Count - 1 Then
			Dim start As Integer = m_index
			m_index += 1
			While m_sentences(m_index).ToString().Trim().Length = 0
				If m_index >= (m_sentences.Count - 1) Then
					m_index = start
					Exit Sub
				Else
					m_index += 1
				End If
			End While
			txtSentence.Text = m_sentences(m_index)
			ShowContext()
			' Selecting all lets new typing replace the shown text straight away.
			txtSentence.SelectionStart = 0
			txtSentence.SelectionLength = txtSentence.Text.Length
			LoadRewrites()
			ShowCount()
		End If
	End Sub
	
	Sub BtnNextPClick(sender As Object, e As EventArgs)
		If m_indexP < m_paragraphs.Count - 1 Then
			Dim start As Integer = m_indexP
			m_indexP += 1
			While m_paragraphs(m_indexP).ToString().Trim().Length = 0
				If m_indexP >= (m_paragraphs.Count - 1) Then
					m_indexP = start
					Exit Sub
				Else
					m_indexP += 1
				End If
			End While
			txtParagraph.Text = m_paragraphs(m_indexP)
			ShowContextP()
			txtParagraph.SelectionStart = 0
			txtParagraph.SelectionLength = txtParagraph.Text.Length
			LoadRewritesP()
			ShowCountP()
		End If
	End Sub
	
	''' <summary>
	''' Moves back past blank entries. A blank entry at index 0 is never landed on; the index
	''' returns to where it started.
	''' </summary>
	Sub BtnPrevClick(sender As Object, e As EventArgs)
		If m_index > 0 Then
			Dim start As Integer = m_index
			m_index -= 1
			While m_sentences(m_index).ToString().Trim().Length = 0
				If m_index <= 0 Then
					m_index = start
					Exit Sub
				Else
					m_index -= 1
				End If
			End While
			txtSentence.Text = m_sentences(m_index)
			ShowContext()
			txtSentence.SelectionStart = 0
			txtSentence.SelectionLength = txtSentence.Text.Length
			LoadRewrites()
			ShowCount()
		End If
	End Sub
	
	Sub BtnPrevPClick(sender As Object, e As EventArgs)
		If m_indexP > 0 Then
			Dim start As Integer = m_indexP
			m_indexP -= 1
			While m_paragraphs(m_indexP).ToString().Trim().Length = 0
				If m_indexP <= 0 Then
					m_indexP = start
					Exit Sub
				Else
					m_indexP -= 1
				End If
			End While
			txtParagraph.Text = m_paragraphs(m_indexP)
			ShowContextP()
			txtParagraph.SelectionStart = 0
			txtParagraph.SelectionLength = txtParagraph.Text.Length
			LoadRewritesP()
			ShowCountP()
		End If
	End Sub
	
	''' <summary>
	''' Appends the edit box text as a new variation in both the data and the view. Duplicates are
	''' allowed, and each one becomes a separate option in the spin.
	''' </summary>
	Sub BtnAddSentenceClick(sender As Object, e As EventArgs)
		Dim rewrites As ArrayList = m_rewrites(m_index)
		rewrites.Add(txtSentence.Text)
		m_rewrites(m_index) = rewrites
		lvwRewrites.Items.Add(txtSentence.Text)
		txtSentence.SelectionStart = 0
		txtSentence.SelectionLength = txtSentence.Text.Length
	End Sub
	
	Sub BtnAddParagraphClick(sender As Object, e As EventArgs)
		Dim rewrites As ArrayList = m_rewritesP(m_indexP)
		rewrites.Add(txtParagraph.Text)
		m_rewritesP(m_indexP) = rewrites
		lvwRewritesP.Items.Add(txtParagraph.Text)
		txtParagraph.SelectionStart = 0
		txtParagraph.SelectionLength = txtParagraph.Text.Length
	End Sub
	
	''' <summary>
	''' Choosing a variation loads it into the edit box, where it can be changed and written back
	''' with Update.
	''' </summary>
	Sub LvwRewritesSelectedIndexChanged(sender As Object, e As EventArgs)
		If lvwRewrites.SelectedItems.Count > 0 Then
			txtSentence.Text = lvwRewrites.SelectedItems(0).Text
		End If
	End Sub
	
	Sub LvwRewritesPSelectedIndexChanged(sender As Object, e As EventArgs)
		If lvwRewritesP.SelectedItems.Count > 0 Then
			txtParagraph.Text = lvwRewritesP.SelectedItems(0).Text
		End If
	End Sub
	
	Sub BtnSaveClick(sender As Object, e As EventArgs)
		m_parent.m_rewrittenSentences = BuildSpin()
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub
	
	''' <summary>
	''' Writes into the same parent field as the sentence save, so whichever tab saves last sets the
	''' result.
	''' </summary>
	Sub BtnSavePClick(sender As Object, e As EventArgs)
		m_parent.m_rewrittenSentences = BuildSpinP()
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub
	
	''' <summary>
	''' Tab and Shift+Tab step to the next or previous entry instead of moving focus;
	''' SuppressKeyPress stops the key from being handled further.
	''' </summary>
	Sub TxtSentenceKeyDown(sender As Object, e As KeyEventArgs)
		If e.KeyCode = Keys.Tab Then
			If e.Shift Then
				BtnPrevClick(sender, New EventArgs())
			Else
				BtnNextClick(sender, New EventArgs())
			End If
			txtSentence.SelectionStart = 0
			txtSentence.SelectionLength = txtSentence.Text.Length
			e.SuppressKeyPress = True
		ElseIf e.KeyCode = Keys.A AndAlso e.Control Then
			txtSentence.SelectionStart = 0
			txtSentence.SelectionLength = txtSentence.Text.Length
		End If
	End Sub
	
	Sub TxtParagraphKeyDown(sender As Object, e As KeyEventArgs)
		If e.KeyCode = Keys.Tab Then
			If e.Shift Then
				BtnPrevPClick(sender, New EventArgs())
			Else
				BtnNextPClick(sender, New EventArgs())
			End If
			txtParagraph.SelectionStart = 0
			txtParagraph.SelectionLength = txtParagraph.Text.Length
			e.SuppressKeyPress = True
		ElseIf e.KeyCode = Keys.A AndAlso e.Control Then
			txtParagraph.SelectionStart = 0
			txtParagraph.SelectionLength = txtParagraph.Text.Length
		End If
	End Sub
	
	''' <summary>
	''' Rebuilds the stored list from the items left in the view so that order and contents match.
	''' Deleting every item leaves an empty list, which BuildSpin writes as a paragraph break.
	''' </summary>
	Sub BtnDeleteClick(sender As Object, e As EventArgs)
		Dim sentences As ArrayList = New ArrayList()
		If lvwRewrites.SelectedItems.Count > 0 Then
			lvwRewrites.Items.RemoveAt(lvwRewrites.SelectedItems(0).Index)
			Dim item As ListViewItem
			For Each item In lvwRewrites.Items
				sentences.Add(item.Text)
			Next
			m_rewrites(m_index) = sentences
		End If
	End Sub
	
	Sub BtnDeletePClick(sender As Object, e As EventArgs)
		Dim paragraphs As ArrayList = New ArrayList()
		If lvwRewritesP.SelectedItems.Count > 0 Then
			lvwRewritesP.Items.RemoveAt(lvwRewritesP.SelectedItems(0).Index)
			Dim item As ListViewItem
			For Each item In lvwRewritesP.Items
				paragraphs.Add(item.Text)
			Next
			m_rewritesP(m_indexP) = paragraphs
		End If
	End Sub
	
	''' <summary>
	''' Writes at the item's ListView index, which relies on the view order matching the stored
	''' list. The status text is set even when nothing is selected.
	''' </summary>
	Sub BtnUpdateClick(sender As Object, e As EventArgs)
		If lvwRewrites.SelectedItems.Count > 0 Then
			Dim old As ListViewItem = lvwRewrites.SelectedItems(0)
			old.Text = txtSentence.Text
			Dim rewrites As ArrayList = m_rewrites(m_index)
			rewrites(old.Index) = old.Text
			m_rewrites(m_index) = rewrites
		End If
		status.Text = "Variation updated."
	End Sub
	
	Sub BtnUpdatePClick(sender As Object, e As EventArgs)
		If lvwRewritesP.SelectedItems.Count > 0 Then
			Dim old As ListViewItem = lvwRewritesP.SelectedItems(0)
			old.Text = txtParagraph.Text
			Dim rewrites As ArrayList = m_rewritesP(m_indexP)
			rewrites(old.Index) = old.Text
			m_rewritesP(m_indexP) = rewrites
		End If
		status.Text = "Variation updated."
	End Sub
	
	''' <summary>
	''' Enter triggers the active tab's add button, and the ampersand access keys move to that tab's
	''' Update and Save so Alt+U and Alt+S act on the visible tab.
	''' </summary>
	Sub TabsSelectedIndexChanged(sender As Object, e As EventArgs)
		If tabs.SelectedTab.Name = "tabSentences" Then
			Me.AcceptButton = btnAddSentence
			btnUpdate.Text = "&Update"
			btnSave.Text = "&Save"
			btnUpdateP.Text = "Update"
			btnSaveP.Text = "Save"
			txtSentence.SelectionStart = 0
			txtSentence.SelectionLength = txtSentence.Text.Length
			txtSentence.Focus()
		Else
			Me.AcceptButton = btnAddParagraph
			btnUpdateP.Text = "&Update"
			btnSaveP.Text = "&Save"
			btnUpdate.Text = "Update"
			btnSave.Text = "Save"
			txtParagraph.SelectionStart = 0
			txtParagraph.SelectionLength = txtParagraph.Text.Length
			txtParagraph.Focus()
		End If
		RewriteSentencesResize(sender, e)
	End Sub
	
	Sub RewriteSentencesResize(sender As Object, e As EventArgs)
		' Each column fills its list width less a fixed margin.
		colParagraphs.Width = lvwRewritesP.Width - 25
		colSentences.Width = lvwRewrites.Width - 25
	End Sub
	
End Class
