''' <summary>
''' Shows two articles side by side with word counts, a uniqueness percentage and shared passages
''' highlighted in yellow. A caller sets Text1 and Text2 and then calls CompareTexts. The Compare
''' button instead reads back whatever is in the two boxes and runs the comparison again. Each
''' article can be copied to the clipboard as rich text, which keeps the highlighting, or as plain
''' text.
''' </summary>
Public Class CompareSpins

    ''' <summary>
    ''' These hold the left and right article that CompareTexts reads; they are filled through
    ''' Text1/Text2 or from the boxes by btnCompare_Click.
    ''' </summary>
    Private m_text1 As String
    Private m_text2 As String

    Friend Property Text1() As String
        Get
            Return m_text1
        End Get
        Set(ByVal value As String)
            m_text1 = value
        End Set
    End Property
    Friend Property Text2() As String
        Get
            Return m_text2
        End Get
        Set(ByVal value As String)
            m_text2 = value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This fills both boxes from the token lists that textCompare returns: element 0 goes to rtf1
    ''' and element 1 goes to rtf2.
    ''' </summary>
    Friend Sub CompareTexts(Optional ByVal direct As Boolean = False)
        'only hides compare button if the text is held in memory from the main window, 
        'direct = true when text is from the editable text boxes

        If Not direct Then
            btnCompare.Visible = False
        End If

        'update word count
        lblWords1.Text = spinWordCount(m_text1) & " Words"
        lblWords2.Text = spinWordCount(m_text2) & " Words"

        'update lblUnique with the similarity
        lblUnique.Text = "The Two Articles Are " & textComparePer(m_text1, m_text2) & "% Unique"

        Dim blnHighlighting As Boolean
        ' Tokens wrapped as MATCH{...} are the shared parts to highlight; every other token is
        ' written unchanged.
        Dim myCompareArray As ArrayList = textCompare(m_text1, m_text2)

        'rewrite rows of myCompareArray into RTB's
        rtf1.Text = ""
        ' The back colour is set on the selection before AppendText, so the appended token takes
        ' the current highlight.
        rtf1.Select(0, 0) 'start at beginning
        For Each sWord As String In myCompareArray(0)
            If sWord.StartsWith("MATCH{") Then
                blnHighlighting = True
                rtf1.SelectionBackColor = Color.Yellow
                'remove MATCH right before adding the word
                sWord = sWord.Substring(6, sWord.Length - 7)
            End If
            'add text
            rtf1.AppendText(sWord)

            ' The colour goes back to white straight after the token, so only that token is
            ' yellow; the flag is false again when the loop ends, so the second loop starts clean.
            If blnHighlighting = True Then
                blnHighlighting = False
                rtf1.SelectionBackColor = Color.White
            End If
        Next
        ' This moves the caret back to the start and scrolls there, so the view opens at the top
        ' of the article rather than the end.
        rtf1.Select(0, 0)
        rtf1.ScrollToCaret()

        rtf2.Text = ""
        rtf2.Select(0, 0) 'start at beginning
        For Each sWord As String In myCompareArray(1)
            If sWord.StartsWith("MATCH{") Then
                blnHighlighting = True
                rtf2.SelectionBackColor = Color.Yellow
                'remove MATCH right before adding the word
                sWord = sWord.Substring(6, sWord.Length - 7)
            End If
            'add text
            rtf2.AppendText(sWord)

            If blnHighlighting = True Then
                blnHighlighting = False
                rtf2.SelectionBackColor = Color.White
            End If
        Next
        rtf2.Select(0, 0)
        rtf2.ScrollToCaret()

    End Sub

    Private Sub btnCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompare.Click
        'sets text vars
        m_text1 = rtf1.Text
        ' Edits made in the boxes become the new texts to compare.
        m_text2 = rtf2.Text
        'clears texts
        rtf1.Text = ""
        rtf2.Text = ""
        'compares them
        CompareTexts(True)

    End Sub

    Private Sub btnCopyArticle1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyArticle1.Click
        ' Yes copies the box's RTF markup, so the yellow highlights survive. No copies plain text,
        ' and an empty box clears the clipboard instead, because Clipboard.SetText rejects an
        ' empty string.
        If MessageBox.Show("Would you like to copy the highlighting as well?", "Copy Article", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            'RTF
            Clipboard.SetData(DataFormats.Rtf, rtf1.Rtf)
            MessageBox.Show("The formatted article has been copied to the clipboard.  You will need to paste this article into a word processor that supports Rich Text Formatting (such as MS Word or Wordpad).", "Article Copied", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            'TEXT
            If rtf1.Text = "" Then Clipboard.Clear() Else Clipboard.SetText(rtf1.Text)
            MessageBox.Show("The article has been copied to the clipboard.", "Article Copied", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' This works the same as btnCopyArticle1_Click, but for the right-hand box.
    ''' </summary>
    Private Sub btnCopyArticle2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyArticle2.Click
        If MessageBox.Show("Would you like to copy the highlighting as well?", "Copy Article", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            'RTF
            Clipboard.SetData(DataFormats.Rtf, rtf2.Rtf)
            MessageBox.Show("The formatted article has been copied to the clipboard.  You will need to paste this article into a word processor that supports Rich Text Formatting (such as MS Word or Wordpad).", "Article Copied", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            'TEXT
            If rtf2.Text = "" Then Clipboard.Clear() Else Clipboard.SetText(rtf2.Text)
            MessageBox.Show("The article has been copied to the clipboard.", "Article Copied", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
