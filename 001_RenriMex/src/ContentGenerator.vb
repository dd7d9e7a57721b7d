''' <summary>
''' A dialog that asks a remote service for generated article text and lets the user keep it. On
''' load it fills the category list and the saved keyword suggestions; Generate posts the category,
''' keywords and word count and shows the reply; Cancel and Import both send the suggestions box
''' back to the service before hiding, differing only in the DialogResult they set. Every request
''' carries g_uniq, and a reply of "-1" calls PleaseLogin instead of updating the form.
''' </summary>
Public Class ContentGenerator
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        SaveSuggestions()

        Me.Hide()
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        SaveSuggestions()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' OrElse short-circuits, so the magnitude check runs before any CInt: a numeric but huge entry
    ''' such as 1E12 gets the error box instead of overflowing.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        'Check for correct word count
        If Not IsNumeric(txtWordCount.Text) OrElse Math.Abs(CDbl(txtWordCount.Text)) > Integer.MaxValue OrElse CInt(txtWordCount.Text) < 100 OrElse CInt(txtWordCount.Text) > 1000 Then
            MessageBox.Show("Please enter a number between 100 and 1000 as the word count.", "Word Count", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim response As String
        ' Category and keywords are URL-encoded; the word count needs no encoding because it is an
        ' integer already checked to lie between 100 and 1000.
        response = EasyHttp.Send("http://service.example/", "action=generate_content&uniq=" & g_uniq & "&category=" & System.Web.HttpUtility.UrlEncode(cboCategory.Text) & _
                 "&keywords=" & System.Web.HttpUtility.UrlEncode(txtKeywords.Text) & "&wordcount=" & CInt(txtWordCount.Text), EasyHttp.HTTPMethod.HTTP_POST, "")

        If response = "-1" Then
            PleaseLogin()
            Exit Sub
        End If

        ' Any reply other than "-1", even an empty one, replaces the content box.
        rtfContent.Text = response.Replace(Chr(10), vbCrLf)
    End Sub

    Private Sub ContentGenerator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim response As String, cats() As String, cat As String

        response = EasyHttp.Send("http://service.example/", "action=generate_content_categories&uniq=" & g_uniq, EasyHttp.HTTPMethod.HTTP_POST, "")

        If response = "-1" Then
            PleaseLogin()
            Exit Sub
        End If

        cats = response.Split(vbLf)

        cboCategory.Items.Clear()
        For Each cat In cats
            ' Blank pieces, such as the one after a trailing line feed, are skipped, but kept
            ' items are not trimmed.
            If cat.Trim.Length > 0 Then
                cboCategory.Items.Add(cat)
            End If
        Next
        ' Index 0 is set only when the list is non-empty, since an empty combo box would reject
        ' it.
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If

        response = EasyHttp.Send("http://service.example/", "action=generate_content_get_suggestions&uniq=" & g_uniq, EasyHttp.HTTPMethod.HTTP_POST, "")

        ' A login failure here leaves the categories already loaded.
        If response = "-1" Then
            PleaseLogin()
            Exit Sub
        End If

        rtfSuggested.Text = response
    End Sub

    Private Sub SaveSuggestions()
        ' The reply is ignored, so a failed save goes unnoticed.
        EasyHttp.Send("http://service.example/", "action=generate_content_save_suggestions&uniq=" & g_uniq & "&keywords=" & System.Web.HttpUtility.UrlEncode(rtfSuggested.Text), EasyHttp.HTTPMethod.HTTP_POST, "")
    End Sub

    Private Sub lnkArticleBuilder_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkArticleBuilder.LinkClicked
        Process.Start("http://articlebuilder.net/?action=tbs3")
    End Sub
End Class
