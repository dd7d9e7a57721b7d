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
                Return MyBase.Rtf
            End Get
            Set(value As String)
                Dim last As Integer = If(value Is Nothing, -1, value.LastIndexOf("\par"))
                If last > -1 AndAlso value.Substring(last + 4).Trim() = "}" Then value = value.Substring(0, last) & "}"
                MyBase.Rtf = EscapeUnicode(value)
            End Set
        End Property

        Public Shadows Property SelectedRtf As String
            Get
                Return MyBase.SelectedRtf
            End Get
            Set(value As String)
                MyBase.SelectedRtf = EscapeUnicode(value)
            End Set
        End Property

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
                Return If(MyBase.SelectionFont, Font)
            End Get
            Set(value As Font)
                MyBase.SelectionFont = value
            End Set
        End Property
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

    End Class

End Namespace
