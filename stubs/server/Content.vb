' Stand-in for service.example, the content generator. Its categories are the article directory's
' top categories. generate_content makes an article of exactly the sent word count from the sent
' keywords, then the category's name, and their synonyms in Debian's mythes-en-us thesaurus:
' sentences of eight words, paragraphs of five sentences, a blank line between paragraphs. Each
' user's suggestions are kept (in memory) and read back. A missing login (no uniq) answers -1.
Module Content

    Private m_suggestions As New Dictionary(Of String, String)
    Private m_thesaurus As Dictionary(Of String, List(Of String))

    Function Answer(ByVal fields As NameValueCollection) As Object
        Dim uniq As String = If(fields("uniq"), "")
        If uniq = "" Then Return "-1"
        Select Case fields("action")
            Case "generate_content_categories"
                Return String.Join(vbLf, Articles.Categories.Where(Function(c) Not c.Contains(":")))
            Case "generate_content_get_suggestions"
                Return If(m_suggestions.ContainsKey(uniq), m_suggestions(uniq), "")
            Case "generate_content_save_suggestions"
                m_suggestions(uniq) = If(fields("keywords"), "")
                Return "1"
            Case "generate_content"
                Dim wordCount As Integer
                Integer.TryParse(fields("wordcount"), wordCount)
                Return Generate(If(fields("keywords"), ""), If(fields("category"), ""), wordCount)
        End Select
        Return Nothing
    End Function

    Private Function Generate(ByVal keywords As String, ByVal category As String, ByVal wordCount As Integer) As String
        If m_thesaurus Is Nothing Then
            m_thesaurus = New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
            For Each entry As KeyValuePair(Of String, List(Of String)) In Updates.ReadThesaurus()
                m_thesaurus(entry.Key) = entry.Value
            Next
        End If
        Dim terms As String() = keywords.Split({","c, ChrW(10), ChrW(13)}, StringSplitOptions.RemoveEmptyEntries).Select(Function(k) k.Trim).Where(Function(k) k <> "").Concat({category}).ToArray

        ' Each term, then the words of its synonyms, in turn.
        Dim pool As New List(Of String)
        For Each term As String In terms
            pool.AddRange(term.Split(" "c))
            If m_thesaurus.ContainsKey(term) Then pool.AddRange(m_thesaurus(term).SelectMany(Function(s) s.Split(" "c)))
        Next
        pool.RemoveAll(Function(w) w = "")
        If pool.Count = 0 Then pool.Add("content")

        Dim text As New StringBuilder
        For i As Integer = 0 To wordCount - 1
            Dim word As String = pool(i Mod pool.Count)
            If i Mod 8 = 0 Then
                If i > 0 Then text.Append(If(i Mod 40 = 0, vbLf & vbLf, " "))
                text.Append(Char.ToUpper(word(0)) & word.Substring(1))
            Else
                text.Append(" " & word)
            End If
            If i Mod 8 = 7 OrElse i = wordCount - 1 Then text.Append(".")
        Next
        Return text.ToString
    End Function

End Module
