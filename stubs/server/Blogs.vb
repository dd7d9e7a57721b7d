' Stand-in for blogservice.example, which keeps each user's blogs (in memory) and posts articles to
' them. A blog's categories are the article directory's top categories. Each post is recorded as
' blogposts/postN.txt in the data folder: a line "blog TAB category id TAB pubnow TAB title", then
' the article. A missing login (no uniq) answers -1; a blog with no name or a url that is not an
' http address, a post to an unknown blog or category or with no title or text, -2:<message>.
Module Blogs

    ' uniq -> the user's blogs, each {desc, url, username, password}
    Private m_blogs As New Dictionary(Of String, List(Of String()))

    Function Answer(ByVal fields As NameValueCollection) As Object
        Dim uniq As String = If(fields("uniq"), "")
        If uniq = "" Then Return "-1"
        If Not m_blogs.ContainsKey(uniq) Then m_blogs(uniq) = New List(Of String())
        Dim blogs As List(Of String()) = m_blogs(uniq)
        Dim blog As String() = blogs.FirstOrDefault(Function(b) b(0) = fields("desc"))
        Select Case fields("action")
            Case "app_blog_list"
                Return String.Join(vbCrLf, blogs.Select(Function(b) b(0)))
            Case "app_blog_details"
                If blog Is Nothing Then Return ""
                Return String.Join("|", blog) & "|" & String.Join("*", BlogCategories.Select(Function(c) c.Value & "=" & c.Key))
            Case "app_blog_save"
                Dim url As Uri = Nothing
                If If(fields("desc"), "").Trim = "" Then Return "-2:The blog needs a name."
                If Not Uri.TryCreate(fields("url"), UriKind.Absolute, url) OrElse Not url.Scheme.StartsWith("http") Then Return "-2:Could not connect to '" & fields("url") & "'."
                If blog IsNot Nothing AndAlso blog(0) <> fields("odesc") Then Return "-2:There is already a blog named '" & fields("desc") & "'."
                blogs.RemoveAll(Function(b) b(0) = fields("odesc"))
                blogs.Add({fields("desc"), fields("url"), fields("username"), fields("password")})
                Return "1"
            Case "app_blog_delete"
                If blog Is Nothing Then Return "0"
                blogs.Remove(blog)
                Return "1"
            Case "app_blog_post"
                If blog Is Nothing Then Return "-2:There is no blog named '" & fields("desc") & "'."
                If Not BlogCategories.ContainsKey(fields("cat")) Then Return "-2:The blog has no category " & fields("cat") & "."
                If If(fields("title"), "") = "" OrElse If(fields("article"), "") = "" Then Return "-2:The post needs a title and a text."
                Dim folder As String = Path.Combine(Settings("data"), "blogposts")
                Directory.CreateDirectory(folder)
                File.WriteAllText(Path.Combine(folder, "post" & (Directory.GetFiles(folder).Length + 1) & ".txt"), String.Join(vbTab, blog(0), fields("cat"), fields("pubnow"), fields("title")) & vbLf & fields("article"), New UTF8Encoding(False))
                Return "1"
        End Select
        Return Nothing
    End Function

    ' id -> name of every top category of the article directory
    Private Function BlogCategories() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For i As Integer = 0 To Articles.Categories.Length - 1
            If Not Articles.Categories(i).Contains(":") Then result((i + 1).ToString) = Articles.Categories(i)
        Next
        Return result
    End Function

End Module
