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

    End Class

End Namespace
