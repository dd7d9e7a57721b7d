' Stand-in for feedback.example, where the editor sends at exit the article the user was working on
' (app_post_article) and the spin options the user removed (app_negative_votes). Both are kept
' under the data folder, per login token: the articles one file each, the votes merged into one
' "first term|removed|removed" line a term.
Module Feedback

    Function Answer(ByVal fields As NameValueCollection) As Object
        Dim folder As String = Path.Combine(Settings("data"), "feedback", fields("uniq"))
        Directory.CreateDirectory(folder)
        Select Case fields("action")
            Case "app_post_article"
                Dim count As Integer = Directory.GetFiles(folder, "article*.txt").Length + 1
                File.WriteAllText(Path.Combine(folder, "article" & count & ".txt"), fields("article"), Encoding.UTF8)
                Return count.ToString
            Case "app_negative_votes"
                Dim votesFile As String = Path.Combine(folder, "votes.txt")
                Dim votes As New SortedDictionary(Of String, List(Of String))
                Dim lines As New List(Of String)
                If File.Exists(votesFile) Then lines.AddRange(File.ReadAllLines(votesFile, Encoding.UTF8))
                lines.AddRange(fields("votes").Split(ChrW(10)))
                For Each line As String In lines
                    Dim terms As String() = line.Split("|"c)
                    If terms.Length < 2 Then Continue For
                    If Not votes.ContainsKey(terms(0)) Then votes(terms(0)) = New List(Of String)
                    votes(terms(0)).AddRange(terms.Skip(1).Where(Function(t) t <> "" AndAlso Not votes(terms(0)).Contains(t)).Distinct())
                Next
                File.WriteAllLines(votesFile, votes.Select(Function(v) v.Key & "|" & String.Join("|", v.Value)), Encoding.UTF8)
                Return votes.Count.ToString
        End Select
        Return Nothing
    End Function

End Module
