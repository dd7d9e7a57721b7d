' Lets the user view, add, edit and delete the entries of the global g_links collection through a
' list view and a details group, saving every change to a per-user data file. On load the list is
' filled from g_links, and each row keeps its Hyperlink in Tag. Selecting a row or pressing New
' fills the details and stores the edited row's index in lvwLinks.Tag, which Save reads to choose
' between appending and updating. Save and Delete both rewrite the whole file from the list rows;
' OK calls LoadLinks before closing with an OK result.
Imports System.IO
Public Partial Class URLManager
	Public Sub New()
		InitializeComponent()
	End Sub
	
	
	Private Sub BtnOKClick(ByVal sender As Object, ByVal e As EventArgs)
		LoadLinks()
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub URLManagerLoad(ByVal sender As Object, ByVal e As EventArgs)
		DisplayLinks()
	End Sub
	
	Private Sub DisplayLinks()
		Dim lvi As ListViewItem
		Dim link As Hyperlink
		lvwLinks.Items.Clear()
		For Each link In g_links
			lvi = lvwLinks.Items.Add(link.category)
			lvi.SubItems.Add(link.keywords)
			lvi.SubItems.Add(link.replaceKeywords)
			lvi.SubItems.Add(link.replaceHyperlinks)
			lvi.Tag = link
		Next
	End Sub
	
	Private Sub BtnNewClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim link As Hyperlink
		' An index of -1 marks the details as a new entry, so the next Save appends a row instead
		' of overwriting one.
		DisplayLink(link, -1)
	End Sub
	
	Private Sub DisplayLink(ByRef link As Hyperlink,ByVal index As Integer)
		Dim lvi As ListViewItem
		Dim otherLink As Hyperlink
		grpDetails.Enabled = True
		lvwLinks.Tag = index
		cboCategory.Items.Clear()
		For Each lvi In lvwLinks.Items
			otherLink = lvi.Tag
			' The category list is rebuilt from the distinct categories of all rows, and the first
			' row whose category matches the shown link is selected.
			If Not cboCategory.Items.Contains(otherLink.category) Then
				If link.category = otherLink.category Then
					cboCategory.SelectedIndex = cboCategory.Items.Add(otherLink.category)
				Else
					cboCategory.Items.Add(otherLink.category)
				End If
			End If
		Next
		txtKeywords.Text = link.keywords
		txtReplaceKeywords.Text = link.replaceKeywords
		txtUrls.Text = link.replaceHyperlinks
		cboCategory.Focus()
	End Sub
	
	Private Sub BtnSaveClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim index As Integer = lvwLinks.Tag
		Dim lvi As ListViewItem
		Dim link As Hyperlink
		' The -1 set by New appends a row with three empty subitems, so the SubItems(1..3) writes
		' below stay in range.
		If index = -1 Then
			lvi = lvwLinks.Items.Add(cboCategory.Text)
			lvi.SubItems.Add("")
			lvi.SubItems.Add("")
			lvi.SubItems.Add("")
		Else
			lvi = lvwLinks.Items(index)
			lvi.Text = cboCategory.Text
		End If
		link.category =  cboCategory.Text
		link.keywords = txtKeywords.Text
		link.replaceKeywords = txtReplaceKeywords.Text
		link.replaceHyperlinks = txtUrls.Text
		lvi.SubItems(1).Text = txtKeywords.Text
		lvi.SubItems(2).Text = txtReplaceKeywords.Text
		lvi.SubItems(3).Text = txtUrls.Text
		lvi.Tag = link
		' Keeping the row's index means a second Save updates this same row rather than appending
		' a duplicate.
		lvwLinks.Tag = lvi.Index
		SaveToFile()
	End Sub
	
	Private Sub SaveToFile()
		Dim writer As StreamWriter
		Dim link As Hyperlink
		Dim lvi As ListViewItem
		Dim stream As FileStream
		' FileMode.Create truncates the file, so it always holds exactly the current rows, one per
		' line, with fields separated by Chr(1) and ending in a line feed.
		stream = New FileStream(Application.LocalUserAppDataPath & "\tbslinkdata.dat", FileMode.Create)
		writer = New StreamWriter(stream)
		For Each lvi In lvwLinks.Items
			link = lvi.Tag
			writer.Write(link.category & Chr(1) & link.keywords & Chr(1) & link.replaceKeywords & Chr(1) & link.replaceHyperlinks & vbLf)
		Next
		writer.Close()
		status.Text = "Hyperlink saved to file."
	End Sub
	
	Private Sub LvwLinksSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
		Dim link As Hyperlink
		If lvwLinks.SelectedIndices.Count > 0 Then
			link = lvwLinks.SelectedItems(0).Tag
			DisplayLink(link, lvwLinks.SelectedIndices(0))
		End If
	End Sub
	
	Private Sub BtnDeleteClick(ByVal sender As Object, ByVal e As EventArgs)
		If lvwLinks.SelectedIndices.Count > 0 Then
			lvwLinks.Items.RemoveAt(lvwLinks.SelectedIndices(0))
			' The file is rewritten from the remaining rows, so the removed entry drops out of it
			' too.
			SaveToFile()
			cboCategory.Text = ""
			txtKeywords.Text = ""
			txtReplaceKeywords.Text = ""
			txtUrls.Text = ""
			grpDetails.Enabled = False
			status.Text = "Hyperlink deleted."
		End If
	End Sub
End Class
