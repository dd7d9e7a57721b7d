''' <summary>
''' Chooses what a bulk spin does to the files of a folder. SpinType stays "" when the dialog is
''' cancelled.
''' </summary>
Public Class BulkSpinType
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by OK, to the Tag of the checked option; the caller reads it after ShowDialog
    ''' returns.
    ''' </summary>
    Public SpinType As String = ""

    Private lblType As New Label With {.Text = "What should be done to each text file of the folder?", .Location = New Point(8, 8), .AutoSize = True}
    ''' <summary>
    ''' Checked at the start. Radio buttons on the same form exclude each other, so exactly one
    ''' option is checked whenever OK is pressed.
    ''' </summary>
    Private optAutoSelectSynonyms As New RadioButton With {.Text = "Auto-Select Synonyms", .Tag = "AutoSelectSynonyms", .Location = New Point(16, 32), .Size = New Size(260, 20), .Checked = True}
    Private optMyFavorites As New RadioButton With {.Text = "Replace My Favorites", .Tag = "MyFavorites", .Location = New Point(16, 56), .Size = New Size(260, 20)}
    Private optAllFavorites As New RadioButton With {.Text = "Replace Everyone's Favorites", .Tag = "AllFavorites", .Location = New Point(16, 80), .Size = New Size(260, 20)}
    Private optAutoRewrite As New RadioButton With {.Text = "Auto Rewrite", .Tag = "AutoRewrite", .Location = New Point(16, 104), .Size = New Size(260, 20)}
    Private optGenerateSpunArticles As New RadioButton With {.Text = "Generate Spun Articles", .Tag = "GenerateSpunArticles", .Location = New Point(16, 128), .Size = New Size(260, 20)}
    Private WithEvents btnOK As New Button With {.Text = "OK", .Location = New Point(136, 160), .Size = New Size(75, 24)}
    ''' <summary>
    ''' Its DialogResult closes the dialog without running btnOK_Click, which is why SpinType keeps
    ''' "" on cancel.
    ''' </summary>
    Private btnCancel As New Button With {.Text = "Cancel", .Location = New Point(217, 160), .Size = New Size(75, 24), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Bulk Spin"
        Me.ClientSize = New Size(300, 192)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' As AcceptButton, Enter clicks OK, so it goes through the same handler as a mouse click.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lblType, optAutoSelectSynonyms, optMyFavorites, optAllFavorites, optAutoRewrite, optGenerateSpunArticles, btnOK, btnCancel})
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        For Each opt As RadioButton In Me.Controls.OfType(Of RadioButton)()
            ' Callers get the Tag, not the caption, so captions can be reworded without changing
            ' what is returned.
            If opt.Checked Then SpinType = opt.Tag
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
