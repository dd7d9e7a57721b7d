' Handles three actions on the rich-text box artf: saving the spins in the selection or the whole
' article into a chosen favorites category and posting the full list, pasting clipboard text, and
' moving the selection one word forward or back. Word movement treats {…} spin groups as single
' units and treats underlined runs as one phrase. Both movement methods raise m_ignoreChanges
' while they change the selection and lower it again only if they raised it. Both end by focusing
' artf, showing synonyms when something is selected, and refreshing the current sentence through
' GlobalCode.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports HtmlHelper

Partial Public Class SpinDocument
    Inherits System.Windows.Forms.UserControl

#Region "Menu item - save as favorite"

    ''' <summary>
    ''' Works on the selection if there is one, otherwise on the whole article. It checks braces,
    ''' asks for confirmation, lets the user pick a category, adds every new top-level spin to that
    ''' category in g_favorites, and then posts every category's entries.
    ''' </summary>
    Private Sub mnuSaveAsFavorite_Click(sender As System.Object, e As System.EventArgs) Handles mnuSaveAsFavorite.Click

        Dim fc As New FavoritesCategory
        Dim ht As Hashtable
        Dim htF As New Hashtable

        Dim favs As String = ""

        Dim x As String

        Dim arr As ArrayList

        Dim result As DialogResult

        Dim reply As String = ""

        m_currentDoNotClose = False

        Me.mnuRTF.Close()

        Dim txtNeedle As String

        ' x only changes the wording of the confirmation prompt so it matches the text being
        ' saved.
        If Me.artf.SelectionLength > 0 Then
            txtNeedle = Me.artf.SelectedText
            x = "selected spins"
        Else
            txtNeedle = Me.artf.Text
            x = "spins in this article"
        End If

        ' Empty text leaves before the bracket check and before any prompt is shown.
        If txtNeedle.Length = 0 Then Exit Sub

        ' A result of zero or above is treated as mismatched braces. The check runs before parsing,
        ' so ParseSpins and ParseSpin only ever get text whose braces pair up.
        If BracketsMatch(txtNeedle) > -1 Then
            MessageBox.Show("In order to save all spins in an article or the selected text as favorites, " + _
                "the brackets have to be properly matched in the article or the selected text.", _
                "Mismatched Brackets", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        result = MessageBox.Show("This action will save all " & x & " into your Favorites. " + _
             "(" + _
             "Existing Favorites will not be overwritten.) " + _
             "This cannot be undone! Are you sure you want to do this?", "Save Favorites", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        ' No and Cancel both end the handler without changes.
        If result = Windows.Forms.DialogResult.Yes Then

            ' The category dialog is filled from g_favorites, and the chosen category name comes
            ' back in fc.Options.Category.
            fc.SelectMode()
            fc.LoadFavorites(g_favorites)

            result = fc.ShowDialog(Me)

            If result = Windows.Forms.DialogResult.OK Then
                ' htF is the category's existing hashtable, so new spins are added next to the
                ' entries already there.
                htF = g_favorites(fc.Options.Category)

                arr = SpinFunctions.ParseSpins(txtNeedle)

                For Each s As String In arr

                    ' ParseSpins yields plain text pieces as well as spins, and only pieces
                    ' wrapped in braces are stored.
                    If s.StartsWith("{") AndAlso s.EndsWith("}") Then
                        Dim tmpArr As ArrayList

                        tmpArr = SpinFunctions.ParseSpin(s)

                        ' The key is the first element ParseSpin returns, lowercased, and an
                        ' existing key keeps its old value. The value is the spin without its
                        ' outer braces, so {big|large} is stored as big|large.
                        If Not htF.ContainsKey(tmpArr(0).tolower) Then
                            htF.Add(tmpArr(0).tolower, s.Substring(1, s.Length - 2))
                        End If
                    End If

                Next

                g_favorites(fc.Options.Category) = htF

                ' The upload covers every category, not just the edited one, with one line per
                ' entry in the form category|value and the keys left out.
                For Each key1 As String In g_favorites.Keys
                    ht = g_favorites(key1)

                    For Each key2 As String In ht.Keys
                        favs = favs & (key1 & "|" & ht(key2) & vbNewLine)
                    Next

                Next

                ' favs holds "|" and line breaks, so it is URL-encoded before being placed in the
                ' form body next to g_uniq and the action name.
                reply = EasyHttp.Send("http://favorites-api.example/", "uniq=" & g_uniq & "&action=app_favoriteseditwithcategories&favs=" & System.Web.HttpUtility.UrlEncode(favs), EasyHttp.HTTPMethod.HTTP_POST, "")

                MainForm.status.Text = "Selection saved as favorite."

            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Both branches insert through AddCodedTextFast and differ only in its second argument and
    ''' where the caret ends up.
    ''' </summary>
    Friend Sub ClipboardPaste()

        Dim pos1 As Integer
        Dim s As String

        pos1 = Me.artf.SelectionStart
        s = Clipboard.GetText

        ' In an empty box the caret goes to the end of the inserted text. Otherwise the selection
        ' left by AddCodedTextFast is collapsed to its end.
        If Me.artf.Text = "" Then
            AddCodedTextFast(Clipboard.GetText, False, False, True)
            Me.artf.Select(Me.artf.Text.Length, 0)
        Else
            AddCodedTextFast(Clipboard.GetText, True, False, True)
            Me.artf.SelectionStart = Me.artf.SelectionStart + Me.artf.SelectionLength
            Me.artf.SelectionLength = 0
        End If

    End Sub


#Region "Text navigation methods"

    ''' <summary>
    ''' Selects the word after the current selection. It first finds iStart, the delimiter or brace
    ''' that ends the current word, and then scans on from there to the next terminator. A spin
    ''' group or an underlined run counts as one word. Afterwards it trims spaces, line feeds and
    ''' quotes from both ends and calls itself again if only blanks were selected.
    ''' </summary>
    Friend Sub MoveToNextWord()
        Dim iStart As Integer
        Dim i As Integer
        Dim iSpinCount As Integer
        Dim bInSpin As Boolean
        Dim bUnderlined As Boolean
        Dim bSpinSelected As Boolean
        Dim al As New ArrayList
        Dim start1 As Integer
        Dim length1 As Integer
        Dim selection As String
        Dim iIndexOfLastValidCharInSelectedFromStart As Integer

        bInSpin = False
        ' This is the offset of the last selected character, or -1 with no selection. It is reset
        ' to 0 whenever the selection is collapsed below.
        iIndexOfLastValidCharInSelectedFromStart = Me.artf.SelectionLength - 1
        bUnderlined = False
        bSpinSelected = False
        selection = Me.artf.SelectedText
        selection = selection.Trim()
        iSpinCount = 0

        Dim s As String = Me.artf.Text
        ' Only the call that raised the flag lowers it, so a recursive call leaves it set for its
        ' caller.
        Dim oldIgnoreChanges As Boolean = m_ignoreChanges

        If s.Length = 0 Then Exit Sub

        If Not oldIgnoreChanges Then
            m_ignoreChanges = True
        End If

        ' Prepare word delimiters
        al.Add(" ")
        al.Add(",")
        al.Add(":")
        al.Add(";")
        al.Add("|")
        al.Add(ControlChars.Quote)
        al.Add("(")
        al.Add(")")
        al.Add(ControlChars.CrLf)
        al.Add(vbCr)
        al.Add(vbLf)
        al.Add(".")
        al.Add("!")
        al.Add("?")

        ' The test runs on trimmed text, so " {a|b} " counts as a spin selection. A trailing space
        ' is then dropped so the selection ends on "}".
        If selection.Length > 0 Then
            If selection.Substring(0, 1) = "{" AndAlso selection.Substring(selection.Length - 1, 1) = "}" Then
                bSpinSelected = True

                If Me.artf.SelectedText.Length > 0 Then
                    If Me.artf.SelectedText.Substring(Me.artf.SelectedText.Length - 1, 1) = " " Then
                        Me.artf.SelectionLength = Me.artf.SelectionLength - 1
                    End If
                End If
            End If
        End If

        ' With the skip option checked, the caret jumps past the spin and the search continues as
        ' for an ordinary word, never entering the spin.
        If bSpinSelected AndAlso MainForm.chkSpinSkip.Checked Then
            bSpinSelected = False
            Me.artf.SelectionStart = Me.artf.SelectionStart + Me.artf.SelectionLength
            Me.artf.SelectionLength = 0
            iIndexOfLastValidCharInSelectedFromStart = 0
        End If

        ' Style equals Style Or Underline only when the underline bit is set. A multi-word
        ' underlined selection is collapsed one character before its start, so the next word
        ' chosen is the first word of that phrase. For "a big cat" with "big cat" selected, the
        ' result is "big".
        If Me.artf.SelectionFont.Style = (Me.artf.SelectionFont.Style Or FontStyle.Underline) AndAlso Not bSpinSelected Then
            Dim tmpSplitSelected As String = Me.artf.SelectedText
            If tmpSplitSelected.Split(" ").Length > 1 Then
                bUnderlined = True
                If Me.artf.SelectionStart > 0 Then
                    If s.Substring(Me.artf.SelectionStart - 1, 1) <> "{" Then
                        Me.artf.SelectionStart = Me.artf.SelectionStart - 1
                    End If
                End If
                Me.artf.SelectionLength = 0
                iIndexOfLastValidCharInSelectedFromStart = 0
            End If
        End If

        ' iStart sits just past the opening "{", so the next selection is the first option inside
        ' the spin rather than the text after it.
        If bSpinSelected Then
            iStart = Me.artf.SelectionStart + 1
            Me.artf.SelectionLength = 0
            iIndexOfLastValidCharInSelectedFromStart = 0
        End If

        If Not bSpinSelected Then

            ' At the very start of the text the scan is skipped, and the selection later begins at
            ' 0 rather than after a delimiter.
            If Me.artf.SelectionStart = 0 And Me.artf.SelectionLength = 0 Then
                iStart = 0
            Else

                If iIndexOfLastValidCharInSelectedFromStart < 0 Then iIndexOfLastValidCharInSelectedFromStart = 0

                ' This scan finds the delimiter that ends the current word, counting brace depth
                ' so that delimiters inside nested spins are ignored. A "{" at the first scanned
                ' position makes that brace iStart.
                For i = Me.artf.SelectionStart + iIndexOfLastValidCharInSelectedFromStart To s.Length - 1

                    If Not bUnderlined Then
                        If s.Substring(i, 1) = "{" Then
                            If i = Me.artf.SelectionStart + iIndexOfLastValidCharInSelectedFromStart Then
                                iStart = i
                                Exit For
                            Else
                                If Not bInSpin Then
                                    bInSpin = True
                                    iSpinCount = 1
                                Else
                                    iSpinCount += 1

                                End If
                            End If
                        End If
                    Else
                        ' For an underlined run, the opening-brace bookkeeping is skipped and only
                        ' closing braces and delimiters are checked.
                        GoTo stop05
                    End If

stop05:
                    If s.Substring(i, 1) = "}" And bInSpin Then
                        iSpinCount -= 1
                        If iSpinCount = 0 Then
                            bInSpin = False
                        End If

                    End If

                    If al.Contains(s.Substring(i, 1)) And Not bInSpin And iSpinCount = 0 Then
                        iStart = i
                        Exit For
                    End If

                Next

                ' If no delimiter is found, iStart becomes the text length, so the second scan
                ' does not run.
                If iStart = 0 Then iStart = s.Length

            End If

        End If

        ' "}" becomes a delimiter only when neither the character at iStart nor the next one is
        ' "{". In "a {big|large} cat" with "a" selected, iStart is the space, s(2) is "{", and the
        ' whole "{big|large}" is selected up to the space at 14.
        If s.Length > iStart Then

            If s.Length > iStart Then
                If s.Substring(iStart, 1) <> "{" Then

                    If s.Length > iStart + 1 Then
                        If s.Substring(iStart + 1, 1) <> "{" Then
                            al.Add("}")

                        End If
                    End If
                End If
            End If
        End If


        ' This scan looks for the end of the next word. It counts depth only for braces opened
        ' after the old selection end, so a "}" belonging to an enclosing spin drives the depth to
        ' -1.
        For i = iStart To s.Length - 1

            ' hierarchy check

            If s.Substring(i, 1) = "{" And i > Me.artf.SelectionStart + iIndexOfLastValidCharInSelectedFromStart Then
                If Not bInSpin Then
                    bInSpin = True
                    iSpinCount = 1
                Else
                    iSpinCount += 1

                End If
            ElseIf s.Substring(i, 1) = "}" Then
                iSpinCount -= 1
                If iSpinCount = 0 Then
                    bInSpin = False
                End If

            End If

            ' A delimiter ends the word only after iStart itself and only outside a spin.
            Dim firstTermination As Integer = 0

            If al.Contains(s.Substring(i, 1)) And i > iStart And Not bInSpin Then
                firstTermination = 1
            End If

            ' Depth -1 at a "}" means the word is the last option of an enclosing spin, and the
            ' selection stops before that brace.
            Dim bSecondTermination = 0

            If iSpinCount = -1 AndAlso s.Substring(i, 1) = "}" Then
                bSecondTermination = 1
            End If


            If (firstTermination Or bSecondTermination) OrElse i = (s.Length - 1) Then

                ' In the default branch iStart is the delimiter before the word. In "big cat."
                ' with "big" selected, iStart is 3 and the terminator is 7, giving start 4 and
                ' length 7-1-3=3, which is "cat".
                If Not bSpinSelected AndAlso Me.artf.SelectionStart = 0 AndAlso Me.artf.SelectionLength = 0 Then
                    Me.artf.SelectionStart = 0
                    Me.artf.SelectionLength = i - iStart
                ElseIf bSpinSelected Then

                    Me.artf.SelectionStart = iStart
                    Me.artf.SelectionLength = i - iStart
                Else
                    Me.artf.SelectionStart = iStart + 1

                    If i > iStart Then
                        Me.artf.SelectionLength = i - 1 - iStart
                    Else
                        Me.artf.SelectionLength = 1

                    End If
                End If

                ' Any non-regular style, not only underline, triggers the check. If the character
                ' after the selection is underlined, the loop continues with the same iStart, so
                ' the selection grows to the next terminator and covers the whole underlined run.
                If Not bUnderlined AndAlso Me.artf.SelectionFont.Style <> FontStyle.Regular Then

                    start1 = Me.artf.SelectionStart
                    length1 = Me.artf.SelectionLength

                    If s.Length > start1 + length1 Then
                        Me.artf.SelectionStart = start1 + length1
                        Me.artf.SelectionLength = 1
                        If Me.artf.SelectionFont.Style = (Me.artf.SelectionFont.Style Or FontStyle.Underline) Then
                            Me.artf.SelectionStart = start1
                            Me.artf.SelectionLength = 0
                            Continue For
                        Else
                            Me.artf.SelectionStart = start1
                            Me.artf.SelectionLength = length1
                            Exit For
                        End If
                    Else
                        Me.artf.SelectionStart = start1
                        Me.artf.SelectionLength = length1
                        Exit For
                    End If

                End If

                Exit For
            End If
        Next

        ' A stop at the last character leaves that character out by the i-1 arithmetic. This adds
        ' it back unless it is a delimiter.
        If i = s.Length - 1 And Not al.Contains(s.Substring(s.Length - 1, 1)) Then
            Me.artf.SelectionLength = s.Length - Me.artf.SelectionStart

        End If

        ' Each trimming step below reads SelectedText again, because the previous step may have
        ' moved the selection's start or length.
        selection = Me.artf.SelectedText

        If selection.Length > 0 AndAlso selection.Substring(selection.Length - 1, 1) = Chr(10) Then
            Me.artf.SelectionLength = Me.artf.SelectionLength - 1
        End If

        If selection.Length > 0 AndAlso selection.EndsWith(ControlChars.Quote) Then
            For i = selection.Length - 1 To 0 Step -1
                If selection.Substring(i, 1) <> ControlChars.Quote Then
                    Me.artf.SelectionLength = i + 1
                    Exit For
                End If
            Next
        End If

        selection = Me.artf.SelectedText

        If selection.Length > 0 AndAlso selection.EndsWith(" ") Then
            For i = selection.Length - 1 To 0 Step -1
                If selection.Substring(i, 1) <> " " Then
                    Me.artf.SelectionLength = i + 1
                    Exit For
                End If
            Next
        End If

        selection = Me.artf.SelectedText

        ' iStart is reused here to hold the old length while the start moves past leading spaces
        ' and line feeds.
        If selection.Length > 0 AndAlso ((selection.StartsWith(" ") Or selection.StartsWith(Chr(10)))) Then
            For i = 0 To selection.Length - 1
                If Not selection.Substring(i, 1) = " " And Not selection.Substring(i, 1) = Chr(10) Then
                    iStart = Me.artf.SelectionLength
                    Me.artf.SelectionStart = Me.artf.SelectionStart + i
                    Me.artf.SelectionLength = iStart - i
                    Exit For
                End If
            Next
        End If

        selection = Me.artf.SelectedText

        If selection.Length > 0 AndAlso selection.StartsWith(ControlChars.Quote) Then

            For i = 0 To selection.Length - 1
                If selection.Substring(i, 1) <> ControlChars.Quote Then
                    iStart = Me.artf.SelectionLength
                    Me.artf.SelectionStart = Me.artf.SelectionStart + i
                    Me.artf.SelectionLength = iStart - i


                    Exit For
                End If
            Next
        End If

        ' A blank selection with a space still ahead repeats the move. The inner call finds
        ' m_ignoreChanges already set and leaves it for this call to reset.
        If (iStart < s.Length - 1 AndAlso Me.artf.SelectedText.Trim.Length = 0) And s.IndexOf(" ", Me.artf.SelectionStart + Me.artf.SelectionLength) > -1 Then
            MoveToNextWord()
        End If

        Me.artf.Focus()

        ' Synonyms are shown only for a non-empty selection, but the current sentence is refreshed
        ' every time.
        If artf.SelectedText.ToString.Length > 0 Then GlobalCode.ShowSynonyms(Me)
        GlobalCode.ShowCurrentSentence(Me)

        If Not oldIgnoreChanges Then
            m_ignoreChanges = False
        End If

    End Sub

    ''' <summary>
    ''' Selects the word before the caret. It first finds iEnd, the delimiter that ends the current
    ''' word, then scans left for the delimiter before that word and selects what lies between. Spin
    ''' groups and underlined runs are taken whole, the ends are trimmed, and the move repeats when
    ''' only blanks were selected.
    ''' </summary>
    Friend Sub MoveToPreviousWord()
        Dim i As Integer
        Dim iEnd As Integer
        Dim bInSpin As Boolean
        Dim iSpinCount As Integer
        Dim bUnderlined As Boolean
        Dim bSpinSelected As Boolean
        Dim al As New ArrayList
        Dim start1 As Integer
        Dim length1 As Integer
        Dim selected As String

        bInSpin = False
        bSpinSelected = False
        bUnderlined = False
        iSpinCount = 0      ' only if spins are nested

        Dim s As String = Me.artf.Text
        selected = Me.artf.SelectedText
        selected = selected.Trim()
        Dim oldIgnoreChanges As Boolean = m_ignoreChanges

        If s.Length = 0 Then Exit Sub

        If Not oldIgnoreChanges Then
            m_ignoreChanges = True
        End If

        ' Prepare word delimiters
        al.Add(" ")
        al.Add(",")
        al.Add(":")
        al.Add(";")
        al.Add("|")
        al.Add(ControlChars.Quote)
        al.Add("(")
        al.Add(")")
        al.Add(ControlChars.CrLf)
        al.Add(vbCr)
        al.Add(vbLf)
        al.Add(".")
        al.Add("!")
        al.Add("?")

        ' Here a selected spin only turns off the underline handling and does not change where the
        ' scan starts.
        If selected.Length > 0 AndAlso selected.Substring(0, 1) = "{" AndAlso selected.Substring(selected.Length - 1, 1) = "}" Then
            bSpinSelected = True
        End If

        ' For a multi-word underlined selection the start moves one character right, so the scans
        ' start inside the phrase. For "a big cat" with "big cat" selected, the result is "big".
        If Me.artf.SelectionFont.Style = (Me.artf.SelectionFont.Style Or FontStyle.Underline) AndAlso Not bSpinSelected Then
            Dim tmpSplitSelected As String = Me.artf.SelectedText
            If tmpSplitSelected.Split(" ").Length > 1 Then
                bUnderlined = True
                If Me.artf.SelectionStart < s.Length Then
                    Me.artf.SelectionStart = Me.artf.SelectionStart + 1
                End If
            End If
        End If

        ' At position 0 nothing moves, and only the trimming below applies to the current
        ' selection.
        If Me.artf.SelectionStart > 0 Then

            ' Stepping back over a quote before the word keeps the result from being empty. In say
            ' "cat" with cat selected, the result is "say". Without this step, the quote at 4
            ' would become iEnd and the selection would be start 4, length 0.
            If s.Substring(Me.artf.SelectionStart - 1, 1) = """" Then
                Me.artf.SelectionStart = Me.artf.SelectionStart - 1

            End If

            ' Look forward
            For i = Me.artf.SelectionStart - 1 To s.Length - 1

                If s.Substring(i, 1) = "{" And Not bInSpin Then
                    bInSpin = True

                ElseIf s.Substring(i, 1) = "}" And bInSpin Then
                    bInSpin = False
                End If


                If al.Contains(s.Substring(i, 1)) And Not bInSpin Then
                    iEnd = i
                    Exit For
                End If
            Next

            ' If no delimiter is found ahead, the character just before the original caret serves
            ' as the word end.
            If iEnd = 0 Then iEnd = Me.artf.SelectionStart - 1

            ' This scan walks left from the character before the caret, using brace depth to skip
            ' spins. The first delimiter left of iEnd and outside a spin bounds the word. In "a
            ' big cat" with "cat" at 6, iEnd is 5, the delimiter found is at 1, and the result is
            ' start 2, length 5-1-1=3, which is "big".
            For i = Me.artf.SelectionStart - 1 To 0 Step -1

                If s.Substring(i, 1) = "}" Then
                    If Not bInSpin Then
                        bInSpin = True
                        iSpinCount = 1
                    Else
                        iSpinCount += 1

                    End If
                ElseIf s.Substring(i, 1) = "{" Then
                    iSpinCount -= 1
                    If iSpinCount = 0 Then
                        bInSpin = False
                    End If

                End If

                If al.Contains(s.Substring(i, 1)) And i < iEnd And Not bInSpin Then
                    Me.artf.SelectionStart = i + 1
                    Me.artf.SelectionLength = iEnd - 1 - i

                    ' If the character before an underlined word is also underlined, the scan
                    ' continues left so the whole underlined run is selected.
                    If Me.artf.SelectionFont.Style <> (Me.artf.SelectionFont.Style Or FontStyle.Underline) Then
                        Exit For
                    Else
                        start1 = Me.artf.SelectionStart
                        length1 = Me.artf.SelectionLength

                        If start1 > 0 Then

                            Me.artf.SelectionStart = start1 - 1
                            Me.artf.SelectionLength = 1

                            If Me.artf.SelectionFont.Style = (Me.artf.SelectionFont.Style Or FontStyle.Underline) Then
                                Me.artf.SelectionStart = start1
                                Me.artf.SelectionLength = 0
                                Continue For
                            Else
                                Me.artf.SelectionStart = start1
                                Me.artf.SelectionLength = length1
                                Exit For
                            End If
                        Else
                            Me.artf.SelectionStart = start1
                            Me.artf.SelectionLength = length1
                            Exit For
                        End If
                    End If

                ElseIf s.Substring(i, 1) = "}" And Not bInSpin And al.Contains("}") Then
                    bInSpin = True

                End If
            Next

            ' The loop ran out with no delimiter before the word. The selection then runs from the
            ' start of the text up to iEnd, leaving out iEnd when it is a delimiter.
            If i = -1 Then
                Me.artf.SelectionStart = 0
                Me.artf.SelectionLength = iEnd - i - If(al.Contains(s.Substring(iEnd, 1)), 1, 0)
            End If

        End If

        ' Trailing line feeds are removed one per check, so at most two are dropped.
        If Me.artf.SelectionLength > 0 AndAlso Me.artf.SelectedText.Substring(Me.artf.SelectedText.Length - 1, 1) = Chr(10) Then

            Me.artf.SelectionLength = Me.artf.SelectionLength - 1
        End If

        If Me.artf.SelectionLength > 0 AndAlso Me.artf.SelectedText.Substring(Me.artf.SelectedText.Length - 1, 1) = Chr(10) Then

            Me.artf.SelectionLength = Me.artf.SelectionLength - 1
        End If

        If Me.artf.SelectionLength > 0 AndAlso Me.artf.SelectedText.EndsWith(" ") Then
            For i = Me.artf.SelectedText.Length - 1 To 0 Step -1
                If Me.artf.SelectedText.Substring(i, 1) <> " " Then
                    Me.artf.SelectionLength = i + 1
                    Exit For
                End If
            Next
        End If

        If Me.artf.SelectionLength > 0 AndAlso Me.artf.SelectedText.EndsWith(ControlChars.Quote) Then
            For i = Me.artf.SelectedText.Length - 1 To 0 Step -1
                If Me.artf.SelectedText.Substring(i, 1) <> ControlChars.Quote Then
                    Me.artf.SelectionLength = i + 1
                    Exit For
                End If
            Next
        End If

        If Me.artf.SelectionLength > 0 AndAlso Me.artf.SelectedText.StartsWith(" ") Then
            For i = 0 To Me.artf.SelectedText.Length - 1
                If Me.artf.SelectedText.Substring(i, 1) <> " " Then
                    iEnd = Me.artf.SelectionLength
                    Me.artf.SelectionStart = Me.artf.SelectionStart + i
                    Me.artf.SelectionLength = iEnd - i
                    Exit For
                End If
            Next
        End If

        If Me.artf.SelectionLength > 0 AndAlso Me.artf.SelectedText.StartsWith(ControlChars.Quote) Then

            For i = 0 To Me.artf.SelectedText.Length - 1
                If Me.artf.SelectedText.Substring(i, 1) <> ControlChars.Quote Then
                    iEnd = Me.artf.SelectionLength
                    Me.artf.SelectionStart = Me.artf.SelectionStart + i
                    Me.artf.SelectionLength = iEnd - i
                    Exit For
                End If
            Next
        End If


        ' A blank selection repeats the move when a space exists at or after the caret.
        ' m_ignoreChanges is then still raised, so only the outer call resets it.
        If Me.artf.SelectionStart > 0 AndAlso Me.artf.SelectedText.Trim.Length = 0 And s.IndexOf(" ", Me.artf.SelectionStart) > -1 Then
            MoveToPreviousWord()
        End If

        Me.artf.Focus()

        If artf.SelectedText.ToString.Length > 0 Then GlobalCode.ShowSynonyms(Me)
        GlobalCode.ShowCurrentSentence(Me)

        If Not oldIgnoreChanges Then
            m_ignoreChanges = False
        End If

    End Sub

#End Region


End Class
