' Stand-in for favsync.example and favorites-api.example, which keep the users' favourites. Each
' user's favourites are one file under the data folder, favorites\<login token>.txt, one
' "category|opt1|opt2" line each: app_newfavorite adds a line and answers 1,
' app_favoriteseditwithcategories replaces the file with the table sent. app_everyonesfavorites
' answers from all users' files: "term|syn1|syn2" lines (the term is a favourite's first option)
' with the synonyms that at least quality users saved with it, the most saved first.
Module Favorites

    Private Function FavoritesFolder() As String
        Dim folder As String = Path.Combine(Settings("data"), "favorites")
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Function Answer(ByVal fields As NameValueCollection) As Object
        Dim userFile As String = Path.Combine(FavoritesFolder(), fields("uniq") & ".txt")
        Select Case fields("action")
            Case "app_newfavorite"
                File.AppendAllText(userFile, fields("category") & "|" & fields("favs") & vbCrLf)
                Return "1"
            Case "app_favoriteseditwithcategories"
                File.WriteAllText(userFile, fields("favs"))
                Return ""
            Case "app_everyonesfavorites"
                Return Everyones(CInt(fields("quality")))
        End Select
        Return Nothing
    End Function

    Private Function Everyones(ByVal quality As Integer) As String
        ' term -> synonym -> the users who saved it with the term
        Dim saved As New Dictionary(Of String, Dictionary(Of String, HashSet(Of String)))
        For Each userFile As String In Directory.GetFiles(FavoritesFolder(), "*.txt")
            For Each line As String In File.ReadAllLines(userFile)
                Dim opts As String() = line.Split("|"c)
                If opts.Length < 3 Then Continue For
                Dim term As String = opts(1).Trim.ToLower
                If Not saved.ContainsKey(term) Then saved(term) = New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)
                For Each synonym As String In opts.Skip(2)
                    If synonym.Trim = "" OrElse synonym.ToLower = term Then Continue For
                    If Not saved(term).ContainsKey(synonym) Then saved(term)(synonym) = New HashSet(Of String)
                    saved(term)(synonym).Add(userFile)
                Next
            Next
        Next
        Dim lines As New List(Of String)
        For Each entry As KeyValuePair(Of String, Dictionary(Of String, HashSet(Of String))) In saved
            Dim synonyms As List(Of String) = entry.Value.Where(Function(s) s.Value.Count >= quality).OrderByDescending(Function(s) s.Value.Count).ThenBy(Function(s) s.Key).Select(Function(s) s.Key).ToList
            If synonyms.Count > 0 Then lines.Add(entry.Key & "|" & String.Join("|", synonyms))
        Next
        Return String.Join(vbCrLf, lines)
    End Function

End Module
