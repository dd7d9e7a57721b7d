' Handles the keyboard, mouse, selection and timer events of the rich text editor artf for a spin
' document, where alternatives nest inside curly braces, and exposes the document's state as
' properties. Brace depth is worked out by SpinLevel, which walks the text from the start. KeyDown
' picks the typing colour from that depth and handles shortcuts and navigation. KeyUp then recodes
' the spin around a typed or deleted brace, saves undo state and marks the document unsaved.
' MatchingBrackets and CheckForMismatchedBrackets check brace pairing and mark the braces that do
' not pair. timerStats polls m_statsThread and publishes the word count and uniqueness once the
' thread has stopped.
Imports System.Threading

Partial Public Class SpinDocument
    Inherits System.Windows.Forms.UserControl



    'this variable is to decide if we close the contextmenu when keypress 'escape'

#Region "Interface for other classes"
    Friend Property OpenSpinDocument() As OpenSpinDocument
        Get
            Return m_osd
        End Get
        Set(ByVal value As OpenSpinDocument)
            m_osd = value
        End Set
    End Property
    Public Property SelectionType() As SelectionTypeEnum
        Get
            Return m_selectionType
        End Get
        Set(ByVal type As SelectionTypeEnum)
            ' ChangeSelectionType runs only when the value actually differs, so assigning the
            ' current type again does not redo the selection change.
            If m_selectionType <> type Then
                m_selectionType = type
                ChangeSelectionType()
            End If
        End Set
    End Property
    Public Property ScrollPosition() As Point
        Get
            Return artf.RTBScrollPos
        End Get
        Set(ByVal pt As Point)
            artf.RTBScrollPos = pt
        End Set
    End Property
    Public Property HasChanges() As Boolean
        Get
            Return m_hasChanges
        End Get
        Set(ByVal value As Boolean)
            m_hasChanges = value
        End Set
    End Property
    ''' <summary>
    ''' KeyUp sets this flag back to False before it saves undo state, for every key except Ctrl+Z
    ''' and Ctrl+Y.
    ''' </summary>
    Public Property IgnoreChanges() As Boolean
        Get
            Return m_ignoreChanges
        End Get
        Set(ByVal value As Boolean)
            m_ignoreChanges = value
        End Set
    End Property
    Friend Property LastSavedRTF() As String
        Get
            Return m_lastSavedRTF
        End Get
        Set(ByVal value As String)
            m_lastSavedRTF = value
            MarkAsSaved()
        End Set
    End Property
    Friend Property Unprocessed() As Boolean
        Get
            Return m_unprocessed
        End Get
        Set(ByVal value As Boolean)
            m_unprocessed = value
        End Set
    End Property
    Friend Property WordCount() As Integer
        Get
            Return m_wordCount
        End Get
        Set(ByVal value As Integer)
            m_wordCount = value
        End Set
    End Property
    Friend Property Uniqueness() As Integer
        Get
            Return m_uniqueness
        End Get
        Set(ByVal value As Integer)
            m_uniqueness = value
        End Set
    End Property
#End Region

    Friend Property NegativeVotes() As Hashtable
        Get
            Return m_negativeVotes
        End Get
        Set(ByVal value As Hashtable)
            m_negativeVotes = value
        End Set
    End Property

    ''' <summary>
    ''' Focus starts in the editor, so typing works as soon as the document is shown.
    ''' </summary>
    Private Sub SpinDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ActiveControl = artf
    End Sub

    Private Sub artf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles artf.KeyDown
        ' Runs before the key reaches the editor. With no selection and the caret at a depth of 0
        ' or more, the typing colour is reset to SpinColorLevel for that depth if it differs. A
        ' depth of -1 leaves the colour alone.
        Dim selStart As Integer
        Dim level As Integer = SpinLevel(artf.SelectionStart)
        Dim clr As Color = artf.SelectionColor
        selStart = artf.SelectionStart
        If level > -1 AndAlso Not SpinColorLevel(level) = clr AndAlso artf.SelectionLength = 0 Then
            artf.SelectionColor = SpinColorLevel(level)
        End If

        ' check if we pressed the [ key for probability location
        If e.KeyCode = Keys.OemOpenBrackets Then
            ' clr was captured before the reset above, so the step is taken from the colour the
            ' caret had. For example, index 1 becomes index 2. A colour not in g_lvlColors
            ' (IndexOf gives -1) or the last colour is left unchanged.
            Dim c As Integer = Array.IndexOf(g_lvlColors, clr)
            'if not white, go back a color.... (backtrack, cos even if we come down 
            'exactly it just means we have chosen a different word)
            If c > -1 AndAlso c < g_lvlColors.Length - 1 Then
                artf.SelectionColor = g_lvlColors(c + 1)
            End If
        End If

        ' In word mode with synonyms listed, Up and Down are redirected to lstSyns. Focus moves to
        ' the list, SendKeys replays the arrow so the list moves one item, and the original key is
        ' suppressed so the caret stays put.
        If Not m_movementKeys.Contains(e.KeyCode) Then
            If artf.SelectionLength = 0 Then UnhighlightBrackets()
        Else
            If m_selectionType = SelectionTypeEnum.Word AndAlso MainForm.lstSyns.Items.Count > 0 Then
                If e.KeyCode = Keys.Down Then
                    MainForm.lstSyns.Focus()
                    SendKeys.SendWait("{DOWN}")
                    e.SuppressKeyPress = True
                ElseIf e.KeyCode = Keys.Up Then
                    MainForm.lstSyns.Focus()
                    SendKeys.SendWait("{UP}")
                    e.SuppressKeyPress = True
                End If
            End If
        End If

        ' Control shortcuts are suppressed after being handled, so the RichTextBox does not also
        ' run its own paste or undo on the same keystroke.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.V
                    ClipboardPaste()
                    ShowCurrentSentence(Me)
                    e.SuppressKeyPress = True
                Case Keys.Z
                    DoUndo()
                    e.SuppressKeyPress = True
                Case Keys.Y
                    DoRedo()
                    e.SuppressKeyPress = True
                Case Keys.T
                    DoTitleCase()
                    e.SuppressKeyPress = True
                Case Keys.O
                    MainForm.toolOpen_Click(sender, e)
                    e.SuppressKeyPress = True
                Case Keys.N
                    MainForm.toolNew_ButtonClick(sender, e)
                    e.SuppressKeyPress = True
                Case Keys.S
                    MainForm.toolSave_Click(sender, e)
                    e.SuppressKeyPress = True
                Case Keys.F
                    MainForm.toolFind_Click(sender, e)
                    e.SuppressKeyPress = True
                Case Keys.W
                    CurrentOpenSpinDocument.tabPage.Close()
                    e.SuppressKeyPress = True
                    ' After the tab closes, focus goes to the editor of whatever document is then
                    ' current, but only if any tabs remain.
                    If MainForm.tabArticles.TabPages.Count > 0 Then MainForm.ActiveControl = CurrentOpenSpinDocument.spinTab.spinDoc.artf
            End Select
        ElseIf e.KeyCode = Keys.Right AndAlso e.Alt Then
            ' Alt+Right and Alt+Left jump between spin blocks instead of moving the caret one
            ' character.
            SelectNextSpinBlock()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Left AndAlso e.Alt Then
            SelectPreviousSpinBlock()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Tab Then
            ' Tab moves by the current selection unit, and Shift+Tab moves backwards. The key is
            ' suppressed, so no tab character is inserted.
            If e.Shift Then
                Select Case m_selectionType
                    Case SelectionTypeEnum.Word
                        MoveToPreviousWord()
                    Case SelectionTypeEnum.Sentence
                        MoveToPreviousSentence()
                    Case SelectionTypeEnum.Paragraph
                        MoveToPreviousParagraph()
                End Select
            Else
                Select Case m_selectionType
                    Case SelectionTypeEnum.Word
                        MoveToNextWord()
                    Case SelectionTypeEnum.Sentence
                        MoveToNextSentence()

                    Case SelectionTypeEnum.Paragraph
                        MoveToNextParagraph()
                End Select
            End If
            e.SuppressKeyPress = True
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape AndAlso mnuRTF.Visible Then
            ' The flag is cleared before closing, so the next click does not try to close the menu
            ' again.
            m_currentDoNotClose = False
            mnuRTF.Close()
        ElseIf Not m_movementKeys.Contains(e.KeyCode) Then
            ' Only keys that reach this branch refresh the stats. Control shortcuts, Alt arrows,
            ' Tab and Escape with the menu open are handled above and never get here.
            UpdateSpinStats()
        End If
    End Sub

    ''' <summary>
    ''' Runs after the character is already in the text, so the brace that was just typed or deleted
    ''' is visible to the recoding below.
    ''' </summary>
    Private Sub artf_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles artf.KeyUp
        Dim konv As New KeysConverter

        'ensure we add all characters lost in artfKeyPress back in...
        If e.KeyCode = Keys.OemCloseBrackets Then
            'check if we pressed the ] key for probability location
            Dim clr As Color = artf.SelectionColor
            ' This steps the colour back one index, the reverse of the open-bracket step in
            ' KeyDown. For example, index 2 becomes 1, and index 0 or an unknown colour is left
            ' unchanged.
            Dim i = Array.IndexOf(g_lvlColors, clr)
            If i > -1 AndAlso i > 0 Then
                artf.SelectionColor = g_lvlColors(i - 1)
            End If
            ' After a mismatch, nothing is recoded until BracketsMatch returns -1. At that point
            ' the whole text is recoded, the caret is restored and the flag is cleared. Otherwise
            ' only the current spin is recoded.
            If m_mismatched Then
                If BracketsMatch(artf.Text) = -1 Then
                    Dim start As Integer = artf.SelectionStart
                    AddCodedTextFast(artf.Text, False, False, True)
                    artf.Select(start, 0)
                    m_mismatched = False
                End If
            Else
                RecodeCurrentSpin("}")
            End If
        ElseIf e.KeyCode = Keys.OemOpenBrackets Then
            If m_mismatched Then
                If BracketsMatch(artf.Text) = -1 Then

                    Dim start As Integer = artf.SelectionStart
                    AddCodedTextFast(artf.Text, False, False, True)
                    artf.Select(start, 0)
                    m_mismatched = False
                End If
            Else
                RecodeCurrentSpin("{")
            End If
        ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            ' Both braces are recoded after a deletion, but only with the caret past the start, no
            ' selection, and no closing brace just before the caret.
            If artf.Text.Length > 0 AndAlso artf.SelectionStart > 0 AndAlso artf.SelectionLength = 0 AndAlso Not artf.Text.Substring(artf.SelectionStart - 1, 1) = "}" Then
                RecodeCurrentSpin("{")
                RecodeCurrentSpin("}")
            End If
        ElseIf Not e.Control AndAlso Not e.Shift AndAlso m_movementKeys.Contains(e.KeyCode) Then
            ' Plain movement keys, without Ctrl or Shift, refresh bracket highlighting and the
            ' sentence panel for the new caret position.
            HighlightBrackets()
            ShowCurrentSentence(Me)
        End If
        ' Ctrl+Z and Ctrl+Y are excluded, so undo and redo do not push a new undo state or mark
        ' the document unsaved. Movement keys push one but change only the caret and the bracket
        ' colours, which are not saved, so they do not mark it unsaved.
        If Not (e.Control AndAlso (e.KeyCode = Keys.Z OrElse e.KeyCode = Keys.Y)) Then
            m_ignoreChanges = False
            SaveUndo()
            If Not m_movementKeys.Contains(e.KeyCode) Then MarkAsUnsaved()
        End If
    End Sub

    ''' <summary>
    ''' Typing "&gt;" after an open tag name completes the tag. The scan goes backwards from the
    ''' caret and stops at a "&gt;", so only a "&lt;" with no "&gt;" after it counts.
    ''' </summary>
    Private Sub artf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles artf.KeyPress
        'Add ability to type the tag name, and then press '>' to close off the tag...
        If e.KeyChar = ">"c Then
            Dim pos As Integer = artf.SelectionStart
            Dim findStart As Integer
            Dim txt As String = artf.Text
            Dim tag As String = ""
            Dim c As String
            Dim newText As String
            ' At pos 0 the loop does not run, tag stays empty and the keystroke passes through
            ' untouched.
            For i = pos - 1 To 0 Step -1
                c = txt.Substring(i, 1)
                If c = "<"c Then
                    'found the start of our tag...
                    findStart = i
                    tag = txt.Substring(i + 1, pos - (i + 1))
                    Exit For
                ElseIf c = ">"c Then
                    Exit For
                End If
            Next
            ' A "<" right before the caret gives an empty tag, so nothing is rewritten. findStart
            ' is only meaningful when tag is non-empty.
            If tag.Length > 0 Then
                'we are closing off a tag
                artf.StopRepaint()
                artf.SelectionStart = findStart
                artf.SelectionLength = tag.Length + 1
                ' The closing tag uses only the text before the first space. For example, "<a
                ' href=x" becomes "<a href=x></a>", while "<b" becomes "<b></b>".
                If tag.IndexOf(" ") > -1 Then
                    newText = "<" + tag + "></" + tag.Substring(0, tag.IndexOf(" ")) + ">"
                Else
                    newText = "<" + tag + "></" + tag + ">"
                End If

                artf.SelectedText = newText
                artf.SelectionStart = findStart
                artf.SelectionLength = newText.Length
                artf.StartRepaint()
                ' The new text is selected while AddCodedTextFast is called with it. Afterwards
                ' the caret moves to pos + 1, which is just after the opening tag's ">", between
                ' the two tags.
                AddCodedTextFast(newText, True, False, True)
                artf.SelectionStart = pos + 1
                artf.SelectionLength = 0
                ' Setting KeyChar to zero stops the typed ">" from being inserted a second time.
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub

    Private Sub artf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles artf.Click
        ' Every click empties the synonym, sentence and paragraph lists. DoSelection runs only
        ' when the click leaves text selected.
        MainForm.lstSyns.Items.Clear()
        MainForm.lstSentences.Items.Clear()
        MainForm.lstParagraphs.Items.Clear()

        If artf.SelectionLength > 0 Then
            DoSelection()
        End If

        ' When this flag is set, a click in the editor also closes the context menu, and the flag
        ' is cleared.
        If m_currentDoNotClose Then
            m_currentDoNotClose = False
            mnuRTF.Close()
        End If
        HighlightBrackets()

        ShowCurrentSentence(Me)

    End Sub

    Private Sub artf_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles artf.TextChanged
        ' Every text change, typed or programmatic, saves an undo state, updates the stats and
        ' marks the document unsaved.
        SaveUndo()
        UpdateSpinStats()
        MarkAsUnsaved()
    End Sub

    Private Sub artf_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles artf.DoubleClick
        ChangeSelectionType()
    End Sub

    Private Sub artf_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles artf.SelectionChanged
        ' A selection made only of whitespace is treated the same as no selection.
        If artf.SelectionLength > 0 AndAlso artf.SelectedText.Trim.Length > 0 Then
            DoSelection()
        Else
            ClearSelection()
        End If
    End Sub

    Private Sub artf_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles artf.MouseClick

        ' The modifier state is read by splitting the Keys enum text, for example "Control, Alt"
        ' becomes {"Control", "Alt"}. Because Contains is tested, Shift+Ctrl still takes the Ctrl
        ' branch.
        Dim modKeys() As String = Control.ModifierKeys.ToString.Replace(" ", "").Split(","c)
        If modKeys.Contains("Control") AndAlso modKeys.Contains("Alt") Then
            ' Each term-removal action sits between un-highlighting and re-highlighting, so the
            ' bracket highlight is redrawn on the changed text.
            UnhighlightBrackets()
            RemoveAllTermsFromAllSpins()
            HighlightBrackets()
        ElseIf modKeys.Contains("Control") Then
            UnhighlightBrackets()
            RemoveClickedTermFromSpin()
            HighlightBrackets()
        ElseIf modKeys.Contains("Alt") Then
            UnhighlightBrackets()
            RemoveClickedTermFromAllSpins()
            HighlightBrackets()
        End If

    End Sub


    Private Sub timerStats_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerStats.Tick
        ' The published stats are only read once the thread reports Stopped. Clearing the
        ' reference afterwards makes later ticks do nothing until a new thread is set.
        If m_statsThread IsNot Nothing AndAlso m_statsThread.ThreadState = ThreadState.Stopped Then
            MainForm.statusWordCount.Text = m_wordCount.ToString & " Words"
            MainForm.statusUniqueness.Text = m_uniqueness.ToString & "% Unique"
            m_statsThread = Nothing
        End If

    End Sub

    Private Sub cboProtectedCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProtectedCategory.SelectedIndexChanged
        ' Mirrors this document's category choice into the main form's combo box.
        MainForm.cboProtectedCategory.SelectedItem = cboProtectedCategory.SelectedItem
    End Sub

    Sub RtfArticleMouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles artf.MouseWheel
        Dim ee = DirectCast(e, HandledMouseEventArgs)
        ' When the word/phrase tab is open and synonyms are listed, the wheel scrolls the synonym
        ' list by three rows per event instead of scrolling the editor. Only the sign of Delta is
        ' used, and scrolling up is clamped at row 0. Setting Handled keeps the editor from
        ' scrolling as well.
        If MainForm.tabSpinTools.SelectedTab.Name = "tabSpinToolsWordPhrase" AndAlso MainForm.lstSyns.Items.Count > 0 Then
            If e.Delta > 0 Then
                If MainForm.lstSyns.TopIndex < 3 Then
                    MainForm.lstSyns.TopIndex = 0
                Else
                    MainForm.lstSyns.TopIndex -= 3
                End If
            Else
                MainForm.lstSyns.TopIndex += 3
            End If
            ee.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Returns True only if every closing brace has an earlier open brace and the counts balance.
    ''' For example, "{a|b}" gives True, "}{" fails at the first character, "{a}}" exits at -1, and
    ''' "{{a}" ends at 1.
    ''' </summary>
    Private Function MatchingBrackets(ByVal txt As String) As Boolean
        Dim c As String
        Dim count As Integer = 0
        Dim initialClosing As Boolean = True

        For i = 0 To txt.Length - 1
            c = txt.Substring(i, 1)
            If c = "{"c Then
                count += 1
                initialClosing = False
            ElseIf c = "}"c Then
                'can't have any closing brackets before we start opening ones
                If initialClosing Then
                    count = -1
                    Exit For
                Else
                    count -= 1
                    If count < 0 Then Exit For
                End If
            End If
        Next
        Return (count = 0)
    End Function

    ''' <summary>
    ''' Marks unpaired braces in the mismatch colour and bold. The work is done on a scratch box
    ''' that holds artf's plain text, and its RTF is then copied back, so any other formatting in
    ''' artf is replaced. The scroll position is restored and m_lastCheckMismatched is returned
    ''' whether or not a mismatch was found.
    ''' </summary>
    Friend Function CheckForMismatchedBrackets() As Boolean
        Dim c, pos As Integer
        Dim text = artf.Text
        Dim tempRTB As New RichTextBoxScroll
        Dim startpos = artf.RTBScrollPos
        tempRTB.Font = artf.Font
        tempRTB.Text = artf.Text
        Dim boldFont As New Font(tempRTB.Font.FontFamily, tempRTB.Font.Size, FontStyle.Bold)
        Dim openBraces As New List(Of Integer)

        If Not MatchingBrackets(text) Then
            Dim start As Integer

            artf.StopRepaint()
            start = artf.SelectionStart
            pos = 0
            ' This is a stack pairing. Each closing brace pops the latest open brace, or is
            ' flagged if none is left, and open braces still on the list are flagged afterwards.
            ' For example, "}{a" flags position 0 and position 1.
            For i = 0 To text.Length - 1
                Dim s = text.Substring(i, 1)
                If s = "{"c Then
                    pos += 1
                    ' Each opening brace is remembered until a closing brace pairs with it; any
                    ' left unpaired are flagged after the loop.
                    openBraces.Add(i)

                ElseIf s = "}"c Then
                    pos -= 1
                    ' A closing brace is flagged when there is no open brace for it to close.
                    If openBraces.Count = 0 Then
                        tempRTB.Select(i, 1)
                        tempRTB.SelectionColor = g_settings("mismatch_color")
                        tempRTB.SelectionFont = boldFont
                    Else
                        openBraces.RemoveAt(openBraces.Count - 1)
                    End If
                End If
            Next
            For Each o As Integer In openBraces
                tempRTB.Select(o, 1)
                tempRTB.SelectionColor = g_settings("mismatch_color")
                tempRTB.SelectionFont = boldFont
            Next

            ' The caret is put back with zero length, and the typing colour and font are reset.
            ' Without this, new text would pick up the bold mismatch style.
            artf.Rtf = tempRTB.Rtf
            artf.Select(start, 0) ' to make the wavy line show properly
            artf.SelectionColor = SpinColor(start)
            artf.SelectionFont = New Font(artf.Font.FontFamily, artf.Font.Size, FontStyle.Regular)
            m_lastCheckMismatched = True
            artf.StartRepaint()
        Else
            m_lastCheckMismatched = False
        End If
        artf.RTBScrollPos = startpos
        tempRTB.Dispose()
        boldFont.Dispose()
        Return m_lastCheckMismatched
    End Function

    ''' <summary>
    ''' Gives the brace depth just before charPos by counting +1 for each open brace and -1 for each
    ''' closing brace. For example, in "{a|{b}c" position 4 gives 2. A closing brace before any open
    ''' brace returns -1 at once, and empty text gives 0. The depth can also go negative later, for
    ''' example 1, 0, -1 across "{}}".
    ''' </summary>
    Private Function SpinLevel(ByVal charPos As Integer) As Integer
        Dim c As String
        Dim count As Integer
        Dim initialClosing As Boolean = True
        Dim txt As String = artf.Text

        If txt.Length > 0 Then
            ' A position one past the end of the text is pulled back by one.
            If charPos > txt.Length Then charPos -= 1

            For i = 0 To charPos - 1
                c = txt.Substring(i, 1)
                If c = "{"c Then
                    count += 1
                    initialClosing = False
                ElseIf c = "}"c Then
                    'can't have any closing brackets before we start opening ones
                    If initialClosing Then
                        count = -1
                        Exit For
                    Else
                        count -= 1
                    End If
                End If
            Next
            Return count
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Maps depth to an index in g_lvlColors. Deep levels are clamped to the last colour, and a
    ''' negative depth gives index 0. For example, with four colours, depth 5 uses index 3.
    ''' </summary>
    Private Function SpinColor(ByVal charPos As Integer) As Color
        Dim clr As Integer = SpinLevel(charPos)
        If clr > -1 Then
            If clr < g_lvlColors.Count - 1 Then
                Return g_lvlColors(clr)
            Else
                Return g_lvlColors(g_lvlColors.Count - 1)
            End If
        End If
        Return g_lvlColors(0)
    End Function
    ''' <summary>
    ''' Returns the colour one index lower, and index 0 stays at 0.
    ''' </summary>
    Private Function GetPreviousTextColor(ByVal clr As Integer) As Color
        Dim i = clr
        If clr > 0 Then i = clr - 1
        Return g_lvlColors(i)
    End Function
End Class
