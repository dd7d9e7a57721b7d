' Stand-in for spinserver.example, the article directory. It holds the articles submitted to it
' (in memory) under a fixed set of categories; every stored article is listed in its category at
' once, with the status "pending" (the stand-in has no reviewer). A submission is refused when its
' first spin is under 300 words (-2:count), when an article with the same body is stored (-3),
' when its title is over 255 characters (-4:error) and when its author already has 3 pending
' articles (-5). Views, copies, edits and blog posts recorded for an article make its stats.
Module Articles

    ''' <summary>The directory's categories: "name" at the top, "parent:name" below it.</summary>
    Public ReadOnly Categories As String() = {"Business", "Business:Marketing", "Business:Finance", "Health", "Health:Fitness", "Technology", "Technology:Software", "Travel"}

    Private Const MinimumWords As Integer = 300
    Private Const MaximumPending As Integer = 3

    Private Class Article
        Public Id As Integer
        Public Uniq As String
        Public Category As String
        Public Title As String
        Public Author As String
        Public Body As String
        Public Uniqueness As String
        Public NoChanges As Boolean
        Public Added As Date
        Public Views, Copies, Edits, Blogs As Integer
    End Class

    Private m_articles As New List(Of Article)
    Private m_nextId As Integer = 1
    Private m_random As New Random()

    Function Answer(ByVal fields As NameValueCollection) As Object
        Dim uniq As String = If(fields("uniq"), "")
        Dim article As Article = m_articles.FirstOrDefault(Function(a) a.Id.ToString = fields("id"))
        Select Case fields("action")
            Case "app_article_categories"
                Return String.Join(vbCr, Categories.Select(Function(c, i) CategoryRow(c, i)))
            Case "app_article_category"
                Dim category As Integer
                Integer.TryParse(fields("id"), category)
                Return ListRows(m_articles.Where(Function(a) Array.IndexOf(Categories, a.Category) = category - 1))
            Case "app_article_search"
                Dim keywords As String() = If(fields("keywords"), "").Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Return ListRows(m_articles.Where(Function(a) keywords.All(Function(k) (a.Title & " " & a.Body).IndexOf(k, StringComparison.OrdinalIgnoreCase) > -1)))
            Case "app_article_load"
                If article Is Nothing Then Return "0"
                Return String.Join(vbTab, article.Id, article.Title, article.Body, "0", "", If(article.NoChanges, "1", "0"))
            Case "app_article_loadspin"
                If article Is Nothing Then Return "0"
                Dim pick As Func(Of Integer, Integer) = Function(alternatives) m_random.Next(alternatives)
                Return String.Join(vbTab, article.Id, ArticleTool.Spin(article.Title, pick), ArticleTool.Spin(article.Body, pick), article.Uniqueness, article.Author, If(article.NoChanges, "1", "0"))
            Case "app_article_submit"
                Return Submit(fields, uniq)
            Case "app_article_submissions"
                Return String.Join(vbCr, m_articles.Where(Function(a) a.Uniq = uniq).Select(Function(a) String.Join(vbTab, a.Id, a.Category, a.Title, a.Added.ToString("yyyy-MM-dd"), "pending")))
            Case "app_article_delete"
                If article IsNot Nothing AndAlso article.Uniq = uniq Then m_articles.Remove(article)
                Return "1"
            Case "app_article_stats"
                If uniq = "" Then Return "-1"
                Return String.Join(vbCr, m_articles.Where(Function(a) a.Uniq = uniq).Select(Function(a) String.Join(vbTab, a.Category, a.Title, a.Views, a.Copies, a.Edits, a.Blogs)))
            Case "app_article_viewed", "app_article_copied", "app_article_edited", "app_article_post"
                If article IsNot Nothing Then
                    Select Case fields("action")
                        Case "app_article_viewed" : article.Views += 1
                        Case "app_article_copied" : article.Copies += 1
                        Case "app_article_edited" : article.Edits += 1
                        Case "app_article_post" : article.Blogs += 1
                    End Select
                End If
                Return "1"
        End Select
        Return Nothing
    End Function

    ' "id:name:count" for a top category, "id:parent:name:count" for one below it.
    Private Function CategoryRow(ByVal category As String, ByVal index As Integer) As String
        Return (index + 1) & ":" & category & ":" & m_articles.Where(Function(a) a.Category = category).Count
    End Function

    ' "id TAB author TAB title TAB added" rows.
    Private Function ListRows(ByVal found As IEnumerable(Of Article)) As String
        Return String.Join(vbCr, found.Select(Function(a) String.Join(vbTab, a.Id, a.Author, a.Title, a.Added.ToString("yyyy-MM-dd"))))
    End Function

    Private Function Submit(ByVal fields As NameValueCollection, ByVal uniq As String) As String
        Dim body As String = If(fields("body"), "")
        Dim words As Integer = ArticleTool.Spin(body, Function(alternatives) 0).Split({" "c, ChrW(10), ChrW(13)}, StringSplitOptions.RemoveEmptyEntries).Length
        If words < MinimumWords Then Return "-2:" & words
        If m_articles.Any(Function(a) String.Equals(a.Body.Trim, body.Trim, StringComparison.OrdinalIgnoreCase)) Then Return "-3"
        If Array.IndexOf(Categories, fields("category")) = -1 Then Return "-4:Unknown category '" & fields("category") & "'"
        If If(fields("title"), "").Length > 255 Then Return "-4:Data too long for column 'title'"
        If m_articles.Where(Function(a) a.Uniq = uniq).Count >= MaximumPending Then Return "-5"
        m_articles.Add(New Article With {.Id = m_nextId, .Uniq = uniq, .Category = fields("category"), .Title = fields("title"), .Author = fields("author"),
                       .Body = body, .Uniqueness = fields("uniqueness"), .NoChanges = String.Equals(fields("nochanges"), "True", StringComparison.OrdinalIgnoreCase), .Added = Date.Today})
        m_nextId += 1
        Return "1"
    End Function

End Module
