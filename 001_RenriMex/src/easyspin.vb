''' <summary>
''' Builds a panel of controls from spintax text of the form "{word|alt1|alt2}" and rebuilds spintax
''' from the user's choices. LoadEasySpin calls itself by level: level 0 splits braces, level 1
''' splits plain text at the Chr(1)/Chr(2) markers that GlobalCode.IdentifySynonymsLocal leaves,
''' level 2 builds a single-word or phrase synonym list, and level 3 builds a fixed text label. Each
''' tile goes into m_easySpinControls in text order. GetSpin walks that list in the same order to
''' produce the output string. Selection changes in any list are passed on as the ListClick event.
''' </summary>
Public Class EasySpin
  ''' <summary>
  ''' Phrase words that have no dictionary entry; ReleaseTiles empties it on each reload.
  ''' </summary>
  Private m_easySpinBlanks As New ArrayList
  ''' <summary>
  ''' Every tile in source-text order, which is the order GetSpin writes them out. Lone-space Labels
  ''' sit here without being placed on the panel.
  ''' </summary>
  Private m_easySpinControls As New ArrayList
  Private m_parent As MainForm

  ''' <summary>
  ''' Keeps the owning form in m_parent.
  ''' </summary>
  Public Sub SetParent(ByRef ParentForm As MainForm)
    m_parent = ParentForm
  End Sub

  ''' <summary>
  ''' Disposes each tracked tile, including the lone-space Labels that never reached the panel, then
  ''' empties both lists so a reload starts with no tiles.
  ''' </summary>
  Private Sub ReleaseTiles()
    For Each ctl As Control In m_easySpinControls
      ctl.Dispose()
    Next
    m_easySpinControls.Clear()
    m_easySpinBlanks.Clear()
  End Sub

  ''' <summary>
  ''' Level is 0 for a fresh load of raw text, and the inner levels exist only for its recursive
  ''' calls. Selections carries the brace alternatives from level 0 down to level 2.
  ''' </summary>
  Public Sub LoadEasySpin(ByVal txt As String, Optional ByVal level As Integer = 0, Optional ByVal selections As ArrayList = Nothing)
    Dim dummy As String
    Dim http As New EasyHttp

    ' Only the top-level call suspends layout and throws away the old tiles. The inner calls add
    ' to the same panel and list, and layout resumes once at the end.
    If level = 0 Then
      flowEasySpin.SuspendLayout()
      ReleaseTiles()
      flowEasySpin.Controls.Clear()
      flowEasySpin.HorizontalScroll.Value = 0
      flowEasySpin.VerticalScroll.Value = 0
    End If

    Select Case level
      Case 0
        Dim firstpipe As Integer
        Dim firstbrace As Integer

        Dim lastbrace As Integer

        lastbrace = 0
        ' Example: "Hi {big|large|huge} dog" finds "{" at 3, so "Hi " goes to level 1 first.
        firstbrace = txt.IndexOf("{")
        If firstbrace > -1 Then

          While firstbrace > -1
            'OK, we've found a term.  Let me add the stuff up to the first brace and then find out what the term is
            If lastbrace > 0 Then
              ' After the first group, lastbrace points at the previous "}", so one is added to
              ' skip it. On the first pass it is 0 and the text starts from index 0.
              lastbrace = lastbrace + 1
            End If
            dummy = txt.Substring(lastbrace, firstbrace - lastbrace)
            ' Text that is just one space becomes a plain Label, which GetSpin writes back as a
            ' space.
            If dummy.Length > 0 And dummy <> " " Then
              LoadEasySpin(dummy, 1, Nothing)
            ElseIf dummy = " " Then
              m_easySpinControls.Add(New Label)
            End If

            ' In the example, the search for "}" starts at 4 and finds 18, so the group text is
            ' "big|large|huge".
            firstbrace += 1
            lastbrace = txt.IndexOf("}", firstbrace)
            ' A "{" with no closing "}" drops every tile built so far and leaves an empty panel.
            If lastbrace = -1 Then
              ReleaseTiles()
              flowEasySpin.Controls.Clear()
              flowEasySpin.ResumeLayout()
              Exit Sub
            End If
            Dim mySelections As New ArrayList

            dummy = txt.Substring(firstbrace, lastbrace - firstbrace)
            firstpipe = dummy.IndexOf("|")

            ' A brace group with no "|" adds no control at all.
            If firstpipe > -1 Then
              Dim term As String
              Dim lastpipe As Integer

              term = dummy.Substring(0, firstpipe)
              ' For "big|large|huge" the term is "big". The first pass takes the text between "|"
              ' at 3 and "|" at 9, giving "large". The next pass finds no further "|", so it reads
              ' to the end and gets "huge". The loop then stops, since the group text holds no
              ' "}".
              While firstpipe > -1
                If firstpipe > -1 Then
                  Dim synonym As String

                  firstpipe += 1
                  lastpipe = dummy.IndexOf("|", firstpipe)
                  If lastpipe = -1 Then
                    lastpipe = dummy.Length
                  End If
                  synonym = dummy.Substring(firstpipe, lastpipe - firstpipe).Trim
                  mySelections.Add(synonym)
                  firstpipe = dummy.IndexOf("|", lastpipe)
                  If firstpipe = -1 Then
                    firstpipe = dummy.IndexOf("}", lastpipe)
                  End If
                End If
              End While

              ' The word before the first pipe becomes the list's own term, and the alternatives
              ' are passed as selections to be preselected.
              LoadEasySpin(term, 2, mySelections)
            End If

            ' When no further "{" is found, the loop ends and only the tail is left, here " dog"
            ' from index 19.
            firstbrace = txt.IndexOf("{", lastbrace)
          End While

        End If

        ' Skips the last "}". When no brace was ever closed, lastbrace is 0 and the whole text is
        ' the tail.
        If lastbrace > 0 Then
          dummy = txt.Substring(lastbrace + 1)
        Else
          dummy = txt.Substring(lastbrace)
        End If
        If dummy.Length > 0 And dummy <> " " Then
          LoadEasySpin(dummy, 1, Nothing)
        ElseIf dummy = " " Then
          m_easySpinControls.Add(New Label)
        End If

      Case 1

        ' The text returned here is split so that runs between Chr(1) and Chr(2) become synonym
        ' lists, and runs outside them become fixed labels.
        txt = GlobalCode.IdentifySynonymsLocal(txt)
        Dim startPos As Integer
        Dim syn As Integer

        startPos = 0
        syn = txt.IndexOf(Chr(&H1))
        While syn > -1
          ' After the first marked run, startPos sits on the previous Chr(2), so one is added to
          ' skip it.
          If startPos > 0 Then
            dummy = txt.Substring(startPos + 1, syn - (startPos + 1))
          Else
            dummy = txt.Substring(startPos, syn - startPos)
          End If
          If dummy.Length > 0 AndAlso dummy <> " " Then
            LoadEasySpin(dummy, 3, Nothing)
          ElseIf dummy = " " Then
            m_easySpinControls.Add(New Label)
          End If

          syn += 1
          ' The marked run goes to level 2 with the same selections this call was given.
          startPos = txt.IndexOf(Chr(&H2), syn)
          dummy = txt.Substring(syn, startPos - syn)

          LoadEasySpin(dummy, 2, selections)
          syn = txt.IndexOf(Chr(&H1), startPos)
        End While
        ' Skips the last Chr(2) before taking the rest of the text as a final label.
        If startPos > 0 Then startPos += 1
        dummy = txt.Substring(startPos)
        If dummy.Length > 0 And dummy <> " " Then
          LoadEasySpin(dummy, 3, Nothing)
        ElseIf dummy = " " Then
          m_easySpinControls.Add(New Label)
        End If

      Case 2
        'OK, they want a label with synonyms, from which I guess one can select a single synonym.
        'First, we look to see if we have that key

        'First, let's see if it's all proper and capitalize the first letter if so.
        'To check this, we gotta see if ALL words in the string are capitalized.  One test...if the
        'string with the first letter capitalized is identical to the full string, then the gig is up.

        Dim allProper, allUpper As Boolean

        ' allProper is set for several words when GlobalCode.Proper(txt, False) leaves the text
        ' unchanged. allUpper is set when the first character is already upper case and is not a
        ' digit. Alternatives are then cased to match.
        If txt.Length > 0 Then
          If txt.IndexOf(" ") > -1 AndAlso GlobalCode.Proper(txt, False) = txt Then
            allProper = True
          ElseIf txt.Substring(0, 1).ToUpper = txt.Substring(0, 1) And Not IsNumeric(txt.Substring(0, 1)) Then
            allUpper = True
          End If
        End If
        Dim s() As String

        ' Dictionary keys are lower case. Without an entry, the only candidate is the text itself.
        If GlobalCode.g_synonyms.ContainsKey(txt.ToLower) Then
          s = GlobalCode.g_synonyms.Item(txt.ToLower).Split("|")
        Else
          s = txt.Split("|")
        End If

        Dim x() As String

        x = txt.Split(" ")
        ' Text with no space gets one word list. Text with spaces gets a phrase tile with one list
        ' per word plus a list for the whole phrase.
        If x.Length = 1 Then
          Dim easyspinControl As EasySpinTerm
          easyspinControl = New EasySpinTerm
          easyspinControl.lblTerm.Text = x(0)
          ' Item 0 is always the original text, so the alternatives start at index 1.
          easyspinControl.lstSyns.Items.Add(txt)

          If selections IsNot Nothing Then
            For Each synonym As String In selections
              If synonym.Length > 0 Then
                ' Passed alternatives are added and selected. They get an upper-case first letter
                ' when the word itself starts upper case and is not numeric.
                If x(0).Length > 0 AndAlso x(0).Substring(0, 1) = x(0).Substring(0, 1).ToUpper AndAlso Not IsNumeric(x(0)) Then
                  easyspinControl.lstSyns.SelectedIndices.Add(easyspinControl.lstSyns.Items.Add(synonym.Substring(0, 1).ToUpper & synonym.Substring(1)))
                Else
                  easyspinControl.lstSyns.SelectedIndices.Add(easyspinControl.lstSyns.Items.Add(synonym))
                End If
              ElseIf easyspinControl.lstSyns.FindStringExact("(blank)") > -1 Then
                easyspinControl.lstSyns.SelectedIndices.Add(easyspinControl.lstSyns.FindStringExact("(blank)"))
              End If
            Next
          End If

          ' Dictionary alternatives skip any entry already listed. FindStringExact ignores case,
          ' so "Large" and "large" count as the same.
          For Each synonym As String In s
            If synonym.Length > 0 Then
              If easyspinControl.lstSyns.FindStringExact(synonym) = -1 Then
                If allProper Then
                  easyspinControl.lstSyns.Items.Add(GlobalCode.Proper(synonym, False))
                ElseIf allUpper Then
                  easyspinControl.lstSyns.Items.Add(synonym.Substring(0, 1).ToUpper & synonym.Substring(1))
                Else
                  easyspinControl.lstSyns.Items.Add(synonym)
                End If
              End If
            End If
          Next
          ' Index 1, the first alternative, is selected by default in addition to any passed
          ' selections.
          If easyspinControl.lstSyns.Items.Count > 1 Then easyspinControl.lstSyns.SelectedIndices.Add(1)

          flowEasySpin.Controls.Add(easyspinControl)
          m_easySpinControls.Add(easyspinControl)
          easyspinControl.lstSyns.TopIndex = 0
          ' Every list change is relayed through ListClicked as ListClick.
          AddHandler easyspinControl.lstSyns.SelectedValueChanged, AddressOf ListClicked
        Else
          Dim phraseControl As EasySpinPhrase
          phraseControl = New EasySpinPhrase
          ' The phrase list spans all word columns. Width scales by words over 4, so 8 words
          ' doubles it and 2 words halves it.
          phraseControl.tableEasySpin.ColumnCount = x.Length
          phraseControl.tableEasySpin.SetColumnSpan(phraseControl.lstSyns, x.Length)
          phraseControl.Width = CInt(phraseControl.Width * (x.Length / 4))
          For index As Integer = 0 To x.Length - 1
            Dim termControl As EasySpinTerm
            termControl = New EasySpinTerm
            termControl.BorderStyle = System.Windows.Forms.BorderStyle.None
            termControl.lblTerm.Text = x(index)
            termControl.Dock = DockStyle.Fill
            ' A word with no dictionary entry lists and selects only itself.
            If Not GlobalCode.g_synonyms.ContainsKey(x(index).ToLower) Then
              m_easySpinBlanks.Add(termControl)
              termControl.lstSyns.SelectedIndices.Add(termControl.lstSyns.Items.Add(x(index)))
            Else
              For Each synonym As String In GlobalCode.g_synonyms.Item(x(index).ToLower).Split("|")
                If synonym.Trim.Length > 0 Then
                  ' Word alternatives copy the word's leading capital, otherwise they are fully
                  ' lower-cased.
                  If x(index).Length > 0 AndAlso x(index).Substring(0, 1) = x(index).Substring(0, 1).ToUpper Then
                    termControl.lstSyns.Items.Add(synonym.Substring(0, 1).ToUpper & synonym.Substring(1))
                  Else
                    termControl.lstSyns.Items.Add(synonym.ToLower)
                  End If
                End If
              Next
              ' As for single words, the first alternative is selected by default.
              If termControl.lstSyns.Items.Count > 1 Then termControl.lstSyns.SelectedIndices.Add(1)
            End If
            phraseControl.tableEasySpin.Controls.Add(termControl, index, 0)
            phraseControl.Terms.Add(termControl)
            termControl.lstSyns.TopIndex = 0
            AddHandler termControl.lstSyns.SelectedValueChanged, AddressOf ListClicked
          Next
          ' The whole phrase is item 0 of the phrase list, followed by the passed selections and
          ' then the dictionary phrases.
          phraseControl.lstSyns.Items.Add(txt)

          If selections IsNot Nothing Then
            For Each synonym As String In selections
              If synonym.Length > 0 Then
                phraseControl.lstSyns.SelectedIndices.Add(phraseControl.lstSyns.Items.Add(synonym))
              End If
            Next
          End If

          For Each synonym As String In s
            If synonym.Length > 0 Then
              If phraseControl.lstSyns.FindStringExact(synonym) = -1 Then
                If allProper Then
                  phraseControl.lstSyns.Items.Add(GlobalCode.Proper(synonym, False))
                ElseIf allUpper Then
                  phraseControl.lstSyns.Items.Add(synonym.Substring(0, 1).ToUpper & synonym.Substring(1))
                Else
                  phraseControl.lstSyns.Items.Add(synonym)
                End If
              End If
            End If
          Next
          If phraseControl.lstSyns.Items.Count > 1 Then phraseControl.lstSyns.SelectedIndices.Add(1)

          flowEasySpin.Controls.Add(phraseControl)
          m_easySpinControls.Add(phraseControl)
          phraseControl.lstSyns.TopIndex = 0
          AddHandler phraseControl.lstSyns.SelectedValueChanged, AddressOf ListClicked
        End If

      Case 3
        ' Fixed text that the user cannot change. Its label text is written back verbatim by
        ' GetSpin.
        Dim easyspinControl As EasySpinLabel
        easyspinControl = New EasySpinLabel
        easyspinControl.lblTerm.Text = txt
        ' Adds 10 pixels to the label's own width.
        easyspinControl.Width = easyspinControl.lblTerm.Width + 10
        ' Text ending in a line break is highlighted when it contains a period anywhere. Text
        ' without a break is highlighted only when it ends in a period.
        If txt.EndsWith(ControlChars.CrLf) Or txt.EndsWith(ControlChars.Cr) Or txt.EndsWith(ControlChars.Lf) Then
          'A line with a break following it begins on the next line.
          If txt.IndexOf(".") > -1 Then
            easyspinControl.BackColor = Color.Coral
          End If
          flowEasySpin.SetFlowBreak(easyspinControl, True)
          flowEasySpin.Controls.Add(easyspinControl)

          Dim dummyLabel As Label

          ' This empty Label ends the row, and the 0-by-50 Label after it adds a vertical gap.
          ' Neither is tracked, so GetSpin ignores both.
          dummyLabel = New Label
          flowEasySpin.SetFlowBreak(dummyLabel, True)
          flowEasySpin.Controls.Add(dummyLabel)

          dummyLabel = New Label
          dummyLabel.Size = New Size(0, 50)
          dummyLabel.Padding = New Padding(0)
          dummyLabel.Margin = New Padding(0)
          flowEasySpin.Controls.Add(dummyLabel)
        ElseIf txt.Trim.EndsWith(".") Then
          easyspinControl.BackColor = Color.Coral
          flowEasySpin.Controls.Add(easyspinControl)
        Else
          flowEasySpin.Controls.Add(easyspinControl)
        End If
        m_easySpinControls.Add(easyspinControl)
    End Select

    If level = 0 Then
      flowEasySpin.ResumeLayout()
    End If
  End Sub

  ''' <summary>
  ''' Each tracked tile adds its part in load order. A label adds its text, a lone-space Label adds
  ''' " ", and a list adds its choice as set out below.
  ''' </summary>
  Public Function GetSpin() As String
    Dim myBuilder As System.Text.StringBuilder
    Dim spinString As String

    myBuilder = New System.Text.StringBuilder

    For Each ctl As Object In m_easySpinControls
      If TypeOf ctl Is EasySpinLabel Then
        Dim spinLabel As EasySpinLabel

        spinLabel = ctl
        myBuilder.Append(spinLabel.lblTerm.Text)
      ElseIf TypeOf ctl Is EasySpinTerm Then
        Dim term As EasySpinTerm

        term = ctl
        ' Several selected items become a brace group, with "(blank)" written as an empty option.
        ' For example, "big" and "(blank)" give "{big|}".
        If term.lstSyns.SelectedItems.Count > 1 Then
          spinString = "{"
          For Each item As String In term.lstSyns.SelectedItems
            If item = "(blank)" Then
              spinString &= "|"
            Else
              spinString &= item & "|"
            End If
          Next
          ' Drops the "|" left after the last item.
          spinString = spinString.Substring(0, spinString.Length - 1)
          spinString &= "}"
          myBuilder.Append(spinString)
        ElseIf term.lstSyns.SelectedItems.Count > 0 AndAlso CStr(term.lstSyns.SelectedItems(0)) <> "(blank)" Then
          myBuilder.Append(term.lstSyns.SelectedItems(0))
        End If
      ElseIf TypeOf ctl Is EasySpinPhrase Then
        Dim phrase As EasySpinPhrase
        Dim term As EasySpinTerm
        Dim numTerms As Integer

        ' Builds a per-word string first: each word's choice or brace group followed by a space,
        ' with the final space removed.
        phrase = ctl
        spinString = ""
        numTerms = 0
        For Each term In phrase.Terms
          If term.lstSyns.SelectedItems.Count > 1 Then
            ' Counts items only for words with more than one selection, so numTerms stays 0 when
            ' every word has at most one pick.
            numTerms += term.lstSyns.SelectedItems.Count
            spinString &= "{"
            For Each item As String In term.lstSyns.SelectedItems
              If item = "(blank)" Then
                spinString &= "|"
              Else
                spinString &= item & "|"
              End If
            Next
            spinString = spinString.Substring(0, spinString.Length - 1)
            spinString &= "} "

          ElseIf term.lstSyns.SelectedItems.Count > 0 AndAlso CStr(term.lstSyns.SelectedItems(0)) <> "(blank)" Then
            spinString &= term.lstSyns.SelectedItems(0) & " "
          End If
        Next term
        If spinString.Length > 0 Then
          spinString = spinString.Substring(0, spinString.Length - 1)
        End If

        ' Several phrase-level selections replace the per-word text with one brace group of whole
        ' phrases.
        If phrase.lstSyns.SelectedItems.Count > 1 Then
          spinString = "{"
          For Each item As String In phrase.lstSyns.SelectedItems
            If item = "(blank)" Then
              spinString &= "|"
            Else
              spinString &= item & "|"
            End If
          Next
          spinString = spinString.Substring(0, spinString.Length - 1)
          spinString &= "}"
          myBuilder.Append(spinString)
        ElseIf phrase.lstSyns.SelectedItems.Count = 1 And numTerms = 0 Then
          If CStr(phrase.lstSyns.SelectedItems(0)) <> "(blank)" Then myBuilder.Append(phrase.lstSyns.SelectedItems(0))
        Else
          myBuilder.Append(spinString)
        End If
      ElseIf TypeOf ctl Is Label Then
        'Must be a blank from "(blank)"
        myBuilder.Append(" ") 'I think we want a space in such a case.
      End If
    Next ctl
    Return myBuilder.ToString
  End Function

  ''' <summary>
  ''' Only removes controls from the panel. The tracked list stays filled, so GetSpin still reports
  ''' the removed tiles.
  ''' </summary>
  Public Sub Clear()
    flowEasySpin.Controls.Clear()
  End Sub

  ''' <summary>
  ''' Controls added here are not tracked, so GetSpin does not include them.
  ''' </summary>
  Public Sub Add(ByRef obj As Object)
    flowEasySpin.Controls.Add(obj)
  End Sub

  Public Property WrapContents() As Boolean
    Get
      Return flowEasySpin.WrapContents
    End Get
    Set(ByVal value As Boolean)
      flowEasySpin.WrapContents = value
    End Set
  End Property

  Public Delegate Sub ListClickEventHandler()
  Public Event ListClick As ListClickEventHandler

  ''' <summary>
  ''' Handler shared by every word and phrase list. It raises ListClick with no details of which
  ''' list changed.
  ''' </summary>
  Public Sub ListClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    RaiseEvent ListClick()
  End Sub

  Public Sub FlowEasySpinMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    Cursor = Cursors.Default
  End Sub

End Class
