' Right-clicking the synonym list prompts for a synonym to add for the displayed term, then hands
' focus to the current spin document's artf control.
Public Partial Class EasySpinTerm
	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
	End Sub
	
	Public Sub LstSynsMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		Me.Focus()
		If e.Button = Windows.Forms.MouseButtons.Right Then
			Dim sNewSyn As String = InputBox("Enter Synonym To Add For " & Chr(34) & lblTerm.Text & Chr(34), "Add Synonym")
			' Whitespace-only input adds nothing, and the trimmed text is what gets stored.
			If sNewSyn.Trim.Length > 0 Then
				lstSyns.Items.Add(sNewSyn.Trim)
				' The new item was appended last, so Count - 1 is its index.
				lstSyns.SelectedIndices.Add(lstSyns.Items.Count - 1)
			End If
		End If
		' This runs whether or not a synonym was added.
		GlobalCode.g_currentSpinDocument.artf.Focus()
	End Sub
	
End Class
