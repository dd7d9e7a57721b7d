' Stand-in for Keyoti RapidSpell (not served by any registry): AdvancedTextBoundary, which finds
' the words of a text. A derived class (the program's CustomParser) changes where words break by
' overriding isAtNonBreakingWhiteSpace.

Namespace Keyoti.RapidSpell.FrameWorkSpecific

    Public Class AdvancedTextBoundary

        ''' <summary>The text being split into words.</summary>
        Protected theText As String = ""

        ''' <summary>Characters that always separate words: brackets, quotes, slashes, dashes, sentence marks.</summary>
        Private Const Separators As String = "()[]<>""/\!?;:" & ChrW(&H201C) & ChrW(&H201D) & ChrW(&H2018) & _
            ChrW(&HAB) & ChrW(&HBB) & ChrW(&H2013) & ChrW(&H2014) & ChrW(&H2026)

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Splits text into words. Each position is asked of isAtNonBreakingWhiteSpace: a word is a
        ''' run of positions that are non-breaking. Each word is returned as {start, length}.
        ''' </summary>
        Friend Function FindWords(ByVal text As String) As List(Of Integer())
            Dim words As New List(Of Integer())
            Dim wordStart As Integer = -1

            theText = If(text, "")
            For position As Integer = 0 To theText.Length - 1
                Dim previousIs As Boolean = (wordStart >= 0)
                Dim nextIs As Boolean = position < theText.Length - 1 AndAlso Char.IsLetterOrDigit(theText(position + 1))

                If isAtNonBreakingWhiteSpace(position, previousIs, nextIs) Then
                    If wordStart < 0 Then wordStart = position
                ElseIf wordStart >= 0 Then
                    words.Add(New Integer() {wordStart, position - wordStart})
                    wordStart = -1
                End If
            Next
            If wordStart >= 0 Then words.Add(New Integer() {wordStart, theText.Length - wordStart})

            Return words
        End Function

        ''' <summary>
        ''' True when the character at position belongs to a word, False when it separates words.
        ''' previousIsIfThisIs tells whether the character before it belongs to a word, and
        ''' nextIsIfThisIs whether the character after it is a letter or digit.
        ''' Letters and digits always belong to a word; white space and the Separators never do;
        ''' any other character (an apostrophe, a hyphen, a dot, a comma, ...) does only between two
        ''' word characters, as in "don't", "well-known" or "1,000".
        ''' </summary>
        Protected Overridable Overloads Function isAtNonBreakingWhiteSpace(ByVal position As Integer, ByVal previousIsIfThisIs As Boolean, ByVal nextIsIfThisIs As Boolean) As Boolean
            Dim c As Char = theText(position)

            If Char.IsLetterOrDigit(c) Then Return True
            If Char.IsWhiteSpace(c) OrElse Char.IsControl(c) OrElse Separators.IndexOf(c) >= 0 Then Return False
            Return previousIsIfThisIs AndAlso nextIsIfThisIs
        End Function

    End Class

End Namespace
