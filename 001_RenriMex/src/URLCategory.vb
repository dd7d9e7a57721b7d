Public Partial Class URLCategory
	Public Sub New()
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Lists each category once; the Sorted combo orders them alphabetically.
	''' </summary>
	Friend Sub URLCategoryLoad(ByVal sender As Object, ByVal e As EventArgs)
		Dim link As Hyperlink
		For Each link In g_links
			If Not cboCategory.Items.Contains(link.category) Then
				cboCategory.Items.Add(link.category)
			End If
		Next
		' With no links the combo stays empty and nothing gets selected, so code reading the
		' chosen category must cope with no selection.
		If cboCategory.Items.Count > 0 Then
			cboCategory.SelectedIndex = 0
		End If
		' Index 0 is "All".
		cboReplaceCount.SelectedIndex = 0
	End Sub
	
	Private Sub BtnOKClick(ByVal sender As Object, ByVal e As EventArgs)
		' Hiding rather than closing keeps the form's combo selections readable by the caller once
		' the dialog returns OK.
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Hide()
	End Sub
	
	Private Sub BtnCancelClick(ByVal sender As Object, ByVal e As EventArgs)
		' Cancel tells the caller to ignore whatever is selected.
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Hide()
	End Sub
End Class
