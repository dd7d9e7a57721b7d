' Edits spin syntax around the selection of the rich text box artf. It can wrap the selected
' paragraphs in one spin, pass each selection change to whichever spin tool tab MainForm is
' showing, and copy a selected spin onto every matching word in the document. ReplaceAllSpins does
' that last job through ReplaceAllFast, which rebuilds the whole text as a new string from a table
' of phrase-to-spin entries. InSpin, CurrentSpin, CurrentWord and CurrentPhrase find what lies
' around the caret or mouse pointer by scanning outward for braces, bars, punctuation or underline
' formatting. The shared flag m_ignoreChanges gates DoSelection and ClearSelection, and
' ReplaceAllSpins holds it True while it rewrites the text.
Imports System.Text

Partial Public Class SpinDocument
    Inherits UserControl

    ''' <summary>
    ''' Joins each non-blank line of the selection as one alternative of a single spin and inserts
    ''' the result in place of the selection through AddCodedTextFast. With an empty selection
    ''' nothing happens, and Cancel on the prompt leaves the text unchanged.
    ''' </summary>
    Friend Sub SpinSelectedParagraphsTogether()
        Dim txt As String = artf.SelectedText
        Dim rep As String = ""
        Dim strParas As String()
        Dim selStart As Integer = artf.SelectionStart
        If txt.Length > 0 Then
            Dim Result As DialogResult = MessageBox.Show("Would you like to include a blank paragraph in the spin?", "Spin Paragraphs", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If Result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            ' The text is split on vbLf only, so in CRLF text each piece keeps its trailing CR.
            ' Pieces that are blank or only whitespace are skipped by the Trim check below.
            strParas = txt.Split(vbLf)
            rep = "{"
            Dim strPara As String
            For Each strPara In strParas
                If strPara.Trim.Length > 0 Then
                    rep &= strPara
                    ' Answering Yes puts two line breaks after every alternative and keeps the
                    ' final bar.
                    If Result = Windows.Forms.DialogResult.Yes Then
                        rep &= vbCrLf
                        rep &= vbCrLf
                    End If
                    rep &= "|"
                End If
            Next
            ' Only the No answer removes the trailing bar. With Yes the spin ends in "|}", so its
            ' last alternative is empty, and that empty alternative is the blank paragraph.
            If Result = Windows.Forms.DialogResult.No AndAlso rep.EndsWith("|") Then
                rep = rep.Substring(0, rep.Length - 1)
            End If
            rep &= "}"
            ' A selection that ends with a line break leaves an empty last piece, so vbLf is added
            ' back after the spin. With No, "A" vbLf "B" vbLf becomes "{A|B}" vbLf, keeping the
            ' following text on its own line.
            If strParas(strParas.Length - 1).Trim.Length = 0 Then
                rep &= vbLf
            End If
            AddCodedTextFast(rep, True, False, True)
        End If
    End Sub
    ''' <summary>
    ''' Runs only for a non-empty selection while m_ignoreChanges is False. It chooses the loader by
    ''' the Name of MainForm's selected spin tool tab, and any other tab name does nothing.
    ''' </summary>
    Private Sub DoSelection()
        If artf.SelectionLength > 0 AndAlso m_ignoreChanges = False Then 'Valid Selection

            Select Case MainForm.tabSpinTools.SelectedTab.Name

                Case "tabSpinToolsWordPhrase"
                    DoWordPhraseSelection()

                Case "tabSpinToolsSentence"
                    DoSentenceSelection()

                Case "tabSpinToolsParagraph"
                    DoParagraphSelection()

                Case "tabSpinToolsEasySpin"
                    DoEasySpinSelection()

                Case "tabSpinToolsNestedSpin"
                    DoNestedSpinSelection()
            End Select

        End If

    End Sub
    Private Sub DoWordPhraseSelection()
        ShowSynonyms(Me)
    End Sub
    Private Sub DoSentenceSelection()
        ShowSentences(Me)
    End Sub
    Private Sub DoParagraphSelection()
        ShowParagraphs(Me)
    End Sub
    Private Sub DoEasySpinSelection()

        MainForm.spinToolsEasySpin.LoadEasySpin(artf.SelectedText, 0, Nothing)
    End Sub
    Private Sub DoNestedSpinSelection()
        If artf.SelectedText.Length > 0 Then
            MainForm.spinToolsNestedSpin.LoadText(artf.SelectedText)
        Else
            MainForm.spinToolsNestedSpin.ClearItems()
        End If

    End Sub
    ''' <summary>
    ''' Clears only the panel of the tab currently shown, using the same tab names as DoSelection.
    ''' </summary>
    Private Sub ClearSelection()
        ''ONLY CLEAR IF IT WILL SEE THE SELECTION CHANGE WHICH IT DOES NOT IF USING THere is a problem when clicking too fast
        ''with selection changed event and m_changingSelection
        If Not m_ignoreChanges Then
            Select Case MainForm.tabSpinTools.SelectedTab.Name
                Case "tabSpinToolsWordPhrase"
                    MainForm.lstSyns.Items.Clear()
                Case "tabSpinToolsSentence"
                    MainForm.lstSentences.Items.Clear()
                Case "tabSpinToolsParagraph"
                    MainForm.lstParagraphs.Items.Clear()
                Case "tabSpinToolsEasySpin"
                    MainForm.spinToolsEasySpin.LoadEasySpin("", 0, Nothing)
                Case "tabSpinToolsNestedSpin"
                    MainForm.spinToolsNestedSpin.LoadText("")

            End Select

        End If


    End Sub
    ''' <summary>
    ''' Spreads the selected spin to every other matching occurrence of its first alternative and
    ''' then reselects the original spin. The selection is trimmed first, so surrounding spaces do
    ''' not defeat the brace test.
    ''' </summary>
    Friend Sub ReplaceAllSpins()
        Dim sel As String = artf.SelectedText.Trim
        Dim selStart As Integer = artf.SelectionStart
        Dim selLen As Integer = artf.SelectionLength
        Dim txt As String = artf.Text
        Dim arr As String()
        Dim favs As New Collections.Hashtable
        m_ignoreChanges = False 'so if they clear and come back on the spin it keeps the original selection
        Me.SaveUndo(False)
        ' m_ignoreChanges stays True from here until the end of the method, so the many selection
        ' changes made while rewriting do not run DoSelection or ClearSelection.
        m_ignoreChanges = True 'after we save the undo we don't want to clear selection as we might 
        If sel.StartsWith("{") And sel.EndsWith("}") Then
            artf.StopRepaint()
            ' The original spin is temporarily wrapped in ChrW(5) and ChrW(6) instead of braces.
            ' Those two characters are not in ReplaceAllFast's delimiter list, so the first
            ' alternative directly after ChrW(5) fails the preceding-character test and is not
            ' replaced again. The markers also let the spin be found after the text changes
            ' length.
            artf.SelectedText = ChrW(5) & sel.Substring(1, sel.Length - 2) & ChrW(6)
            txt = artf.Text
            artf.Select(selStart, selLen)
            arr = sel.Substring(1, sel.Length - 2).Split("|")
            ' The key is the first alternative and the value is the whole spin with its braces.
            ' That is why ReplaceAllFast is called with nobrackets True, so no second pair of
            ' braces is added.
            favs.Add(arr(0), sel)

            ' replaceInSpin True lets matches inside existing spins at nesting level 2 or deeper
            ' be replaced too.
            txt = ReplaceAllFast(favs, txt, True, "All", "All", True)
            AddCodedTextFast(txt, False, False, False)

            ' selLen here holds the index of the end marker, not a length. With the markers at 10
            ' and 15, the selection becomes Select(10, 6), which covers both markers.
            selStart = txt.IndexOf(ChrW(5))
            selLen = txt.IndexOf(ChrW(6))
            artf.Select(selStart, selLen - selStart + 1)
            ' Puts the braces back in place of the markers.
            AddCodedTextFast(artf.SelectedText.Replace(ChrW(5), "{").Replace(ChrW(6), "}"), True, False, True)
            artf.Select(selStart, selLen - selStart + 1)
            artf.StartRepaint()
        Else
            ' In this branch sel is not wrapped in braces, so ReplaceAll's own bracket check fails
            ' and it only calls UnhighlightBrackets before the selection is restored.
            ReplaceAll(sel)
            artf.Select(selStart, selLen)
        End If
        m_ignoreChanges = False
        artf.Focus()
        MainForm.ActiveControl = artf
    End Sub
    ''' <summary>
    ''' Edits the control in place. Each whole-word, case-insensitive occurrence of the spin's first
    ''' alternative that lies outside a top-level spin is replaced by the full spin and colored with
    ''' g_lvlColors(1).
    ''' </summary>
    Private Sub ReplaceAll(ByVal s As String)
        Dim findCount As Integer = 0
        Dim x As Integer, y As Integer
        Dim currStart As Integer
        Dim insideSpin As Boolean = False
        Dim inQuote As Boolean = False
        Dim txt As String
        Dim s1 As String()
        txt = s
        Dim rep As String = ""
        Dim selStart As Integer = 0
        Dim word As String
        Dim chars As New ArrayList
        Dim inChars As Boolean = False
        chars.Add(" ")
        chars.Add(vbCrLf)
        chars.Add(vbCr)
        chars.Add(vbLf)
        chars.Add(".")
        chars.Add("!")
        chars.Add("?")
        chars.Add(",")
        chars.Add(":")
        chars.Add(";")
        chars.Add("|")
        chars.Add("(")
        chars.Add(")")
        chars.Add("""")
        UnhighlightBrackets()
        ' For "{happy|glad}", s becomes "happy|glad", s1 becomes ("happy","glad") and txt becomes
        ' "Happy|Glad", the form used when the match starts with a capital letter.
        If s.Substring(0, 1) = "{" And s.Substring(s.Length - 1, 1) = "}" Then 'only replace those that are bracketed
            s = s.Substring(1, s.Length - 2)
            s1 = s.Split("|")

            txt = ""
            For Each word In s1
                txt &= word.Substring(0, 1).ToUpper & word.Substring(1) & "|"
            Next
            txt = txt.Substring(0, txt.Length - 1)


            ' VB evaluates a For loop's upper bound only once, but every replacement makes
            ' artf.Text longer. This outer loop therefore rescans from position 0 until x has
            ' passed the current end. Occurrences already wrapped lie inside braces and are
            ' skipped.
            While Not inChars
                If artf.Text.ToLower.IndexOf(s1(0).ToLower) > -1 Then
                    For x = 0 To artf.Text.Length - s1(0).Length
                        ' Brace tracking is a single on/off flag, so text between a "{" and the
                        ' next "}" is never matched.
                        If artf.Text.Substring(x, 1) = "{" And Not insideSpin Then
                            insideSpin = True
                        ElseIf artf.Text.Substring(x, 1) = "}" And insideSpin Then
                            insideSpin = False
                        Else
                            If Not insideSpin Then
                                If artf.Text.Substring(x, s1(0).Length).ToLower = s1(0).ToLower Then
                                    Dim preChar As Boolean = If(x = 0 OrElse chars.Contains(artf.Text.Substring(x - 1, 1)), True, False)
                                    ' A match counts only if the following character is a
                                    ' delimiter, or if x is the last index. A multi-character
                                    ' match that ends exactly at the end of the text fails here,
                                    ' and the step after the loop handles that case.
                                    Dim postChar As Boolean = If(x <> artf.Text.Length - 1 AndAlso Not (artf.Text.Length > x + s1(0).Length AndAlso chars.Contains(artf.Text.Substring(x + s1(0).Length, 1))), False, True)
                                    If preChar And postChar Then
                                        ' The character must be unchanged by ToUpper and must have
                                        ' a different lower-case form, so digits and punctuation
                                        ' do not count as capitals.
                                        If artf.Text.Substring(x, 1) = artf.Text.Substring(x, 1).ToUpper And Not artf.Text.Substring(x, 1).ToLower = artf.Text.Substring(x, 1).ToUpper Then
                                            inQuote = True
                                        Else
                                            inQuote = False
                                        End If
                                        artf.SelectionStart = x
                                        artf.SelectionLength = s1(0).Length
                                        artf.SelectionColor = g_lvlColors(1)
                                        If inQuote Then
                                            artf.SelectedText = "{" & txt & "}"
                                        Else
                                            artf.SelectedText = "{" & s.ToLower & "}"
                                        End If
                                        ' The inserted "{...}" is s.Length + 2 characters long.
                                        ' Adding s.Length + 1 here, plus the For step, moves x
                                        ' just past the closing brace.
                                        x += s.Length + 1
                                        findCount += 1
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
                y = artf.Text.Length - s1(0).Length
                If x > y Then
                    inChars = True
                End If
            End While
            ' Handles a match at the very end of the text, which the loop above cannot take. This
            ' step tests only that the text ends with the first alternative.
            If artf.Text.Substring(artf.Text.Length - s1(0).Length, s1(0).Length).ToLower = s1(0).ToLower Then 'do last token
                x = artf.Text.Length - s1(0).Length
                If artf.Text.Substring(x, 1) = artf.Text.Substring(x, 1).ToUpper And Not artf.Text.Substring(x, 1).ToLower = artf.Text.Substring(x, 1).ToUpper Then
                    inQuote = True
                Else
                    inQuote = False
                End If
                artf.SelectionStart = x
                artf.SelectionLength = s1(0).Length
                artf.SelectionColor = g_lvlColors(1)
                If inQuote Then
                    artf.SelectedText = "{" & txt & "}"
                Else
                    artf.SelectedText = "{" & s.ToLower & "}"
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns a rebuilt copy of txt and does not edit the control. At each position outside a spin
    ''' it finds a key of favs that stands as a whole word and appends that key's value in place of
    ''' the matched text. Markup in g_lvlChars and "&lt;...&gt;" tags is copied unchanged.
    ''' </summary>
    Friend Function ReplaceAllFast(ByRef favs As Hashtable, ByRef txt As String, Optional ByVal nobrackets As Boolean = False, Optional ByVal startLevel As String = "All", Optional ByVal endLevel As String = "All", Optional ByVal replaceInSpin As Boolean = False) As String
        Dim done As Boolean = False
        Dim word As String
        Dim s1 As String()
        Dim findCount As Integer = 0
        Dim insideSpin As Boolean = False
        Dim newTxt As String = ""
        Dim chars As New ArrayList
        Dim inSpinQuotes As Boolean = False
        Dim selStart As Integer
        Dim selLen As Integer
        Dim inChars As Boolean = False
        Dim preChar As Boolean
        Dim postChar As Boolean
        Dim repIndex As Integer
        Dim currLevel As Integer = 0
        Dim inSpinLevel As Boolean = False
        Dim repWith As String
        Dim all As New ArrayList
        Dim inQuote As Boolean = False
        Dim strSpin As New StringBuilder
        selStart = artf.SelectionStart
        selLen = artf.SelectionLength
        Dim sortedKeys(favs.Keys.Count - 1) As String
        Dim ctr As Integer = 0
        For Each s As String In favs.Keys
            sortedKeys(ctr) = s
            ctr += 1
        Next
        ' The keys are sorted with StringLenComparer and then reversed. At each position the first
        ' key in that order that matches is the one used.
        Array.Sort(sortedKeys, New StringLenComparer)
        Array.Reverse(sortedKeys)
        chars.Add(" ")
        chars.Add(vbCrLf)
        chars.Add(vbCr)
        chars.Add(vbLf)
        chars.Add(".")
        chars.Add("!")
        chars.Add("?")
        chars.Add(",")
        chars.Add(":")
        chars.Add(";")
        chars.Add("|")
        chars.Add("""")
        chars.Add("(")
        chars.Add(")")
        ' Unlike ReplaceAll, braces count as word boundaries here.
        chars.Add("{")
        chars.Add("}")
        UnhighlightBrackets()

        System.Windows.Forms.Application.DoEvents()
        Dim endAt As Integer
        Dim fav As String
        For i As Integer = 0 To txt.Length - 1
            ' When replaceInSpin is False and both levels are "All", the text between
            ' g_lvlChars(1) and g_lvlChars(2) is copied without any replacements.
            If txt.Length > i AndAlso Not replaceInSpin AndAlso startLevel = "All" AndAlso endLevel = "All" AndAlso txt.Substring(i, 1) = g_lvlChars(1) AndAlso Not insideSpin Then
                insideSpin = True
                strSpin.Append(g_lvlChars(1))
            ElseIf txt.Length > i AndAlso Not replaceInSpin AndAlso startLevel = "All" AndAlso endLevel = "All" AndAlso txt.Substring(i, 1) = g_lvlChars(2) AndAlso insideSpin Then
                insideSpin = False
                strSpin.Append(g_lvlChars(2))
            Else
                ' Otherwise these two characters only track the nesting depth in currLevel, which
                ' the level filter below reads.
                If txt.Length > i AndAlso txt.Substring(i, 1) = g_lvlChars(1) Then
                    currLevel += 1
                    strSpin.Append(g_lvlChars(1))
                ElseIf txt.Length > i AndAlso txt.Substring(i, 1) = g_lvlChars(2) Then
                    currLevel -= 1
                    strSpin.Append(g_lvlChars(2))
                ElseIf txt.Length > i AndAlso txt.Substring(i, 1) = "<" AndAlso txt.IndexOf(">", i) > -1 Then
                    i += 1
                    endAt = txt.IndexOf(">", i)
                    strSpin.Append("<" & txt.Substring(i, endAt - i) & ">")
                    i = endAt
                ElseIf txt.Substring(i, 1) = g_lvlChars(3) Then
                    insideSpin = True
                    strSpin.Append(g_lvlChars(3))
                ElseIf txt.Substring(i, 1) = g_lvlChars(4) Then
                    insideSpin = False
                    strSpin.Append(g_lvlChars(4))
                ElseIf txt.Substring(i, 1) = g_lvlChars(5) Then
                    insideSpin = True
                    strSpin.Append(g_lvlChars(5))
                ElseIf txt.Substring(i, 1) = g_lvlChars(6) Then
                    insideSpin = False
                    strSpin.Append(g_lvlChars(6))
                ElseIf Not insideSpin Then
                    Dim matchStr As Boolean = False
                    For Each fav In sortedKeys
                        ' A key matches when the text at i equals it, ignoring case, and it is
                        ' followed by a delimiter or the end of the text. Keys that are empty or
                        ' all whitespace are ignored.
                        If fav.Trim.Length > 0 AndAlso txt.Length >= i + fav.Length AndAlso txt.Substring(i, fav.Length).ToLower = fav.ToLower Then

                            If txt.Length > i + fav.Length AndAlso chars.Contains(txt.Substring(i + fav.Length, 1)) OrElse txt.Length = i + fav.Length Then
                                matchStr = True
                                Exit For
                            End If
                        End If
                    Next
                    ' A key that is itself a delimiter, such as ",", is never replaced.
                    If matchStr AndAlso chars.Contains(fav) Then
                        matchStr = False
                    End If
                    If matchStr Then
                        repWith = favs(fav)

                        Dim newFav As String
                        ' Builds the capitalized form of the value. "happy|glad" becomes
                        ' "Happy|Glad", and empty alternatives are dropped. A leading
                        ' g_lvlChars(1) or g_lvlChars(3) is kept, and the letter after it is
                        ' capitalized.
                        s1 = repWith.Split("|")
                        newFav = ""
                        For Each word In s1
                            If word.Length > 0 Then
                                If word.StartsWith(g_lvlChars(1)) Then
                                    newFav &= g_lvlChars(1) & word.Substring(1, 1).ToUpper & word.Substring(2) & "|"
                                ElseIf word.StartsWith(g_lvlChars(3)) Then
                                    newFav &= g_lvlChars(3) & word.Substring(1, 1).ToUpper & word.Substring(2) & "|"
                                Else
                                    newFav &= word.Substring(0, 1).ToUpper & word.Substring(1) & "|"
                                End If
                            End If
                        Next
                        newFav = newFav.Substring(0, newFav.Length - 1)
                        inChars = False
                        ' Level strings other than "All" are read with CInt. With startLevel "2"
                        ' and endLevel "All", only matches where currLevel >= 2 are replaced. With
                        ' both set to "All", matches need replaceInSpin or currLevel < 2.
                        If startLevel <> "All" Or endLevel <> "All" Then
                            If startLevel = "All" AndAlso endLevel <> "All" AndAlso currLevel <= CInt(endLevel) Then
                                inChars = True
                            ElseIf endLevel = "All" AndAlso startLevel <> "All" AndAlso currLevel >= CInt(startLevel) Then
                                inChars = True
                            ElseIf startLevel <> "All" AndAlso endLevel <> "All" AndAlso currLevel >= CInt(startLevel) AndAlso currLevel <= CInt(endLevel) Then
                                inChars = True
                            End If
                        Else
                            If replaceInSpin = True Or currLevel < 2 Then ''replaceInSpin false when doing large spin replace
                                inChars = True
                            End If
                        End If
                        If inChars Then
                            preChar = If(i = 0 OrElse chars.Contains(txt.Substring(i - 1, 1)), True, False)
                            ' Unlike ReplaceAll, this test also accepts a match that ends exactly
                            ' at the end of the text.
                            postChar = If(i <> txt.Length - 1 AndAlso (txt.Length > i + fav.Length AndAlso Not chars.Contains(txt.Substring(i + fav.Length, 1))), False, True)
                            If preChar And postChar Then
                                If txt.Substring(i, 1) = txt.Substring(i, 1).ToUpper And Not txt.Substring(i, 1).ToLower = txt.Substring(i, 1).ToUpper Then
                                    inQuote = True
                                Else
                                    inQuote = False
                                End If
                                ' nobrackets True is for values that already carry their own
                                ' braces.
                                If nobrackets Then
                                    If inQuote Then
                                        strSpin.Append(newFav)
                                    Else
                                        strSpin.Append(repWith.ToLower)
                                    End If
                                Else
                                    If inQuote Then
                                        strSpin.Append("{" & newFav & "}")
                                    Else
                                        strSpin.Append("{" & repWith.ToLower & "}")
                                    End If
                                End If

                                ' Moves i to the last matched character, so the For step resumes
                                ' right after the match.
                                i += fav.Length - 1
                                findCount += 1
                            Else
                                strSpin.Append(txt.Substring(i, 1))

                            End If
                        Else
                            strSpin.Append(txt.Substring(i, 1))

                        End If
                    Else
                        strSpin.Append(txt.Substring(i, 1))

                    End If
                Else
                    strSpin.Append(txt.Substring(i, 1))

                End If
            End If
        Next
        Return strSpin.ToString
    End Function

  
    ''' <summary>
    ''' True when the nearest bar or brace before the caret is "|" or "{" and the nearest one after
    ''' it is "|" or "}". In "{a|b}" with the caret at 1, the search back finds "{" at 0 and the
    ''' search forward from 2 finds "|", so the result is True. The character at the caret is
    ''' checked only by the backward scan.
    ''' </summary>
    Private Function InSpin(ByRef rtf As RichTextBoxScroll) As Boolean
        Dim curr As Integer = rtf.SelectionStart
        Dim InQuote As Boolean
        Dim spinAfter As Boolean
        Dim Txt As String = rtf.Text
        For i As Integer = Math.Min(curr, Txt.Length - 1) To 0 Step -1
            If Txt.Substring(i, 1) = "|" Or Txt.Substring(i, 1) = "{" Then
                InQuote = True
                Exit For
            ElseIf Txt.Substring(i, 1) = "}" Then
                InQuote = False
                Exit For

            End If
        Next
        For i As Integer = curr + 1 To Txt.Length - 1
            If Txt.Substring(i, 1) = "|" Or Txt.Substring(i, 1) = "}" Then
                spinAfter = True
                Exit For
            ElseIf Txt.Substring(i, 1) = "{" Then
                spinAfter = False
                Exit For

            End If
        Next
        If InQuote And spinAfter Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the innermost enclosing brace-delimited spin, trimmed, and passes its exclusive end
    ''' index, or -1, through spinEndsAt. For "x {a|{b|c}} y" with the caret at 4, the start is 2
    ''' and the nested pair raises and lowers depth, so the end is 10 and "{a|{b|c}}" is returned.
    ''' If no closing brace is found, the result is Nothing. Empty text also returns Nothing.
    ''' </summary>
    Private Function CurrentSpin(Optional ByRef spinEndsAt As Integer = 0) As String
        Dim chars As New ArrayList
        Dim curr As Integer
        Dim word As String
        Dim spinStart As Integer
        Dim depth As Integer = 0
        Dim txt As String = artf.Text
        Dim endsAt As Integer

        If txt.Length = 0 Then
            Exit Function
        End If
        curr = artf.SelectionStart

        For i As Integer = Math.Min(curr, txt.Length - 1) To 0 Step -1

            word = txt.Substring(i, 1)
            If word = "{" AndAlso depth = 0 Then
                spinStart = i
                Exit For
            ElseIf word = "{" Then
                depth -= 1
            ElseIf word = "}" Then
                depth += 1
            End If
        Next
        endsAt = -1
        ' depth is not reset between the two scans, so any value left from the backward scan
        ' carries into this one.
        For i As Integer = curr + 1 To txt.Length - 1


            word = txt.Substring(i, 1)


            If word = "}" AndAlso depth = 0 Then
                endsAt = i
                Exit For
            ElseIf word = "}" Then
                depth -= 1
            ElseIf word = "{" Then
                depth += 1
            End If
        Next
        ' Turns the index of "}" into an exclusive end, so the closing brace is included in the
        ' substring.
        If endsAt > -1 Then
            endsAt += 1
        End If
        spinEndsAt = endsAt
        If endsAt - spinStart > 0 Then
            Return txt.Substring(spinStart, endsAt - spinStart).Trim
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Returns the word around the caret or the mouse pointer, bounded by the delimiter characters,
    ''' and can also select it. In "hi there" with the caret at 5, the start is the space at 2 plus
    ''' 1 and the end is the text length 8, so the result is "there". With the caret on a delimiter,
    ''' the end is before the start and the result is Nothing.
    ''' </summary>
    Private Function CurrentWord(Optional ByVal selectText As Boolean = False, Optional ByVal useSelectionStart As Boolean = False) As String
        Dim chars As New ArrayList
        Dim curr As Integer
        Dim word As String
        Dim wordStart As Integer
        Dim wordEnd As Integer
        Dim txt As String = artf.Text
        If txt.Length = 0 Then
            Exit Function
        End If
        chars.Add(" ")
        chars.Add(vbCrLf)
        chars.Add(vbCr)
        chars.Add(vbLf)
        chars.Add(".")
        chars.Add("!")
        chars.Add("?")
        chars.Add(",")
        chars.Add(":")
        chars.Add(";")
        chars.Add("|")
        chars.Add("(")
        chars.Add(")")
        chars.Add("""")
        chars.Add("{")
        chars.Add("}")
        chars.Add("|")
        If useSelectionStart Then
            curr = artf.SelectionStart
        Else
            ' Converts the screen cursor position to client coordinates and then to a character
            ' index.
            curr = artf.GetCharIndexFromPosition(artf.PointToClient(Cursor.Position))
        End If

        For i As Integer = Math.Min(curr, txt.Length - 1) To 0 Step -1
            word = txt.Substring(i, 1)
            If chars.Contains(word) Then
                wordStart = i
                Exit For
            End If
        Next
        ' Steps past the delimiter found. A delimiter at index 0 stays in the substring, and Trim
        ' removes it only if it is whitespace.
        If wordStart > 0 Then
            wordStart += 1
        End If
        wordEnd = -1
        For i As Integer = curr To txt.Length - 1
            word = txt.Substring(i, 1)
            If chars.Contains(word) Then
                wordEnd = i
                Exit For
            End If
        Next
        If wordEnd = -1 Then
            wordEnd = txt.Length
        End If
        If wordEnd - wordStart > 0 Then
            If selectText Then
                artf.Select(wordStart, wordEnd - wordStart)
            End If
            Return txt.Substring(wordStart, wordEnd - wordStart).Trim
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Treats a run of underlined text as one phrase. If the character at the caret is not
    ''' underlined, it defers to CurrentWord.
    ''' </summary>
    Private Function CurrentPhrase(Optional ByVal selectText As Boolean = False, Optional ByVal useSelectionStart As Boolean = False) As String
        Dim chars As New ArrayList
        Dim curr As Integer
        Dim wordStart As Integer
        Dim txt As String = artf.Text
        If txt.Length = 0 Then
            Exit Function
        End If
        If useSelectionStart Then
            curr = artf.SelectionStart
        Else
            curr = artf.GetCharIndexFromPosition(artf.PointToClient(Cursor.Position))
        End If

        ' Formatting is read by moving SelectionStart to each index and checking SelectionFont.
        ' This moves the caret, so it is set back to curr afterwards.
        artf.SelectionStart = curr
        If (artf.SelectionFont.Style And System.Drawing.FontStyle.Underline) = 0 Then
            Return CurrentWord(selectText, useSelectionStart)
        End If
        For i As Integer = curr To 0 Step -1
            artf.SelectionStart = i

            If (artf.SelectionFont.Style And System.Drawing.FontStyle.Underline) = 0 Then
                wordStart = i
                Exit For
            End If
        Next
        Dim wordEnd As Integer = -1

        For i As Integer = curr To txt.Length - 1
            artf.SelectionStart = i
            If (artf.SelectionFont.Style And System.Drawing.FontStyle.Underline) = 0 Then
                wordEnd = i
                Exit For
            End If
        Next
        ' With no later non-underlined position, the end is the last index. Otherwise it is the
        ' position just before the first non-underlined index.
        If wordEnd = -1 Then
            wordEnd = txt.Length - 1
        Else
            wordEnd -= 1
        End If
        artf.SelectionStart = curr

        If selectText Then
            artf.Select(wordStart, wordEnd - wordStart)
        End If
        Return txt.Substring(wordStart, wordEnd - wordStart).Trim
    End Function
End Class
