' Runs Google and Bing searches in a WebBrowser control the class owns, scrapes result links out
' of the returned markup, downloads each hit on worker threads and mines the pages for prose.
' GetResults must run first: it fills Results with SearchResult entries, deduplicated by URL, and
' records the keywords and source. FetchResults then starts one GetUrl thread per URL not yet in
' m_urls, throttled by MaxThreads and a per-job timeout, and tracked through the shared m_threads
' list and the m_complete counter. Each GetUrl turns a page into a WebDocument whose content is
' paragraphs separated by blank lines, and appends it to Documents under a lock. GetTopics,
' GetReferences, RandomParagraph and RandomArticle work from Documents, counting recurring phrases
' and picking sentences that contain a topic, with Language choosing the common-word list.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class WebResults

    Dim m_searches As New Hashtable

    ''' <summary>
    ''' One scraped hit. The parsers below set only url and title, and results.Contains compares all
    ''' three fields, so two hits with the same url and title count as equal.
    ''' </summary>
    Public Structure SearchResult
        Public url As String
        Public title As String
        Public description As String
    End Structure

    ''' <summary>
    ''' One entry per fetch in m_threads. Because this is a structure, reading it from the list
    ''' gives a copy, so any change has to be stored back at the same index, as FetchResults and
    ''' GetUrl both do.
    ''' </summary>
    Private Structure ThreadJob
        Public jobThread As Thread
        Public aborted As Boolean
        Public completed As Boolean
        Public started As Date
    End Structure

    ''' <summary>
    ''' A paragraph that contains a search phrase, built by GetReferences. document is a copy of the
    ''' source document without its content, docIndex is that document's position in Documents, and
    ''' keywordsIndex is the 1-based character position of the phrase in paragraph.
    ''' </summary>
    Public Structure WebReference
        Public keywords As String
        Public document As WebDocument
        Public paragraph As String
        Public docIndex As Integer
        Public keywordsIndex As Integer
    End Structure

    ''' <summary>
    ''' 100 is both the default and the highest value the setter accepts.
    ''' </summary>
    Private m_maxThreads As Integer = 100
    Public Property MaxThreads() As Integer
        Get
            Return m_maxThreads
        End Get
        Set(ByVal value As Integer)

            ' Out-of-range values are clamped rather than rejected: 0 becomes 1 and 250 becomes
            ' 100.
            If value < 1 Then value = 1 Else If value > 100 Then value = 100

            m_maxThreads = value

        End Set
    End Property

    ''' <summary>
    ''' Created anew, synchronized, by each FetchResults call because worker threads append to it.
    ''' GetUrl adds its own job and later overwrites it by index.
    ''' </summary>
    Private m_threads As ArrayList
    Public ReadOnly Property Searches() As Hashtable
        Get
            Return m_searches
        End Get
    End Property

    ''' <summary>
    ''' Set by GetResults and stamped on every document by GetUrl. GetTopics also uses it as the
    ''' phrase that absorbs the counts of its own sub-phrases.
    ''' </summary>
    Private m_keywords As String
    Private m_source As String
    ''' <summary>
    ''' Replaced by each GetResults call. FetchResults walks it by index, and GetUrl derives a
    ''' document's rank from that index.
    ''' </summary>
    Private m_results As ArrayList
    Public ReadOnly Property Results() As ArrayList
        Get
            Return m_results
        End Get
    End Property

    ''' <summary>
    ''' A downloaded result page. content holds the paragraphs GetContent kept, each pair separated
    ''' by LF LF, which is the separator GetTopics and GetReferences split on. When no paragraphs
    ''' qualify, content is the whole page as plain text.
    ''' </summary>
    Public Structure WebDocument
        Public source As String
        Public keywords As String
        ''' <summary>
        ''' 1-based position of the hit in Results when it was fetched.
        ''' </summary>
        Public rank As Integer
        Public url As String
        Public title As String
        Public content As String
    End Structure

    ''' <summary>
    ''' GetUrl only appends to this list, from several threads at once, under SyncLock. The list is
    ''' replaced only through the Documents setter.
    ''' </summary>
    Private m_documents As New ArrayList

    Public Property Documents() As ArrayList
        Get
            Return m_documents
        End Get
        Set(ByVal value As ArrayList)
            ' Assigning a saved list also rebuilds m_urls from it, so a later FetchResults skips
            ' every URL already present. A URL that appears twice in the list is recorded once.
            m_documents = value
            m_urls = New Hashtable
            Dim d As WebDocument
            For Each d In m_documents
                If ((Not m_urls.ContainsKey(d.url))) Then
                    m_urls.Add(d.url, True)
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Keys are the URLs already fetched or in flight; every value is True. FetchResults adds a URL
    ''' here before starting its thread, which is what stops a URL repeated later in Results from
    ''' being fetched twice.
    ''' </summary>
    Private m_urls As New Hashtable

    ''' <summary>
    ''' Counts finished results: downloads that succeeded or failed, URLs skipped as already seen,
    ''' and the value FetchResults forces when its final wait times out. Worker threads raise it
    ''' with Interlocked.Increment.
    ''' </summary>
    Private m_complete As Integer
    Public ReadOnly Property Completed() As Integer
        Get
            Return m_complete
        End Get
    End Property

    ''' <summary>
    ''' A single browser serves every search method, and each one navigates it and then pumps
    ''' messages on the calling thread until it loads, so searches run one after another.
    ''' </summary>
    Private m_webBrowser As New WebBrowser


    ''' <summary>
    ''' Optional. Every use is guarded by a Nothing check, so the class also runs without a progress
    ''' bar.
    ''' </summary>
    Private m_progressBar As ToolStripProgressBar
    Public Property ProgressBar() As ToolStripProgressBar
        Get
            Return m_progressBar
        End Get
        Set(ByVal value As ToolStripProgressBar)
            m_progressBar = value
        End Set
    End Property

    ''' <summary>
    ''' Set by Abort and polled between search pages and between fetches. GetResults and
    ''' FetchResults both clear it when they finish, so an abort affects only the run in progress.
    ''' </summary>
    Private m_abort As Boolean
    ''' <summary>
    ''' Words that end a candidate phrase in the private GetTopics. The list is matched against
    ''' lower-cased words and rebuilt whenever Language changes.
    ''' </summary>
    Private m_commonWords() As String

    ''' <summary>
    ''' Characters that end a candidate phrase in GetTopics when a word ends with one. GetReferences
    ''' also turns them into spaces before it searches for a phrase.
    ''' </summary>
    Private m_punctuation() As String

    Public Sub New()
        ' The word and punctuation arrays must exist before any text method runs, because
        ' GetTopics and GetReferences read them without checking.
        BuildArrays()
        ' Stops the browser from showing script-error dialogs while search pages load.
        m_webBrowser.ScriptErrorsSuppressed = True
    End Sub

    ''' <summary>
    ''' Abbreviations that end in '.', loaded from an embedded resource. ReplaceAbbrvs uses them so
    ''' that their dots are not taken for sentence ends.
    ''' </summary>
    Private m_abbrs As New ArrayList

    ''' <summary>
    ''' "English", "Spanish", "French", "Italian", "German" and "Portuguese" have their own word
    ''' lists in BuildArrays; any other value falls back to the English list.
    ''' </summary>
    Private m_language As String = "English"
    Public Property Language() As String
        Get
            Return m_language
        End Get
        Set(ByVal value As String)
            m_language = value
            ' The common-word list is rebuilt as soon as the language changes, so topic extraction
            ' after this point uses the new list.
            BuildArrays()
        End Set
    End Property

    Public Property Keywords() As String
        Get
            Return m_keywords
        End Get
        Set(ByVal value As String)
            m_keywords = value
        End Set
    End Property

    Public Property Urls() As Hashtable
        Get
            Return m_urls
        End Get
        Set(ByVal value As Hashtable)
            ' Replaces the set of known URLs without touching Documents, so the caller controls
            ' which URLs FetchResults will skip.
            m_urls = value
        End Set
    End Property

    Public Sub Abort()
        ' Only raises the flag. The loops it stops all call Application.DoEvents, so a UI handler
        ' can reach this method while a run is in progress, and the run stops at its next check.
        m_abort = True
    End Sub


    ''' <summary>
    ''' The browser advances its ready state only while messages are pumped, so this polls with
    ''' DoEvents. A timeout of 0, which every caller here uses, waits with no limit. A browser
    ''' without an engine (Mono's) stays Uninitialized and never loads, so there is nothing to
    ''' wait for.
    ''' </summary>
    Private Sub WaitForWeb(Optional ByVal timeout As Integer = 0)
        Dim st As Date = Now
        Do While m_webBrowser.ReadyState <> WebBrowserReadyState.Complete AndAlso m_webBrowser.ReadyState <> WebBrowserReadyState.Uninitialized
            Application.DoEvents()
            If timeout > 0 Then
                If Date.Now.Subtract(st).TotalSeconds >= timeout Then
                    Exit Do
                End If
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Builds a Google query URL, loads it in the shared browser and walks the page markup. Each
    ''' occurrence of the first result marker found yields an href and an anchor title. It returns
    ''' an empty list when no marker appears at all.
    ''' </summary>
    Private Function GoogleResults(ByVal keywords As String, _
            Optional ByVal startAt As Integer = 0, Optional ByVal language As String = "English", _
            Optional ByVal querySuffix As String = "") As ArrayList

        Dim results As New ArrayList
        Dim google As String = ""
        Dim itms As New ArrayList
        Dim ends As New ArrayList
        Dim countryCode As String = ""
        Dim html As String
        Dim done As Boolean = False

        ' Language names pick a Google domain directly. Any other value is treated as a country
        ' name and looked up in GetGoogleUrl.
        Select Case language
            Case "English" : google = "www.google.com" : countryCode = "US"
            Case "Spanish" : google = "www.google.com.mx" : countryCode = "MX"
            Case "French" : google = "www.google.fr" : countryCode = "FR"
            Case "German" : google = "www.google.de" : countryCode = "DE"
            Case "Italian" : google = "www.google.it" : countryCode = "IT"
            Case "Portuguese" : google = "www.google.pt" : countryCode = "PT"
            Case "Russian" : google = "www.google.ru" : countryCode = "RU"
            Case Else
                google = GetGoogleUrl(language)
                If language = "USA" Then countryCode = "US" Else countryCode = GoogleCountryCode(google)
        End Select

        Dim searchUrl As String = ""

        ' UrlEncode turns spaces into '+' and double quotes into %22, so the %22 test below
        ' detects a phrase the caller already quoted.
        keywords = System.Web.HttpUtility.UrlEncode(keywords)

        ' A query that already contains a quoted part, such as site:ezinearticles.com "my dog", is
        ' sent as it is. Otherwise the whole query is wrapped in %22 for an exact-phrase search:
        ' "my dog" becomes q=%22my+dog%22. querySuffix is appended after the closing quote.
        If keywords.IndexOf("%22") > -1 Then
            keywords = keywords.Replace("""", "%22")
            searchUrl = "http://" & google & "/search?hl=en&as_qdr=all&q=" & _
                          keywords & querySuffix & "&btnG=Search"
        Else
            searchUrl = "http://" & google & "/search?hl=en&as_qdr=all&q=%22" & _
                         keywords & "%22" & querySuffix & "&btnG=Search"
        End If

        ' The first page (startAt 0) carries no start parameter. Page 2 from GetResults sends
        ' start=100.
        If startAt > 0 Then searchUrl &= "&start=" & startAt.ToString()

        ' The body runs once, because done is set to True on the first pass.
        Do

            ' The extra header string overrides the browser's User-Agent for this request only.
            m_webBrowser.Navigate(searchUrl, "_self", Nothing, "User-Agent: Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 6.0)")

            WaitForWeb()

            ' The markers below are matched against the HTML the browser serialises, with case
            ' mattering, including upper-case tag names and unquoted class values. A browser that
            ' loaded nothing has no document, so its page reads as empty.
            If m_webBrowser.Document Is Nothing Then html = "" Else html = m_webBrowser.Document.Body.InnerHtml
            done = True

        Loop Until done

        Dim sHtml As String = html
        ' Two alternative result markers, each paired with the text that closes its title. idx
        ' picks the first marker present on the page and uses it for the whole scan.
        itms.Add("<A class=l") : ends.Add("</A>")
        itms.Add("<H3 class=r>") : ends.Add("</A>")

        Dim idx As Integer = -1
        For j = 0 To itms.Count - 1
            If sHtml.IndexOf(itms(j)) > -1 Then
                idx = j
                Exit For
            End If
        Next

        If idx = -1 Then
            Return New ArrayList
        End If

        Dim p As Integer = sHtml.IndexOf(itms(idx))
        Dim p2 As Integer
        Dim url, title As String

        ' The scan ends when the marker is no longer found, because IndexOf then returns -1.
        While p > 0
            ' The URL is the text between href=" and the next double quote.
            p = sHtml.IndexOf("href=""", p)
            p += 6
            p2 = sHtml.IndexOf(""""c, p)
            url = sHtml.Substring(p, p2 - p)
            If url.StartsWith("/url?q=") Then
                url = url.Substring(7)
                url = url.Substring(0, url.IndexOf("&amp;"))
            End If

            ' The title runs from the end of the opening tag to the closing marker and is then
            ' passed through HtmlHelper.HtmlStripTags.
            p = sHtml.IndexOf(">", p2)
            p += 1
            p2 = sHtml.IndexOf(ends(idx), p)
            title = HtmlStripTags.HtmlHelper.HtmlStripTags(sHtml.Substring(p, p2 - p), True, True)

            Dim result As New SearchResult
            result.url = url
            result.title = title

            ' A repeat of an earlier hit ends the whole scan rather than being skipped, so nothing
            ' after the first repeat is read.
            If results.Contains(result) Then Exit While
            results.Add(result)

            ' The next search starts after this hit's closing tag, so each hit is read once.
            p = sHtml.IndexOf(itms(idx), p2)

        End While

        Return results

    End Function

    ''' <summary>
    ''' Searches Google Scholar for the exact phrase and collects each result's link and title,
    ''' leaving out links that end in .pdf or .PDF.
    ''' </summary>
    Private Function GoogleScholarResults(ByVal keywords As String, _
            Optional ByVal startAt As Integer = 0, Optional ByVal language As String = "English", _
            Optional ByVal manualHTML As String = "") As ArrayList

        Dim results As New ArrayList
        Dim google As String = ""
        Dim html As String

        google = "scholar.google.com"

        Dim searchUrl As String = ""

        ' Only spaces are encoded here. Quotes and other characters in the keywords go into the
        ' URL unchanged.
        keywords = keywords.Replace(" ", "+")

        ' num=100 asks for 100 results per page, which matches the stride of 100 that GetResults
        ' uses for start.
        searchUrl = "http://" & google & "/scholar?q=%22" & _
                      keywords & "%22&hl=en&btnG=Search&as_sdtp=on&num=100"

        If startAt > 0 Then searchUrl &= "&start=" & startAt.ToString()

        m_webBrowser.Navigate(searchUrl)

        WaitForWeb()

        html = m_webBrowser.Document.Body.InnerHtml

        Dim sHtml As String = html

        ' Each result is located by its <H3> heading, and the first href after it is taken as the
        ' link.
        Dim p As Integer = sHtml.IndexOf("<H3>")
        Dim p2 As Integer
        Dim url, title As String

        While p > 0
            p = sHtml.IndexOf("href=""", p)
            p += 6
            p2 = sHtml.IndexOf(""""c, p)
            url = sHtml.Substring(p, p2 - p)
            p = sHtml.IndexOf(">", p2)
            p += 1
            p2 = sHtml.IndexOf("</A>", p)
            title = HtmlStripTags.HtmlHelper.HtmlStripTags(sHtml.Substring(p, p2 - p), True, True)

            ' PDF links are dropped here, so a page of nothing but PDFs produces an empty list.
            If (Not url.EndsWith(".pdf")) AndAlso (Not url.EndsWith(".PDF")) Then
                Dim result As New SearchResult
                result.url = url
                result.title = title

                ' As in GoogleResults, a repeated hit stops the scan instead of being skipped.
                If results.Contains(result) Then Exit While
                results.Add(result)
            End If

            p = sHtml.IndexOf("<H3>", p2)

        End While

        Return results

    End Function

    ''' <summary>
    ''' Searches Google's /unclesam path for the exact phrase, 100 results per page, and collects
    ''' the link and title of each result.
    ''' </summary>
    Private Function GoogleUSGovtResults(ByVal keywords As String, _
            Optional ByVal startAt As Integer = 0, Optional ByVal language As String = "English", _
            Optional ByVal manualHTML As String = "") As ArrayList

        Dim results As New ArrayList
        Dim google As String = ""
        Dim html As String

        google = "www.google.com"

        Dim searchUrl As String = ""

        keywords = keywords.Replace(" ", "+")

        searchUrl = "http://" & google & "/unclesam?hl=en&q=%22" & _
                      keywords & "%22&btnG=Search&num=100"

        If startAt > 0 Then searchUrl &= "&start=" & startAt.ToString()

        m_webBrowser.Navigate(searchUrl)

        WaitForWeb()

        html = m_webBrowser.Document.Body.InnerHtml

        Dim sHtml As String = html

        ' The first result is found by its anchor class. Later results are searched with a
        ' trailing space after the class name.
        Dim p As Integer = sHtml.IndexOf("<A class=l")
        Dim p2 As Integer
        Dim url, title As String

        While p > 0
            p = sHtml.IndexOf("href=""", p)
            p += 6
            p2 = sHtml.IndexOf(""""c, p)
            url = sHtml.Substring(p, p2 - p)
            p = sHtml.IndexOf(">", p2)
            p += 1
            p2 = sHtml.IndexOf("</A>", p)
            title = HtmlStripTags.HtmlHelper.HtmlStripTags(sHtml.Substring(p, p2 - p), True, True)

            Dim result As New SearchResult
            result.url = url
            result.title = title

            ' A repeated hit stops the scan instead of being skipped.
            If results.Contains(result) Then Exit While
            results.Add(result)

            p = sHtml.IndexOf("<A class=l ", p2)

        End While

        Return results

    End Function

    ''' <summary>
    ''' Searches Google News and collects each headline link and title, leaving out PDF links.
    ''' Unlike the other search methods, the keywords are not wrapped in quotes.
    ''' </summary>
    Private Function GoogleNewsResults(ByVal keywords As String, _
            Optional ByVal startAt As Integer = 0, Optional ByVal language As String = "English", _
            Optional ByVal manualHTML As String = "") As ArrayList

        Dim results As New ArrayList
        Dim google As String = ""
        Dim html As String

        google = "news.google.com"

        Dim searchUrl As String = ""

        keywords = keywords.Replace(" ", "+")

        searchUrl = "http://" & google & "/news/search?aq=f&pz=1&cf=all&ned=us&hl=en&q=" & _
                      keywords & "&num=100"

        If startAt > 0 Then searchUrl &= "&start=" & startAt.ToString()

        m_webBrowser.Navigate(searchUrl)

        WaitForWeb()

        html = m_webBrowser.Document.Body.InnerHtml

        Dim sHtml As String = html

        ' Each result is located by its title heading, and the first href after it is taken as the
        ' headline link.
        Dim p As Integer = sHtml.IndexOf("<H2 class=title>")
        Dim p2 As Integer
        Dim url, title As String

        While p > 0
            p = sHtml.IndexOf("href=""", p)
            p += 6
            p2 = sHtml.IndexOf(""""c, p)
            url = sHtml.Substring(p, p2 - p)
            p = sHtml.IndexOf(">", p2)
            p += 1
            p2 = sHtml.IndexOf("</A>", p)
            title = HtmlStripTags.HtmlHelper.HtmlStripTags(sHtml.Substring(p, p2 - p), True, True)

            If (Not url.EndsWith(".pdf")) AndAlso (Not url.EndsWith(".PDF")) Then
                Dim result As New SearchResult
                result.url = url
                result.title = title

                If results.Contains(result) Then Exit While
                results.Add(result)
            End If

            p = sHtml.IndexOf("<H2 class=title>", p2)

        End While

        Return results

    End Function

    Private Function BingResults(ByVal keywords As String, _
           Optional ByVal startAt As Integer = 0, Optional ByVal language As String = "English", _
           Optional ByVal querySuffix As String = "") As ArrayList

        Dim results As New ArrayList
        Dim bing As String = ""
        Dim itms As New ArrayList
        Dim ends As New ArrayList
        Dim countryCode As String = ""

        ' The country code and host are worked out the same way as in GoogleResults.
        Select Case language
            Case "English" : bing = "www.bing.com" : countryCode = "US"
            Case "Spanish" : bing = "www.bing.com.mx" : countryCode = "MX"
            Case "French" : bing = "www.bing.fr" : countryCode = "FR"
            Case "German" : bing = "www.bing.de" : countryCode = "DE"
            Case "Italian" : bing = "www.bing.it" : countryCode = "IT"
            Case "Portuguese" : bing = "www.bing.pt" : countryCode = "PT"
            Case "Russian" : bing = "www.bing.ru" : countryCode = "RU"
            Case Else
                bing = GetGoogleUrl(language)
                If language = "USA" Then countryCode = "US" Else countryCode = GoogleCountryCode(bing)
                If countryCode = "uk" Then countryCode = "GB"
                bing = bing.Replace("google", "bing")
        End Select

        Dim searchUrl As String = ""
        ' Spaces become '+', and in the quoted branch quotes become %22. No other character is
        ' encoded.
        keywords = keywords.Replace(" ", "+")
        Dim url As String
        If keywords.IndexOf(""""c) > -1 Then
            'http://www.bing.com/search?q=%22my+dog+has%22&go=&form=QBLH&filt=rf&count=50
            keywords = keywords.Replace("""", "%22")
            url = "http://www.bing.com/search?q=" & keywords & "&go=&form=QBLH&filt=rf&count=50"
        Else
            'http://www.bing.com/search?q=%22my+dog+has%22&go=&form=QBLH&filt=rf&count=50
            url = "http://www.bing.com/search?q=%22" & keywords & "%22&go=&form=QBLH&filt=rf&count=50"
        End If
        ' first is the 1-based index of the first result. GetResults passes 1, 51, 101 and so on,
        ' matching count=50.
        If startAt > 0 Then url &= "&first=" & startAt.ToString()

        m_webBrowser.Navigate(url)

        WaitForWeb()

        Dim html As String = m_webBrowser.Document.Body.InnerHtml

        Dim sHtml As String = html

        ' Only one marker pair exists for Bing, so idx is either 0 or -1.
        itms.Add("<H3><A ") : ends.Add("</A>")

        Dim idx As Integer = -1
        For j = 0 To itms.Count - 1
            If sHtml.IndexOf(itms(j)) > -1 Then
                idx = j
                Exit For
            End If
        Next

        If idx = -1 Then
            ' When the first page shows no results, the keywords and the page HTML are posted
            ' through EasyHttp before the empty list is returned.
            If startAt = 0 Then
                Dim eh As New EasyHttp
                eh.Send("http://reports.example/debug.php", _
                          "cmd=debug_data&keywords=" & System.Web.HttpUtility.UrlEncode(keywords) & _
                          "&html=" & System.Web.HttpUtility.UrlEncode(html), EasyHttp.HTTPMethod.HTTP_POST, "")
            End If
            Return New ArrayList
        End If

        Dim p As Integer = sHtml.IndexOf(itms(idx))
        Dim p2 As Integer

        ' Unlike the Google parsers, nothing here checks for repeats. GetResults removes duplicate
        ' URLs afterwards.
        While p > 0
            p = sHtml.IndexOf("href=""", p) + 6
            p2 = sHtml.IndexOf(""""c, p)
            url = sHtml.Substring(p, p2 - p)

            p = sHtml.IndexOf(">", p2) + 1
            p2 = sHtml.IndexOf(CStr(ends(idx)), p)
            Dim title As String = HtmlStripTags.HtmlHelper.HtmlStripTags(sHtml.Substring(p, p2 - p), True, True)

            Dim result As New SearchResult
            result.url = url
            result.title = title
            results.Add(result)

            p = sHtml.IndexOf(CStr(itms(idx)), p2)

        End While

        Return results

    End Function

    ''' <summary>
    ''' Runs the chosen source for the requested number of pages and merges the hits into Results,
    ''' keeping the first hit for each URL. It also records keywords and source for the later
    ''' FetchResults call and returns the same list that Results exposes.
    ''' </summary>
    Public Function GetResults(ByVal keywords As String, ByVal pages As Integer, ByVal source As String, ByVal country As String) As ArrayList

        Dim allResults As ArrayList
        Dim urls As New Hashtable
        Dim result As SearchResult

        ' The progress bar counts pages here. FetchResults later reuses it to count downloads.
        If (Not m_progressBar Is Nothing) Then
            m_progressBar.Value = 0
            m_progressBar.Maximum = pages
        End If

        m_results = New ArrayList

        m_complete = 0

        ' Keywords are normalised before use: "  \"My Dog\" " becomes "my dog". Only a single pair
        ' of outer quotes is removed.
        keywords = keywords.Trim().ToLower()

        If keywords.StartsWith("""") AndAlso keywords.EndsWith("""") Then
            keywords = keywords.Substring(1, keywords.Length - 2)
        End If

        m_keywords = keywords
        m_source = source

        ' Page i starts at result (i - 1) * 100 for the Google sources.
        For i As Integer = 1 To pages

            Select Case source
                Case "Google"
                    allResults = GoogleResults(keywords, (i - 1) * 100, country)
                Case "Google PDFs"
                    allResults = GoogleResults(keywords, (i - 1) * 100, country, " filetype:pdf")
                Case "Google DOCs"
                    allResults = GoogleResults(keywords, (i - 1) * 100, country, " filetype:doc")
                Case "EzineArticles"
                    ' The site-restricted query contains quotes, so GoogleResults sends it
                    ' unchanged instead of wrapping the whole query in another phrase.
                    allResults = GoogleResults("site:ezinearticles.com """ & keywords & """", (i - 1) * 100, country, "")
                Case "ArticlesBase"
                    allResults = GoogleResults("site:articlesbase.com """ & keywords & """", (i - 1) * 100, country, "")
                Case "Google Scholar"
                    allResults = GoogleScholarResults(keywords, (i - 1) * 100, m_language)
                Case "Google US Gov't"
                    allResults = GoogleUSGovtResults(keywords, (i - 1) * 100)
                Case "Bing"
                    ' Bing pages hold 50 results and are 1-based: page 1 starts at 1 and page 2 at
                    ' 51.
                    allResults = BingResults(keywords, (i - 1) * 50 + 1, country)
                Case "Google News"
                    allResults = GoogleNewsResults(keywords, (i - 1) * 100, country)
                Case "Google Articles"
                    allResults = GoogleResults("""" & keywords & """ article", (i - 1) * 100, country)
                Case "Google Reviews"
                    allResults = GoogleResults("""" & keywords & """ review", (i - 1) * 100, country)
            End Select

            If (Not m_progressBar Is Nothing) Then
                m_progressBar.Value += 1
            End If

            ' urls is local to this call, so duplicates are removed across pages of one run but
            ' not against earlier runs. FetchResults handles those through m_urls.
            For Each result In allResults
                If Not urls.ContainsKey(result.url) Then
                    m_results.Add(result)
                    urls.Add(result.url, True)
                End If
            Next

            ' Abort is checked only after a whole page has been fetched and merged.
            If m_abort Then
                Exit For
            End If

        Next

        ' Clearing the flag here means an Abort during this call does not cancel the next one.
        m_abort = False

        Return m_results

    End Function

    ''' <summary>
    ''' Downloads every page in Results on worker threads. At most MaxThreads jobs run at once, and
    ''' any job older than the timeout is aborted. The method then waits for the downloads to
    ''' finish. It must follow GetResults, because it reads m_results and m_source.
    ''' </summary>
    Public Sub FetchResults()

        Dim counted As Integer

        Dim result As SearchResult
        ' More threads means a shorter per-job timeout. With 100 threads it is 65 - 50 = 15
        ' seconds; with 10 threads, 60 seconds.
        Dim timeout As Integer = 65 - m_maxThreads / 2
        ' Google PDFs gets a fixed 30-second timeout whatever the thread count.
        If m_source = "Google PDFs" Then timeout = 30
        m_threads = ArrayList.Synchronized(New ArrayList)
        Dim job As ThreadJob
        If (Not m_progressBar Is Nothing) Then
            m_progressBar.Value = 0
            m_progressBar.Maximum = m_results.Count
            System.Windows.Forms.Application.DoEvents()
        End If
        ' r can be decremented inside the loop, so one index may be visited several times while
        ' the method waits for a free slot.
        For r As Integer = 0 To m_results.Count - 1

            ' On abort, every thread that registered itself is aborted before the loop stops.
            ' Placeholder jobs have no thread and are skipped.
            If m_abort Then
                For i As Integer = 0 To m_threads.Count - 1
                    job = m_threads(i)
                    If Not job.jobThread Is Nothing Then
                        job.jobThread.Abort()
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next
                Exit For
            End If

            ' Counts jobs still running and expires any that passed the timeout. Counting stops at
            ' m_maxThreads, since that already means no slot is free.
            counted = 0
            For t As Integer = 0 To m_threads.Count - 1

                job = m_threads(t)

                If Not job.completed AndAlso Not job.aborted Then
                    If Date.Now.Subtract(job.started).TotalSeconds > timeout Then
                        job.aborted = True
                        job.completed = True
                        If Not job.jobThread Is Nothing Then job.jobThread.Abort()
                        ' job is a copy of the list entry, so its new flags only take effect once
                        ' it is stored back.
                        m_threads(t) = job
                    Else
                        counted += 1
                        If counted >= m_maxThreads Then
                            Exit For
                        End If
                    End If
                End If

                System.Windows.Forms.Application.DoEvents()

            Next

            result = m_results(r)

            ' A URL already fetched, or already started earlier in this run, counts as complete at
            ' once. The placeholder job is marked completed so the scans above ignore it.
            If m_urls.ContainsKey(result.url) Then
                Interlocked.Increment(m_complete)
                m_threads.Add(New ThreadJob() With {.completed = True})
            ElseIf counted < m_maxThreads Then
                ' The URL is recorded before the thread starts, so a repeat of it later in Results
                ' takes the branch above.
                m_urls.Add(result.url, True)
                Dim t As New Thread(AddressOf GetUrl)
                ' The thread receives the index into m_results, not the result itself, and
                ' registers its own ThreadJob once it runs.
                t.Start(r)
            Else
                ' No free slot: wait a quarter second while pumping messages, then undo the loop's
                ' increment so the same result is tried again.
                Sleep(250)
                r -= 1
            End If

            If (Not m_progressBar Is Nothing) Then
                ' The bar only moves while m_complete is below Maximum, so it never reaches its
                ' end before the final reset.
                If m_progressBar.Value <> m_complete AndAlso m_complete < m_progressBar.Maximum Then
                    m_progressBar.Value = m_complete
                End If
            End If

            System.Windows.Forms.Application.DoEvents()

        Next

        If Not m_abort Then
            Dim st As Date = Date.Now
            ' The wait ends when m_complete reaches m_results.Count. It also ends once timeout
            ' seconds have passed since the wait began, and then m_complete is forced to that
            ' value.
            Do While m_complete < m_results.Count
                ' Same expiry and counting pass as in the dispatch loop, repeated until every
                ' result is accounted for.
                counted = 0
                For t As Integer = 0 To m_threads.Count - 1

                    job = m_threads(t)

                    If Not job.completed AndAlso Not job.aborted Then
                        If Date.Now.Subtract(job.started).TotalSeconds > timeout Then
                            job.aborted = True
                            job.completed = True
                            If Not job.jobThread Is Nothing Then job.jobThread.Abort()
                            System.Windows.Forms.Application.DoEvents()
                            m_threads(t) = job
                            System.Windows.Forms.Application.DoEvents()
                        Else
                            counted += 1
                            If counted >= m_maxThreads Then
                                Exit For
                            End If
                        End If
                    End If

                    System.Windows.Forms.Application.DoEvents()

                Next

                ' This limit runs from the start of the wait, not per job. With 15-second jobs,
                ' whatever is still running after 15 seconds of waiting is abandoned, and
                ' m_complete is set to the total.
                If Date.Now.Subtract(st).TotalSeconds > timeout Then
                    m_complete = m_results.Count
                    Exit Do
                End If

                If (Not m_progressBar Is Nothing) Then
                    If m_complete > m_progressBar.Value AndAlso m_complete < m_progressBar.Maximum Then
                        m_progressBar.Value = m_complete
                    End If
                End If

                System.Windows.Forms.Application.DoEvents()

                If m_abort Then Exit Do
            Loop

            ' The bar is cleared when the wait ends normally. After an abort it keeps its last
            ' value.
            If (Not m_progressBar Is Nothing) Then m_progressBar.Value = 0
        End If

        m_abort = False

    End Sub

    ''' <summary>
    ''' Waits without blocking the message loop: DoEvents keeps running until the time is up, so the
    ''' UI and the browser stay responsive. The CPU stays busy for the whole wait.
    ''' </summary>
    Private Sub Sleep(ByVal milliseconds As Integer)
        Dim st As Date = Now
        Do While Date.Now.Subtract(st).TotalMilliseconds < milliseconds
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub


    ''' <summary>
    ''' Worker-thread body started by FetchResults for one index into m_results. It downloads the
    ''' page, extracts title and content into a WebDocument, adds it to Documents, then marks its
    ''' job complete and raises m_complete. The document is added even when the download fails.
    ''' </summary>
    Private Sub GetUrl(ByVal idx As Integer)

        Dim paragraphs As ArrayList
        Dim doc As New WebDocument
        Dim html As String = ""
        Dim job As New ThreadJob

        ' FetchResults only passes indexes below m_results.Count, so this loop normally exits at
        ' once.
        Do While m_results.Count - 1 < idx
            System.Windows.Forms.Application.DoEvents()
        Loop

        Dim result As SearchResult = m_results(idx)
        job.jobThread = Thread.CurrentThread
        job.started = Date.Now
        ' ArrayList.Add returns the new entry's index, which is kept so the finished job can be
        ' written back over it.
        Dim jobIdx As Integer = m_threads.Add(job)
        System.Windows.Forms.Application.DoEvents()
        doc.rank = idx + 1
        ' Links taken from page markup keep their &amp; entities. Decoding them here gives the
        ' real query string.
        doc.url = result.url.Replace("&amp;", "&")
        doc.keywords = m_keywords
        doc.source = m_source

        Dim content As String = ""
        Dim wordCount As Integer = 0

        Try

            Dim webrequest As HttpWebRequest = CType(HttpWebRequest.Create(doc.url), HttpWebRequest)
            ' Each request gives up after 10 seconds, which is separate from the per-job timeout
            ' FetchResults enforces by aborting the thread.
            webrequest.UserAgent = "Googlebot/2.1 (+http://www.google.com/bot.html)"
            webrequest.Timeout = 10000
            Using webresponse As HttpWebResponse = CType(webrequest.GetResponse(), HttpWebResponse)
            ' The body is always read as UTF-8, whatever charset the server declares.
            Dim respStream As New StreamReader(webresponse.GetResponseStream, Encoding.UTF8)
            ' Entities are decoded before parsing, so the title and the paragraph tests see plain
            ' quotes, dashes and spaces.
            html = ReplaceSpecialChars(respStream.ReadToEnd())
            doc.title = GetTitle(html)
            paragraphs = GetContent(html)

            For Each paragraph As String In paragraphs
                ' Paragraphs are joined with LF LF, the separator GetTopics and GetReferences
                ' later split on.
                content &= paragraph & vbLf & vbLf
            Next

            ' When GetContent finds no usable prose, the whole page becomes content as plain text.
            If content.Length = 0 Then
                content = HtmlStripTags.HtmlHelper.HtmlStripTags(html, True, True)
                ' Runs of spaces are collapsed in at most 1000 passes. Each Replace halves a long
                ' run, so only extreme pages stop early.
                While content.IndexOf("  ") > -1
                    content = content.Replace("  ", " ")
                    wordCount += 1
                    If wordCount > 1000 Then Exit While
                End While
            End If

            doc.content = content

            End Using
        Catch ex As Exception
            ' A failed download still produces a document, titled "ERROR" with empty content, so
            ' it is counted and its URL stays in m_urls.
            doc.title = "ERROR"
            doc.content = ""
        End Try

        ' Many GetUrl threads append at the same time, so the shared list is locked for each Add.
        SyncLock m_documents
            m_documents.Add(doc)
        End SyncLock

        ' m_complete rises only after the document is in the list, so a count equal to
        ' Results.Count means every fetched document has been added.
        Interlocked.Increment(m_complete)
        job.completed = True

        ' The job is written back only if its slot still exists in the current list.
        If m_threads.Count > jobIdx Then m_threads(jobIdx) = job

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Copies the response body to outfile in blocks of up to 4096 bytes, creating or overwriting
    ''' the file. The copy ends when Read returns 0.
    ''' </summary>
    Private Sub DownloadBinaryFile(ByVal url As String, ByVal outfile As String)

        ' A VB array bound of 4096 gives 4097 elements. Reads use only the first 4096.
        Dim buffer(4096) As Byte
        Dim read As Integer

        Dim webrequest As HttpWebRequest = CType(HttpWebRequest.Create(url), HttpWebRequest)
        Dim webresponse As HttpWebResponse = CType(webrequest.GetResponse(), HttpWebResponse)
        Dim respStream As Stream = webresponse.GetResponseStream
        Dim file As New IO.FileStream(outfile, IO.FileMode.Create)
        Dim writer As New BinaryWriter(file)

        read = 0
        Do
            read = respStream.Read(buffer, 0, 4096)
            If (read > 0) Then
                writer.Write(buffer, 0, read)
            End If
        Loop While (read > 0)

        writer.Close()
        webresponse.Close()

    End Sub

    ''' <summary>
    ''' Returns the trimmed text between the first &lt;title&gt; and the first &lt;/title&gt;, found
    ''' case-insensitively, with its original casing kept. "&lt;TITLE&gt; News &lt;/TITLE&gt;" gives
    ''' "News". Without either tag the result is "".
    ''' </summary>
    Private Function GetTitle(ByRef html As String) As String

        Dim p, p2 As Integer
        Dim title As String = ""
        Dim html2 As String = html.ToLower()
        p = html2.IndexOf("<title>")
        If p > -1 Then
            p2 = html2.IndexOf("</title>")
            If p2 > -1 Then
                p += 7
                ' The lower-cased copy is used only to find positions, so the cut relies on
                ' ToLower keeping the string the same length.
                title = html.Substring(p, p2 - p)
            End If
        End If
        Return title.Trim
    End Function

    'In case we are unable to read the html's structure
    ' we can strip the content from the html in a generic
    ' manner
    Private Function StripHtml(ByVal html As String) As String

        ' Keeps the text between tags. Text after the last tag is not added. The result is "" when
        ' the input has no '<', when a '<' has no matching '>', or when more than 1000 tags are
        ' passed, because Exit Try skips the first Return.
        Dim p, p2, wordCount As Integer
        Dim sb As New StringBuilder

        Try
            p2 = -1
            p = html.IndexOf("<")
            While p > -1
                p2 += 1
                sb.Append(html.Substring(p2, p - p2))
                p2 = html.IndexOf(">", p)
                If p2 = -1 Then Exit Try
                p = html.IndexOf("<", p2)
                wordCount += 1
                If wordCount > 1000 Then Exit Try
            End While

            Return sb.ToString()
        Catch ex As Exception
        End Try

        Return ""

    End Function

    ''' <summary>
    ''' Reduces a page to its prose. The body is split into lines at block tags, and only lines that
    ''' look like several complete sentences are kept. Kept lines that sit together form groups; a
    ''' group must hold at least two paragraphs, and the groups together must reach about 250 words.
    ''' Otherwise the list comes back empty and GetUrl falls back to the whole page text.
    ''' </summary>
    Private Function GetContent(ByRef html As String) As ArrayList

        Dim body As String = ""
        Dim paragraphs, sentences As ArrayList
        Dim p As Integer
        Dim p2 As Integer
        Dim html2 As String
        Dim sencepts As New ArrayList
        Dim sen As String
        Dim endofsenc As New ArrayList
        Dim paras As String()
        Dim s As String
        Dim s2, s3 As String
        paragraphs = New ArrayList
        sentences = New ArrayList
        sencepts = New ArrayList

        ' A kept paragraph must end with one of these characters.
        sentences.Add(".")
        sentences.Add("!")
        sentences.Add("?")

        html2 = html.ToLower()

        ' A page without both <body and </body> yields no paragraphs, and so an empty list.
        p = html2.IndexOf("<body")

        If p > -1 Then
            p2 = html2.IndexOf("</body>")
            If p2 > -1 Then
                ' Skips past the attributes of the body tag to the first character of its content.
                p = html2.IndexOf(">", p) + 1
                body = html.Substring(p, p2 - p)

                ' Block tags become [*BREAK*] markers before the other tags are removed, so line
                ' structure survives the stripping and reappears as blank lines.
                body = FormatHTMLBreaks(body)
                body = HtmlStripTags.HtmlHelper.HtmlStripTags(body, True, True)
                body = body.Replace("[*BREAK*]", vbCrLf & vbCrLf)

                ' Blank lines are collapsed so that every remaining line break separates one
                ' candidate paragraph from the next.
                While body.IndexOf(vbCrLf & vbCrLf) > -1
                    body = body.Replace(vbCrLf & vbCrLf, vbCrLf)
                    System.Windows.Forms.Application.DoEvents()
                End While

                While body.IndexOf(vbCrLf) > -1
                    body = body.Replace(vbCrLf, vbLf)
                    System.Windows.Forms.Application.DoEvents()
                End While

                ' Split(vbLf) cuts on the line-feed character, giving one candidate per line.
                paras = body.Split(vbLf)

                For Each para As String In paras
                    s = para
                    s = s.Trim
                    ' IsMultiSentence takes s ByRef and puts its abbreviation-protected form back,
                    ' so kept paragraphs carry "[*]" in place of abbreviation dots. Later code
                    ' restores them with Replace("[*]", ".").
                    If s.Length > 0 AndAlso IsMultiSentence(s) Then
                        s2 = s.Substring(0, 1)
                        ' The first character must not be a digit and must equal its upper-case
                        ' form. That rejects lower-case starts but accepts punctuation, which has
                        ' no case.
                        If (Not IsNumeric(s2)) AndAlso s2 = s2.ToUpper Then
                            s3 = s.Substring(s.Length - 1)
                            ' Ending in "..." or without a sentence mark makes the line a section
                            ' break. Runs of such lines leave a single "[SECTION]".
                            If (Not s.EndsWith("...")) And sentences.Contains(s3) Then
                                paragraphs.Add(s)
                            Else
                                If paragraphs.Count > 0 Then
                                    If paragraphs(paragraphs.Count - 1) <> "[SECTION]" Then
                                        paragraphs.Add("[SECTION]")
                                    End If
                                Else
                                    paragraphs.Add("[SECTION]")
                                End If
                            End If
                        End If
                    End If
                Next

            End If
        End If

        ' Paragraphs between section breaks form a group. Groups with a single paragraph are
        ' dropped as isolated text.
        sencepts = New ArrayList
        For Each s In paragraphs
            If s = "[SECTION]" Then
                If sencepts.Count > 1 Then
                    endofsenc.Add(sencepts)
                End If
                sencepts = New ArrayList
            Else
                sencepts.Add(s)
            End If
        Next
        If sencepts.Count > 1 Then
            endofsenc.Add(sencepts)
        End If

        s = ""

        paragraphs = New ArrayList

        For Each sencepts In endofsenc
            For Each sen In sencepts
                paragraphs.Add(sen)
                s &= sen & " "
            Next
        Next

        ' s holds every kept paragraph followed by a space, so the split counts words plus one.
        ' Fewer than 250 empties the result.
        If s.Split(" "c).Length < 250 Then
            paragraphs = New ArrayList
        End If

        Return paragraphs

    End Function

    ''' <summary>
    ''' Decodes a fixed set of HTML entities into plain characters in one pass per entry.
    ''' </summary>
    Private Function ReplaceSpecialChars(ByVal html As String) As String

        Dim items, chars As ArrayList

        items = New ArrayList
        chars = New ArrayList

        items.Add("&nbsp;") : chars.Add(" ")
        ' The order of replacements matters. &amp; is decoded second, so "&amp;lt;" becomes "&lt;"
        ' and then "<" in the same pass. Entities not listed here are left as they are.
        items.Add("&amp;") : chars.Add("&")
        items.Add("&quot;") : chars.Add(""""c)
        items.Add("&lt;") : chars.Add("<")
        items.Add("&gt;") : chars.Add(">")
        items.Add("&reg;") : chars.Add("")
        items.Add("&copy;") : chars.Add("")
        items.Add("&bull;") : chars.Add("")
        items.Add("&trade;") : chars.Add("")
        items.Add("&#8220;") : chars.Add(""""c)
        items.Add("&#8221;") : chars.Add(""""c)
        items.Add("&#8217;") : chars.Add("'")
        items.Add("&#8211;") : chars.Add("--")
        items.Add("&#8212;") : chars.Add("--")
        items.Add("&#8230;") : chars.Add("...")
        items.Add("&rsquo;") : chars.Add("'")
        items.Add("&lsquo;") : chars.Add("'")
        items.Add("&rdquo;") : chars.Add(""""c)
        items.Add("&ldquo;") : chars.Add(""""c)
        items.Add("&#39;") : chars.Add("'")
        items.Add("&#8216;") : chars.Add("'")
        items.Add("&#160;") : chars.Add(" ")

        Dim i As Integer

        For i = 0 To items.Count - 1
            ' Each entry is replaced throughout the string before the next entry is applied.
            html = html.Replace(items(i), chars(i))
        Next

        Return html

    End Function

    ''' <summary>
    ''' Decides whether a line reads as prose: it needs at least 10 space-separated words and more
    ''' than one sentence mark. s is rewritten with abbreviation dots protected, for the caller's
    ''' benefit as well.
    ''' </summary>
    Private Function IsMultiSentence(ByRef s As String) As Boolean
        Dim sentences As New ArrayList
        Dim p, p2, c As Integer
        s = ReplaceAbbrvs(s)
        If s.Split(" "c).Length >= 10 Then
            sentences.Add(".")
            sentences.Add("?")
            sentences.Add("!")
            Dim sen As String = ""
            For Each sen In sentences
                ' Each mark found adds 1, and each later occurrence that is not right next to the
                ' previous one adds another. "Hi there. Yes. Ok!" scores 3, while "..." scores
                ' only 1.
                p = s.IndexOf(sen)
                If p > -1 Then
                    c += 1
                    Do While p > -1
                        p2 = p
                        p = s.IndexOf(sen, p + 1)
                        If p > -1 Then
                            If p > (p2 + 1) Then
                                c += 1
                            End If
                        End If
                    Loop
                End If
            Next
            ' One sentence, or none, is not enough. A 12-word line ending in one "." scores 1 and
            ' is treated as a heading.
            If c > 1 Then
                Return True 'Potentially good paragraph
            Else
                Return False 'Heading
            End If
        Else
            Return False 'Heading
        End If
    End Function


    ''' <summary>
    ''' True for text with no . ! or ?, at least two words, and at least half of them capitalised
    ''' according to CapsPer.
    ''' </summary>
    Private Function IsHeading(ByRef s As String) As Boolean

        If s.IndexOf(".") = -1 AndAlso s.IndexOf("!") = -1 AndAlso s.IndexOf("?") = -1 Then
            If s.Split(" "c).Length >= 2 AndAlso CapsPer(s) >= 50 Then
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Percentage of space-separated pieces whose first character is not a digit and equals its
    ''' upper-case form. "Big Red dog" gives 2 of 3, so 67. Empty pieces from double spaces count
    ''' toward the total but never as capitalised.
    ''' </summary>
    Private Function CapsPer(ByRef s As String) As Integer

        Dim c As Integer = 0
        Dim words As String()

        words = s.Split(" "c)
        For Each w As String In words
            w = w.Trim
            If w.Length > 0 Then
                If (Not IsNumeric(w.Substring(0, 1))) AndAlso w.Substring(0, 1) = w.Substring(0, 1).ToUpper Then
                    c += 1
                End If
            End If
        Next

        Return CInt(c / words.Length * 100.0)
    End Function

    ''' <summary>
    ''' Replaces each opening p, br, div and td tag, found case-insensitively, with a [*BREAK*]
    ''' marker. "a&lt;P class=x&gt;b&lt;br/&gt;c" becomes "a[*BREAK*]b[*BREAK*]c". Closing tags such
    ''' as &lt;/p&gt; do not match. A prefix match also catches tags like &lt;pre.
    ''' </summary>
    Private Function FormatHTMLBreaks(ByVal html As String) As String

        Dim tags As ArrayList
        Dim t, p, p2 As Integer
        Dim temp As String
        Dim s As New StringBuilder

        tags = New ArrayList

        tags.Add("p")
        tags.Add("br")
        tags.Add("div")
        tags.Add("td")

        For Each tag As String In tags

            ' Each tag pass works on the output of the previous one, so the lower-cased copy is
            ' rebuilt each time to keep its positions aligned.
            temp = html.ToLower()
            s = New StringBuilder

            t = 0

            p = temp.IndexOf("<" & tag)

            If p > -1 Then
                While p > -1
                    s.Append(html.Substring(t, p - t))
                    t = temp.IndexOf(">", p)
                    If t > -1 Then
                        s.Append("[*BREAK*]")
                        t += 1
                        p = temp.IndexOf("<" & tag, t)
                    Else
                        ' An opening tag with no '>' ends the scan. Everything from that tag on is
                        ' copied unchanged.
                        t = p
                        Exit While
                    End If
                End While
                s.Append(html.Substring(t))
                html = s.ToString()
            Else
                ' With no match, the pass output is the input unchanged, so the final s is valid
                ' whichever tag happens to be last.
                s.Append(html)
            End If

        Next

        Return s.ToString()

    End Function

    ''' <summary>
    ''' Rebuilds the punctuation and common-word arrays for m_language, then loads the abbreviation
    ''' list if it is still empty.
    ''' </summary>
    Private Sub BuildArrays()

        m_punctuation = New String() {"""", ":", ";", "~", ",", "!", "?", "."}

        ' Spanish, French, Italian, German and Portuguese have their own lists. Every other value,
        ' including "English", uses the Case Else list.
        Select Case m_language

            Case "Spanish"
                m_commonWords = New String() _
                        {"de", "la", "el", "a", "los", "un", "las", "del", "una", "al", "dos", "uno", _
                         "cada", "tres", "unos", "que", "y", "o", "como", "pero", "si", "porque", "cuando", _
                         "ni", "donde", "e", "aunque", "sino", "mientras", "en", "por", "con", "para", _
                         "sin", "sobre", "entre", "hasta", "desde", "durante", "contra", "hacia", "según", _
                         "se", "lo", "su", "me", "le", "sus", "yo", "qué", "mi", "nos", "te", "eso", _
                         "él", "nada", "esto", "ella", "usted", "cómo", "les", "algo", "ellos", "mi", "nosotros", "tu", _
                         "no", "más", "ya", "muy", "también", _
                         "si", "asi", "bien", "sólo", "solamente", "ahora", "siempre", "tan", "entonces", "después", _
                         "menos", "aqui", "antes", "hoy", "luego", "además", _
                         "casi", "nunca", _
                         "es", "ha", "son", "está", "hay", "ser", "era", "habia", "tiene", "fue", "puede", "han", _
                         "hacer", "hace", "decir", "va", "estaba", "sea", "ver", "están", "sido", "dijo", "he", "creo", _
                         "tienen", "tenia", "dice", _
                         "vamos", "tener", "parece", "poder", "pueden", _
                         "este", "todo", "esta", "ese", "mismo", "otro", "esa", "bueno", "otra", "tanto", _
                         "otros", _
                         "poco", "mucho", "gran", "estos", "general", "todas", "mayor", "mejor", "toda", "tal", _
                         "ostras", "estas", "primera", "algunos"}

            Case "French"
                m_commonWords = New String() _
                        {"le", "de", "un", "à", "être", "et", "en", "avoir", "que", "pour", _
                         "dans", "ce", "il", "qui", "ne", "sur", "se", "pas", "plus", "pouvoir", _
                         "par", "je", "avec", "tout", "faire", "son", "mettre", "autre", "on", _
                         "mais", "nous", "comme", "ou", "si", "leur", "y", "dire", "elle", "devoir", _
                         "avant", "deux", "même", "prendre", "aussi", "celui", "donner", "bien", _
                         "où", "fois", "vous", "encore", "nouveau", "aller", "cela", "entre", "premier", _
                         "vouloir", "déjà", "grand", "mon", "me", "moins", "aucun", "lui", "temps", _
                         "très", "savoir", "falloir", "voir", "quelque", "sans", "raison", "notre", _
                         "dont", "non", "an", "monde", "jour", "monsieur", "demander", "alors", _
                         "après", "trouver", "personne", "rendre", "part", "dernier", "venir", _
                         "pendant", "passer", "peu", "lequel", "suite", "bon", "comprendre", _
                         "depuis", "point", "ainsi", "heure", "reste"}

            Case "Italian"
                m_commonWords = New String() _
                        {"non", "non", "di", "di", "che", "che", "è", "essere", "e", "e", "la", "la", _
                         "il", "il", "un", "un", "a", "a", "per", "per", "in", "in", "una", "una", _
                         "mi", "mi", "sono", "essere", "ho", "avere", "ma", "ma", "l'", "la", _
                         "/", "lo", "lo", "lo", "ha", "avere", "le", "le", "si", "si", _
                         "ti", "ti", "i", "i", "con", "con", "cosa", "cosa", "se", "se", _
                         "io", "io", "come", "come", "da", "da", "ci", "ci", "no", "no", _
                         "questo", "questo", "qui", "qui", "e'", "essere", "hai", "avere", _
                         "sei", "essere", "del", "di", "+", "il", "bene", "bene", "tu", "tu", _
                         "sì", "sì", "me", "me", "più", "più", "al", "a", "+", "il", _
                         "mio", "mio", "c'", "ci", "perché", "per", "+", "ché", "lei", "lei", _
                         "solo", "solo", "te", "te", "era", "essere", "gli", "gli", "tutto", "tutto", _
                         "della", "di", "+", "la", "così", "così", "mia", "mia", "ne", "ne", _
                         "questa", "questa", "fare", "fare", "quando", "quando", "ora", "ora", _
                         "fatto", "fare", "essere", "essere", "so", "sapere", "mai", "mai", _
                         "chi", "chi", "o", "o", "alla", "a", "+", "la", "tutti", "tutto", _
                         "molto", "molto", "dei", "di", "+", "i", "anche", "anche", "detto", "dire", "quello", _
                         "quello", "va", "andare", "niente", "niente", "grazie", "grazie", "lui", "lui", _
                         "voglio", "volere", "abbiamo", "avere", "stato", "essere", "nel", "in", "+", _
                         "il", "suo", "suo", "dove", "dove", "posso", "potere", "oh", "oh!", "(interjection)", _
                         "prima", "prima", "allora", "allora", "siamo", "essere", "89.", "d'", "di", _
                         "uno", "uno", "un'", "una", "sua", "suo", "tuo", "tuo", "hanno", "avere", _
                         "noi", "noi", "sta", "stare", "fa", "fare", "due", "due", "vuoi", "volere", "ancora", "ancora"}

            Case "German"
                m_commonWords = New String() _
                        {"der", "die", "das", "und", "sein", "in", "ein", "zu", "haben", "ich", _
                         "werden", "sie", "von", "nicht", "mit", "es", "sich", "auch", "auf", "für", _
                         "an", "er", "so", "dass", "können", "dies", "als", "ihr", "ja", "wie", "bei", _
                         "oder", "wir", "aber", "dann", "man", "da", "sein", "noch", "nach", "was", _
                         "also", "aus", "all", "wenn", "nur", "müssen", "sagen", "um", "über", "machen", _
                         "kein", "jahr das", "du", "mein", "schon", "vor", "durch", "geben", "mehr", _
                         "andere", "anderer", "anderes", "viel", "kommen", "jetzt", "sollen", "mir", _
                         "wollen", "ganz", "mich", "immer", "gehen", "sehr", "hier", "doch", "bis", _
                         "groß", "wieder", "mal das", "zwei", "gut", "wissen", "neu", "sehen", _
                         "lassen", "uns", "weil", "unter", "denn", "stehen", "jede", "jeder", "jedes", _
                         "beispiel", "das", "zeit", "die", "erste", "erster", "erstes", "ihm", "ihn", _
                         "wo", "lang", "eigentlich", "damit", "selbst", "selber", _
                         "unser", "oben"}

            Case "Portuguese"
                m_commonWords = New String() _
                        {"sim", "não", "oi", "olá", "tchau, adeus", "bem-vindo", "obrigado", "obrigada", _
                                    "por favor", "se faz favor", "se fazes favor", "de novo", "outra vez", "já", _
                                    "também", "sempre", "bonito", "certamente", "claramente", "cedo", "em todo lugar", _
                                    "por todo lugar", "longe", "freqüentemente", "frequentemente", "aqui", "tarde", _
                                    "mais tarde", "provavelmente", "alto", "talvez", "muito", "naturalmente", _
                                    "perto", "nunca", "agora", "em nenhum lugar", "freqüentemente", "frequentemente", _
                                    "só", "apenas", "possivelmente", "raramente", "raramente", "às vezes", "em breve", _
                                    "brevemente", "ainda", "lá", "ali", "acolá", "hoje", "amanhã", "improvável", _
                                    "geralmente", "normalmente", "muito", "bem", "errado", "ontem", "avançado", _
                                    "vivo", "antigo", "disponível", "terrível", "mau", "bonito", "grande", "preto", _
                                    "azul", "monótono", "chato", "claro", "marrom", "castanho", "barato", "limpo", _
                                    "claro", "fechado", "frio", "comum", "correto", "correcto", "certo", "confortável", _
                                    "acolhedor", "claro", "defeituoso", "defectivo", "denso", "desenvolvido", _
                                    "diferente", "difícil", "sujo", "insatisfeito", "seco", "mudo", "fácil", _
                                    "educacional", "esperado", "caro", "experiente", "fantástico", "longe", _
                                    "rápido", "gordo", "enchido, cheio", "voador", "engraçado", "giro", "com piada", _
                                    "geral", "suave", "bom", "cinza", "cinzento", "verde", "feliz", "fácil", _
                                    "duro", "são", "sadio", "saudável", "difícil", "alto", "oco", _
                                    "horrível", "doente", "melhorado", "errado", "incorreto", "incorrecto", _
                                    "inteligente", "interessante", "convidado", "conhecido", "grande", "claro", _
                                    "leve", "líquido", "pequeno", "longo", "alto", "baixo", "muitos", "móvel", _
                                    "muito", "estreito", "perto", "novo", "próximo", "bom", "legal", "óptimo", _
                                    "velho", "aberto", "laranja", "cor-de-laranja", "outro", "rosa", "cor-de-rosa", _
                                    "pobre", "anterior", "primitivo", "roxo", "rápido", "vermelho", "rico", "redondo", _
                                    "mesmo", "satisfeito", "curto", "doente", "semelhante", "similar", "simples", _
                                    "curto", "devagar", "lento", "mole", "estranho", "forte", "terrível", "espesso", _
                                    "magro", "amarelo", "quente", "fraco", "molhado", "branco", "largo", _
                                    "maravilhoso", "amarelo", "jovem"}

            Case Else
                m_commonWords = New String() _
                        {"the", "be", "to", "of", "and", "a", "in", "that", "have", "I", "i", "it", "for", _
                         "not", "on", "with", "he", "as", "you", "do", "at", "this", "but", "his", "by", _
                         "from", "they", "we", "say", "her", "she", "or", "an", "will", "my", "all", "would", _
                         "there", "their", "what", "so", "up", "out", "if", "about", "who", "get", "which", _
                         "go", "me", "when", "make", "can", "like", "time", "no", "just", "him", "know", _
                         "into", "your", "some", "could", "them", "see", "other", "than", "then", "now", "only", _
                         "its", "also", "use", "two", "how", "our", "way", "even", "new", "want", "any", "these", _
                         "give", "most", "us", "are", "does", "–", "is", "why", "-", "am", "has", "been", "was", _
                         "one", "more", "where", "had", "many", "such", "may", "--", "&", "were"}

        End Select

        ' Abbreviations are loaded once. If the resource is missing the list stays empty, and
        ' loading is tried again on each later BuildArrays call.
        If m_abbrs.Count = 0 Then GetAbbrvs()

    End Sub

    ''' <summary>
    ''' Returns txt up to and including its senCount-th sentence end, with abbreviation dots
    ''' restored. If there are fewer ends, the whole text is returned.
    ''' </summary>
    Private Function FirstSentences(ByVal txt As String, ByVal senCount As Integer) As String

        Dim i, i2, c As Integer
        Dim s As String
        Dim senEnds As String() = New String() {".", "?", "!"}
        Dim txt2 As String = ""
        Dim temp As String

        txt = ReplaceAbbrvs(txt)
        temp = ""

        For i = 0 To txt.Length - 1

            s = txt.Substring(i, 1)

            ' temp ends up holding the token just before the current space or mark, and i2 marks
            ' where the next token begins.
            If s = " " Or senEnds.Contains(s) Then
                temp = txt.Substring(i2, i - i2)
                i2 = i + 1
            End If

            If senEnds.Contains(s) Then

                ' '?' and '!' always end a sentence. A '.' does too, unless the token before it is
                ' 1 to 3 characters long and starts with a non-digit capital, which is read as an
                ' initial.
                Dim senEnded As Boolean = (s <> ".")
                Dim caps As Integer
                If temp.Length > 0 AndAlso temp.Length < 4 Then
                    If IsNumeric(temp.Substring(0, 1)) Then
                        caps = 1
                    ElseIf temp.Substring(0, 1) = temp.Substring(0, 1).ToUpper Then
                        caps = 0
                    Else
                        caps = 1
                    End If
                Else
                    caps = 1
                End If

                If senEnded Or caps Then
                    c += 1
                    If c = senCount Then
                        txt2 = txt.Substring(0, i + 1).Replace("[*]", ".")
                        Exit For
                    End If
                End If
            End If

        Next

        If txt2 = "" Then txt2 = txt.Replace("[*]", ".")

        Return txt2

    End Function

    ''' <summary>
    ''' Collects recurring phrases from the documents that match both source and keywords, or from
    ''' all documents when neither is given. Each phrase maps to the number of documents in which it
    ''' appeared at least twice among their paragraphs' first sentences. m_keywords is always a key
    ''' and absorbs the counts of its own sub-phrases. Other phrases need more than 3 documents.
    ''' </summary>
    Public Function GetTopics(Optional ByVal source As String = Nothing, Optional ByVal keywords As String = Nothing) As Hashtable

        Dim doc As WebDocument
        Dim sentence As String
        Dim topics, topics2 As New Hashtable
        Dim topTopics As New Hashtable
        Dim topic As String
        Dim entireSentence As String
        Dim sb As New Text.StringBuilder
        Dim keywordList As New Hashtable

        For d As Integer = 0 To m_documents.Count - 1
            doc = m_documents(d)
            If ((source Is Nothing And keywords Is Nothing) Or (doc.source = source And doc.keywords = keywords)) _
            AndAlso (Not doc.content Is Nothing) Then

                ' Remembers every search phrase seen, so one run's keywords are not folded into
                ' another's when they are contained in m_keywords.
                If Not keywordList.ContainsKey(doc.keywords) Then keywordList.Add(doc.keywords, True)

                sb = New Text.StringBuilder
                ' Only the first sentence of each paragraph feeds the phrase count.
                For Each sentence In doc.content.Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    If sb.Length > 0 Then sb.Append(vbCrLf & vbCrLf)
                    sb.Append(FirstSentences(sentence, 1))
                Next

                topics = GetTopics(sb.ToString(), 2)

                For Each entireSentence In topics.Keys
                    If Not topics2.ContainsKey(entireSentence) Then
                        topics2.Add(entireSentence, 0)
                    End If
                    ' Each document adds at most 1 per phrase, so these values count documents,
                    ' not occurrences.
                    topics2(entireSentence) += 1
                Next

            End If
        Next

        topTopics.Add(m_keywords, 0)

        For Each topic In topics2.Keys
            ' With m_keywords "dog training", the phrase "training" found in 5 documents adds 5 to
            ' the "dog training" entry, unless "training" was itself a search phrase.
            If m_keywords = topic Or (m_keywords.Contains(topic) AndAlso (Not keywordList.ContainsKey(topic))) Then
                topTopics(m_keywords) += topics2(topic)
            ElseIf topics2(topic) > 3 Then
                topTopics.Add(topic, topics2(topic))
            End If
        Next

        Return topTopics

    End Function

    ''' <summary>
    ''' Counts every phrase of one to four consecutive words in txt. A phrase ends at a common word,
    ''' an empty word or a word ending in punctuation, and that word is left out. "big red dogs run
    ''' fast." counts "big", "big red", "big red dogs" and "big red dogs run" from the first
    ''' position.
    ''' </summary>
    Private Function GetTopics(ByRef txt As String, ByVal minCount As Integer) As Hashtable

        Dim words() As String = txt.Split(" "c)
        Dim word, temp, last As String
        Dim topics, mostUsed As New Hashtable
        Dim topic, temp2 As String
        Dim s As New StringBuilder

        For i As Integer = 0 To words.Length - 1
            s = New Text.StringBuilder
            For r As Integer = 0 To 3
                If (i + r) > words.Length - 1 Then Exit For
                word = words(i + r)
                temp = word.ToLower()
                ' Words are compared in lower case, so a common word ends a phrase whatever its
                ' casing.
                If m_commonWords.Contains(temp) Or word.Length = 0 Then
                    Exit For
                Else
                    last = temp.Substring(temp.Length - 1)
                    If m_punctuation.Contains(last) Then
                        Exit For
                    Else
                        ' A leading quote is dropped so that "dog and dog count as the same word.
                        If temp.StartsWith("""") Then temp = temp.Substring(1)
                        If s.Length > 0 Then s.Append(" ")
                        s.Append(temp)

                        topic = s.ToString()

                        ' Every prefix is counted, so a four-word phrase also raises its one-,
                        ' two- and three-word starts.
                        If Not topics.Contains(topic) Then topics.Add(topic, 0)
                        topics(topic) += 1
                    End If
                End If
            Next
        Next

        ' A minCount above 1 keeps only phrases seen at least that often and longer than one
        ' character. A minCount of 1 or less returns every phrase.
        If minCount > 1 Then
            'Remove all lesser words
            For Each temp2 In topics.Keys
                If topics(temp2) >= minCount AndAlso temp2.Trim.Length > 1 Then
                    mostUsed.Add(temp2, topics(temp2))
                End If
            Next
        Else
            mostUsed = topics
        End If

        Return mostUsed

    End Function

    ''' <summary>
    ''' Finds paragraphs across Documents that contain keywords as whole words and look like short
    ''' prose: under 150 words, at least two periods, and ending with '.'. With startOf set, the
    ''' paragraph must also begin with the phrase. Identical paragraph text is returned once.
    ''' Results are ordered by how early the phrase appears.
    ''' </summary>
    Public Function GetReferences(ByVal keywords As String, Optional ByVal startOf As Boolean = False) As ArrayList

        Dim doc, doc2 As WebDocument
        Dim temp As String
        Dim references As New ArrayList
        Dim txt As String
        Dim reference As WebReference
        keywords = keywords.Trim().ToLower()

        ' These parallel arrays have 10001 slots, which caps how many matching paragraphs one call
        ' can record. Unused slots stay 0.
        Dim idxs(10000), idx As Integer
        Dim idxsi(10000) As Integer
        Dim refs As New ArrayList
        Dim paras As New ArrayList

        For Each doc In m_documents
            If Not doc.content Is Nothing Then
                For Each temp In doc.content.Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    ' Abbreviation dots protected as "[*]" are restored before matching and
                    ' output.
                    temp = temp.Replace("[*]", ".")
                    ' The leading space and punctuation-to-space step let " phrase " match at the
                    ' very start and when the phrase is directly followed by a comma or period.
                    txt = " " & temp
                    For Each ignore As String In m_punctuation
                        txt = txt.Replace(ignore, " ")
                    Next
                    txt = txt.ToLower()
                    reference = New WebReference
                    reference.keywordsIndex = txt.IndexOf(" " & keywords & " ")

                    If reference.keywordsIndex > -1 Then
                        If txt.Split(" "c).Count < 150 Then
                            ' Needs a first '.', another '.' after it, and a final '.', so
                            ' two-sentence prose is the minimum.
                            If temp.IndexOf(".") > -1 AndAlso temp.IndexOf(".", temp.IndexOf(".") + 1) > -1 AndAlso temp.EndsWith(".") Then

                                If (Not paras.Contains(temp)) Then
                                    ' temp.ToLower.StartsWith compares against the raw paragraph,
                                    ' so a leading quote or space defeats the startOf test.
                                    If (Not startOf) OrElse (startOf AndAlso temp.ToLower.StartsWith(keywords.ToLower)) Then
                                        ' The reference carries a copy of the document without its
                                        ' content, keeping only the fields needed to cite the
                                        ' source.
                                        doc2 = New WebDocument()
                                        doc2.title = doc.title
                                        doc2.url = doc.url
                                        doc2.keywords = doc.keywords
                                        doc2.rank = doc.rank
                                        doc2.source = doc.source
                                        ' Because txt starts with an added space, the raw index
                                        ' equals the phrase's position in temp. Adding 1 makes it
                                        ' 1-based, so a match at the very start is 1 and stays
                                        ' distinct from an empty slot's 0.
                                        reference.keywordsIndex += 1
                                        reference.document = doc2
                                        reference.docIndex = m_documents.IndexOf(doc)
                                        reference.paragraph = temp
                                        references.Add(reference)
                                        paras.Add(temp)
                                        idxs(idx) = references.Count - 1
                                        idxsi(idx) = reference.keywordsIndex
                                        idx += 1
                                    End If
                                End If
                            End If
                        End If
                    End If

                Next
            End If
        Next

        ' Sorts the reference indexes by keyword position. All empty slots, with key 0, move to
        ' the front and are skipped below. Positions 12, 1 and 40 come out in the order 1, 12, 40.
        ' Ties may come out in either order.
        Array.Sort(idxsi, idxs)

        For i As Integer = 0 To idxsi.Length - 1
            If idxsi(i) > 0 Then refs.Add(references(idxs(i)))
        Next

        Return refs

    End Function

    ''' <summary>
    ''' Builds one paragraph per topic with RandomParagraph, separating them with blank lines. Each
    ''' paragraph gets its own empty ignore list, so nothing stops the same sentence from appearing
    ''' under two topics.
    ''' </summary>
    Public Function RandomArticle(ByVal topics As ArrayList, ByVal sentenceCount As Integer) As String

        Dim sb As New StringBuilder
        Dim topic As String
        Dim first As Boolean = True

        For Each topic In topics
            If sb.Length > 0 Then sb.Append(vbCrLf & vbCrLf)
            sb.Append(RandomParagraph(topic, sentenceCount, first, New ArrayList))
            first = False
        Next

        Return sb.ToString()

    End Function

    ''' <summary>
    ''' Picks up to sentenceCount opening sentences at random from paragraphs that mention topic and
    ''' joins them with two spaces. A slot stays empty when 2000 draws find no acceptable sentence.
    ''' With no matching paragraphs the result is "".
    ''' </summary>
    Public Function RandomParagraph(ByVal topic As String, ByVal sentenceCount As Integer, _
        ByVal keywordsAtStart As Boolean, ByRef ignoreSens As ArrayList) As String

        ' A new seed from the clock on each call, so calls made in quick succession can draw the
        ' same numbers.
        Dim rand As New System.Random(CInt(Date.Now.Ticks Mod Integer.MaxValue))
        Dim addIt, found As Boolean
        Dim rnd As Integer
        Dim ref3 As WebReference

        Dim refs As ArrayList = GetReferences(topic, False)
        Dim sb As New System.Text.StringBuilder
        Dim contentSen As String = ""
        Dim idx As Integer = -1

        Dim senidx As Integer
        Dim temp As String
        Dim sens As New ArrayList
        Dim total As Integer

        If refs.Count > 0 Then

            For s = 1 To sentenceCount

                found = False
                contentSen = ""
                total = 0

                Do
                    rnd = rand.Next(0, refs.Count)

                    ' sens holds the indexes of paragraphs already used in this paragraph, so each
                    ' source paragraph gives at most one sentence.
                    If (Not sens.Contains(rnd)) Then

                        ref3 = refs.Item(rnd)

                        addIt = False
                        temp = ReplaceAbbrvs(ref3.paragraph)
                        senidx = temp.IndexOf(".")

                        If senidx > -1 Then
                            ' The candidate is the paragraph's first sentence, up to the first
                            ' real '.', found after abbreviation dots are protected and restored
                            ' afterwards.
                            contentSen = ReplaceAbbrvs(ref3.paragraph).Substring(0, senidx + 1).Replace("[*]", ".")
                            idx = contentSen.ToLower.IndexOf(topic.ToLower)
                            ' A first-pass sentence must be new to ignoreSens, longer than 6
                            ' words, start with the topic, and have the topic within its first
                            ' third. In a 60-character sentence the topic must begin before index
                            ' 20.
                            If (Not ignoreSens.Contains(contentSen)) AndAlso _
                                    contentSen.Split(" "c).Length > 6 AndAlso idx > -1 AndAlso idx < CInt(contentSen.Length / 3) AndAlso _
                                    contentSen.ToLower.StartsWith(topic.ToLower()) Then
                                found = True
                                sens.Add(rnd)
                            End If
                        End If

                    End If

                    total += 1

                Loop Until found Or total >= 1000

                ' The second pass drops only the starts-with rule. The topic must still occur
                ' within the first third of the sentence.
                If Not found Then

                    total = 0

                    Do
                        rnd = rand.Next(0, refs.Count)

                        If (Not sens.Contains(rnd)) Then

                            ref3 = refs.Item(rnd)

                            addIt = False
                            temp = ReplaceAbbrvs(ref3.paragraph)
                            senidx = temp.IndexOf(".")

                            If senidx > -1 Then
                                contentSen = ReplaceAbbrvs(ref3.paragraph).Substring(0, senidx + 1).Replace("[*]", ".")
                                idx = contentSen.ToLower.IndexOf(topic.ToLower)
                                If (Not ignoreSens.Contains(contentSen)) AndAlso _
                                            contentSen.Split(" "c).Length > 6 AndAlso idx > -1 AndAlso idx < CInt(contentSen.Length / 3) Then
                                    found = True
                                    sens.Add(rnd)
                                End If
                            End If

                        End If

                        total += 1
                    Loop Until found Or total >= 1000
                End If

                ' found is reset for every sentence, so a slot with no hit adds nothing instead of
                ' repeating the previous sentence.
                If found AndAlso contentSen.Length > 0 Then
                    If sb.Length > 0 Then
                        sb.Append("  ")
                    End If
                    sb.Append(contentSen)
                End If

            Next

        End If

        Return sb.ToString()

    End Function

    ''' <summary>
    ''' Maps a country name, often in its own language, to that country's Google host. An unknown
    ''' name gives "", which GoogleResults would then turn into a host-less URL.
    ''' </summary>
    Private Function GetGoogleUrl(ByVal country As String) As String

        Dim searchUrl As String = ""

        Select Case country

            Case "USA" : searchUrl = "www.google.com"
            Case "United Kingdom" : searchUrl = "www.google.co.uk"
            Case "Australia" : searchUrl = "www.google.com.au"
            Case "New Zealand" : searchUrl = "www.google.co.nz"
            Case "France" : searchUrl = "www.google.fr"
            Case "Mexico" : searchUrl = "www.google.com.mx"
            Case "Spain" : searchUrl = "www.google.es"
            Case "Germany" : searchUrl = "www.google.de"
            Case "Singapore" : searchUrl = "www.google.com.sg"
            Case "Andorra" : searchUrl = "www.google.ad"
            Case "Antigua" : searchUrl = "www.google.com.ag"
            Case "Anguilla" : searchUrl = "www.google.com.ai"
            Case "Angola" : searchUrl = "www.google.it.ao"
            Case "Argentina" : searchUrl = "www.google.com.ar"
            Case "American Samoa" : searchUrl = "www.google.as"
            Case "Österreich" : searchUrl = "www.google.at"
            Case "Bosna i Hercegovina" : searchUrl = "www.google.ba"
            Case "België" : searchUrl = "www.google.be"
            Case "Burundi" : searchUrl = "www.google.bi"
            Case "Brunei" : searchUrl = "www.google.com.bn"
            Case "Bolivia" : searchUrl = "www.google.com.bo"
            Case "Brasil" : searchUrl = "www.google.com.br"
            Case "The Bahamas" : searchUrl = "www.google.bs"
            Case "Botswana" : searchUrl = "www.google.co.bw"
            Case "Belize" : searchUrl = "www.google.com.bz"
            Case "Canada" : searchUrl = "www.google.ca"
            Case "Rep. Dem. du Congo" : searchUrl = "www.google.cd"
            Case "Rep. du Congo" : searchUrl = "www.google.cg"
            Case "Schweiz" : searchUrl = "www.google.ch"
            Case "Cote D'Ivoire" : searchUrl = "www.google.ci"
            Case "Cook Islands" : searchUrl = "www.google.co.ck"
            Case "Chile" : searchUrl = "www.google.cl"
            Case "Colombia" : searchUrl = "www.google.com.co"
            Case "Costa Rica" : searchUrl = "www.google.co.cr"
            Case "Cuba" : searchUrl = "www.google.com.cu"
            Case "Česká republika" : searchUrl = "www.google.cz"
            Case "Djibouti" : searchUrl = "www.google.dj"
            Case "Danmark" : searchUrl = "www.google.dk"
            Case "Dominica" : searchUrl = "www.google.dm"
            Case "Rep. Dominicana" : searchUrl = "www.google.com.do"
            Case "Algérie" : searchUrl = "www.google.dz"
            Case "Ecuador" : searchUrl = "www.google.com.ec"
            Case "Eesti" : searchUrl = "www.google.ee"
            Case "Suomi" : searchUrl = "www.google.fi"
            Case "Fiji" : searchUrl = "www.google.com.fj"
            Case "Micronesia" : searchUrl = "www.google.fm"
            Case "Guernsey" : searchUrl = "www.google.gg"
            Case "Ghana" : searchUrl = "www.google.com.gh"
            Case "Gibraltar" : searchUrl = "www.google.com.gi"
            Case "Grønlands" : searchUrl = "www.google.gl"
            Case "The Gambia" : searchUrl = "www.google.gm"
            Case "Guadeloupe" : searchUrl = "www.google.gp"
            Case "Guatemala" : searchUrl = "www.google.com.gt"
            Case "Guyana" : searchUrl = "www.google.gy"
            Case "Honduras" : searchUrl = "www.google.hn"
            Case "Hrvatska" : searchUrl = "www.google.hr"
            Case "Haïti" : searchUrl = "www.google.ht"
            Case "Magyarország" : searchUrl = "www.google.hu"
            Case "Indonesia" : searchUrl = "www.google.co.id"
            Case "Ireland" : searchUrl = "www.google.ie"
            Case "Isle of Man" : searchUrl = "www.google.im"
            Case "India" : searchUrl = "www.google.co.in"
            Case "Ísland" : searchUrl = "www.google.is"
            Case "Italy" : searchUrl = "www.google.it"
            Case "Jersey" : searchUrl = "www.google.je"
            Case "Jamaica" : searchUrl = "www.google.com.jm"
            Case "Kenya" : searchUrl = "www.google.co.ke"
            Case "Kiribati" : searchUrl = "www.google.ki"
            Case "Liechtenstein" : searchUrl = "www.google.li"
            Case "Sri Lanka" : searchUrl = "www.google.lk"
            Case "Lesotho" : searchUrl = "www.google.co.ls"
            Case "Lietuvos" : searchUrl = "www.google.lt"
            Case "Luxemburg" : searchUrl = "www.google.lu"
            Case "Latvija" : searchUrl = "www.google.lv"
            Case "Maroc" : searchUrl = "www.google.co.ma"
            Case "Moldova" : searchUrl = "www.google.md"
            Case "Montserrat" : searchUrl = "www.google.ms"
            Case "Malta" : searchUrl = "www.google.com.mt"
            Case "Mauritius" : searchUrl = "www.google.mu"
            Case "Maldives" : searchUrl = "www.google.mv"
            Case "Malawi" : searchUrl = "www.google.mw"
            Case "Malaysia" : searchUrl = "www.google.com.my"
            Case "Moçambique" : searchUrl = "www.google.co.mz"
            Case "Namibia" : searchUrl = "www.google.com.na"
            Case "Norfolk Island" : searchUrl = "www.google.com.nf"
            Case "Nigeria" : searchUrl = "www.google.com.ng"
            Case "Nicaragua" : searchUrl = "www.google.com.ni"
            Case "Nederland" : searchUrl = "www.google.nl"
            Case "Norge" : searchUrl = "www.google.no"
            Case "Nauru" : searchUrl = "www.google.nr"
            Case "Niue" : searchUrl = "www.google.nu"
            Case "Panamá" : searchUrl = "www.google.com.pa"
            Case "Perú" : searchUrl = "www.google.com.pe"
            Case "Pilipinas" : searchUrl = "www.google.com.ph"
            Case "Pakistan" : searchUrl = "www.google.com.pk"
            Case "Polska" : searchUrl = "www.google.pl"
            Case "Pitcairn Islands" : searchUrl = "www.google.pn"
            Case "Puerto Rico" : searchUrl = "www.google.com.pr"
            Case "Portugal" : searchUrl = "www.google.pt"
            Case "Paraguay" : searchUrl = "www.google.com.py"
            Case "România" : searchUrl = "www.google.ro"
            Case "Rwanda" : searchUrl = "www.google.rw"
            Case "Solomon Islands" : searchUrl = "www.google.com.sb"
            Case "Seychelles" : searchUrl = "www.google.sc"
            Case "Sverige" : searchUrl = "www.google.se"
            Case "Saint Helena" : searchUrl = "www.google.sh"
            Case "Slovenija" : searchUrl = "www.google.si"
            Case "Slovensko" : searchUrl = "www.google.sk"
            Case "Sénégal" : searchUrl = "www.google.sn"
            Case "San Marino" : searchUrl = "www.google.sm"
            Case "São Tomé e Príncipe" : searchUrl = "www.google.st"
            Case "El Salvador" : searchUrl = "www.google.com.sv"
            Case "Tajikistan" : searchUrl = "www.google.com.tj"
            Case "Tokelau" : searchUrl = "www.google.tk"
            Case "Timor-Leste" : searchUrl = "www.google.tl"
            Case "Türkmenistan" : searchUrl = "www.google.tm"
            Case "Tonga" : searchUrl = "www.google.to"
            Case "Türkiye" : searchUrl = "www.google.com.tr"
            Case "Trinidad and Tobago" : searchUrl = "www.google.tt"
            Case "Tanzania" : searchUrl = "www.google.co.tz"
            Case "Uganda" : searchUrl = "www.google.co.ug"
            Case "Uruguay" : searchUrl = "www.google.com.uy"
            Case "O'zbekiston" : searchUrl = "www.google.co.uz"
            Case "Saint Vincent" : searchUrl = "www.google.com.vc"
            Case "Venezuela" : searchUrl = "www.google.co.ve"
            Case "British Virgin Islands" : searchUrl = "www.google.vg"
            Case "Virgin Islands" : searchUrl = "www.google.co.vi"
            Case "Vanuatu" : searchUrl = "www.google.vu"
            Case "Samoa" : searchUrl = "www.google.ws"
            Case "South Africa" : searchUrl = "www.google.co.za"
            Case "Zambia" : searchUrl = "www.google.co.zm"
            Case "Zimbabwe" : searchUrl = "www.google.co.zw"
        End Select

        Return searchUrl

    End Function

    Private Function GoogleCountryCode(ByVal googleUrl As String) As String
        If (Not googleUrl Is Nothing) AndAlso googleUrl.Length > 0 Then
            Return googleUrl.Substring(googleUrl.Length - 2).ToUpper()
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' This reads the embedded resource named after this assembly with ".abbrs.txt" appended (the
    ''' program's own assembly, which is also the entry assembly when the program runs by itself).
    ''' From each non-blank line, the text before the first space is kept if it ends with '.'. A
    ''' non-blank line without a space makes Substring throw. A missing resource leaves the list
    ''' empty.
    ''' </summary>
    Private Sub GetAbbrvs()

        Dim abbrs As New ArrayList
        Dim a As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim dllname As String = a.GetName().Name.ToString()

        Dim stream As Stream = a.GetManifestResourceStream(dllname & ".abbrs.txt")
        Dim line As String, word As String
        Dim words As String()

        If (Not stream Is Nothing) Then
            Dim r As System.IO.StreamReader
            r = New System.IO.StreamReader(stream)
            Dim list As String = r.ReadToEnd()
            words = list.Split(vbLf)
            For Each line In words
                If line.Trim.Length > 0 Then
                    word = line.Substring(0, line.IndexOf(" "))
                    If (word.EndsWith(".")) Then
                        abbrs.Add(word)
                    End If
                End If
            Next
        End If

        m_abbrs = abbrs

    End Sub

    ''' <summary>
    ''' Protects abbreviation dots by rewriting them as "[*]", so "Mr. Smith" becomes "Mr[*] Smith"
    ''' and is not split there. The match is on substrings, so an abbreviation inside a longer word
    ''' is rewritten too.
    ''' </summary>
    Private Function ReplaceAbbrvs(ByVal txt As String) As String

        Dim abbr As String

        For Each abbr In m_abbrs
            txt = txt.Replace(abbr, abbr.Replace(".", "[*]"))
        Next

        Return txt

    End Function

    ''' <summary>
    ''' Extracts sentence lists from raw HTML. Inline tags, links, scripts and styles are removed,
    ''' the remaining tag boundaries become '|' separators, and each block is split into sentences.
    ''' Sentences must start with a capital or a quote, have more than 3 words, at most half of
    ''' their words capitalised, and end in a mark or a quote. The result holds one list of
    ''' sentences per block, from block groups that have enough sentences.
    ''' </summary>
    Private Function pageKeys(ByVal html As String, Optional ByVal maxlen As Integer = 800, Optional ByVal checkCaps As Boolean = True _
                              , Optional ByVal minsens As Integer = 2) As ArrayList

        Dim i, j As Integer
        Dim temp, temp2 As String
        Dim werds() As String
        Dim chrs() As String
        Dim paras, sens, c_sens As ArrayList
        Dim sen As String
        Dim wchar, sensClean As ArrayList
        Dim sss As String
        Dim cnt As Integer = 0
        Dim min_char, max_char As Integer
        Dim found As Boolean

        Dim pk As New ArrayList

        Try
            ' A typographic apostrophe is normalised to the plain one before any text tests.
            html = html.Replace("’", "'")

            ' Inline formatting is removed outright, so words inside bold or italic runs stay in
            ' the same sentence.
            For Each pp As String In {"<b>", "</b>", "<i>", "</i>", "<strong>", "</strong>", "<em>", "</em>", _
                                      "<B>", "</B>", "<I>", "</I>", "<STRONG>", "</STRONG>", "<EM>", "</EM>", _
                                      "&nbsp;", "</font>", "</FONT>", "&raquo;", "<u>", "<U>", "</u>", "</U>", _
                                        "</A>", "</a>", "<sup>", "</sup>", "...", "</DATA>", "</data>"}
                html = html.Replace(pp, "")
            Next

            temp = html.ToLower()
            Dim q As Integer

            ' Opening <a ...>, <font ...> and <data ...> tags are cut up to their '>'. Their
            ' closing tags were removed above.
            i = temp.IndexOf("<a ")
            Do While i > -1
                q = temp.IndexOf(">", i)
                If q = -1 Then Exit Do
                html = html.Substring(0, i) & html.Substring(q + 1)
                temp = html.ToLower()
                i = temp.IndexOf("<a ")
            Loop

            temp = html.ToLower()
            i = temp.IndexOf("<font ")
            Do While i > -1
                q = temp.IndexOf(">", i)
                If q = -1 Then Exit Do
                html = html.Substring(0, i) & html.Substring(q + 1)
                temp = html.ToLower()
                i = temp.IndexOf("<font ")
            Loop

            temp = html.ToLower()
            i = temp.IndexOf("<data ")
            Do While i > -1
                q = temp.IndexOf(">", i)
                If q = -1 Then Exit Do
                html = html.Substring(0, i) & html.Substring(q + 1)
                temp = html.ToLower()
                i = temp.IndexOf("<data ")
            Loop

            temp = html.ToLower()
            ' Script blocks are cut from "<script" through the next "/script>". The loop stops at
            ' an unclosed block.
            i = temp.IndexOf("<script")
            Do While i > -1
                q = temp.IndexOf("/script>", i)
                If q = -1 Then Exit Do
                q += 8
                html = html.Substring(0, i) & html.Substring(q)
                temp = html.ToLower()
                i = temp.IndexOf("<script")
            Loop

            temp = html.ToLower()
            i = temp.IndexOf("<style")
            Do While i > -1
                q = temp.IndexOf("/style>", i)
                If q = -1 Then Exit Do
                q += 7
                html = html.Substring(0, i) & html.Substring(q + 1)
                temp = html.ToLower()
                i = temp.IndexOf("<style")
            Loop

            ' A '|' is put in front of every remaining tag, so each former tag boundary can
            ' survive as a marker for the split on '|' below.
            temp2 = HtmlStripTags.HtmlHelper.HtmlStripTags(html.Replace("<", "|<"), True, True)


            temp2 = temp2.Replace("&#8220;", """")
            temp2 = temp2.Replace("&#8221;", """")
            temp2 = temp2.Replace("&#39;", "'")
            temp2 = temp2.Replace("&#039;", "'")
            temp2 = temp2.Replace("&#8217;", "'")
            temp2 = temp2.Replace("&#151;", "--")
            temp2 = temp2.Replace("&#x2014;", "--")
            temp2 = temp2.Replace("&#8212;", "--")
            temp2 = temp2.Replace("&#8211;", "--")
            temp2 = temp2.Replace("&#8230;", "...")

            ' Any run of two or more dots collapses to a space, so ellipses never count as
            ' sentence ends.
            Do While temp2.IndexOf("..") > -1
                temp2 = temp2.Replace("..", " ")
            Loop

            Do While temp2.IndexOf(vbCr) > -1
                temp2 = temp2.Replace(vbCr, " ")
            Loop

            Do While temp2.IndexOf(vbLf) > -1
                temp2 = temp2.Replace(vbLf, " ")
            Loop

            Do While temp2.IndexOf(vbTab) > -1
                temp2 = temp2.Replace(vbTab, " ")
            Loop

            ' Same space collapse as in GetUrl, limited to 1000 passes.
            While temp2.IndexOf("  ") > -1
                temp2 = temp2.Replace("  ", " ")
                cnt += 1
                If cnt > 1000 Then Exit While
            End While

            For Each abbr As String In m_abbrs

            Next

            ' The leading space makes the text start outside a quotation, so odd-numbered pieces
            ' of the quote split are always quoted text.
            temp2 = " " & temp2

            werds = temp2.Split(""""c)
            temp = ""

            For i = 0 To werds.Length - 1

                ' Inside quotes, . ? and ! are bracketed so quoted speech does not split a
                ' sentence. They are restored once a sentence is accepted.
                If i Mod 2 = 0 Then
                    temp &= werds(i)
                Else
                    temp2 = """" & werds(i) & """"
                    temp2 = temp2.Replace(".", "[.]")
                    temp2 = temp2.Replace("?", "[?]")
                    temp2 = temp2.Replace("!", "[!]")
                    temp &= temp2
                End If

            Next

            temp2 = temp
            ' Every sentence end gets an extra '.', so the split on '.' below cuts after '?' and
            ' '!' as well, leaving them on their sentence.
            temp2 = temp2.Replace(". ", ".. ")
            temp2 = temp2.Replace("? ", "?. ")
            temp2 = temp2.Replace("! ", "!.")
            temp2 = temp2.Replace(".|", "..|")
            temp2 = temp2.Replace("?|", "?.|")
            temp2 = temp2.Replace("!|", "!.|")

            ' Each piece is the text between two former tag boundaries.
            chrs = temp2.Split(New Char() {"|"c})
            temp = ""

            min_char = Asc("A")

            max_char = Asc("Z")

            paras = New ArrayList
            sens = New ArrayList
            c_sens = New ArrayList
            Dim spaced As Integer = 0
            ' Consecutive non-blank pieces form a group. A blank piece closes the current group,
            ' and only the first blank of a run does so, which prevents empty groups.
            For Each sen In chrs
                If sen.Trim.Length > 0 Then
                    c_sens.Add(sen)
                    spaced = 0
                Else
                    spaced += 1
                    If spaced = 1 AndAlso c_sens.Count > 0 Then
                        sens.Add(c_sens)
                    End If
                    c_sens = New ArrayList
                End If
            Next

            ' The last group is added even when it is empty. Such a group yields nothing below.
            sens.Add(c_sens)

            sensClean = New ArrayList
            For Each w As ArrayList In sens
                paras = New ArrayList
                For Each r As String In w
                    wchar = New ArrayList
                    If r.Trim.Length > 0 Then
                        ' Pieces not ending in '!' or '?' are trimmed and get their '.' back. A
                        ' blank piece becomes just "." and is later dropped by the word-count
                        ' test.
                        For Each s_r As String In r.Split("."c)

                            If (Not s_r.EndsWith("!")) AndAlso (Not s_r.EndsWith("?")) Then
                                s_r = s_r.Trim & "."
                            End If

                            If s_r.Length > 0 Then
                                cnt = 0
                                While s_r.IndexOf("  ") > -1
                                    s_r = s_r.Replace("  ", " ")
                                    cnt += 1
                                    If cnt > 1000 Then Exit While
                                End While

                                found = False

                                For j = 0 To s_r.Length - 1
                                    If s_r.Length > 0 Then
                                        ' A piece whose first character is a quote or apostrophe
                                        ' is kept whole. One whose first character sorts after
                                        ' 'Z', such as a lower-case letter, is dropped. Otherwise
                                        ' the piece is cut to start at the first character at or
                                        ' after 'A', which skips leading digits and spaces.
                                        If (Asc(s_r.Substring(j, 1)) >= min_char AndAlso Asc(s_r.Substring(0, 1)) <= max_char) Or s_r.Substring(0, 1) = """" Or s_r.Substring(0, 1) = "'" Then
                                            s_r = s_r.Substring(j)
                                            found = True
                                            Exit For
                                        End If
                                    End If
                                Next

                                ' At most half the words may be capitalised, not counting the
                                ' first, which keeps title-case menus and headings out.
                                If found AndAlso caps_per(s_r) <= 0.5 Then
                                    If s_r.Split(" "c).Length > 3 Then
                                        s_r = s_r.Replace("[.]", ".")
                                        s_r = s_r.Replace("[?]", "?")
                                        s_r = s_r.Replace("[!]", "!")
                                        sss = s_r.Substring(s_r.Length - 1)
                                        ' Only sentences that end with a mark or a closing quote
                                        ' are kept.
                                        If sss = "!" Or sss = "?" Or sss = "." Or sss = """" Or sss = "'" Then
                                            wchar.Add(s_r.Trim)
                                        End If
                                    End If
                                End If
                            End If

                        Next
                    End If

                    If wchar.Count > 0 Then
                        paras.Add(wchar)
                    End If

                Next

                If paras.Count > 0 Then
                    sensClean.Add(paras)
                End If

                paras = New ArrayList

            Next

            pk = New ArrayList
            For Each paras In sensClean
                ' A group is used if it has at least minsens blocks with sentences, or if its
                ' first block alone has several sentences.
                If (paras.Count >= minsens) Or (paras.Count > 0 AndAlso paras(0).Count > 1) Then
                    For Each f As ArrayList In paras
                        pk.Add(f)
                    Next
                End If
            Next

        Catch ex As Exception
            ' On any failure the message is shown and the debugger is asked to break. The method
            ' then returns pk, which is still empty unless the failure came during the final copy.
            MessageBox.Show(ex.ToString)
            Debugger.Break()
        End Try


        Return pk

    End Function

    ''' <summary>
    ''' Fraction of words that start with a capital, from 0 to 1, not counting the first capitalised
    ''' word. "The Big Red dog" gives 2 of 4, so 0.5.
    ''' </summary>
    Private Function caps_per(ByVal text As String) As Single

        Dim chrs As String() = New String() {",", ".", "!", "?", """", "'", ":", ";", _
                                             "(", ")", "&", "_", "*", "=", "/", "\\", "--", _
                                              "[", "]", vbCr, vbLf, "#x2014"}

        Dim words() As String
        Dim word, c As String
        Dim caps, total As Integer
        Dim first As Boolean = True

        ' Punctuation becomes spaces first, so "(Hello" counts as a capitalised word and quotes
        ' don't hide capitals.
        For Each c In chrs
            text = text.Replace(c, " ")
        Next

        words = text.Split(" "c)

        total = 0
        caps = 0
        first = True

        For Each word In words
            If word.Trim.Length > 0 Then
                If word.Substring(0, 1) = word.Substring(0, 1).ToUpper AndAlso (Not (IsNumeric(word.Substring(0, 1)))) Then
                    ' The first capitalised word is skipped even if it is not the first word: "a
                    ' Big Red Dog" gives 2 of 4.
                    If first Then
                        first = False
                    Else
                        caps += 1
                    End If
                End If
                total += 1
            End If
        Next

        If caps > 0 Then
            Return CSng(caps / total)
        Else
            Return 0.0F
        End If

    End Function

End Class
