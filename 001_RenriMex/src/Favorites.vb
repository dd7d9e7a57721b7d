''' <summary>
''' Manages the favourites in g_favorites: categories and, in each, favourites "opt1|opt2" kept
''' under their lower-case first option. On closing, changes are saved in the settings and sent to
''' the server as the whole table, as saving spins as favourites sends it.
''' </summary>
Public Class Favorites
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by every edit; FormClosed saves and sends only when it is True.
    ''' </summary>
    Private m_changed As Boolean = False

    Private lblCategories As New Label With {.Text = "Categories:", .Location = New Point(8, 8), .AutoSize = True}
    ''' <summary>
    ''' Sorted, so categories show alphabetically whatever order the Hashtable gives.
    ''' </summary>
    Private WithEvents lstCategories As New ListBox With {.Location = New Point(8, 28), .Size = New Size(180, 200), .Sorted = True}
    Private txtCategory As New TextBox With {.Location = New Point(8, 236), .Size = New Size(180, 20)}
    Private WithEvents btnAddCategory As New Button With {.Text = "Add Category", .Location = New Point(8, 262), .Size = New Size(88, 24)}
    Private WithEvents btnDeleteCategory As New Button With {.Text = "Delete Category", .Location = New Point(100, 262), .Size = New Size(88, 24)}
    Private lblFavorites As New Label With {.Text = "Favorites (word|synonym|synonym):", .Location = New Point(200, 8), .AutoSize = True}
    Private WithEvents lstFavorites As New ListBox With {.Location = New Point(200, 28), .Size = New Size(300, 200), .Sorted = True}
    Private txtFavorite As New TextBox With {.Location = New Point(200, 236), .Size = New Size(300, 20)}
    Private WithEvents btnSaveFavorite As New Button With {.Text = "Save Favorite", .Location = New Point(200, 262), .Size = New Size(96, 24)}
    Private WithEvents btnDeleteFavorite As New Button With {.Text = "Delete Favorite", .Location = New Point(302, 262), .Size = New Size(96, 24)}
    Private btnClose As New Button With {.Text = "Close", .Location = New Point(425, 300), .Size = New Size(75, 24), .DialogResult = DialogResult.OK}

    Public Sub New()
        Me.Text = "Manage My Favorites"
        Me.ClientSize = New Size(508, 332)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {lblCategories, lstCategories, txtCategory, btnAddCategory, btnDeleteCategory, lblFavorites, lstFavorites, txtFavorite, btnSaveFavorite, btnDeleteFavorite, btnClose})
        For Each category As String In g_favorites.Keys
            lstCategories.Items.Add(category)
        Next
        ' Selecting the first category fires SelectedIndexChanged, which fills the favourites
        ' list.
        If lstCategories.Items.Count > 0 Then lstCategories.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns the category's own Hashtable inside g_favorites, so the handlers edit the shared
    ''' table directly, before anything is saved. Returns Nothing with no selection.
    ''' </summary>
    Private Function CurrentCategory() As Hashtable
        If lstCategories.SelectedItem Is Nothing Then Return Nothing
        Return g_favorites(lstCategories.SelectedItem)
    End Function

    Private Sub lstCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstCategories.SelectedIndexChanged
        lstFavorites.Items.Clear()
        txtFavorite.Text = ""
        ' The box is cleared first so that a favourite of the previous category is not saved into
        ' this one.
        If CurrentCategory() Is Nothing Then Exit Sub
        For Each fav As String In CurrentCategory().Values
            lstFavorites.Items.Add(fav)
        Next
    End Sub

    Private Sub lstFavorites_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstFavorites.SelectedIndexChanged
        If lstFavorites.SelectedItem IsNot Nothing Then txtFavorite.Text = lstFavorites.SelectedItem
    End Sub

    Private Sub btnAddCategory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddCategory.Click
        Dim category As String = txtCategory.Text.Trim
        If category = "" Then Exit Sub
        ' The Hashtable matches names case-sensitively, so "News" and "news" are two categories;
        ' an existing name is only selected.
        If Not g_favorites.ContainsKey(category) Then
            g_favorites(category) = New Hashtable
            lstCategories.Items.Add(category)
            m_changed = True
        End If
        ' Selecting the category lists its favourites through SelectedIndexChanged.
        lstCategories.SelectedItem = category
        txtCategory.Text = ""
    End Sub

    Private Sub btnDeleteCategory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteCategory.Click
        If lstCategories.SelectedItem Is Nothing Then Exit Sub
        g_favorites.Remove(lstCategories.SelectedItem)
        lstCategories.Items.Remove(lstCategories.SelectedItem)
        ' Selecting index 0 refills the favourites list. With no category left it is cleared by
        ' hand, since no selection event would clear it.
        If lstCategories.Items.Count > 0 Then lstCategories.SelectedIndex = 0 Else lstFavorites.Items.Clear()
        m_changed = True
    End Sub

    ''' <summary>
    ''' Adds the favourite in the box, or replaces the one with the same first option.
    ''' </summary>
    Private Sub btnSaveFavorite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveFavorite.Click
        Dim fav As String = txtFavorite.Text.Trim
        If fav = "" OrElse CurrentCategory() Is Nothing Then Exit Sub
        ' The key is the lower-cased first option, as LoadGlobalSettings builds it: "Quick|fast"
        ' is kept under "quick". Text with no "|" is its own key.
        Dim key As String = fav.Split("|"c)(0).ToLower
        ' Saving "Quick|speedy" over "quick|fast" removes the old string from the list before the
        ' table entry is replaced, so the list never shows both.
        If CurrentCategory().ContainsKey(key) Then lstFavorites.Items.Remove(CurrentCategory()(key))
        CurrentCategory()(key) = fav
        lstFavorites.Items.Add(fav)
        txtFavorite.Text = ""
        m_changed = True
    End Sub

    Private Sub btnDeleteFavorite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteFavorite.Click
        If lstFavorites.SelectedItem Is Nothing Then Exit Sub
        ' The key is rebuilt from the shown string the same way it was made on save.
        CurrentCategory().Remove(CStr(lstFavorites.SelectedItem).Split("|"c)(0).ToLower)
        lstFavorites.Items.Remove(lstFavorites.SelectedItem)
        txtFavorite.Text = ""
        m_changed = True
    End Sub

    ''' <summary>
    ''' Runs however the window closes, by the Close button or the title bar.
    ''' </summary>
    Private Sub Favorites_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not m_changed Then Exit Sub
        ' Writes g_favorites to the settings file with every other setting before the server is
        ' told.
        SaveSettings()
        ' One "category|options" line for each favourite.
        Dim favs As String = ""
        For Each category As String In g_favorites.Keys
            For Each fav As String In CType(g_favorites(category), Hashtable).Values
                favs &= category & "|" & fav & vbNewLine
            Next
        Next
        ' The POST's reply is not read.
        EasyHttp.Send("http://favorites-api.example/", "uniq=" & g_uniq & "&action=app_favoriteseditwithcategories&favs=" & favs, EasyHttp.HTTPMethod.HTTP_POST, "")
    End Sub

End Class
