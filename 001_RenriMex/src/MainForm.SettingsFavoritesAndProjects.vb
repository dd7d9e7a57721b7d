' Handles the main form's events for settings, recent files, favorites, bulk and project
' operations, auto-save and keyboard shortcuts. Most settings changes call SaveSettings straight
' away, and changes that affect highlighting also call ReCodeAllDocuments, which rebuilds the
' coded text of every open document in g_spinDocuments. Saving a favorite hands the selected
' synonyms to a worker thread, which sends them to the server and only then merges them into the
' shared g_favorites table. Project commands act on the children of the current project folder
' node, and tvwProject_Click is where a project document first gets a tab and an entry in
' g_spinDocuments.
Imports Syncfusion.Windows.Forms.Tools
Imports System
Imports System.Data
Imports System.ComponentModel
Imports System.Drawing
Imports System.String
Imports System.Math
Imports System.Drawing.Color
Imports System.Net.Mail
Imports System.Threading

Partial Public Class MainForm
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm


    ''' <summary>
    ''' The chosen color is kept as the text box's ForeColor and saved. All documents are then
    ''' re-coded so the new color is applied to text already on screen.
    ''' </summary>
    Private Sub txtColor4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtColor4.Click
        Dim result As DialogResult = colors.ShowDialog
        If (result = DialogResult.OK) Then
            txtColor4.ForeColor = colors.Color
            SaveSettings()
            ReCodeAllDocuments()
        End If
    End Sub

    Private Sub txtColorWordReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtColorWordReplace.Click
        Dim result As DialogResult = colors.ShowDialog
        If (result = DialogResult.OK) Then
            txtColorWordReplace.ForeColor = colors.Color
            SaveSettings()
            ReCodeAllDocuments()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every open document from its own plain text while keeping what the user sees.
    ''' Scroll position, caret and selection length are read before the rebuild, repainting is
    ''' paused, and all three are restored before repainting resumes. Only documents in
    ''' g_spinDocuments are touched, so a project document that has never been clicked open is not
    ''' re-coded.
    ''' </summary>
    Friend Sub ReCodeAllDocuments()
        For Each osd As OpenSpinDocument In g_spinDocuments
            Dim lastPoint As Point = osd.spinTab.spinDoc.artf.RTBScrollPos
            Dim last As Integer = osd.spinTab.spinDoc.artf.SelectionStart
            Dim ln As Integer = osd.spinTab.spinDoc.artf.SelectionLength
            osd.spinTab.spinDoc.artf.StopRepaint()
            ' IgnoreChanges is on only around the rebuild and is reset right after, so the
            ' regenerated text is set with IgnoreChanges raised.
            osd.spinTab.spinDoc.IgnoreChanges = True
            osd.spinTab.spinDoc.AddCodedTextFast(osd.spinTab.spinDoc.artf.Text, False, False, True)
            osd.spinTab.spinDoc.IgnoreChanges = False
            ' The text is rebuilt from artf.Text with the same characters, so the saved offsets
            ' still point at the same place.
            osd.spinTab.spinDoc.artf.Select(last, ln)
            osd.spinTab.spinDoc.artf.RTBScrollPos = lastPoint
            osd.spinTab.spinDoc.artf.StartRepaint()
        Next
    End Sub


    ''' <summary>
    ''' The checkbox state is saved on every change. No re-code follows, unlike the color settings.
    ''' </summary>
    Private Sub chkDontIdentifySynonyms_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDontIdentifySynonyms.CheckStateChanged
        SaveSettings()
    End Sub

    Private Sub chkSpinGroups_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        chkSpinGroups.CheckStateChanged
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Saves on every keystroke, so the username and API key in the settings are always the latest
    ''' typed values.
    ''' </summary>
    Private Sub txtCopyscapeUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCopyscapeUsername.TextChanged
        SaveSettings()
    End Sub

    Private Sub txtCopyscapeAPIKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCopyscapeAPIKey.TextChanged
        SaveSettings()
    End Sub

    ''' <summary>
    ''' The slot's Text is the full path. A path ending in ".tbs" (case-sensitive) is loaded as a
    ''' project, anything else opens in a new tab. The other five recent-file handlers follow the
    ''' same steps.
    ''' </summary>
    Private Sub toolRecentFile1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRecentFile1.Click
        If toolRecentFile1.Text.EndsWith(".tbs") Then
            ' If SaveDocsAndProject returns False, nothing is cleared and the current project
            ' stays open.
            If SaveDocsAndProject() Then
                ClearDocsAndProject()
                ProjectLoad(toolRecentFile1.Text, False)
                MainFormDockingManager.ActivateControl(tvwProject)
            End If
        Else
            OpenFileInNewTab(toolRecentFile1.Text, False, False)
        End If
    End Sub

    Private Sub toolRecentFile2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRecentFile2.Click
        If toolRecentFile2.Text.EndsWith(".tbs") Then
            If SaveDocsAndProject() Then
                ClearDocsAndProject()
                ProjectLoad(toolRecentFile2.Text, False)
                MainFormDockingManager.ActivateControl(tvwProject)
            End If
        Else
            OpenFileInNewTab(toolRecentFile2.Text, False, False)
        End If
    End Sub

    Private Sub toolRecentFile3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRecentFile3.Click
        If toolRecentFile3.Text.EndsWith(".tbs") Then
            If SaveDocsAndProject() Then
                ClearDocsAndProject()
                ProjectLoad(toolRecentFile3.Text, False)
                MainFormDockingManager.ActivateControl(tvwProject)
            End If
        Else
            OpenFileInNewTab(toolRecentFile3.Text, False, False)
        End If
    End Sub

    Private Sub toolRecentFile4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRecentFile4.Click
        If toolRecentFile4.Text.EndsWith(".tbs") Then
            If SaveDocsAndProject() Then
                ClearDocsAndProject()
                ProjectLoad(toolRecentFile4.Text, False)
                MainFormDockingManager.ActivateControl(tvwProject)
            End If
        Else
            OpenFileInNewTab(toolRecentFile4.Text, False, False)
        End If
    End Sub

    Private Sub toolRecentFile5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRecentFile5.Click
        If toolRecentFile5.Text.EndsWith(".tbs") Then
            If SaveDocsAndProject() Then
                ClearDocsAndProject()
                ProjectLoad(toolRecentFile5.Text, False)
                MainFormDockingManager.ActivateControl(tvwProject)
            End If
        Else
            OpenFileInNewTab(toolRecentFile5.Text, False, False)
        End If
    End Sub

    Private Sub toolRecentFile6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolRecentFile6.Click
        If toolRecentFile6.Text.EndsWith(".tbs") Then
            If SaveDocsAndProject() Then
                ClearDocsAndProject()
                ProjectLoad(toolRecentFile6.Text, False)
                MainFormDockingManager.ActivateControl(tvwProject)
            End If
        Else
            OpenFileInNewTab(toolRecentFile6.Text, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Asks the user for a favorites category and then passes the selected synonyms to
    ''' SaveNewFavorite on a worker thread, so the server call does not block the form. Cancel in
    ''' the category dialog stops before anything is built.
    ''' </summary>
    Private Sub btnSaveFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveFavorite.Click
        Dim s As String = ""
        Dim selections As String = ""
        Dim first As String = ""
        Dim favoriteCategory As FavoritesCategory = New FavoritesCategory
        favoriteCategory.SelectMode()
        favoriteCategory.LoadFavorites(g_favorites)
        Dim result As DialogResult = favoriteCategory.ShowDialog(Me)
        If (result = DialogResult.Cancel) Then
            Exit Sub
        End If

        ' This is the Hashtable object already held in g_favorites, so the worker edits the live
        ' table.
        Dim category As Hashtable = CType(g_favorites(favoriteCategory.Options.Category), Hashtable)
        For Each item As String In lstSyns.SelectedItems()
            ' The first selected item becomes the favorite's key. With no selection, both first
            ' and selections stay empty.
            If first = "" Then first = item
            selections += item + "|"
        Next
        If selections.Length > 0 Then
            ' Removes the trailing pipe, e.g. items "fast" and "quick" give "fast|quick".
            selections = selections.Substring(0, selections.Length - 1)
        End If
        Dim t As New Thread(AddressOf SaveNewFavorite)
        ' SaveNewFavorite reads this array by position: 0 selections, 1 key, 2 category table, 3
        ' category name. The order must match.
        t.Start(New Object() {selections, first, category, favoriteCategory.Options.Category})

        ' This message is set as soon as the worker starts and does not wait for the server reply
        ' or the merge prompt.
        status.Text = "Selection saved as favorite."
    End Sub
    ''' <summary>
    ''' Runs on the worker thread started by btnSaveFavorite_Click. It posts the favorite to the
    ''' server first and only changes the local category table if the reply is exactly "1". Any
    ''' other reply shows an error and leaves g_favorites untouched.
    ''' </summary>
    Private Sub SaveNewFavorite(ByVal data As Object)
        Dim selections As String = data(0)

        Dim newFavoriteMerge As New ArrayList
        Dim category As Hashtable

        Dim first As String = data(1)
        category = data(2)
        Dim cat As String = data(3)

        ' The category name and the pipe-joined selections are URL-escaped with
        ' Uri.EscapeDataString, because they can contain spaces, pipes and other reserved
        ' characters.
        Dim result As String = EasyHttp.Send("http://favsync.example/?uniq=" & g_uniq & "&action=app_newfavorite&language=&category=" & Uri.EscapeDataString(cat) & "&favs=" & Uri.EscapeDataString(selections), "", EasyHttp.HTTPMethod.HTTP_GET, "")
        If result <> "1" Then
            MessageBox.Show("There was a problem saving the favorite to the server.", "Error", MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' A favorite already exists if the key is stored either exactly as typed or in lowercase.
        ' The later branches write back to whichever of the two keys exists.
        If (category.Contains(first) Or category.ContainsKey(first.ToLower)) Then
            Dim r As DialogResult = MessageBox.Show("You have already saved that favorite.  Would you like merge your current selections into the favorite?  Click YES to merge, NO to overwrite, or Cancel to abort.", "Favorite Exists", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            If (r = DialogResult.Yes) Then
                Dim syns() As String
                ' Reads the stored list from the exact key when it is present, otherwise from the
                ' lowercase key.
                If category.Contains(first) Then
                    syns = category(first).Split("|")
                Else
                    syns = category(first.ToLower).Split("|")
                End If
                ' Stored items are lowercased so that new items can be compared without case. New
                ' items are added with their original case.
                For Each item As String In syns
                    newFavoriteMerge.Add(item.ToLower)
                Next
                For Each item As String In selections.Split("|"c)
                    If Not newFavoriteMerge.Contains(item.ToLower) Then
                        newFavoriteMerge.Add(item)
                    End If
                Next

                ' Rebuilds the list with the key first and drops any other copy of it. Example:
                ' stored "happy|glad|joyful" and new "Happy|cheerful|glad" with key "Happy" give
                ' "Happy|glad|joyful|cheerful", stored under "happy".
                selections = first & "|"
                For Each item As String In newFavoriteMerge

                    If first.ToLower <> item.ToLower Then
                        selections += item & "|"
                    End If
                Next
                If selections.Length > 0 Then
                    selections = selections.Substring(0, selections.Length - 1)
                End If
                If category.Contains(first) Then
                    category(first) = selections
                Else
                    category(first.ToLower()) = selections
                End If
            ElseIf (r = DialogResult.No) Then
                ' Overwrite replaces the stored list with exactly the current selections, again
                ' under whichever key form exists.
                If category.Contains(first) Then category(first) = selections Else category(first.ToLower()) = selections
            Else
                ' The status label belongs to the UI thread, so it is updated through Invoke from
                ' this worker.
                Me.Invoke(New MethodInvoker(Sub() status.Text = "Aborted."))
                Exit Sub
            End If

            g_favorites(cat) = category
        Else
            ' A new favorite is stored under the key exactly as selected, not lowercased.
            category(first) = selections
            g_favorites(cat) = category
        End If


    End Sub

    ''' <summary>
    ''' The folder is chosen first, then the spin type. Each option with its own dialog stops on
    ''' anything but OK. An unrecognised or empty SpinType does nothing.
    ''' </summary>
    Private Sub toolBulkSpin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBulkSpin.Click
        If (openFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Dim bulk As New BulkSpinType
            bulk.ShowDialog(Me)
            Select Case bulk.SpinType
                Case "AutoSelectSynonyms"
                    Dim autoselect As New AutoSelectSynonyms(g_last_options_autoSelectSynonyms)
                    Dim result As DialogResult = autoselect.ShowDialog(Me)
                    If (result = Windows.Forms.DialogResult.OK) Then
                        ' The accepted options are remembered, so the next auto-select dialog
                        ' opens with them preset.
                        g_last_options_autoSelectSynonyms = autoselect.Options
                        BulkAutoSelectSynonyms(openFolder.SelectedPath, autoselect.Options)
                    Else
                        Exit Sub
                    End If
                Case "MyFavorites"
                    Dim favoriteCategory As FavoritesCategory = New FavoritesCategory
                    ' This dialog is opened without earlier options, but the accepted choice is
                    ' still stored in g_last_options_replaceFavorites.
                    favoriteCategory.LoadFavorites(g_favorites)
                    Dim result As DialogResult = favoriteCategory.ShowDialog(Me)
                    If (result = DialogResult.OK) Then
                        g_last_options_replaceFavorites = favoriteCategory.Options

                        BulkReplaceFavorites(openFolder.SelectedPath, favoriteCategory.Options)
                    Else
                        Exit Sub
                    End If
                Case "AllFavorites"
                    Dim replaceEveryonesFavorite As New ReplaceEveryonesFavorites(g_last_options_replaceEveryonesFavorites)
                    Dim result As DialogResult = replaceEveryonesFavorite.ShowDialog(Me)
                    If (result = DialogResult.OK) Then
                        g_last_options_replaceEveryonesFavorites = replaceEveryonesFavorite.Options
                        BulkReplaceEveryonesFavorites(openFolder.SelectedPath, replaceEveryonesFavorite.Options)
                    Else
                        Exit Sub
                    End If
                Case "AutoRewrite"
                    BulkAutoRewrite(openFolder.SelectedPath)
                Case "GenerateSpunArticles"
                    Dim count As String = ""
                    Dim i As Integer = 0
                    ' InputBox returns an empty string on Cancel, which exits. Non-numeric text or
                    ' a count of 0 or less is ignored without a message. CInt rounds to even, so
                    ' "2.5" gives 2.
                    count = InputBox("How many copies of each article do you want to generate? (The articles will be put in a folder under the selected folder called Spun)", "Generate Spun Articles", 1)
                    If count <> "" Then
                        If IsNumeric(count) Then
                            i = CInt(count)
                            If (i > 0) Then
                                GenerateSpunArticles(openFolder.SelectedPath, i)
                            End If
                        End If
                    Else
                        Exit Sub
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' With no project open, each changed, non-empty document is written to its own file named by
    ''' its guid in the local app-data folder, overwriting the previous autosave. With a project
    ''' open, the whole project is saved to one fixed autosave .tbs file. Only the document branch
    ''' updates the status text.
    ''' </summary>
    Private Sub timerAutoSave_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerAutoSave.Tick
        If g_projectRoot Is Nothing Then
            For Each osd As OpenSpinDocument In g_spinDocuments
                If osd.spinTab.spinDoc.HasChanges AndAlso osd.spinTab.spinDoc.artf.Text.Length > 0 Then
                    ' FileMode.Create truncates an existing file, so each document keeps only its
                    ' latest autosave.
                    Dim fs As New IO.FileStream(Application.LocalUserAppDataPath & "\autosave-" & osd.guid & ".txt", IO.FileMode.Create)
                    Dim sw As New IO.StreamWriter(fs)
                    sw.Write(osd.spinTab.spinDoc.artf.Text)
                    sw.Close()
                    status.Text = "Auto-Saved."
                End If
            Next
        Else
            Dim c As New TreeNodeAdvCollection
            AutoSaveProject(g_projectRoot)
            SaveProjectToFile(Application.LocalUserAppDataPath & "\autosave-project.tbs", True)
        End If
    End Sub

    ''' <summary>
    ''' Handles Ctrl shortcuts at form level. Undo, redo and title case need a current document and
    ''' do nothing without one. Open, new, save and find always call their toolbar handlers.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()

        If (e.Control) Then
            Select Case e.KeyCode
                Case Keys.Z
                    If Not osd.isNull Then
                        osd.spinTab.spinDoc.DoUndo()
                        ' SuppressKeyPress stops the key from reaching the focused control as
                        ' well, so the editor's own handling is not applied on top.
                        e.SuppressKeyPress = True
                        e.Handled = True
                    End If
                Case Keys.Y
                    If Not osd.isNull Then
                        osd.spinTab.spinDoc.DoRedo()
                        e.SuppressKeyPress = True
                        e.Handled = True
                    End If
                Case Keys.T
                    If Not osd.isNull Then
                        osd.spinTab.spinDoc.DoTitleCase()
                        e.SuppressKeyPress = True
                        e.Handled = True
                    End If
                Case Keys.O
                    toolOpen_Click(sender, e)
                    e.SuppressKeyPress = True
                    e.Handled = True
                Case Keys.N
                    toolNew_ButtonClick(sender, e)
                    e.SuppressKeyPress = True
                    e.Handled = True
                Case Keys.S
                    toolSave_Click(sender, e)
                    e.SuppressKeyPress = True
                    e.Handled = True
                Case Keys.F
                    toolFind_Click(sender, e)
                    e.SuppressKeyPress = True
                    e.Handled = True
            End Select

        End If
    End Sub


    ''' <summary>
    ''' The selected category is remembered by name because the list is rebuilt from
    ''' g_protected.Keys after editing. It is reselected if it still exists, else the first category
    ''' is chosen. Documents are then re-coded so edited terms show at once.
    ''' </summary>
    Private Sub toolProtectedTerms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProtectedTerms.Click
        Dim protect As New ProtectedTerms
        Dim s As String = ""
        If cboProtectedCategory.SelectedIndex > -1 Then s = cboProtectedCategory.Items(cboProtectedCategory.SelectedIndex)
        protect.ShowDialog(Me)
        cboProtectedCategory.Items.Clear()
        For Each c As String In g_protected.Keys
            cboProtectedCategory.Items.Add(c)
        Next
        If cboProtectedCategory.Items.Contains(s) Then
            cboProtectedCategory.SelectedIndex = cboProtectedCategory.FindStringExact(s)
        Else
            cboProtectedCategory.SelectedIndex = 0
        End If
        SaveSettings()
        ReCodeAllDocuments()
    End Sub


    ''' <summary>
    ''' Setting SelectedIndex in toolProtectedTerms_Click also raises this handler, so
    ''' g_projectedCategory follows the restored selection too.
    ''' </summary>
    Private Sub cboProtectedCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProtectedCategory.SelectedIndexChanged
        g_projectedCategory = cboProtectedCategory.Items(cboProtectedCategory.SelectedIndex)
        ReCodeAllDocuments()
    End Sub

    ''' <summary>
    ''' Creating a project is only allowed when none is open. Otherwise the click does nothing.
    ''' </summary>
    Private Sub toolProjectCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectCreate.Click
        If g_projectRoot Is Nothing Then
            CreateProject()
            MainFormDockingManager.ActivateControl(tvwProject)
        End If
    End Sub

    ''' <summary>
    ''' After a node is renamed, a node holding a document copies the new text into the document's
    ''' title and flags it as renamed. Any rename, including a folder rename, marks the project
    ''' unsaved.
    ''' </summary>
    Private Sub tvwProject_NodeEditorValidated(ByVal sender As Object, ByVal e As TreeNodeAdvEditEventArgs) Handles tvwProject.NodeEditorValidated
        If Not tvwProject.SelectedNode Is Nothing Then
            If TypeOf tvwProject.SelectedNode.Tag Is OpenSpinDocument Then
                Dim osd As OpenSpinDocument = CType(tvwProject.SelectedNode.Tag, OpenSpinDocument)
                osd.renamed = True
                osd.title = tvwProject.SelectedNode.Text
            End If
            ProjectMarkUnsaved()
        End If
    End Sub

    ''' <summary>
    ''' A left-click on a document node either switches to its existing tab or opens it for the
    ''' first time. Documents added to the project are not in g_spinDocuments until this runs.
    ''' </summary>
    Friend Sub tvwProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwProject.Click
        ' The cast assumes the Click event arrives with mouse event arguments.
        Dim ev As MouseEventArgs = CType(e, MouseEventArgs)
        Dim ta As TreeNodeAdv = tvwProject.SelectedNode
        If ev.Button = Windows.Forms.MouseButtons.Left AndAlso Not ta Is Nothing AndAlso TypeOf ta.Tag Is OpenSpinDocument Then
            Dim osd As OpenSpinDocument = CType(ta.Tag, OpenSpinDocument)
            ' A guid found in the open list means the document already has a tab, so it is only
            ' brought to the front and focused.
            If FindOSDGuid(osd.guid) > -1 Then
                tabArticles.SelectedTab = osd.tabPage
                osd.tabPage.Select()
                osd.spinTab.spinDoc.UpdateSpinStats(True)
                osd.spinTab.spinDoc.artf.Focus()
                Me.ActiveControl = osd.spinTab.spinDoc.artf
            Else
                ' A document that was never coded is coded now, before its tab is shown.
                If osd.spinTab.spinDoc.Unprocessed Then
                    osd.spinTab.spinDoc.IgnoreChanges = True
                    osd.spinTab.spinDoc.AddCodedTextFast(osd.spinTab.spinDoc.artf.Text, False, False, True)
                    osd.spinTab.spinDoc.IgnoreChanges = False
                    ' The freshly coded RTF becomes the saved baseline, so opening the document
                    ' does not count as an edit.
                    osd.spinTab.spinDoc.LastSavedRTF = osd.spinTab.spinDoc.artf.Rtf
                    ShowCurrentSentence(osd.spinTab.spinDoc)
                End If
                tabArticles.TabPages.Add(osd.tabPage)
                tabArticles.SelectedTab = osd.tabPage
                osd.spinTab.spinDoc.UpdateSpinStats(True)
                ' Adding the document here puts it under ReCodeAllDocuments and auto-save from now
                ' on.
                g_spinDocuments.Add(osd)
            End If
        End If
    End Sub

    Private Sub toolProjectAutoSelectSynonyms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectAutoSelectSynonyms.Click
        Dim ta As TreeNodeAdv
        Dim autoselect As New AutoSelectSynonyms(g_last_options_autoSelectSynonyms)
        ta = CurrentProjectFolderNode()
        If Not ta Is Nothing Then
            Dim result As DialogResult = autoselect.ShowDialog(Me)
            If (result = Windows.Forms.DialogResult.OK) Then
                status.Text = "Auto-Selecting Synonyms..."
                ' The operation runs on the UI thread over the folder's child nodes, so "Done."
                ' shows only after it returns.
                ProjectAutoSelectSynonyms(ta.Nodes, autoselect.Options)
                status.Text = "Done."
            End If
        End If
    End Sub

    Private Sub toolProjectIdentifySynonyms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectIdentifySynonyms.Click
        Dim ta As TreeNodeAdv
        ta = CurrentProjectFolderNode()
        If Not ta Is Nothing Then
            status.Text = "Identifying Synonyms..."
            ProjectIdentifySynonyms(ta.Nodes)
            status.Text = "Done."
        End If
    End Sub

    Private Sub toolProjectAutoRewrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectAutoRewrite.Click
        Dim ta As TreeNodeAdv
        ta = CurrentProjectFolderNode()
        If Not ta Is Nothing Then
            status.Text = "Rewriting Articles..."
            ProjectAutoRewrite(ta.Nodes)
            status.Text = "Done."
        End If
    End Sub

    ''' <summary>
    ''' The category dialog is loaded before the folder check, but it is only shown when a project
    ''' folder node exists.
    ''' </summary>
    Private Sub toolProjectReplaceFavorites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectReplaceFavorites.Click
        Dim fc As New FavoritesCategory
        Dim ta As TreeNodeAdv = CurrentProjectFolderNode()
        fc.LoadFavorites(g_favorites)
        If Not ta Is Nothing Then
            Dim result As DialogResult = fc.ShowDialog(Me)
            If (result = Windows.Forms.DialogResult.OK) Then
                status.Text = "Replacing Favorites..."
                ProjectReplaceFavorites(ta.Nodes, fc.Options)
                status.Text = "Done."
            End If
        End If
    End Sub


    Private Sub toolProjectReplaceEveryonesFavorites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectReplaceEveryonesFavorites.Click
        Dim ef As New ReplaceEveryonesFavorites(g_last_options_replaceEveryonesFavorites)
        Dim ta As TreeNodeAdv = CurrentProjectFolderNode()
        If Not ta Is Nothing Then
            Dim result As DialogResult = ef.ShowDialog(Me)
            If (result = Windows.Forms.DialogResult.OK) Then
                status.Text = "Replacing Favorites..."
                ProjectReplaceEveryonesFavorites(ta.Nodes, ef.Options)
                status.Text = "Done."
            End If
        End If
    End Sub

    Private Sub toolProjectRemoveOriginalWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectRemoveOriginalWord.Click
        Dim ta As TreeNodeAdv
        ta = CurrentProjectFolderNode()
        If Not ta Is Nothing Then
            status.Text = "Removing Original Word..."
            ProjectRemoveOriginalWord(ta.Nodes)
            status.Text = "Done."
        End If
    End Sub

    Private Sub toolProjectSpellCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectSpellCheck.Click
        Dim ta As TreeNodeAdv
        ta = CurrentProjectFolderNode()
        If Not ta Is Nothing Then
            ' The spelling dialog is modal while the folder is checked. Afterward it goes back to
            ' non-modal and is set to show its finished box at the end of later checks.
            rapidSpellDialogBox.Modal = True
            status.Text = "Checking spelling..."
            ProjectCheckSpelling(ta.Nodes)
            status.Text = "Done."
            rapidSpellDialogBox.Modal = False
            rapidSpellDialogBox.ShowFinishedBoxAtEnd = True
        End If
    End Sub

    ''' <summary>
    ''' Adds each chosen file as a document node under the current project folder. The documents are
    ''' created but not given tabs or added to g_spinDocuments; tvwProject_Click does that when a
    ''' node is first clicked.
    ''' </summary>
    Private Sub toolProjectAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolProjectAddFiles.Click
        Dim cnode As TreeNodeAdv
        Dim osd As OpenSpinDocument
        Dim res As DialogResult
        Dim projectCurrentNode As TreeNodeAdv
        projectCurrentNode = CurrentProjectFolderNode()
        ' Without an open project the method stops before the file dialog is shown.
        If g_projectRoot Is Nothing Then Exit Sub
        res = openProjectFiles.ShowDialog()
        If res <> DialogResult.OK Then Exit Sub
        For Each filename As String In openProjectFiles.FileNames
            cnode = New TreeNodeAdv
            cnode.LeftImageIndices = New Integer() {1}
            osd = CreateNewOpenSpinDocument(filename, False, False, True)
            If osd.spinTab.spinDoc.artf.Text.Length > 0 Then
                ' The node is labelled with the document's first line run through Unspin with 0.
                ' An empty document is labelled "New Document".
                cnode.Text = Unspin(osd.spinTab.spinDoc.artf.Lines(0), 0)
            Else
                cnode.Text = "New Document"
            End If

            ' The node and the document point at each other, so tree clicks can find the document
            ' and the document can find its node.
            osd.projectNode = cnode
            cnode.Tag = osd
            projectCurrentNode.Nodes.Add(cnode)

            ' Lets the form repaint and handle input between files when many are added.
            Application.DoEvents()
        Next

    End Sub
End Class
