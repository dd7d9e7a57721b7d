''' <summary>
''' Chooses a favourites category: the one to replace from, or (SelectMode) the one a favourite is
''' saved to, where a new category can be made.
''' </summary>
Public Class FavoritesCategory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The settings code saves and reloads its public fields by reflection, one attribute each, so
    ''' a new field is kept without further code.
    ''' </summary>
    Public Structure FavoritesOptions
        Public Category As String
    End Structure

    ''' <summary>
    ''' Holds what the caller set through Options. OK overwrites only Category, so any other field
    ''' comes back unchanged.
    ''' </summary>
    Private m_options As FavoritesOptions
    ''' <summary>
    ''' Set by LoadFavorites, which must run before the dialog is shown, since New Category adds to
    ''' this table.
    ''' </summary>
    Private m_favorites As Hashtable

    Private lblCategories As New Label With {.Text = "Favorites category:", .Location = New Point(8, 8), .AutoSize = True}
    Private lstCategories As New ListBox With {.Location = New Point(8, 28), .Size = New Size(264, 134), .Sorted = True}
    ''' <summary>
    ''' Hidden until SelectMode, so replacing only picks among existing categories.
    ''' </summary>
    Private txtNewCategory As New TextBox With {.Location = New Point(8, 170), .Size = New Size(168, 20), .Visible = False}
    Private WithEvents btnNewCategory As New Button With {.Text = "New Category", .Location = New Point(182, 168), .Size = New Size(90, 24), .Visible = False}
    ''' <summary>
    ''' Has no DialogResult, so OK with nothing selected leaves the dialog open rather than
    ''' returning an empty category.
    ''' </summary>
    Private WithEvents btnOK As New Button With {.Text = "Replace", .Location = New Point(116, 200), .Size = New Size(75, 24)}
    Private btnCancel As New Button With {.Text = "Cancel", .Location = New Point(197, 200), .Size = New Size(75, 24), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Replace My Favorites"
        Me.ClientSize = New Size(280, 232)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lblCategories, lstCategories, txtNewCategory, btnNewCategory, btnOK, btnCancel})
    End Sub

    ''' <summary>
    ''' A structure, so Get hands out a copy; changing the returned value does not change the
    ''' dialog's own.
    ''' </summary>
    Public Property Options() As FavoritesOptions
        Get
            Return m_options
        End Get
        Set(ByVal value As FavoritesOptions)
            m_options = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses the category a favourite is saved to; a new one can be made.
    ''' </summary>
    Public Sub SelectMode()
        Me.Text = "Save To Favorites Category"
        btnOK.Text = "Save"
        txtNewCategory.Visible = True
        btnNewCategory.Visible = True
    End Sub

    ''' <summary>
    ''' Lists the categories of the table; a new category is added to this same table.
    ''' </summary>
    Public Sub LoadFavorites(ByVal favorites As Hashtable)
        m_favorites = favorites
        lstCategories.Items.Clear()
        For Each category As String In m_favorites.Keys
            lstCategories.Items.Add(category)
        Next
        ' The first category is preselected so that OK works at once. With no categories, OK does
        ' nothing until one is made.
        If lstCategories.Items.Count > 0 Then lstCategories.SelectedIndex = 0
    End Sub

    Private Sub btnNewCategory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNewCategory.Click
        Dim category As String = txtNewCategory.Text.Trim
        If category = "" Then Exit Sub
        ' An existing name, matched case-sensitively, is only selected; a new one gets an empty
        ' favourites table.
        If Not m_favorites.ContainsKey(category) Then
            m_favorites(category) = New Hashtable
            lstCategories.Items.Add(category)
        End If
        lstCategories.SelectedItem = category
        txtNewCategory.Text = ""
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If lstCategories.SelectedItem Is Nothing Then Exit Sub
        ' Reached only with a category selected, so Category is never Nothing after OK.
        m_options.Category = lstCategories.SelectedItem
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
