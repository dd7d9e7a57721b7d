Imports System.Windows.Forms
Imports System.Text.RegularExpressions

Partial Public Class SpinDocument
    Inherits UserControl


#Region " Privates "

#End Region

    Sub MoveToNextSentence()

        Dim x As Integer, y As Integer 'temporary variables for calculating spin group indexes
        Dim curChar As String 'stores the current character for examination
        Dim nextStart As Integer 'location from which the search for the next sentence starts
        Dim nextEndSentence As Integer 'location of the next sentence end
        Dim nextChar As String 'character found to be the end of the sentence
        Dim i As Integer 'temporary counter for enumerating through characters
        Dim curSpinLevel As Integer 'spin level which the selection cursor will have
        Dim indexFirstChar As Integer 'integer for storing start location of word selection
        Dim indexLastChar As Integer 'integer for storing end location of word selection
        Dim levelChanged As Boolean 'flag to indicate whether we moved down a spin level in looking for the next word
        Dim delimeters As New ArrayList 'holds the characters which should be recognised as "sentence enders"
        Dim mText As String
        Dim blnIgnoreChanges As Boolean

        'initialise variables
        levelChanged = False

        mText = artf.Text

        ' Remember whether a caller already suppressed change tracking. Only the call that raised
        ' the flag clears it, so the recursive call below leaves the outer call's suppression in
        ' place.
        blnIgnoreChanges = m_ignoreChanges
        If blnIgnoreChanges = False Then
            m_ignoreChanges = True
        End If

        'populate end-of-sentence delimeters
        delimeters.Add(vbCrLf)
        delimeters.Add(vbCr)
        delimeters.Add(vbLf)
        delimeters.Add(".")
        delimeters.Add("!")
        delimeters.Add("?")

        'find the end of the current selection
        nextStart = artf.SelectionStart + artf.SelectionLength

        'skip any sentence ends and dividers directly after the selection
        Do Until (nextStart >= mText.Length - 1 OrElse Not (delimeters.Contains(mText.Substring(nextStart, 1)) OrElse mText.Substring(nextStart, 1) = "|"))
            nextStart = nextStart + 1
        Loop

        'if at end of document, stop
        If nextStart >= mText.Length Then
            If blnIgnoreChanges = False Then m_ignoreChanges = False
            Exit Sub
        End If

        'skip past any closing brackets
        Do Until (nextStart >= mText.Length - 1 OrElse mText.Substring(nextStart, 1) <> "}")
            nextStart += 1
        Loop

        'determine which spin level we're starting at
        Dim initialSpinLevel As Integer = SpinLevel(nextStart)
        curSpinLevel = initialSpinLevel
        nextChar = ""
        nextEndSentence = mText.Length - 1

        'now find the next end of sentence from here
        For i = nextStart To mText.Length - 1
            curChar = mText.Substring(i, 1)
            If curChar = "{" Then

                'if we've encountered a start group bracket, keep track
                curSpinLevel = curSpinLevel + 1

            ElseIf curChar = "}" Then

                'if we've encountered an end group bracket, keep track
                curSpinLevel = curSpinLevel - 1

            ElseIf (delimeters.Contains(curChar) Or (curChar = "|" AndAlso curSpinLevel = initialSpinLevel)) Then

                'if we've encountered an isolated slash OR an end-of-sentence delimter, and the spin level is still the level at which we started this search, then stop
                If (curChar = "|" AndAlso curSpinLevel = initialSpinLevel) Then
                    ' A divider is not part of the sentence, so the end stops one character before
                    ' it. A delimiter stays in the range and is added to the length below.
                    nextEndSentence = i - 1
                    nextChar = curChar
                    Exit For
                ElseIf curChar <> "|" Then
                    nextEndSentence = i
                    nextChar = curChar
                    Exit For
                End If

            End If
        Next

        ' When the level matches, the sentence ended at the same depth it began. Otherwise it
        ' ended inside or outside a group and the group bounds are used instead.
        If curSpinLevel = initialSpinLevel Then

            'find next start of current spin block -- loop back until we find a start of block for the current spin level
            curSpinLevel = initialSpinLevel
            indexFirstChar = 0
            For i = nextEndSentence - 1 To 0 Step -1

                curChar = mText.Substring(i, 1)

                'keep track of the spin level
                If curChar = "{" Then
                    curSpinLevel = curSpinLevel + 1
                ElseIf curChar = "}" Then
                    curSpinLevel = curSpinLevel - 1
                End If

                'allow for starts of sentences
                If (delimeters.Contains(curChar) Or curChar = "|") AndAlso curSpinLevel = initialSpinLevel Then

                    'due to trimming issues, we must actually find our own first character
                    For indexFirstChar = i + 1 To mText.Length - 1
                        If mText.Substring(indexFirstChar, 1) <> " " AndAlso mText.Substring(indexFirstChar, 1) <> "|" Then
                            Exit For
                        End If
                    Next

                    Exit For
                ElseIf delimeters.Contains(curChar) Then
                    'determine word start
                    indexFirstChar = i

                    'ensure we're not starting with a whitespace
                    While curSpinLevel <> initialSpinLevel
                        If indexFirstChar < mText.Length - 1 Then
                            indexFirstChar = indexFirstChar + 1
                            curSpinLevel = SpinLevel(indexFirstChar)
                        End If
                    End While
                    For indexFirstChar = indexFirstChar To mText.Length - 1
                        If mText.Substring(indexFirstChar, 1) <> " " AndAlso mText.Substring(indexFirstChar, 1) <> "|" Then
                            Exit For
                        End If
                    Next

                    Exit For
                End If
            Next

            If indexFirstChar <= nextEndSentence Then
                ' Only visible enders such as "." are included in the selection; line breaks trim
                ' to nothing and are left out. Example: in "Hi. Yo." from 0 the end is 2, becomes
                ' 3, and the selection is "Hi.".
                If nextChar.Trim.Length > 0 Then nextEndSentence = nextEndSentence + 1

                artf.StopRepaint()
                ' A blank range means there is no real sentence here. Step one past the start and
                ' recurse, so runs of empty sentences are skipped. Recursion stops at the document
                ' end.
                If mText.Substring(indexFirstChar, nextEndSentence - indexFirstChar).Trim.Length = 0 Then
                    If nextEndSentence < mText.Length - 1 Then
                        artf.Select(nextStart + 1, 0)
                        MoveToNextSentence()
                    End If
                Else
                    artf.Select(indexFirstChar, nextEndSentence - indexFirstChar)
                End If
                artf.StartRepaint()
            End If
        Else

            'get our current indexes for this group
            CurrentSpinIndexes(nextEndSentence, indexFirstChar, indexLastChar)
            ' A value of -1 in either index means no group was found around the sentence end.
            If indexFirstChar > -1 AndAlso indexLastChar > -1 Then

                'good news - we were doing a spin loop; complete selection of whole sentence
                artf.StopRepaint()
                ' The first non-blank character after the sentence decides the range. A divider
                ' selects the whole option up to indexLastChar; anything else selects from just
                ' after indexFirstChar.
                For y = nextEndSentence + 1 To mText.Length - 1
                    If mText.Substring(y, 1).Trim.Length > 0 AndAlso mText.Substring(y, 1) = "|" Then

                        'as soon as we find a divider, select the whole sentence, but exclude the final group's end bracket
                        artf.Select(indexFirstChar, indexLastChar - indexFirstChar)
                        Exit For
                    ElseIf mText.Substring(y, 1).Trim.Length > 0 Then
                        'unless there are various levels of spins, this is it
                        artf.Select(indexFirstChar + 1, nextEndSentence - indexFirstChar)
                        Exit For
                    End If
                Next
                artf.StartRepaint()

            ElseIf initialSpinLevel > 0 Then

                'bad news - we are in a group of blocks; try to find whatever is in our way and return the first block AFTER it
                For x = nextStart To mText.Length - 1
                    If mText.Substring(x, 1) <> " " AndAlso mText.Substring(x, 1) <> "|" Then Exit For
                Next

                'find last char in current group
                For y = nextEndSentence To 0 Step -1
                    If mText.Substring(y, 1) = "}" Then Exit For
                Next

                artf.StopRepaint()
                artf.Select(x, y - x)
                artf.StartRepaint()

            End If
        End If
        Me.artf.Focus()

        If artf.SelectionLength > 0 Then ShowSentences(Me)

        ShowCurrentSelection(Me)

        ' The flag is restored before DoSelection runs, so that call is not under the suppression
        ' this method set.
        If blnIgnoreChanges = False Then
            m_ignoreChanges = False
        End If


        If artf.SelectedText.ToString.Length > 0 Then DoSelection()

    End Sub

    Sub MoveToPreviousSentence()

        Dim startLastWordIfDeepest As Integer 'begnning of the last word IF we managed to drop into a lower spin level than our current selection
        Dim curChar As String 'stores the current character for examination
        Dim selStart As Integer 'position from which we start looking backwards
        Dim nextStartSentence As Integer 'starting point of selection for next sentence back
        Dim nextChar As String 'character found to be end (actually start in reverse) of the sentence
        Dim i As Integer 'temporary counter for enumerating through characters
        Dim curSpinLevel As Integer 'spin level which the selection cursor will have
        Dim levelChanged As Boolean 'flag to indicate whether we found a divider at our own spin level
        Dim delimeters As New ArrayList 'holds the characters which should be recognised as "sentence enders"
        Dim mText As String

        Dim blnIgnoreChanges As Boolean

        'initialise variables
        levelChanged = False

        mText = artf.Text

        blnIgnoreChanges = m_ignoreChanges
        If blnIgnoreChanges = False Then
            m_ignoreChanges = True
        End If

        'populate end-of-sentence delimeters
        delimeters.Add(vbCrLf)
        delimeters.Add(vbCr)
        delimeters.Add(vbLf)
        delimeters.Add(".")
        delimeters.Add("!")
        delimeters.Add("?")

        'find the beginning of the current sentence
        selStart = artf.SelectionStart
        ' When the caret sits at the very end after a delimiter, that delimiter becomes the end
        ' point. Searching from it again would otherwise stop on the same delimiter.
        If selStart > 0 AndAlso selStart = mText.Length AndAlso delimeters.Contains(mText.Substring(selStart - 1, 1)) Then
            '-1 to avoid over-writing multiple delimeters next time
            nextStartSentence = selStart - 1
            nextChar = mText.Substring(selStart - 1, 1)
        Else
            'if we are at the end of our selection, move the cursor back so that we can make sure we go backwards from where we originally plan to go
            If selStart = mText.Length Then selStart = selStart - 1

            If selStart <= 0 Then
                If blnIgnoreChanges = False Then m_ignoreChanges = False
                Exit Sub
            End If

            'skip back past any opening brackets
            Do Until (selStart <= 0 OrElse mText.Substring(selStart, 1) <> "{")
                selStart -= 1
            Loop

            'loop backwards until end-of-sentence delimeter found
            nextChar = ""
            nextStartSentence = 0
            ' nextStartSentence stays 0 when no delimiter precedes the caret.
            For i = selStart To 0 Step -1
                curChar = mText.Substring(i, 1)
                If delimeters.Contains(curChar) Then
                    'we stop here EXCLUDING the delimeter
                    nextChar = curChar

                    nextStartSentence = i
                    Exit For
                End If
            Next
        End If

        Dim prevLevel As Integer

        'this allows us to know what spin level the end of our selection was at
        prevLevel = SpinLevel(nextStartSentence)
        curSpinLevel = prevLevel

        'this loop allows us to know if we went down a level in finding the end of our selection
        For i = nextStartSentence - 1 To 0 Step -1
            curChar = mText.Substring(i, 1)
            If curChar = "}" Then
                curSpinLevel = curSpinLevel + 1
            ElseIf curChar = "{" Then
                curSpinLevel = curSpinLevel - 1
            ElseIf curChar = "|" And curSpinLevel = prevLevel Then

                'if we've encountered a divider at our own spin level, note it
                levelChanged = True
            ElseIf delimeters.Contains(curChar) Then
                'if we've encountered the start of our selection, note where we started and stop looking
                startLastWordIfDeepest = i + 1
                Exit For
            End If
        Next

        If levelChanged Then
            'good news, we know where we are; loop back to the start of the spin group and return that as our new selection
            CurrentSpinIndexes(nextStartSentence, startLastWordIfDeepest, nextStartSentence)
            artf.StopRepaint()
            artf.Select(startLastWordIfDeepest, nextStartSentence - startLastWordIfDeepest)
            artf.StartRepaint()

        ElseIf curSpinLevel = prevLevel Then

            'if we're at the same level, then return the last block we found
            If nextChar.Trim.Length > 0 Then nextStartSentence = nextStartSentence + 1

            'move forward to ensure we're not selecting anything we shouldn't be
            For startLastWordIfDeepest = startLastWordIfDeepest To nextStartSentence
                If mText.Substring(startLastWordIfDeepest, 1) <> " " Then Exit For
            Next

            artf.StopRepaint()
            ' A blank range sends the caret one back and recurses, so empty sentences are skipped.
            ' This stops at position 0.
            If mText.Substring(startLastWordIfDeepest, nextStartSentence - startLastWordIfDeepest).Trim.Length = 0 Then
                If nextStartSentence > 0 Then
                    artf.Select(nextStartSentence - 1, 0)
                    MoveToPreviousSentence()
                End If
            Else
                artf.Select(startLastWordIfDeepest, nextStartSentence - startLastWordIfDeepest)
            End If
            artf.StartRepaint()
        Else

            'ensure we're not starting with a whitespace
            For startLastWordIfDeepest = startLastWordIfDeepest To nextStartSentence
                If SpinLevel(startLastWordIfDeepest) = prevLevel Then Exit For
            Next
            For startLastWordIfDeepest = startLastWordIfDeepest To nextStartSentence
                If mText.Substring(startLastWordIfDeepest, 1) <> " " Then Exit For
            Next

            If nextChar.Trim.Length > 0 Then nextStartSentence = nextStartSentence + 1

            artf.StopRepaint()

            If mText.Substring(startLastWordIfDeepest, nextStartSentence - startLastWordIfDeepest).Trim.Length = 0 Then
                If nextStartSentence > 0 Then
                    artf.Select(nextStartSentence - 1, 0)
                    MoveToPreviousSentence()
                End If
            Else
                artf.Select(startLastWordIfDeepest, nextStartSentence - startLastWordIfDeepest)
            End If
            artf.StartRepaint()
        End If

        Me.artf.Focus()

        If artf.SelectionLength > 0 Then ShowSentences(Me)

        ShowCurrentSelection(Me)

        If blnIgnoreChanges = False Then m_ignoreChanges = False
        If artf.SelectedText.ToString.Length > 0 Then DoSelection()

    End Sub

    Friend Sub MoveToNextParagraph()

        Dim y As Integer 'temporary variables for calculating spin group indexes
        Dim curChar As String 'stores the current character for examination
        Dim nextEndParagraph As Integer 'location of the next paragraph end
        Dim i As Integer 'temporary counter for enumerating through characters
        Dim startFirstWord As Integer 'integer for storing start location of word selection
        Dim mText As String = artf.Text
        Dim blnIgnoreChanges As Boolean
        Dim delimeters As String() = New String() {vbCr, vbLf}

        'find our current selection
        nextEndParagraph = artf.SelectionStart + artf.SelectionLength

        blnIgnoreChanges = m_ignoreChanges

        'if at end of document, stop
        If nextEndParagraph >= mText.Length - 1 Then Exit Sub

        If blnIgnoreChanges = False Then m_ignoreChanges = True

        ' With the caret at 0 the first paragraph is the target; otherwise jump to the next line
        ' break after the selection.
        If nextEndParagraph > 0 Then
            For i = nextEndParagraph To mText.Length - 1
                curChar = mText.Substring(i, 1)
                If delimeters.Contains(curChar) Then
                    startFirstWord = i
                    Exit For
                End If
            Next
        Else
            startFirstWord = 0
        End If

        ' This skips every consecutive CR and LF, so blank lines between paragraphs are passed
        ' over.
        For startFirstWord = startFirstWord To mText.Length - 1
            curChar = mText.Substring(startFirstWord, 1)
            If Not delimeters.Contains(curChar) Then
                Exit For
            End If
        Next

        nextEndParagraph = mText.Length
        For y = startFirstWord To mText.Length - 1
            curChar = mText.Substring(y, 1)
            If delimeters.Contains(curChar) Then
                nextEndParagraph = y
                Exit For
            End If
        Next

        artf.StopRepaint()

        ' When only line breaks remain, the loop above leaves startFirstWord at mText.Length, where
        ' nextEndParagraph stands. The caret collapses on the last line break and the selection is cleared.
        If nextEndParagraph <= startFirstWord Then
            artf.Select(nextEndParagraph - 1, 0)
            ClearSelection()
        ElseIf mText.Substring(startFirstWord, nextEndParagraph - startFirstWord).Trim.Length = 0 Then
            artf.Select(nextEndParagraph, 0)
            MoveToNextParagraph()
        Else
            artf.Select(startFirstWord, nextEndParagraph - startFirstWord)
        End If

        artf.StartRepaint()

        Me.artf.Focus()

        If artf.SelectionLength > 0 Then ShowParagraphs(Me)
        ShowCurrentSelection(Me)

        If blnIgnoreChanges = False Then m_ignoreChanges = False

    End Sub

    Friend Sub MoveToPreviousParagraph()

        Dim curChar As String 'stores the current character for examination
        Dim selStart As Integer 'start of the current selection
        Dim nextStartParagraph As Integer 'starting point of selection for next paragraph back
        Dim i As Integer 'temporary counter for enumerating through characters
        Dim startFirstWord As Integer 'integer for storing start location of word selection
        Dim blnIgnoreChanges As Boolean
        Dim mText As String = Me.artf.Text
        Dim delimeters As String() = New String() {vbCr, vbLf}

        'loop BACKWARDS from current selection until we find a delimeter
        selStart = artf.SelectionStart

        blnIgnoreChanges = m_ignoreChanges
        If blnIgnoreChanges = False Then m_ignoreChanges = True

        ' nextStartParagraph is the end of the paragraph before the line breaks at or before the caret,
        ' or the end of the text (its last line break). It stays 0 when there is no break.
        If selStart < mText.Length - 1 Then
            For i = selStart To 0 Step -1
                curChar = mText.Substring(i, 1)
                If delimeters.Contains(curChar) Then
                    nextStartParagraph = mText.Substring(0, i).TrimEnd(ControlChars.Cr, ControlChars.Lf).Length
                    Exit For
                End If
            Next
        Else
            nextStartParagraph = mText.Length - If(delimeters.Contains(Strings.Right(mText, 1)), 1, 0)
        End If

        startFirstWord = 0
        For i = nextStartParagraph - 1 To 0 Step -1
            curChar = mText.Substring(i, 1)
            If delimeters.Contains(curChar) Then
                startFirstWord = i
                Exit For
            End If
        Next

        For i = startFirstWord To mText.Length - 1
            curChar = mText.Substring(i, 1)
            If Not delimeters.Contains(curChar) Then Exit For
        Next

        'LAME ALERT :: Make sure we're not going to refer to the beginning delimeter
        If nextStartParagraph > 0 Then   'not vbCrLf
            artf.StopRepaint()
            ' The end lies before the start when only blank lines precede the caret.
            If nextStartParagraph < i Then
                artf.Select(nextStartParagraph, 0)
                ClearSelection()
            ElseIf mText.Substring(i, nextStartParagraph - i).Trim.Length = 0 Then
                artf.Select(i, 0)
                MoveToPreviousParagraph()
            Else
                artf.Select(i, nextStartParagraph - i)
            End If
            artf.StartRepaint()

            If artf.SelectionLength > 0 Then ShowParagraphs(Me)

            Me.artf.Focus()
            ShowCurrentSelection(Me)
        End If

        If blnIgnoreChanges = False Then m_ignoreChanges = False

    End Sub

    Friend Sub BuildSynonymsList()
        Dim selLength As Integer 'current selection length
        Dim synList As ListBox 'lust of spin options
        Dim spinOptions As String 'option currently being processed
        Dim outString As String 'output - result of where this sub is going
        Dim origString As String 'original contents of RTB selection
        Dim replIndex As Integer 'index in string which a replacement is being inserted at
        Dim spinEntries() As String 'array of entries for a given group
        Dim outParts As Hashtable 'existing elements in output string
        Dim thisEntry As String 'each spin option, split up to check if it's needed
        Dim curColor As Color

        'store pertinent selection information
        origString = artf.SelectedText
        outString = ""
        spinOptions = ""
        replIndex = artf.SelectionStart
        selLength = 0

        'initialise hash table
        outParts = New Hashtable
        ' This is set and cleared unconditionally, unlike the move methods, so any suppression a
        ' caller had is ended on return.
        m_ignoreChanges = True

        'get listbox object to use
        If m_selectionType = SelectionTypeEnum.Word Then
            synList = MainForm.lstSyns
        ElseIf m_selectionType = SelectionTypeEnum.Sentence Then
            synList = MainForm.lstSentences
        ElseIf m_selectionType = SelectionTypeEnum.Paragraph Then
            synList = MainForm.lstParagraphs
        End If

        'only bother with this if the spin options are correct AND the user is using single spins NOT multi-word spins
        If m_selectionType = SelectionTypeEnum.Word AndAlso MainForm.chkWordReplace.Checked = True Then

            'check that we're not in an already coded section
            If GetColorLevel(artf.SelectionColor) = 0 Then artf.SelectionColor = g_settings("replace_color")

            'first see if we only have one item, and if so then make it so
            If synList.Items.Count = 1 Then
                ' A lone candidate is shown in italics.
                artf.SelectionFont = New Font(artf.Font.FontFamily, artf.Font.Size, FontStyle.Italic)
            End If

            ' The "(blank)" entry deletes the selected word.
            If synList.Text = "(blank)" Then
                artf.SelectedText = ""

                'see if we've already got the item there in a coded section or not
            ElseIf synList.Text.IndexOf(" | ") > -1 AndAlso MainForm.chkSpinGroups.Checked Then

                'add the new item
                AddCodedTextFast("{" & synList.Text.Replace(" | ", "|") & "}", True, False, True)

            Else
                'add the new item
                artf.SelectedText = synList.Text

            End If

            'move to next instance of current type (automatically edits synonym list)
            MoveToNextWord()

        ElseIf synList.SelectedIndices.Count > 1 Then

            'normal processing - multiple options selected from sentence/paragraph options list
            outString = "{"
            ' outParts holds lowercase entries, so duplicates are dropped regardless of case.
            ' Example: "Big | large" then "big" gives "{Big|large}".
            For Each spinOptions In synList.SelectedItems

                Dim thisItem As String

                'see if we've already got the item there in a coded section or not
                If spinOptions.IndexOf(" | ") > -1 AndAlso MainForm.chkSpinGroups.Checked Then
                    spinEntries = spinOptions.Replace(" | ", "|").Split("|"c) 'get list of existing options
                    thisItem = ""
                    For Each thisEntry In spinEntries
                        ' Within a grouped item, entries already present are dropped before the
                        ' item is joined.
                        If Not outParts.Contains(thisEntry.ToLower) Then thisItem = thisItem & thisEntry & "|" 'add a link between parts
                    Next
                    If thisItem.EndsWith("|") Then thisItem = thisItem.Substring(0, thisItem.Length - 1) 'remove final divider - it messes everything up
                Else
                    'only have 1 entry
                    thisItem = spinOptions
                End If

                'if we've got a blank
                If thisItem = "(blank)" Then
                    ' "(blank)" adds an empty option. Example: "a", "(blank)", "b" gives "{a||b}".
                    outString = outString & "|"
                Else
                    'keep track of what has already been added to the list
                    If Not outParts.Contains(thisItem.ToLower) Then
                        outString = outString & thisItem & "|"
                        spinEntries = thisItem.Split("|"c) 'get list of existing options
                        For Each thisEntry In spinEntries
                            If Not outParts.ContainsKey(thisEntry.ToLower) Then outParts.Add(thisEntry.ToLower, True)
                        Next
                    End If
                End If

            Next
            ' Every kept item ends in "|", so the last one is replaced by the closing brace.
            ' Example: "{a|b|" becomes "{a|b}".
            outString = outString.Substring(0, outString.Length - 1) & "}"

            If artf.SelectedText.Length > 0 Then

                'make sure we're not spinning any whitespace at the end
                If artf.SelectedText.Substring(artf.SelectedText.Length - 1, 1) = " " Then outString = outString & " "

                'make sure we're not spinning any whitespace at the start
                If artf.SelectedText.Substring(0, 1) = " " Then outString = " " & outString

                artf.StopRepaint()
                artf.SelectedText = outString
                ' Reselect exactly the inserted text, including any kept spaces.
                artf.Select(replIndex, outString.Length)
                AddCodedTextFast(outString, True, False, True)
            End If

        ElseIf synList.SelectedIndex > -1 Then

            'only one spin option selected - just insert it and move on
            If synList.Items.Count = 1 Then
                artf.SelectionFont = New Font(artf.Font.FontFamily, artf.Font.Size, FontStyle.Italic)
            End If

            'make sure we're not spinning any whitespace at the end
            If artf.SelectedText.EndsWith(" ") Then
                ' The trailing space is re-added so the next word stays separated.
                artf.SelectedText = synList.Items(synList.SelectedIndex) & " "
            Else
                artf.SelectedText = synList.Items(synList.SelectedIndex)
            End If

            ' The length excludes any re-added space, so only the option itself is selected and
            ' recoloured.
            selLength = synList.Items(synList.SelectedIndex).ToString.Length
            artf.Select(replIndex, selLength)

            artf.SelectionLength = selLength

            'use a more suitable colour for this new text in view of the prevailing level (for the sake of the "replace all instances feature)
            artf.SelectionColor = SpinColor(replIndex)

        End If

        Me.ActiveControl = Me.artf
        artf.Focus()

        m_ignoreChanges = False
        MarkAsUnsaved(False)
    End Sub

    Private Sub ChangeSelectionType()

        'covers the general case if we are changing selection type
        artf.Select(artf.SelectionStart, 0)

        Select Case m_selectionType
            Case SelectionTypeEnum.Word
                ' Step back one character before the forward word search so it starts before the
                ' caret.
                If artf.SelectionStart > 0 Then artf.SelectionStart = artf.SelectionStart - 1
                MoveToNextWord()
            Case SelectionTypeEnum.Sentence
                MoveToNextSentence()
            Case SelectionTypeEnum.Paragraph
                ' When the caret is in the first paragraph, moving to 0 makes the previous/next
                ' pair below select that first paragraph. IndexOf returns -1 when there is no
                ' break, which makes these tests false.
                If artf.SelectionStart < artf.Text.IndexOf(vbCr) Or artf.SelectionStart < artf.Text.IndexOf(vbLf) Then artf.Select(0, 0)
                MoveToPreviousParagraph()
                MoveToNextParagraph()
        End Select

        artf.Focus()

    End Sub

#Region " UI "

    Friend Sub SelectNextSpinBlock()

        Dim selEnd As Integer, selStart As Integer
        Dim curLevel As Integer 'stores the curent level while searching for spin groups
        Dim bText As String = Me.artf.Text
        Dim curChar As String

        Dim selFirst As Integer = artf.SelectionStart
        curLevel = 0

        ' With a selection, start one past its start so a block that begins there is not selected
        ' again.
        If artf.SelectedText.Length > 0 AndAlso selFirst < bText.Length - 1 Then selFirst = selFirst + 1

        selStart = -1
        selEnd = -1

        'first find the beginning of the selected 
        For i As Integer = selFirst To bText.Length - 1

            curChar = bText.Substring(i, 1)

            If curChar = "{" Then

                'if we've found a start, then note where it is
                If curLevel = 0 Then
                    selStart = i
                End If

                'and move up a level
                curLevel = curLevel + 1

            ElseIf curLevel > 0 AndAlso curChar = "}" Then

                'if we've found an end and immediatly exit a spin level due to this, then note it
                curLevel = curLevel - 1
                If curLevel = 0 Then
                    selEnd = i + 1
                    Exit For
                End If
            End If

        Next

        'make the selection IF we have one
        If selStart > -1 AndAlso selEnd > -1 Then
            artf.Select(selStart, selEnd - selStart)
        End If

    End Sub

    Friend Sub SelectPreviousSpinBlock()

        Dim selEnd As Integer, selStart As Integer
        Dim curLevel As Integer 'stores the curent level while searching for spin groups
        Dim bText As String = Me.artf.Text
        Dim curChar As String

        Dim selLast As Integer = artf.SelectionStart
        curLevel = 0

        ' With a selection, start one before it so a block ending at the selection is not selected
        ' again.
        If artf.SelectionLength > 0 AndAlso selLast > 0 Then selLast = selLast - 1

        selStart = -1
        selEnd = -1

        'first find the end of the previous block
        For i As Integer = Math.Min(selLast, bText.Length - 1) To 0 Step -1

            curChar = bText.Substring(i, 1)

            If curChar = "}" Then

                'if we've found an end, then note where it is
                If curLevel = 0 Then
                    selEnd = i + 1
                End If

                'and move up a level
                curLevel = curLevel + 1

            ElseIf curLevel > 0 AndAlso curChar = "{" Then

                'if we've found a start and immediatly exit a spin level due to this, then note it
                curLevel = curLevel - 1
                If curLevel = 0 Then
                    selStart = i
                    Exit For
                End If
            End If

        Next

        'make the selection IF we have one
        If selStart > -1 AndAlso selEnd > -1 Then
            artf.Select(selStart, selEnd - selStart)
        End If

    End Sub

#End Region

#Region "Undo / Redo"

    ''' <summary>
    ''' Save the current state to the undo stack
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SaveUndo(Optional ByVal forceSave As Boolean = False)

        Dim nextItem As New UndoItem
        Dim lastItem As New UndoItem

        If m_ignoreChanges = False Then
            ' Snapshots are taken at most once every 2 seconds unless forceSave is set, so typing
            ' bursts are grouped into one undo step.
            If Date.Now.Subtract(m_lastUndoSave).TotalSeconds > 2 Or forceSave Then

                If m_undoStack.Count > 0 Then
                    lastItem = m_undoStack.Item(m_undoStack.Count - 1)
                End If

                ' Only the newest entry is compared, so saving identical content twice adds
                ' nothing.
                If lastItem.rtf <> artf.Rtf Then

                    nextItem.rtf = artf.Rtf
                    nextItem.selectionStart = artf.SelectionStart
                    nextItem.scrollPoint = artf.RTBScrollPos

                    'destroy any redo buffer - if we add a new undo item if we're not at the most recent point in the buffer
                    If m_undoIndex < m_undoStack.Count - 1 Then
                        m_undoStack.RemoveRange(m_undoIndex + 1, m_undoStack.Count - (m_undoIndex + 1))
                    End If

                    'now add the new item at the end
                    m_undoStack.Add(nextItem)

                    'reset the most recent save time
                    m_lastUndoSave = Date.Now

                    'tell the object that we are now looking at the first undo stack entry again
                    m_undoIndex = m_undoStack.Count - 1

                End If

            End If
        End If

    End Sub

    Friend Sub DoUndo()

        Dim nextItem As New UndoItem

        ' Entry 0 is the oldest state, so there is nothing to undo from it.
        If m_undoStack.Count > 0 AndAlso m_undoIndex > 0 Then

            'if we are at the most recent element, then note the current state before processing the undo
            If m_undoIndex = m_undoStack.Count - 1 Then SaveUndo(True)

            'now alter the variables;  these will automatically cause the update of the control's contents and causes it to scroll to the last seen position (rather than the most recent one)
            m_ignoreChanges = True
            artf.StopRepaint()

            UnhighlightBrackets()

            m_undoIndex = m_undoIndex - 1
            nextItem = m_undoStack.Item(m_undoIndex)
            artf.Rtf = nextItem.rtf
            ' Setting Rtf replaces the content, so the caret and scroll position are restored
            ' after it.
            artf.SelectionStart = nextItem.selectionStart
            artf.RTBScrollPos = nextItem.scrollPoint
            ' Replacing the Rtf drops any formatting that is not in the snapshot, so highlighting
            ' is applied again.
            HighlightBrackets()
            artf.StartRepaint()

            MarkAsUnsaved(False)
            UpdateSpinStats(False)

            m_ignoreChanges = False
        End If

    End Sub

    Friend Sub DoRedo()

        Dim nextItem As UndoItem

        ' Only possible when a newer entry exists, meaning an undo has happened since the last
        ' save.
        If m_undoIndex < m_undoStack.Count - 1 Then

            'now alter the variables;  these will automatically cause the update of the control's contents and causes it to scroll to the last seen position (rather than the most recent one)
            m_ignoreChanges = True
            artf.StopRepaint()

            UnhighlightBrackets()


            m_undoIndex = m_undoIndex + 1

            nextItem = m_undoStack.Item(m_undoIndex)
            artf.Rtf = nextItem.rtf
            artf.SelectionStart = nextItem.selectionStart
            artf.RTBScrollPos = nextItem.scrollPoint
            HighlightBrackets()

            artf.StartRepaint()

            MarkAsUnsaved(False)
            UpdateSpinStats(False)

            m_ignoreChanges = False

        End If

    End Sub

#End Region

End Class
