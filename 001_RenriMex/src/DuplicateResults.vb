Imports System.Web

Public Class DuplicateResults

    ''' <summary>
    ''' Holds the article text that each selected match is compared against.
    ''' </summary>
    Private m_original As String

    ''' <summary>
    ''' Opens CompareSpins with the original article as Text1 and the selected row's decoded Tag as
    ''' Text2.
    ''' </summary>
    Private Sub lvwResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwResults.DoubleClick

        Dim comparer As CompareSpins = New CompareSpins
        Dim url As String

        If lvwResults.SelectedIndices.Count > 0 Then
            url = lvwResults.Items(lvwResults.SelectedIndices(0)).Tag
            comparer.Text1 = m_original
            comparer.Text2 = url
            comparer.CompareTexts(False)
            comparer.ShowDialog(Me)

        End If

    End Sub

    ''' <summary>
    ''' Each entry is "first|second|third". The first field becomes the row text, which is later
    ''' shown in lnkUrl. The second becomes a subitem and the third is URL-decoded into Tag. Every
    ''' entry needs at least three fields.
    ''' </summary>
    Friend Sub LoadWebResults(ByRef original As String, ByRef results As ArrayList)

        m_original = original

        For Each s As String In results
            Dim part() As String = s.Split("|")

            Dim item As ListViewItem = lvwResults.Items.Add(part(0))
            item.SubItems.Add(part(1))
            'url encoding must be done to allow for newlines in a string to be loaded into an arraylist without causing problems with the newline as a separator
            item.Tag = HttpUtility.UrlDecode(part(2))
        Next

    End Sub

    Private Sub lnkUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUrl.LinkClicked
        If lnkUrl.Text <> "" Then
            Dim target As Uri = Nothing
            ' Only absolute http or https URIs are passed to Process.Start. Any other scheme or
            ' relative text is ignored.
            If Uri.TryCreate(lnkUrl.Text, UriKind.Absolute, target) AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                Process.Start(lnkUrl.Text)
            End If
        End If
    End Sub

    Private Sub lvwResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwResults.SelectedIndexChanged
        If lvwResults.SelectedIndices.Count > 0 Then
            ' The link shows the first column of the first selected row.
            lnkUrl.Text = lvwResults.SelectedItems(0).Text
        End If
    End Sub
End Class
