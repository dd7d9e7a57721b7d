' Stand-in for vendor.example, the update service the updater calls, and updates.example, which
' serves the synonyms database. The program it hands out is the file named by the setting exe=; its
' version is that file's own version. The synonyms database is made from Debian's mythes-en-us
' thesaurus, one "term|syn1|syn2" line a term; its date is the thesaurus file's date.
Module Updates

    Private Const Thesaurus As String = "/usr/share/mythes/th_en_US_v2.dat"
    Private m_database As Byte()

    Function AnswerSynonyms(ByVal fields As NameValueCollection) As Object
        Select Case fields("action")
            Case "app_syns_date"
                Return File.GetLastWriteTime(Thesaurus).ToString("yyyy-MM-dd")
            Case "app_syns_download"
                If m_database Is Nothing Then m_database = Encoding.UTF8.GetBytes(String.Join(vbLf, ReadThesaurus().Select(Function(entry) entry.Key & "|" & String.Join("|", entry.Value))))
                Return m_database
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Each term of the thesaurus with its plain synonyms (those without a "(generic term)" or
    ''' similar note), from all its meanings.
    ''' </summary>
    Function ReadThesaurus() As List(Of KeyValuePair(Of String, List(Of String)))
        Dim result As New List(Of KeyValuePair(Of String, List(Of String)))
        Dim lines As String() = File.ReadAllLines(Thesaurus, Encoding.UTF8)
        Dim i As Integer = 1
        While i < lines.Length
            Dim head As String() = lines(i).Split("|"c)
            Dim meanings As Integer = CInt(head(1))
            Dim synonyms As New List(Of String)
            For j As Integer = i + 1 To Math.Min(i + meanings, lines.Length - 1)
                For Each synonym As String In lines(j).Split("|"c).Skip(1)
                    If synonym.IndexOf("("c) = -1 AndAlso synonym <> head(0) AndAlso Not synonyms.Contains(synonym) Then synonyms.Add(synonym)
                Next
            Next
            If synonyms.Count > 0 Then result.Add(New KeyValuePair(Of String, List(Of String))(head(0), synonyms))
            i += meanings + 1
        End While
        Return result
    End Function

    Function AnswerUpdater(ByVal fields As NameValueCollection) As Object
        Dim exe As String = If(Settings.ContainsKey("exe"), Settings("exe"), "")
        Select Case fields("action")
            Case "app_version_new"
                If Not File.Exists(exe) Then Return "0|0"
                Return Diagnostics.FileVersionInfo.GetVersionInfo(exe).FileVersion & "|0"
            Case "app_download_exe"
                If File.Exists(exe) Then Return File.ReadAllBytes(exe)
        End Select
        Return Nothing
    End Function

End Module
