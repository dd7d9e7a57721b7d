' Stand-in for Keyoti RapidSpell (not served by any registry): AYTRichTextBox, the rich text box
' made for checking as you type. It is a plain RichTextBox; its own settings are stored only.

Namespace Keyoti.RapidSpell

    Public Class AYTRichTextBox
        Inherits RichTextBox

        Public Sub New()
            MyBase.New()
        End Sub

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
        Public Overloads Function Find(str As String, start As Integer, options As RichTextBoxFinds) As Integer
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
