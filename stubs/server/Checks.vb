' Stand-in for the checking services: www.spinservice.example (app_copyscape2, the Copyscape check),
' dupcheck.service.example (app_dup_check, the duplicate check) and service.afterthedeadline.com
' (/checkDocument, the grammar check). The pages an article is compared with are the .txt and
' .html files in the "pages" folder of the data folder, each one's address being its file's URI;
' a duplicate is a run of at least MinWords words that the article and a page share. Misspellings
' are found by WeCantSpell.Hunspell with Debian's en_US dictionary.
Module Checks

    Private Const MinWords As Integer = 5
    Private Const Marker As String = "[****DUPLICATES****]"
    Private Const DictionaryFile As String = "/usr/share/hunspell/en_US.dic"
    Private Const AffixFile As String = "/usr/share/hunspell/en_US.aff"

    Private m_wordList As WordList

    ''' <summary>A page that shares words with the article: its address, the count of the article's words it shares, its text and the shared phrases.</summary>
    Private Class PageMatch
        Public Url As String
        Public Text As String
        Public WordCount As Integer
        Public Phrases As New List(Of String)
    End Class

    ''' <summary>
    ''' app_copyscape2: -1 without a login token, 2:message without a username or API key, 1 when
    ''' no page shares a run of words with the article, else a result page, the marker and the
    ''' shared phrases, one a line.
    ''' </summary>
    Function AnswerCopyscape(ByVal fields As NameValueCollection) As Object
        If fields("action") <> "app_copyscape2" Then Return Nothing
        If String.IsNullOrEmpty(fields("uniq")) Then Return "-1"
        If String.IsNullOrEmpty(fields("username")) OrElse String.IsNullOrEmpty(fields("apikey")) Then Return "2:A username and an API key are needed for a Copyscape search."

        Dim matches As List(Of PageMatch) = Compare(If(fields("article"), ""), ReadPages())
        If matches.Count = 0 Then Return "1"

        Dim page As New StringBuilder
        page.Append("<html><head><title>Copyscape Results</title></head><body>" & vbCrLf)
        page.Append("<h3>" & matches.Count & " results found</h3>" & vbCrLf)
        For Each found As PageMatch In matches
            page.Append("<p><a href=""" & found.Url & """>" & WebUtility.HtmlEncode(found.Url) & "</a><br>" & vbCrLf)
            page.Append(found.WordCount & " words matched: " & WebUtility.HtmlEncode(String.Join(" ... ", found.Phrases)) & "</p>" & vbCrLf)
        Next
        page.Append("</body></html>")
        Return page.ToString & Marker & String.Join(vbLf, AllPhrases(matches))
    End Function

    ''' <summary>
    ''' app_dup_check: -2 when a sent address is not a stored page (there is no web to fetch it
    ''' from, as when the service times out), else a line "url|words|urlencoded page text" for each
    ''' page sharing words with the article, the marker and the shared phrases, one a line.
    ''' </summary>
    Function AnswerDuplicates(ByVal fields As NameValueCollection) As Object
        If fields("action") <> "app_dup_check" Then Return Nothing
        Dim pages As List(Of KeyValuePair(Of String, String)) = ReadPages()
        For Each url As String In If(fields("urls"), "").Split(ControlChars.Lf)
            If url.Trim <> "" AndAlso Not pages.Any(Function(p) p.Key = url.Trim) Then Return "-2"
        Next

        Dim matches As List(Of PageMatch) = Compare(If(fields("article"), ""), pages)
        Dim reply As New StringBuilder
        For Each found As PageMatch In matches
            reply.Append(found.Url & "|" & found.WordCount & "|" & Web.HttpUtility.UrlEncode(found.Text) & vbLf)
        Next
        Return reply.ToString & Marker & String.Join(vbLf, AllPhrases(matches))
    End Function

    ''' <summary>
    ''' /checkDocument: the misspelt words of data (type spelling, with Hunspell's suggestions) and
    ''' each word written twice in a row (type grammar, "Repeated Word", suggesting it once), in
    ''' the order they stand. precontext is the text before the error back to the previous space.
    ''' </summary>
    Function AnswerGrammar(ByVal path As String, ByVal fields As NameValueCollection) As Object
        If path <> "/checkDocument" Then Return Nothing
        If m_wordList Is Nothing Then m_wordList = WordList.CreateFromFiles(DictionaryFile, AffixFile)
        Dim data As String = If(fields("data"), "")
        Dim tokens As List(Of RegularExpressions.Match) = RegularExpressions.Regex.Matches(data, "\p{L}+('\p{L}+)?").Cast(Of RegularExpressions.Match).ToList
        Dim results As New StringBuilder("<results>")

        For i As Integer = 0 To tokens.Count - 1
            Dim word As RegularExpressions.Match = tokens(i)
            If i > 0 AndAlso String.Equals(tokens(i - 1).Value, word.Value, StringComparison.OrdinalIgnoreCase) AndAlso
                    data.Substring(tokens(i - 1).Index + tokens(i - 1).Length, word.Index - tokens(i - 1).Index - tokens(i - 1).Length).Trim = "" Then
                Dim start As Integer = tokens(i - 1).Index
                results.Append(GrammarError(data.Substring(start, word.Index + word.Length - start), "Repeated Word", PreContext(data, start), {tokens(i - 1).Value}, "grammar",
                                            "http://service.afterthedeadline.com/info.slp?text=" & Web.HttpUtility.UrlEncode("Repeated Word")))
            ElseIf Not m_wordList.Check(word.Value) Then
                results.Append(GrammarError(word.Value, "Spelling", PreContext(data, word.Index), m_wordList.Suggest(word.Value).Take(5), "spelling", Nothing))
            End If
        Next

        results.Append("</results>")
        Return results.ToString
    End Function

    Private Function GrammarError(ByVal text As String, ByVal description As String, ByVal precontext As String, ByVal suggestions As IEnumerable(Of String), ByVal type As String, ByVal url As String) As String
        Dim err As New StringBuilder("<error>")
        err.Append("<string>" & Security.SecurityElement.Escape(text) & "</string>")
        err.Append("<description>" & Security.SecurityElement.Escape(description) & "</description>")
        err.Append("<precontext>" & Security.SecurityElement.Escape(precontext) & "</precontext>")
        err.Append("<suggestions>")
        For Each suggestion As String In suggestions
            err.Append("<option>" & Security.SecurityElement.Escape(suggestion) & "</option>")
        Next
        err.Append("</suggestions>")
        err.Append("<type>" & type & "</type>")
        If url IsNot Nothing Then err.Append("<url>" & Security.SecurityElement.Escape(url) & "</url>")
        err.Append("</error>")
        Return err.ToString
    End Function

    Private Function PreContext(ByVal data As String, ByVal index As Integer) As String
        Dim before As String = data.Substring(0, index).TrimEnd()
        Return before.Substring(before.LastIndexOfAny({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}) + 1)
    End Function

    ''' <summary>The stored pages as (file URI, text) pairs; an .html page without its tags, scripts and styles.</summary>
    Private Function ReadPages() As List(Of KeyValuePair(Of String, String))
        Dim pages As New List(Of KeyValuePair(Of String, String))
        Dim folder As String = Path.Combine(Settings("data"), "pages")
        If Not Directory.Exists(folder) Then Return pages
        For Each pageFile As String In Directory.GetFiles(folder).OrderBy(Function(f) f)
            Dim text As String = File.ReadAllText(pageFile, Encoding.UTF8)
            Select Case Path.GetExtension(pageFile).ToLower
                Case ".txt"
                Case ".html", ".htm"
                    text = RegularExpressions.Regex.Replace(text, "<(script|style)\b.*?</\1>|<!--.*?-->", "", RegularExpressions.RegexOptions.Singleline Or RegularExpressions.RegexOptions.IgnoreCase)
                    text = WebUtility.HtmlDecode(RegularExpressions.Regex.Replace(text, "<[^>]*>", ""))
                Case Else
                    Continue For
            End Select
            pages.Add(New KeyValuePair(Of String, String)(New Uri(pageFile).AbsoluteUri, text))
        Next
        Return pages
    End Function

    ''' <summary>
    ''' The pages that share a run of at least MinWords words (case aside) with one line of the
    ''' article. Each phrase is the article's own text from the first to the last word of a run.
    ''' </summary>
    Private Function Compare(ByVal article As String, ByVal pages As List(Of KeyValuePair(Of String, String))) As List(Of PageMatch)
        Dim matches As New List(Of PageMatch)
        For Each page As KeyValuePair(Of String, String) In pages
            Dim pageWords As List(Of String) = Words(page.Value).Select(Function(w) w.Value.ToLower).ToList
            Dim runs As New HashSet(Of String)
            For i As Integer = 0 To pageWords.Count - MinWords
                runs.Add(String.Join(" ", pageWords.Skip(i).Take(MinWords)))
            Next

            Dim found As New PageMatch With {.Url = page.Key, .Text = page.Value}
            For Each line As String In article.Replace(vbCr, vbLf).Split(ControlChars.Lf)
                Dim lineWords As List(Of RegularExpressions.Match) = Words(line)
                Dim inRun As New List(Of Boolean)(lineWords.Select(Function(w) False))
                For i As Integer = 0 To lineWords.Count - MinWords
                    If runs.Contains(String.Join(" ", lineWords.Skip(i).Take(MinWords).Select(Function(w) w.Value.ToLower))) Then
                        For j As Integer = i To i + MinWords - 1
                            inRun(j) = True
                        Next
                    End If
                Next
                Dim first As Integer = -1
                For i As Integer = 0 To lineWords.Count
                    If i < lineWords.Count AndAlso inRun(i) Then
                        If first = -1 Then first = i
                        found.WordCount += 1
                    ElseIf first > -1 Then
                        Dim last As RegularExpressions.Match = lineWords(i - 1)
                        found.Phrases.Add(line.Substring(lineWords(first).Index, last.Index + last.Length - lineWords(first).Index))
                        first = -1
                    End If
                Next
            Next
            If found.WordCount > 0 Then matches.Add(found)
        Next
        Return matches
    End Function

    Private Function Words(ByVal text As String) As List(Of RegularExpressions.Match)
        Return RegularExpressions.Regex.Matches(text, "[\p{L}\p{N}]+('[\p{L}\p{N}]+)?").Cast(Of RegularExpressions.Match).ToList
    End Function

    Private Function AllPhrases(ByVal matches As List(Of PageMatch)) As List(Of String)
        Return matches.SelectMany(Function(m) m.Phrases).Distinct(StringComparer.OrdinalIgnoreCase).ToList
    End Function

End Module
