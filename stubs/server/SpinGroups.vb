' Stand-in for spinservice.example: app_spingroups answers, for each word of the sent article that
' the thesaurus (Debian's mythes-en-us, as Updates reads it) holds, a group of terms that spin
' together: the word and those of its synonyms that list the word as their synonym too. One CR
' line a word, "word~word~syn1~syn2" (at most six terms), words in lower case, each word once.
Module SpinGroups

    Private m_thesaurus As Dictionary(Of String, List(Of String))

    Function Answer(ByVal fields As NameValueCollection) As Object
        If fields("action") <> "app_spingroups" Then Return Nothing
        If m_thesaurus Is Nothing Then
            m_thesaurus = New Dictionary(Of String, List(Of String))
            For Each entry As KeyValuePair(Of String, List(Of String)) In Updates.ReadThesaurus()
                m_thesaurus(entry.Key.ToLower) = entry.Value.Select(Function(s) s.ToLower).ToList
            Next
        End If
        Dim lines As New List(Of String)
        Dim seen As New HashSet(Of String)
        For Each word As Match In Regex.Matches(If(fields("article"), ""), "[A-Za-z][A-Za-z'-]*")
            Dim key As String = word.Value.ToLower
            If Not seen.Add(key) OrElse Not m_thesaurus.ContainsKey(key) Then Continue For
            Dim group As New List(Of String) From {key}
            For Each synonym As String In m_thesaurus(key)
                If m_thesaurus.ContainsKey(synonym) AndAlso m_thesaurus(synonym).Contains(key) AndAlso Not group.Contains(synonym) Then group.Add(synonym)
                If group.Count = 6 Then Exit For
            Next
            If group.Count > 1 Then lines.Add(key & "~" & String.Join("~", group))
        Next
        Return String.Join(vbCr, lines)
    End Function

End Module
