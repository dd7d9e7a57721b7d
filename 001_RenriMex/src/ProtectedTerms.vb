''' <summary>
''' Edits the protected-term categories and their terms in g_protected. The caller
''' (MainForm.toolProtectedTerms_Click) saves the settings and re-codes the documents afterwards.
''' At least one category is always kept.
''' </summary>
Public Class ProtectedTerms
    Inherits System.Windows.Forms.Form

    Private lblCategories As New Label With {.Name = "lblCategories", .Text = "Categories:", .Location = New Point(12, 9), .AutoSize = True}
    ''' <summary>
    ''' Sorted lists place new items in alphabetical order, so a list index never matches the order
    ''' of g_protected; code therefore looks categories and terms up by item text and uses indexes
    ''' only within the list.
    ''' </summary>
    Private WithEvents lstCategories As New ListBox With {.Name = "lstCategories", .Location = New Point(12, 28), .Size = New Size(180, 238), .Sorted = True}
    Private txtCategory As New TextBox With {.Name = "txtCategory", .Location = New Point(12, 272), .Size = New Size(180, 20)}
    Private WithEvents btnAddCategory As New Button With {.Name = "btnAddCategory", .Text = "Add Category", .Location = New Point(12, 298), .Size = New Size(88, 23)}
    Private WithEvents btnDeleteCategory As New Button With {.Name = "btnDeleteCategory", .Text = "Delete Category", .Location = New Point(104, 298), .Size = New Size(88, 23)}
    Private lblTerms As New Label With {.Name = "lblTerms", .Text = "Protected Words/Phrases:", .Location = New Point(208, 9), .AutoSize = True}
    Private WithEvents lstTerms As New ListBox With {.Name = "lstTerms", .Location = New Point(208, 28), .Size = New Size(260, 238), .Sorted = True}
    Private txtTerm As New TextBox With {.Name = "txtTerm", .Location = New Point(208, 272), .Size = New Size(260, 20)}
    Private WithEvents btnAddTerm As New Button With {.Name = "btnAddTerm", .Text = "Add Term", .Location = New Point(208, 298), .Size = New Size(84, 23)}
    Private WithEvents btnDeleteTerm As New Button With {.Name = "btnDeleteTerm", .Text = "Delete Term", .Location = New Point(296, 298), .Size = New Size(84, 23)}
    Private WithEvents btnBulkAdd As New Button With {.Name = "btnBulkAdd", .Text = "Bulk Add", .Location = New Point(384, 298), .Size = New Size(84, 23)}
    Private WithEvents btnClose As New Button With {.Name = "btnClose", .Text = "Close", .Location = New Point(393, 336), .Size = New Size(75, 23)}

    Public Sub New()
        Me.Text = "Protected Terms"
        Me.ClientSize = New Size(480, 371)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' Esc triggers btnClose, so it ends the dialog the same way a click on Close does.
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {lblCategories, lstCategories, txtCategory, btnAddCategory, btnDeleteCategory, lblTerms, lstTerms, txtTerm, btnAddTerm, btnDeleteTerm, btnBulkAdd, btnClose})
    End Sub

    Private Sub ProtectedTerms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each category As String In g_protected.Keys
            lstCategories.Items.Add(category)
        Next
        ' Setting SelectedItem raises SelectedIndexChanged, which fills lstTerms. When
        ' g_projectedCategory is not a key, the selection stays at -1 and the next line picks the
        ' first category in sorted order; that relies on g_protected holding at least one
        ' category.
        lstCategories.SelectedItem = g_projectedCategory
        If lstCategories.SelectedIndex = -1 Then lstCategories.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The terms of the selected category.
    ''' </summary>
    Private Function CurrentTerms() As ArrayList
        ' The returned ArrayList is the one stored in g_protected, so Add and Remove on it change
        ' the settings directly without writing it back; a category must be selected.
        Return g_protected(lstCategories.SelectedItem)
    End Function

    Private Sub lstCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCategories.SelectedIndexChanged
        lstTerms.Items.Clear()
        ' The selection can be -1, so the term list is left empty rather than looking up a missing
        ' key.
        If lstCategories.SelectedIndex > -1 Then
            For Each term As String In CurrentTerms()
                lstTerms.Items.Add(term)
            Next
        End If
        ' With one category left the button is disabled, which keeps at least one category; the
        ' click handler checks the count again.
        btnDeleteCategory.Enabled = lstCategories.Items.Count > 1
    End Sub

    Private Sub btnAddCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddCategory.Click
        Dim category As String = txtCategory.Text.Trim
        If category.Length = 0 Then Exit Sub
        ' A name that is already a key is not added again; the existing category is just selected.
        If Not g_protected.ContainsKey(category) Then
            g_protected(category) = New ArrayList
            lstCategories.Items.Add(category)
        End If
        lstCategories.SelectedItem = category
        txtCategory.Text = ""
    End Sub

    Private Sub btnDeleteCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCategory.Click
        If lstCategories.SelectedIndex = -1 OrElse lstCategories.Items.Count < 2 Then Exit Sub
        ' The key is removed while SelectedItem still names it, before RemoveAt clears the
        ' selection. Selecting index 0 afterwards reloads the terms and resets the delete button
        ' through SelectedIndexChanged.
        g_protected.Remove(lstCategories.SelectedItem)
        lstCategories.Items.RemoveAt(lstCategories.SelectedIndex)
        lstCategories.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Adds a term to the selected category unless it is there already, ignoring case and
    ''' surrounding spaces as ProtectText does.
    ''' </summary>
    Private Sub AddTerm(ByVal term As String)
        term = term.Trim
        If term.Length = 0 Then Exit Sub
        For Each item As String In CurrentTerms()
            ' Both sides are compared trimmed and lowercased, so a stored " Foo " blocks adding
            ' "foo".
            If item.Trim.ToLower = term.ToLower Then Exit Sub
        Next
        ' Terms are stored trimmed.
        CurrentTerms().Add(term)
        lstTerms.Items.Add(term)
    End Sub

    Private Sub btnAddTerm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddTerm.Click
        AddTerm(txtTerm.Text)
        txtTerm.Text = ""
    End Sub

    Private Sub btnDeleteTerm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteTerm.Click
        If lstTerms.SelectedIndex = -1 Then Exit Sub
        ' The list item is the term string itself, so ArrayList.Remove finds that term by string
        ' equality and removes its first occurrence.
        CurrentTerms().Remove(lstTerms.SelectedItem)
        lstTerms.Items.RemoveAt(lstTerms.SelectedIndex)
    End Sub

    ''' <summary>
    ''' ProtectedTermsBulkAdd takes one term per line; OK adds them to the selected category.
    ''' </summary>
    Private Sub btnBulkAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBulkAdd.Click
        Dim bulk As New ProtectedTermsBulkAdd
        If bulk.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Blank lines are dropped by AddTerm's empty check, and a line repeated in the paste
            ' is skipped because the earlier copy is already in the category.
            For Each line As String In bulk.txtTerms.Lines
                AddTerm(line)
            Next
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its lines have been read.
        bulk.Dispose()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
