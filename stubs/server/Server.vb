' Stand-in for the vendor's web services that RenriMex and its updater call (every
' http://....example/ host the code names). One HttpListener on http://*:PORT/; the programs reach
' it through the proxy setting http_proxy=http://127.0.0.1:PORT, so the listener still sees the
' original host and path. Replies are computed from what was sent and what was stored before.
'
' Usage: StandInServer.exe PORT [exe=path\RenriMex.exe] [data=folder]
Module Server

    ''' <summary>The key=value settings given after the port.</summary>
    Public Settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Sub Main(ByVal args As String())
        For Each arg As String In args.Skip(1)
            Dim pos As Integer = arg.IndexOf("="c)
            If pos > 0 Then Settings(arg.Substring(0, pos)) = arg.Substring(pos + 1)
        Next
        If Not Settings.ContainsKey("data") Then Settings("data") = Path.Combine(Path.GetTempPath(), "renrimex-standin")
        Directory.CreateDirectory(Settings("data"))

        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Stand-in server listening on port " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
            End Try
        Loop
    End Sub

    ''' <summary>The fields of a request: its query string and, for a POST, its form body.</summary>
    Function ReadFields(ByVal request As HttpListenerRequest) As NameValueCollection
        Dim fields As NameValueCollection = System.Web.HttpUtility.ParseQueryString(request.Url.Query)
        If request.HasEntityBody Then
            Using reader As New StreamReader(request.InputStream, Encoding.UTF8)
                fields.Add(System.Web.HttpUtility.ParseQueryString(reader.ReadToEnd()))
            End Using
        End If
        Return fields
    End Function

    Sub Answer(ByVal context As HttpListenerContext)
        Dim host As String = context.Request.Url.Host
        Dim fields As NameValueCollection = ReadFields(context.Request)
        Console.WriteLine(host & " " & fields("action"))
        Dim reply As Object = Nothing
        Select Case host
            Case "account-portal.example"
                reply = Accounts.Answer(fields)
            Case "vendor.example"
                reply = Updates.AnswerUpdater(fields)
            Case "updates.example"
                reply = Updates.AnswerSynonyms(fields)
            Case "spinservice.example"
                reply = SpinGroups.Answer(fields)
            Case "www.spinservice.example"
                reply = Checks.AnswerCopyscape(fields)
            Case "dupcheck.service.example"
                reply = Checks.AnswerDuplicates(fields)
            Case "service.afterthedeadline.com"
                reply = Checks.AnswerGrammar(context.Request.Url.AbsolutePath, fields)
            Case "thesaurus-service.example"
                reply = Thesauri.Answer(fields)
            Case "favsync.example", "favorites-api.example"
                reply = Favorites.Answer(fields)
            Case "articletool.example"
                reply = ArticleTool.Answer(fields)
            Case "spinserver.example"
                reply = Articles.Answer(fields)
            Case "blogservice.example"
                reply = Blogs.Answer(fields)
            Case "service.example"
                reply = Content.Answer(fields)
            Case "feedback.example"
                reply = Feedback.Answer(fields)
        End Select

        Dim data As Byte()
        If reply Is Nothing Then
            context.Response.StatusCode = 404
            data = Encoding.UTF8.GetBytes("Unknown action " & fields("action") & " on " & host)
        ElseIf TypeOf reply Is Byte() Then
            data = DirectCast(reply, Byte())
        Else
            data = Encoding.UTF8.GetBytes(CStr(reply))
        End If
        context.Response.ContentLength64 = data.Length
        context.Response.OutputStream.Write(data, 0, data.Length)
        context.Response.Close()
    End Sub

End Module
