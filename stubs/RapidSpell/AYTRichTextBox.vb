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

        ' Mono's Find tells where the text is but, unlike the Windows control, does not select it.
        Public Shadows Function Find(ByVal str As String) As Integer
            Return Find(str, 0, RichTextBoxFinds.None)
        End Function

        Public Shadows Function Find(ByVal str As String, ByVal start As Integer, ByVal options As RichTextBoxFinds) As Integer
            Dim found As Integer = MyBase.Find(str, start, options)
            If found > -1 Then [Select](found, str.Length)
            Return found
        End Function

        Public Property ContextMenuDefault As ContextMenu
        Public Property ShowCutCopyPasteContextMenu As Boolean = True
        Public Property ShowCutCopyPasteContextMenuStrip As Boolean = True
        Public Property UnderlineYOffset As Short
        Public Property UseAccurateBaselineOffsetMethod As Boolean
        Public Property UseUndoCompatibleTextAccess As Boolean

    End Class

End Namespace
