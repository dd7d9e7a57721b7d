Partial Class ArticleDirectory
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">True if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If (disposing AndAlso (Not components Is Nothing)) Then
			components.Dispose
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArticleDirectory))
		Me.split = New System.Windows.Forms.SplitContainer
		Me.btnKeywordSearch = New Syncfusion.Windows.Forms.ButtonAdv
		Me.tvCats = New System.Windows.Forms.TreeView
		Me.splitContainer1 = New System.Windows.Forms.SplitContainer
		Me.lvwArticles = New System.Windows.Forms.ListView
		Me.colAuthor = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.colTitle = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.colAdded = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.btnPostToBlog = New Syncfusion.Windows.Forms.ButtonAdv
		Me.lblEditing = New System.Windows.Forms.Label
		Me.label10 = New System.Windows.Forms.Label
		Me.btnNewSpin = New Syncfusion.Windows.Forms.ButtonAdv
		Me.lblUnique = New System.Windows.Forms.Label
		Me.label9 = New System.Windows.Forms.Label
		Me.lblWordCount = New System.Windows.Forms.Label
		Me.label7 = New System.Windows.Forms.Label
		Me.panWeb = New System.Windows.Forms.Panel
		Me.web = New System.Windows.Forms.WebBrowser
		Me.btnModifyInEditor = New Syncfusion.Windows.Forms.ButtonAdv
		Me.btnCopyToClipboard = New Syncfusion.Windows.Forms.ButtonAdv
		Me.tab = New Syncfusion.Windows.Forms.Tools.TabControlAdv
		Me.tabArticles = New Syncfusion.Windows.Forms.Tools.TabPageAdv
		Me.tabSubmissions = New Syncfusion.Windows.Forms.Tools.TabPageAdv
		Me.btnReload = New Syncfusion.Windows.Forms.ButtonAdv
		Me.txtSubReason = New System.Windows.Forms.RichTextBox
		Me.label6 = New System.Windows.Forms.Label
		Me.txtSubTitle = New System.Windows.Forms.TextBox
		Me.label5 = New System.Windows.Forms.Label
		Me.label4 = New System.Windows.Forms.Label
		Me.btnSubDelete = New Syncfusion.Windows.Forms.ButtonAdv
		Me.rtfSubArticle = New System.Windows.Forms.RichTextBox
		Me.lvwSubmissions = New System.Windows.Forms.ListView
		Me.colSubCategory = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.colSubTitle = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.colSubmitted = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.colSubStatus = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.tabSubmission = New Syncfusion.Windows.Forms.Tools.TabPageAdv
		Me.label11 = New System.Windows.Forms.Label
		Me.txtAuthor = New System.Windows.Forms.TextBox
		Me.label8 = New System.Windows.Forms.Label
		Me.chkNoChanges = New System.Windows.Forms.CheckBox
		Me.linkGuidelines = New System.Windows.Forms.LinkLabel
		Me.btnNewLoad = New Syncfusion.Windows.Forms.ButtonAdv
		Me.btnNewSubmit = New Syncfusion.Windows.Forms.ButtonAdv
		Me.rtfNewBody = New System.Windows.Forms.RichTextBox
		Me.label3 = New System.Windows.Forms.Label
		Me.txtNewTitle = New System.Windows.Forms.TextBox
		Me.label2 = New System.Windows.Forms.Label
		Me.cboNewCat = New System.Windows.Forms.ComboBox
		Me.label1 = New System.Windows.Forms.Label
		Me.tabStats = New Syncfusion.Windows.Forms.Tools.TabPageAdv
		Me.label12 = New System.Windows.Forms.Label
		Me.btnRefresh = New Syncfusion.Windows.Forms.ButtonAdv
		Me.lvwStats = New System.Windows.Forms.ListView
		Me.columnHeader1 = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.columnHeader2 = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.columnHeader3 = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.columnHeader4 = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.columnHeader5 = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.columnHeader6 = CType(New System.Windows.Forms.ColumnHeader,System.Windows.Forms.ColumnHeader)
		Me.status = New System.Windows.Forms.ToolStripStatusLabel
		Me.statusStrip = New Syncfusion.Windows.Forms.Tools.StatusStripEx
		Me.split.Panel1.SuspendLayout
		Me.split.Panel2.SuspendLayout
		Me.split.SuspendLayout
		Me.splitContainer1.Panel1.SuspendLayout
		Me.splitContainer1.Panel2.SuspendLayout
		Me.splitContainer1.SuspendLayout
		Me.panWeb.SuspendLayout
		CType(Me.tab,System.ComponentModel.ISupportInitialize).BeginInit
		Me.tab.SuspendLayout
		Me.tabArticles.SuspendLayout
		Me.tabSubmissions.SuspendLayout
		Me.tabSubmission.SuspendLayout
		Me.tabStats.SuspendLayout
		Me.statusStrip.SuspendLayout
		Me.SuspendLayout
		'
		'split
		'
		Me.split.Dock = System.Windows.Forms.DockStyle.Fill
		Me.split.Location = New System.Drawing.Point(3, 3)
		Me.split.Name = "split"
		'
		'split.Panel1
		'
		Me.split.Panel1.Controls.Add(Me.btnKeywordSearch)
		Me.split.Panel1.Controls.Add(Me.tvCats)
		'
		'split.Panel2
		'
		Me.split.Panel2.Controls.Add(Me.splitContainer1)
		Me.split.Size = New System.Drawing.Size(822, 519)
		Me.split.SplitterDistance = 189
		Me.split.TabIndex = 0
		'
		'btnKeywordSearch
		'
		Me.btnKeywordSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.btnKeywordSearch.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnKeywordSearch.Location = New System.Drawing.Point(4, 493)
		Me.btnKeywordSearch.Name = "btnKeywordSearch"
		Me.btnKeywordSearch.Size = New System.Drawing.Size(161, 23)
		Me.btnKeywordSearch.TabIndex = 9
		Me.btnKeywordSearch.Text = "Keyword Search Articles"
		Me.btnKeywordSearch.UseVisualStyle = true
		Me.btnKeywordSearch.UseVisualStyleBackColor = true
		'
		'tvCats
		'
		Me.tvCats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.tvCats.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.tvCats.FullRowSelect = true
		Me.tvCats.HideSelection = false
		Me.tvCats.Location = New System.Drawing.Point(4, 3)
		Me.tvCats.Name = "tvCats"
		Me.tvCats.Size = New System.Drawing.Size(179, 484)
		Me.tvCats.TabIndex = 1
		'
		'splitContainer1
		'
		Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.splitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.splitContainer1.Name = "splitContainer1"
		Me.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'splitContainer1.Panel1
		'
		Me.splitContainer1.Panel1.Controls.Add(Me.lvwArticles)
		'
		'splitContainer1.Panel2
		'
		Me.splitContainer1.Panel2.Controls.Add(Me.btnPostToBlog)
		Me.splitContainer1.Panel2.Controls.Add(Me.lblEditing)
		Me.splitContainer1.Panel2.Controls.Add(Me.label10)
		Me.splitContainer1.Panel2.Controls.Add(Me.btnNewSpin)
		Me.splitContainer1.Panel2.Controls.Add(Me.lblUnique)
		Me.splitContainer1.Panel2.Controls.Add(Me.label9)
		Me.splitContainer1.Panel2.Controls.Add(Me.lblWordCount)
		Me.splitContainer1.Panel2.Controls.Add(Me.label7)
		Me.splitContainer1.Panel2.Controls.Add(Me.panWeb)
		Me.splitContainer1.Panel2.Controls.Add(Me.btnModifyInEditor)
		Me.splitContainer1.Panel2.Controls.Add(Me.btnCopyToClipboard)
		Me.splitContainer1.Size = New System.Drawing.Size(629, 519)
		Me.splitContainer1.SplitterDistance = 151
		Me.splitContainer1.TabIndex = 0
		'
		'lvwArticles
		'
		Me.lvwArticles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.lvwArticles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAuthor, Me.colTitle, Me.colAdded})
		Me.lvwArticles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lvwArticles.FullRowSelect = true
		Me.lvwArticles.GridLines = true
		Me.lvwArticles.HideSelection = false
		Me.lvwArticles.Location = New System.Drawing.Point(0, 3)
		Me.lvwArticles.MultiSelect = false
		Me.lvwArticles.Name = "lvwArticles"
		Me.lvwArticles.Size = New System.Drawing.Size(620, 134)
		Me.lvwArticles.TabIndex = 0
		Me.lvwArticles.UseCompatibleStateImageBehavior = false
		Me.lvwArticles.View = System.Windows.Forms.View.Details
		'
		'colAuthor
		'
		Me.colAuthor.Text = "Author"
		Me.colAuthor.Width = 120
		'
		'colTitle
		'
		Me.colTitle.Text = "Title"
		Me.colTitle.Width = 330
		'
		'colAdded
		'
		Me.colAdded.Text = "Added"
		Me.colAdded.Width = 92
		'
		'btnPostToBlog
		'
		Me.btnPostToBlog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnPostToBlog.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnPostToBlog.Location = New System.Drawing.Point(110, 337)
		Me.btnPostToBlog.Name = "btnPostToBlog"
		Me.btnPostToBlog.Size = New System.Drawing.Size(138, 23)
		Me.btnPostToBlog.TabIndex = 11
		Me.btnPostToBlog.Text = "Post To WordPress Blog"
		Me.btnPostToBlog.UseVisualStyle = true
		Me.btnPostToBlog.UseVisualStyleBackColor = true
		'
		'lblEditing
		'
		Me.lblEditing.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblEditing.ForeColor = System.Drawing.Color.Blue
		Me.lblEditing.Location = New System.Drawing.Point(445, 2)
		Me.lblEditing.Name = "lblEditing"
		Me.lblEditing.Size = New System.Drawing.Size(58, 23)
		Me.lblEditing.TabIndex = 10
		Me.lblEditing.Text = "-"
		'
		'label10
		'
		Me.label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label10.Location = New System.Drawing.Point(321, 2)
		Me.label10.Name = "label10"
		Me.label10.Size = New System.Drawing.Size(118, 21)
		Me.label10.TabIndex = 9
		Me.label10.Text = "Editing Allowed?"
		'
		'btnNewSpin
		'
		Me.btnNewSpin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnNewSpin.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnNewSpin.Location = New System.Drawing.Point(254, 337)
		Me.btnNewSpin.Name = "btnNewSpin"
		Me.btnNewSpin.Size = New System.Drawing.Size(118, 23)
		Me.btnNewSpin.TabIndex = 8
		Me.btnNewSpin.Text = "New Spin"
		Me.btnNewSpin.UseVisualStyle = true
		Me.btnNewSpin.UseVisualStyleBackColor = true
		'
		'lblUnique
		'
		Me.lblUnique.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblUnique.ForeColor = System.Drawing.Color.Blue
		Me.lblUnique.Location = New System.Drawing.Point(263, 2)
		Me.lblUnique.Name = "lblUnique"
		Me.lblUnique.Size = New System.Drawing.Size(58, 23)
		Me.lblUnique.TabIndex = 7
		Me.lblUnique.Text = "0%"
		'
		'label9
		'
		Me.label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label9.Location = New System.Drawing.Point(165, 3)
		Me.label9.Name = "label9"
		Me.label9.Size = New System.Drawing.Size(100, 21)
		Me.label9.TabIndex = 6
		Me.label9.Text = "Uniqueness:"
		'
		'lblWordCount
		'
		Me.lblWordCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblWordCount.ForeColor = System.Drawing.Color.Blue
		Me.lblWordCount.Location = New System.Drawing.Point(101, 2)
		Me.lblWordCount.Name = "lblWordCount"
		Me.lblWordCount.Size = New System.Drawing.Size(58, 23)
		Me.lblWordCount.TabIndex = 5
		Me.lblWordCount.Text = "0"
		'
		'label7
		'
		Me.label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label7.Location = New System.Drawing.Point(3, 3)
		Me.label7.Name = "label7"
		Me.label7.Size = New System.Drawing.Size(100, 21)
		Me.label7.TabIndex = 4
		Me.label7.Text = "Word Count:"
		'
		'panWeb
		'
		Me.panWeb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.panWeb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.panWeb.Controls.Add(Me.web)
		Me.panWeb.Location = New System.Drawing.Point(0, 27)
		Me.panWeb.Name = "panWeb"
		Me.panWeb.Size = New System.Drawing.Size(615, 305)
		Me.panWeb.TabIndex = 3
		'
		'web
		'
		Me.web.Dock = System.Windows.Forms.DockStyle.Fill
		Me.web.Location = New System.Drawing.Point(0, 0)
		Me.web.MinimumSize = New System.Drawing.Size(20, 20)
		Me.web.Name = "web"
		Me.web.Size = New System.Drawing.Size(613, 303)
		Me.web.TabIndex = 1
		'
		'btnModifyInEditor
		'
		Me.btnModifyInEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnModifyInEditor.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnModifyInEditor.Location = New System.Drawing.Point(502, 337)
		Me.btnModifyInEditor.Name = "btnModifyInEditor"
		Me.btnModifyInEditor.Size = New System.Drawing.Size(118, 23)
		Me.btnModifyInEditor.TabIndex = 2
		Me.btnModifyInEditor.Text = "Modify In Editor"
		Me.btnModifyInEditor.UseVisualStyle = true
		Me.btnModifyInEditor.UseVisualStyleBackColor = true
		'
		'btnCopyToClipboard
		'
		Me.btnCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnCopyToClipboard.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnCopyToClipboard.Location = New System.Drawing.Point(378, 337)
		Me.btnCopyToClipboard.Name = "btnCopyToClipboard"
		Me.btnCopyToClipboard.Size = New System.Drawing.Size(118, 23)
		Me.btnCopyToClipboard.TabIndex = 1
		Me.btnCopyToClipboard.Text = "Copy to Clipboard"
		Me.btnCopyToClipboard.UseVisualStyle = true
		Me.btnCopyToClipboard.UseVisualStyleBackColor = true
		'
		'tab
		'
		Me.tab.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.tab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.tab.Controls.Add(Me.tabArticles)
		Me.tab.Controls.Add(Me.tabSubmissions)
		Me.tab.Controls.Add(Me.tabSubmission)
		Me.tab.Controls.Add(Me.tabStats)
		Me.tab.Location = New System.Drawing.Point(0, -1)
		Me.tab.Name = "tab"
		Me.tab.Size = New System.Drawing.Size(831, 549)
		Me.tab.TabGap = 10
		Me.tab.TabIndex = 2
		Me.tab.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(199,Byte),Integer), CType(CType(216,Byte),Integer), CType(CType(237,Byte),Integer))
		Me.tab.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererOffice2007)
		'
		'tabArticles
		'
		Me.tabArticles.Controls.Add(Me.split)
		Me.tabArticles.Image = Nothing
		Me.tabArticles.ImageSize = New System.Drawing.Size(16, 16)
		Me.tabArticles.Location = New System.Drawing.Point(1, 22)
		Me.tabArticles.Name = "tabArticles"
		Me.tabArticles.Padding = New System.Windows.Forms.Padding(3)
		Me.tabArticles.Size = New System.Drawing.Size(828, 525)
		Me.tabArticles.TabIndex = 1
		Me.tabArticles.Text = "Article Directory"
		Me.tabArticles.ThemesEnabled = false
		'
		'tabSubmissions
		'
		Me.tabSubmissions.Controls.Add(Me.btnReload)
		Me.tabSubmissions.Controls.Add(Me.txtSubReason)
		Me.tabSubmissions.Controls.Add(Me.label6)
		Me.tabSubmissions.Controls.Add(Me.txtSubTitle)
		Me.tabSubmissions.Controls.Add(Me.label5)
		Me.tabSubmissions.Controls.Add(Me.label4)
		Me.tabSubmissions.Controls.Add(Me.btnSubDelete)
		Me.tabSubmissions.Controls.Add(Me.rtfSubArticle)
		Me.tabSubmissions.Controls.Add(Me.lvwSubmissions)
		Me.tabSubmissions.Image = Nothing
		Me.tabSubmissions.ImageSize = New System.Drawing.Size(16, 16)
		Me.tabSubmissions.Location = New System.Drawing.Point(1, 22)
		Me.tabSubmissions.Name = "tabSubmissions"
		Me.tabSubmissions.Padding = New System.Windows.Forms.Padding(3)
		Me.tabSubmissions.Size = New System.Drawing.Size(828, 525)
		Me.tabSubmissions.TabIndex = 1
		Me.tabSubmissions.Text = "My Submissions"
		Me.tabSubmissions.ThemesEnabled = false
		'
		'btnReload
		'
		Me.btnReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnReload.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnReload.Location = New System.Drawing.Point(563, 488)
		Me.btnReload.Name = "btnReload"
		Me.btnReload.Size = New System.Drawing.Size(133, 23)
		Me.btnReload.TabIndex = 10
		Me.btnReload.Text = "Reload Submissions"
		Me.btnReload.UseVisualStyle = true
		Me.btnReload.UseVisualStyleBackColor = true
		'
		'txtSubReason
		'
		Me.txtSubReason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.txtSubReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtSubReason.Location = New System.Drawing.Point(138, 433)
		Me.txtSubReason.Name = "txtSubReason"
		Me.txtSubReason.ReadOnly = true
		Me.txtSubReason.Size = New System.Drawing.Size(665, 52)
		Me.txtSubReason.TabIndex = 9
		Me.txtSubReason.Text = ""
		'
		'label6
		'
		Me.label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label6.ForeColor = System.Drawing.Color.Blue
		Me.label6.Location = New System.Drawing.Point(9, 488)
		Me.label6.Name = "label6"
		Me.label6.Size = New System.Drawing.Size(509, 23)
		Me.label6.TabIndex = 8
		Me.label6.Text = "To resubmit a declined article you must delete this article and submit it again."
		'
		'txtSubTitle
		'
		Me.txtSubTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.txtSubTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtSubTitle.Location = New System.Drawing.Point(68, 190)
		Me.txtSubTitle.Name = "txtSubTitle"
		Me.txtSubTitle.ReadOnly = true
		Me.txtSubTitle.Size = New System.Drawing.Size(735, 22)
		Me.txtSubTitle.TabIndex = 7
		'
		'label5
		'
		Me.label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label5.Location = New System.Drawing.Point(9, 192)
		Me.label5.Name = "label5"
		Me.label5.Size = New System.Drawing.Size(52, 23)
		Me.label5.TabIndex = 6
		Me.label5.Text = "Title"
		'
		'label4
		'
		Me.label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label4.Location = New System.Drawing.Point(11, 433)
		Me.label4.Name = "label4"
		Me.label4.Size = New System.Drawing.Size(122, 23)
		Me.label4.TabIndex = 4
		Me.label4.Text = "Reason Declined:"
		'
		'btnSubDelete
		'
		Me.btnSubDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnSubDelete.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnSubDelete.Location = New System.Drawing.Point(702, 488)
		Me.btnSubDelete.Name = "btnSubDelete"
		Me.btnSubDelete.Size = New System.Drawing.Size(101, 23)
		Me.btnSubDelete.TabIndex = 2
		Me.btnSubDelete.Text = "Delete Article"
		Me.btnSubDelete.UseVisualStyle = true
		Me.btnSubDelete.UseVisualStyleBackColor = true
		'
		'rtfSubArticle
		'
		Me.rtfSubArticle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.rtfSubArticle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.rtfSubArticle.Location = New System.Drawing.Point(9, 216)
		Me.rtfSubArticle.Name = "rtfSubArticle"
		Me.rtfSubArticle.ReadOnly = true
		Me.rtfSubArticle.Size = New System.Drawing.Size(794, 211)
		Me.rtfSubArticle.TabIndex = 1
		Me.rtfSubArticle.Text = ""
		'
		'lvwSubmissions
		'
		Me.lvwSubmissions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.lvwSubmissions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSubCategory, Me.colSubTitle, Me.colSubmitted, Me.colSubStatus})
		Me.lvwSubmissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lvwSubmissions.FullRowSelect = true
		Me.lvwSubmissions.GridLines = true
		Me.lvwSubmissions.HideSelection = false
		Me.lvwSubmissions.Location = New System.Drawing.Point(9, 7)
		Me.lvwSubmissions.MultiSelect = false
		Me.lvwSubmissions.Name = "lvwSubmissions"
		Me.lvwSubmissions.Size = New System.Drawing.Size(794, 167)
		Me.lvwSubmissions.TabIndex = 0
		Me.lvwSubmissions.UseCompatibleStateImageBehavior = false
		Me.lvwSubmissions.View = System.Windows.Forms.View.Details
		'
		'colSubCategory
		'
		Me.colSubCategory.Text = "Category"
		Me.colSubCategory.Width = 150
		'
		'colSubTitle
		'
		Me.colSubTitle.Text = "Title"
		Me.colSubTitle.Width = 350
		'
		'colSubmitted
		'
		Me.colSubmitted.Text = "Submitted"
		Me.colSubmitted.Width = 80
		'
		'colSubStatus
		'
		Me.colSubStatus.Text = "Status"
		Me.colSubStatus.Width = 80
		'
		'tabSubmission
		'
		Me.tabSubmission.Controls.Add(Me.label11)
		Me.tabSubmission.Controls.Add(Me.txtAuthor)
		Me.tabSubmission.Controls.Add(Me.label8)
		Me.tabSubmission.Controls.Add(Me.chkNoChanges)
		Me.tabSubmission.Controls.Add(Me.linkGuidelines)
		Me.tabSubmission.Controls.Add(Me.btnNewLoad)
		Me.tabSubmission.Controls.Add(Me.btnNewSubmit)
		Me.tabSubmission.Controls.Add(Me.rtfNewBody)
		Me.tabSubmission.Controls.Add(Me.label3)
		Me.tabSubmission.Controls.Add(Me.txtNewTitle)
		Me.tabSubmission.Controls.Add(Me.label2)
		Me.tabSubmission.Controls.Add(Me.cboNewCat)
		Me.tabSubmission.Controls.Add(Me.label1)
		Me.tabSubmission.Image = Nothing
		Me.tabSubmission.ImageSize = New System.Drawing.Size(16, 16)
		Me.tabSubmission.Location = New System.Drawing.Point(1, 22)
		Me.tabSubmission.Name = "tabSubmission"
		Me.tabSubmission.Size = New System.Drawing.Size(828, 525)
		Me.tabSubmission.TabIndex = 2
		Me.tabSubmission.Text = "New Submission"
		Me.tabSubmission.ThemesEnabled = false
		'
		'label11
		'
		Me.label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label11.Location = New System.Drawing.Point(350, 39)
		Me.label11.Name = "label11"
		Me.label11.Size = New System.Drawing.Size(184, 23)
		Me.label11.TabIndex = 14
		Me.label11.Text = "Pen Names are acceptable."
		Me.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtAuthor
		'
		Me.txtAuthor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.txtAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtAuthor.Location = New System.Drawing.Point(104, 39)
		Me.txtAuthor.Name = "txtAuthor"
		Me.txtAuthor.Size = New System.Drawing.Size(240, 22)
		Me.txtAuthor.TabIndex = 1
		'
		'label8
		'
		Me.label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label8.Location = New System.Drawing.Point(8, 39)
		Me.label8.Name = "label8"
		Me.label8.Size = New System.Drawing.Size(90, 22)
		Me.label8.TabIndex = 12
		Me.label8.Text = "Author:"
		'
		'chkNoChanges
		'
		Me.chkNoChanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.chkNoChanges.Location = New System.Drawing.Point(14, 451)
		Me.chkNoChanges.Name = "chkNoChanges"
		Me.chkNoChanges.Size = New System.Drawing.Size(669, 24)
		Me.chkNoChanges.TabIndex = 4
		Me.chkNoChanges.Text = "Only allow people to use spun versions of my article.  Don't let them modify it i"& _ 
		"n the editor."
		Me.chkNoChanges.UseVisualStyleBackColor = true
		'
		'linkGuidelines
		'
		Me.linkGuidelines.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.linkGuidelines.Location = New System.Drawing.Point(104, 97)
		Me.linkGuidelines.Name = "linkGuidelines"
		Me.linkGuidelines.Size = New System.Drawing.Size(380, 23)
		Me.linkGuidelines.TabIndex = 10
		Me.linkGuidelines.TabStop = true
		Me.linkGuidelines.Text = "Click here to read our content and quality guidelines."
		Me.linkGuidelines.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnNewLoad
		'
		Me.btnNewLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnNewLoad.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnNewLoad.Location = New System.Drawing.Point(391, 480)
		Me.btnNewLoad.Name = "btnNewLoad"
		Me.btnNewLoad.Size = New System.Drawing.Size(182, 23)
		Me.btnNewLoad.TabIndex = 9
		Me.btnNewLoad.Text = "Load Article From Editor"
		Me.btnNewLoad.UseVisualStyle = true
		Me.btnNewLoad.UseVisualStyleBackColor = true
		'
		'btnNewSubmit
		'
		Me.btnNewSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnNewSubmit.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnNewSubmit.Location = New System.Drawing.Point(579, 481)
		Me.btnNewSubmit.Name = "btnNewSubmit"
		Me.btnNewSubmit.Size = New System.Drawing.Size(185, 23)
		Me.btnNewSubmit.TabIndex = 5
		Me.btnNewSubmit.Text = "Submit For Review"
		Me.btnNewSubmit.UseVisualStyle = true
		Me.btnNewSubmit.UseVisualStyleBackColor = true
		'
		'rtfNewBody
		'
		Me.rtfNewBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.rtfNewBody.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.rtfNewBody.Location = New System.Drawing.Point(14, 132)
		Me.rtfNewBody.Name = "rtfNewBody"
		Me.rtfNewBody.Size = New System.Drawing.Size(750, 313)
		Me.rtfNewBody.TabIndex = 3
		Me.rtfNewBody.Text = ""
		'
		'label3
		'
		Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label3.Location = New System.Drawing.Point(8, 97)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(90, 22)
		Me.label3.TabIndex = 6
		Me.label3.Text = "Body:"
		'
		'txtNewTitle
		'
		Me.txtNewTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.txtNewTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtNewTitle.Location = New System.Drawing.Point(105, 65)
		Me.txtNewTitle.Name = "txtNewTitle"
		Me.txtNewTitle.Size = New System.Drawing.Size(659, 22)
		Me.txtNewTitle.TabIndex = 2
		'
		'label2
		'
		Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label2.Location = New System.Drawing.Point(8, 65)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(90, 22)
		Me.label2.TabIndex = 4
		Me.label2.Text = "Title:"
		'
		'cboNewCat
		'
		Me.cboNewCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboNewCat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.cboNewCat.FormattingEnabled = true
		Me.cboNewCat.Location = New System.Drawing.Point(105, 9)
		Me.cboNewCat.MaxDropDownItems = 20
		Me.cboNewCat.Name = "cboNewCat"
		Me.cboNewCat.Size = New System.Drawing.Size(379, 24)
		Me.cboNewCat.TabIndex = 0
		'
		'label1
		'
		Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label1.Location = New System.Drawing.Point(8, 9)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(90, 22)
		Me.label1.TabIndex = 2
		Me.label1.Text = "Category:"
		'
		'tabStats
		'
		Me.tabStats.Controls.Add(Me.label12)
		Me.tabStats.Controls.Add(Me.btnRefresh)
		Me.tabStats.Controls.Add(Me.lvwStats)
		Me.tabStats.Image = Nothing
		Me.tabStats.ImageSize = New System.Drawing.Size(16, 16)
		Me.tabStats.Location = New System.Drawing.Point(1, 22)
		Me.tabStats.Name = "tabStats"
		Me.tabStats.Size = New System.Drawing.Size(828, 525)
		Me.tabStats.TabIndex = 3
		Me.tabStats.Text = "My Article Stats"
		Me.tabStats.ThemesEnabled = false
		'
		'label12
		'
		Me.label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label12.Location = New System.Drawing.Point(11, 453)
		Me.label12.Name = "label12"
		Me.label12.Size = New System.Drawing.Size(472, 72)
		Me.label12.TabIndex = 3
		Me.label12.Text = resources.GetString("label12.Text")
		'
		'btnRefresh
		'
		Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.btnRefresh.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.ThemesOffice2007
		Me.btnRefresh.Location = New System.Drawing.Point(750, 453)
		Me.btnRefresh.Name = "btnRefresh"
		Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
		Me.btnRefresh.TabIndex = 2
		Me.btnRefresh.Text = "Refresh"
		Me.btnRefresh.UseVisualStyle = true
		Me.btnRefresh.UseVisualStyleBackColor = true
		'
		'lvwStats
		'
		Me.lvwStats.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.lvwStats.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3, Me.columnHeader4, Me.columnHeader5, Me.columnHeader6})
		Me.lvwStats.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lvwStats.FullRowSelect = true
		Me.lvwStats.GridLines = true
		Me.lvwStats.HideSelection = false
		Me.lvwStats.Location = New System.Drawing.Point(3, 3)
		Me.lvwStats.MultiSelect = false
		Me.lvwStats.Name = "lvwStats"
		Me.lvwStats.Size = New System.Drawing.Size(822, 447)
		Me.lvwStats.TabIndex = 1
		Me.lvwStats.UseCompatibleStateImageBehavior = false
		Me.lvwStats.View = System.Windows.Forms.View.Details
		'
		'columnHeader1
		'
		Me.columnHeader1.Text = "Category"
		Me.columnHeader1.Width = 150
		'
		'columnHeader2
		'
		Me.columnHeader2.Text = "Title"
		Me.columnHeader2.Width = 285
		'
		'columnHeader3
		'
		Me.columnHeader3.Text = "Views"
		Me.columnHeader3.Width = 71
		'
		'columnHeader4
		'
		Me.columnHeader4.Text = "Copies"
		Me.columnHeader4.Width = 80
		'
		'columnHeader5
		'
		Me.columnHeader5.Text = "Edits"
		'
		'columnHeader6
		'
		Me.columnHeader6.Text = "Blogs"
		'
		'status
		'
		Me.status.Name = "status"
		Me.status.Size = New System.Drawing.Size(42, 15)
		Me.status.Text = "Ready."
		'
		'statusStrip
		'
		Me.statusStrip.Dock = Syncfusion.Windows.Forms.Tools.DockStyleEx.Bottom
		Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
		Me.statusStrip.Location = New System.Drawing.Point(0, 551)
		Me.statusStrip.Name = "statusStrip"
		Me.statusStrip.Size = New System.Drawing.Size(831, 22)
		Me.statusStrip.TabIndex = 1
		'
		'ArticleDirectory
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(831, 573)
		Me.Controls.Add(Me.statusStrip)
		Me.Controls.Add(Me.tab)
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.Name = "ArticleDirectory"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Article Directory"
		Me.split.Panel1.ResumeLayout(false)
		Me.split.Panel2.ResumeLayout(false)
		Me.split.ResumeLayout(false)
		Me.splitContainer1.Panel1.ResumeLayout(false)
		Me.splitContainer1.Panel2.ResumeLayout(false)
		Me.splitContainer1.ResumeLayout(false)
		Me.panWeb.ResumeLayout(false)
		CType(Me.tab,System.ComponentModel.ISupportInitialize).EndInit
		Me.tab.ResumeLayout(false)
		Me.tabArticles.ResumeLayout(false)
		Me.tabSubmissions.ResumeLayout(false)
		Me.tabSubmissions.PerformLayout
		Me.tabSubmission.ResumeLayout(false)
		Me.tabSubmission.PerformLayout
		Me.tabStats.ResumeLayout(false)
		Me.statusStrip.ResumeLayout(false)
		Me.ResumeLayout(false)
		Me.PerformLayout
	End Sub
	Private WithEvents label12 As System.Windows.Forms.Label
	Private WithEvents btnRefresh As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents columnHeader6 As System.Windows.Forms.ColumnHeader
	Private WithEvents columnHeader5 As System.Windows.Forms.ColumnHeader
	Private WithEvents lvwStats As System.Windows.Forms.ListView
	Private WithEvents columnHeader4 As System.Windows.Forms.ColumnHeader
	Private WithEvents columnHeader3 As System.Windows.Forms.ColumnHeader
	Private WithEvents columnHeader2 As System.Windows.Forms.ColumnHeader
	Private WithEvents columnHeader1 As System.Windows.Forms.ColumnHeader
	Private WithEvents tabStats As Syncfusion.Windows.Forms.Tools.TabPageAdv
	Private WithEvents label11 As System.Windows.Forms.Label
	Private WithEvents label8 As System.Windows.Forms.Label
	Private WithEvents txtAuthor As System.Windows.Forms.TextBox
	Private WithEvents btnPostToBlog As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents label10 As System.Windows.Forms.Label
	Private WithEvents lblEditing As System.Windows.Forms.Label
	Private WithEvents chkNoChanges As System.Windows.Forms.CheckBox
	Private WithEvents btnNewSpin As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents btnReload As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents btnKeywordSearch As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents lblWordCount As System.Windows.Forms.Label
	Private WithEvents label9 As System.Windows.Forms.Label
	Private WithEvents lblUnique As System.Windows.Forms.Label
	Private WithEvents label7 As System.Windows.Forms.Label
	Private WithEvents label6 As System.Windows.Forms.Label
	Private WithEvents txtSubTitle As System.Windows.Forms.TextBox
	Private WithEvents label5 As System.Windows.Forms.Label
	Private WithEvents label4 As System.Windows.Forms.Label
	Private WithEvents txtSubReason As System.Windows.Forms.RichTextBox
	Private WithEvents linkGuidelines As System.Windows.Forms.LinkLabel
	Private WithEvents btnNewLoad As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents btnNewSubmit As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents rtfNewBody As System.Windows.Forms.RichTextBox
	Private WithEvents label3 As System.Windows.Forms.Label
	Private WithEvents txtNewTitle As System.Windows.Forms.TextBox
	Private WithEvents label2 As System.Windows.Forms.Label
	Private WithEvents cboNewCat As System.Windows.Forms.ComboBox
	Private WithEvents label1 As System.Windows.Forms.Label
	Private WithEvents tabSubmission As Syncfusion.Windows.Forms.Tools.TabPageAdv
	Private WithEvents btnSubDelete As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents rtfSubArticle As System.Windows.Forms.RichTextBox
	Private WithEvents colSubStatus As System.Windows.Forms.ColumnHeader
	Private WithEvents colSubmitted As System.Windows.Forms.ColumnHeader
	Private WithEvents colSubTitle As System.Windows.Forms.ColumnHeader
	Private WithEvents colSubCategory As System.Windows.Forms.ColumnHeader
	Private WithEvents lvwSubmissions As System.Windows.Forms.ListView
	Private WithEvents panWeb As System.Windows.Forms.Panel
	Private WithEvents tabSubmissions As Syncfusion.Windows.Forms.Tools.TabPageAdv
	Private WithEvents tabArticles As Syncfusion.Windows.Forms.Tools.TabPageAdv
	Private WithEvents tab As Syncfusion.Windows.Forms.Tools.TabControlAdv
	Private WithEvents btnModifyInEditor As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents btnCopyToClipboard As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents web As System.Windows.Forms.WebBrowser
	Private WithEvents colAdded As System.Windows.Forms.ColumnHeader
	Private WithEvents colTitle As System.Windows.Forms.ColumnHeader
	Private WithEvents colAuthor As System.Windows.Forms.ColumnHeader
	Private WithEvents lvwArticles As System.Windows.Forms.ListView
	Private WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
	Private WithEvents tvCats As System.Windows.Forms.TreeView
	Private WithEvents split As System.Windows.Forms.SplitContainer
	Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents statusStrip As Syncfusion.Windows.Forms.Tools.StatusStripEx
End Class
