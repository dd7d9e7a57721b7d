' Runs a dialog that lists the known thesauri and lets the user choose the active one, add a
' custom one from a file, create an empty one, or delete a custom one. Each row's Tag holds the
' pipe-split fields of one g_thesauri entry. Field 1 is the description, and field 2 marks the
' kind: "-1" for custom and "0" for shared. A gold background, not the ListView selection, marks
' the active row, and every handler reads or sets that colour. Closing commits the gold row as
' g_currentThesaurus, posts every custom row to the server, then calls LoadThesauri.
Imports System.Web

Public Class Thesaurus
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim lvi As System.Windows.Forms.ListViewItem
        Dim arrAttributes() As String
        Dim szSaveUrl As String = ""

        ' Each gold row overwrites g_currentThesaurus in turn, so if several rows are gold the
        ' last one wins.
        For Each lvi In Me.lvwThesaurus.Items
            If lvi.BackColor = Color.Gold Then
                arrAttributes = lvi.Tag

                g_currentThesaurus = arrAttributes(1)
                MainForm.lblCurrentThesaurus.Text = g_currentThesaurus

                ' Settings are saved right after the current name changes, once per gold row.
                SaveSettings()
            End If
        Next

        'Save the custom thesauri to the server
        Dim item As System.Windows.Forms.ListViewItem
        For Each item In Me.lvwThesaurus.Items()
            arrAttributes = item.Tag

            ' Only custom rows are sent, so shared and default thesauri never reach the save
            ' request.
            If arrAttributes(2) = "-1" Then
                ' Each custom row becomes one line of six pipe-joined fields ended by a line feed.
                ' For example, {"C:\a.txt","Mine","-1","0","0","0"} becomes
                ' "C:\a.txt|Mine|-1|0|0|0" followed by Chr(10).
                szSaveUrl = szSaveUrl & arrAttributes(0) & "|" & arrAttributes(1) & "|" & arrAttributes(2) & "|" & arrAttributes(3) & "|" & arrAttributes(4) & "|" & arrAttributes(5) & Chr(10)
            End If
        Next

        ' With no custom rows the string stays empty and no request is made.
        If szSaveUrl.Length > 0 Then
            status.Text = "Saving data..."

            ' DoEvents lets the status label repaint before the blocking send.
            System.Windows.Forms.Application.DoEvents()

            ' The payload is URL-encoded because it contains pipes, line feeds and file paths.
            EasyHttp.Send("http://thesaurus-service.example/", "action=app_thesauri_save&uniq=" & g_uniq & "&savedata=" & HttpUtility.UrlEncode(szSaveUrl), EasyHttp.HTTPMethod.HTTP_POST, "")
        End If

        LoadThesauri()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Thesaurus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Add all known thesauri to the listview control
        For Each THING As String In g_thesauri
            ' Blank entries and entries without a pipe are skipped. AR must still have at least
            ' three fields, and six when the else branch reads AR(5).
            If THING.Trim.Length > 0 AndAlso THING.IndexOf("|") > -1 Then
                Dim AR() As String = THING.Split("|"c)
                Dim lvi As System.Windows.Forms.ListViewItem = Me.lvwThesaurus.Items.Add("")
                lvi.Tag = AR
                lvi.SubItems.Add(AR(1))
                ' The row whose description equals the current thesaurus starts out gold.
                If AR(1) = g_currentThesaurus Then
                    lvi.BackColor = Color.Gold
                End If

                ' Custom rows get image 1 and shared rows image 0, both showing "N/A". Any other
                ' kind gets image 2 and shows field 5 in the third column.
                If AR(2) = "-1" Then
                    lvi.SubItems.Add("N/A")
                    lvi.ImageIndex = 1
                ElseIf AR(2) = "0" Then
                    lvi.SubItems.Add("N/A")
                    lvi.ImageIndex = 0
                Else
                    lvi.SubItems.Add(AR(5))
                    lvi.ImageIndex = 2
                End If
            End If
        Next
    End Sub

    Private Sub btnAddFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFromFile.Click
        Dim strAllText As String
        Dim fs As System.IO.FileStream
        Dim sr As System.IO.StreamReader
        Dim szDescription As String = ""
        Dim bIsFound As Boolean = False

        If OpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            fs = New System.IO.FileStream(OpenFile.FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' The file is decoded with the system's default ANSI code page, not UTF-8.
            sr = New System.IO.StreamReader(fs, System.Text.Encoding.Default)
            strAllText = sr.ReadToEnd
            ' Closing the stream releases the file handle; the whole text is already in memory.
            fs.Close()

            'Custom thesaurus is loaded to RAM as a hashtable
            Dim h As Hashtable = ParseCustomThesaurus(strAllText)

            ' A file that parses to an empty table is treated as invalid.
            If h.Count > 0 Then
                szDescription = InputBox("Thesaurus Description:", "Description")

                ' InputBox returns an empty string on Cancel, so cancelling adds nothing and
                ' leaves g_synonyms untouched.
                If szDescription.Length > 0 Then
                    Dim lvi As System.Windows.Forms.ListViewItem
                    Dim arrAttributes() As String

                    'Check for duplicates
                    For Each lvi In Me.lvwThesaurus.Items
                        arrAttributes = lvi.Tag

                        ' The duplicate check is case-insensitive, ignores surrounding spaces and
                        ' looks only at custom rows. A match becomes the active row instead of a
                        ' new row being added.
                        If arrAttributes(2) = "-1" AndAlso lvi.SubItems(1).Text.Trim.ToLower = szDescription.Trim.ToLower Then
                            lvi.BackColor = Color.Gold
                            bIsFound = True
                        Else
                            lvi.BackColor = Color.White
                        End If
                    Next

                    If Not bIsFound Then
                        lvi = Me.lvwThesaurus.Items.Add("")
                        lvi.SubItems.Add(szDescription)
                        ' The new Tag uses the same six-field layout that Thesaurus_Load splits.
                        ' Joining it into g_thesauri lets it round-trip through that parser.
                        lvi.Tag = New String() {OpenFile.FileName, szDescription, "-1", "0", "0", "0"}
                        g_thesauri.Add(String.Join("|", CType(lvi.Tag, String())))
                        lvi.BackColor = Color.Gold
                        lvi.ImageIndex = 1
                    End If

                    ' The parsed table becomes the live synonym set whether the row was new or a
                    ' duplicate.
                    g_synonyms = h
                End If
            Else
                MessageBox.Show("Invalid thesaurus file.", "Invalid Thesaurus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnCustomFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomFormat.Click
        ' Terms and synonyms are pipe-separated, and a spin group packs tilde-separated synonyms
        ' into a single field.
        MessageBox.Show("Your custom thesaurus should be a plain-text file in the following format:" & vbNewLine & vbNewLine & "term1|syn1|syn2|synX..." & vbNewLine & _
            "term2|spingroup_syn1~syn2~synX|syn1|syn2|synX..." & vbNewLine & "termX|syn1|syn2|synX...", "Custom Thesaurus Format", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub lvwThesaurus_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwThesaurus.DoubleClick
        ' A double-click with no row selected does nothing.
        If Me.lvwThesaurus.SelectedItems.Count > 0 Then
            'first mark all items White, then color this item gold
            Dim lvi As System.Windows.Forms.ListViewItem

            For Each lvi In Me.lvwThesaurus.Items
                lvi.BackColor = Color.White
            Next

            lvi = Me.lvwThesaurus.SelectedItems(0)

            Dim arrAttributes() As String = lvi.Tag

            status.Text = "Loading Thesaurus.."
            System.Windows.Forms.Application.DoEvents()

            'tbsdefault means the default thesaurus that came w/ the software
            If arrAttributes(0) = "tbsdefault" Then
                ParseSynsFile()
            ElseIf arrAttributes(2) = "-1" Then 'Custom thesaurus
                ' Custom thesauri are loaded by description, not by file path.
                LoadThesaurus(arrAttributes(1))
            ElseIf arrAttributes(2) = "0" Then 'Shared, user-submitted thesaurus
                Dim pathToThesaurus As String = System.Windows.Forms.Application.LocalUserAppDataPath & "\" & arrAttributes(0)
                ' Shared thesauri go through UpdateThesaurus, which is given this dialog's
                ' progress bar.
                UpdateThesaurus(arrAttributes, Me.progress)
            End If

            ' The row turns gold after loading, whichever branch ran.
            lvi.BackColor = Color.Gold
            status.Text = "Thesaurus Loaded."

            ' Deselect so the gold background shows instead of the selection color
            Me.lvwThesaurus.SelectedItems(0).Selected = False
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.lvwThesaurus.SelectedItems.Count > 0 Then
            Dim lvi As System.Windows.Forms.ListViewItem = Me.lvwThesaurus.SelectedItems(0)

            ' The active row cannot be deleted, so there is always a committed thesaurus on close.
            If lvi.BackColor = Color.Gold Then
                System.Windows.Forms.MessageBox.Show("You cannot delete the currently selected thesaurus.", "Delete Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim arrAttributes() As String = lvi.Tag

                If arrAttributes(2) = "-1" Then
                    ' The server delete is keyed by description, and the row is removed locally
                    ' once the send returns.
                    EasyHttp.Send("http://thesaurus-service.example/", "action=app_thesauri_delete&uniq=" & g_uniq & "&description=" & HttpUtility.UrlEncode(arrAttributes(1)), EasyHttp.HTTPMethod.HTTP_POST, "")

                    Me.lvwThesaurus.Items.RemoveAt(lvi.Index)
                Else
                    System.Windows.Forms.MessageBox.Show("You can only delete your own custom thesauri.", "Delete Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show("Please select a thesaurus to delete first.", "Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnNewThesaurus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewThesaurus.Click
        ' Cancelling the save dialog, or leaving the description empty, creates nothing.
        If SaveFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim szDescription As String = InputBox("Thesaurus Description:", "Description")

            If szDescription.Length > 0 Then
                Dim lvi As System.Windows.Forms.ListViewItem
                Dim arrAttributes() As String

                'Check for duplicates
                For Each lvi In Me.lvwThesaurus.Items
                    arrAttributes = lvi.Tag

                    ' On a duplicate name the handler exits before any row, file or global
                    ' changes.
                    If arrAttributes(2) = "-1" AndAlso lvi.SubItems(1).Text.Trim.ToLower = szDescription.Trim.ToLower Then
                        MessageBox.Show("A thesaurus by that name already exists.", "Create Thesaurus", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next

                'Reset all other rows
                For Each lvi In Me.lvwThesaurus.Items
                    lvi.BackColor = Color.White
                Next

                'Create new file
                Dim fs As New System.IO.FileStream(SaveFile.FileName, System.IO.FileMode.Create)
                Dim sw As New System.IO.StreamWriter(fs)

                ' The new file holds a single empty line.
                sw.WriteLine("")
                sw.Close()

                'Create the list item
                lvi = Me.lvwThesaurus.Items.Add("")
                lvi.SubItems.Add(szDescription)
                lvi.Tag = New String() {SaveFile.FileName, szDescription, "-1", "0", "0", "0"}
                g_thesauri.Add(String.Join("|", CType(lvi.Tag, String())))
                lvi.BackColor = Color.Gold
                lvi.ImageIndex = 1

                ' The synonym set is reset to an empty table, so the new thesaurus starts with no
                ' terms.
                g_synonyms = New Hashtable()
                status.Text = "New Thesaurus Created."
            End If
        End If
    End Sub
End Class
