''' <summary>
''' Runs a two-tab find and replace form against the rich text box of the current open document.
''' Find and Find Next search forward through FindText, which turns the two checkboxes into
''' RichTextBoxFinds flags; RichTextBox.Find selects each match, and that selection is what Replace
''' and Replace All act on. Switching tabs copies the search text and options from the tab being
''' left into the tab being shown, so both tabs stay in step. Every button handler fetches the
''' current document itself and returns early when none is open.
''' </summary>
Public Class FindReplace
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim osd As OpenSpinDocument = GlobalCode.CurrentOpenSpinDocument()
        If osd.isNull Then Return
        Dim rtfSpin As RichTextBoxScroll = osd.spinTab.spinDoc.artf
        ' Starting at SelectionStart plus SelectionLength lets repeated clicks step past the last
        ' match; for example, a match selected at 10 with length 4 makes the next search begin at
        ' 14.
        Dim x As Integer = FindText(txtFind.Text, rtfSpin.SelectionStart + rtfSpin.SelectionLength, chkWholeWord.Checked, chkMatchCase.Checked)
        ' Find returns -1 when there is no match, and a match clears any earlier message.
        If x = -1 Then
            lblResults.ForeColor = Color.Red
            lblResults.Text = "Text not found."
        Else
            lblResults.ForeColor = Color.Black
            lblResults.Text = ""
        End If
    End Sub
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        Dim osd As OpenSpinDocument = GlobalCode.CurrentOpenSpinDocument()
        If osd.isNull Then Return
        Dim rtfSpin As RichTextBoxScroll = osd.spinTab.spinDoc.artf
        Dim x As Integer = FindText(txtFind2.Text, rtfSpin.SelectionStart + rtfSpin.SelectionLength, chkWholeWord2.Checked, chkMatchCase2.Checked)
        If x = -1 Then
            lblResults2.ForeColor = Color.Red
            lblResults2.Text = "Text not found."
        Else
            lblResults2.ForeColor = Color.Black
            lblResults2.Text = ""
        End If
    End Sub
    Private Function FindText(ByVal txt As String, ByVal startAt As Integer, ByVal wholeWord As Boolean, ByVal matchCase As Boolean)
        Dim osd As OpenSpinDocument = GlobalCode.CurrentOpenSpinDocument()
        If osd.isNull Then Return 0
        Dim rtfSpin As RichTextBoxScroll = osd.spinTab.spinDoc.artf
        Dim y As Integer
        ' The four branches amount to OR-ing the chosen flags; None gives a case-insensitive
        ' search that also matches inside words.
        If matchCase AndAlso wholeWord Then
            y = rtfSpin.Find(txt, startAt, RichTextBoxFinds.WholeWord Or RichTextBoxFinds.MatchCase)
        ElseIf matchCase Then
            y = rtfSpin.Find(txt, startAt, RichTextBoxFinds.MatchCase)
        ElseIf wholeWord Then
            y = rtfSpin.Find(txt, startAt, RichTextBoxFinds.WholeWord)
        Else
            y = rtfSpin.Find(txt, startAt, RichTextBoxFinds.None)
        End If
        Return y
    End Function

    Private Sub tabFindReplace_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabFindReplace.SelectedIndexChanged
        ' The branch is chosen by the tab's caption text, so renaming the tab changes which
        ' direction the values are copied.
        If tabFindReplace.SelectedTab.Text = "Replace" Then
            txtFind2.Text = txtFind.Text
            chkMatchCase2.Checked = chkMatchCase.Checked
            chkWholeWord2.Checked = chkWholeWord.Checked

        Else
            txtFind.Text = txtFind2.Text
            chkMatchCase.Checked = chkMatchCase2.Checked
            chkWholeWord.Checked = chkWholeWord2.Checked
        End If
    End Sub

    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        Dim osd As OpenSpinDocument = GlobalCode.CurrentOpenSpinDocument()
        If osd.isNull Then Return
        Dim rtfSpin As RichTextBoxScroll = osd.spinTab.spinDoc.artf
        ' Replace does not search by itself. It acts only when the current selection equals the
        ' search text, typically after Find Next has selected it, and this comparison ignores
        ' case.
        If rtfSpin.SelectedText.ToLower = txtFind2.Text.ToLower Then
            osd.spinTab.spinDoc.AddCodedTextFast(txtReplace.Text, True, False, True)
        End If
    End Sub

    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        Dim osd As OpenSpinDocument = GlobalCode.CurrentOpenSpinDocument()
        Dim startPos As Integer = 0
        If osd.isNull Then Return
        Dim rtfSpin As RichTextBoxScroll = osd.spinTab.spinDoc.artf
        ' Replace All always starts at position 0, so it covers the whole document whatever the
        ' caret position.
        Dim x As Integer = FindText(txtFind2.Text, startPos, chkWholeWord2.Checked, chkMatchCase2.Checked)
        If x > -1 Then
            While x > -1
                osd.spinTab.spinDoc.AddCodedTextFast(txtReplace.Text, True, False, True)
                ' Searching resumes at the end of the selection left after each insert, and the
                ' loop ends once Find returns -1.
                x = FindText(txtFind2.Text, rtfSpin.SelectionStart + rtfSpin.SelectionLength, chkWholeWord2.Checked, chkMatchCase2.Checked)
            End While
        Else
            ' The message appears only when the first search finds nothing. After a successful run
            ' the label is left as it was.
            lblResults2.ForeColor = Color.Red
            lblResults2.Text = "Text not found."
        End If

    End Sub
End Class
