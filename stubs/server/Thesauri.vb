' Stand-in for thesaurus-service.example, which lists, hands out and keeps the thesauri of the
' Thesaurus window. The shared thesauri are the .txt files in the data folder's "thesauri" folder
' (description = the file name without .txt, date = the file's date); the user's own entries
' (app_thesauri_save, app_thesauri_delete) and removed synonyms (app_syns_removed) are kept in files
' named by the user's token.
Module Thesauri

    Function Answer(ByVal fields As NameValueCollection) As Object
        Dim sharedFolder As String = Path.Combine(Settings("data"), "thesauri")
        Dim user As String = Path.GetFileName(fields("uniq"))
        Dim ownFile As String = Path.Combine(Settings("data"), "thesauri-" & user & ".txt")
        Dim removedFile As String = Path.Combine(Settings("data"), "removed-" & user & ".txt")
        Select Case fields("action")
            Case "app_thesauri_list"
                Dim entries As New List(Of String)
                If Directory.Exists(sharedFolder) Then
                    For Each thesaurus As String In Directory.GetFiles(sharedFolder, "*.txt").OrderBy(Function(x) x)
                        entries.Add(Path.GetFileName(thesaurus) & "|" & Path.GetFileNameWithoutExtension(thesaurus) & "|0|0|0|" & File.GetLastWriteTime(thesaurus).ToString("yyyy-MM-dd"))
                    Next
                End If
                entries.AddRange(ReadEntries(ownFile, 1).Values)
                Return String.Join(vbLf, entries)
            Case "app_thesauri_download"
                Dim thesaurus As String = Path.Combine(sharedFolder, Path.GetFileName(fields("file")))
                If File.Exists(thesaurus) Then Return File.ReadAllBytes(thesaurus)
                Return ""
            Case "app_thesauri_save"
                ' Each sent entry replaces the stored one with its description.
                Dim entries As Dictionary(Of String, String) = ReadEntries(ownFile, 1)
                For Each entry As String In fields("savedata").Split(Chr(10))
                    If entry.Split("|"c).Length > 5 Then entries(entry.Split("|"c)(1)) = entry
                Next
                File.WriteAllLines(ownFile, entries.Values)
                Return "1"
            Case "app_thesauri_delete"
                Dim entries As Dictionary(Of String, String) = ReadEntries(ownFile, 1)
                entries.Remove(fields("description"))
                File.WriteAllLines(ownFile, entries.Values)
                Return "1"
            Case "app_syns_removed"
                ' Lines "root|syn1|syn2": the sent synonyms join those stored for each root.
                Dim removed As Dictionary(Of String, String) = ReadEntries(removedFile, 0)
                For Each entry As String In fields("removed").Split(Chr(10))
                    Dim terms As String() = entry.Split("|"c)
                    If terms.Length < 2 Then Continue For
                    Dim known As List(Of String) = If(removed.ContainsKey(terms(0)), removed(terms(0)).Split("|"c).ToList, New List(Of String) From {terms(0)})
                    known.AddRange(terms.Skip(1).Where(Function(x) x.Length > 0))
                    removed(terms(0)) = String.Join("|", known.Distinct)
                Next
                File.WriteAllLines(removedFile, removed.Values)
                Return "1"
        End Select
        Return Nothing
    End Function

    ''' <summary>The "|"-separated lines of a stored file, keyed by the field at the given index.</summary>
    Function ReadEntries(ByVal file As String, ByVal keyField As Integer) As Dictionary(Of String, String)
        Dim entries As New Dictionary(Of String, String)
        If IO.File.Exists(file) Then
            For Each entry As String In IO.File.ReadAllLines(file)
                If entry.Split("|"c).Length > keyField Then entries(entry.Split("|"c)(keyField)) = entry
            Next
        End If
        Return entries
    End Function

End Module
