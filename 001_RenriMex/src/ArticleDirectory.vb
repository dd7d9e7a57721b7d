Imports System.Web

''' <summary>
''' Window for browsing a server-side article directory by category or keyword, previewing and
''' reusing articles, and submitting your own articles and tracking their review status and
''' statistics. Every server exchange is an EasyHttp POST whose reply is plain text, with records
''' split on Chr(13) and fields split on Chr(9) or ":".
''' </summary>
Public Class ArticleDirectory
	Public Sub New()
		
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent
		
	End Sub
	
	''' <summary>
	''' Title column width captured in Load, paired with the list width below; together they give
	''' the ratio the Resize handler keeps.
	''' </summary>
	Public m_titleWidth As Integer
	Public m_lvwArticlesWidth As Integer
	Public m_parent As MainForm
	''' <summary>
	''' Tab-split reply of the last successful LoadSelectedArticle: 0 id, 1 title, 2 body, 3
	''' uniqueness percent, 5 edit flag. It is Nothing when no article loaded, which disables copy,
	''' blog posting and view tracking; the Record* threads read element 0.
	''' </summary>
	Public m_currentArticle As String()
	
	Public Sub ArticleDirectoryResize(sender As Object, e As System.EventArgs) Handles Me.Resize
		Try
			' Below 100 pixels in either direction the window is treated as minimised or
			' collapsing, and the column is left alone.
			If Me.Width > 100 AndAlso Me.Height > 100 Then
				' Keeps the title column at its design-time share of the list. Example: column 200
				' in a 400-wide list gives 0.5, so a 600-wide list gets a 300-wide column. If
				' Resize fires before Load, both widths are 0; the resulting conversion exception
				' is discarded by the empty Catch.
				Me.colTitle.Width = Me.lvwArticles.Width * (Me.m_titleWidth / Me.m_lvwArticlesWidth)
			End If
		Catch ex As Exception
		End Try
	End Sub

	Public Sub ArticleDirectoryLoad(sender As Object, e As System.EventArgs) Handles MyBase.Load
		Dim h As New EasyHttp
		Dim cats As String = ""
		
		' Widths must be captured before any user resize, or the ratio would no longer reflect the
		' designer layout.
		m_titleWidth = Me.colTitle.Width
		m_lvwArticlesWidth = Me.lvwArticles.Width
		
		cats = EasyHttp.Send("http://spinserver.example/", "&uniq=" & g_uniq & "&action=app_article_categories", EasyHttp.HTTPMethod.HTTP_POST, "")
		
		' Loads an empty page so web.Document exists later; the category and article handlers
		' write InnerHtml only when Document is not Nothing.
		web.Navigate("http://spinserver.example/?action=app_empty")
		
		LoadCats(cats)
		LoadArticleSubmissions()
		LoadArticleStats()
	End Sub
	
	''' <summary>
	''' Fills the category tree and the submit combo from CR-separated rows. Three fields
	''' "id:name:count" form a top-level node; four fields "id:parent:name:count" form a child of
	''' the most recent top-level node. Example: "12:Health:5" gives node "Health (5)" with Tag
	''' "12", and a following "30:Health:Diet:0" gives child "Diet" with combo text "Health:Diet".
	''' </summary>
	Public Sub LoadCats(cats As String)
		Dim c() As String 
		Dim temp() As String
		
		Dim row As String
		Dim node, [sub] As TreeNode
		
		c = cats.Split(Chr(13))
		
		Me.cboNewCat.Items.Clear
		' Index 0 is a placeholder; BtnNewSubmitClick rejects a submission while it is selected.
		Me.cboNewCat.Items.Add("-SELECT CATEGORY-")
		
		For Each row In c
			If row.Trim.Length > 0 Then
				temp = row.Split(":"c)
				If temp.Length = 3 Then
					If CInt(temp(2)) > 0 Then
						node = Me.tvCats.Nodes.Add(temp(1) & " (" & temp(2) & ")")
					Else
						node = Me.tvCats.Nodes.Add(temp(1))
					End If
					node.Tag = temp(0)
					' The combo shows the bare name for top-level rows. Rows with any other field
					' count are added to the combo as raw text.
					row = temp(1)
				ElseIf temp.Length = 4 Then
					If CInt(temp(3)) > 0 Then
						' Relies on node having been set by an earlier three-field row.
						[sub] = node.Nodes.Add(temp(2) & " (" & temp(3) & ")")
					Else
						[sub] = node.Nodes.Add(temp(2))
					End If
					[sub].Tag = temp(0)
					row = temp(1) & ":" & temp(2)
				End If
				Me.cboNewCat.Items.Add(row)
			End If
		Next
		
		Me.cboNewCat.SelectedIndex = 0

	End Sub
	
	''' <summary>
	''' Copies the plain text of the editor's active document into the submission body, but only
	''' when a document is open.
	''' </summary>
	Public Sub BtnNewLoadClick(sender As Object, e As System.EventArgs) Handles btnNewLoad.Click
		Dim d As OpenSpinDocument
		
		d = CurrentOpenSpinDocument()
		
		If d.isNull = False Then
			Me.rtfNewBody.Text = d.spinTab.spinDoc.artf.Text
		End If
		
	End Sub
	
	Public Sub BtnNewSubmitClick(sender As Object, e As System.EventArgs) Handles btnNewSubmit.Click
		Dim h As New EasyHttp
		Dim result As String = ""
		Dim msg, submit As String
		Dim icon As MessageBoxIcon
		Dim temp() As String
		Dim uniqueness As Integer
		
		msg = ""
		submit = ""
		
		' Uniqueness is calculated before validation, so its value is available to both the
		' message and the request.
		uniqueness = CalcUniqueness(Me.rtfNewBody.Text)
		
		If Me.cboNewCat.SelectedIndex = 0 Then
			msg = "-> You must select a category." & Chr(13) & Chr(10)
		End If
		If Me.txtNewTitle.Text.Trim.Length = 0 Then
			msg &= "-> The article title is required." & Chr(13) & Chr(10)
		End If
		If Me.rtfNewBody.Text.Trim.Length = 0 Then
			msg &= "-> The article body is required." & Chr(13) & Chr(10)
		ElseIf uniqueness < 33 Then
			msg &= "-> The submitted article must be at least 33% unique.  This article is only " & uniqueness & "%."
		End If
		' Requires at least two space-separated parts, e.g. "Jane Doe".
		If Me.txtAuthor.Text.Trim.Split(" "c).Length < 2 Then
			msg &= "-> The author name must be a full first and last name."
		End If
		
		' All failed checks are reported together in one dialog, and nothing is sent.
		If msg.Length > 0 Then
			MessageBox.Show("Please correct the following before submitting:" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & msg, "Errors Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return
		End If
		
		' Tabs in the body become spaces before URL encoding. The reply has the form "code" or
		' "code:detail".
		result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_submit&language=&uniqueness=" & uniqueness & "&category=" & HttpUtility.UrlEncode(Me.cboNewCat.Text) & "&title=" & HttpUtility.UrlEncode(Me.txtNewTitle.Text) & "&author=" & HttpUtility.UrlEncode(Me.txtAuthor.Text) & "&nochanges=" & Me.chkNoChanges.Checked.ToString & "&body=" & HttpUtility.UrlEncode(Me.rtfNewBody.Text.Replace(Chr(9), " ")), EasyHttp.HTTPMethod.HTTP_POST, "")
		temp = result.Split(":"c)
		Select Case temp(0)
			Case "1"
				icon = MessageBoxIcon.Information
				submit = "Your article was successfully submitted for review.  A human reviewer must first check the article against the quality and content guidelines before accepting the submission.  Reviews can take up to 3 business days."
				' On success the category, title and body are reset, but the author is kept for
				' the next submission.
				Me.cboNewCat.SelectedIndex = 0
				Me.txtNewTitle.Text = ""
				Me.rtfNewBody.Text = ""
			Case "-2"
				icon = MessageBoxIcon.Error
				' For code -2, the detail field carries the server's approximate word count.
				submit = "Your article is too short.  The article must be at least 300 words, but this one is only about " & temp(1) & "."
			Case "-3"
				icon = MessageBoxIcon.Error
				submit = "This article appears to already exist in the database."
			Case "-4"
				icon = MessageBoxIcon.Error
				submit = "There was an error attempting to add your article to the database.  The error has been copied to the clipboard.  Please paste the error into a new thread at the forum.  Our apologies for the problem."
				' For code -4, the detail field carries the server error text, which goes to the
				' clipboard.
				Clipboard.SetText(temp(1))
			Case "-5"
				icon = MessageBoxIcon.Error
				submit = "You have reached the maximum number of unreviewed submissions.  Please wait until your other submissions have been reviewed before submitting more articles."
			' Any unrecognised code, including an empty reply, is reported as a possible login
			' problem.
			Case Else
				icon = MessageBoxIcon.Error
				submit = "Your article could not be submitted.  Please make sure you are logged in and try again."
		End Select
		MessageBox.Show(submit, "Submission", MessageBoxButtons.OK, icon)
		
		' The list is reloaded whatever the outcome, so the submission appears with its status.
		LoadArticleSubmissions()
		
	End Sub
	
	''' <summary>
	''' Returns the percentage of words that sit inside {…} spin tags, counting only the first "|"
	''' alternative of each tag. It returns 0 for single-word text, an unmatched brace, or any
	''' exception.
	''' </summary>
	Function CalcUniqueness(txt As String) As Integer
		Dim str As String
		Dim pos As Integer
		Dim endPos As Integer
		Dim text As String = ""
		Dim tag As String = ""
		
		Dim temp() As String
		
		Dim internalwc As Integer
		
		Dim wordcount As Integer
		
		str = ""
		
		'count words outside tags
		
		'remove .?!,"
		txt = txt.Replace(".","").Replace("?","").Replace("!","").Replace(",","").Replace(Chr(34),"")
		
		' A text with no spaces counts as one word.
		If txt.Trim.Split(" "c).Length = 1 Then
			'not a valid submission
			Return 0
		End If
		
		Try
		
		pos = txt.IndexOf("{")
		
		Do While pos > -1
			
			If endPos = 0 Then
				' On the first pass endPos is still 0, so the text before the first tag is copied
				' from the start.
				text &= txt.Substring(0, pos - endPos)
			Else
				text &= txt.Substring(endPos + 1, pos - (endPos + 1))
			End If
			' Nested braces are skipped as a whole, so only the outermost tag's first alternative
			' is counted.
			endPos = FindEndBracket(txt, pos)
			
			' Exit Function returns the default 0 when a tag never closes.
			If endPos = -1 Then Exit Function
			
			tag = txt.Substring(pos, endPos - pos).Replace("{", "").Replace("}", "")
			temp = tag.Split("|"c)
			
			str &= temp(0) & " "
			
			pos = txt.IndexOf("{", endPos)
		Loop
		
		' Appends the text after the last closing brace.
		If txt.Length > endPos Then
			text &= txt.Substring(endPos + 1)
		End If
		
		' Line feeds become spaces, and repeated spaces collapse to one, so the space split below
		' counts words.
		Do While text.IndexOf(Chr(10)) > -1
			text = text.Replace(Chr(10), " ")
		Loop
		
		Do While text.IndexOf("  ") > -1
			text = text.Replace("  ", " ")
		Loop
		text = text.Trim
		
		wordcount = text.Split(" "c).Length - 1 
		internalwc = str.Split(" "c).Length - 1
		
		wordcount += internalwc + 1
		
		' Continuing the trace, 1/3*100 = 33.33, which converts to 33 on return. With no tags,
		' internalwc is 0 and the result is 0.
		Return (internalwc / wordcount) * 100
		
		Catch ex As Exception
			Return 0
		End Try

	End Function
	
	''' <summary>
	''' Scans from startAt and tracks brace depth, returning the index of the brace that brings the
	''' depth back to 0. Example: "{a{b}c}" from 0 returns 6. It returns -1 when the scan runs off
	''' the end and the last character is not "}".
	''' </summary>
	Function FindEndBracket(s As String, Optional startAt As Integer = 0) As Integer
		Dim x, openCount As Integer
		
		If s.Length > 0 Then
			
			For x = startAt To s.Length - 1
				If s.Substring(x, 1) = "{" Then
					openCount += 1
				ElseIf s.Substring(x, 1) = "}" Then
					openCount -= 1
					'we found the end!
					If openCount = 0 Then Exit For
				End If
			Next
			
		End If
		
		' After a full, unbroken loop, x equals s.Length.
		If x = s.Length AndAlso s.Substring(x - 1, 1) <> "}" Then
			Return -1
		Else
			Return x
		End If
	End Function
	
	Public Sub LinkGuidelinesLinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkGuidelines.LinkClicked
		Process.Start("http://spinserver.example/?action=submissionguidelines")
	End Sub
	
	''' <summary>
	''' Rebuilds the submissions list. Each row is tab-separated: id, title, then three columns, the
	''' last of which is a status. The id goes into Tag for load and delete.
	''' </summary>
	Public Sub LoadArticleSubmissions()
		Dim h As New EasyHttp
		Dim result As String = ""
		Dim temp() As String
		Dim i As ListViewItem
		Dim subs() As String
		
		Me.lvwSubmissions.Items.Clear
		
		result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_submissions&language=", EasyHttp.HTTPMethod.HTTP_POST, "")
		
		subs = result.Split(Chr(13))
		For Each e As String In subs
			If e.Trim.Length > 0 Then
				temp = e.Split(Chr(9))
				i = Me.lvwSubmissions.Items.Add(temp(1))
				i.SubItems.Add(temp(2))
				i.SubItems.Add(temp(3))
				i.SubItems.Add(temp(4))
				i.Tag = temp(0)
				' Only "declined" and "approved" are coloured; other statuses keep the default
				' background.
				Select Case temp(4)
					Case "declined"
						i.BackColor = Color.Pink
					Case "approved"
						i.BackColor = Color.LightGreen
				End Select
			End If
		Next
	End Sub
	
	Public Sub LvwSubmissionsSelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lvwSubmissions.SelectedIndexChanged
		If Me.lvwSubmissions.SelectedItems.Count > 0 Then
			LoadSelectedSubmission()
		End If
	End Sub
	
	''' <summary>
	''' Shows the selected submission only when the reply has exactly six fields. A status field of
	''' "2" shows the reviewer reason from field 4; any other reply leaves the panel unchanged.
	''' </summary>
	Public Sub LoadSelectedSubmission()
		Dim h As New EasyHttp
		Dim result As String = ""
		Dim temp() As String
		
		result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_load&id=" & Me.lvwSubmissions.SelectedItems(0).Tag, EasyHttp.HTTPMethod.HTTP_POST, "")
		temp = result.Split(Chr(9))
		If temp.Length = 6 Then
			Me.txtSubTitle.Text = temp(1)
			Me.rtfSubArticle.Text = temp(2)
			If temp(3) = "2" Then
				Me.txtSubReason.Text = temp(4)
			Else
				Me.txtSubReason.Text = ""
			End If
		End If
	End Sub
	
	Public Sub BtnSubDeleteClick(sender As Object, e As System.EventArgs) Handles btnSubDelete.Click
		Dim h As New EasyHttp
		Dim result As String = ""
		Dim choice As DialogResult
		
		If Me.lvwSubmissions.SelectedItems.Count > 0 Then
			choice = MessageBox.Show("Are you SURE you want to delete this article from the directory?  This action cannot be undone!", "Delete Article", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
			' Only Yes deletes; No and Cancel both abort.
			If choice = Windows.Forms.DialogResult.Yes Then
				result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_delete&id=" & Me.lvwSubmissions.SelectedItems(0).Tag, EasyHttp.HTTPMethod.HTTP_POST, "")
				' Reloads the list and clears the detail panel, because the deleted item's details
				' would otherwise remain visible.
				LoadArticleSubmissions()
				Me.txtSubTitle.Text = ""
				Me.rtfSubArticle.Text = ""
				Me.txtSubReason.Text = ""
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Resets the preview and the stat labels, then lists the articles for the node's Tag, which is
	''' the category id for parent and child nodes alike.
	''' </summary>
	Public Sub TvCatsAfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvCats.AfterSelect
		Dim h As New EasyHttp
		Dim result As String = ""
		Dim articles() As String
		Dim row As ListViewItem
		Dim cols() As String
		
		Dim count As Integer = 0
		
		Dim html As String = ""
		
		If Me.tvCats.SelectedNode Is Nothing Then
			Return
		End If
		
		status.Text = "Loading article list..."
		Me.web.Navigate("http://spinserver.example/?action=app_empty")
		' Document stays Nothing until the browser has a page, hence the guard.
		If Me.web.Document IsNot Nothing Then Me.web.Document.Body.InnerHtml = "<html><body></body></html>"
		Me.lblWordCount.Text = "0"
		Me.lblUnique.Text = "0%"
		Me.lblEditing.Text = "-"
		Me.lblEditing.ForeColor = Color.Blue
		
		Me.lvwArticles.Items.Clear
		
		result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_category&language=&id=" & Me.tvCats.SelectedNode.Tag, EasyHttp.HTTPMethod.HTTP_POST, "")
		
		articles = result.Split(Chr(13))
		
		For Each a As String In articles
			If a.Trim.Length > 0 Then
				cols = a.Split(Chr(9))
				' Each row is id, title and two more columns; the id goes into Tag for the load
				' calls.
				row = Me.lvwArticles.Items.Add(cols(1))
				row.SubItems.Add(cols(2))
				row.SubItems.Add(cols(3))
				row.Tag = cols(0)
				count += 1
			End If
		Next
		
		status.Text = count.ToString & " articles loaded."
	End Sub
	
	''' <summary>
	''' Fetches the selected article and fills the preview and labels. m_currentArticle is cleared
	''' first, so a reply without exactly six fields leaves it Nothing.
	''' </summary>
	Sub LoadSelectedArticle()
		Dim h As New EasyHttp
		Dim result As String = ""
		Dim temp() As String
		Dim html As String = ""
		
		result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_loadspin&id=" & Me.lvwArticles.SelectedItems(0).Tag, EasyHttp.HTTPMethod.HTTP_POST, "")
		temp = result.Split(Chr(9))
		Me.m_currentArticle = Nothing
		If temp.Length = 6 Then
			Me.m_currentArticle = temp
			' Title and body are HTML-encoded, and each blank line becomes a paragraph break.
			html = "<html><head><body><h3>" & HttpUtility.HtmlEncode(temp(1)) & "</h3>" & HttpUtility.HtmlEncode(temp(2)).Replace(Chr(10) & Chr(10), "<P>")
			If Me.web.Document IsNot Nothing Then Me.web.Document.Body.InnerHtml = html
			' Word count is the number of space-separated parts in the title plus the body.
			Me.lblWordCount.Text = (temp(1) & " " & temp(2)).Split(" "c).Length
			Me.lblUnique.Text = temp(3) & "%"
			' Edit flag 0 means modification is allowed; BtnModifyInEditorClick blocks on 1.
			If temp(5) = 0 Then
				Me.lblEditing.Text = "Yes"
				Me.lblEditing.ForeColor = Color.Green
			Else
				Me.lblEditing.Text = "No"
				Me.lblEditing.ForeColor = Color.Red
			End If
		End If
	End Sub
	
	Public Sub LvwArticlesSelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lvwArticles.SelectedIndexChanged
		Dim t As System.Threading.Thread
		If Me.lvwArticles.SelectedItems.Count > 0 Then
			LoadSelectedArticle()
			
			If Me.m_currentArticle IsNot Nothing Then
				' The view is recorded on a worker thread, so the UI is not held up by the
				' request.
				t = New System.Threading.Thread(AddressOf RecordView)
				t.Start()
			End If
			
		End If
	End Sub
	
	Public Sub BtnCopyToClipboardClick(sender As Object, e As System.EventArgs) Handles btnCopyToClipboard.Click
		Dim t As System.Threading.Thread
		If Me.lvwArticles.SelectedItems.Count > 0 AndAlso m_currentArticle IsNot Nothing AndAlso m_currentArticle.Length > 0 Then
			' Clipboard text is the title, a blank line, then the body.
			Clipboard.SetText(m_currentArticle(1) & Chr(13) & Chr(10) & Chr(13) & Chr(10) & m_currentArticle(2))
			MessageBox.Show("Article copied to clipboard.", "Copied", MessageBoxButtons.OK, MessageBoxIcon.Information)
			
			t = New System.Threading.Thread(AddressOf RecordCopy)
			t.Start()
		End If
	End Sub
	
	Public Sub BtnModifyInEditorClick(sender As Object, e As System.EventArgs) Handles btnModifyInEditor.Click
		Dim result As String = ""
		Dim temp() As String
		Dim edit As OpenSpinDocument
		Dim t As System.Threading.Thread
		
		If Me.lvwArticles.SelectedItems.Count > 0 Then
			' Fetches the article afresh, so the edit-flag check does not depend on
			' m_currentArticle.
			result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_load&id=" & Me.lvwArticles.SelectedItems(0).Tag, EasyHttp.HTTPMethod.HTTP_POST, "")
			temp = result.Split(Chr(9))
			If temp.Length = 6 Then
				If temp(5) = 1 Then
					' article set to not allow edits
					MessageBox.Show("The author of this article is not allowing the modification of the original source text.", "Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Else
					OpenFileInNewTab("", False, False)
					' The new tab opened just before becomes the current document.
					edit = CurrentOpenSpinDocument()
					Me.status.Text = "Loading article into editor..."
					' Lets the status text repaint before the potentially long text insertion.
					Application.DoEvents()
					edit.spinTab.spinDoc.AddCodedTextFast(temp(1) & Chr(13) & Chr(10) & Chr(13) & Chr(10) & temp(2), False, False, True)
					Me.status.Text = "Article loaded into editor."
					MessageBox.Show("Article loaded into main editor.", "Article Loaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
					
					If Me.m_currentArticle IsNot Nothing Then
						' RecordEdit reports the id of the last previewed article, taken from
						' m_currentArticle rather than this reply.
						t = New System.Threading.Thread(AddressOf RecordEdit)
						t.Start()
					End If
				End If
			End If
		End If
	End Sub
	
	Public Sub BtnKeywordSearchClick(sender As Object, e As System.EventArgs) Handles btnKeywordSearch.Click
		Dim keywords As String
		Dim result As String = ""
		Dim articles() As String
		Dim count As Integer
		Dim cols() As String
		Dim row As ListViewItem
		keywords = ""
		
		count = 0
		
		keywords = InputBox("Enter the keywords to search for:")
		' InputBox returns an empty string on Cancel, so nothing is reset or sent.
		If keywords.Length > 0 Then
			status.Text = "Loading article list..."
		
			Me.web.Navigate("http://spinserver.example/?action=app_empty")
			If Me.web.Document IsNot Nothing Then Me.web.Document.Body.InnerHtml = "<html><body></body></html>"
			Me.lblWordCount.Text = "0"
			Me.lblUnique.Text = "0%"
			Me.lblEditing.Text = "-"
			Me.lblEditing.ForeColor = Color.Blue
			
			Me.lvwArticles.Items.Clear
			
			result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_search&language=&keywords=" & HttpUtility.UrlEncode(keywords), EasyHttp.HTTPMethod.HTTP_POST, "")
			
			articles = result.Split(Chr(13))
			
			For Each a As String In articles
				If a.Trim.Length > 0 Then
					cols = a.Split(Chr(9))
					row = Me.lvwArticles.Items.Add(cols(1))
					row.SubItems.Add(cols(2))
					row.SubItems.Add(cols(3))
					row.Tag = cols(0)
					count += 1
				End If
			Next
			
			If count = 0 Then
				MessageBox.Show("No matching articles found.", "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
			
			status.Text = count.ToString & " articles loaded."
		End If

	End Sub
	
	Public Sub BtnReloadClick(sender As Object, e As System.EventArgs) Handles btnReload.Click
		Me.txtSubTitle.Text = ""
		Me.rtfSubArticle.Text = ""
		Me.txtSubReason.Text = ""
		LoadArticleSubmissions()
	End Sub
	
	Public Sub BtnNewSpinClick(sender As Object, e As System.EventArgs) Handles btnNewSpin.Click
		If Me.lvwArticles.SelectedItems.Count > 0 Then
			' Re-requests the selected article and redraws the preview and labels.
			LoadSelectedArticle()
		End If
	End Sub
	
	Public Sub BtnPostToBlogClick(sender As Object, e As System.EventArgs) Handles btnPostToBlog.Click
		Dim dlg As PostToBlog
		Dim t As System.Threading.Thread
		If Me.lvwArticles.SelectedItems.Count > 0 AndAlso Me.m_currentArticle IsNot Nothing Then
			dlg = New PostToBlog
			dlg.SetTitle(Me.m_currentArticle(1))
			dlg.SetText(Me.m_currentArticle(2))
			' The dialog is modal; the post is recorded after it closes, regardless of how it was
			' closed.
			dlg.ShowDialog(Me)
			
			t = New System.Threading.Thread(AddressOf RecordBlogPost)
			t.Start()
		End If

	End Sub
	
	''' <summary>
	''' The Record* methods run on worker threads and ignore the reply. Each reads the id from
	''' m_currentArticle when the thread runs.
	''' </summary>
	Public Sub RecordBlogPost()
		Dim h As New EasyHttp
		EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_post&id=" & Me.m_currentArticle(0), EasyHttp.HTTPMethod.HTTP_POST, "")
	End Sub
	
	Public Sub RecordCopy()
		Dim h As New EasyHttp
		EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_copied&id=" & Me.m_currentArticle(0), EasyHttp.HTTPMethod.HTTP_POST, "")
	End Sub
	
	Public Sub RecordEdit()
		Dim h As New EasyHttp
		EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_edited&id=" & Me.m_currentArticle(0), EasyHttp.HTTPMethod.HTTP_POST, "")
	End Sub
	
	Public Sub RecordView()
		Dim h As New EasyHttp
		EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_viewed&id=" & Me.m_currentArticle(0), EasyHttp.HTTPMethod.HTTP_POST, "")
	End Sub
	
	Public Sub BtnRefreshClick(sender As Object, e As System.EventArgs) Handles btnRefresh.Click
		LoadArticleStats()
	End Sub
	
	''' <summary>
	''' Fills the statistics list. A reply of "-1" triggers the login prompt and leaves the existing
	''' rows untouched.
	''' </summary>
	Public Sub LoadArticleStats()
		Dim result As String = ""
		Dim articles() As String
		Dim temp() As String
		Dim row As ListViewItem
		
		result = EasyHttp.Send("http://spinserver.example/", "uniq=" & g_uniq & "&action=app_article_stats", EasyHttp.HTTPMethod.HTTP_POST, "")
		If result = "-1" Then
			PleaseLogin()
			Return
		End If
		
		Me.lvwStats.Items.Clear
		articles = result.Split(Chr(13))
		For Each art As String In articles
			If art.Trim.Length > 0 Then
				temp = art.Split(Chr(9))
				' Only rows with exactly six fields are shown; others are skipped.
				If temp.Length = 6 Then
					row = Me.lvwStats.Items.Add(temp(0))
					row.SubItems.Add(temp(1))
					row.SubItems.Add(temp(2))
					row.SubItems.Add(temp(3))
					row.SubItems.Add(temp(4))
					row.SubItems.Add(temp(5))
				End If
			End If
		Next
	End Sub
End Class
