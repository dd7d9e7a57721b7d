' Stand-in for Keyoti RapidSpell (not served by any registry): AYTRichTextBox, the rich text box
' made for checking as you type. It is a plain RichTextBox (reading RTF and finding text as the
' Windows control does, below); its own settings are stored only.

Namespace Keyoti.RapidSpell

    Public Class AYTRichTextBox
        Inherits RichTextBox

        Public Sub New()
            MyBase.New()
        End Sub

        ' Mono writes a \par after the last line of every text and reads a final \par as one more,
        ' empty line, so text kept as RTF (the coded article, undo) would grow a line break each
        ' time it is put back. Like the Windows control, a final \par adds no line here.
        ' Mono's reader also turns each character above 127 into "?", where the Windows control
        ' reads it in the code page: such characters are given to it as \u escapes.
        Public Shadows Property Rtf As String
            Get
                Return WithBackColours(EscapeTextBraces(MyBase.Rtf), 0)
            End Get
            Set(value As String)
                Dim last As Integer = If(value Is Nothing, -1, value.LastIndexOf("\par"))
                If last > -1 AndAlso value.Substring(last + 4).Trim() = "}" Then value = value.Substring(0, last) & "}"
                SuspendRecalc(True)
                MyBase.Rtf = WidenSingleRuns(EscapeUnicode(MarkHighlights(value)))
                RemoveWideners(HighlightColours(value))
                SuspendRecalc(False)
            End Set
        End Property

        Public Shadows Property SelectedRtf As String
            Get
                Return WithBackColours(EscapeTextBraces(MyBase.SelectedRtf), SelectionStart)
            End Get
            Set(value As String)
                DeleteSelection()
                ' Mono's reader puts the first line of text with paragraph breaks in at the caret but its
                ' break at the end of the caret's line, after the rest of that line, and joins the last
                ' line to the line below. So the line is broken at the caret first: the first break stands
                ' there then (the reader adds none to a line that ends in one), and the last line of the
                ' text joins what followed the caret.
                If m_paragraphBreak.IsMatch(value) AndAlso SelectionStart < TextLength Then
                    m_deleting = True
                    MyBase.SelectedText = vbLf
                    [Select](SelectionStart - 1, 0)
                    m_deleting = False
                End If
                MyBase.SelectedRtf = WidenSingleRuns(EscapeUnicode(MarkHighlights(value)))
                SuspendRecalc(True)
                RemoveWideners(HighlightColours(value))
                SuspendRecalc(False)
            End Set
        End Property

        ' Mono escapes the braces of a run of text only within the run's own length, counted before
        ' escaping, so a brace that earlier escapes push past it is written bare and lost when read
        ' back. Mono's RTF has no group after its generator's, so every brace there but the last is text.
        Private Shared ReadOnly m_bareBrace As New System.Text.RegularExpressions.Regex("(?<=(?<!\\)(?:\\\\)*)[{}]")
        Private Shared ReadOnly m_paragraphBreak As New System.Text.RegularExpressions.Regex("(?<=(?<!\\)(?:\\\\)*)\\par(?![a-z])")

        Private Shared Function EscapeTextBraces(ByVal rtf As String) As String
            Dim body As Integer = rtf.IndexOf("{\*\generator ")
            Dim last As Integer = rtf.LastIndexOf("}")
            If body < 0 Then Return rtf
            body = rtf.IndexOf(";}", body) + 2
            Return rtf.Substring(0, body) & m_bareBrace.Replace(rtf.Substring(body, last - body), "\$0") & rtf.Substring(last)
        End Function

        Public Overrides Property SelectedText As String
            Get
                Return MyBase.SelectedText
            End Get
            Set(value As String)
                ' As in the Windows control, the new text takes the format of the first character it replaces.
                Dim start As Integer = SelectionStart
                Dim length As Integer = SelectionLength
                Dim colour As Color
                Dim face As Font = Nothing
                m_deleting = True
                SuspendRecalc(True)
                If length > 0 Then
                    [Select](start, 1)
                    colour = SelectionColor
                    face = SelectionFont
                    [Select](start, length)
                End If
                DeleteSelection()
                m_deleting = True
                MyBase.SelectedText = value
                If face IsNot Nothing AndAlso Not String.IsNullOrEmpty(value) Then
                    [Select](start, value.Length)
                    MyBase.SelectionColor = colour
                    MyBase.SelectionFont = face
                End If
                [Select](start + If(value, "").Length, 0)
                SuspendRecalc(False)
                m_deleting = False
                OnTextChanged(EventArgs.Empty)
            End Set
        End Property

        ' Mono's document does not move the style run that follows a deletion which begins in one run
        ' and ends just where a later run ends: that run then reaches past the end of the text, and
        ' painting throws (LineTag.Width, LineTag.Draw). A deletion that ends inside a run is right, so
        ' the selection's last run first gets one more character, which is then deleted on its own.
        ' The program hears only of the replacement, as from the Windows control.
        Private m_deleting As Boolean

        Private Sub DeleteSelection()
            Dim start As Integer = SelectionStart
            Dim length As Integer = SelectionLength
            If length = 0 Then Exit Sub
            m_deleting = True
            SuspendRecalc(True)
            [Select](start + length, 0)
            MyBase.SelectedText = Widener
            [Select](start, length)
            MyBase.SelectedText = ""
            RemoveWideners(New List(Of Color))
            SuspendRecalc(False)
        End Sub

        ' Mono's reader adds each run of text at the end of its line through the run before the last
        ' one, so a run of one character takes the format of the run before it (a nested spin's brace
        ' shows in its parent's colour). Each such run is read with a DEL after it, deleted once read.
        Private Const Widener As Char = ChrW(127)
        Private Shared ReadOnly m_singleRun As New System.Text.RegularExpressions.Regex("((?>\\[a-z]+-?\d* ?)|[{}])(\\[{}\\]|\\'[0-9a-f]{2}|[^\\{};\r\n])(?=\\[a-z]|[{}])")

        Private Shared Function WidenSingleRuns(ByVal rtf As String) As String
            Return If(rtf Is Nothing, Nothing, m_singleRun.Replace(rtf, "$1$2" & Widener))
        End Function

        Private Sub RemoveWideners(ByVal colours As List(Of Color))
            Dim txt As String = Text
            Dim start As Integer = SelectionStart
            Dim finish As Integer = start + SelectionLength
            Dim removed, before, within As Integer
            Dim marks As New List(Of KeyValuePair(Of Integer, Color))
            m_deleting = True
            For at As Integer = 0 To txt.Length - 1
                Dim entry As Integer = AscW(txt(at)) - AscW(Highlight)
                If txt(at) = Widener OrElse (entry >= 0 AndAlso entry < colours.Count) Then
                    If txt(at) <> Widener Then marks.Add(New KeyValuePair(Of Integer, Color)(at - removed, colours(entry)))
                    [Select](at - removed, 1)
                    MyBase.SelectedText = ""
                    removed += 1
                    If at < start Then
                        before += 1
                    ElseIf at < finish Then
                        within += 1
                    End If
                End If
            Next
            For i As Integer = 0 To marks.Count - 2
                If Not marks(i).Value.IsEmpty AndAlso marks(i + 1).Key > marks(i).Key Then
                    [Select](marks(i).Key, marks(i + 1).Key - marks(i).Key)
                    SelectionBackColor = marks(i).Value
                End If
            Next
            ' Selecting again also sets Mono's remembered selection length, which a replacement leaves as it was.
            m_deleting = True
            [Select](start - before, finish - start - within)
            m_deleting = False
        End Sub

        ' Mono's RTF keeps no back colours. As in the Windows control's, a run of text with a back colour
        ' has \highlightN before it, N the colour's entry in the colour table (added there), and
        ' \highlight0 after it. The RTF's text begins at the character index start.
        Private Shared ReadOnly m_rtfText As New Regex("(?<text>\\par(?![a-z])|\\'[0-9a-fA-F]{2}|\\[^a-z]|[^\\{}\r\n]+)|\\[a-z]+-?\d* ?|[\s\S]")

        Private Shared ReadOnly m_lineTag As Type = GetType(TextBoxBase).Assembly.GetType("System.Windows.Forms.LineTag")
        Private Shared ReadOnly m_tagNext As Reflection.FieldInfo = m_lineTag?.GetField("next", m_hidden)
        Private Shared ReadOnly m_tagStart As Reflection.FieldInfo = m_lineTag?.GetField("start", m_hidden)
        Private Shared ReadOnly m_tagBackColor As Reflection.FieldInfo = m_lineTag?.GetField("back_color", m_hidden)

        Private Function WithBackColours(ByVal rtf As String, ByVal start As Integer) As String
            Dim document As Object = Hidden(Me, "document")
            If document Is Nothing Then Return rtf
            ' Where the back colour changes, as indexes into the RTF's text.
            Dim marks As New Dictionary(Of Integer, Color)
            Dim current As Color = Color.Empty
            Dim index As Integer = -start
            Dim getLine As Reflection.MethodInfo = document.GetType().GetMethod("GetLine", m_hidden)
            For number As Integer = 1 To Hidden(document, "lines")
                Dim line As Object = getLine.Invoke(document, {number})
                Dim tag As Object = Hidden(line, "tags")
                Do While tag IsNot Nothing
                    Dim following As Object = m_tagNext.GetValue(tag)
                    Dim length As Integer = If(following Is Nothing, DirectCast(Hidden(line, "text"), System.Text.StringBuilder).Length + 1, CInt(m_tagStart.GetValue(following))) - CInt(m_tagStart.GetValue(tag))
                    Dim colour As Color = DirectCast(m_tagBackColor.GetValue(tag), Color)
                    If length > 0 AndAlso colour <> current Then
                        marks(Math.Max(index, 0)) = colour
                        current = colour
                    End If
                    index += Math.Max(length, 0)
                    tag = following
                Loop
            Next
            If marks.Count = 0 Then Return rtf
            If Not rtf.Contains("{\colortbl") Then rtf = rtf.Insert(rtf.IndexOf("{\*\generator "), "{\colortbl ;}" & vbCrLf)
            Dim table As Integer = rtf.IndexOf("{\colortbl")
            Dim tableEnd As Integer = rtf.IndexOf("}", table)
            Dim entries As Integer = rtf.Substring(table, tableEnd - table).Count(Function(c) c = ";"c)
            Dim body As Integer = rtf.IndexOf(";}", rtf.IndexOf("{\*\generator ")) + 2
            Dim last As Integer = rtf.LastIndexOf("}")
            Dim result As New System.Text.StringBuilder(rtf.Substring(0, body))
            Dim colours As New List(Of Color)
            Dim count As Integer
            current = Color.Empty
            For Each token As Match In m_rtfText.Matches(rtf.Substring(0, last), body)
                Dim size As Integer = If(Not token.Groups("text").Success, 0, If(token.Value(0) = "\"c, 1, token.Length))
                Dim from As Integer = 0
                For at As Integer = count To count + size - 1
                    If marks.ContainsKey(at) Then
                        result.Append(token.Value, from, at - count - from)
                        from = at - count
                        current = marks(at)
                        If Not current.IsEmpty AndAlso Not colours.Contains(current) Then colours.Add(current)
                        result.Append("\highlight" & If(current.IsEmpty, 0, entries + colours.IndexOf(current)) & " ")
                    End If
                Next
                result.Append(token.Value, from, token.Length - from)
                count += size
            Next
            ' The last run of a colour ends with the text.
            If Not current.IsEmpty Then result.Append("\highlight0 ")
            result.Append(rtf.Substring(last))
            Return result.Insert(tableEnd, String.Concat(colours.Select(Function(c) "\red" & c.R & "\green" & c.G & "\blue" & c.B & ";"))).ToString()
        End Function

        ' Each \highlightN of RTF given to the box is read as a mark, a character of its own taken out again
        ' with the wideners, from which the text up to the next mark takes entry N's back colour (none for 0).
        Private Const Highlight As Char = ChrW(&HE000)
        Private Shared ReadOnly m_highlight As New Regex("(?<=(?<!\\)(?:\\\\)*)\\highlight(\d+) ?")

        Private Shared Function MarkHighlights(ByVal rtf As String) As String
            Return If(rtf Is Nothing, Nothing, m_highlight.Replace(rtf, Function(m) ChrW(AscW(Highlight) + CInt(m.Groups(1).Value))))
        End Function

        Private Shared Function HighlightColours(ByVal rtf As String) As List(Of Color)
            Dim colours As New List(Of Color)
            For Each entry As String In Regex.Match(If(rtf, ""), "{\\colortbl([^}]*)}").Groups(1).Value.Split(";"c)
                Dim rgb As Match = Regex.Match(entry, "\\red(\d+)\\green(\d+)\\blue(\d+)")
                colours.Add(If(rgb.Success, Color.FromArgb(CInt(rgb.Groups(1).Value), CInt(rgb.Groups(2).Value), CInt(rgb.Groups(3).Value)), Color.Empty))
            Next
            colours(0) = Color.Empty
            Return colours
        End Function

        ' Mono measures its whole document again after each change, which takes long in a long text; the
        ' steps of one change are measured once, when its last step is done. (Elsewhere than Mono, the
        ' box has no such document.)
        Private Sub SuspendRecalc(ByVal suspend As Boolean)
            Dim document As Object = Hidden(Me, "document")
            If document Is Nothing Then Exit Sub
            document.GetType().GetMethod(If(suspend, "SuspendRecalc", "ResumeRecalc"), m_hidden).Invoke(document, If(suspend, Nothing, New Object() {True}))
        End Sub

        ' Mono counts each line break of a selection twice; the Windows control counts its characters.
        Public Overrides Property SelectionLength As Integer
            Get
                Return MyBase.SelectedText.Length
            End Get
            Set(value As Integer)
                MyBase.SelectionLength = value
            End Set
        End Property

        ' Keys that delete or type over a selection take the same way (Mono's Cut deletes as they do).
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not e.Handled AndAlso (e.KeyCode = Keys.Delete OrElse (e.Control AndAlso e.KeyCode = Keys.X)) AndAlso SelectionLength > 0 AndAlso Not [ReadOnly] Then
                If e.Shift OrElse e.KeyCode = Keys.X Then Copy()
                SelectedText = ""
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not e.Handled AndAlso (e.KeyChar >= " "c OrElse e.KeyChar = vbBack OrElse e.KeyChar = vbCr) AndAlso SelectionLength > 0 AndAlso Not [ReadOnly] Then
                SelectedText = ""
                e.Handled = (e.KeyChar = vbBack OrElse AscW(e.KeyChar) = 127)
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not m_deleting Then MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            If m_deleting Then Exit Sub
            m_typingColour = Color.Empty
            m_typingFont = Nothing
            MyBase.OnSelectionChanged(e)
        End Sub

        Private Shared Function EscapeUnicode(ByVal value As String) As String
            If value Is Nothing Then Return Nothing
            Dim result As New System.Text.StringBuilder(value.Length)
            For Each c As Char In value
                If AscW(c) > 127 Then
                    result.Append("\u" & CShort(AscW(c) - If(AscW(c) > 32767, 65536, 0)) & "?")
                Else
                    result.Append(c)
                End If
            Next
            Return result.ToString()
        End Function

        ' Windows moves a box whose window was made before its parent's (reading Handle makes it) into
        ' the parent's window once that is made; Mono moves only the boxes shown then, so a box shown
        ' later stays outside it, never drawn. Shown, the box makes its window anew inside its parent.
        Protected Overrides Sub SetVisibleCore(value As Boolean)
            MyBase.SetVisibleCore(value)
            If value AndAlso IsHandleCreated AndAlso Parent IsNot Nothing AndAlso Parent.IsHandleCreated Then RecreateHandle()
        End Sub

        Public Shadows Function Find(ByVal str As String) As Integer
            Return Find(str, 0, RichTextBoxFinds.None)
        End Function


        Public Property ContextMenuDefault As ContextMenu
        Public Property ShowCutCopyPasteContextMenu As Boolean = True
        Public Property ShowCutCopyPasteContextMenuStrip As Boolean = True
        Public Property UnderlineYOffset As Short
        Public Property UseAccurateBaselineOffsetMethod As Boolean
        Public Property UseUndoCompatibleTextAccess As Boolean

        ' As under Windows, a selection of mixed styles has a font: Mono's RichTextBox gives none,
        ' where Windows gives the face with the styles all of it shares; the box's font stands for it.
        Public Shadows Property SelectionFont As Font
            Get
                ForgetLostLength()
                Return If(MyBase.SelectionFont, Font)
            End Get
            Set(value As Font)
                If SelectionLength = 0 Then
                    m_typingFont = value
                Else
                    MyBase.SelectionFont = value
                End If
            End Set
        End Property

        ' Mono remembers the last selection length set, also once the selection is gone (past the end of
        ' the text, after a click or a key), and reads a format after the caret then, where an empty line
        ' has none. With nothing selected, the format is read at the caret, as in the Windows control.
        Private Shared ReadOnly m_selectionLength As Reflection.FieldInfo = GetType(TextBoxBase).GetField("selection_length", m_hidden)

        Private Sub ForgetLostLength()
            If SelectionLength = 0 Then m_selectionLength?.SetValue(Me, -1)
        End Sub

        ' A colour or font set where nothing is selected is, as under Windows, the typing format: the
        ' next character typed takes it. Mono keeps it as an empty style run at the caret, which measuring
        ' a wrapped line drops while the caret still holds it, so a character typed there falls outside
        ' every run (reading or setting a format at it throws). The box keeps the typing format until the
        ' caret moves and sets it just before the character goes in, with the measuring held till then.
        Private m_typingColour As Color
        Private m_typingFont As Font

        Public Shadows Property SelectionColor As Color
            Get
                ForgetLostLength()
                Return MyBase.SelectionColor
            End Get
            Set(value As Color)
                If SelectionLength = 0 Then
                    m_typingColour = value
                Else
                    MyBase.SelectionColor = value
                End If
            End Set
        End Property

        ' Mono keeps one SelectionBackColor for the whole box and paints none, though its document paints
        ' a back colour kept with each run of text. As in the Windows control, the colour is set on the
        ' selected text and read from its first character: the box's BackColor where none was set. (The
        ' run that holds a line's first character may follow an empty one, which an empty line has alone;
        ' a selection's end on a line below its start is counted from that line's start, where Mono's own
        ' formats add one.)
        Public Shadows Property SelectionBackColor As Color
            Get
                Dim document As Object = Hidden(Me, "document")
                If document Is Nothing Then Return MyBase.SelectionBackColor
                Dim place As Object() = {SelectionStart, Nothing, Nothing, 0}
                document.GetType().GetMethod("CharIndexToLineTag", m_hidden).Invoke(document, place)
                Dim colour As Color = If(place(1).GetType().GetMethod("FindTag", m_hidden).Invoke(place(1), {place(3) + 1}), place(2)).BackColor
                Return If(colour.IsEmpty, BackColor, colour)
            End Get
            Set(value As Color)
                Dim document As Object = Hidden(Me, "document")
                If document Is Nothing OrElse SelectionLength = 0 Then
                    MyBase.SelectionBackColor = value
                    Exit Property
                End If
                Dim first As Object = Hidden(document, "selection_start")
                Dim last As Object = Hidden(document, "selection_end")
                Dim format As Reflection.MethodInfo = document.GetType().GetMethod("FormatText", m_hidden)
                format.Invoke(document, {Hidden(first, "line"), Hidden(first, "pos") + 1, Hidden(last, "line"), Hidden(last, "pos") + If(Hidden(first, "line") Is Hidden(last, "line"), 1, 0), Nothing, Color.Empty, value, [Enum].ToObject(format.GetParameters()(7).ParameterType, 2)})
                ' Selected again, the selection stands on the runs that the colour split.
                m_deleting = True
                [Select](SelectionStart, SelectionLength)
                m_deleting = False
                Invalidate()
            End Set
        End Property

        Private Const m_hidden As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic

        Private Shared Function Hidden(ByVal target As Object, ByVal name As String) As Object
            Return target.GetType().GetField(name, m_hidden)?.GetValue(target)
        End Function

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg <> &H102 OrElse (m_typingColour.IsEmpty AndAlso m_typingFont Is Nothing) OrElse SelectionLength > 0 Then
                MyBase.WndProc(m)
                Exit Sub
            End If
            SuspendRecalc(True)
            ' Put where it stands, the caret holds a run of its own line again (measuring may have
            ' merged the one it held into another).
            m_deleting = True
            [Select](SelectionStart, 0)
            m_deleting = False
            If Not m_typingColour.IsEmpty Then MyBase.SelectionColor = m_typingColour
            If m_typingFont IsNot Nothing Then MyBase.SelectionFont = m_typingFont
            MyBase.WndProc(m)
            SuspendRecalc(False)
        End Sub

        ' Finds str from start as the Windows rich text box does: the match is selected, and with
        ' WholeWord no letter or digit touches it on either side. (Mono's Find selects nothing and
        ' takes only spaces as word edges.) A start past the end throws, as there.
        Public Shadows Function Find(str As String, start As Integer, options As RichTextBoxFinds) As Integer
            Dim txt As String = Text
            Dim comparison As StringComparison = If((options And RichTextBoxFinds.MatchCase) = 0, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
            Dim at As Integer = txt.IndexOf(str, start, comparison)
            Do While at > -1 AndAlso (options And RichTextBoxFinds.WholeWord) <> 0 AndAlso
                ((at > 0 AndAlso Char.IsLetterOrDigit(txt(at - 1))) OrElse (at + str.Length < txt.Length AndAlso Char.IsLetterOrDigit(txt(at + str.Length))))
                at = txt.IndexOf(str, at + 1, comparison)
            Loop
            If at > -1 Then [Select](at, str.Length)
            Return at
        End Function

        ' As the Windows control does, a point to the right of or below the end of the text gives the
        ' index of its last character (Mono's gives the text's length).
        Public Overrides Function GetCharIndexFromPosition(pt As Point) As Integer
            Return Math.Min(MyBase.GetCharIndexFromPosition(pt), Math.Max(TextLength - 1, 0))
        End Function

    End Class

End Namespace
