' Provides the tabs of one open spin document, with the spin editor (spinDoc.artf) as the shared
' source text. Changing tabs writes EasySpin edits back to the editor, then rebuilds the EasySpin,
' flattened or spun view that was entered. The Copyscape and duplicate checkers mark the phrases
' they report in txtCopyscape. The data merge part reads a CSV file into headers and rows and
' raises a flag around article generation. The grammar check posts the spun text to After the
' Deadline and parses the reply by plain string search. It then colours each issue in rtfGrammar
' and offers replacements from a right-click menu, which work through the positions kept in
' m_grammarResults.
Imports System.Web
Public Class SpinDocumentTab

    ''' <summary>
    ''' Name of the tab that was selected before the current change. The change handler reads it
    ''' first, so edits can be written back from the tab being left, and only then overwrites it.
    ''' </summary>
    Private m_lastTabName As String = ""

    Private Sub SpinDocumentTabPage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpinDocumentTabPage.SelectedIndexChanged
        ' This runs before m_lastTabName is updated, so it refers to the tab being left. An empty
        ' spin is skipped, so an EasySpin view that was emptied for nested text never blanks the
        ' article.
        If m_lastTabName = "tabEasySpin" Then  'update article text
            Dim spin As String = easySpinArticle.GetSpin
            If spin.Length > 0 Then
                spinDoc.AddCodedTextFast(spin, False, False, True)
            End If
        End If
        m_lastTabName = SpinDocumentTabPage.SelectedTab.Name
        If m_lastTabName = "tabEasySpin" Then
            ' EasySpin is not loaded for nested text. It is emptied after the error, so leaving the
            ' tab writes no earlier contents back over the article.
            If GlobalCode.IsNestedSpin(spinDoc.artf.Text) Then
                MessageBox.Show("The EasySpin tool does not currently support documents that have nested spinning.", "EasySpin", MessageBoxButtons.OK, MessageBoxIcon.Error)
                easySpinArticle.LoadEasySpin("", 0, Nothing)
            Else
                easySpinArticle.LoadEasySpin(spinDoc.artf.Text, 0, Nothing)
            End If
        ElseIf m_lastTabName = "tabFlatSpin" Then
            ' The flattened view is rebuilt every time the tab is entered, so it always reflects
            ' the current article.
            txtFlatSpin.Text = SpinFunctions.spinFlatten(spinDoc.artf.Text, 0)
        ElseIf m_lastTabName = "tabSpunArticle" Then
            ' Entering the spun tab always draws a fresh random spin, the same as the New Spin
            ' button on that tab.
            GetSingleSpin(GlobalCode.CurrentOpenSpinDocument)
        End If
    End Sub

    ''' <summary>
    ''' Lets callers push EasySpin edits into the article without a tab change. It acts only while
    ''' the EasySpin tab is selected, and unlike the tab handler it also writes an empty spin.
    ''' </summary>
    Friend Sub UpdateArticleTextFromEasySpin()
        If SpinDocumentTabPage.SelectedTab.Name = "tabEasySpin" Then
            spinDoc.AddCodedTextFast(easySpinArticle.GetSpin, False, False, True)
            spinDoc.MarkAsUnsaved(False)
        End If
    End Sub


    Private Sub btnCopyscapeCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyscapeCheck.Click
        Dim url As String = "http://www.spinservice.example/"
        Dim copyscapechecker As Copyscape
        Dim response As String = ""
        Dim i As Integer, dupPart As String
        Dim dups() As String

        ' Both credentials are checked before any request is made, so an empty field never reaches
        ' the service.
        If MainForm.txtCopyscapeUsername.Text = "" Or MainForm.txtCopyscapeAPIKey.Text = "" Then
            MessageBox.Show("In order to check text against Copyscape, you need to add your Copyscape Username and API Key on the Settings and Options tab.", "Copyscape", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Form-encoded POST body. The article text, username and key are URL-encoded, while g_uniq
        ' is inserted as it stands.
        Dim data As String = "uniq=" & GlobalCode.g_uniq & "&action=app_copyscape2&article=" & HttpUtility.UrlEncode(txtCopyscape.Text) & "&username=" & HttpUtility.UrlEncode(MainForm.txtCopyscapeUsername.Text.Trim) & "&apikey=" & HttpUtility.UrlEncode(MainForm.txtCopyscapeAPIKey.Text.Trim)
        response = CStr(EasyHttp.Send(url, data, EasyHttp.HTTPMethod.HTTP_POST, ""))


        ' Reply codes: "-1" asks the user to log in, "1" is a pass, and a "2:" prefix carries an
        ' error message after its two characters. Anything else must be a duplicates report.
        If response = "-1" Then
            GlobalCode.PleaseLogin()
        ElseIf response = "1" Then
            MessageBox.Show("Congratulations.  The article passed copyscape!", "Passed CopyScape", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf response.Substring(0, 2) = "2:" Then
            MessageBox.Show("Copyscape returned the following error:" & vbCrLf & vbCrLf & response.Substring(2), "Copyscape Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            'parse response and switch tabs and show dup tab
            i = response.IndexOf("[****DUPLICATES****]")
            If i < 0 Then
                MessageBox.Show("Copyscape returned an unexpected response.", "Copyscape Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            dupPart = response.Substring(0, i)

            copyscapechecker = New Copyscape
            copyscapechecker.LoadHTML(dupPart)
            ' The dialog is modal, so the highlighting below starts only after the user closes the
            ' report.
            copyscapechecker.ShowDialog(Me)

            'parse out dupes
            Dim duplist As String = response.Substring(i + 20)
            dups = duplist.Split(vbLf)

            HighlightCopyscapeDups(dups)
        End If

    End Sub

    ''' <summary>
    ''' Marks every whole-word occurrence of each phrase with a yellow background. RichTextBox.Find
    ''' selects what it finds, so setting SelectionBackColor colours exactly that match.
    ''' </summary>
    Private Sub HighlightCopyscapeDups(ByRef dups() As String)
        MainForm.status.Text = "Highlighting duplicates..."
        Dim i As Integer, en As Integer
        For Each dup As String In dups
            ' No duplicates leaves one empty phrase, which matches nowhere (Mono's Find throws on it).
            If dup = "" Then Continue For
            ' en holds the end of the last match. A find that does not land beyond it ends the
            ' phrase, so the search cannot loop on the same spot. Example: "red fox" found at 10
            ' moves i and en to 17, and the next search starts at 17.
            i = 0
            en = -1
            Do While i > -1
                i = txtCopyscape.Find(dup, i, RichTextBoxFinds.WholeWord)
                If i > -1 Then
                    If i > en Then
                        i = i + dup.Length
                        en = i
                        txtCopyscape.SelectionBackColor = Drawing.Color.Yellow
                    Else
                        Exit Do
                    End If
                End If
            Loop
        Next
        ' Drops the last match selection and scrolls back to the top once all phrases are
        ' coloured.
        txtCopyscape.Select(0, 0)
        txtCopyscape.ScrollToCaret()
        MainForm.status.Text = "Done."
    End Sub

    Private Sub btnNewSpin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSpin.Click
        txtFlatSpin.Text = SpinFunctions.spinFlatten(spinDoc.artf.Text, 0)
    End Sub
    Private Sub btnSpunNewSpin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpunNewSpin.Click
        GetSingleSpin(GlobalCode.CurrentOpenSpinDocument)
    End Sub

    ''' <summary>
    ''' Draws one random spin of the article and shows it in three forms. The browser gets HTML with
    ''' one hoverable span per spin choice, txtSpun gets plain text, and the preview browser gets
    ''' the plain text as HTML.
    ''' </summary>
    Friend Sub GetSingleSpin(ByRef osd As OpenSpinDocument)
        Dim ez As EasyHttp = New EasyHttp()
        Dim code As String = ""
        Dim spun As String = ""
        Dim parts() As String
        Dim text As String = ""

        ' A browser without an engine (Mono's) stays Uninitialized and never completes, so there
        ' is nothing to wait for and no document to fill below.
        osd.spinTab.webSpun.Navigate("about:blank")
        While osd.spinTab.webSpun.ReadyState <> WebBrowserReadyState.Complete AndAlso osd.spinTab.webSpun.ReadyState <> WebBrowserReadyState.Uninitialized
            Application.DoEvents()
        End While

        osd.spinTab.webPreview.Navigate("about:blank")
        While osd.spinTab.webPreview.ReadyState <> WebBrowserReadyState.Complete AndAlso osd.spinTab.webPreview.ReadyState <> WebBrowserReadyState.Uninitialized
            Application.DoEvents()
        End While

        ' Returns "False" when the braces do not balance. Otherwise it returns lines of the form
        ' "index|text", where index 0 marks text outside any spin.
        code = SpinFunctions.randomSpinIndex(osd.spinTab.spinDoc.artf.Text, 0, False)

        If code = "False" Then
            MessageBox.Show("Your article appears to be improperly spun.  Please make sure that all of the brackets in your article have proper open / close matches.", "Can't Spin", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        spun = "<div style='font-family: Arial; font-size: " & osd.spinTab.spinDoc.artf.Font.Size & "pt;'>"

        ' Only lines that split into exactly two fields are used. A literal "\n" in the text
        ' becomes CRLF in the plain text and <br> in the HTML.
        Dim lines() As String = code.Split(vbLf)
        For Each line As String In lines
            parts = line.Split(Char.Parse("|"))
            If parts.Length = 2 Then
                parts(0) = parts(0).Replace(vbCr, "").Replace(vbLf, "")
                text &= parts(1).Replace("\n", vbCrLf)
                ' < and > are escaped so that article text shows literally in the browser instead
                ' of being parsed as tags.
                parts(1) = parts(1).Replace("<", "&lt;").Replace(">", "&gt;").Replace("\n", "<br>")
                If parts(0) = "0" Then
                    spun &= "<i>" & parts(1) & "</i>"
                Else
                    ' The id "spin" plus the index is what SpunDocumentClick reads back to find
                    ' the spin the user clicked.
                    spun &= "<span id=spin" & parts(0) & " onmouseover=""javascript:this.style.backgroundColor='#ffffcc'; this.style.cursor='pointer';"" onmouseout=""javascript:this.style.backgroundColor='white';this.style.cursor='default';"">" & parts(1) & "</span>"
                End If
            End If
        Next
        spun &= "</div>"
        If osd.spinTab.webSpun.Document IsNot Nothing Then
            osd.spinTab.webSpun.Document.Body.InnerHtml = spun
        Else
            ' A browser without a document shows nothing, so the plain spin takes its place.
            osd.spinTab.webSpun.Visible = False
            osd.spinTab.txtSpun.Dock = DockStyle.Fill
            osd.spinTab.txtSpun.Visible = True
        End If
        osd.spinTab.txtSpun.Text = text
        ' Assigning the WithEvents field attaches SpunDocumentClick to this document's MouseDown.
        ' The field is Nothing when the browser has no document.
        m_spunDocument = webSpun.Document

        If osd.spinTab.webPreview.Document IsNot Nothing Then osd.spinTab.webPreview.Document.Body.InnerHtml = text
    End Sub

    Private WithEvents m_spunDocument As HtmlDocument
    Sub SpunDocumentClick(ByVal sender As Object, ByVal e As HtmlElementEventArgs) Handles m_spunDocument.MouseDown
        Dim sourceElement As HtmlElement
        ' The element under the pointer decides the target. Fixed text is drawn in <i> without an
        ' id, so clicking it does nothing.
        sourceElement = webSpun.Document.GetElementFromPoint(e.ClientMousePosition)
        Dim idx As Integer = 0
        If sourceElement.Id <> "" Then
            ' Turns an id such as "spin7" into 7.
            idx = CInt(Val(sourceElement.Id.Replace("spin", "")))
            SelectSpinIndex(idx)
        End If
    End Sub


    ''' <summary>
    ''' Selects the idx-th brace group of the article in the editor, counting opening braces from 1
    ''' and including any nested groups. It then refreshes whichever spin tool tab is active.
    ''' </summary>
    Sub SelectSpinIndex(ByVal idx As Integer)
        Dim i As Integer
        Dim si As Integer
        Dim t As String
        Dim ei As Integer
        Dim cnt As Integer
        Dim osd As OpenSpinDocument = GlobalCode.CurrentOpenSpinDocument()
        t = osd.spinTab.spinDoc.artf.Text
        i = 0
        ' Example: in "a {b|c} d {e|{f|g}}", idx 2 stops si at the second "{". An idx of 0, or one
        ' above the brace count, leaves si at the text length once the loop finishes.
        For si = 0 To t.Length - 1
            If t.Substring(si, 1) = "{" Then
                i += 1
                If i = idx Then
                    Exit For
                End If
            End If
        Next
        If i > -1 Then
            cnt = 0
            ' cnt balances nested braces, so the selection ends at the matching close and not at
            ' the first "}". In the example it runs 1, 2, 1, 0, and ei stops just past the final
            ' "}". When si is already at the end, the loop does not run and the selection is
            ' empty.
            For ei = si To t.Length - 1
                If t.Substring(ei, 1) = "{" Then
                    cnt += 1
                ElseIf t.Substring(ei, 1) = "}" Then
                    cnt -= 1
                    If cnt = 0 Then
                        ei += 1
                        Exit For
                    End If
                End If
            Next
        End If
        If ei > 0 Then
            osd.spinTab.spinDoc.artf.SelectionStart = si
            osd.spinTab.spinDoc.artf.SelectionLength = ei - si

            ' Each tool tab has its own panel to refresh for the new selection. Any other tab only
            ' gets the selection.
            Select Case MainForm.tabSpinTools.SelectedTab.Name
                Case "tabSpinToolsWordPhrase"
                    GlobalCode.ShowSynonyms(osd.spinTab.spinDoc)
                    GlobalCode.ShowCurrentSentence(osd.spinTab.spinDoc)
                Case "tabSpinToolsSentence"
                    GlobalCode.ShowSentences(osd.spinTab.spinDoc)
                    GlobalCode.ShowCurrentSentence(osd.spinTab.spinDoc)
                Case "tabSpinToolsParagraph"
                    GlobalCode.ShowParagraphs(osd.spinTab.spinDoc)
                    GlobalCode.ShowCurrentSelection(osd.spinTab.spinDoc)
                Case "tabSpinToolsEasySpin"
                    GlobalCode.ShowEasySpin(osd.spinTab.spinDoc)
                    GlobalCode.ShowCurrentSentence(osd.spinTab.spinDoc)
                Case "tabSpinToolsNestedSpin"
                    GlobalCode.ShowNestedSpin(osd.spinTab.spinDoc)
                    GlobalCode.ShowCurrentSentence(osd.spinTab.spinDoc)
            End Select
        End If
    End Sub

#Region "Data Merge"
    Private Sub btnDataLoad_Click(sender As Object, e As System.EventArgs) Handles btnDataLoad.Click
        Dim dataText As String = ""
        If dataOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' ReadWrite sharing lets a file that is still open in another program be read.
            Dim fs As New IO.FileStream(dataOpen.FileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Dim sr As New IO.StreamReader(fs)
            dataText = sr.ReadToEnd
            sr.Close()
            ' The raw text is kept for the MergeData property. The parsed headers and rows replace
            ' any earlier load, and the list view is rebuilt from scratch.
            m_mergeDataText = dataText
            ' Split breaks on the line feed. A carriage return left at the end of a piece is
            ' stripped by the Replace below.
            Dim lines() As String = dataText.Split(vbLf)
            Dim csv As ArrayList
            Dim part As String
            Dim header As String
            Dim val As String
            Dim itm As ListViewItem = Nothing
            Dim first As Boolean
            Dim firstLine As Boolean = True
            Dim w As Integer

            m_mergeData = New ArrayList
            m_mergeHeaders = New ArrayList
            lvwData.Items.Clear()
            While lvwData.Columns.Count > 0
                lvwData.Columns.RemoveAt(0)
            End While
            For Each line As String In lines
                line = line.Replace(vbCr, "").Replace(vbLf, "")
                csv = GetCSVParts(line)
                ' The first line supplies the headers. Each later line is one row, whose first
                ' value is the item text and whose other values are subitems.
                If firstLine Then
                    For Each part In csv
                        m_mergeHeaders.Add(part)
                    Next
                    ' Columns share the list width with room for one extra column, with a floor of
                    ' 75. Example: width 600 and 3 headers gives 150 each.
                    w = CInt(lvwData.Width / (m_mergeHeaders.Count + 1))
                    If w < 75 Then
                        w = 75
                    End If
                    For Each header In m_mergeHeaders
                        lvwData.Columns.Add("[" & header & "]", w)
                    Next
                    firstLine = False
                Else
                    ' An empty line, such as the one after a final line break, adds an empty row
                    ' here but no list item.
                    m_mergeData.Add(csv)
                    first = True
                    For Each val In csv
                        If first Then
                            itm = lvwData.Items.Add(val)
                            first = False
                        Else
                            itm.SubItems.Add(val)
                        End If

                    Next
                End If
            Next
        End If

    End Sub

    Private m_mergeHeaders As ArrayList = New ArrayList
    Private m_mergeData As ArrayList = New ArrayList
    Private m_mergeDataText As String = ""
    Private m_mergeDataUse As Boolean = False
    Public Property MergeData() As String
        Get
            Return m_mergeDataText
        End Get
        Set(ByVal value As String)
            m_mergeDataText = value
        End Set
    End Property
    Public Property UseMergeData() As Boolean
        Get
            Return m_mergeDataUse
        End Get
        Set(ByVal value As Boolean)
            m_mergeDataUse = value
        End Set
    End Property

    ''' <summary>
    ''' Splits one CSV line on commas outside double quotes and drops the quote characters. Example:
    ''' x,"1,2",y gives x, 1,2 and y. A doubled quote only toggles quoting twice, so it leaves
    ''' nothing in the value.
    ''' </summary>
    Private Function GetCSVParts(ByVal line As String) As ArrayList
        Dim qmode As Boolean = False
        Dim chr As String = ""
        Dim parts As ArrayList = New ArrayList
        Dim part As String = ""
        For i As Integer = 0 To line.Length - 1
            chr = line.Substring(i, 1)
            If chr = """" Then
                If qmode Then
                    qmode = False
                Else
                    qmode = True
                End If
            End If
            If chr = "," AndAlso Not qmode Then  'new part
                parts.Add(part)
                part = ""
            Else
                If chr <> """" Then
                    part &= chr
                End If
            End If
        Next
        ' A trailing empty field is not added: "a,b," gives two parts, while "a,,b" gives three
        ' with an empty middle one. An empty line gives no parts.
        If part.Length > 0 Then
            parts.Add(part)
        End If
        Return parts
    End Function

    ''' <summary>
    ''' UseMergeData is true only while the article generator runs, because that call completes
    ''' before the flag is reset.
    ''' </summary>
    Private Sub btnDataMerge_Click(sender As Object, e As System.EventArgs) Handles btnDataMerge.Click
        If m_mergeHeaders.Count > 0 Then
            m_mergeDataUse = True
            MainForm.toolGenerateArticles_ButtonClick(sender, e)
            m_mergeDataUse = False
        Else
            MessageBox.Show("Please load the CSV data from a file first.", "Merge Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Returns all merge state to its initial values, so a later merge asks for a file again.
    ''' </summary>
    Private Sub btnMergeDataClear_Click(sender As Object, e As System.EventArgs) Handles btnMergeDataClear.Click
        m_mergeDataUse = False
        m_mergeData = New ArrayList
        m_mergeHeaders = New ArrayList
        m_mergeDataText = ""
        lvwData.Items.Clear()
        lvwData.Columns.Clear()
    End Sub
#End Region


    ''' <summary>
    ''' A click in the EasySpin list changes the article, so the document is flagged as unsaved.
    ''' </summary>
    Private Sub easySpinArticle_ListClick() Handles easySpinArticle.ListClick
        Dim osd As OpenSpinDocument = GlobalCode.CurrentOpenSpinDocument()
        osd.spinTab.spinDoc.MarkAsUnsaved(True)
    End Sub

    ''' <summary>
    ''' DoEvents lets the Copyscape tab show before the blocking request in the check.
    ''' </summary>
    Private Sub btnSpunCopyscapeCheck_Click(sender As Object, e As System.EventArgs) Handles btnSpunCopyscapeCheck.Click
        txtCopyscape.Text = txtSpun.Text
        SpinDocumentTabPage.SelectedTab = tabCopyscape
        Application.DoEvents()
        btnCopyscapeCheck_Click(sender, e)
    End Sub

    Private Sub btnTBSChecker_Click(sender As Object, e As System.EventArgs) Handles btnTBSCheck.Click
        Dim result As String
        Dim ln() As String
        ' HTML tags are stripped before the duplicate check. Each returned line is treated as one
        ' phrase to highlight.
        result = DuplicateChecker.CheckForDuplicates(HtmlStripTags.HtmlHelper.HtmlStripTags(txtCopyscape.Text, True, True))
        ln = result.Split(vbLf)
        If ln.Count > 0 Then
            HighlightCopyscapeDups(ln)
        End If
    End Sub


    ''' <summary>
    ''' Same flow as the spun Copyscape check, but it uses the local duplicate checker.
    ''' </summary>
    Private Sub btnSpunTBSCheck_Click(sender As Object, e As System.EventArgs) Handles btnSpunTBSCheck.Click
        txtCopyscape.Text = txtSpun.Text
        SpinDocumentTabPage.SelectedTab = tabCopyscape
        Application.DoEvents()
        btnTBSChecker_Click(sender, e)
    End Sub


    ''' <summary>
    ''' CheckGrammar sends txtSpun.Text, which is what rtfGrammar has just been set to, so the
    ''' positions it finds match the text shown.
    ''' </summary>
    Private Sub btnGrammar_Click(sender As Object, e As System.EventArgs) Handles btnGrammar.Click
        rtfGrammar.Text = txtSpun.Text
        SpinDocumentTabPage.SelectedTab = tabGrammar
        CheckGrammar()
    End Sub

    ''' <summary>
    ''' A spin is drawn first when none exists, so there is always text to encode. The Encode button
    ''' does the same.
    ''' </summary>
    Private Sub tabEncode_Enter(sender As System.Object, e As System.EventArgs) Handles tabEncode.Enter
        If txtSpun.Text.Length = 0 Then
            GetSingleSpin(GlobalCode.CurrentOpenSpinDocument)
        End If
        txtEncode.Text = SpinFunctions.passCopyscapeMinimal(txtSpun.Text)
    End Sub

    Private Sub btnEncode_Click(sender As System.Object, e As System.EventArgs) Handles btnEncode.Click
        If txtSpun.Text.Length = 0 Then
            GetSingleSpin(GlobalCode.CurrentOpenSpinDocument)
        End If
        txtEncode.Text = SpinFunctions.passCopyscapeMinimal(txtSpun.Text)
    End Sub

    ''' <summary>
    ''' One parsed issue. index is a character position in rtfGrammar that is set only during
    ''' highlighting. As a Structure it is copied out of the ArrayList, so changes count only once
    ''' the copy is stored again.
    ''' </summary>
    Private Structure grammarIssue
        Dim index As Integer
        Dim type As String
        Dim text As String
        Dim description As String
        Dim precontext As String
        Dim suggestions As ArrayList
        Dim url As String
    End Structure

    Private m_grammarResults As ArrayList = New ArrayList

    ''' <summary>
    ''' The service reply is scanned for each &lt;error&gt; block. Each field is searched only
    ''' before that block's &lt;/error&gt; (ei), and each search starts after the end of the field
    ''' read before it. The positions come from IndexOf and are not checked by an XML parser.
    ''' </summary>
    Private Sub CheckGrammar()
        Dim err As grammarIssue
        Dim results As ArrayList = New ArrayList
        Dim response As String
        Dim idx, ei, idx2, sp, suggestionsEnd As Integer
        m_grammarResults = New ArrayList


        ' The text sent is always txtSpun.Text, while the highlighting below searches rtfGrammar.
        response = CStr(EasyHttp.Send("http://service.afterthedeadline.com/checkDocument", "key=" & GlobalCode.g_uniqATD & "&data=" & HttpUtility.UrlEncode(txtSpun.Text), EasyHttp.HTTPMethod.HTTP_POST, ""))
        'parse grammar results
        idx = response.IndexOf("<error>")
        While idx > -1
            sp = idx
            ei = response.IndexOf("</error>", idx)
            err = New grammarIssue
            err.suggestions = New ArrayList
            idx = response.IndexOf("<string>", idx)
            If idx > -1 AndAlso idx < ei Then
                idx2 = response.IndexOf("</string>", idx)
                ' Skips the opening tag: "<string>" is 8 characters long, just as "<description>"
                ' is 13, "<precontext>" 12, "<option>" 8, "<type>" 6 and "<url>" 5.
                idx = idx + 8
                err.text = response.Substring(idx, idx2 - idx)
            End If
            'Get description
            idx = response.IndexOf("<description>", idx2)
            If idx > -1 AndAlso idx < ei Then
                idx2 = response.IndexOf("</description>", idx)
                idx = idx + 13
                err.description = response.Substring(idx, idx2 - idx)
            End If

            'Get precontext
            idx = response.IndexOf("<precontext>", idx2)
            If idx > -1 AndAlso idx < ei Then
                idx2 = response.IndexOf("</precontext>", idx)
                idx = idx + 12
                err.precontext = response.Substring(idx, idx2 - idx)
            End If

            'Get suggestions
            idx = response.IndexOf("<suggestions>", idx2)
            If idx > -1 AndAlso idx < ei Then
                suggestionsEnd = response.IndexOf("</suggestions>", idx)
                idx = response.IndexOf("<option>", idx)
                ' Only <option> tags before </suggestions> are collected, so options of a later
                ' error cannot be picked up.
                While idx > -1 AndAlso idx < suggestionsEnd
                    idx2 = response.IndexOf("</option>", idx)
                    idx = idx + 8
                    err.suggestions.Add(response.Substring(idx, idx2 - idx))
                    idx = response.IndexOf("<option>", idx2)
                End While
            End If

            'Get type
            idx = response.IndexOf("<type>", idx2)
            If idx > -1 AndAlso idx < ei Then
                idx2 = response.IndexOf("</type>", idx)
                idx = idx + 6
                err.type = response.Substring(idx, idx2 - idx)
            End If

            'Get URL
            idx = response.IndexOf("<url>", idx2)
            If idx > -1 AndAlso idx < ei Then
                idx2 = response.IndexOf("</url>", idx)
                idx = idx + 5
                err.url = response.Substring(idx, idx2 - idx)
            End If

            results.Add(err)
            ' The next error is searched from just after the start of this one, so each <error>
            ' block is read once.
            idx = response.IndexOf("<error>", sp + 1)
        End While

        If results.Count = 0 Then
            MessageBox.Show("No grammar errors were found.", "Check Grammar", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            HighlightGrammarResults(results)
        End If

    End Sub

    ''' <summary>
    ''' Colours issues in a fixed order of grammar, spelling, then suggestion. It stores only the
    ''' issues it placed as the new m_grammarResults, so an issue whose phrase is not found, or
    ''' whose type is not one of these, is dropped. The selection and scroll position are saved
    ''' first and restored at the end.
    ''' </summary>
    Private Sub HighlightGrammarResults(ByRef results As ArrayList)
        Dim searchText As String
        Dim grt As ArrayList = New ArrayList
        Dim fidx, flen As Integer
        Dim us As System.Drawing.Point

        Dim idx, cidx As Integer
        Dim list As ArrayList
        Dim suggestion As grammarIssue
        fidx = rtfGrammar.SelectionStart
        flen = rtfGrammar.SelectionLength
        us = rtfGrammar.RTBScrollPos

        list = New ArrayList
        list.Add("grammar")
        list.Add("spelling")
        list.Add("suggestion")

        rtfGrammar.StopRepaint()

        ' Setting Text again replaces the content with plain text, which removes the colours of
        ' earlier passes.
        rtfGrammar.Text = rtfGrammar.Text

        grt = New ArrayList

        For Each key As String In list
            cidx = 0
            For Each sitem As Object In results
                suggestion = CType(sitem, grammarIssue)
                If suggestion.type = key Then
                    ' An issue is found through its preceding context plus a space, then the
                    ' position moves past that context. Example: precontext "the" and text "cat"
                    ' found at 40 puts the index at 44.
                    searchText = suggestion.precontext & " " & suggestion.text

                    idx = rtfGrammar.Text.IndexOf(searchText, cidx)
                    If idx <> -1 Then
                        idx += suggestion.precontext.Length + 1
                        suggestion.index = idx
                        grt.Add(suggestion)
                        ' cidx starts each later search of the same type at this match, so
                        ' repeated phrases are mapped to successive places in order.
                        cidx = idx

                        Select Case suggestion.type
                            Case "grammar"
                                rtfGrammar.Select(idx, suggestion.text.Length)
                                rtfGrammar.SelectionBackColor = Drawing.Color.LightGreen
                            Case "spelling"
                                rtfGrammar.Select(idx, suggestion.text.Length)
                                rtfGrammar.SelectionBackColor = Drawing.Color.Pink
                            Case "suggestion"
                                rtfGrammar.Select(idx, suggestion.text.Length)
                                rtfGrammar.SelectionBackColor = Drawing.Color.LightBlue
                        End Select


                    End If
                End If
            Next
        Next

        m_grammarResults = grt
        rtfGrammar.Select(fidx, flen)
        rtfGrammar.RTBScrollPos = us
        rtfGrammar.StartRepaint()

    End Sub

    Private Sub btnCheckGrammarAgain_Click(sender As System.Object, e As System.EventArgs) Handles btnCheckGrammarAgain.Click
        CheckGrammar()
    End Sub


    ''' <summary>
    ''' A right-click shows a menu for the first stored issue whose range holds the clicked
    ''' character, with the end counted as inside. The menu has a coloured type header, the
    ''' description, which opens the issue's page when it has a URL, and one entry per suggestion.
    ''' </summary>
    Private Sub rtfGrammar_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles rtfGrammar.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim idx As Integer = rtfGrammar.GetCharIndexFromPosition(New Point(e.X, e.Y))
            mnuGrammar.Items.Clear()
            For Each line As grammarIssue In m_grammarResults
                If idx >= line.index AndAlso idx <= line.index + line.text.Length Then
                    Dim smi As ToolStripMenuItem = New ToolStripMenuItem
                    Select Case line.type
                        Case "grammar"
                            smi.BackColor = Drawing.Color.LightGreen
                        Case "spelling"
                            smi.BackColor = Drawing.Color.Pink
                        Case "suggestion"
                            smi.BackColor = Drawing.Color.LightBlue
                    End Select
                    smi.Font = New Drawing.Font(smi.Font.FontFamily, smi.Font.Size, FontStyle.Bold)
                    smi.Text = line.type
                    mnuGrammar.Items.Add(smi)

                    smi = New ToolStripMenuItem
                    smi.Font = New Drawing.Font(smi.Font.FontFamily, smi.Font.Size, FontStyle.Italic)
                    smi.Text = line.description
                    If line.url IsNot Nothing Then
                        smi.Tag = line.url
                        AddHandler smi.Click, AddressOf HandleTypeClick
                    End If

                    mnuGrammar.Items.Add(smi)

                    If line.suggestions.Count > 0 Then
                        For Each itm As String In line.suggestions
                            smi = New ToolStripMenuItem
                            ' Each suggestion keeps the clicked position, so HandleSuggestionClick
                            ' can find the issue again.
                            smi.Tag = idx
                            smi.Text = itm
                            AddHandler smi.Click, AddressOf HandleSuggestionClick
                            mnuGrammar.Items.Add(smi)
                        Next
                    End If
                    Exit For
                End If
            Next
            If mnuGrammar.Items.Count > 0 Then
                mnuGrammar.Show(rtfGrammar, New Point(e.X, e.Y))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the issue's text with the chosen suggestion, or deletes it for "(omit)". The edit
    ''' moves the positions of later text, so the issue is removed and the rest are found and
    ''' coloured again from the edited text.
    ''' </summary>
    Private Sub HandleSuggestionClick(sender As Object, e As EventArgs)
        Dim tsi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim idx As Integer = CInt(tsi.Tag)
        Dim si, err As grammarIssue
        For i As Integer = 0 To m_grammarResults.Count - 1
            si = CType(m_grammarResults(i), grammarIssue)
            If idx >= si.index AndAlso idx <= si.index + si.text.Length Then
                err = si
                rtfGrammar.StopRepaint()
                rtfGrammar.Select(err.index, err.text.Length)
                If tsi.Text = "(omit)" Then
                    rtfGrammar.SelectedText = ""
                Else
                    rtfGrammar.SelectedText = tsi.Text
                End If
                rtfGrammar.StartRepaint()

                m_grammarResults.RemoveAt(i)
                HighlightGrammarResults(m_grammarResults)

                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Opens the issue's URL in a modal GrammarPopUp.
    ''' </summary>
    Private Sub HandleTypeClick(sender As Object, e As EventArgs)
        Dim tsi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim gpu As GrammarPopUp = New GrammarPopUp
        gpu.ShowPage(CStr(tsi.Tag))
        gpu.ShowDialog(Me)
    End Sub

End Class
