' Stand-in for articletool.example, which generates articles from a spin text. app_spin spins the
' sent article count times in the program's own syntax ({a|b}, nested) and answers a .zip of
' prefix001.txt, prefix002.txt ... or, with singlefile, one text with the separator on a line of
' its own between the articles. unique=True makes the articles differ where the text allows it;
' indexspin=True gives the n-th article the n-th alternative of every block (counting round).
' With csv (header row first), the text is spun count times for each row, each "[column]" in it
' taking the row's value.
Module ArticleTool

    Private m_random As New Random()

    Function Answer(ByVal fields As NameValueCollection) As Object
        If fields("action") <> "app_spin" Then Return Nothing
        If String.IsNullOrEmpty(fields("uniq")) Then Return "-1"

        Dim article As String = If(fields("article"), "")
        Dim count As Integer
        Integer.TryParse(fields("count"), count)
        Dim unique As Boolean = String.Equals(fields("unique"), "True", StringComparison.OrdinalIgnoreCase)
        Dim indexSpin As Boolean = String.Equals(fields("indexspin"), "True", StringComparison.OrdinalIgnoreCase)

        ' Each article's text before spinning: the article itself, or once per csv row merged.
        Dim texts As New List(Of String)
        If String.IsNullOrEmpty(fields("csv")) Then
            For i As Integer = 1 To count
                texts.Add(article)
            Next
        Else
            Dim lines As List(Of List(Of String)) = fields("csv").Split(ChrW(10)).Select(Function(line) CsvParts(line.Replace(vbCr, ""))).ToList
            Dim headers As List(Of String) = lines(0)
            For Each row As List(Of String) In lines.Skip(1).Where(Function(r) r.Count > 0)
                Dim merged As String = article
                For c As Integer = 0 To headers.Count - 1
                    merged = merged.Replace("[" & headers(c) & "]", If(c < row.Count, row(c), ""))
                Next
                For i As Integer = 1 To count
                    texts.Add(merged)
                Next
            Next
        End If

        Dim articles As New List(Of String)
        For n As Integer = 0 To texts.Count - 1
            Dim index As Integer = n
            Dim spun As String
            If indexSpin Then
                spun = Spin(texts(n), Function(alternatives) index Mod alternatives)
            Else
                spun = Spin(texts(n), Function(alternatives) m_random.Next(alternatives))
                ' A repeat is spun again while another spin may still differ.
                Dim tries As Integer = 0
                While unique AndAlso articles.Contains(spun) AndAlso tries < 1000
                    spun = Spin(texts(n), Function(alternatives) m_random.Next(alternatives))
                    tries += 1
                End While
            End If
            articles.Add(spun)
        Next

        If String.Equals(fields("singlefile"), "True", StringComparison.OrdinalIgnoreCase) Then
            Return String.Join(vbLf & fields("septext") & vbLf, articles)
        End If
        Using zipped As New MemoryStream()
            Using zip As New ZipArchive(zipped, ZipArchiveMode.Create)
                For n As Integer = 0 To articles.Count - 1
                    Using writer As New StreamWriter(zip.CreateEntry(fields("prefix") & (n + 1).ToString("000") & ".txt").Open(), New UTF8Encoding(False))
                        writer.Write(articles(n))
                    End Using
                Next
            End Using
            Return zipped.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' One spin of the text: every {a|b} block takes the alternative pick(number of alternatives)
    ''' names, its own blocks spun the same way. A brace with no match stays as it is; doubled
    ''' spaces left by empty alternatives become one.
    ''' </summary>
    Function Spin(ByVal text As String, ByVal pick As Func(Of Integer, Integer)) As String
        Dim build As New StringBuilder
        Dim pos As Integer = 0
        While pos < text.Length
            Dim close As Integer = If(text(pos) = "{"c, ClosingBrace(text, pos), -1)
            If close = -1 Then
                build.Append(text(pos))
                pos += 1
            Else
                Dim alternatives As List(Of String) = TopLevelSplit(text.Substring(pos + 1, close - pos - 1))
                build.Append(Spin(alternatives(pick(alternatives.Count)), pick))
                pos = close + 1
            End If
        End While
        Dim spun As String = build.ToString
        While spun.Contains("  ")
            spun = spun.Replace("  ", " ")
        End While
        Return spun
    End Function

    Private Function ClosingBrace(ByVal text As String, ByVal open As Integer) As Integer
        Dim depth As Integer = 0
        For i As Integer = open To text.Length - 1
            If text(i) = "{"c Then depth += 1
            If text(i) = "}"c Then
                depth -= 1
                If depth = 0 Then Return i
            End If
        Next
        Return -1
    End Function

    ' The alternatives of a block's inside: split at the bars outside inner blocks.
    Private Function TopLevelSplit(ByVal inside As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim depth As Integer = 0
        Dim start As Integer = 0
        For i As Integer = 0 To inside.Length - 1
            If inside(i) = "{"c Then depth += 1
            If inside(i) = "}"c Then depth -= 1
            If inside(i) = "|"c AndAlso depth = 0 Then
                parts.Add(inside.Substring(start, i - start))
                start = i + 1
            End If
        Next
        parts.Add(inside.Substring(start))
        Return parts
    End Function

    ' A csv line read as the program reads it: quotes switch quoting on and off and are dropped,
    ' an empty last field is left out.
    Private Function CsvParts(ByVal line As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim quoted As Boolean = False
        Dim part As String = ""
        For Each c As Char In line
            If c = """"c Then
                quoted = Not quoted
            ElseIf c = ","c AndAlso Not quoted Then
                parts.Add(part)
                part = ""
            Else
                part &= c
            End If
        Next
        If part.Length > 0 Then parts.Add(part)
        Return parts
    End Function

End Module
