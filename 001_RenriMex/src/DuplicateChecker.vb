Imports System.Web

Friend Module DuplicateChecker

    Friend Structure Duplicate
        Public compare As ArrayList
        Public url As String
    End Structure

    ''' <summary>
    ''' Runs up to 20 search queries built from the text and gathers every result URL into one
    ''' newline-separated string. It posts those URLs and the article to the comparison service,
    ''' then splits the reply at the duplicates marker. Well-formed lines before the marker go to
    ''' the results dialog. The text after the marker is returned, or an empty string on a "-2"
    ''' reply or a reply without the marker.
    ''' </summary>
    Friend Function CheckForDuplicates(ByVal text As String) As String
        Dim webr As WebResults = New WebResults
        Dim dups As DuplicateResults = New DuplicateResults
        Dim phrases As ArrayList
        Dim bucket As String

        Dim windows() As String

        Dim cntr As Integer

        Dim word As String

        bucket = ""
        Dim url_array As ArrayList = New ArrayList
        cntr = 0
        word = ""

        webr.MaxThreads = 10

        phrases = SegmentQueries(text)

        MainForm.status.Text = "Querying for duplicates..."
        MainForm.progress.Value = 0
        ' The bar's maximum is capped at 20 to match the Exit For below. For example, 35 phrases
        ' give a maximum of 20 and 20 queries, while 7 phrases give 7 of each.
        If phrases.Count > 20 Then
            MainForm.progress.Maximum = 20
        Else
            MainForm.progress.Maximum = phrases.Count
        End If


        MainForm.progress.Visible = True
        For Each phrase As String In phrases

            webr.GetResults(phrase, 1, "Google", "USA")

            For Each sr As WebResults.SearchResult In webr.Results
                bucket = bucket & sr.url & vbLf
            Next

            MainForm.progress.Value += 1
            cntr += 1

            If cntr = 20 Then Exit For
        Next

        MainForm.progress.Visible = False

        ' DoEvents lets the form repaint the hidden bar and the new status before the POST blocks
        ' the UI thread.
        Application.DoEvents()

        MainForm.status.Text = "Comparing texts..."
        Application.DoEvents()

        ' Both fields are URL-encoded because the bucket holds newlines and the article may hold
        ' "&" or "=", which would otherwise split the form fields.
        Dim results As String = EasyHttp.Send("http://dupcheck.service.example/", "uniq=" & g_uniq & "&action=app_dup_check&urls=" & HttpUtility.UrlEncode(bucket) & "&article=" & HttpUtility.UrlEncode(text), EasyHttp.HTTPMethod.HTTP_POST, "")


        MainForm.status.Text = "Done."

        ' The service's literal reply "-2" is treated as a timeout.
        If results = "-2" Then
            MessageBox.Show("Operation timed out.", "Time Out", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return word
        End If

        Dim pos_start As Integer = results.IndexOf("[****DUPLICATES****]")

        If pos_start < 0 Then
            MessageBox.Show("Unexpected response from the duplicate check service.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return word
        End If

        ' Only the text before the marker is split into candidate lines.
        windows = results.Substring(0, pos_start).Split(vbLf)

        ' 20 is the length of "[****DUPLICATES****]", so the returned value starts just after the
        ' marker.
        word = results.Substring(pos_start + 20)

        ' Split always yields at least one element, so a reply with no newline before the marker
        ' counts as no duplicates. Only lines with exactly three "|" fields reach the dialog, and
        ' the dialog still opens if none qualify.
        If windows.Count > 1 Then
            For Each w As String In windows
                Dim parts() As String = w.Split("|")
                If parts.Length = 3 Then
                    url_array.Add(w)
                End If
            Next
            dups.LoadWebResults(text, url_array)
            dups.ShowDialog(MainForm)
            Return word
        End If

        MessageBox.Show("Congratulations! No duplicates were found.", "No Duplicates", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Return word

    End Function

    ''' <summary>
    ''' Replaces punctuation, CR and LF with spaces, collapses runs of spaces and lowercases the
    ''' text. It then cuts the text into non-overlapping chunks of wcount words. Leftover words are
    ''' dropped: "One, two three four five." gives only "one two three four". A word in skip_words
    ''' resets the partial chunk.
    ''' </summary>
    Private Function SegmentText(ByVal text As String, Optional ByVal wcount As Integer = 4) As ArrayList

        Dim skip_words() As String = {}
        Dim exclude_list() As String = {" ", "!", "@", "#", "$", "%", "^", "&", "*", "(", ")", "_", "-", "+", "=", "~", ":", ";", "[", "]", ",", ".", "?", "/", """", vbCr, vbLf, "{", "}", "|"}
        Dim results As ArrayList = New ArrayList
        Dim phrase As String = ""
        Dim words() As String
        Dim cntr As Integer
        Dim wcntr As Integer

        For Each e As String In exclude_list
            text = text.Replace(e, " ")
        Next

        'replace duplicate spaces
        While text.IndexOf("  ") > -1
            text = text.Replace("  ", " ")
        End While

        text = text.Trim.ToLower

        words = text.Split(" ")
        cntr = words.Length
        For Each junk As String In words
            If junk.Trim.Length = 0 Then
                phrase = ""
                wcntr = 0
            ElseIf skip_words.Contains(junk) Then
                phrase = ""
                wcntr = 0
            Else
                phrase = phrase & junk & " "
                wcntr += 1
                If wcntr = wcount Then
                    results.Add(phrase.Trim)
                    phrase = ""
                    wcntr = 0
                End If
            End If
        Next
        Return results
    End Function

    ''' <summary>
    ''' The first query is the first line in quotes, cut to 30 tokens. Each later query ANDs
    ''' together up to six four-word segments. For example, 14 segments give queries of 6, 6 and 2
    ''' segments.
    ''' </summary>
    Private Function SegmentQueries(ByVal text As String) As ArrayList
        Dim segments As ArrayList = SegmentText(text)
        Dim results As ArrayList = New ArrayList

        Dim last As String = ""
        Dim cntr As Integer = 0

        ' Replacing CR with LF makes CRLF, CR and LF all end the first line.
        Dim first() As String = text.Replace(vbCr, vbLf).Split(vbLf)
        Dim first_sent As String = ""
        Dim fc As Integer = 0

        If first.Length > 0 Then

            ' Tokens come from splitting on single spaces, so consecutive spaces produce empty
            ' tokens that still count toward the 30.
            If first(0).Split(" ").Length > 30 Then

                For Each s As String In first(0).Split(" ")
                    first_sent = first_sent & s & " "
                    fc += 1

                    If fc = 30 Then
                        Exit For
                    End If
                Next

                'add first line in quotes
                results.Add("""" & first_sent.Trim & """")

            Else
                'add first line in quotes
                results.Add("""" & first(0) & """")
            End If

        End If


        For Each seg As String In segments
            last = last & "(" & seg & ") AND "
            ' Adding 4 per segment means the 24 threshold is reached after six segments.
            cntr += 4
            If cntr >= 24 Then
                cntr = 0
                ' This strips the trailing " AND " (5 characters).
                last = last.Substring(0, last.Length - 5)
                results.Add(last)
                last = ""
            End If
        Next

        If last.Length > 0 Then
            last = last.Substring(0, last.Length - 5)
            results.Add(last)
        End If

        Return results

    End Function


End Module
