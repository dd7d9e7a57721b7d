Imports System.IO
Imports RenriMex.GlobalCode
Imports System.Net
Imports System.Threading

Partial Public Class MainForm

    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

#Region "Events"
    ''' <summary>
    ''' Imports a chosen disk folder as a new project folder under the current project folder, with
    ''' one article node for each text file found in it. The folder node's Tag holds a String, which
    ''' is how the other handlers tell folders from articles, whose Tag holds an OpenSpinDocument.
    ''' Image index 0 is used for folders and 1 for articles. Nothing happens when no project is
    ''' loaded.
    ''' </summary>
    Private Sub toolProjectAddFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolProjectAddFolder.Click
        Dim tnNewFolder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        Dim curNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = CurrentProjectFolderNode()
        Dim toAdd As FileInfo()
        Dim articleNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        If g_projectRoot Is Nothing Then
            Exit Sub
        End If
        If openFolder.ShowDialog(Me) = DialogResult.OK Then

            tnNewFolder = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv
            ' The folder name is the part of the selected path after the last backslash, e.g.
            ' "C:\work\cars" gives "cars".
            tnNewFolder.Text = openFolder.SelectedPath.Substring(openFolder.SelectedPath.LastIndexOf("\") + 1)
            tnNewFolder.Tag = tnNewFolder.Text
            tnNewFolder.LeftImageIndices = {0}
            curNode.Nodes.Add(tnNewFolder)

            toAdd = GetTextFiles(openFolder.SelectedPath)
            For Each fi As FileInfo In toAdd
                articleNode = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv
                articleNode.LeftImageIndices = {1}

                Dim tmpOSD As OpenSpinDocument
                ' Each file is loaded into its own OpenSpinDocument so the node can carry the
                ' document itself in its Tag.
                tmpOSD = GlobalCode.CreateNewOpenSpinDocument(fi.FullName, False, False, True)
                If tmpOSD.spinTab.spinDoc.artf.Text.Length > 0 Then
                    ' The node title is the first line of the article passed through Unspin, so
                    ' spun text such as a choice group shows as one readable line; an empty file
                    ' gets "New Document".
                    articleNode.Text = Unspin(tmpOSD.spinTab.spinDoc.artf.Lines(0), 0)
                Else
                    articleNode.Text = "New Document"
                End If
                tmpOSD.projectNode = articleNode
                articleNode.Tag = tmpOSD

                tnNewFolder.Nodes.Add(articleNode)
                ' Keeps the window responsive while a large folder is being loaded file by file.
                Application.DoEvents()
            Next
            tnNewFolder.ExpandAll()

        End If
    End Sub

    ''' <summary>
    ''' Adds an empty folder node named "New Folder" under the current project folder; the String
    ''' Tag marks it as a folder, not an article.
    ''' </summary>
    Private Sub toolProjectNewFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolProjectNewFolder.Click
        Dim curNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = CurrentProjectFolderNode()
        Dim tnNewFolder As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        If g_projectRoot Is Nothing Then
            Exit Sub
        End If
        tnNewFolder.Text = "New Folder"
        tnNewFolder.Tag = tnNewFolder.Text
        tnNewFolder.LeftImageIndices = {0}
        curNode.Nodes.Add(tnNewFolder)
    End Sub

    ''' <summary>
    ''' Starts in-place editing of the selected node's label and flags the project as unsaved, even
    ''' if the edit is then cancelled.
    ''' </summary>
    Private Sub mnuProjectRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectRename.Click
        If Not tvwProject.SelectedNode Is Nothing Then
            tvwProject.BeginEdit()
            ProjectMarkUnsaved()
        End If
    End Sub

    ''' <summary>
    ''' Creates a blank document, adds it to the current project folder and selects it. It then
    ''' calls the tree's click handler with a made-up left-button event at 0,0, so the new article
    ''' opens the same way a user click would open it.
    ''' </summary>
    Private Sub mnuProjectAddArticle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectAddArticle.Click, toolAddArticle.Click
        Dim mb As MouseButtons = MouseButtons.Left
        Dim tmpOSD As OpenSpinDocument
        If Not g_projectRoot Is Nothing Then
            tmpOSD = GlobalCode.CreateNewOpenSpinDocument("", False, False, True)
            tvwProject.SelectedNode = ProjectAddOpenSpinDocument(tmpOSD, GlobalCode.CurrentProjectFolderNode)
            tvwProject_Click(sender, New System.Windows.Forms.MouseEventArgs(mb, 0, 0, 0, 0))
        End If
    End Sub

    Private Sub mnuProjectImportFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectImportFiles.Click
        toolProjectAddFiles_Click(sender, e)
    End Sub

    Private Sub mnuProjectImportFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectImportFolder.Click
        toolProjectAddFolder_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Removes the selected article or folder from the project tree after a Yes answer; files on
    ''' disk are left alone. A String Tag marks a folder, and the "ROOT" folder is never removed.
    ''' For a folder, each direct child that holds an open document is dropped from g_spinDocuments
    ''' and its tab is closed, then the selected node is removed from the parent of the current
    ''' folder node. Nested subfolders are not visited in that loop.
    ''' </summary>
    Private Sub mnuProjectRemoveArticle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectRemoveArticle.Click
        Dim projectFolder As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = GlobalCode.CurrentProjectFolderNode()
        Dim osdObj As OpenSpinDocument
        Dim tnodeObj As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        If Not projectFolder Is Nothing Then
            If MessageBox.Show("Are you sure you want to remove the selected article(s) from this project?  The file(s) will not be deleted, but this action cannot be undone!", "Remove Files", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                If TypeOf tvwProject.SelectedNode.Tag Is String Then
                    If tvwProject.SelectedNode.Tag <> "ROOT" Then
                        For Each tnodeObj In projectFolder.Nodes
                            If TypeOf tnodeObj.Tag Is OpenSpinDocument Then
                                osdObj = tnodeObj.Tag
                                If g_spinDocuments.Contains(osdObj) Then
                                    g_spinDocuments.Remove(osdObj)
                                    osdObj.tabPage.Close()
                                End If
                            End If
                        Next
                        projectFolder.Parent.Nodes.Remove(tvwProject.SelectedNode)
                    End If
                Else
                    ' When the Tag is not a String, the selected node is treated as an article.
                    ' Its document is closed only if it is still in the open-document list.
                    osdObj = tvwProject.SelectedNode.Tag
                    If g_spinDocuments.Contains(osdObj) Then
                        g_spinDocuments.Remove(osdObj)
                        osdObj.tabPage.Close()
                    End If
                    projectFolder.Nodes.Remove(tvwProject.SelectedNode)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the project auto-rewrite on either the selected article or every direct child of the
    ''' selected folder, and shows a status message before and after.
    ''' </summary>
    Private Sub mnuProjectAutoRewrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectAutoRewrite.Click
        Dim nodeList As New Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection
        Dim curNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        If Not tvwProject.SelectedNode Is Nothing Then
            If TypeOf tvwProject.SelectedNode.Tag Is String Then ' a folder was selected
                For Each curNode In tvwProject.SelectedNode.Nodes
                    nodeList.Add(curNode)
                Next
            Else
                nodeList.Add(tvwProject.SelectedNode)
            End If
            status.Text = "Rewriting Articles..."
            ProjectAutoRewrite(nodeList)
            status.Text = "Done."
        End If

    End Sub

    Private Sub mnuProjectAutoSelectSynonyms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectAutoSelectSynonyms.Click
        Dim nodeList As New Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection
        ' The dialog starts from the options last used, stored in
        ' g_last_options_autoSelectSynonyms. Cancelling it exits before any nodes are collected.
        Dim form As AutoSelectSynonyms = New AutoSelectSynonyms(g_last_options_autoSelectSynonyms)
        Dim curNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        If Not tvwProject.SelectedNode Is Nothing Then
            If form.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            If TypeOf tvwProject.SelectedNode.Tag Is String Then ' a folder was selected
                For Each curNode In tvwProject.SelectedNode.Nodes
                    nodeList.Add(curNode)
                Next
            Else
                nodeList.Add(tvwProject.SelectedNode)
            End If
            status.Text = "Auto-Selecting Synonyms..."
            ProjectAutoSelectSynonyms(nodeList, form.Options)
            status.Text = "Done."
        End If

    End Sub

    Private Sub mnuProjectReplaceMyFavorites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectReplaceMyFavorites.Click
        Dim nodeList As New Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection
        Dim favForm As New FavoritesCategory()
        Dim curNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        If Not tvwProject.SelectedNode Is Nothing Then
            ' The favorites form must be loaded with the current favorites before it is shown, so
            ' the user picks from the current set.
            favForm.LoadFavorites(g_favorites)
            If favForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            If TypeOf tvwProject.SelectedNode.Tag Is String Then ' a folder was selected
                For Each curNode In tvwProject.SelectedNode.Nodes
                    nodeList.Add(curNode)
                Next
            Else
                nodeList.Add(tvwProject.SelectedNode)
            End If
            status.Text = "Replacing Favorites..."
            ProjectReplaceFavorites(nodeList, favForm.Options)
            status.Text = "Done."
        End If
    End Sub

    Private Sub mnuProjectReplaceEveryonesFavorites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectReplaceEveryonesFavorites.Click
        Dim nodeList As New Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection
        ' Same folder-or-article collection as the other batch tools, driven by options from a
        ' dialog seeded with the last-used options.
        Dim form As ReplaceEveryonesFavorites = New ReplaceEveryonesFavorites(g_last_options_replaceEveryonesFavorites)
        Dim curNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        If Not tvwProject.SelectedNode Is Nothing Then
            If form.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            If TypeOf tvwProject.SelectedNode.Tag Is String Then ' a folder was selected
                For Each curNode In tvwProject.SelectedNode.Nodes
                    nodeList.Add(curNode)
                Next
            Else
                nodeList.Add(tvwProject.SelectedNode)
            End If
            status.Text = "Replacing Everyone's Favorites..."
            ProjectReplaceEveryonesFavorites(nodeList, form.Options)
            status.Text = "Done."
        End If
    End Sub

    Private Sub mnuProjectNewFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProjectNewFolder.Click
        toolProjectNewFolder_Click(sender, e)
    End Sub

    ''' <summary>
    ''' When a project is open, the new article replaces the whole workspace. It only proceeds if
    ''' SaveDocsAndProject reports success, so a cancelled save leaves everything as it was.
    ''' </summary>
    Private Sub toolNewArticle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolNewArticle.Click
        If Not g_projectRoot Is Nothing Then
            If SaveDocsAndProject() Then
                ClearDocsAndProject()
                OpenFileInNewTab("", False, False)
            End If
        Else
            OpenFileInNewTab("", False, False)
        End If
    End Sub

    ''' <summary>
    ''' The order matters: save, clear, open a blank tab flagged for a project, then create the
    ''' project around it. A failed or cancelled save stops the whole sequence.
    ''' </summary>
    Private Sub toolNewProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolNewProject.Click
        If SaveDocsAndProject() Then
            ClearDocsAndProject()
            OpenFileInNewTab("", True, False)
            CreateProject()
        End If
    End Sub

    Private Sub mnuSynonymsRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSynonymsRemove.Click
        ' The Tag holds the list index recorded by mnuSynonyms_Opening. Item 1 of the list is the
        ' root word the synonyms belong to.
        Dim item As String = lstSyns.Items.Item(mnuSynonymsRemove.Tag)
        Dim root As String = lstSyns.Items(1)
        Dim str As String
        Dim newList As String
        If MessageBox.Show("Are you sure you want to permanently remove """ & item & """ from the list of synonyms for """ & root & """?", "Remove Synonym", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' For the default thesaurus, each removal is recorded per lowercase root as a
            ' pipe-joined list. For example, removing "Big" and then "Large" from root "Huge"
            ' stores "huge" -> "big|large".
            If g_currentThesaurus = "TBS Standard English (default)" Then
                If Not g_removedSynonyms.ContainsKey(root.ToLower) Then
                    g_removedSynonyms.Add(root.ToLower, item.ToLower)
                Else
                    g_removedSynonyms(root.ToLower) = g_removedSynonyms(root.ToLower) & "|" & item.ToLower
                End If
            End If
            lstSyns.Items.RemoveAt(mnuSynonymsRemove.Tag)
            'update the parts of the hashtables that are affected
            If g_currentThesaurus = "TBS Standard English (default)" Then
                'it's the default thesaurus, so we have to rebuild all the synonyms
                ParseSynsFile()
            Else
                'it's an imported thesaurus, so we can just rebuild the synonyms for the changed root
                newList = root.ToLower
                For Each str In lstSyns.Items
                    If str <> "(blank)" AndAlso str.ToLower <> root.ToLower AndAlso str.IndexOf(" | ") = -1 Then
                        newList = newList & "|" & str.ToLower
                    End If
                Next
                g_synonyms(root.ToLower) = newList
                ' Rewrites the imported thesaurus from the updated synonym table so the removal
                ' persists.
                RebuildCustomThesaurus(GetThesaurusInfo(g_currentThesaurus))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides per right-click whether the remove menu appears. It uses the item under the mouse,
    ''' not the selection, since the list is owner-drawn.
    ''' </summary>
    Private Sub mnuSynonyms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuSynonyms.Opening
        Dim pnt As Point = lstSyns.PointToClient(Control.MousePosition)
        Dim indexAtPoint As Integer = lstSyns.IndexFromPoint(pnt)
        ' Indexes 0 and 1 never get the menu, and neither does -1, which IndexFromPoint returns
        ' when no item is under the point. Entries containing " | " are also refused by cancelling
        ' the menu.
        If indexAtPoint > 1 Then
            If lstSyns.Items(indexAtPoint).ToString.IndexOf(" | ") = -1 Then
                mnuSynonymsRemove.Text = "&Remove """ & lstSyns.Items(indexAtPoint) & """" & " From Synonyms"
                ' The index is stored here for mnuSynonymsRemove_Click to read back.
                mnuSynonymsRemove.Tag = indexAtPoint
            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub


    Private Sub toolChangeLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolChangeLog.Click
        Dim formobj As ChangeLog
        formobj = New ChangeLog
        formobj.ShowDialog(Me)
    End Sub

    Private Sub lstSyns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSyns.KeyUp
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not osd.isNull Then
            ' Releasing Space in the synonyms list rebuilds the current document's synonym list.
            If e.KeyCode = Keys.Space Then
                osd.spinTab.spinDoc.BuildSynonymsList()
            End If
        End If
    End Sub

    Private Sub lstSyns_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles lstSyns.PreviewKeyDown
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()
        If Not osd.isNull Then
            ' Tab moves the current document to the next word and Shift+Tab to the previous one,
            ' so the user can step through words without leaving the synonyms list.
            If Not e.Shift AndAlso e.KeyCode = Keys.Tab Then
                osd.spinTab.spinDoc.MoveToNextWord()
            ElseIf e.KeyCode = Keys.Tab Then
                osd.spinTab.spinDoc.MoveToPreviousWord()
            End If
        End If
    End Sub

    Private Sub toolContentGenerator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolContentGenerator.Click
        Dim dlgGen As ContentGenerator = New ContentGenerator()
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()
        If osd.isNull Then
            MessageBox.Show("Please open or create a document before attempting to generate content.", "Content Generator", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If dlgGen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Generated text replaces an empty article, or is appended after a blank line (two
                ' line breaks) to existing text. Either way it goes through AddCodedTextFast.
                If osd.spinTab.spinDoc.artf.Text.Length = 0 Then
                    osd.spinTab.spinDoc.AddCodedTextFast(dlgGen.rtfContent.Text, False, False, True)
                Else
                    osd.spinTab.spinDoc.AddCodedTextFast(osd.spinTab.spinDoc.artf.Text & vbNewLine & vbNewLine & dlgGen.rtfContent.Text, False, False, True)
                End If
                status.Text = "Content imported."
            Else
                status.Text = "Canceled."
            End If
        End If
        ' The dialog is closed on both the OK and the cancel path; it is not reached when no
        ' document is open.
        dlgGen.Close()
    End Sub

    Private Sub toolLaunchSuperSpinner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolLaunchSuperSpinner.Click
        Dim formobj As New SuperSpinner
        formobj.Show()
    End Sub

    Private Sub toolSelectThesaurus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolSelectThesaurus.Click
        Dim formobj As New Thesaurus()
        formobj.ShowDialog(Me)
    End Sub

    Private Sub lstSyns_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSyns.MouseDown
        'since we are using an owner-drawn listbox, 
        '.selecteditem/index don't get populated on a right-mouse click
        'so we need to override it manually so synonymMetrics() works
        Dim index As Integer = lstSyns.IndexFromPoint(e.Location)
        SynonymMetrics(index)
    End Sub

    ''' <summary>
    ''' Runs a quick spin on the current document; it returns quietly when no document is open.
    ''' </summary>
    Private Sub toolQuickSpin_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()
        If osd.isNull Then
            Exit Sub
        Else
            Dim quick As New QuickSpin
            quick.DoQuickSpin(osd)
        End If
    End Sub


    ''' <summary>
    ''' Maps the selected spin-tools tab, by its Name, to the current document's selection mode. The
    ''' Easy Spin and Nested Spin tabs open their views instead of setting a mode. Any other tab
    ''' name changes nothing.
    ''' </summary>
    Friend Sub SetSelectionTypeBySpinTool()
        Dim osd As OpenSpinDocument = CurrentOpenSpinDocument()
        If osd.isNull Then Exit Sub
        Select Case tabSpinTools.SelectedTab.Name
            Case "tabSpinToolsWordPhrase"
                osd.spinTab.spinDoc.SelectionType = SpinDocument.SelectionTypeEnum.Word
            Case "tabSpinToolsSentence"
                osd.spinTab.spinDoc.SelectionType = SpinDocument.SelectionTypeEnum.Sentence
            Case "tabSpinToolsParagraph"
                osd.spinTab.spinDoc.SelectionType = SpinDocument.SelectionTypeEnum.Paragraph
            Case "tabSpinToolsEasySpin"
                GlobalCode.ShowEasySpin(osd.spinTab.spinDoc)
            Case "tabSpinToolsNestedSpin"
                GlobalCode.ShowNestedSpin(osd.spinTab.spinDoc)
        End Select
    End Sub


#End Region

#Region "Functions"
    Private Sub CreateNewArticle()
        OpenFileInNewTab("", False, False)
    End Sub

    Friend Sub SaveDocument(ByRef osd As OpenSpinDocument)
        ' The Easy Spin view's edits are pushed into the article text first, so the save writes
        ' the latest text.
        osd.spinTab.UpdateArticleTextFromEasySpin()
        ' Only an untitled document prompts for a path. Cancelling returns without saving;
        ' otherwise the tab shows the file name after the last backslash, e.g. "C:\docs\a.txt"
        ' gives "a.txt".
        If osd.fileName = "" Then
            saveFile.FileName = ""
            If saveFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                osd.fileName = saveFile.FileName
                osd.tabPage.Text = osd.fileName.Substring(osd.fileName.LastIndexOf("\") + 1)
                osd.blank = False
            End If
        End If
        SaveArticleToFile(osd)

    End Sub

    Friend Sub SaveCurrentProject()
        ' Asks for a path only the first time a project is saved; after that g_projectFilename is
        ' reused.
        If g_projectFilename = "" Then
            If saveProject.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                g_projectFilename = saveProject.FileName
            End If
        End If
        SaveProjectToFile(g_projectFilename, False)
    End Sub

    ''' <summary>
    ''' Always asks for a new path and makes it the project's filename from then on; cancelling
    ''' leaves the old name.
    ''' </summary>
    Private Sub SaveCurrentProjectAs()
        If saveProject.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            g_projectFilename = saveProject.FileName
        End If
        SaveProjectToFile(g_projectFilename, False)
    End Sub

    ''' <summary>
    ''' Walks the project tree recursively and saves every article node; any node that is not an
    ''' article is treated as a folder and its children are walked. A cancelled Save dialog makes
    ''' the result False but does not stop the walk. The remaining articles are still saved, and the
    ''' unnamed one is skipped.
    ''' </summary>
    Private Function SaveAllDocuments(ByRef nodes As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCollection) As Boolean
        Dim tmpOSD As OpenSpinDocument
        Dim result As Boolean = True
        For Each node As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In nodes
            If TypeOf node.Tag Is OpenSpinDocument Then
                tmpOSD = node.Tag
                ' When the article is open in a tab, that tab is brought forward so the user can
                ' see which document the Save dialog is for.
                If FindOSDGuid(tmpOSD.guid) > -1 Then tabArticles.SelectedTab = tmpOSD.tabPage
                If tmpOSD.fileName = "" Then
                    saveFile.FileName = ""
                    If saveFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        result = False
                    Else
                        tmpOSD.fileName = saveFile.FileName
                        tmpOSD.tabPage.Text = tmpOSD.fileName.Substring(tmpOSD.fileName.LastIndexOf("\") + 1)
                        tmpOSD.blank = False
                    End If
                End If
                If tmpOSD.fileName <> "" Then SaveArticleToFile(tmpOSD)
            Else
                ' Folder nodes recurse into their children, and a False from any depth is passed
                ' up.
                If Not SaveAllDocuments(node.Nodes) Then result = False
            End If
        Next
        Return result
    End Function


    Private Sub SaveDocumentAs(ByRef osd As OpenSpinDocument)
        osd.spinTab.UpdateArticleTextFromEasySpin()
        ' Save As applies only to documents that are not part of a project. The current entry in
        ' g_spinDocuments is replaced by the renamed document, and cancelling the dialog does
        ' nothing.
        If osd.projectNode Is Nothing Then
            If saveFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Else
                osd.fileName = saveFile.FileName
                osd.tabPage.Text = osd.fileName.Substring(osd.fileName.LastIndexOf("\") + 1)
                osd.blank = False
                g_spinDocuments.Item(CurrentOpenSpinDocumentIndex) = osd
                SaveArticleToFile(osd)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the server's synonyms-database date against the stored setting. A download runs when
    ''' the server date is newer or the local data file is missing.
    ''' </summary>
    Private Sub DownloadSynFile()
        Dim code As String
        Dim objReader As StreamReader
        Dim objStream As Stream
        Dim saveCode As DialogResult
        Dim queue As Hashtable = New Hashtable
        Dim Client As New System.Net.WebClient
        Dim encod As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim synonymsdbthreadobj As System.Threading.Thread

        objStream = Client.OpenRead("http://updates.example/?action=app_syns_date" & "&uniq=" & g_uniq)
        objReader = New StreamReader(objStream)
        code = objReader.ReadToEnd
        objStream.Close()
        ' The server reply is compared directly with the stored date setting. A missing local file
        ' forces the download path whatever the dates are.
        If code > g_settings("syns_db_date") Or Not IO.File.Exists(Application.LocalUserAppDataPath & "\tbssf.dat") Then
            ' The main window is shown and pumped first, so the prompts below appear over a
            ' visible form.
            Me.Show()

            Application.DoEvents()

            If IO.File.Exists(Application.LocalUserAppDataPath & "\tbssf.dat") Then
                saveCode = MessageBox.Show("A new version of the English synonyms database is available.  Would you like to download it now?  You will still be able to work while the new database downloads.", "Synonyms Db Update", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Else
                ' OK is only set by code here, because the YesNoCancel prompt cannot return it. So
                ' OK means "file missing": no question is asked, and a mandatory-install notice is
                ' shown instead.
                saveCode = Windows.Forms.DialogResult.OK
            End If
            If saveCode = Windows.Forms.DialogResult.Yes Or saveCode = Windows.Forms.DialogResult.OK Then
                If saveCode = Windows.Forms.DialogResult.OK Then MessageBox.Show("The English synonyms database has not yet been installed, or has undergone a format change.  Click OK to download and install the database.  This usually takes less than one minute for a broadband connection, but may take longer for slower connections." & vbNewLine & vbNewLine & "You may begin working in the software while the database downloads, but it's recommended that you wait until it's finished in order to get the most out of RenriMex.", "Synonyms Db", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The download runs on its own thread so the user can keep working while it
                ' proceeds.
                synonymsdbthreadobj = New System.Threading.Thread(AddressOf DownloadSynsDbLaunch)
                synonymsdbthreadobj.Start()
            End If
        Else
            status.Text = "Latest synonyms db loaded."
        End If
    End Sub


    ''' <summary>
    ''' Entry point for the download thread: shows the progress form, runs the download on that same
    ''' thread, then closes the form.
    ''' </summary>
    Private Sub DownloadSynsDbLaunch()
        Dim downloadObj As DownloadSynsDb = New DownloadSynsDb()
        downloadObj.Show()
        downloadObj.DownloadSyns()
        downloadObj.Close()
    End Sub

    ''' <summary>
    ''' Drops recent-file entries whose files no longer exist, then fills the six recent-file menu
    ''' items.
    ''' </summary>
    Friend Sub SetRecentDocuments()
        'make sure we only have valid files here
        Dim updated As New ArrayList
        For i As Integer = 0 To g_recent_documents.Count - 1
            If IO.File.Exists(g_recent_documents(i)) Then
                updated.Add(g_recent_documents(i))
            End If
        Next
        g_recent_documents = updated
        'make sure the array contains at least six elements so we can always display all six filenames
        If g_recent_documents.Count < 6 Then
            ' The padding loop runs from the current count to 6 inclusive, so slots 0 to 5 always
            ' exist. For example, 2 valid files become 7 entries, with blanks from index 2 on.
            For i As Integer = g_recent_documents.Count To 6
                g_recent_documents.Add("")
            Next
        End If
        toolRecentFile1.Text = g_recent_documents(0)
        toolRecentFile2.Text = g_recent_documents(1)
        toolRecentFile3.Text = g_recent_documents(2)
        toolRecentFile4.Text = g_recent_documents(3)
        toolRecentFile5.Text = g_recent_documents(4)
        toolRecentFile6.Text = g_recent_documents(5)
    End Sub

#End Region

End Class
