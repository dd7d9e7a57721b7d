Imports System.Web

''' <summary>
''' Dialog that lists the user's blogs from the blog service and lets the user add, edit or delete a
''' blog's connection details. It posts the title and text set by the caller to a chosen category.
''' Every server call sends GlobalCode.g_uniq, and a reply of "-1" is treated as not logged in.
''' </summary>
Public Class PostToBlog

    ''' <summary>
    ''' Owning MainForm, set when the form loads.
    ''' </summary>
    Private m_parent As MainForm
    ''' <summary>
    ''' Article body and title to post. Callers set them through SetText and SetTitle before btnPost
    ''' is pressed; they default to empty strings.
    ''' </summary>
    Private m_text As String = ""
    Private m_title As String = ""
    ''' <summary>
    ''' Category ids kept parallel to cboCategory's items, so combo index i maps to m_cats(i). A new
    ''' list is created each time a blog is selected.
    ''' </summary>
    Private m_cats As ArrayList

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub SetText(ByVal text As String)
        m_text = text
    End Sub

    Public Sub SetTitle(ByVal title As String)
        m_title = title
    End Sub

    Public Sub PostToBlogLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim serverResponse As String = ""
        Dim blogsList(), blog As String

        ' The dialog may be owned by the main form directly or by a window that the main form
        ' owns, so MainForm is either the owner or the owner's owner.
        If Me.Owner Is My.Forms.m_MainForm Then
            m_parent = CType(Me.Owner, MainForm)
        Else
            m_parent = CType(Me.Owner.Owner, MainForm)
        End If

        ' A successful reply holds one blog description per line.
        serverResponse = EasyHttp.Send("http://blogservice.example/", "uniq=" + GlobalCode.g_uniq + "&action=app_blog_list", EasyHttp.HTTPMethod.HTTP_POST, "")

        ' The server will return a -1 if we are not logged in
        If serverResponse = "-1" Then

            GlobalCode.PleaseLogin()

        Else

            ' Each piece is trimmed and blank pieces are skipped, so trailing line breaks or
            ' padding add no empty list entries.
            blogsList = serverResponse.Split(ControlChars.CrLf)
            For Each blog In blogsList
                If blog.Trim().Length > 0 Then
                    lstBlogs.Items.Add(blog.Trim())
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Clears only the four detail text boxes; the category combo and the blog list selection stay
    ''' as they are.
    ''' </summary>
    Public Sub ClearBlogFields()
        txtDesc.Text = ""
        txtUrl.Text = ""
        txtUsername.Text = ""
        txtPassword.Text = ""
    End Sub

    Public Sub BtnAddBlogClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBlog.Click
        ' Deselecting first makes the next save count as a new blog, because BtnSaveBlogClick
        ' treats SelectedIndex = -1 as "add".
        lstBlogs.SelectedIndex = -1
        ClearBlogFields()
        grpBlog.Enabled = True
        grpCategory.Enabled = True
        txtDesc.Focus()
    End Sub

    Public Sub BtnSaveBlogClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBlog.Click
        Dim serverResponse, oldDesc As String
        serverResponse = ""
        oldDesc = ""
        ' An empty odesc marks a new blog. Otherwise the selected description names the record to
        ' update, which lets a save also rename it.
        If lstBlogs.SelectedIndex = -1 Then
            oldDesc = ""
        Else
            oldDesc = lstBlogs.Text
        End If
        serverResponse = EasyHttp.Send("http://blogservice.example/", "uniq=" + GlobalCode.g_uniq + "&action=app_blog_save&" + "odesc=" + HttpUtility.UrlEncode(oldDesc) + "&" + "desc=" + HttpUtility.UrlEncode(txtDesc.Text) + "&" + "url=" + HttpUtility.UrlEncode(txtUrl.Text) + "&" + "username=" + HttpUtility.UrlEncode(txtUsername.Text) + "&" + "password=" + HttpUtility.UrlEncode(txtPassword.Text), EasyHttp.HTTPMethod.HTTP_POST, "")
        If serverResponse = "-1" Then
            GlobalCode.PleaseLogin()
        ElseIf serverResponse = "1" Then
            MessageBox.Show("Blog details have been saved.", "Blog Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Mirrors the saved change locally by appending and selecting a new entry, or by
            ' replacing the selected entry's text. Changing the selection raises
            ' SelectedIndexChanged, which reloads the details from the server.
            If lstBlogs.SelectedIndex = -1 Then
                lstBlogs.Items.Add(txtDesc.Text)
                lstBlogs.SelectedIndex = lstBlogs.Items.Count - 1
            Else
                lstBlogs.Items(lstBlogs.SelectedIndex) = txtDesc.Text
            End If
        ElseIf serverResponse.Length > 1 AndAlso serverResponse.Substring(0, 2) = "-2" Then
            MessageBox.Show("The WordPress blog returned the following error:" + ControlChars.CrLf + ControlChars.CrLf + serverResponse.Substring(3), "Blog Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub BtnDeleteBlogClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteBlog.Click
        Dim serverResponse As String = ""

        If lstBlogs.SelectedIndex > -1 Then
            serverResponse = EasyHttp.Send("http://blogservice.example/", "uniq=" + GlobalCode.g_uniq + "&action=app_blog_delete&" + "desc=" + HttpUtility.UrlEncode(lstBlogs.Text), EasyHttp.HTTPMethod.HTTP_POST, "")
            If serverResponse = "-1" Then
                GlobalCode.PleaseLogin()
            ElseIf serverResponse = "1" Then
                MessageBox.Show("Blog has been deleted.", "Blog Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ClearBlogFields()
                ' The removed index is read while the item is still selected. Afterwards both
                ' groups stay disabled until a blog is added or selected again.
                lstBlogs.Items.RemoveAt(lstBlogs.SelectedIndex)
                lstBlogs.SelectedIndex = -1
                grpBlog.Enabled = False
                grpCategory.Enabled = False
            End If
        End If
    End Sub

    Public Sub LstBlogsSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBlogs.SelectedIndexChanged
        Dim temp() As String
        Dim temp1() As String
        Dim params() As String
        Dim serverResponse As String = ""
        Dim cat As String

        If lstBlogs.SelectedIndex > -1 Then
            ' Reply format is "desc|url|username|password|categories", where categories are
            ' "name=id" pairs joined by "*". For example, "News=3*Tech=7" gives combo entries News
            ' and Tech, and m_cats entries 3 and 7.
            serverResponse = EasyHttp.Send("http://blogservice.example/", "uniq=" + GlobalCode.g_uniq + "&action=app_blog_details&" + "desc=" + HttpUtility.UrlEncode(lstBlogs.Text), EasyHttp.HTTPMethod.HTTP_POST, "")
            ' Cleared before the reply is checked, so categories from the previously selected blog
            ' never remain.
            cboCategory.Items.Clear()
            m_cats = New ArrayList
            If serverResponse = "-1" Then
                GlobalCode.PleaseLogin()
            Else
                params = serverResponse.Split("|")
                ' A reply that does not split into exactly five fields leaves the text boxes
                ' unchanged and the category list empty.
                If (params.Length = 5) Then
                    grpBlog.Enabled = True
                    grpCategory.Enabled = True
                    txtDesc.Text = params(0)
                    txtUrl.Text = params(1)
                    txtUsername.Text = params(2)
                    txtPassword.Text = params(3)
                    temp = params(4).Split("*")
                    For Each cat In temp
                        temp1 = cat.Split("=")
                        ' Pairs without exactly one "=" are skipped for both lists, which keeps
                        ' them aligned by index.
                        If temp1.Length = 2 Then
                            cboCategory.Items.Add(temp1(0))
                            m_cats.Add(temp1(1))
                        End If
                    Next
                    If cboCategory.Items.Count > 0 Then
                        cboCategory.SelectedIndex = 0
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub BtnPostClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        Dim serverResponse As String = ""

        If lstBlogs.SelectedIndex > -1 Then
            ' m_cats is filled only by a successful details load. An empty list blocks posting,
            ' since no id could be sent.
            If m_cats.Count > 0 Then
                ' The category id goes out unencoded, taken from m_cats at the combo's selected
                ' index. pubnow is "true" or "false", taken from the check box.
                serverResponse = EasyHttp.Send("http://blogservice.example/", "uniq=" + GlobalCode.g_uniq + "&action=app_blog_post&" + "desc=" + HttpUtility.UrlEncode(lstBlogs.Text) + "&cat=" & m_cats(cboCategory.SelectedIndex) & "&pubnow=" & chkPubNow.Checked.ToString.ToLower & "&title=" & HttpUtility.UrlEncode(m_title) & "&article=" & HttpUtility.UrlEncode(m_text), EasyHttp.HTTPMethod.HTTP_POST, "")
                ' The server will return a -1 if we are not logged in
                If serverResponse = "-1" Then
                    GlobalCode.PleaseLogin()
                ElseIf serverResponse = "1" Then
                    ' The "1" reply means either published or saved as a draft, depending on the
                    ' pubnow value that was sent.
                    If chkPubNow.Checked Then
                        MessageBox.Show("Blog post successful published.", "Posted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Blog post successful saved as a DRAFT post in the blog.  You will need to login to the blog to review and publish the post.", "Posted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                ElseIf serverResponse.Length > 1 AndAlso serverResponse.Substring(0, 2) = "-2" Then
                    MessageBox.Show("An error was encountered posting to the blog:" + ControlChars.CrLf + ControlChars.CrLf + serverResponse.Substring(3), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("No categories were returned for this blog.  There must be at least one category to post to.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
