''' <summary>
''' Shows the result page of a Copyscape check: the page in the browser and, below it, the page's
''' text, which stays readable where the browser cannot show the page.
''' </summary>
Public Class Copyscape
    Inherits System.Windows.Forms.Form

    Friend WithEvents web As System.Windows.Forms.WebBrowser
    Friend WithEvents txtResults As System.Windows.Forms.RichTextBox

    Public Sub New()
        web = New System.Windows.Forms.WebBrowser
        web.Dock = DockStyle.Fill
        web.MinimumSize = New Size(20, 20)
        web.Name = "web"

        txtResults = New System.Windows.Forms.RichTextBox
        txtResults.Dock = DockStyle.Bottom
        txtResults.Height = 160
        txtResults.ReadOnly = True
        txtResults.Name = "txtResults"

        ' The browser is added first so that it fills what the text box leaves.
        Controls.Add(web)
        Controls.Add(txtResults)
        ClientSize = New Size(667, 487)
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Copyscape Results"
    End Sub

    Public Sub LoadHTML(ByVal html As String)
        web.DocumentText = html
        txtResults.Text = HtmlStripTags.HtmlHelper.HtmlStripTags(html, True, True).Trim
    End Sub

End Class
