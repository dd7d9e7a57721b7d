Imports System.IO
Imports System.Text
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class SpinDocument
    Inherits System.Windows.Forms.UserControl

#Region "Class Level Variables and Properties"

#End Region

#Region "Document Functions"

    ''' <summary>
    ''' noProcess puts the file in as plain text without spin parsing and records that in
    ''' m_unprocessed. An error is shown in a message box and leaves the change flags as they were.
    ''' </summary>
    Sub LoadDocument(ByVal path As String, ByVal noProcess As Boolean)
        'This sub is used to load documents into the application'
        Try
            Dim fs As FileStream = New FileStream(path, FileMode.Open)
            Dim sr As StreamReader = New StreamReader(fs, Encoding.UTF8)

            Dim articleText As String = sr.ReadToEnd()
            ' Closing the reader also closes the FileStream.
            sr.Close()

            Me.artf.Text = ""

            Me.artf.Font = New Font(MainForm.cboArticleFont.Text, CSng(MainForm.cboArticleFontSize.Text))

            If Not noProcess Then

                AddCodedTextFast(articleText, False, False, True)

                ShowCurrentSentence(Me)
                ' This is the baseline MarkAsUnsaved compares against, taken only on the processed
                ' path.
                m_lastSavedRTF = Me.artf.Rtf
                Me.UpdateSpinStats(True)
            Else
                Me.artf.Text = articleText

            End If
            m_unprocessed = noProcess
            ' Cleared after loading so that filling the box does not count as an edit.
            m_hasChanges = False

        Catch ex As Exception
            MessageBox.Show("Error Encountered: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

#Region "Changes and Saves"

    ''' <summary>
    ''' An edit counts only when changes are not being ignored and the RTF differs from
    ''' m_lastSavedRTF. force marks the document unsaved regardless.
    ''' </summary>
    Friend Sub MarkAsUnsaved(Optional ByVal force As Boolean = False)
        Dim changed As Boolean
        If m_ignoreChanges OrElse Me.artf.Rtf = m_lastSavedRTF Then
            changed = False
        Else
            changed = True
        End If

        If changed Or force Then
            ' Set before the tab updates, so it stays set even if they fail.
            m_hasChanges = True

            Try
                ' A forced mark leaves m_osd.blank untouched.
                If Not force Then
                    m_osd.blank = False
                End If

                ' The tab page is three parents up. If the control sits elsewhere, the cast throws
                ' and the tab is left unmarked.
                Dim currentTab As TabPageAdv = DirectCast(Me.Parent.Parent.Parent, TabPageAdv)

                ' Keeps a single trailing asterisk on repeated calls.
                If Not currentTab.Text.EndsWith("*") Then
                    currentTab.Text &= "*"
                End If
                currentTab.TabForeColor = Color.Maroon

                currentTab.TabFont = New Font(currentTab.Font.FontFamily, currentTab.Font.Size, FontStyle.Bold)

                If Not m_osd.projectNode Is Nothing Then
                    m_osd.projectNode.TextColor = Color.Maroon
                End If

                ProjectMarkUnsaved()

            Catch ex As Exception

            End Try
        End If

    End Sub

    Friend Sub MarkAsSaved()
        m_hasChanges = False

        Try
            Dim currentTab As TabPageAdv = DirectCast(Me.Parent.Parent.Parent, TabPageAdv)

            ' Removes the one asterisk MarkAsUnsaved adds.
            If currentTab.Text.EndsWith("*") Then
                currentTab.Text = currentTab.Text.Substring(0, currentTab.Text.Length - 1)
            End If
            currentTab.TabForeColor = Color.Black
            currentTab.TabFont = New Font(currentTab.TabFont.FontFamily, currentTab.TabFont.Size, FontStyle.Regular)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Various Functions"

    Friend Sub DoTitleCase()
        If Me.artf.SelectionLength > 0 Then
            ' The range is saved first because AddCodedTextFast moves the selection; it is
            ' restored afterwards.
            Dim selectionStart As Integer = artf.SelectionStart
            Dim selectionLength As Integer = artf.SelectionLength

            AddCodedTextFast(Proper(artf.SelectedText, False), True, True, True)

            artf.SelectionStart = selectionStart
            artf.SelectionLength = selectionLength

        End If
    End Sub

#End Region

#Region "Marking for Removal Functions"


    'This Stuff isnt Important'
    Private Sub RemoveClickedTermFromAllSpins()
        Dim rplcTxt As String = ""
        Dim spinstart As Integer = -1
        Dim spinend As Integer = -1

        Dim strTopLevel As String = ""
        Dim strBottomLevel As String = ""
        Dim strFullSpin As String
        Dim strOrig As String = ""
        Dim strTextCursor As String = ""
        Dim strFirstTerm As String = ""
        Dim SelStart As Integer
        Dim rplcTxtColor As Color
        Dim blnSingleTarget As Boolean = False
        Dim strText As String = Me.artf.Text

        ' A caret at or past the end would make the one-character Substring below throw.
        If Me.artf.SelectionStart >= Me.artf.Text.Length Then
            Exit Sub
        End If

        ' get the current rtf and selection start from the article doc

        rtfWorking.Rtf = artf.Rtf
        rtfWorking.SelectionStart = artf.SelectionStart

        ' if user clicks within word near delimiters/brackets, look for end bracket
        strTopLevel = strText.Substring(rtfWorking.SelectionStart, 1)

        ' Clicks on a bracket or delimiter itself are ignored.
        If strTopLevel = "|" Or strTopLevel = "{" Or strTopLevel = "}" Then
            Exit Sub
        End If

        ' seek backwards from the user's selection start...
        For i = rtfWorking.SelectionStart To 0 Step -1

            strTopLevel = strText.Substring(i, 1)

            ' if we hit an end bracket backwards, then that means the user is clicking inside 
            ' a non-spin area NOT covered by a bracket - in other words, just typical text
            If strTopLevel = "}" Then
                ' Meeting "}" before "{" going back means the caret lies in plain text outside any
                ' spin.
                Exit Sub

                ' when we hit the first FIRST start bracket, set the default start
            ElseIf strTopLevel = "{" Then
                spinstart = i
                Exit For
            End If

        Next
        ' If we found a start bracket, good chance our click is over a spin
        If spinstart > -1 Then

            ' now, from the user-clicked spot, find the first bracket, which could be the 
            ' end bracket or a delimiter since we don't know if spin is short or long yet
            For i = rtfWorking.SelectionStart To strText.Length - 1

                strTopLevel = strText.Substring(i, 1)
                If strTopLevel = "}" Or strTopLevel = "{" Then

                    spinend = i + 1 ' careful - delimiter could come just before it:more|}
                    Exit For
                End If

            Next

            If spinend > -1 Then

                ' For "a {big|large} b" clicked in "large", spinstart is 2 and spinend is 13, so
                ' strFullSpin is "{big|large}". A "{" also ends the forward scan, so in a nested
                ' spin the span stops at the inner opening bracket.
                strFullSpin = strText.Substring(spinstart, spinend - spinstart)

                ' Seek backwards to find closest preceding delimiter up to spinstart.
                ' It is possible that this delimiter is actually spinstart so we MUST account
                ' for that when checking whether to adjust a start point by +1 later.
                For i = rtfWorking.SelectionStart To spinstart Step -1

                    strTopLevel = strText.Substring(i, 1)
                    If strTopLevel = "|" Then
                        spinstart = i
                        strTextCursor = "|"
                        Exit For
                    ElseIf strTopLevel = "{" Then
                        spinstart = i + 1
                        strTextCursor = "{"
                        Exit For
                    End If

                Next

                ' Now, make sure selection start was the closest delimiter after the user's
                ' click - because the user could have clicked in the start bracket's text.
                For i = rtfWorking.SelectionStart To spinend

                    strTopLevel = strText.Substring(i, 1)
                    If strTopLevel = "}" Then
                        spinend = i
                        strBottomLevel = "}"
                        Exit For
                    ElseIf strTopLevel = "|" Then
                        spinend = i
                        strBottomLevel = "|"
                        Exit For
                    End If

                Next

                ' detect single targets
                If strTextCursor = "{" And strBottomLevel = "}" Then

                    ' Single targets - the closer the bracket, the higher the selection
                    ' offset needs to be because do not yet begin with the bracket
                    spinstart = spinstart - 1
                    ' Both ends widen by one so the selection takes in the braces of a single-term
                    ' spin.
                    spinend = spinend + 1

                ElseIf strTextCursor = "{" Then

                    ' we hit a word before any delimiters
                    spinend = spinend + 1

                End If

                ' Get the actual highlighted spin
                strOrig = strText.Substring(spinstart, spinend - spinstart)


                ' Grab the text that will be removed with replacement text unless single target
                If (strOrig.EndsWith("|")) Then
                    rplcTxt = strFullSpin.Replace(strOrig, "")
                Else
                    rplcTxt = strFullSpin.Replace(strOrig & "}", "}").Replace(strOrig & "|", "|")
                End If

                ' With no delimiter left, only one term remains. Its outer braces are cut off so
                ' the bare term replaces the spin. Clicking "large" gives "|large" and "{big}", so
                ' the result is "big". Clicking "big" gives "big|" and "{large}", so the result is
                ' "large".
                If (rplcTxt.IndexOf("|") = -1) Then
                    rplcTxt = rplcTxt.Substring(1, rplcTxt.Length - 2)
                    rplcTxtColor = GetPreviousTextColor(SpinLevel(Me.artf.SelectionStart))
                    blnSingleTarget = True

                End If

                ' trim and lower
                strOrig = strOrig.Trim.ToLower

                If strOrig.StartsWith("|") Then
                    strOrig = strOrig.Substring(1)
                End If
                If strOrig.EndsWith("|") Then
                    strOrig = strOrig.Substring(0, strOrig.Length - 1)
                End If

                strFirstTerm = GetFirstTerm(strFullSpin).Trim.ToLower()

                ' Values are pipe-bounded lists such as "|large|quick|", so IndexOf("|term|")
                ' matches whole terms only and a term is never listed twice under one key.
                If Not m_negativeVotes.ContainsKey(strFirstTerm) Then
                    m_negativeVotes.Add(strFirstTerm, "|" & strOrig & "|")
                ElseIf m_negativeVotes(strFirstTerm).IndexOf("|" & strOrig & "|") = -1 Then
                    m_negativeVotes(strFirstTerm) &= strOrig & "|"
                End If

                strText = rtfWorking.Text

                Dim articlePosition As Integer = strText.IndexOf(strFullSpin)
                ' Every copy of the identical spin text in the article is replaced, searching from
                ' the start on each pass.
                Do While articlePosition > -1

                    strText = strText.Substring(0, articlePosition) & rplcTxt & strText.Substring(articlePosition + strFullSpin.Length)

                    articlePosition = strText.IndexOf(strFullSpin)
                Loop

                SelStart = artf.SelectionStart
                ' The article is rebuilt from plain text through AddCodedTextFast, then the caret
                ' goes back to its old offset.
                artf.Text = ""

                AddCodedTextFast(strText, False, False, True)
                artf.SelectionStart = SelStart

                artf.ScrollToCaret()
            End If

        End If

    End Sub

    Private Sub RemoveAllTermsFromAllSpins()
        Dim rplcTxt As String = ""
        Dim spinstart As Integer = -1
        Dim spinend As Integer = -1

        Dim strTopLevel As String = ""
        Dim strBottomLevel As String = ""
        Dim strOrig As String = ""
        Dim strTextCursor As String = ""
        Dim strFirstTerm As String = ""
        Dim rplcTxtColor As Color
        Dim blnSingleTarget As Boolean = False
        Dim strText As String = Me.artf.Text


        If Me.artf.SelectionStart >= Me.artf.Text.Length Then
            Exit Sub
        End If

        rtfWorking.Rtf = artf.Rtf
        rtfWorking.SelectionStart = artf.SelectionStart

        strTopLevel = strText.Substring(rtfWorking.SelectionStart, 1)

        If strTopLevel = "|" Or strTopLevel = "{" Or strTopLevel = "}" Then
            Exit Sub
        End If

        ' seek backwards from the user's selection start...
        For i = rtfWorking.SelectionStart To 0 Step -1

            strTopLevel = strText.Substring(i, 1)

            If strTopLevel = "}" Then
                Exit Sub
            ElseIf strTopLevel = "{" Then
                spinstart = i
                Exit For
            End If

        Next

        ' if we found a start bracket, its possible that the user clicked in a spin
        If spinstart > -1 Then

            ' find the closest bracket forward 
            For i = rtfWorking.SelectionStart To strText.Length - 1

                strTopLevel = strText.Substring(i, 1)
                If strTopLevel = "}" Or strTopLevel = "{" Then
                    spinend = i + 1
                    Exit For
                End If

            Next

            ' Get the highlighted word(s)
            If spinend > -1 Then

                strOrig = strText.Substring(spinstart, spinend - spinstart)

                ' Grab the terms that will be removed (all terms by default)

                If strOrig.IndexOf("|") > -1 Then
                    ' "{big|large}" gives rplcTxt "big", and "{big}" also gives "big": only the
                    ' first term survives.
                    rplcTxt = strOrig.Substring(1, strOrig.IndexOf("|") - 1)
                Else
                    rplcTxt = strOrig.Substring(1, strOrig.Length - 2)
                End If
                rplcTxtColor = GetPreviousTextColor(SpinLevel(Me.artf.SelectionStart))

                Dim articlePosition As Integer = rtfWorking.SelectionStart

                If strOrig <> rplcTxt Then
                    ' Find without a start offset searches the whole box, so the loop ends once no
                    ' copy of the spin text remains. Each hit is replaced in place, keeping the
                    ' surrounding formatting.
                    Do While rtfWorking.Find(strOrig) > -1
                        rtfWorking.SelectionColor = rplcTxtColor

                        ' The term is italicized when g_synonyms has no entry for it, looked up in
                        ' lower case.
                        If Not g_synonyms.ContainsKey(rplcTxt.ToLower) Then
                            rtfWorking.SelectionFont = New Font(rtfWorking.SelectionFont.FontFamily,
                                rtfWorking.SelectionFont.Size, FontStyle.Italic)
                        End If

                        ' Character 1 is the one after "{". If it equals its upper-case form, the
                        ' replacement gets a capital first letter; otherwise it goes in all lower
                        ' case.
                        If rtfWorking.SelectedText.Substring(1, 1) = rtfWorking.SelectedText.Substring(1, 1).ToUpper Then
                            rtfWorking.SelectedText = rplcTxt.Substring(0, 1).ToUpper & rplcTxt.Substring(1)

                        Else
                            rtfWorking.SelectedText = rplcTxt.ToLower

                        End If

                    Loop
                End If

                ' The text has shrunk, so the saved caret offset is pulled back inside it.
                If articlePosition > rtfWorking.Text.Length Then
                    articlePosition = rtfWorking.Text.Length - 1
                End If

                ' Edits are made on rtfWorking and copied to artf in a single assignment.
                artf.Rtf = rtfWorking.Rtf
                artf.SelectionStart = articlePosition
                artf.ScrollToCaret()
            End If

        End If

    End Sub

    Private Sub RemoveClickedTermFromSpin()
        Dim spinstart As Integer = -1
        Dim spinend As Integer = -1

        Dim strTopLevel As String = ""
        Dim strBottomLevel As String = ""
        Dim strTextCursor As String = ""
        Dim strFirstTerm As String = ""
        Dim blnSingleTarget As Boolean = False

        If Me.artf.SelectionStart >= Me.artf.Text.Length Then
            Exit Sub
        End If

        strTopLevel = Me.artf.Text.Substring(Me.artf.SelectionStart, 1)

        If strTopLevel = "|" Or strTopLevel = "{" Or strTopLevel = "}" Then
            Exit Sub
        End If

        ' seek backwards 
        For i = Me.artf.SelectionStart To 0 Step -1

            strTopLevel = Me.artf.Text.Substring(i, 1)
            If strTopLevel = "}" Then
                Exit Sub
            ElseIf strTopLevel = "{" Then

                ' first level start found
                spinstart = i
                Exit For
            End If
        Next

        ' start point not found so leave
        If spinstart = -1 Then
            Exit Sub
        End If

        ' find the closest following bracket, might be start of spin
        For i = Me.artf.SelectionStart To Me.artf.Text.Length - 1

            strTopLevel = Me.artf.Text.Substring(i, 1)
            If strTopLevel = "}" Or strTopLevel = "{" Then
                ' Unlike the two methods above, spinend here is the bracket itself, which is why
                ' "}" is appended before calling GetFirstTerm.
                spinend = i
                Exit For
            End If

        Next

        ' end point not found so leave
        If spinend = -1 Then
            Exit Sub
        End If

        ' in a spin, so get 1st term for negative targetting; need to add } to make GetFirstTerm work
        strFirstTerm = GetFirstTerm(Me.artf.Text.Substring(spinstart, spinend - spinstart) & "}").Trim.ToLower()

        ' get next bracket backwards from the user's click event
        For i = Me.artf.SelectionStart To spinstart Step -1

            strTopLevel = Me.artf.Text.Substring(i, 1)
            If strTopLevel = "|" Then

                ' valid delimiter found means std spin (no single target)
                spinstart = i
                strTextCursor = "|"
                Exit For
            ElseIf strTopLevel = "{" Then

                ' could be entering the first term
                spinstart = i + 1
                strTextCursor = "{"
                Exit For
            End If

        Next

        ' get next bracket forwards from user's click event
        For i = Me.artf.SelectionStart To spinend

            strTopLevel = Me.artf.Text.Substring(i, 1)
            If strTopLevel = "}" Then
                spinend = i
                strBottomLevel = "}"
                Exit For
            ElseIf strTopLevel = "|" Then
                spinend = i
                strBottomLevel = "|"
                Exit For
            End If

        Next

        If strTextCursor = "{" And strBottomLevel = "}" Then

            ' detect single target....bracket types is weird way to do it but if it works, don't fix it :)
            ' because if delimiter after the start bracket, then strag spin.
            ' Single targets - closer the bracket, higher seloffset
            ' technically, single taget selection offet should not account for brackets yet

            blnSingleTarget = True
            spinstart = spinstart - 1
            spinend = spinend + 1
        ElseIf strTextCursor = "{" Then
            spinend = spinend + 1
        End If


        ' make the selection
        Me.artf.SelectionStart = spinstart
        Me.artf.SelectionLength = spinend - spinstart

        ' The selection holds the term plus one delimiter, e.g. "|large" or "big|". It is deleted
        ' from the article, and the bare term is kept for the vote.
        Dim strOrig As String = Me.artf.SelectedText

        ' clear it out; prepare for reinsertion
        Me.artf.SelectedText = ""

        If strOrig.EndsWith("|") Then
            strOrig = strOrig.Substring(0, strOrig.Length - 1)
        End If
        If strOrig.StartsWith("|") Then
            strOrig = strOrig.Substring(1)
        End If

        ' trim and lower before dictionary entry
        strOrig = strOrig.Trim.ToLower

        If Not Me.m_negativeVotes.ContainsKey(strFirstTerm) Then
            Me.m_negativeVotes.Add(strFirstTerm, "|" & strOrig & "|")
        ElseIf Me.m_negativeVotes(strFirstTerm).IndexOf("|" & strOrig & "|") = -1 Then
            Me.m_negativeVotes(strFirstTerm) &= strOrig & "|"
        End If

        ' is the spin a single target?
        If blnSingleTarget Then Exit Sub

        ' seek backwards 
        For i = spinstart To 0 Step -1

            strTopLevel = Me.artf.Text.Substring(i, 1)
            If strTopLevel = "|" Then

                ' found delimiter before cursor; normal spin
                strTextCursor = "|"
                Exit For
            ElseIf strTopLevel = "{" Then

                ' no delimiter found before cursor; could be single paste or first term clicked in a normal spin
                strTextCursor = "{"
                spinstart = i

                Exit For
            End If
        Next

        ' find the closest following bracket, might be close single target
        For i = spinstart To Me.artf.Text.Length - 1

            strTopLevel = Me.artf.Text.Substring(i, 1)
            If strTopLevel = "|" Then
                strBottomLevel = "|"
                Exit For
            ElseIf strTopLevel = "}" Then
                ' closest bracket is an end bracket; could be single target or end of standard spin
                strBottomLevel = "}"
                spinend = i + 1
                Exit For
            End If

        Next

        ' detect single target - often difficult to distinguish between single target and first term 
        ' clicked in a normal spin; distinguishing difficulty solved because single targets have 
        ' a following start bracket as articles' spintax is processed from greatest nest backward
        If strTextCursor = "{" And strBottomLevel = "}" Then

            ' Only one term is left here, as in "{big}" after "|large" was removed. The braces are
            ' dropped and the term takes the parent level's colour.
            Me.artf.SelectionStart = spinstart
            Me.artf.SelectionLength = spinend - spinstart
            Me.artf.SelectionColor = GetPreviousTextColor(SpinLevel(Me.artf.SelectionStart))

            ' This is the text strictly between the braces, from spinstart+1 up to the "}" at
            ' spinend-1.
            strOrig = Me.artf.Text.Substring(spinstart + 1, spinend - 1 - (spinstart + 1))

            ' Italic marks a term with no g_synonyms entry.
            If Not g_synonyms.ContainsKey(strOrig) Then
                Me.artf.SelectionFont = New Font(Me.artf.SelectionFont.FontFamily,
                Me.artf.SelectionFont.Size, FontStyle.Italic)
            End If

            Me.artf.SelectedText = strOrig
        End If

    End Sub

    ''' <summary>
    ''' Strips every brace, nested ones included, then returns the text before the first "|".
    ''' "{Big|large}" gives "Big", and text with no "|" comes back whole. Case and spaces are left
    ''' for the caller.
    ''' </summary>
    Private Function GetFirstTerm(ByVal spintext As String) As String
        Dim strTerms() As String


        spintext = spintext.Replace("{", "").Replace("}", "")

        strTerms = spintext.Split("|"c)
        Return strTerms(0)

    End Function

    ''' <summary>
    ''' Counts run on a background thread, started only while m_statsThread is Nothing. force lets
    ''' LoadDocument count while the box is not visible.
    ''' </summary>
    Friend Sub UpdateSpinStats(Optional force As Boolean = False)
        If Me.artf.Visible Or force Then
            If m_statsThread Is Nothing Then
                m_statsThread = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf UpdateSpinStatsThread))
                ' The text is passed as a string snapshot so the worker never reads the control
                ' off the UI thread.
                m_statsThread.Start(Me.artf.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs off the UI thread. It only writes m_wordCount and m_uniqueness and touches no control.
    ''' </summary>
    Private Sub UpdateSpinStatsThread(obj As Object)

        Dim spinDoc As String = CStr(obj)
        Me.m_wordCount = SpinFunctions.spinWordCount(spinDoc)
        Me.m_uniqueness = SpinFunctions.spinUniquePer(spinDoc)

    End Sub

    Private Sub MnuRTFCopyClick(sender As Object,
                                e As EventArgs) Handles mnuRTFCopy.Click

        ' With nothing selected, the whole article is copied.
        If artf.SelectedText.Length = 0 Then
            If Me.artf.Text.Length > 0 Then Clipboard.SetText(Me.artf.Text)
        Else
            Clipboard.SetText(artf.SelectedText)
        End If
        m_currentDoNotClose = False
        mnuRTF.Close()

    End Sub

    Private Sub MnuRTFPasteClick(sender As Object,
                                 e As EventArgs) Handles mnuRTFPaste.Click

        Dim selstart As Integer = artf.SelectionStart
        Dim strTextToPaste As String = Clipboard.GetText()

        ' An empty article gets the text with the second argument False. Otherwise the second
        ' argument is True, and the caret is then collapsed to the end of the resulting selection.
        If artf.Text = "" Then
            AddCodedTextFast(Clipboard.GetText, False, False, True)
        Else
            AddCodedTextFast(Clipboard.GetText, True, False, True)
            artf.SelectionStart = artf.SelectionStart + artf.SelectionLength
            artf.SelectionLength = 0

        End If
        m_currentDoNotClose = False

        mnuRTF.Close()

    End Sub

    Private Sub MnuRTFCutClick(sender As Object,
                               e As EventArgs) Handles mnuRTFCut.Click

        If Me.artf.SelectedText.Length > 0 Then Clipboard.SetText(Me.artf.SelectedText)
        Me.artf.SelectedText = ""
        m_currentDoNotClose = False
        mnuRTF.Close()

    End Sub

    Private Sub MnuTitleCaseClick(sender As Object,
                                  e As EventArgs) Handles mnuTitleCase.Click

        If Me.artf.SelectionLength > 0 Then
            Dim selectionStart As Integer = Me.artf.SelectionStart
            Dim selectionLength As Integer = Me.artf.SelectionLength

            AddCodedTextFast(Proper(Me.artf.SelectedText, False), True, True, True)

            Me.artf.SelectionStart = selectionStart
            Me.artf.SelectionLength = selectionLength
        End If
        m_currentDoNotClose = False
        mnuRTF.Close()

    End Sub

    Public Sub MnuLowerCaseClick(sender As Object,
                                  e As EventArgs) Handles mnuLowerCase.Click

        If Me.artf.SelectedText.Length > 0 Then
            Me.artf.SelectedText = Me.artf.SelectedText.ToLower
        End If
        m_currentDoNotClose = False
        mnuRTF.Close()

    End Sub

    Public Sub MnuUpperCaseClick(sender As Object,
                                  e As EventArgs) Handles mnuUpperCase.Click

        If Me.artf.SelectedText.Length > 0 Then
            Me.artf.SelectedText = Me.artf.SelectedText.ToUpper
        End If
        m_currentDoNotClose = False
        mnuRTF.Close()

    End Sub

    Private Sub MnuEasySpinClick(sender As Object,
                                 e As EventArgs) Handles mnuEasySpin.Click

        Dim cso As OpenSpinDocument = CurrentOpenSpinDocument()
        cso.spinTab.SpinDocumentTabPage.SelectedTab = cso.spinTab.tabEasySpin
        m_currentDoNotClose = False
        mnuRTF.Close()


    End Sub

    Private Sub MnuEasySpinSentenceClick(sender As Object, e As EventArgs) Handles mnuEasySpinSentence.Click
        m_currentDoNotClose = False
        mnuRTF.Close()
        ' The selection type is set before artf_DoubleClick runs so that handler sees Sentence.
        Me.m_selectionType = SelectionTypeEnum.Sentence
        artf_DoubleClick(sender, e)

        MainForm.tabSpinTools.SelectedTab = MainForm.tabSpinToolsEasySpin

    End Sub

#End Region

End Class
