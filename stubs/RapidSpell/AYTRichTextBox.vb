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

    End Class

End Namespace
