' Colours and formats brace-delimited spin text in the artf rich text box. AddCodedTextFast is the
' main entry point. It checks brace balance with BracketsMatch and sends a bad brace to
' IdentifyMismatch. Otherwise it builds RTF in AddCodedText3 through rtfWorking, using the colour
' table from BuildRTFColorTable, and puts that RTF into artf, either as the whole text or over the
' selection. HighlightBrackets and UnhighlightBrackets swap the text and back colours of the
' braces around the caret and share m_lastBracketStart and m_lastBracketEnd, which are -1 when
' nothing is highlighted. LoadSpinGroupsThread fetches spin groups over HTTP and replaces
' m_spinGroups when it finishes.
Imports System.Data
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.Threading
Imports HtmlHelper
Imports System.Web.HttpUtility

Partial Public Class SpinDocument
    Inherits UserControl

    ''' <summary>
    ''' Marks the brace pair that encloses the caret by swapping each brace's text and back colours.
    ''' It does nothing with the caret at either end of the text. The previous m_ignoreChanges value
    ''' is saved and put back at every exit, so the method can nest inside a caller that already set
    ''' the flag.
    ''' </summary>
    Private Sub HighlightBrackets()
        Dim currentChar As String
        Dim startBracIdx As Integer
        Dim endBracIdx As Integer
        Dim existingStart As Integer = artf.SelectionStart
        Dim existingLength As Integer = artf.SelectionLength
        Dim level As Integer
        Dim existingRTB As String = artf.Text
        Dim existingScrollPos As Point = artf.RTBScrollPos
        Dim ignoreChanges As Boolean
        ignoreChanges = m_ignoreChanges
        If Not ignoreChanges Then m_ignoreChanges = True
        If existingStart = 0 Or existingStart = artf.Text.Length Then
            If Not ignoreChanges Then m_ignoreChanges = False
            Exit Sub
        End If
        artf.StopRepaint()
        'work backwards to find starting bracket
        startBracIdx = -1
        level = 1
        ' The counter starts at 1, so a complete inner group is skipped. For "{a{b}c}" with the
        ' caret at 5, the scan meets "}" at 4 (level 2), "{" at 2 (level 1) and "{" at 0 (level
        ' 0), so startBracIdx is 0. The forward scan then stops at 6.
        For idx As Integer = existingStart - 1 To 0 Step -1
            currentChar = existingRTB.Substring(idx, 1)
            If currentChar = "{" Then
                level -= 1
                If level = 0 Then
                    startBracIdx = idx
                    Exit For
                End If
            ElseIf currentChar = "}" Then
                level += 1
            End If
        Next
        'work forward to find closing bracket
        endBracIdx = -1
        level = 1
        For idx As Integer = existingStart To existingRTB.Length - 1
            currentChar = existingRTB.Substring(idx, 1)
            If currentChar = "}" Then
                level -= 1
                If level = 0 Then
                    endBracIdx = idx
                    Exit For
                End If
            ElseIf currentChar = "{" Then
                level += 1
            End If
        Next
        ' Old marks are cleared only when the pair has moved, so a caret move inside the same
        ' group leaves the highlight alone and does not repaint.
        If m_lastBracketStart <> -1 AndAlso m_lastBracketEnd <> -1 Then
            If (startBracIdx <> m_lastBracketStart) Or (endBracIdx <> m_lastBracketEnd) Then
                UnhighlightBrackets()
            End If
        End If
        If startBracIdx > -1 AndAlso endBracIdx > -1 Then
            If (startBracIdx <> m_lastBracketStart) Or (endBracIdx <> m_lastBracketEnd) Then
                artf.Select(startBracIdx, 1)

                Dim tmpColor As Color = artf.BackColor
                ' When the text colour already equals the back colour, swapping would change
                ' nothing visible, so both braces are left alone. The pair is still recorded as
                ' highlighted.
                If tmpColor.ToArgb <> artf.SelectionColor.ToArgb Then
                    artf.SelectionBackColor = artf.SelectionColor
                    artf.SelectionColor = artf.BackColor

                    artf.Select(endBracIdx, 1)
                    artf.SelectionBackColor = artf.SelectionColor
                    artf.SelectionColor = artf.BackColor
                End If

                m_lastBracketStart = startBracIdx
                m_lastBracketEnd = endBracIdx
            End If
        Else
            ' No enclosing pair exists (unbalanced, or at top level), so the stored indexes are
            ' reset and the next call compares against nothing.
            m_lastBracketStart = -1
            m_lastBracketEnd = -1
        End If

        ' Restores the user's selection and scroll position, which the brace selections above
        ' changed.
        artf.Select(existingStart, existingLength)
        artf.RTBScrollPos = existingScrollPos
        artf.StartRepaint()
        If Not ignoreChanges Then m_ignoreChanges = False
    End Sub

    ''' <summary>
    ''' Reverses HighlightBrackets. Each brace's back colour, which holds its former text colour,
    ''' becomes its text colour again, and its back colour returns to the box's.
    ''' </summary>
    Private Sub UnhighlightBrackets()
        Dim tmpColor As Color
        Dim oldStart As Integer = artf.SelectionStart

        Dim ignoreChanges As Boolean
        ignoreChanges = m_ignoreChanges
        If Not ignoreChanges Then m_ignoreChanges = True
        If m_lastBracketStart > -1 AndAlso m_lastBracketEnd > -1 Then
            artf.Select(m_lastBracketStart, 1)

            tmpColor = artf.SelectionBackColor
            artf.SelectionBackColor = artf.BackColor
            artf.SelectionColor = tmpColor

            artf.Select(m_lastBracketEnd, 1)
            tmpColor = artf.SelectionBackColor
            artf.SelectionBackColor = artf.BackColor
            artf.SelectionColor = tmpColor

            m_lastBracketStart = -1
            m_lastBracketEnd = -1
            ' The caret is collapsed to oldStart, so any selection length is lost. It then takes
            ' the colour SpinColor gives for that position, so new typing does not inherit a
            ' brace's restored colour.
            artf.Select(oldStart, 0)
            artf.SelectionColor = SpinColor(oldStart)
        End If
        If Not ignoreChanges Then m_ignoreChanges = False
    End Sub

    ''' <summary>
    ''' Codes txt and shows it in artf, either replacing everything or, with selectedText, replacing
    ''' the current selection. Empty or Nothing input clears the box only when selectedText is
    ''' False. The caller can pass stopRepaint False when it already suspended painting.
    ''' </summary>
    Public Sub AddCodedTextFast(ByVal txt As String, Optional ByVal selectedText As Boolean = False, Optional ByVal trimSpace As Boolean = False, Optional ByVal stopRepaint As Boolean = True)
        Dim existingScrollPos As Point = artf.RTBScrollPos
        If txt Is Nothing OrElse txt.Length = 0 Then
            If Not selectedText Then artf.Text = ""
            Exit Sub
        End If

        Dim bracMatch As Integer = BracketsMatch(txt)
        ' A result of 0 or more is the index of an unmatched brace. The plain text is then shown with
        ' that brace marked and nothing is coded.
        If bracMatch > -1 Then
            IdentifyMismatch(txt, bracMatch)
            Exit Sub
        Else
            m_mismatched = False
            If stopRepaint Then artf.StopRepaint()
            m_addingcodedtext = True
            ' Any highlight indexes point into text that is about to be replaced, so they are
            ' discarded rather than unhighlighted.
            Me.m_lastBracketStart = -1
            Me.m_lastBracketEnd = -1
            ' rtfWorking is brought to artf's font, family and size and regular style, so the RTF
            ' it writes back carries the editor's font.
            If Me.rtfWorking.Font.Name <> Me.artf.Font.Name OrElse Me.rtfWorking.Font.Size <> Me.artf.Font.Size OrElse Me.rtfWorking.Font.Style <> FontStyle.Regular Then
                Me.rtfWorking.Font = New Font(Me.artf.Font.FontFamily, Me.artf.Font.Size)
            End If
            Me.rtfWorking.Text = ""

            'mark protected terms
            txt = markProtectedTerms(txt)

            If Not g_settings("dont_identify_synonyms") AndAlso g_settings("language") = "English" Then
                txt = IdentifySynonymsLocal(txt)
            End If

            AddCodedText3(txt, trimSpace, selectedText)

            Dim insertIdx As Integer
            If selectedText Then
                insertIdx = Me.artf.SelectionStart
                ' The RTF coded by AddCodedText3 goes in as it is: it has no closing "\par", so the
                ' insert adds no paragraph break after the selection. (The RTF that rtfWorking writes
                ' back ends with one, which Mono reads as a line break.)
                artf.SelectedRtf = m_codedRtf
                artf.SelectionStart = insertIdx
                ' Selects exactly the inserted text, whose plain length equals rtfWorking's text
                ' after AddCodedText3 loaded the coded RTF into it.
                artf.SelectionLength = Me.rtfWorking.Text.Length
            Else
                artf.Rtf = m_codedRtf
                artf.RTBScrollPos = existingScrollPos
            End If

            If MainForm.chkSpinGroups.Checked Then LoadSpinGroups(True)

            SaveUndo(True)

            ' The flag brackets the whole insert-and-undo sequence. Stats and the unsaved mark are
            ' updated only after it is cleared.
            m_addingcodedtext = False
            If stopRepaint Then artf.StartRepaint()

            MarkAsUnsaved(False)
            UpdateSpinStats(False)
        End If
    End Sub

    ''' <summary>
    ''' With no arguments, it re-reads artf and finds the bad brace itself. Setting artf.Text drops
    ''' all colour coding, leaving only the offending brace drawn in mismatch_color, with its text
    ''' in the back colour.
    ''' </summary>
    Friend Sub IdentifyMismatch(Optional ByVal txt As String = Nothing, Optional ByVal i As Integer = -1)
        If txt Is Nothing Then
            txt = Me.artf.Text
            i = BracketsMatch(txt)
        End If

        UnhighlightBrackets()
        artf.Text = txt

        artf.Select(i, 1)
        artf.SelectionBackColor = CType(g_settings("mismatch_color"), Drawing.Color)
        artf.SelectionColor = Me.artf.BackColor

        artf.ScrollToCaret()

        ' m_mismatched records that artf holds uncoded text with a mismatch mark. AddCodedTextFast
        ' clears it after a successful coding.
        m_mismatched = True
        MessageBox.Show("The brackets in this spin document are mismatched.  The bracket that appears to be missing its match has been highlighted in red.  When you correct this problem the document will reformat itself automatically.", "Mismatched Brackets", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Maps a colour back to its index in g_lvlColors; a colour not in the list gives 0. When the
    ''' trimmed selection starts with "{" and ends with "}", the result is one lower, because a
    ''' braced selection takes the colour of the level inside it. A matching colour at index 2 then
    ''' gives 1, and at index 0 it gives -1.
    ''' </summary>
    Public Function GetColorLevel(ByVal clr As Color) As Integer
        Dim i As Integer
        Dim lvl As Integer = 0
        Dim isbracketted As Boolean = False
        Dim selTrimmed As String = artf.SelectedText.Trim
        If selTrimmed.Length > 0 Then
            If selTrimmed.Substring(0, 1) = "{" AndAlso selTrimmed.Substring(selTrimmed.Length - 1, 1) = "}" Then
                isbracketted = True
            End If
        End If

        For i = 0 To g_lvlColors.Count - 1
            If isbracketted = False AndAlso g_lvlColors(i).ToArgb = clr.ToArgb Then
                lvl = i
                Exit For
            ElseIf g_lvlColors(i).ToArgb = clr.ToArgb Then
                lvl = i - 1
                Exit For
            End If
        Next
        Return lvl
    End Function

    ''' <summary>
    ''' Turns marked-up text into RTF in one pass. Plain characters collect in tmpStr and are
    ''' written in italics whenever a brace, tag character, marker or line end is reached. Each
    ''' brace changes level and the colour index that follows it. The result is spliced into
    ''' rtfWorking's RTF and stored in m_codedRtf.
    ''' </summary>
    Private Sub AddCodedText3(ByVal txt As String, ByVal trimSpace As Boolean, ByVal selectedText As Boolean)
        Dim tmptxt As String
        Dim startidx As Integer
        Dim endidx As Integer
        Dim useFirstColor As Boolean
        Dim level As Integer
        Dim rtfText As String
        Dim codedTxt As New StringBuilder
        Dim i As Integer
        Dim strtxt As String
        Dim tmpStr As String = ""
        Dim endBrackets As New ArrayList

        useFirstColor = False
        If selectedText Then
            ' When coding a selection, the starting level is SpinLevel's value at the insertion
            ' point, so nested text keeps its outer level's colours.
            level = SpinLevel(Me.artf.SelectionStart)
        Else
            level = 0
        End If
        codedTxt.Append(BuildRTFColorTable)

        ' Colour index is level + 1, because table entry 0 is the first-term colour (see
        ' BuildRTFColorTable).
        codedTxt.Append("\cf" & level + 1)
        ' A leading digit would otherwise run into the number of the "\cf" control word just
        ' written, so a space is added as a delimiter.
        If IsNumeric(txt.Substring(0, 1)) Or (txt.Length > 1 AndAlso IsNumeric(txt.Substring(1, 1))) Then codedTxt.Append(" ")

        For i = 0 To txt.Length - 1
            strtxt = txt.Substring(i, 1)
            If strtxt = "\" Then
                If tmpStr.Length > 0 Then
                    codedTxt.Append("\i " & tmpStr & "\i0 ")
                    tmpStr = ""
                End If
                codedTxt.Append("\\")
            ElseIf strtxt = "{" Then
                If tmpStr.Length > 0 Then
                    codedTxt.Append("\i " & tmpStr & "\i0 ")
                    tmpStr = ""
                End If
                level += 1
                codedTxt.Append("\cf" & level + 1 & " ")

                codedTxt.Append("\{")
                ' With color_first_term on, text right after a top-level "{" is drawn in table
                ' entry 0. The first "|" switches back to the level colour. For "{a|b}" that gives
                ' "a" in the first-term colour and "|b" in the level-1 colour.
                If g_settings("color_first_term") AndAlso level = 1 Then
                    useFirstColor = True
                    codedTxt.Append("\cf0 ")
                End If
            ElseIf strtxt = "}" Then
                If tmpStr.Length > 0 Then
                    codedTxt.Append("\i " & tmpStr & "\i0 ")
                    tmpStr = ""
                End If
                level -= 1
                codedTxt.Append("\}")
                codedTxt.Append("\cf" & level + 1 & " ")
            ElseIf strtxt = Chr(1) Then
                ' Text between Chr(1) and Chr(2) is copied uncoloured by the italic run and
                ' underlined when it contains a space. The loop resumes at the Chr(2) position, so
                ' Next steps past it. A Chr(1) without a later Chr(2) makes IndexOf return -1 and
                ' Substring throw.
                i += 1
                If tmpStr.Length > 0 Then
                    codedTxt.Append("\i " & tmpStr & "\i0 ")
                    tmpStr = ""
                End If
                endidx = txt.IndexOf(Chr(2), i)
                tmptxt = txt.Substring(i, endidx - i)
                Dim isMultiWord As Integer = tmptxt.IndexOf(" ")
                If isMultiWord > -1 Then
                    codedTxt.Append("\ul ")
                End If
                codedTxt.Append(tmptxt)
                If isMultiWord > -1 Then
                    codedTxt.Append("\ulnone ")
                End If

                i = endidx
            ElseIf strtxt = Chr(3) Then
                ' Text between Chr(3) and Chr(4) is written in bold, with any Chr(1) and Chr(2)
                ' markers inside it removed first.
                i += 1
                If tmpStr.Length > 0 Then
                    codedTxt.Append("\i " & tmpStr & "\i0 ")
                    tmpStr = ""
                End If
                endidx = txt.IndexOf(Chr(4), i)
                tmptxt = txt.Substring(i, endidx - i)
                tmptxt = tmptxt.Replace(Chr(1), "").Replace(Chr(2), "")
                codedTxt.Append("\b " & tmptxt & "\b0 ")
                i = endidx
            ElseIf strtxt = ControlChars.Lf Then
                ' A line end always closes the italic run, even an empty one, and starts a new RTF
                ' paragraph.
                codedTxt.Append("\i " & tmpStr & "\i0\par" & ControlChars.Lf)
                tmpStr = ""

            ElseIf strtxt = "<" Then
                If tmpStr.Length > 0 Then
                    codedTxt.Append("\i " & tmpStr & "\i0 ")
                    tmpStr = ""
                End If
                ' Tag characters "<", "/" right after "<", and ">" use colour index 9, then return
                ' to the level colour. Index 9 is the tag_color entry only when g_lvlColors has
                ' eight entries.
                codedTxt.Append("\cf9 ")
                codedTxt.Append("<")
                codedTxt.Append("\cf" & level + 1 & " ")

            ElseIf strtxt = "/" AndAlso i > 0 AndAlso txt.Substring(i - 1, 1) = "<" Then
                codedTxt.Append("\cf9 ")
                codedTxt.Append("/")
                codedTxt.Append("\cf" & level + 1 & " ")

            ElseIf strtxt = ">" Then
                If tmpStr.Length > 0 Then
                    codedTxt.Append("\i " & tmpStr & "\i0 ")
                    tmpStr = ""
                End If
                codedTxt.Append("\cf9 ")
                codedTxt.Append(">")
                codedTxt.Append("\cf" & level + 1 & " ")

            ElseIf strtxt = "|" Then
                ' Inside a run, "|" ends the italics, so only text before the first "|" since the
                ' last flush is italic. "c|d|e" is written as "\i c\i0 |d\i0 |e\i0 ".
                If useFirstColor Then
                    tmpStr &= "\cf" & level + 1 & " "
                    useFirstColor = False
                Else
                    tmpStr &= "\i0 "
                End If
                tmpStr &= strtxt
            Else
                tmpStr &= strtxt
            End If
        Next
        ' With trimSpace, a final run made of one space is dropped rather than written.
        If trimSpace = False Or (trimSpace And tmpStr <> " ") Then
            codedTxt.Append("\i " & tmpStr & "\i0 ")
        End If
        ' Resets to the level-0 colour, so text typed after the inserted RTF does not inherit a
        ' nested colour.
        codedTxt.Append("\cf1 ")

        ' The emptied rtfWorking holds a single "\par" plus a line end in its RTF (CRLF on
        ' Windows, LF under Mono). Replacing it splices the colour table and coded text into a
        ' valid document.
        tmptxt = rtfWorking.Rtf.Replace(ControlChars.CrLf, ControlChars.Lf).Replace("\par" & ControlChars.Lf, codedTxt.ToString)
        ' Loading the spliced RTF into rtfWorking both checks that it parses and lets
        ' AddCodedTextFast read its plain text length afterwards.
        rtfWorking.Rtf = tmptxt
        m_codedRtf = tmptxt
    End Sub

    ''' <summary>
    ''' The RTF that AddCodedText3 last coded, as AddCodedTextFast puts it into the editor.
    ''' </summary>
    Private m_codedRtf As String

    ''' <summary>
    ''' Builds the RTF colour table in a fixed order: entry 0 is first_term_color, entries 1 to n
    ''' are g_lvlColors in order, and entry n+1 is tag_color. This matches the "\cf" level + 1
    ''' numbering in AddCodedText3.
    ''' </summary>
    Private Function BuildRTFColorTable() As String
        Dim pad As String = ""
        Dim tmpClr As Color
        Dim tmprtf As String = "{\colortbl "
        Dim i As Integer
        Dim firstTermClr As Color = CType(g_settings("first_term_color"), Color)
        tmprtf &= "\red" & firstTermClr.R.ToString & "\green" & firstTermClr.G.ToString & "\blue" & firstTermClr.B.ToString & ";"

        For i = 0 To g_lvlColors.Count - 1
            tmpClr = g_lvlColors(i)
            tmprtf &= "\red" & tmpClr.R.ToString & "\green" & tmpClr.G.ToString & "\blue" & tmpClr.B.ToString & ";"
        Next

        tmprtf &= "\red" & g_settings("tag_color").R.ToString & "\green" & g_settings("tag_color").G.ToString & "\blue" & g_settings("tag_color").B.ToString & ";"

        tmprtf &= "}"
        BuildRTFColorTable = tmprtf
    End Function

    ''' <summary>
    ''' Returns -1 when balanced, else the index of the first unmatched brace. An extra "}" stops at
    ''' once: "{a}}" gives 3. An unclosed group reports its outermost open brace: "a{b{c}" gives 1,
    ''' and "{a" gives 0.
    ''' </summary>
    Friend Function BracketsMatch(ByVal txt As String) As Integer
        Dim x As Integer
        Dim i As Integer
        Dim bracmatch As Integer = 0
        Dim firstmismatchIdx As Integer = 0
        Dim revStr As String = ""

        bracmatch = 0
        firstmismatchIdx = 0
        ' bracmatch counts open braces. firstmismatchIdx is reset only when the count is at zero,
        ' so it keeps the position of the outermost brace still open.
        For x = 0 To txt.Length - 1
            If txt.Substring(x, 1) = "{" Then
                If bracmatch = 0 Then
                    firstmismatchIdx = x
                End If
                bracmatch += 1
            ElseIf txt.Substring(x, 1) = "}" Then
                If bracmatch = 0 Then
                    firstmismatchIdx = x
                    bracmatch = -1
                    Exit For
                Else
                    bracmatch -= 1
                End If
            End If
        Next
        If bracmatch = 0 Then
            i = -1
        Else
            i = firstmismatchIdx
        End If
        BracketsMatch = i
    End Function

    ''' <summary>
    ''' Clamps the level into the list, so out-of-range levels reuse an end colour. With eight
    ''' colours, level 10 gives index 7 and level -1 gives index 0.
    ''' </summary>
    Private Function SpinColorLevel(ByVal lvl As Integer) As Color
        If lvl < 0 Then
            SpinColorLevel = g_lvlColors(0)
        ElseIf lvl > g_lvlColors.Count - 1 Then
            SpinColorLevel = g_lvlColors(g_lvlColors.Count - 1)
        Else
            SpinColorLevel = g_lvlColors(lvl)
        End If
    End Function

    ''' <summary>
    ''' Recodes the spin group around the caret after a brace is typed. It scans backwards and
    ''' forwards with counters seeded from SpinLevel, and stops each scan where its counter reaches
    ''' zero. The span between the two stops is recoded as a selection without its own repaint
    ''' control. Any exception is caught and ignored.
    ''' </summary>
    Private Sub RecodeCurrentSpin(ByVal bracket As String)
        Dim startidx As Integer
        Dim endIdx As Integer
        Dim currentChar As String
        Dim idx As Integer
        Dim spinTxt As String
        Dim existingStart As Integer = artf.SelectionStart
        Dim existingRTB As String = Me.artf.Text
        Dim bracketList As New ArrayList
        Dim Level As Integer
        Try
            startidx = -1
            endIdx = -1
            If existingRTB.Length > 0 Then
                If bracket = "}" Then
                    bracketList.Add("}")
                    bracketList.Add("{")
                    ' The caret is moved one place toward the typed brace's inside before the
                    ' level is read, and is moved back by the same amount after recoding.
                    existingStart -= 1
                    Level = SpinLevel(existingStart)
                Else
                    bracketList.Add("}")
                    bracketList.Add("{")
                    existingStart += 1
                    Level = SpinLevel(existingStart)
                End If

                Dim codedIdx As Integer = Level
                If existingStart > existingRTB.Length Then existingStart = existingRTB.Length
                For idx = existingStart - 1 To 0 Step -1
                    currentChar = existingRTB.Substring(idx, 1)
                    If currentChar = bracketList.Item(0) Then
                        codedIdx += 1
                        If codedIdx = 0 Then
                            startidx = idx
                            Exit For
                        End If
                    ElseIf currentChar = bracketList.Item(1) Then
                        codedIdx -= 1
                        If codedIdx = 0 Then
                            startidx = idx
                            Exit For
                        End If
                    End If
                Next
                codedIdx = SpinLevel(existingStart - 1)
                For idx = existingStart - 1 To existingRTB.Length - 1
                    currentChar = existingRTB.Substring(idx, 1)
                    If currentChar = "{" Then
                        codedIdx += 1
                        If codedIdx = 0 Then
                            endIdx = idx
                            Exit For
                        End If
                    ElseIf currentChar = "}" Then
                        codedIdx -= 1
                        If codedIdx = 0 Then
                            endIdx = idx
                            Exit For
                        End If
                    End If
                Next

                If startidx > -1 AndAlso endIdx > -1 Then
                    artf.StopRepaint()
                    spinTxt = existingRTB.Substring(startidx, endIdx - startidx + 1)
                    If spinTxt <> vbCr AndAlso spinTxt <> vbLf Then
                        Dim spinMismatchIdx As Integer = BracketsMatch(spinTxt)
                        ' A balanced span is re-inserted through AddCodedTextFast. An unbalanced
                        ' one makes artf show the original plain text with the bad brace marked,
                        ' as IdentifyMismatch does, but without the message box.
                        If spinMismatchIdx = -1 Then
                            Me.artf.Select(startidx, spinTxt.Length)
                            AddCodedTextFast(spinTxt, True, False, False)
                            If bracket = "}" Then
                                existingStart += 1
                            Else
                                existingStart -= 1
                            End If
                            artf.Select(existingStart, 0)
                            ' When the recoded span ended in a line break, that character is typed
                            ' back at the caret and the caret is moved past it.
                            If spinTxt.EndsWith(vbCr) Or spinTxt.EndsWith(vbLf) Then
                                Me.artf.SelectedText = spinTxt.Substring(spinTxt.Length - 1, 1)
                                artf.SelectionStart += 1
                            End If
                        Else
                            UnhighlightBrackets()
                            Me.artf.Text = existingRTB
                            Me.artf.Select(spinMismatchIdx, 1)
                            Me.artf.SelectionBackColor = CType(g_settings("mismatch_color"), Drawing.Color)
                            Me.artf.SelectionColor = Me.artf.BackColor
                        End If
                    End If
                    artf.StartRepaint()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' At top level only (SpinLevel 0), takes the word that ends at the caret, back to the last
    ''' character in m_seperators, and codes it in place as a selection. With no separator before
    ''' the caret, the word runs from the start of the text.
    ''' </summary>
    Private Sub IdentifyRecentSynonyms()
        Dim wlist As ArrayList
        Dim str As String
        Dim startIdx As Integer
        Dim endIdx As Integer
        Dim idx As Integer
        Dim letter As String
        Dim term As String
        Dim spinLvl As Integer
        Dim existingRTB As String = artf.Text
        Dim wordSep As Integer
        Dim startWord As Integer
        endIdx = artf.SelectionStart
        spinLvl = SpinLevel(endIdx)
        If spinLvl = 0 AndAlso existingRTB.Length > 0 Then
            startIdx = endIdx
            wordSep = 0
            For idx = endIdx - 1 To 0 Step -1
                letter = existingRTB.Substring(idx, 1)
                If m_seperators.Contains(letter) Then startWord = idx + 1 : Exit For
            Next
            If startWord = -1 Then startWord = 0
            If startIdx > startWord Then
                artf.StopRepaint()
                term = existingRTB.Substring(startWord, startIdx - startWord)
                artf.Select(startWord, term.Length)
                artf.SelectedText = term
                artf.Select(startWord, term.Length)
                AddCodedTextFast(term, True, False, False)
                artf.Select(endIdx, 0)
                artf.StartRepaint()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recodes the whole document and restores the selection and scroll position around the change.
    ''' It sets m_ignoreChanges and clears it at the end without restoring any earlier value.
    ''' </summary>
    Friend Sub IdentifySynonyms()
        Dim i As Integer
        Dim len As Integer
        m_ignoreChanges = True

        artf.StopRepaint()

        Dim origScrollPos As Point = artf.RTBScrollPos
        i = g_currentSpinDocument.artf.SelectionStart
        len = g_currentSpinDocument.artf.SelectionLength
        AddCodedTextFast(artf.Text, False, False, True)
        artf.Select(i, len)
        artf.RTBScrollPos = origScrollPos
        artf.StartRepaint()

        m_ignoreChanges = False
    End Sub

    ''' <summary>
    ''' The text is read here, on the calling thread, and handed to the worker, so the background
    ''' load works on a snapshot rather than on the control.
    ''' </summary>
    Friend Sub LoadSpinGroups(Optional ByVal asynch As Boolean = True)
        If asynch Then
            Dim t As New Thread(AddressOf LoadSpinGroupsThread)
            t.Start(artf.Text)
        Else
            LoadSpinGroupsThread(artf.Text)
        End If
    End Sub

    ''' <summary>
    ''' Posts the text with g_uniq and reads one group per response line. The first "~" field is the
    ''' key and the rest are its terms, so "big~large~huge" maps "big" to ["large", "huge"]. Any
    ''' failure is swallowed and leaves m_spinGroups unchanged.
    ''' </summary>
    Friend Sub LoadSpinGroupsThread(ByVal obj As Object)
        Dim str As String
        Dim txt As String = CType(obj, String)
        Dim tmpRes As String = ""
        Dim thglist As ArrayList
        Dim lines() As String
        Dim i As Integer, j As Integer, k As Integer
        Dim _asc As Integer
        Dim hasBadTerms As Boolean
        Dim terms() As String
        Try
            tmpRes = CType(EasyHttp.Send("http://spinservice.example/", "uniq=" & g_uniq & "&action=app_spingroups&article=" & UrlEncode(txt), EasyHttp.HTTPMethod.HTTP_POST, ""), String)
            ' The table is filled locally and replaced once complete, so a reader during loading
            ' sees the previous table.
            Dim groups As New Hashtable
            ' CType of vbCrLf to Char keeps only its first character, so lines are split on CR
            ' alone.
            lines = tmpRes.Split(CType(vbCrLf, Char))
            For Each str In lines
                thglist = New ArrayList
                terms = str.Split(CType("~", Char))
                For j = 1 To terms.Length - 1 ' start at one since we don't want it in there
                    'does it contain badwords?
                    hasBadTerms = False
                    ' A term with any character code below 32 or above 127 is dropped, so a term
                    ' containing "é" is not added.
                    For k = 0 To terms(j).Length - 1
                        _asc = AscW(terms(j).Substring(k, 1))
                        If _asc > 127 Or _asc < 32 Then
                            hasBadTerms = True
                            Exit For
                        End If
                    Next
                    If _asc <> 233 AndAlso Not hasBadTerms Then
                        thglist.Add(terms(j)) ' so we don't get terms containing bad words
                    End If
                Next
                ' Hashtable.Add throws on a repeated key. The Catch then ends the load and the
                ' previous table is kept.
                groups.Add(terms(0), thglist)
            Next
            m_spinGroups = groups
        Catch ex As Exception
            'this will occur if the internet
            'has a problem - let's not crash though
        End Try
    End Sub

    ''' <summary>
    ''' Finds the enclosing brace pair of idx with the same level counting as HighlightBrackets, but
    ''' endIdx is one past the closing brace. For "{a{b}c}" and idx 5 the result is 0 and 7. A side
    ''' with no enclosing brace gets -1.
    ''' </summary>
    Private Sub CurrentSpinIndexes(ByVal idx As Integer, ByRef startidx As Integer, ByRef endIdx As Integer)
        Dim currentChar As String
        Dim i As Integer
        Dim brclvl As Integer
        Dim existingRTB As String = Me.artf.Text

        ' At either end of the text, both ByRef arguments keep the values the caller passed in.
        If idx = 0 Or idx = artf.Text.Length Then Exit Sub

        startidx = -1
        brclvl = 1
        For i = idx - 1 To 0 Step -1
            currentChar = existingRTB.Substring(i, 1)
            If currentChar = "{" Then
                brclvl -= 1
                If brclvl = 0 Then
                    startidx = i
                    Exit For
                End If
            ElseIf currentChar = "}" Then
                brclvl += 1
            End If
        Next
        endIdx = -1
        brclvl = 1
        For i = idx To existingRTB.Length - 1
            currentChar = existingRTB.Substring(i, 1)
            If currentChar = "}" Then
                brclvl -= 1
                If brclvl = 0 Then
                    endIdx = i + 1
                    Exit For
                End If
            ElseIf currentChar = "{" Then
                brclvl += 1
            End If
        Next
    End Sub

End Class
