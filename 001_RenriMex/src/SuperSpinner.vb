''' <summary>
''' Lets a user split an original text into paragraphs, write alternative rewrites of each, and join
''' them into nested brace-and-pipe spin text. The text in the original tab is parsed once into
''' m_rewrites, and its entries line up by index with the paragraph drop-down. Each entry's items
''' line up by index with the editor controls in flowParagraphs. Edits stay in those controls until
''' SaveParagraphChanges copies them back, so the paths that rebuild or read the controls call it
''' first. Documents are saved and loaded as a two-item list holding the original text and
''' m_rewrites.
''' </summary>
Public Class SuperSpinner
    ''' <summary>
    ''' An empty name means the document has no file yet, so saving asks for one through the save
    ''' dialog.
    ''' </summary>
    Friend m_fileName As String = ""
    ''' <summary>
    ''' One ArrayList per paragraph, in drop-down order. Item 0 is the paragraph as parsed, and
    ''' later items are rewrites. Each item is either a String, for a plain rewrite, or an ArrayList
    ''' of sentences, for a spun one. Each sentence is in turn an ArrayList of variants whose index
    ''' 0 is the original sentence.
    ''' </summary>
    Friend m_rewrites As ArrayList
    ''' <summary>
    ''' Empty until ParseOriginal runs, so it doubles as the flag that the original text has already
    ''' been split into paragraphs.
    ''' </summary>
    Friend m_original As String = ""
    Friend m_saved As Boolean = True ' Will be set to false if we add text or rewrites, etc..

    Private Sub SuperSpinner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.tabSuperSpinner.SelectedTab = tabOriginal
        Me.rtfOriginal.Focus()
        ' The help page is built on load, so it is ready before the user first opens its tab.
        LoadHotKeysHTML()
    End Sub

    Private Sub LoadHotKeysHTML()

        Dim sb As New System.Text.StringBuilder
        sb.Append("<h3>Super Spinner Hot Keys</h3>")
        sb.Append("<p><b>When Spinning Paragraphs:</b></p>")
        sb.Append("<p><ul>")
        sb.Append("<li> ALT-A => Add New Rewrite<br>&nbsp;<br>")
        sb.Append("<li> ALT-UP => Move To Previous Rewrite<br>&nbsp;<br>")
        sb.Append("<li> ALT-DOWN => Move To Next Rewrite<br>&nbsp;<br>")
        sb.Append("<li> ALT-LEFT => Move To Previous Paragraph<br>&nbsp;<br>")
        sb.Append("<li> ALT-RIGHT => Move To Next Paragraph<br>&nbsp;<br>")
        sb.Append("<li> ALT-S => Spin Sentences In Current Rewrite<br>&nbsp;<br>")
        sb.Append("</ul></p>")
        sb.Append("<p><b>When Spinning Sentences:</b></p>")
        sb.Append("<p><ul>")
        sb.Append("<li> ALT-A => Add New Rewrite<br>&nbsp;<br>")
        sb.Append("<li> ALT-UP => Move To Previous Rewrite<br>&nbsp;<br>")
        sb.Append("<li> ALT-DOWN => Move To Next Rewrite<br>&nbsp;<br>")
        sb.Append("<li> ALT-LEFT => Move To Previous Sentence<br>&nbsp;<br>")
        sb.Append("<li> ALT-RIGHT => Move To Next Sentence<br>&nbsp;<br>")
        sb.Append("</ul></p>")

        ' Navigating to a blank page and then pumping messages gives the browser a document body
        ' to write into; setting InnerHtml before that would have no document to target.
        Me.webHotKeys.Navigate("about:blank")
        Application.DoEvents()
        ' A browser without an engine (Mono's) has no document to show the keys in.
        If Me.webHotKeys.Document IsNot Nothing Then Me.webHotKeys.Document.Body.InnerHtml = sb.ToString

    End Sub

    Private Sub tabSuperSpinner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSuperSpinner.SelectedIndexChanged

        ' Entering the paragraph tab parses only the first time, while m_original is still empty
        ' and the original box holds non-blank text. Later visits keep the existing rewrites.
        If Me.tabSuperSpinner.SelectedTab.Name = "tabParagraphs" Then
            If Me.m_original = "" AndAlso Me.rtfOriginal.Text.Trim.Length > 0 Then
                Me.m_rewrites = New ArrayList()
                Me.cboParagraph.Items.Clear()
                ParseOriginal()
                ' Selecting index 0 raises cboParagraph_SelectedIndexChanged, which builds the
                ' editor controls for the first paragraph.
                Me.cboParagraph.SelectedIndex = 0
                ' The original is locked once parsed, because m_rewrites is keyed to the
                ' paragraphs it held at that moment.
                Me.rtfOriginal.ReadOnly = True
                Me.rtfOriginal.Enabled = False
                Me.m_saved = False
            End If
        ElseIf Me.tabSuperSpinner.SelectedTab.Name = "tabSpun" Then
            ' Fill the spun Rich-Text Box..
            Me.SaveParagraphChanges()
            If Not Me.m_rewrites Is Nothing Then
                Dim sb As New System.Text.StringBuilder
                Dim vx As Object

                ' Each paragraph becomes one outer brace group, and each of its items becomes one
                ' pipe-separated option. For example, the list ["Hi.", "Hello."] gives "{Hi." CRLF
                ' CRLF "|Hello." CRLF CRLF "}". An empty string item adds only its separator.
                For Each list As ArrayList In Me.m_rewrites
                    sb.Append("{")

                    For i As Integer = 0 To list.Count - 1

                        vx = list(i)
                        If TypeOf vx Is String Then

                            If CType(vx, String).Length > 0 Then
                                sb.Append(vx & vbCrLf & vbCrLf)
                            End If
                            If i < list.Count - 1 Then sb.Append("|")

                        ElseIf TypeOf vx Is ArrayList Then

                            ' A spun item is written as a brace group of sentences, and each
                            ' sentence is a brace group of its variants joined by " |". For
                            ' example, the sentences [["A.","B."],["C."]] give "{{A. |B. }{C. }}
                            ' ".
                            Dim ay As ArrayList = CType(vx, ArrayList)
                            sb.Append("{")
                            For j As Integer = 0 To ay.Count - 1
                                sb.Append("{")
                                Dim al As ArrayList = CType(ay(j), ArrayList)
                                For k As Integer = 0 To al.Count - 1
                                    sb.Append(al(k).Trim)
                                    If k < al.Count - 1 Then
                                        sb.Append(" |")
                                    End If
                                Next
                                sb.Append(" }")
                            Next
                            sb.Append("} ")
                            ' The pipe after a spun item is written here, after the blank lines,
                            ' so that the next option starts on its own line.
                            If i < list.Count - 1 Then
                                sb.Append(vbCrLf & vbCrLf & "|")
                            Else
                                sb.Append(vbCrLf & vbCrLf)
                            End If

                        End If

                    Next

                    sb.Append("}")
                Next
                ' Trim removes the trailing blank lines left by the last option.
                Me.rtfSpun.Text = sb.ToString.Trim
            End If
        End If

    End Sub

    Private Sub cboParagraph_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParagraph.SelectedIndexChanged

        ' Fill the flow layout panel with the right paragraph..
        Dim sp As SuperSpinnerParagraph
        Dim vx As Object
        Dim strSentence As String = ""

        ' The drop-down items are the parsed paragraph texts, so the selected one is shown as the
        ' paragraph being rewritten.
        rtfParagraph.Text = CStr(cboParagraph.Items(cboParagraph.SelectedIndex))
        Me.flowParagraphs.Controls.Clear()

        ' Builds one control per item, in list order, so that the child index of a control equals
        ' the index of its item. SaveParagraphChanges and DeleteParagraph rely on that match.
        Dim al As ArrayList = CType(Me.m_rewrites(cboParagraph.SelectedIndex), ArrayList)
        For Each vx In al
            sp = New SuperSpinnerParagraph
            If Me.cboParagraph.SelectedIndex = 0 Then sp.Height = 100
            If TypeOf vx Is String Then
                ' Standard Paragraph...
                sp.spinDoc.AddCodedTextFast(CType(vx, String), False, False, True)
            ElseIf TypeOf vx Is ArrayList Then
                ' Spun Paragraph...
                sp.Rewrites = CType(vx, ArrayList)
                ' Setup the original row, first..
                strSentence = ""
                ' The first row of a spun paragraph is rebuilt from variant 0 of each sentence,
                ' joined with single spaces.
                For Each alSub As ArrayList In CType(vx, ArrayList)
                    strSentence &= alSub(0) & " "
                Next
                sp.spinDoc.AddCodedTextFast(strSentence.Trim, False, False, True)
                sp.SetAsSpun()
            End If
            sp.SpellCheck = Me.chkSpellChecking.Checked
            ' The 30-pixel margin matches flowParagraphs_Resize and btnAddParagraph_Click, so all
            ' the controls keep the same width.
            sp.Width = Me.flowParagraphs.Width - 30
            Me.flowParagraphs.SetFlowBreak(sp, True)
            Me.flowParagraphs.Controls.Add(sp)
            ' The controls report save requests, edits and deletions back to this form through
            ' these events.
            AddHandler sp.RequestSave, AddressOf Me.DoSave
            AddHandler sp.MarkUnsaved, AddressOf Me.MarkUnsaved
            AddHandler sp.DeleteParagraph, AddressOf Me.DeleteParagraph
        Next

        If Me.flowParagraphs.Controls.Count > 0 Then
            Me.flowParagraphs.ScrollControlIntoView(Me.flowParagraphs.Controls(0))
            sp = CType(Me.flowParagraphs.Controls(0), SuperSpinnerParagraph)
            Me.flowParagraphs.Focus()
            sp.Focus()
            sp.spinDoc.artf.Focus()
        End If

        Me.lblRewrites.Text = Me.flowParagraphs.Controls.Count.ToString.Trim & " Paragraph Rewrites"

    End Sub

    ''' <summary>
    ''' Passes placeholder arguments, because mnuFileSave_Click does not read its sender or
    ''' arguments.
    ''' </summary>
    Private Sub DoSave(ByRef sender As SuperSpinnerParagraph)
        Me.mnuFileSave_Click(New Object, New EventArgs)
    End Sub

    Private Sub MarkUnsaved(ByRef sender As SuperSpinnerParagraph)
        ' The controls are synced into m_rewrites before the document is flagged, so the model
        ' holds the edit that raised the event.
        Me.SaveParagraphChanges()
        Me.m_saved = False
    End Sub

    Private Sub DeleteParagraph(ByRef sender As SuperSpinnerParagraph)
        ' The last remaining control is never removed, so the paragraph list always keeps at least
        ' one item.
        If Me.flowParagraphs.Controls.Count > 1 Then
            Dim al As ArrayList = CType(Me.m_rewrites(cboParagraph.SelectedIndex), ArrayList)
            ' The child index of the sender is also the position of its item in the paragraph
            ' list, so the item and the control are removed together and the two stay aligned.
            al.RemoveAt(Me.flowParagraphs.Controls.GetChildIndex(sender))
            Me.m_rewrites(cboParagraph.SelectedIndex) = al
            Me.flowParagraphs.Controls.Remove(sender)
        End If
        Me.lblRewrites.Text = Me.flowParagraphs.Controls.Count.ToString.Trim & " Paragraph Rewrites"
    End Sub

    Private Sub btnAddParagraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddParagraph.Click
        ' Does nothing until a paragraph is selected, because there is no list yet to append to.
        If Me.cboParagraph.SelectedIndex > -1 Then
            Dim al As ArrayList = CType(Me.m_rewrites(cboParagraph.SelectedIndex), ArrayList)
            ' The empty placeholder and the new control are both appended at the end, so the
            ' control at index n still matches item n.
            al.Add("")
            Me.m_rewrites(cboParagraph.SelectedIndex) = al
            Dim sp As New SuperSpinnerParagraph
            sp.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            If Me.cboParagraph.SelectedIndex = 0 Then sp.Height = 100
            sp.Width = Me.flowParagraphs.Width - 30
            sp.SpellCheck = Me.chkSpellChecking.Checked
            Me.flowParagraphs.SetFlowBreak(sp, True)
            Me.flowParagraphs.Controls.Add(sp)
            Me.flowParagraphs.ScrollControlIntoView(sp)
            Me.flowParagraphs.Focus()
            sp.Focus()
            sp.spinDoc.artf.Focus()
            AddHandler sp.RequestSave, AddressOf Me.DoSave
            AddHandler sp.MarkUnsaved, AddressOf Me.MarkUnsaved
            AddHandler sp.DeleteParagraph, AddressOf Me.DeleteParagraph
        End If
        Me.lblRewrites.Text = Me.flowParagraphs.Controls.Count.ToString.Trim & " Paragraph Rewrites"
    End Sub

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click

        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Dim objStream As System.IO.FileStream
        Dim al As New ArrayList
        Dim dt As New Date

        ' Edits in the rewrite boxes reach m_rewrites only here and on a change of paragraph or tab.
        Me.SaveParagraphChanges()

        If Me.m_fileName = "" Then
            ' Cancelling the dialog leaves the file name empty and m_saved unchanged, so the
            ' document still counts as unsaved.
            If Me.SaveFile.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Me.m_fileName = SaveFile.FileName
        End If

        ' The file is a two-item list: the original text, then the whole rewrite structure.
        ' mnuFileOpen_Click reads it back by these positions.
        al.Add(Me.rtfOriginal.Text)
        al.Add(Me.m_rewrites)

        ' FileMode.Create replaces any existing file at the path instead of appending to it.
        objStream = New System.IO.FileStream(Me.m_fileName, IO.FileMode.Create)
        bf.Serialize(objStream, al)
        objStream.Close()
        Me.m_saved = True

        Me.status.Text = "Document Saved (" & System.DateTime.Now.ToLongTimeString & ")"

    End Sub

    Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        ' On cancel, the current file name is kept and nothing is written.
        If Me.SaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.m_fileName = SaveFile.FileName
            Me.mnuFileSave_Click(sender, e)
        End If
    End Sub

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click

        If Me.m_saved = False Then
            Dim r As DialogResult = MessageBox.Show("Do you want to save your work before creating a new Super Spun Document?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If r = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf r = Windows.Forms.DialogResult.Yes Then
                Me.mnuFileSave_Click(sender, e)
            End If
        End If

        ' Clearing m_original re-arms the one-time parse in tabSuperSpinner_SelectedIndexChanged
        ' for the next text the user enters.
        Me.m_rewrites = New ArrayList()
        Me.m_original = ""
        Me.m_fileName = ""
        Me.rtfOriginal.Text = ""
        Me.rtfSpun.Text = ""
        ' Switching back to the original tab triggers no parsing or output, because the tab
        ' handler acts only on the paragraph and spun tabs.
        Me.tabSuperSpinner.SelectedTab = Me.tabOriginal
        Me.rtfOriginal.ReadOnly = False
        Me.rtfOriginal.Enabled = True
        Me.cboParagraph.Items.Clear()
        Me.rtfParagraph.Text = ""
        Me.flowParagraphs.Controls.Clear()
        Me.rtfOriginal.Focus()

    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click

        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        ' The binder is attached before any Deserialize call, so each type named in the file
        ' passes through DocumentBinder.
        bf.Binder = New DocumentBinder()
        If Me.m_saved = False Then
            Dim r As DialogResult = MessageBox.Show("You have unsaved changes. Would you like to save first?", "Unsaved Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            If r = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf r = Windows.Forms.DialogResult.Yes Then
                Me.mnuFileSave_Click(sender, e)
            End If
        End If

        If Me.OpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.m_fileName = Me.OpenFile.FileName
            Dim objStream As System.IO.FileStream = New IO.FileStream(Me.m_fileName, IO.FileMode.Open)
            ' Only the .ssd extension is read as a saved document. Any other file is loaded as
            ' plain text for a new document.
            If Me.m_fileName.EndsWith(".ssd") Then
                Dim al As ArrayList = CType(bf.Deserialize(objStream), ArrayList)
                Me.rtfOriginal.Text = CType(al(0), String)
                ' m_original is set from the loaded text, so returning to the paragraph tab does
                ' not parse it again over the loaded rewrites.
                Me.m_original = Me.rtfOriginal.Text
                Me.m_rewrites = CType(al(1), ArrayList)
                If Not Me.m_rewrites Is Nothing Then
                    ' ParseOriginal lists the paragraphs afresh and adds an entry for each to
                    ' m_rewrites, so it fills a list of its own, which the loaded rewrites replace.
                    Me.cboParagraph.Items.Clear()
                    Me.m_rewrites = New ArrayList
                    ParseOriginal()
                    Me.m_rewrites = CType(al(1), ArrayList)
                    ' Selecting the first paragraph builds its controls from the loaded rewrites,
                    ' which were swapped in on the previous line.
                    Me.cboParagraph.SelectedIndex = 0
                    Me.rtfOriginal.ReadOnly = True
                    Me.rtfOriginal.Enabled = False
                End If
                Me.status.Text = "Document Loaded."
            Else
                ' Plain text file -- Load Original Content into original tab.
                Me.mnuFileNew_Click(sender, e)

                Dim sr As New IO.StreamReader(objStream)
                Me.rtfOriginal.Text = sr.ReadToEnd
                Me.tabSuperSpinner.SelectedTab = tabOriginal
                Me.rtfOriginal.Focus()
                ' The name is cleared so that a later save asks for a new .ssd path rather than
                ' writing over the text file.
                Me.m_fileName = ""
            End If
            objStream.Close()
        End If

    End Sub

    ''' <summary>
    ''' A saved document holds only lists and text, so a file naming any other type is refused
    ''' before that type is made.
    ''' </summary>
    Private Class DocumentBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Only the type name is checked, and the assembly name is ignored. An exact match on the
        ''' full name of ArrayList or String resolves through Type.GetType. Any other name throws,
        ''' and the exception leaves mnuFileOpen_Click through Deserialize.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            If typeName = GetType(ArrayList).FullName OrElse typeName = GetType(String).FullName Then Return Type.GetType(typeName)
            Throw New System.Runtime.Serialization.SerializationException("A Super Spinner document cannot hold " & typeName & ".")
        End Function
    End Class

    Private Sub cboParagraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboParagraph.MouseDown
        ' KLUDGE to make sure the datachanges are saved, even when clicking straight into a rewrite and then clicking the drop-down menu for the next/prev paragraph without clicking anything in between.
        Me.SaveParagraphChanges()
    End Sub

    Private Sub SaveParagraphChanges()
        ' With no paragraph selected, there are no controls to sync.
        If Me.cboParagraph.SelectedIndex > -1 Then
            Dim al As ArrayList = CType(Me.m_rewrites(cboParagraph.SelectedIndex), ArrayList)
            Dim sp As SuperSpinnerParagraph

            ' Writes control i into item i. A plain control gives its editor text, and a spun
            ' control gives its sentence list. This assumes the list has at least as many items as
            ' there are controls, which the build, add and delete paths keep.
            For i As Integer = 0 To Me.flowParagraphs.Controls.Count - 1
                sp = CType(Me.flowParagraphs.Controls(i), SuperSpinnerParagraph)
                If sp.Rewrites Is Nothing Then
                    al(i) = CType(sp.spinDoc.artf.Text, String)
                Else
                    al(i) = CType(sp.Rewrites, ArrayList)
                End If
            Next

            Me.m_rewrites(cboParagraph.SelectedIndex) = al
        End If
    End Sub

    Private Sub ParseOriginal()
        ' Parse original content into paragraphs.
        Me.m_original = Me.rtfOriginal.Text.Replace(vbCr, vbLf)
        For Each str As String In Me.m_original.Split(Chr(10))
            ' Lines that are empty or only whitespace are skipped. As a result, drop-down index i
            ' and m_rewrites(i) always name the same paragraph.
            If str.Trim.Length > 0 Then
                Dim al As New ArrayList
                al.Add(str)
                ' Paragraphs are appended, so callers must hand over an empty m_rewrites and
                ' drop-down first.
                Me.m_rewrites.Add(al)
                Me.cboParagraph.Items.Add(str)
            End If
        Next
    End Sub

    Private Sub SuperSpinner_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.m_saved = False Then
            Dim r As DialogResult = MessageBox.Show("Do you want to save before closing the Super Spinner?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If r = Windows.Forms.DialogResult.Cancel Then
                ' Cancelling the prompt keeps the form open.
                e.Cancel = True
                Exit Sub
            ElseIf r = Windows.Forms.DialogResult.Yes Then
                Me.mnuFileSave_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' Nothing is copied until the spun tab has produced output.
        If Me.rtfSpun.Text.Length > 0 Then
            Clipboard.SetText(Me.rtfSpun.Text)
            MessageBox.Show("Super Spun Document copied to the Windows clipboard.", "Copied", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim sd As OpenSpinDocument = GlobalCode.CurrentOpenSpinDocument()
        If Not sd Is Nothing Then
            ' The spun text goes into the current document only if that document exists and its
            ' editor is empty. Otherwise a new tab is opened to receive it, so existing text is
            ' never overwritten. If there is no current document at all, nothing happens.
            If Not sd.isNull AndAlso sd.spinTab.spinDoc.artf.Text = "" Then
                sd.spinTab.spinDoc.artf.Text = ""
                sd.spinTab.spinDoc.AddCodedTextFast(Me.rtfSpun.Text, False, False, True)
            Else
                GlobalCode.OpenFileInNewTab("", True, False)
                sd = GlobalCode.CurrentOpenSpinDocument()
                sd.spinTab.spinDoc.artf.Text = ""
                sd.spinTab.spinDoc.AddCodedTextFast(Me.rtfSpun.Text, False, False, True)
            End If
        End If
    End Sub

    Private Sub flowParagraphs_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flowParagraphs.Resize
        Dim sp As SuperSpinnerParagraph
        ' Keeps each control 30 pixels narrower than the panel, the same width it was given when
        ' it was created.
        For Each sp In Me.flowParagraphs.Controls
            sp.Width = Me.flowParagraphs.Width - 30
        Next
    End Sub

    Private Sub btnHotKeyAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHotKeyAdd.Click
        ' Shares the button's handler, so both paths add the control and its list item the same
        ' way.
        Me.btnAddParagraph_Click(sender, e)
    End Sub
    Private Sub SuperSpinner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim done As Boolean = False
        If e.KeyCode = Keys.S And e.Control Then
            Me.mnuFileSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.Down And e.Alt Then
            ' Select the next paragraph (if there is one).
            Dim sp As SuperSpinnerParagraph
            ' The control after the one holding focus gets focus. When focus is in the last
            ' control, the loop ends without moving it.
            For Each sp In Me.flowParagraphs.Controls
                If done Then
                    sp.Focus()
                    sp.spinDoc.artf.Focus()
                    Me.flowParagraphs.ScrollControlIntoView(sp)
                    Exit For
                ElseIf sp.ContainsFocus Then
                    done = True
                End If
            Next
        ElseIf e.KeyCode = Keys.Up And e.Alt Then
            ' Select the previous paragraph (if there is one).
            Dim sp As SuperSpinnerParagraph
            For i As Integer = 0 To Me.flowParagraphs.Controls.Count - 1
                sp = CType(Me.flowParagraphs.Controls(i), SuperSpinnerParagraph)
                ' Starting the check at i > 0 means the first control has no earlier control to
                ' move to.
                If i > 0 AndAlso sp.ContainsFocus Then
                    sp = CType(Me.flowParagraphs.Controls(i - 1), SuperSpinnerParagraph)
                    sp.Focus()
                    sp.spinDoc.artf.Focus()
                    Me.flowParagraphs.ScrollControlIntoView(sp)
                    Exit For
                End If
            Next
        ElseIf e.KeyCode = Keys.Right And e.Alt Then
            ' Shift to the next paragraph.
            If Me.cboParagraph.SelectedIndex < Me.cboParagraph.Items.Count - 1 Then
                ' The controls are synced before the index changes, because the change rebuilds
                ' the panel and would drop any unsynced edits.
                Me.SaveParagraphChanges()
                Me.cboParagraph.SelectedIndex += 1
            End If
        ElseIf e.KeyCode = Keys.Left And e.Alt Then
            ' Shift to the previous Paragraph.
            If Me.cboParagraph.SelectedIndex > 0 Then
                Me.SaveParagraphChanges()
                Me.cboParagraph.SelectedIndex -= 1
            End If
        End If
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click

        If Me.m_saved = False Then
            Dim r As DialogResult = MessageBox.Show("You have unsaved changes. Would you like to save these changes first?", "Unsaved Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            If r = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf r = Windows.Forms.DialogResult.Yes Then
                Me.mnuFileSave_Click(sender, e)
            End If
        End If

        Me.Close()
    End Sub

    Private Sub chkSpellChecking_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSpellChecking.CheckedChanged
        Dim sp As SuperSpinnerParagraph
        ' Applies the setting to the controls already shown. Controls created later read the
        ' checkbox when they are built.
        For Each sp In Me.flowParagraphs.Controls
            sp.SpellCheck = Me.chkSpellChecking.Checked
        Next
    End Sub
End Class
