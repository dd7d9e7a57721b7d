Partial Class MainForm
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim CaptionButtonsCollection1 As Syncfusion.Windows.Forms.Tools.CaptionButtonsCollection = New Syncfusion.Windows.Forms.Tools.CaptionButtonsCollection()
        Dim CaptionButtonsCollection2 As Syncfusion.Windows.Forms.Tools.CaptionButtonsCollection = New Syncfusion.Windows.Forms.Tools.CaptionButtonsCollection()
        Me.MainFormDockingManager = New Syncfusion.Windows.Forms.Tools.DockingManager(Me.components)
        Me.tvwProject = New Syncfusion.Windows.Forms.Tools.TreeViewAdv()
        Me.mnuProject = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuProjectRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProjectAddArticle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjectNewFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjectImportFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjectImportFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjectRemoveArticle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProjectAutoRewrite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjectAutoSelectSynonyms = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjectReplaceMyFavorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProjectReplaceEveryonesFavorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.imageProject = New System.Windows.Forms.ImageList(Me.components)
        Me.panFindReplace = New System.Windows.Forms.Panel()
        Me.ctrlFindReplace = New RenriMex.FindReplace()
        Me.ribbonControl = New Syncfusion.Windows.Forms.Tools.RibbonControlAdv()
        Me.toolTabSpinTools = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.toolStripIdentifySynonyms = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolIdentifySynonyms = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolIdentifySynonymsOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolProjectIdentifySynonyms = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripAutoTools = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolAutoRewrite = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolAutoRewriteOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolProjectAutoRewrite = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolAutoSelectSynonyms = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolAutoSelectSynonymsOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolProjectAutoSelectSynonyms = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripFavorites = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolReplaceMyFavorites = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolReplaceMyFavoritesOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolProjectReplaceFavorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolManageMyFavorites = New System.Windows.Forms.ToolStripButton()
        Me.toolReplaceEveryonesFavorites = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolReplaceEveryonesFavoritesOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolProjectReplaceEveryonesFavorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripAdvanced = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolRemoveOriginalWord = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolRemoveOriginalWordOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolProjectRemoveOriginalWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolSpinTogether = New System.Windows.Forms.ToolStripButton()
        Me.toolStripUndo = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolUndo = New System.Windows.Forms.ToolStripButton()
        Me.toolRedo = New System.Windows.Forms.ToolStripButton()
        Me.toolStripClipboard = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolClipboardPaste = New System.Windows.Forms.ToolStripButton()
        Me.toolPanelCopyCut = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.toolClipboardCopy = New System.Windows.Forms.ToolStripButton()
        Me.toolClipboardCut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPanelItem2 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.toolFind = New System.Windows.Forms.ToolStripButton()
        Me.toolReplace = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSpellCheck = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolCheckSpelling = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolStripSpellCheckOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolProjectSpellCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolTabSuperSpinner = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.ToolStripEx1 = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolLaunchSuperSpinner = New System.Windows.Forms.ToolStripButton()
        Me.toolTabProject = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.toolStripProject = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolProjectCreate = New System.Windows.Forms.ToolStripButton()
        Me.toolProjectAddFiles = New System.Windows.Forms.ToolStripButton()
        Me.toolProjectAddFolder = New System.Windows.Forms.ToolStripButton()
        Me.toolProjectNewFolder = New System.Windows.Forms.ToolStripButton()
        Me.toolTabPublish = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.toolStripGenerate = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolGenerateArticles = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolBulkSpin = New System.Windows.Forms.ToolStripButton()
        Me.toolGenerateAndCompare = New System.Windows.Forms.ToolStripButton()
        Me.toolStripPublish = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolPostToBlog = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolArticleDirectory = New System.Windows.Forms.ToolStripButton()
        Me.toolContentGenerator = New System.Windows.Forms.ToolStripButton()
        Me.toolStripExport = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolExportSpin = New System.Windows.Forms.ToolStripButton()
        Me.toolStripCompare = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolCompareArticles = New System.Windows.Forms.ToolStripButton()
        Me.toolTabSettings = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.toolStripProtectedTerms = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolProtectedTerms = New System.Windows.Forms.ToolStripButton()
        Me.cboProtectedCategory = New System.Windows.Forms.ToolStripComboBox()
        Me.toolStripSpinColors = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.ToolStripPanelItem7 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.txtColor1 = New System.Windows.Forms.ToolStripTextBox()
        Me.txtColor2 = New System.Windows.Forms.ToolStripTextBox()
        Me.txtColor3 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripPanelItem6 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.txtColor4 = New System.Windows.Forms.ToolStripTextBox()
        Me.txtColorWordReplace = New System.Windows.Forms.ToolStripTextBox()
        Me.toolStripArticleFont = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.ToolStripPanelItem4 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripPanelItem5 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.cboArticleFont = New Syncfusion.Windows.Forms.Tools.ToolStripComboBoxEx()
        Me.cboArticleFontSize = New Syncfusion.Windows.Forms.Tools.ToolStripComboBoxEx()
        Me.toolStripCopyscape = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.ToolStripPanelItem3 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.toolStripPanelCopyscape2 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.txtCopyscapeUsername = New System.Windows.Forms.ToolStripTextBox()
        Me.txtCopyscapeAPIKey = New System.Windows.Forms.ToolStripTextBox()
        Me.toolStripLabelCopyscapeSignup = New System.Windows.Forms.ToolStripLabel()
        Me.toolStripPerformance = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.ToolStripPanelItem1 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.chkDontIdentifySynonyms = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.chkSpinGroups = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.toolTabThesaurus = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.ToolStripEx2 = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolSelectThesaurus = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPanelItem8 = New Syncfusion.Windows.Forms.Tools.ToolStripPanelItem()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.lblCurrentThesaurus = New System.Windows.Forms.ToolStripLabel()
        Me.toolTabHelp = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.toolStripHelp = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.toolWebReference = New System.Windows.Forms.ToolStripButton()
        Me.toolVideoTutorials = New System.Windows.Forms.ToolStripButton()
        Me.toolSupportForum = New System.Windows.Forms.ToolStripButton()
        Me.toolChangeLog = New System.Windows.Forms.ToolStripButton()
        Me.toolHelpDesk = New System.Windows.Forms.ToolStripButton()
        Me.toolOpen = New System.Windows.Forms.ToolStripButton()
        Me.toolNew = New System.Windows.Forms.ToolStripSplitButton()
        Me.toolNewArticle = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolNewProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolAddArticle = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolRecentFile1 = New System.Windows.Forms.ToolStripButton()
        Me.toolRecentFile2 = New System.Windows.Forms.ToolStripButton()
        Me.toolRecentFile3 = New System.Windows.Forms.ToolStripButton()
        Me.toolRecentFile4 = New System.Windows.Forms.ToolStripButton()
        Me.toolRecentFile5 = New System.Windows.Forms.ToolStripButton()
        Me.toolRecentFile6 = New System.Windows.Forms.ToolStripButton()
        Me.toolSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.statusStrip = New Syncfusion.Windows.Forms.Tools.StatusStripEx()
        Me.progress = New System.Windows.Forms.ToolStripProgressBar()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusWordCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusUniqueness = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripTabItem2 = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.panDockingControls = New Syncfusion.Windows.Forms.Tools.DockingClientPanel()
        Me.splitArticlesSpinTools = New System.Windows.Forms.SplitContainer()
        Me.splitArticlesCurrentSentence = New System.Windows.Forms.SplitContainer()
        Me.tabArticles = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.rtfCurrentSentence = New Keyoti.RapidSpell.AYTRichTextBox()
        Me.btnRight = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnLeft = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.tabSpinTools = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.tabSpinToolsWordPhrase = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.cboFontList = New Syncfusion.Windows.Forms.Tools.FontComboBox()
        Me.btnSaveFavorite = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnReplaceAll = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.chkSpinSkip = New System.Windows.Forms.CheckBox()
        Me.chkWordReplace = New System.Windows.Forms.CheckBox()
        Me.chkSynsAlpha = New System.Windows.Forms.CheckBox()
        Me.btnAddSyn = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lstSyns = New System.Windows.Forms.ListBox()
        Me.mnuSynonyms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSynonymsRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtAddSyn = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabSpinToolsSentence = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnAddSentence = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtAddSentence = New System.Windows.Forms.TextBox()
        Me.lstSentences = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabSpinToolsParagraph = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnAddParagraph = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtAddParagraph = New System.Windows.Forms.TextBox()
        Me.lstParagraphs = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tabSpinToolsEasySpin = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.spinToolsEasySpin = New RenriMex.EasySpin()
        Me.tabSpinToolsNestedSpin = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.spinToolsNestedSpin = New RenriMex.NestedSpin()
        Me.openFile = New System.Windows.Forms.OpenFileDialog()
        Me.saveFile = New System.Windows.Forms.SaveFileDialog()
        Me.rapidSpellAsYouType = New Keyoti.RapidSpell.RapidSpellAsYouType(Me.components)
        Me.rapidSpellDialogBox = New Keyoti.RapidSpell.RapidSpellDialog(Me.components)
        Me.saveZip = New System.Windows.Forms.SaveFileDialog()
        Me.colors = New System.Windows.Forms.ColorDialog()
        Me.openFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.timerAutoSave = New System.Windows.Forms.Timer(Me.components)
        Me.saveProject = New System.Windows.Forms.SaveFileDialog()
        Me.openProjectFiles = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStripTabItem1 = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        Me.ToolStripTabItem3 = New Syncfusion.Windows.Forms.Tools.ToolStripTabItem()
        CType(Me.MainFormDockingManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvwProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuProject.SuspendLayout()
        Me.panFindReplace.SuspendLayout()
        CType(Me.ribbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ribbonControl.SuspendLayout()
        Me.toolTabSpinTools.Panel.SuspendLayout()
        Me.toolStripIdentifySynonyms.SuspendLayout()
        Me.toolStripAutoTools.SuspendLayout()
        Me.toolStripFavorites.SuspendLayout()
        Me.toolStripAdvanced.SuspendLayout()
        Me.toolStripUndo.SuspendLayout()
        Me.toolStripClipboard.SuspendLayout()
        Me.toolStripSpellCheck.SuspendLayout()
        Me.toolTabSuperSpinner.Panel.SuspendLayout()
        Me.ToolStripEx1.SuspendLayout()
        Me.toolTabProject.Panel.SuspendLayout()
        Me.toolStripProject.SuspendLayout()
        Me.toolTabPublish.Panel.SuspendLayout()
        Me.toolStripGenerate.SuspendLayout()
        Me.toolStripPublish.SuspendLayout()
        Me.toolStripExport.SuspendLayout()
        Me.toolStripCompare.SuspendLayout()
        Me.toolTabSettings.Panel.SuspendLayout()
        Me.toolStripProtectedTerms.SuspendLayout()
        Me.toolStripSpinColors.SuspendLayout()
        Me.toolStripArticleFont.SuspendLayout()
        Me.toolStripCopyscape.SuspendLayout()
        Me.toolStripPerformance.SuspendLayout()
        Me.toolTabThesaurus.Panel.SuspendLayout()
        Me.ToolStripEx2.SuspendLayout()
        Me.toolTabHelp.Panel.SuspendLayout()
        Me.toolStripHelp.SuspendLayout()
        Me.statusStrip.SuspendLayout()
        Me.panDockingControls.SuspendLayout()
        Me.splitArticlesSpinTools.Panel1.SuspendLayout()
        Me.splitArticlesSpinTools.Panel2.SuspendLayout()
        Me.splitArticlesSpinTools.SuspendLayout()
        Me.splitArticlesCurrentSentence.Panel1.SuspendLayout()
        Me.splitArticlesCurrentSentence.Panel2.SuspendLayout()
        Me.splitArticlesCurrentSentence.SuspendLayout()
        CType(Me.tabArticles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabSpinTools, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSpinTools.SuspendLayout()
        Me.tabSpinToolsWordPhrase.SuspendLayout()
        Me.mnuSynonyms.SuspendLayout()
        Me.tabSpinToolsSentence.SuspendLayout()
        Me.tabSpinToolsParagraph.SuspendLayout()
        Me.tabSpinToolsEasySpin.SuspendLayout()
        Me.tabSpinToolsNestedSpin.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainFormDockingManager
        '
        Me.MainFormDockingManager.ActiveCaptionFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.MainFormDockingManager.CloseEnabled = False
        Me.MainFormDockingManager.DockLayoutStream = CType(resources.GetObject("MainFormDockingManager.DockLayoutStream"), System.IO.MemoryStream)
        Me.MainFormDockingManager.HostControl = Me
        Me.MainFormDockingManager.InActiveCaptionFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.MainFormDockingManager.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.MainFormDockingManager.Office2007MdiChildForm = True
        Me.MainFormDockingManager.PersistState = True
        Me.MainFormDockingManager.ReduceFlickeringInRtl = False
        Me.MainFormDockingManager.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.MainFormDockingManager.CaptionButtons.Add(New Syncfusion.Windows.Forms.Tools.CaptionButton(Syncfusion.Windows.Forms.Tools.CaptionButtonType.Close, "CloseButton"))
        Me.MainFormDockingManager.CaptionButtons.Add(New Syncfusion.Windows.Forms.Tools.CaptionButton(Syncfusion.Windows.Forms.Tools.CaptionButtonType.Pin, "PinButton"))
        Me.MainFormDockingManager.CaptionButtons.Add(New Syncfusion.Windows.Forms.Tools.CaptionButton(Syncfusion.Windows.Forms.Tools.CaptionButtonType.Menu, "MenuButton"))
        Me.MainFormDockingManager.CaptionButtons.Add(New Syncfusion.Windows.Forms.Tools.CaptionButton(Syncfusion.Windows.Forms.Tools.CaptionButtonType.Maximize, "MaximizeButton"))
        Me.MainFormDockingManager.CaptionButtons.Add(New Syncfusion.Windows.Forms.Tools.CaptionButton(Syncfusion.Windows.Forms.Tools.CaptionButtonType.Restore, "RestoreButton"))
        Me.MainFormDockingManager.SetDockLabel(Me.tvwProject, "Project")
        Me.MainFormDockingManager.SetEnableDocking(Me.tvwProject, True)
        Me.MainFormDockingManager.SetAutoHideOnLoad(Me.tvwProject, True)
        CaptionButtonsCollection2.MergeWith(Me.MainFormDockingManager.CaptionButtons, False)
        Me.MainFormDockingManager.SetCustomCaptionButtons(Me.tvwProject, CaptionButtonsCollection2)
        Me.MainFormDockingManager.SetDockLabel(Me.panFindReplace, "Find/Replace")
        Me.MainFormDockingManager.SetEnableDocking(Me.panFindReplace, True)
        Me.MainFormDockingManager.SetAutoHideOnLoad(Me.panFindReplace, True)
        CaptionButtonsCollection1.MergeWith(Me.MainFormDockingManager.CaptionButtons, False)
        Me.MainFormDockingManager.SetCustomCaptionButtons(Me.panFindReplace, CaptionButtonsCollection1)
        '
        'tvwProject
        '
        Me.tvwProject.CanSelectDisabledNode = False
        Me.tvwProject.ContextMenuStrip = Me.mnuProject
        Me.tvwProject.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Office2007
        Me.tvwProject.HelpTextControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwProject.HelpTextControl.Location = New System.Drawing.Point(0, 0)
        Me.tvwProject.HelpTextControl.Name = "helpText"
        Me.tvwProject.HelpTextControl.Size = New System.Drawing.Size(49, 15)
        Me.tvwProject.HelpTextControl.TabIndex = 0
        Me.tvwProject.HelpTextControl.Text = "help text"
        Me.tvwProject.HideSelection = False
        Me.tvwProject.LabelEdit = True
        Me.tvwProject.LeftImageList = Me.imageProject
        Me.tvwProject.Location = New System.Drawing.Point(3, 23)
        Me.tvwProject.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.tvwProject.Name = "tvwProject"
        Me.tvwProject.Office2007ScrollBars = True
        Me.tvwProject.ShowFocusRect = True
        Me.tvwProject.Size = New System.Drawing.Size(206, 367)
        Me.tvwProject.Style = Syncfusion.Windows.Forms.Tools.TreeStyle.Default
        Me.tvwProject.TabIndex = 3
        Me.tvwProject.Text = "Project"
        Me.tvwProject.ToolTipControl.BackColor = System.Drawing.SystemColors.Info
        Me.tvwProject.ToolTipControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwProject.ToolTipControl.Location = New System.Drawing.Point(0, 0)
        Me.tvwProject.ToolTipControl.Name = "toolTip"
        Me.tvwProject.ToolTipControl.Size = New System.Drawing.Size(41, 15)
        Me.tvwProject.ToolTipControl.TabIndex = 1
        Me.tvwProject.ToolTipControl.Text = "toolTip"
        '
        'mnuProject
        '
        Me.mnuProject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProjectRename, Me.ToolStripMenuItem2, Me.mnuProjectAddArticle, Me.mnuProjectNewFolder, Me.mnuProjectImportFiles, Me.mnuProjectImportFolder, Me.mnuProjectRemoveArticle, Me.ToolStripMenuItem1, Me.mnuProjectAutoRewrite, Me.mnuProjectAutoSelectSynonyms, Me.mnuProjectReplaceMyFavorites, Me.mnuProjectReplaceEveryonesFavorites})
        Me.mnuProject.Name = "mnuProject"
        Me.mnuProject.Size = New System.Drawing.Size(226, 236)
        '
        'mnuProjectRename
        '
        Me.mnuProjectRename.Name = "mnuProjectRename"
        Me.mnuProjectRename.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectRename.Text = "Rename"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(222, 6)
        '
        'mnuProjectAddArticle
        '
        Me.mnuProjectAddArticle.Image = CType(resources.GetObject("mnuProjectAddArticle.Image"), System.Drawing.Image)
        Me.mnuProjectAddArticle.Name = "mnuProjectAddArticle"
        Me.mnuProjectAddArticle.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectAddArticle.Text = "Add New Article"
        '
        'mnuProjectNewFolder
        '
        Me.mnuProjectNewFolder.Image = CType(resources.GetObject("mnuProjectNewFolder.Image"), System.Drawing.Image)
        Me.mnuProjectNewFolder.Name = "mnuProjectNewFolder"
        Me.mnuProjectNewFolder.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectNewFolder.Text = "Add New Folder"
        '
        'mnuProjectImportFiles
        '
        Me.mnuProjectImportFiles.Image = CType(resources.GetObject("mnuProjectImportFiles.Image"), System.Drawing.Image)
        Me.mnuProjectImportFiles.Name = "mnuProjectImportFiles"
        Me.mnuProjectImportFiles.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectImportFiles.Text = "Import Files"
        '
        'mnuProjectImportFolder
        '
        Me.mnuProjectImportFolder.Image = CType(resources.GetObject("mnuProjectImportFolder.Image"), System.Drawing.Image)
        Me.mnuProjectImportFolder.Name = "mnuProjectImportFolder"
        Me.mnuProjectImportFolder.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectImportFolder.Text = "Import Folder"
        '
        'mnuProjectRemoveArticle
        '
        Me.mnuProjectRemoveArticle.Image = CType(resources.GetObject("mnuProjectRemoveArticle.Image"), System.Drawing.Image)
        Me.mnuProjectRemoveArticle.Name = "mnuProjectRemoveArticle"
        Me.mnuProjectRemoveArticle.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectRemoveArticle.Text = "Remove Article From Project"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(222, 6)
        '
        'mnuProjectAutoRewrite
        '
        Me.mnuProjectAutoRewrite.Image = CType(resources.GetObject("mnuProjectAutoRewrite.Image"), System.Drawing.Image)
        Me.mnuProjectAutoRewrite.Name = "mnuProjectAutoRewrite"
        Me.mnuProjectAutoRewrite.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectAutoRewrite.Text = "Auto Rewrite"
        '
        'mnuProjectAutoSelectSynonyms
        '
        Me.mnuProjectAutoSelectSynonyms.Image = CType(resources.GetObject("mnuProjectAutoSelectSynonyms.Image"), System.Drawing.Image)
        Me.mnuProjectAutoSelectSynonyms.Name = "mnuProjectAutoSelectSynonyms"
        Me.mnuProjectAutoSelectSynonyms.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectAutoSelectSynonyms.Text = "Auto-Select Synonyms"
        '
        'mnuProjectReplaceMyFavorites
        '
        Me.mnuProjectReplaceMyFavorites.Image = CType(resources.GetObject("mnuProjectReplaceMyFavorites.Image"), System.Drawing.Image)
        Me.mnuProjectReplaceMyFavorites.Name = "mnuProjectReplaceMyFavorites"
        Me.mnuProjectReplaceMyFavorites.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectReplaceMyFavorites.Text = "Replace My Favorites"
        '
        'mnuProjectReplaceEveryonesFavorites
        '
        Me.mnuProjectReplaceEveryonesFavorites.Image = CType(resources.GetObject("mnuProjectReplaceEveryonesFavorites.Image"), System.Drawing.Image)
        Me.mnuProjectReplaceEveryonesFavorites.Name = "mnuProjectReplaceEveryonesFavorites"
        Me.mnuProjectReplaceEveryonesFavorites.Size = New System.Drawing.Size(225, 22)
        Me.mnuProjectReplaceEveryonesFavorites.Text = "Replace Everyone's Favorites"
        '
        'imageProject
        '
        Me.imageProject.ImageStream = CType(resources.GetObject("imageProject.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageProject.TransparentColor = System.Drawing.Color.Transparent
        Me.imageProject.Images.SetKeyName(0, "folder.png")
        Me.imageProject.Images.SetKeyName(1, "document.png")
        '
        'panFindReplace
        '
        Me.panFindReplace.Controls.Add(Me.ctrlFindReplace)
        Me.panFindReplace.Location = New System.Drawing.Point(3, 23)
        Me.panFindReplace.Name = "panFindReplace"
        Me.panFindReplace.Size = New System.Drawing.Size(200, 367)
        Me.panFindReplace.TabIndex = 12
        '
        'ctrlFindReplace
        '
        Me.ctrlFindReplace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlFindReplace.Location = New System.Drawing.Point(0, 0)
        Me.ctrlFindReplace.Name = "ctrlFindReplace"
        Me.ctrlFindReplace.Size = New System.Drawing.Size(200, 367)
        Me.ctrlFindReplace.TabIndex = 0
        '
        'ribbonControl
        '
        Me.ribbonControl.CanReduceCaptionLength = False
        Me.ribbonControl.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ribbonControl.Header.AddMainItem(Me.toolTabSpinTools)
        Me.ribbonControl.Header.AddMainItem(Me.toolTabSuperSpinner)
        Me.ribbonControl.Header.AddMainItem(Me.toolTabProject)
        Me.ribbonControl.Header.AddMainItem(Me.toolTabPublish)
        Me.ribbonControl.Header.AddMainItem(Me.toolTabSettings)
        Me.ribbonControl.Header.AddMainItem(Me.toolTabThesaurus)
        Me.ribbonControl.Header.AddMainItem(Me.toolTabHelp)
        Me.ribbonControl.Header.AddQuickItem(New Syncfusion.Windows.Forms.Tools.QuickButtonReflectable(Me.toolOpen))
        Me.ribbonControl.Header.AddQuickItem(New Syncfusion.Windows.Forms.Tools.QuickSplitButtonReflectable(Me.toolNew))
        Me.ribbonControl.Header.AddQuickItem(New Syncfusion.Windows.Forms.Tools.QuickButtonReflectable(Me.toolSave))
        Me.ribbonControl.HideMenuButtonToolTip = False
        Me.ribbonControl.Location = New System.Drawing.Point(1, 0)
        Me.ribbonControl.MaximizeToolTip = "Maximize Ribbon"
        Me.ribbonControl.MenuButtonImage = CType(resources.GetObject("ribbonControl.MenuButtonImage"), System.Drawing.Image)
        Me.ribbonControl.MenuButtonText = ""
        Me.ribbonControl.MenuColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ribbonControl.MinimizeToolTip = "Minimize Ribbon"
        Me.ribbonControl.Name = "ribbonControl"
        Me.ribbonControl.OfficeColorScheme = Syncfusion.Windows.Forms.Tools.ToolStripEx.ColorScheme.Managed
        Me.ribbonControl.OfficeMenu.AuxPanel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripSeparator1, Me.toolRecentFile1, Me.toolRecentFile2, Me.toolRecentFile3, Me.toolRecentFile4, Me.toolRecentFile5, Me.toolRecentFile6})
        Me.ribbonControl.OfficeMenu.MainPanel.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ribbonControl.OfficeMenu.MainPanel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolOpen, Me.toolNew, Me.toolSave, Me.toolSaveAs})
        Me.ribbonControl.OfficeMenu.Name = "OfficeMenu"
        Me.ribbonControl.OfficeMenu.Size = New System.Drawing.Size(211, 201)
        Me.ribbonControl.RibbonHeaderImage = Syncfusion.Windows.Forms.Tools.RibbonHeaderImage.None
        Me.ribbonControl.SelectedTab = Me.toolTabSpinTools
        Me.ribbonControl.Size = New System.Drawing.Size(991, 156)
        Me.ribbonControl.SystemText.QuickAccessDialogDropDownName = "Start menu"
        Me.ribbonControl.TabIndex = 0
        Me.ribbonControl.TitleColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        '
        'toolTabSpinTools
        '
        Me.toolTabSpinTools.Name = "toolTabSpinTools"
        '
        'toolTabSpinTools.Panel
        '
        Me.toolTabSpinTools.Panel.Controls.Add(Me.toolStripIdentifySynonyms)
        Me.toolTabSpinTools.Panel.Controls.Add(Me.toolStripAutoTools)
        Me.toolTabSpinTools.Panel.Controls.Add(Me.toolStripFavorites)
        Me.toolTabSpinTools.Panel.Controls.Add(Me.toolStripAdvanced)
        Me.toolTabSpinTools.Panel.Controls.Add(Me.toolStripUndo)
        Me.toolTabSpinTools.Panel.Controls.Add(Me.toolStripClipboard)
        Me.toolTabSpinTools.Panel.Controls.Add(Me.toolStripSpellCheck)
        Me.toolTabSpinTools.Panel.Name = "RibbonPanel1"
        Me.toolTabSpinTools.Panel.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolTabSpinTools.Panel.ScrollPosition = 0
        Me.toolTabSpinTools.Panel.TabIndex = 2
        Me.toolTabSpinTools.Panel.Text = "Spin Tools"
        Me.toolTabSpinTools.Position = 0
        Me.toolTabSpinTools.Size = New System.Drawing.Size(63, 19)
        Me.toolTabSpinTools.Text = "Spin Tools"
        '
        'toolStripIdentifySynonyms
        '
        Me.toolStripIdentifySynonyms.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripIdentifySynonyms.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripIdentifySynonyms.Image = Nothing
        Me.toolStripIdentifySynonyms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolIdentifySynonyms})
        Me.toolStripIdentifySynonyms.Location = New System.Drawing.Point(0, 0)
        Me.toolStripIdentifySynonyms.Name = "toolStripIdentifySynonyms"
        Me.toolStripIdentifySynonyms.Size = New System.Drawing.Size(85, 95)
        Me.toolStripIdentifySynonyms.TabIndex = 39
        Me.toolStripIdentifySynonyms.Text = "ID Syns"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripIdentifySynonyms, False)
        '
        'toolIdentifySynonyms
        '
        Me.toolIdentifySynonyms.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolIdentifySynonymsOpen, Me.toolProjectIdentifySynonyms})
        Me.toolIdentifySynonyms.Image = CType(resources.GetObject("toolIdentifySynonyms.Image"), System.Drawing.Image)
        Me.toolIdentifySynonyms.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolIdentifySynonyms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolIdentifySynonyms.Name = "toolIdentifySynonyms"
        Me.toolIdentifySynonyms.Size = New System.Drawing.Size(78, 74)
        Me.toolIdentifySynonyms.Text = "Identify" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Synonyms"
        Me.toolIdentifySynonyms.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolIdentifySynonymsOpen
        '
        Me.toolIdentifySynonymsOpen.Image = CType(resources.GetObject("toolIdentifySynonymsOpen.Image"), System.Drawing.Image)
        Me.toolIdentifySynonymsOpen.Name = "toolIdentifySynonymsOpen"
        Me.toolIdentifySynonymsOpen.Size = New System.Drawing.Size(194, 22)
        Me.toolIdentifySynonymsOpen.Text = "All Open Articles"
        '
        'toolProjectIdentifySynonyms
        '
        Me.toolProjectIdentifySynonyms.Image = CType(resources.GetObject("toolProjectIdentifySynonyms.Image"), System.Drawing.Image)
        Me.toolProjectIdentifySynonyms.Name = "toolProjectIdentifySynonyms"
        Me.toolProjectIdentifySynonyms.Size = New System.Drawing.Size(194, 22)
        Me.toolProjectIdentifySynonyms.Text = "Selected Project Folder"
        '
        'toolStripAutoTools
        '
        Me.toolStripAutoTools.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripAutoTools.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripAutoTools.Image = Nothing
        Me.toolStripAutoTools.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolAutoRewrite, Me.toolAutoSelectSynonyms})
        Me.toolStripAutoTools.Location = New System.Drawing.Point(87, 0)
        Me.toolStripAutoTools.Name = "toolStripAutoTools"
        Me.toolStripAutoTools.Size = New System.Drawing.Size(159, 95)
        Me.toolStripAutoTools.TabIndex = 38
        Me.toolStripAutoTools.Text = "Auto-Tools"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripAutoTools, False)
        '
        'toolAutoRewrite
        '
        Me.toolAutoRewrite.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolAutoRewriteOpen, Me.toolProjectAutoRewrite})
        Me.toolAutoRewrite.Image = CType(resources.GetObject("toolAutoRewrite.Image"), System.Drawing.Image)
        Me.toolAutoRewrite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolAutoRewrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolAutoRewrite.Name = "toolAutoRewrite"
        Me.toolAutoRewrite.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolAutoRewrite.Size = New System.Drawing.Size(67, 74)
        Me.toolAutoRewrite.Text = "Auto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Rewrite"
        Me.toolAutoRewrite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolAutoRewriteOpen
        '
        Me.toolAutoRewriteOpen.Image = CType(resources.GetObject("toolAutoRewriteOpen.Image"), System.Drawing.Image)
        Me.toolAutoRewriteOpen.Name = "toolAutoRewriteOpen"
        Me.toolAutoRewriteOpen.Size = New System.Drawing.Size(194, 22)
        Me.toolAutoRewriteOpen.Text = "All Open Articles"
        '
        'toolProjectAutoRewrite
        '
        Me.toolProjectAutoRewrite.Image = CType(resources.GetObject("toolProjectAutoRewrite.Image"), System.Drawing.Image)
        Me.toolProjectAutoRewrite.Name = "toolProjectAutoRewrite"
        Me.toolProjectAutoRewrite.Size = New System.Drawing.Size(194, 22)
        Me.toolProjectAutoRewrite.Text = "Selected Project Folder"
        '
        'toolAutoSelectSynonyms
        '
        Me.toolAutoSelectSynonyms.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolAutoSelectSynonymsOpen, Me.toolProjectAutoSelectSynonyms})
        Me.toolAutoSelectSynonyms.Image = CType(resources.GetObject("toolAutoSelectSynonyms.Image"), System.Drawing.Image)
        Me.toolAutoSelectSynonyms.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolAutoSelectSynonyms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolAutoSelectSynonyms.Name = "toolAutoSelectSynonyms"
        Me.toolAutoSelectSynonyms.Size = New System.Drawing.Size(85, 74)
        Me.toolAutoSelectSynonyms.Text = "Auto-Select" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Synonyms"
        Me.toolAutoSelectSynonyms.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolAutoSelectSynonymsOpen
        '
        Me.toolAutoSelectSynonymsOpen.Image = CType(resources.GetObject("toolAutoSelectSynonymsOpen.Image"), System.Drawing.Image)
        Me.toolAutoSelectSynonymsOpen.Name = "toolAutoSelectSynonymsOpen"
        Me.toolAutoSelectSynonymsOpen.Size = New System.Drawing.Size(194, 22)
        Me.toolAutoSelectSynonymsOpen.Text = "All Open Articles"
        '
        'toolProjectAutoSelectSynonyms
        '
        Me.toolProjectAutoSelectSynonyms.Image = CType(resources.GetObject("toolProjectAutoSelectSynonyms.Image"), System.Drawing.Image)
        Me.toolProjectAutoSelectSynonyms.Name = "toolProjectAutoSelectSynonyms"
        Me.toolProjectAutoSelectSynonyms.Size = New System.Drawing.Size(194, 22)
        Me.toolProjectAutoSelectSynonyms.Text = "Selected Project Folder"
        '
        'toolStripFavorites
        '
        Me.toolStripFavorites.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripFavorites.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripFavorites.Image = Nothing
        Me.toolStripFavorites.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolReplaceMyFavorites, Me.toolManageMyFavorites, Me.toolReplaceEveryonesFavorites})
        Me.toolStripFavorites.Location = New System.Drawing.Point(248, 0)
        Me.toolStripFavorites.Name = "toolStripFavorites"
        Me.toolStripFavorites.Size = New System.Drawing.Size(221, 95)
        Me.toolStripFavorites.TabIndex = 37
        Me.toolStripFavorites.Text = "Favorites"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripFavorites, False)
        '
        'toolReplaceMyFavorites
        '
        Me.toolReplaceMyFavorites.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolReplaceMyFavoritesOpen, Me.toolProjectReplaceFavorites})
        Me.toolReplaceMyFavorites.Image = CType(resources.GetObject("toolReplaceMyFavorites.Image"), System.Drawing.Image)
        Me.toolReplaceMyFavorites.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolReplaceMyFavorites.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolReplaceMyFavorites.Name = "toolReplaceMyFavorites"
        Me.toolReplaceMyFavorites.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolReplaceMyFavorites.Size = New System.Drawing.Size(71, 74)
        Me.toolReplaceMyFavorites.Text = "Replace" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "My Favs"
        Me.toolReplaceMyFavorites.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolReplaceMyFavoritesOpen
        '
        Me.toolReplaceMyFavoritesOpen.Image = CType(resources.GetObject("toolReplaceMyFavoritesOpen.Image"), System.Drawing.Image)
        Me.toolReplaceMyFavoritesOpen.Name = "toolReplaceMyFavoritesOpen"
        Me.toolReplaceMyFavoritesOpen.Size = New System.Drawing.Size(194, 22)
        Me.toolReplaceMyFavoritesOpen.Text = "All Open Articles"
        '
        'toolProjectReplaceFavorites
        '
        Me.toolProjectReplaceFavorites.Image = CType(resources.GetObject("toolProjectReplaceFavorites.Image"), System.Drawing.Image)
        Me.toolProjectReplaceFavorites.Name = "toolProjectReplaceFavorites"
        Me.toolProjectReplaceFavorites.Size = New System.Drawing.Size(194, 22)
        Me.toolProjectReplaceFavorites.Text = "Selected Project Folder"
        '
        'toolManageMyFavorites
        '
        Me.toolManageMyFavorites.Image = CType(resources.GetObject("toolManageMyFavorites.Image"), System.Drawing.Image)
        Me.toolManageMyFavorites.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolManageMyFavorites.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolManageMyFavorites.Name = "toolManageMyFavorites"
        Me.toolManageMyFavorites.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolManageMyFavorites.Size = New System.Drawing.Size(59, 74)
        Me.toolManageMyFavorites.Text = "Manage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "My Favs"
        Me.toolManageMyFavorites.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolReplaceEveryonesFavorites
        '
        Me.toolReplaceEveryonesFavorites.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolReplaceEveryonesFavoritesOpen, Me.toolProjectReplaceEveryonesFavorites})
        Me.toolReplaceEveryonesFavorites.Image = CType(resources.GetObject("toolReplaceEveryonesFavorites.Image"), System.Drawing.Image)
        Me.toolReplaceEveryonesFavorites.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolReplaceEveryonesFavorites.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolReplaceEveryonesFavorites.Name = "toolReplaceEveryonesFavorites"
        Me.toolReplaceEveryonesFavorites.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolReplaceEveryonesFavorites.Size = New System.Drawing.Size(84, 74)
        Me.toolReplaceEveryonesFavorites.Text = "Everyone's" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Favorites"
        Me.toolReplaceEveryonesFavorites.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolReplaceEveryonesFavoritesOpen
        '
        Me.toolReplaceEveryonesFavoritesOpen.Image = CType(resources.GetObject("toolReplaceEveryonesFavoritesOpen.Image"), System.Drawing.Image)
        Me.toolReplaceEveryonesFavoritesOpen.Name = "toolReplaceEveryonesFavoritesOpen"
        Me.toolReplaceEveryonesFavoritesOpen.Size = New System.Drawing.Size(194, 22)
        Me.toolReplaceEveryonesFavoritesOpen.Text = "All Open Articles"
        '
        'toolProjectReplaceEveryonesFavorites
        '
        Me.toolProjectReplaceEveryonesFavorites.Image = CType(resources.GetObject("toolProjectReplaceEveryonesFavorites.Image"), System.Drawing.Image)
        Me.toolProjectReplaceEveryonesFavorites.Name = "toolProjectReplaceEveryonesFavorites"
        Me.toolProjectReplaceEveryonesFavorites.Size = New System.Drawing.Size(194, 22)
        Me.toolProjectReplaceEveryonesFavorites.Text = "Selected Project Folder"
        '
        'toolStripAdvanced
        '
        Me.toolStripAdvanced.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripAdvanced.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripAdvanced.Image = Nothing
        Me.toolStripAdvanced.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolRemoveOriginalWord, Me.toolSpinTogether})
        Me.toolStripAdvanced.Location = New System.Drawing.Point(471, 0)
        Me.toolStripAdvanced.Name = "toolStripAdvanced"
        Me.toolStripAdvanced.Size = New System.Drawing.Size(149, 95)
        Me.toolStripAdvanced.TabIndex = 36
        Me.toolStripAdvanced.Text = "Advanced"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripAdvanced, False)
        '
        'toolRemoveOriginalWord
        '
        Me.toolRemoveOriginalWord.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolRemoveOriginalWordOpen, Me.toolProjectRemoveOriginalWord})
        Me.toolRemoveOriginalWord.Image = CType(resources.GetObject("toolRemoveOriginalWord.Image"), System.Drawing.Image)
        Me.toolRemoveOriginalWord.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolRemoveOriginalWord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRemoveOriginalWord.Name = "toolRemoveOriginalWord"
        Me.toolRemoveOriginalWord.Size = New System.Drawing.Size(78, 74)
        Me.toolRemoveOriginalWord.Text = "Remove" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Orig Word"
        Me.toolRemoveOriginalWord.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolRemoveOriginalWordOpen
        '
        Me.toolRemoveOriginalWordOpen.Image = CType(resources.GetObject("toolRemoveOriginalWordOpen.Image"), System.Drawing.Image)
        Me.toolRemoveOriginalWordOpen.Name = "toolRemoveOriginalWordOpen"
        Me.toolRemoveOriginalWordOpen.Size = New System.Drawing.Size(194, 22)
        Me.toolRemoveOriginalWordOpen.Text = "All Open Articles"
        '
        'toolProjectRemoveOriginalWord
        '
        Me.toolProjectRemoveOriginalWord.Image = CType(resources.GetObject("toolProjectRemoveOriginalWord.Image"), System.Drawing.Image)
        Me.toolProjectRemoveOriginalWord.Name = "toolProjectRemoveOriginalWord"
        Me.toolProjectRemoveOriginalWord.Size = New System.Drawing.Size(194, 22)
        Me.toolProjectRemoveOriginalWord.Text = "Selected Project Folder"
        '
        'toolSpinTogether
        '
        Me.toolSpinTogether.Image = CType(resources.GetObject("toolSpinTogether.Image"), System.Drawing.Image)
        Me.toolSpinTogether.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolSpinTogether.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolSpinTogether.Name = "toolSpinTogether"
        Me.toolSpinTogether.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolSpinTogether.Size = New System.Drawing.Size(64, 74)
        Me.toolSpinTogether.Text = "Spin" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Together"
        Me.toolSpinTogether.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolStripUndo
        '
        Me.toolStripUndo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripUndo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripUndo.Image = Nothing
        Me.toolStripUndo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolUndo, Me.toolRedo})
        Me.toolStripUndo.Location = New System.Drawing.Point(622, 0)
        Me.toolStripUndo.Name = "toolStripUndo"
        Me.toolStripUndo.Size = New System.Drawing.Size(95, 95)
        Me.toolStripUndo.TabIndex = 34
        Me.toolStripUndo.Text = "Undo"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripUndo, False)
        '
        'toolUndo
        '
        Me.toolUndo.Image = CType(resources.GetObject("toolUndo.Image"), System.Drawing.Image)
        Me.toolUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolUndo.Name = "toolUndo"
        Me.toolUndo.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolUndo.Size = New System.Drawing.Size(45, 74)
        Me.toolUndo.Text = "Undo"
        Me.toolUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolRedo
        '
        Me.toolRedo.Image = CType(resources.GetObject("toolRedo.Image"), System.Drawing.Image)
        Me.toolRedo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRedo.Name = "toolRedo"
        Me.toolRedo.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolRedo.Size = New System.Drawing.Size(43, 74)
        Me.toolRedo.Text = "Redo"
        Me.toolRedo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolStripClipboard
        '
        Me.toolStripClipboard.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripClipboard.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripClipboard.Image = Nothing
        Me.toolStripClipboard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolClipboardPaste, Me.toolPanelCopyCut, Me.ToolStripPanelItem2})
        Me.toolStripClipboard.Location = New System.Drawing.Point(719, 0)
        Me.toolStripClipboard.Name = "toolStripClipboard"
        Me.toolStripClipboard.Size = New System.Drawing.Size(181, 95)
        Me.toolStripClipboard.TabIndex = 33
        Me.toolStripClipboard.Text = "Clipboard"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripClipboard, False)
        '
        'toolClipboardPaste
        '
        Me.toolClipboardPaste.Image = CType(resources.GetObject("toolClipboardPaste.Image"), System.Drawing.Image)
        Me.toolClipboardPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolClipboardPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolClipboardPaste.Name = "toolClipboardPaste"
        Me.toolClipboardPaste.Size = New System.Drawing.Size(39, 74)
        Me.toolClipboardPaste.Text = "Paste"
        Me.toolClipboardPaste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolPanelCopyCut
        '
        Me.toolPanelCopyCut.CausesValidation = False
        Me.toolPanelCopyCut.ForeColor = System.Drawing.Color.MidnightBlue
        Me.toolPanelCopyCut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolClipboardCopy, Me.toolClipboardCut})
        Me.toolPanelCopyCut.Name = "toolPanelCopyCut"
        Me.toolPanelCopyCut.Size = New System.Drawing.Size(59, 77)
        Me.toolPanelCopyCut.Text = "ToolStripPanelItem3"
        Me.toolPanelCopyCut.Transparent = True
        '
        'toolClipboardCopy
        '
        Me.toolClipboardCopy.Image = CType(resources.GetObject("toolClipboardCopy.Image"), System.Drawing.Image)
        Me.toolClipboardCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolClipboardCopy.Name = "toolClipboardCopy"
        Me.toolClipboardCopy.Size = New System.Drawing.Size(55, 20)
        Me.toolClipboardCopy.Text = "Copy"
        '
        'toolClipboardCut
        '
        Me.toolClipboardCut.Image = CType(resources.GetObject("toolClipboardCut.Image"), System.Drawing.Image)
        Me.toolClipboardCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolClipboardCut.Name = "toolClipboardCut"
        Me.toolClipboardCut.Size = New System.Drawing.Size(46, 20)
        Me.toolClipboardCut.Text = "Cut"
        '
        'ToolStripPanelItem2
        '
        Me.ToolStripPanelItem2.CausesValidation = False
        Me.ToolStripPanelItem2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripPanelItem2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolFind, Me.toolReplace})
        Me.ToolStripPanelItem2.Name = "ToolStripPanelItem2"
        Me.ToolStripPanelItem2.Size = New System.Drawing.Size(72, 77)
        Me.ToolStripPanelItem2.Text = "ToolStripPanelItem2"
        Me.ToolStripPanelItem2.Transparent = True
        '
        'toolFind
        '
        Me.toolFind.Image = CType(resources.GetObject("toolFind.Image"), System.Drawing.Image)
        Me.toolFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolFind.Name = "toolFind"
        Me.toolFind.Size = New System.Drawing.Size(50, 20)
        Me.toolFind.Text = "Find"
        '
        'toolReplace
        '
        Me.toolReplace.Image = CType(resources.GetObject("toolReplace.Image"), System.Drawing.Image)
        Me.toolReplace.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolReplace.Name = "toolReplace"
        Me.toolReplace.Size = New System.Drawing.Size(68, 20)
        Me.toolReplace.Text = "Replace"
        '
        'toolStripSpellCheck
        '
        Me.toolStripSpellCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripSpellCheck.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripSpellCheck.Image = Nothing
        Me.toolStripSpellCheck.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolCheckSpelling})
        Me.toolStripSpellCheck.Location = New System.Drawing.Point(902, 0)
        Me.toolStripSpellCheck.Name = "toolStripSpellCheck"
        Me.toolStripSpellCheck.Size = New System.Drawing.Size(72, 95)
        Me.toolStripSpellCheck.TabIndex = 32
        Me.toolStripSpellCheck.Text = "Spell"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripSpellCheck, False)
        '
        'toolCheckSpelling
        '
        Me.toolCheckSpelling.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripSpellCheckOpen, Me.toolProjectSpellCheck})
        Me.toolCheckSpelling.Image = CType(resources.GetObject("toolCheckSpelling.Image"), System.Drawing.Image)
        Me.toolCheckSpelling.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolCheckSpelling.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolCheckSpelling.Name = "toolCheckSpelling"
        Me.toolCheckSpelling.Size = New System.Drawing.Size(65, 74)
        Me.toolCheckSpelling.Text = "Check" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Spelling"
        Me.toolCheckSpelling.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolStripSpellCheckOpen
        '
        Me.toolStripSpellCheckOpen.Image = CType(resources.GetObject("toolStripSpellCheckOpen.Image"), System.Drawing.Image)
        Me.toolStripSpellCheckOpen.Name = "toolStripSpellCheckOpen"
        Me.toolStripSpellCheckOpen.Size = New System.Drawing.Size(194, 22)
        Me.toolStripSpellCheckOpen.Text = "All Open Articles"
        '
        'toolProjectSpellCheck
        '
        Me.toolProjectSpellCheck.Image = CType(resources.GetObject("toolProjectSpellCheck.Image"), System.Drawing.Image)
        Me.toolProjectSpellCheck.Name = "toolProjectSpellCheck"
        Me.toolProjectSpellCheck.Size = New System.Drawing.Size(194, 22)
        Me.toolProjectSpellCheck.Text = "Selected Project Folder"
        '
        'toolTabSuperSpinner
        '
        Me.toolTabSuperSpinner.Name = "toolTabSuperSpinner"
        '
        'toolTabSuperSpinner.Panel
        '
        Me.toolTabSuperSpinner.Panel.Controls.Add(Me.ToolStripEx1)
        Me.toolTabSuperSpinner.Panel.Name = "RibbonPanel2"
        Me.toolTabSuperSpinner.Panel.ScrollPosition = 0
        Me.toolTabSuperSpinner.Panel.TabIndex = 3
        Me.toolTabSuperSpinner.Panel.Text = "Super Spinner"
        Me.toolTabSuperSpinner.Position = 1
        Me.toolTabSuperSpinner.Size = New System.Drawing.Size(80, 19)
        Me.toolTabSuperSpinner.Text = "Super Spinner"
        '
        'ToolStripEx1
        '
        Me.ToolStripEx1.AutoSize = False
        Me.ToolStripEx1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripEx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.ToolStripEx1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripEx1.Image = Nothing
        Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolLaunchSuperSpinner})
        Me.ToolStripEx1.Location = New System.Drawing.Point(0, 1)
        Me.ToolStripEx1.Name = "ToolStripEx1"
        Me.ToolStripEx1.Size = New System.Drawing.Size(115, 0)
        Me.ToolStripEx1.TabIndex = 0
        Me.ToolStripEx1.Text = "Super Spinner"
        '
        'toolLaunchSuperSpinner
        '
        Me.toolLaunchSuperSpinner.Image = CType(resources.GetObject("toolLaunchSuperSpinner.Image"), System.Drawing.Image)
        Me.toolLaunchSuperSpinner.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolLaunchSuperSpinner.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolLaunchSuperSpinner.Name = "toolLaunchSuperSpinner"
        Me.toolLaunchSuperSpinner.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolLaunchSuperSpinner.Size = New System.Drawing.Size(89, 0)
        Me.toolLaunchSuperSpinner.Text = "Launch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Super Spinner"
        Me.toolLaunchSuperSpinner.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolTabProject
        '
        Me.toolTabProject.Name = "toolTabProject"
        '
        'toolTabProject.Panel
        '
        Me.toolTabProject.Panel.Controls.Add(Me.toolStripProject)
        Me.toolTabProject.Panel.Name = "RibbonPanel3"
        Me.toolTabProject.Panel.ScrollPosition = 0
        Me.toolTabProject.Panel.TabIndex = 6
        Me.toolTabProject.Panel.Text = "Project"
        Me.toolTabProject.Position = 2
        Me.toolTabProject.Size = New System.Drawing.Size(46, 19)
        Me.toolTabProject.Text = "Project"
        '
        'toolStripProject
        '
        Me.toolStripProject.Dock = System.Windows.Forms.DockStyle.None
        Me.toolStripProject.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripProject.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripProject.Image = Nothing
        Me.toolStripProject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolProjectCreate, Me.toolProjectAddFiles, Me.toolProjectAddFolder, Me.toolProjectNewFolder})
        Me.toolStripProject.Location = New System.Drawing.Point(0, 1)
        Me.toolStripProject.Name = "toolStripProject"
        Me.toolStripProject.Size = New System.Drawing.Size(208, 0)
        Me.toolStripProject.TabIndex = 0
        Me.toolStripProject.Text = "Project Files"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripProject, False)
        '
        'toolProjectCreate
        '
        Me.toolProjectCreate.Image = CType(resources.GetObject("toolProjectCreate.Image"), System.Drawing.Image)
        Me.toolProjectCreate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolProjectCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolProjectCreate.Name = "toolProjectCreate"
        Me.toolProjectCreate.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolProjectCreate.Size = New System.Drawing.Size(53, 0)
        Me.toolProjectCreate.Text = "Create" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Project"
        Me.toolProjectCreate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolProjectAddFiles
        '
        Me.toolProjectAddFiles.Image = CType(resources.GetObject("toolProjectAddFiles.Image"), System.Drawing.Image)
        Me.toolProjectAddFiles.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolProjectAddFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolProjectAddFiles.Name = "toolProjectAddFiles"
        Me.toolProjectAddFiles.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolProjectAddFiles.Size = New System.Drawing.Size(52, 0)
        Me.toolProjectAddFiles.Text = "Import" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Files"
        Me.toolProjectAddFiles.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolProjectAddFolder
        '
        Me.toolProjectAddFolder.Image = CType(resources.GetObject("toolProjectAddFolder.Image"), System.Drawing.Image)
        Me.toolProjectAddFolder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolProjectAddFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolProjectAddFolder.Name = "toolProjectAddFolder"
        Me.toolProjectAddFolder.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolProjectAddFolder.Size = New System.Drawing.Size(52, 0)
        Me.toolProjectAddFolder.Text = "Import" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Folder"
        Me.toolProjectAddFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolProjectNewFolder
        '
        Me.toolProjectNewFolder.Image = CType(resources.GetObject("toolProjectNewFolder.Image"), System.Drawing.Image)
        Me.toolProjectNewFolder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolProjectNewFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolProjectNewFolder.Name = "toolProjectNewFolder"
        Me.toolProjectNewFolder.Size = New System.Drawing.Size(44, 0)
        Me.toolProjectNewFolder.Text = "New" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Folder"
        Me.toolProjectNewFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolTabPublish
        '
        Me.toolTabPublish.Name = "toolTabPublish"
        '
        'toolTabPublish.Panel
        '
        Me.toolTabPublish.Panel.Controls.Add(Me.toolStripGenerate)
        Me.toolTabPublish.Panel.Controls.Add(Me.toolStripPublish)
        Me.toolTabPublish.Panel.Controls.Add(Me.toolStripExport)
        Me.toolTabPublish.Panel.Controls.Add(Me.toolStripCompare)
        Me.toolTabPublish.Panel.Name = "RibbonPanel4"
        Me.toolTabPublish.Panel.ScrollPosition = 0
        Me.toolTabPublish.Panel.TabIndex = 5
        Me.toolTabPublish.Panel.Text = "Publish"
        Me.toolTabPublish.Position = 3
        Me.toolTabPublish.Size = New System.Drawing.Size(47, 19)
        Me.toolTabPublish.Text = "Publish"
        '
        'toolStripGenerate
        '
        Me.toolStripGenerate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripGenerate.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripGenerate.Image = Nothing
        Me.toolStripGenerate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolGenerateArticles, Me.toolBulkSpin, Me.toolGenerateAndCompare})
        Me.toolStripGenerate.Location = New System.Drawing.Point(0, 1)
        Me.toolStripGenerate.Name = "toolStripGenerate"
        Me.toolStripGenerate.Size = New System.Drawing.Size(189, 0)
        Me.toolStripGenerate.TabIndex = 45
        Me.toolStripGenerate.Text = "Generate"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripGenerate, False)
        '
        'toolGenerateArticles
        '
        Me.toolGenerateArticles.Image = CType(resources.GetObject("toolGenerateArticles.Image"), System.Drawing.Image)
        Me.toolGenerateArticles.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolGenerateArticles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolGenerateArticles.Name = "toolGenerateArticles"
        Me.toolGenerateArticles.Size = New System.Drawing.Size(70, 0)
        Me.toolGenerateArticles.Text = "Generate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Articles"
        Me.toolGenerateArticles.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolBulkSpin
        '
        Me.toolBulkSpin.Image = CType(resources.GetObject("toolBulkSpin.Image"), System.Drawing.Image)
        Me.toolBulkSpin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBulkSpin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBulkSpin.Name = "toolBulkSpin"
        Me.toolBulkSpin.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolBulkSpin.Size = New System.Drawing.Size(41, 0)
        Me.toolBulkSpin.Text = "Bulk" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Spin"
        Me.toolBulkSpin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolGenerateAndCompare
        '
        Me.toolGenerateAndCompare.Image = CType(resources.GetObject("toolGenerateAndCompare.Image"), System.Drawing.Image)
        Me.toolGenerateAndCompare.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolGenerateAndCompare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolGenerateAndCompare.Name = "toolGenerateAndCompare"
        Me.toolGenerateAndCompare.Size = New System.Drawing.Size(71, 0)
        Me.toolGenerateAndCompare.Text = "Generate &&" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Compare"
        Me.toolGenerateAndCompare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolStripPublish
        '
        Me.toolStripPublish.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripPublish.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripPublish.Image = Nothing
        Me.toolStripPublish.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolPostToBlog, Me.toolArticleDirectory, Me.toolContentGenerator})
        Me.toolStripPublish.Location = New System.Drawing.Point(191, 1)
        Me.toolStripPublish.Name = "toolStripPublish"
        Me.toolStripPublish.Size = New System.Drawing.Size(202, 0)
        Me.toolStripPublish.TabIndex = 44
        Me.toolStripPublish.Text = "Publish"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripPublish, False)
        '
        'toolPostToBlog
        '
        Me.toolPostToBlog.Image = CType(resources.GetObject("toolPostToBlog.Image"), System.Drawing.Image)
        Me.toolPostToBlog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolPostToBlog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolPostToBlog.Name = "toolPostToBlog"
        Me.toolPostToBlog.Size = New System.Drawing.Size(63, 0)
        Me.toolPostToBlog.Text = "Post To" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Blog"
        Me.toolPostToBlog.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolArticleDirectory
        '
        Me.toolArticleDirectory.Image = CType(resources.GetObject("toolArticleDirectory.Image"), System.Drawing.Image)
        Me.toolArticleDirectory.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolArticleDirectory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolArticleDirectory.Name = "toolArticleDirectory"
        Me.toolArticleDirectory.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolArticleDirectory.Size = New System.Drawing.Size(64, 0)
        Me.toolArticleDirectory.Text = "Article" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Directory"
        Me.toolArticleDirectory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolContentGenerator
        '
        Me.toolContentGenerator.Image = CType(resources.GetObject("toolContentGenerator.Image"), System.Drawing.Image)
        Me.toolContentGenerator.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolContentGenerator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolContentGenerator.Name = "toolContentGenerator"
        Me.toolContentGenerator.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolContentGenerator.Size = New System.Drawing.Size(68, 0)
        Me.toolContentGenerator.Text = "Content" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Generator"
        Me.toolContentGenerator.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolStripExport
        '
        Me.toolStripExport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripExport.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripExport.Image = Nothing
        Me.toolStripExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolExportSpin})
        Me.toolStripExport.Location = New System.Drawing.Point(395, 1)
        Me.toolStripExport.Name = "toolStripExport"
        Me.toolStripExport.Size = New System.Drawing.Size(56, 0)
        Me.toolStripExport.TabIndex = 43
        Me.toolStripExport.Text = "Export"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripExport, False)
        '
        'toolExportSpin
        '
        Me.toolExportSpin.Image = CType(resources.GetObject("toolExportSpin.Image"), System.Drawing.Image)
        Me.toolExportSpin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolExportSpin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolExportSpin.Name = "toolExportSpin"
        Me.toolExportSpin.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolExportSpin.Size = New System.Drawing.Size(49, 0)
        Me.toolExportSpin.Text = "Export" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Spin"
        Me.toolExportSpin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolStripCompare
        '
        Me.toolStripCompare.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripCompare.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripCompare.Image = Nothing
        Me.toolStripCompare.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolCompareArticles})
        Me.toolStripCompare.Location = New System.Drawing.Point(453, 1)
        Me.toolStripCompare.Name = "toolStripCompare"
        Me.toolStripCompare.Size = New System.Drawing.Size(72, 0)
        Me.toolStripCompare.TabIndex = 42
        Me.toolStripCompare.Text = "Compare"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolStripCompare, False)
        '
        'toolCompareArticles
        '
        Me.toolCompareArticles.Image = CType(resources.GetObject("toolCompareArticles.Image"), System.Drawing.Image)
        Me.toolCompareArticles.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolCompareArticles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolCompareArticles.Name = "toolCompareArticles"
        Me.toolCompareArticles.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolCompareArticles.Size = New System.Drawing.Size(65, 0)
        Me.toolCompareArticles.Text = "Compare" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Articles"
        Me.toolCompareArticles.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolTabSettings
        '
        Me.toolTabSettings.Name = "toolTabSettings"
        '
        'toolTabSettings.Panel
        '
        Me.toolTabSettings.Panel.Controls.Add(Me.toolStripProtectedTerms)
        Me.toolTabSettings.Panel.Controls.Add(Me.toolStripSpinColors)
        Me.toolTabSettings.Panel.Controls.Add(Me.toolStripArticleFont)
        Me.toolTabSettings.Panel.Controls.Add(Me.toolStripCopyscape)
        Me.toolTabSettings.Panel.Controls.Add(Me.toolStripPerformance)
        Me.toolTabSettings.Panel.Name = "RibbonPanel5"
        Me.toolTabSettings.Panel.ScrollPosition = 0
        Me.toolTabSettings.Panel.TabIndex = 3
        Me.toolTabSettings.Panel.Text = "Settings and Options"
        Me.toolTabSettings.Position = 4
        Me.toolTabSettings.Size = New System.Drawing.Size(111, 19)
        Me.toolTabSettings.Text = "Settings and Options"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolTabSettings, False)
        '
        'toolStripProtectedTerms
        '
        Me.toolStripProtectedTerms.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripProtectedTerms.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripProtectedTerms.Image = Nothing
        Me.toolStripProtectedTerms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolProtectedTerms, Me.cboProtectedCategory})
        Me.toolStripProtectedTerms.Location = New System.Drawing.Point(0, 1)
        Me.toolStripProtectedTerms.Name = "toolStripProtectedTerms"
        Me.toolStripProtectedTerms.Size = New System.Drawing.Size(192, 0)
        Me.toolStripProtectedTerms.TabIndex = 4
        Me.toolStripProtectedTerms.Text = "Protected"
        '
        'toolProtectedTerms
        '
        Me.toolProtectedTerms.Image = CType(resources.GetObject("toolProtectedTerms.Image"), System.Drawing.Image)
        Me.toolProtectedTerms.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolProtectedTerms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolProtectedTerms.Name = "toolProtectedTerms"
        Me.toolProtectedTerms.Size = New System.Drawing.Size(62, 0)
        Me.toolProtectedTerms.Text = "Protected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Terms"
        Me.toolProtectedTerms.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cboProtectedCategory
        '
        Me.cboProtectedCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProtectedCategory.Name = "cboProtectedCategory"
        Me.cboProtectedCategory.Size = New System.Drawing.Size(121, 0)
        Me.cboProtectedCategory.Sorted = True
        '
        'toolStripSpinColors
        '
        Me.toolStripSpinColors.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripSpinColors.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripSpinColors.Image = Nothing
        Me.toolStripSpinColors.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripPanelItem7, Me.ToolStripPanelItem6})
        Me.toolStripSpinColors.Location = New System.Drawing.Point(194, 1)
        Me.toolStripSpinColors.Name = "toolStripSpinColors"
        Me.toolStripSpinColors.Size = New System.Drawing.Size(223, 0)
        Me.toolStripSpinColors.TabIndex = 3
        Me.toolStripSpinColors.Text = "Spin Colors"
        '
        'ToolStripPanelItem7
        '
        Me.ToolStripPanelItem7.CausesValidation = False
        Me.ToolStripPanelItem7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripPanelItem7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtColor1, Me.txtColor2, Me.txtColor3})
        Me.ToolStripPanelItem7.Name = "ToolStripPanelItem7"
        Me.ToolStripPanelItem7.Size = New System.Drawing.Size(106, 0)
        Me.ToolStripPanelItem7.Text = "ToolStripPanelItem5"
        Me.ToolStripPanelItem7.Transparent = True
        '
        'txtColor1
        '
        Me.txtColor1.BackColor = System.Drawing.Color.White
        Me.txtColor1.ForeColor = System.Drawing.Color.Blue
        Me.txtColor1.Name = "txtColor1"
        Me.txtColor1.ReadOnly = True
        Me.txtColor1.Size = New System.Drawing.Size(100, 23)
        Me.txtColor1.Text = "Level 1 Color"
        '
        'txtColor2
        '
        Me.txtColor2.BackColor = System.Drawing.Color.White
        Me.txtColor2.ForeColor = System.Drawing.Color.Green
        Me.txtColor2.Name = "txtColor2"
        Me.txtColor2.ReadOnly = True
        Me.txtColor2.Size = New System.Drawing.Size(100, 23)
        Me.txtColor2.Text = "Level 2 Color"
        '
        'txtColor3
        '
        Me.txtColor3.BackColor = System.Drawing.Color.White
        Me.txtColor3.ForeColor = System.Drawing.Color.Orange
        Me.txtColor3.Name = "txtColor3"
        Me.txtColor3.ReadOnly = True
        Me.txtColor3.Size = New System.Drawing.Size(100, 23)
        Me.txtColor3.Text = "Level 3 Color"
        '
        'ToolStripPanelItem6
        '
        Me.ToolStripPanelItem6.CausesValidation = False
        Me.ToolStripPanelItem6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripPanelItem6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtColor4, Me.txtColorWordReplace})
        Me.ToolStripPanelItem6.Name = "ToolStripPanelItem6"
        Me.ToolStripPanelItem6.Size = New System.Drawing.Size(106, 0)
        Me.ToolStripPanelItem6.Text = "ToolStripPanelItem6"
        Me.ToolStripPanelItem6.Transparent = True
        '
        'txtColor4
        '
        Me.txtColor4.BackColor = System.Drawing.Color.White
        Me.txtColor4.ForeColor = System.Drawing.Color.Red
        Me.txtColor4.Name = "txtColor4"
        Me.txtColor4.ReadOnly = True
        Me.txtColor4.Size = New System.Drawing.Size(100, 23)
        Me.txtColor4.Text = "Level 4 Color"
        '
        'txtColorWordReplace
        '
        Me.txtColorWordReplace.BackColor = System.Drawing.Color.White
        Me.txtColorWordReplace.ForeColor = System.Drawing.Color.Gray
        Me.txtColorWordReplace.Name = "txtColorWordReplace"
        Me.txtColorWordReplace.ReadOnly = True
        Me.txtColorWordReplace.Size = New System.Drawing.Size(100, 23)
        Me.txtColorWordReplace.Text = "Word Replace"
        '
        'toolStripArticleFont
        '
        Me.toolStripArticleFont.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripArticleFont.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripArticleFont.Image = Nothing
        Me.toolStripArticleFont.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripPanelItem4, Me.ToolStripPanelItem5})
        Me.toolStripArticleFont.Location = New System.Drawing.Point(419, 1)
        Me.toolStripArticleFont.Name = "toolStripArticleFont"
        Me.toolStripArticleFont.Size = New System.Drawing.Size(173, 0)
        Me.toolStripArticleFont.TabIndex = 2
        Me.toolStripArticleFont.Text = "Article Font"
        '
        'ToolStripPanelItem4
        '
        Me.ToolStripPanelItem4.CausesValidation = False
        Me.ToolStripPanelItem4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripPanelItem4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.ToolStripLabel5})
        Me.ToolStripPanelItem4.Name = "ToolStripPanelItem4"
        Me.ToolStripPanelItem4.Size = New System.Drawing.Size(35, 0)
        Me.ToolStripPanelItem4.Text = "ToolStripPanelItem1"
        Me.ToolStripPanelItem4.Transparent = True
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(31, 15)
        Me.ToolStripLabel4.Text = "Font"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(27, 15)
        Me.ToolStripLabel5.Text = "Size"
        '
        'ToolStripPanelItem5
        '
        Me.ToolStripPanelItem5.CausesValidation = False
        Me.ToolStripPanelItem5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripPanelItem5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cboArticleFont, Me.cboArticleFontSize})
        Me.ToolStripPanelItem5.Name = "ToolStripPanelItem5"
        Me.ToolStripPanelItem5.Size = New System.Drawing.Size(127, 0)
        Me.ToolStripPanelItem5.Text = "ToolStripPanelItem5"
        Me.ToolStripPanelItem5.Transparent = True
        '
        'cboArticleFont
        '
        Me.cboArticleFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArticleFont.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboArticleFont.Name = "cboArticleFont"
        Me.cboArticleFont.Size = New System.Drawing.Size(121, 23)
        '
        'cboArticleFontSize
        '
        Me.cboArticleFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArticleFontSize.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboArticleFontSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16"})
        Me.cboArticleFontSize.Name = "cboArticleFontSize"
        Me.cboArticleFontSize.Size = New System.Drawing.Size(121, 23)
        '
        'toolStripCopyscape
        '
        Me.toolStripCopyscape.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripCopyscape.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripCopyscape.Image = Nothing
        Me.toolStripCopyscape.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripPanelItem3, Me.toolStripPanelCopyscape2})
        Me.toolStripCopyscape.Location = New System.Drawing.Point(594, 1)
        Me.toolStripCopyscape.Name = "toolStripCopyscape"
        Me.toolStripCopyscape.Size = New System.Drawing.Size(185, 0)
        Me.toolStripCopyscape.TabIndex = 1
        Me.toolStripCopyscape.Text = "Copyscape"
        '
        'ToolStripPanelItem3
        '
        Me.ToolStripPanelItem3.CausesValidation = False
        Me.ToolStripPanelItem3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripPanelItem3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripLabel3})
        Me.ToolStripPanelItem3.Name = "ToolStripPanelItem3"
        Me.ToolStripPanelItem3.Size = New System.Drawing.Size(64, 0)
        Me.ToolStripPanelItem3.Text = "ToolStripPanelItem3"
        Me.ToolStripPanelItem3.Transparent = True
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(60, 15)
        Me.ToolStripLabel2.Text = "Username"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(47, 15)
        Me.ToolStripLabel3.Text = "API Key"
        '
        'toolStripPanelCopyscape2
        '
        Me.toolStripPanelCopyscape2.CausesValidation = False
        Me.toolStripPanelCopyscape2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.toolStripPanelCopyscape2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtCopyscapeUsername, Me.txtCopyscapeAPIKey, Me.toolStripLabelCopyscapeSignup})
        Me.toolStripPanelCopyscape2.Name = "toolStripPanelCopyscape2"
        Me.toolStripPanelCopyscape2.Size = New System.Drawing.Size(110, 0)
        Me.toolStripPanelCopyscape2.Text = "ToolStripPanelItem3"
        Me.toolStripPanelCopyscape2.Transparent = True
        '
        'txtCopyscapeUsername
        '
        Me.txtCopyscapeUsername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCopyscapeUsername.Name = "txtCopyscapeUsername"
        Me.txtCopyscapeUsername.Size = New System.Drawing.Size(100, 23)
        '
        'txtCopyscapeAPIKey
        '
        Me.txtCopyscapeAPIKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCopyscapeAPIKey.Name = "txtCopyscapeAPIKey"
        Me.txtCopyscapeAPIKey.Size = New System.Drawing.Size(100, 23)
        '
        'toolStripLabelCopyscapeSignup
        '
        Me.toolStripLabelCopyscapeSignup.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.toolStripLabelCopyscapeSignup.ForeColor = System.Drawing.Color.Blue
        Me.toolStripLabelCopyscapeSignup.Name = "toolStripLabelCopyscapeSignup"
        Me.toolStripLabelCopyscapeSignup.Size = New System.Drawing.Size(106, 15)
        Me.toolStripLabelCopyscapeSignup.Text = "Create an account."
        '
        'toolStripPerformance
        '
        Me.toolStripPerformance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripPerformance.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripPerformance.Image = Nothing
        Me.toolStripPerformance.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripPanelItem1})
        Me.toolStripPerformance.Location = New System.Drawing.Point(781, 1)
        Me.toolStripPerformance.Name = "toolStripPerformance"
        Me.toolStripPerformance.Size = New System.Drawing.Size(200, 0)
        Me.toolStripPerformance.TabIndex = 0
        Me.toolStripPerformance.Text = "Performance"
        '
        'ToolStripPanelItem1
        '
        Me.ToolStripPanelItem1.CausesValidation = False
        Me.ToolStripPanelItem1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripPanelItem1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkDontIdentifySynonyms, Me.chkSpinGroups})
        Me.ToolStripPanelItem1.Name = "ToolStripPanelItem1"
        Me.ToolStripPanelItem1.Size = New System.Drawing.Size(191, 0)
        Me.ToolStripPanelItem1.Text = "ToolStripPanelItem1"
        Me.ToolStripPanelItem1.Transparent = True
        '
        'chkDontIdentifySynonyms
        '
        Me.chkDontIdentifySynonyms.Name = "chkDontIdentifySynonyms"
        Me.chkDontIdentifySynonyms.Size = New System.Drawing.Size(187, 19)
        Me.chkDontIdentifySynonyms.Text = "Don't auto-identify synonyms."
        '
        'chkSpinGroups
        '
        Me.chkSpinGroups.Checked = True
        Me.chkSpinGroups.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSpinGroups.Name = "chkSpinGroups"
        Me.chkSpinGroups.Size = New System.Drawing.Size(112, 19)
        Me.chkSpinGroups.Text = "Use SpinGroups."
        '
        'toolTabThesaurus
        '
        Me.toolTabThesaurus.Name = "toolTabThesaurus"
        '
        'toolTabThesaurus.Panel
        '
        Me.toolTabThesaurus.Panel.Controls.Add(Me.ToolStripEx2)
        Me.toolTabThesaurus.Panel.Name = "RibbonPanel6"
        Me.toolTabThesaurus.Panel.ScrollPosition = 0
        Me.toolTabThesaurus.Panel.TabIndex = 7
        Me.toolTabThesaurus.Panel.Text = "Thesaurus"
        Me.toolTabThesaurus.Position = 5
        Me.toolTabThesaurus.Size = New System.Drawing.Size(63, 19)
        Me.toolTabThesaurus.Text = "Thesaurus"
        '
        'ToolStripEx2
        '
        Me.ToolStripEx2.AutoSize = False
        Me.ToolStripEx2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripEx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.ToolStripEx2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripEx2.Image = Nothing
        Me.ToolStripEx2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolSelectThesaurus, Me.ToolStripPanelItem8})
        Me.ToolStripEx2.Location = New System.Drawing.Point(0, 1)
        Me.ToolStripEx2.Name = "ToolStripEx2"
        Me.ToolStripEx2.Size = New System.Drawing.Size(307, 0)
        Me.ToolStripEx2.TabIndex = 1
        Me.ToolStripEx2.Text = "Thesaurus"
        '
        'toolSelectThesaurus
        '
        Me.toolSelectThesaurus.Image = CType(resources.GetObject("toolSelectThesaurus.Image"), System.Drawing.Image)
        Me.toolSelectThesaurus.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolSelectThesaurus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolSelectThesaurus.Margin = New System.Windows.Forms.Padding(3)
        Me.toolSelectThesaurus.Name = "toolSelectThesaurus"
        Me.toolSelectThesaurus.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolSelectThesaurus.Size = New System.Drawing.Size(70, 0)
        Me.toolSelectThesaurus.Text = "Select" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thesaurus"
        Me.toolSelectThesaurus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripPanelItem8
        '
        Me.ToolStripPanelItem8.CausesValidation = False
        Me.ToolStripPanelItem8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripPanelItem8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel7, Me.lblCurrentThesaurus})
        Me.ToolStripPanelItem8.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStripPanelItem8.Name = "ToolStripPanelItem8"
        Me.ToolStripPanelItem8.Size = New System.Drawing.Size(178, 0)
        Me.ToolStripPanelItem8.Text = "ToolStripPanelItem8"
        Me.ToolStripPanelItem8.Transparent = True
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(104, 15)
        Me.ToolStripLabel7.Text = "Current Thesaurus"
        '
        'lblCurrentThesaurus
        '
        Me.lblCurrentThesaurus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentThesaurus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCurrentThesaurus.Name = "lblCurrentThesaurus"
        Me.lblCurrentThesaurus.Size = New System.Drawing.Size(174, 15)
        Me.lblCurrentThesaurus.Text = "TBS Standard English (default)"
        '
        'toolTabHelp
        '
        Me.toolTabHelp.Name = "toolTabHelp"
        '
        'toolTabHelp.Panel
        '
        Me.toolTabHelp.Panel.Controls.Add(Me.toolStripHelp)
        Me.toolTabHelp.Panel.Name = "RibbonPanel7"
        Me.toolTabHelp.Panel.ScrollPosition = 0
        Me.toolTabHelp.Panel.TabIndex = 4
        Me.toolTabHelp.Panel.Text = "Help and Support"
        Me.toolTabHelp.Position = 6
        Me.toolTabHelp.Size = New System.Drawing.Size(96, 19)
        Me.toolTabHelp.Text = "Help and Support"
        Me.ribbonControl.SetUseInCustomQuickAccessDialog(Me.toolTabHelp, False)
        '
        'toolStripHelp
        '
        Me.toolStripHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.toolStripHelp.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripHelp.Image = Nothing
        Me.toolStripHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolWebReference, Me.toolVideoTutorials, Me.toolSupportForum, Me.toolChangeLog, Me.toolHelpDesk})
        Me.toolStripHelp.Location = New System.Drawing.Point(0, 1)
        Me.toolStripHelp.Name = "toolStripHelp"
        Me.toolStripHelp.Size = New System.Drawing.Size(293, 0)
        Me.toolStripHelp.TabIndex = 38
        Me.toolStripHelp.Text = "Help"
        '
        'toolWebReference
        '
        Me.toolWebReference.Image = CType(resources.GetObject("toolWebReference.Image"), System.Drawing.Image)
        Me.toolWebReference.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolWebReference.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolWebReference.Name = "toolWebReference"
        Me.toolWebReference.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolWebReference.Size = New System.Drawing.Size(68, 0)
        Me.toolWebReference.Text = "Web" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reference"
        Me.toolWebReference.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolVideoTutorials
        '
        Me.toolVideoTutorials.Image = CType(resources.GetObject("toolVideoTutorials.Image"), System.Drawing.Image)
        Me.toolVideoTutorials.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolVideoTutorials.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolVideoTutorials.Name = "toolVideoTutorials"
        Me.toolVideoTutorials.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolVideoTutorials.Size = New System.Drawing.Size(62, 0)
        Me.toolVideoTutorials.Text = "Video" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tutorials"
        Me.toolVideoTutorials.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolSupportForum
        '
        Me.toolSupportForum.Image = CType(resources.GetObject("toolSupportForum.Image"), System.Drawing.Image)
        Me.toolSupportForum.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolSupportForum.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolSupportForum.Name = "toolSupportForum"
        Me.toolSupportForum.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolSupportForum.Size = New System.Drawing.Size(58, 0)
        Me.toolSupportForum.Text = "Support" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Forum"
        Me.toolSupportForum.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolChangeLog
        '
        Me.toolChangeLog.Image = CType(resources.GetObject("toolChangeLog.Image"), System.Drawing.Image)
        Me.toolChangeLog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolChangeLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolChangeLog.Name = "toolChangeLog"
        Me.toolChangeLog.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolChangeLog.Size = New System.Drawing.Size(57, 0)
        Me.toolChangeLog.Text = "Change" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Log"
        Me.toolChangeLog.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolHelpDesk
        '
        Me.toolHelpDesk.Image = CType(resources.GetObject("toolHelpDesk.Image"), System.Drawing.Image)
        Me.toolHelpDesk.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolHelpDesk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolHelpDesk.Name = "toolHelpDesk"
        Me.toolHelpDesk.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.toolHelpDesk.Size = New System.Drawing.Size(41, 0)
        Me.toolHelpDesk.Text = "Help" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Desk"
        Me.toolHelpDesk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolOpen
        '
        Me.toolOpen.Image = CType(resources.GetObject("toolOpen.Image"), System.Drawing.Image)
        Me.toolOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolOpen.Name = "toolOpen"
        Me.toolOpen.Size = New System.Drawing.Size(83, 36)
        Me.toolOpen.Text = "Open"
        '
        'toolNew
        '
        Me.toolNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolNewArticle, Me.toolNewProject, Me.toolAddArticle})
        Me.toolNew.Image = CType(resources.GetObject("toolNew.Image"), System.Drawing.Image)
        Me.toolNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolNew.Name = "toolNew"
        Me.toolNew.Size = New System.Drawing.Size(83, 36)
        Me.toolNew.Text = "New"
        '
        'toolNewArticle
        '
        Me.toolNewArticle.Image = Global.RenriMex.My.Resources.Resources.document_new_5
        Me.toolNewArticle.Name = "toolNewArticle"
        Me.toolNewArticle.Size = New System.Drawing.Size(273, 22)
        Me.toolNewArticle.Text = "New Stand Alone Article"
        '
        'toolNewProject
        '
        Me.toolNewProject.Image = Global.RenriMex.My.Resources.Resources.project_open_21
        Me.toolNewProject.Name = "toolNewProject"
        Me.toolNewProject.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.toolNewProject.Size = New System.Drawing.Size(273, 22)
        Me.toolNewProject.Text = "New Project"
        '
        'toolAddArticle
        '
        Me.toolAddArticle.Image = Global.RenriMex.My.Resources.Resources.document_new_61
        Me.toolAddArticle.Name = "toolAddArticle"
        Me.toolAddArticle.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.toolAddArticle.Size = New System.Drawing.Size(273, 22)
        Me.toolAddArticle.Text = "Add Article to Current Project"
        '
        'toolSave
        '
        Me.toolSave.Image = CType(resources.GetObject("toolSave.Image"), System.Drawing.Image)
        Me.toolSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolSave.Name = "toolSave"
        Me.toolSave.Size = New System.Drawing.Size(83, 36)
        Me.toolSave.Text = "Save"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(114, 15)
        Me.ToolStripLabel1.Text = "Recent Documents"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(98, 2)
        '
        'toolRecentFile1
        '
        Me.toolRecentFile1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolRecentFile1.Image = CType(resources.GetObject("toolRecentFile1.Image"), System.Drawing.Image)
        Me.toolRecentFile1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRecentFile1.Name = "toolRecentFile1"
        Me.toolRecentFile1.Size = New System.Drawing.Size(114, 19)
        Me.toolRecentFile1.Text = "Recent 1"
        Me.toolRecentFile1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'toolRecentFile2
        '
        Me.toolRecentFile2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolRecentFile2.Image = CType(resources.GetObject("toolRecentFile2.Image"), System.Drawing.Image)
        Me.toolRecentFile2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRecentFile2.Name = "toolRecentFile2"
        Me.toolRecentFile2.Size = New System.Drawing.Size(114, 19)
        Me.toolRecentFile2.Text = "Recent 2"
        Me.toolRecentFile2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'toolRecentFile3
        '
        Me.toolRecentFile3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolRecentFile3.Image = CType(resources.GetObject("toolRecentFile3.Image"), System.Drawing.Image)
        Me.toolRecentFile3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRecentFile3.Name = "toolRecentFile3"
        Me.toolRecentFile3.Size = New System.Drawing.Size(114, 19)
        Me.toolRecentFile3.Text = "Recent 3"
        Me.toolRecentFile3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'toolRecentFile4
        '
        Me.toolRecentFile4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolRecentFile4.Image = CType(resources.GetObject("toolRecentFile4.Image"), System.Drawing.Image)
        Me.toolRecentFile4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRecentFile4.Name = "toolRecentFile4"
        Me.toolRecentFile4.Size = New System.Drawing.Size(114, 19)
        Me.toolRecentFile4.Text = "Recent 4"
        Me.toolRecentFile4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'toolRecentFile5
        '
        Me.toolRecentFile5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolRecentFile5.Image = CType(resources.GetObject("toolRecentFile5.Image"), System.Drawing.Image)
        Me.toolRecentFile5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRecentFile5.Name = "toolRecentFile5"
        Me.toolRecentFile5.Size = New System.Drawing.Size(114, 19)
        Me.toolRecentFile5.Text = "Recent 5"
        Me.toolRecentFile5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'toolRecentFile6
        '
        Me.toolRecentFile6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolRecentFile6.Image = CType(resources.GetObject("toolRecentFile6.Image"), System.Drawing.Image)
        Me.toolRecentFile6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRecentFile6.Name = "toolRecentFile6"
        Me.toolRecentFile6.Size = New System.Drawing.Size(114, 19)
        Me.toolRecentFile6.Text = "Recent 6"
        Me.toolRecentFile6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'toolSaveAs
        '
        Me.toolSaveAs.Image = CType(resources.GetObject("toolSaveAs.Image"), System.Drawing.Image)
        Me.toolSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolSaveAs.Name = "toolSaveAs"
        Me.toolSaveAs.Size = New System.Drawing.Size(83, 36)
        Me.toolSaveAs.Text = "Save As"
        '
        'statusStrip
        '
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.progress, Me.status, Me.statusWordCount, Me.statusUniqueness})
        Me.statusStrip.Location = New System.Drawing.Point(6, 574)
        Me.statusStrip.MetroColor = System.Drawing.Color.Empty
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(981, 22)
        Me.statusStrip.SizingGrip = False
        Me.statusStrip.TabIndex = 2
        Me.statusStrip.Text = "Testing."
        '
        'progress
        '
        Me.progress.Name = "progress"
        Me.progress.Size = New System.Drawing.Size(100, 15)
        Me.progress.Visible = False
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(42, 15)
        Me.status.Text = "Ready."
        Me.status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statusWordCount
        '
        Me.statusWordCount.ForeColor = System.Drawing.Color.Blue
        Me.statusWordCount.Name = "statusWordCount"
        Me.statusWordCount.Size = New System.Drawing.Size(50, 15)
        Me.statusWordCount.Text = "0 Words"
        '
        'statusUniqueness
        '
        Me.statusUniqueness.ForeColor = System.Drawing.Color.Green
        Me.statusUniqueness.Name = "statusUniqueness"
        Me.statusUniqueness.Size = New System.Drawing.Size(64, 15)
        Me.statusUniqueness.Text = "0% Unique"
        '
        'ToolStripTabItem2
        '
        Me.ToolStripTabItem2.Name = "ToolStripTabItem2"
        '
        'ToolStripTabItem2.Panel
        '
        Me.ToolStripTabItem2.Panel.Name = ""
        Me.ToolStripTabItem2.Panel.ScrollPosition = 0
        Me.ToolStripTabItem2.Panel.TabIndex = 0
        Me.ToolStripTabItem2.Panel.Text = "Spin Tools"
        Me.ToolStripTabItem2.Position = -1
        Me.ToolStripTabItem2.Size = New System.Drawing.Size(63, 19)
        Me.ToolStripTabItem2.Text = "Spin Tools"
        '
        'panDockingControls
        '
        Me.panDockingControls.Controls.Add(Me.splitArticlesSpinTools)
        Me.panDockingControls.Location = New System.Drawing.Point(223, 162)
        Me.panDockingControls.Name = "panDockingControls"
        Me.panDockingControls.Size = New System.Drawing.Size(738, 417)
        Me.panDockingControls.TabIndex = 5
        '
        'splitArticlesSpinTools
        '
        Me.splitArticlesSpinTools.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitArticlesSpinTools.Location = New System.Drawing.Point(0, 0)
        Me.splitArticlesSpinTools.Name = "splitArticlesSpinTools"
        Me.splitArticlesSpinTools.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitArticlesSpinTools.Panel1
        '
        Me.splitArticlesSpinTools.Panel1.Controls.Add(Me.splitArticlesCurrentSentence)
        '
        'splitArticlesSpinTools.Panel2
        '
        Me.splitArticlesSpinTools.Panel2.Controls.Add(Me.btnRight)
        Me.splitArticlesSpinTools.Panel2.Controls.Add(Me.btnLeft)
        Me.splitArticlesSpinTools.Panel2.Controls.Add(Me.tabSpinTools)
        Me.splitArticlesSpinTools.Size = New System.Drawing.Size(738, 417)
        Me.splitArticlesSpinTools.SplitterDistance = 207
        Me.splitArticlesSpinTools.TabIndex = 9
        '
        'splitArticlesCurrentSentence
        '
        Me.splitArticlesCurrentSentence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitArticlesCurrentSentence.Location = New System.Drawing.Point(0, 0)
        Me.splitArticlesCurrentSentence.Name = "splitArticlesCurrentSentence"
        Me.splitArticlesCurrentSentence.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitArticlesCurrentSentence.Panel1
        '
        Me.splitArticlesCurrentSentence.Panel1.Controls.Add(Me.tabArticles)
        '
        'splitArticlesCurrentSentence.Panel2
        '
        Me.splitArticlesCurrentSentence.Panel2.Controls.Add(Me.rtfCurrentSentence)
        Me.splitArticlesCurrentSentence.Size = New System.Drawing.Size(738, 207)
        Me.splitArticlesCurrentSentence.SplitterDistance = 173
        Me.splitArticlesCurrentSentence.TabIndex = 8
        '
        'tabArticles
        '
        Me.tabArticles.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabArticles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tabArticles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabArticles.Location = New System.Drawing.Point(0, 0)
        Me.tabArticles.Margin = New System.Windows.Forms.Padding(0)
        Me.tabArticles.Name = "tabArticles"
        Me.tabArticles.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.tabArticles.ShowTabCloseButton = True
        Me.tabArticles.Size = New System.Drawing.Size(738, 173)
        Me.tabArticles.TabIndex = 0
        Me.tabArticles.TabPanelBackColor = System.Drawing.SystemColors.ControlLight
        Me.tabArticles.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.tabArticles.ThemesEnabled = True
        '
        'rtfCurrentSentence
        '
        Me.rtfCurrentSentence.BackColor = System.Drawing.Color.Beige
        Me.rtfCurrentSentence.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtfCurrentSentence.ContextMenuDefault = Nothing
        Me.rtfCurrentSentence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfCurrentSentence.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfCurrentSentence.Location = New System.Drawing.Point(0, 0)
        Me.rtfCurrentSentence.Name = "rtfCurrentSentence"
        Me.rtfCurrentSentence.ReadOnly = True
        Me.rtfCurrentSentence.ShowCutCopyPasteContextMenu = False
        Me.rtfCurrentSentence.ShowCutCopyPasteContextMenuStrip = True
        Me.rtfCurrentSentence.Size = New System.Drawing.Size(738, 30)
        Me.rtfCurrentSentence.TabIndex = 4
        Me.rtfCurrentSentence.TabStop = False
        Me.rtfCurrentSentence.Text = ""
        Me.rtfCurrentSentence.UnderlineYOffset = CType(0, Short)
        Me.rtfCurrentSentence.UseAccurateBaselineOffsetMethod = False
        Me.rtfCurrentSentence.UseUndoCompatibleTextAccess = False
        '
        'btnRight
        '
        Me.btnRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRight.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnRight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRight.Location = New System.Drawing.Point(681, 0)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(52, 20)
        Me.btnRight.TabIndex = 12
        Me.btnRight.Text = ">"
        Me.btnRight.UseVisualStyle = True
        '
        'btnLeft
        '
        Me.btnLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLeft.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeft.Location = New System.Drawing.Point(625, 0)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(52, 20)
        Me.btnLeft.TabIndex = 11
        Me.btnLeft.Text = "<"
        Me.btnLeft.UseVisualStyle = True
        '
        'tabSpinTools
        '
        Me.tabSpinTools.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabSpinTools.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tabSpinTools.Controls.Add(Me.tabSpinToolsWordPhrase)
        Me.tabSpinTools.Controls.Add(Me.tabSpinToolsSentence)
        Me.tabSpinTools.Controls.Add(Me.tabSpinToolsParagraph)
        Me.tabSpinTools.Controls.Add(Me.tabSpinToolsEasySpin)
        Me.tabSpinTools.Controls.Add(Me.tabSpinToolsNestedSpin)
        Me.tabSpinTools.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSpinTools.Location = New System.Drawing.Point(0, 0)
        Me.tabSpinTools.Name = "tabSpinTools"
        Me.tabSpinTools.Size = New System.Drawing.Size(738, 206)
        Me.tabSpinTools.TabIndex = 7
        Me.tabSpinTools.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.tabSpinTools.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererOffice2007)
        Me.tabSpinTools.ThemesEnabled = True
        '
        'tabSpinToolsWordPhrase
        '
        Me.tabSpinToolsWordPhrase.BackColor = System.Drawing.Color.White
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.cboFontList)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.btnSaveFavorite)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.btnReplaceAll)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.chkSpinSkip)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.chkWordReplace)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.chkSynsAlpha)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.btnAddSyn)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.lstSyns)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.txtAddSyn)
        Me.tabSpinToolsWordPhrase.Controls.Add(Me.Label1)
        Me.tabSpinToolsWordPhrase.Image = Nothing
        Me.tabSpinToolsWordPhrase.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabSpinToolsWordPhrase.Location = New System.Drawing.Point(2, 23)
        Me.tabSpinToolsWordPhrase.Name = "tabSpinToolsWordPhrase"
        Me.tabSpinToolsWordPhrase.ShowCloseButton = True
        Me.tabSpinToolsWordPhrase.Size = New System.Drawing.Size(734, 181)
        Me.tabSpinToolsWordPhrase.TabIndex = 1
        Me.tabSpinToolsWordPhrase.Text = "Word/Phrase"
        Me.tabSpinToolsWordPhrase.ThemesEnabled = True
        '
        'cboFontList
        '
        Me.cboFontList.FormattingEnabled = True
        Me.cboFontList.Location = New System.Drawing.Point(51, 155)
        Me.cboFontList.Name = "cboFontList"
        Me.cboFontList.Size = New System.Drawing.Size(121, 21)
        Me.cboFontList.TabIndex = 15
        Me.cboFontList.Visible = False
        '
        'btnSaveFavorite
        '
        Me.btnSaveFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveFavorite.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnSaveFavorite.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.None
        Me.btnSaveFavorite.Location = New System.Drawing.Point(356, 155)
        Me.btnSaveFavorite.Name = "btnSaveFavorite"
        Me.btnSaveFavorite.Size = New System.Drawing.Size(83, 23)
        Me.btnSaveFavorite.TabIndex = 19
        Me.btnSaveFavorite.Text = "Save Favorite"
        Me.btnSaveFavorite.UseVisualStyle = True
        Me.btnSaveFavorite.UseVisualStyleBackColor = True
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReplaceAll.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnReplaceAll.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.None
        Me.btnReplaceAll.Location = New System.Drawing.Point(275, 155)
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Size = New System.Drawing.Size(75, 23)
        Me.btnReplaceAll.TabIndex = 18
        Me.btnReplaceAll.Text = "Replace All"
        Me.btnReplaceAll.UseVisualStyle = True
        Me.btnReplaceAll.UseVisualStyleBackColor = True
        '
        'chkSpinSkip
        '
        Me.chkSpinSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSpinSkip.BackColor = System.Drawing.Color.White
        Me.chkSpinSkip.Checked = True
        Me.chkSpinSkip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSpinSkip.Location = New System.Drawing.Point(647, 155)
        Me.chkSpinSkip.Name = "chkSpinSkip"
        Me.chkSpinSkip.Size = New System.Drawing.Size(71, 21)
        Me.chkSpinSkip.TabIndex = 17
        Me.chkSpinSkip.TabStop = False
        Me.chkSpinSkip.Text = "Spin skip"
        Me.chkSpinSkip.UseVisualStyleBackColor = False
        '
        'chkWordReplace
        '
        Me.chkWordReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkWordReplace.BackColor = System.Drawing.Color.White
        Me.chkWordReplace.Location = New System.Drawing.Point(572, 155)
        Me.chkWordReplace.Margin = New System.Windows.Forms.Padding(0)
        Me.chkWordReplace.Name = "chkWordReplace"
        Me.chkWordReplace.Size = New System.Drawing.Size(72, 21)
        Me.chkWordReplace.TabIndex = 16
        Me.chkWordReplace.TabStop = False
        Me.chkWordReplace.Text = "Replace"
        Me.chkWordReplace.UseVisualStyleBackColor = False
        '
        'chkSynsAlpha
        '
        Me.chkSynsAlpha.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSynsAlpha.BackColor = System.Drawing.Color.White
        Me.chkSynsAlpha.Location = New System.Drawing.Point(474, 154)
        Me.chkSynsAlpha.Margin = New System.Windows.Forms.Padding(0)
        Me.chkSynsAlpha.Name = "chkSynsAlpha"
        Me.chkSynsAlpha.Size = New System.Drawing.Size(98, 21)
        Me.chkSynsAlpha.TabIndex = 15
        Me.chkSynsAlpha.TabStop = False
        Me.chkSynsAlpha.Text = "Alphabetical"
        Me.chkSynsAlpha.UseVisualStyleBackColor = False
        '
        'btnAddSyn
        '
        Me.btnAddSyn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddSyn.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnAddSyn.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.None
        Me.btnAddSyn.Location = New System.Drawing.Point(194, 155)
        Me.btnAddSyn.Name = "btnAddSyn"
        Me.btnAddSyn.Size = New System.Drawing.Size(75, 23)
        Me.btnAddSyn.TabIndex = 8
        Me.btnAddSyn.Text = "Add"
        Me.btnAddSyn.UseVisualStyle = True
        Me.btnAddSyn.UseVisualStyleBackColor = True
        '
        'lstSyns
        '
        Me.lstSyns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSyns.ContextMenuStrip = Me.mnuSynonyms
        Me.lstSyns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSyns.FormattingEnabled = True
        Me.lstSyns.ItemHeight = 16
        Me.lstSyns.Location = New System.Drawing.Point(3, 0)
        Me.lstSyns.Name = "lstSyns"
        Me.lstSyns.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstSyns.Size = New System.Drawing.Size(728, 148)
        Me.lstSyns.TabIndex = 6
        Me.lstSyns.TabStop = False
        '
        'mnuSynonyms
        '
        Me.mnuSynonyms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSynonymsRemove})
        Me.mnuSynonyms.Name = "mnuSynonyms"
        Me.mnuSynonyms.Size = New System.Drawing.Size(207, 26)
        '
        'mnuSynonymsRemove
        '
        Me.mnuSynonymsRemove.Image = CType(resources.GetObject("mnuSynonymsRemove.Image"), System.Drawing.Image)
        Me.mnuSynonymsRemove.Name = "mnuSynonymsRemove"
        Me.mnuSynonymsRemove.Size = New System.Drawing.Size(206, 22)
        Me.mnuSynonymsRemove.Text = "&Remove From Synonyms"
        '
        'txtAddSyn
        '
        Me.txtAddSyn.AcceptsTab = True
        Me.txtAddSyn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAddSyn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddSyn.Location = New System.Drawing.Point(3, 155)
        Me.txtAddSyn.Multiline = True
        Me.txtAddSyn.Name = "txtAddSyn"
        Me.txtAddSyn.Size = New System.Drawing.Size(185, 20)
        Me.txtAddSyn.TabIndex = 7
        Me.txtAddSyn.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 157)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "&Add"
        '
        'tabSpinToolsSentence
        '
        Me.tabSpinToolsSentence.Controls.Add(Me.btnAddSentence)
        Me.tabSpinToolsSentence.Controls.Add(Me.txtAddSentence)
        Me.tabSpinToolsSentence.Controls.Add(Me.lstSentences)
        Me.tabSpinToolsSentence.Controls.Add(Me.Label2)
        Me.tabSpinToolsSentence.Image = Nothing
        Me.tabSpinToolsSentence.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabSpinToolsSentence.Location = New System.Drawing.Point(2, 23)
        Me.tabSpinToolsSentence.Name = "tabSpinToolsSentence"
        Me.tabSpinToolsSentence.ShowCloseButton = True
        Me.tabSpinToolsSentence.Size = New System.Drawing.Size(734, 181)
        Me.tabSpinToolsSentence.TabIndex = 2
        Me.tabSpinToolsSentence.Text = "Sentence"
        Me.tabSpinToolsSentence.ThemesEnabled = True
        '
        'btnAddSentence
        '
        Me.btnAddSentence.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddSentence.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnAddSentence.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.None
        Me.btnAddSentence.Location = New System.Drawing.Point(656, 154)
        Me.btnAddSentence.Name = "btnAddSentence"
        Me.btnAddSentence.Size = New System.Drawing.Size(75, 23)
        Me.btnAddSentence.TabIndex = 10
        Me.btnAddSentence.Text = "Add"
        Me.btnAddSentence.UseVisualStyle = True
        Me.btnAddSentence.UseVisualStyleBackColor = True
        '
        'txtAddSentence
        '
        Me.txtAddSentence.AcceptsTab = True
        Me.txtAddSentence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddSentence.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddSentence.Location = New System.Drawing.Point(3, 155)
        Me.txtAddSentence.Multiline = True
        Me.txtAddSentence.Name = "txtAddSentence"
        Me.txtAddSentence.Size = New System.Drawing.Size(647, 20)
        Me.txtAddSentence.TabIndex = 9
        Me.txtAddSentence.TabStop = False
        '
        'lstSentences
        '
        Me.lstSentences.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSentences.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSentences.FormattingEnabled = True
        Me.lstSentences.ItemHeight = 16
        Me.lstSentences.Location = New System.Drawing.Point(0, 0)
        Me.lstSentences.Name = "lstSentences"
        Me.lstSentences.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstSentences.Size = New System.Drawing.Size(736, 148)
        Me.lstSentences.TabIndex = 7
        Me.lstSentences.TabStop = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "&Add"
        '
        'tabSpinToolsParagraph
        '
        Me.tabSpinToolsParagraph.Controls.Add(Me.btnAddParagraph)
        Me.tabSpinToolsParagraph.Controls.Add(Me.txtAddParagraph)
        Me.tabSpinToolsParagraph.Controls.Add(Me.lstParagraphs)
        Me.tabSpinToolsParagraph.Controls.Add(Me.Label3)
        Me.tabSpinToolsParagraph.Image = Nothing
        Me.tabSpinToolsParagraph.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabSpinToolsParagraph.Location = New System.Drawing.Point(2, 23)
        Me.tabSpinToolsParagraph.Name = "tabSpinToolsParagraph"
        Me.tabSpinToolsParagraph.ShowCloseButton = True
        Me.tabSpinToolsParagraph.Size = New System.Drawing.Size(734, 181)
        Me.tabSpinToolsParagraph.TabIndex = 3
        Me.tabSpinToolsParagraph.Text = "Paragraph"
        Me.tabSpinToolsParagraph.ThemesEnabled = True
        '
        'btnAddParagraph
        '
        Me.btnAddParagraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddParagraph.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnAddParagraph.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.None
        Me.btnAddParagraph.Location = New System.Drawing.Point(655, 134)
        Me.btnAddParagraph.Name = "btnAddParagraph"
        Me.btnAddParagraph.Size = New System.Drawing.Size(75, 23)
        Me.btnAddParagraph.TabIndex = 13
        Me.btnAddParagraph.Text = "Add"
        Me.btnAddParagraph.UseVisualStyle = True
        Me.btnAddParagraph.UseVisualStyleBackColor = True
        '
        'txtAddParagraph
        '
        Me.txtAddParagraph.AcceptsTab = True
        Me.txtAddParagraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddParagraph.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddParagraph.Location = New System.Drawing.Point(2, 134)
        Me.txtAddParagraph.Multiline = True
        Me.txtAddParagraph.Name = "txtAddParagraph"
        Me.txtAddParagraph.Size = New System.Drawing.Size(647, 43)
        Me.txtAddParagraph.TabIndex = 12
        Me.txtAddParagraph.TabStop = False
        '
        'lstParagraphs
        '
        Me.lstParagraphs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstParagraphs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstParagraphs.FormattingEnabled = True
        Me.lstParagraphs.ItemHeight = 16
        Me.lstParagraphs.Location = New System.Drawing.Point(-1, 2)
        Me.lstParagraphs.Name = "lstParagraphs"
        Me.lstParagraphs.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstParagraphs.Size = New System.Drawing.Size(736, 116)
        Me.lstParagraphs.TabIndex = 11
        Me.lstParagraphs.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "&Add"
        '
        'tabSpinToolsEasySpin
        '
        Me.tabSpinToolsEasySpin.Controls.Add(Me.spinToolsEasySpin)
        Me.tabSpinToolsEasySpin.Image = Nothing
        Me.tabSpinToolsEasySpin.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabSpinToolsEasySpin.Location = New System.Drawing.Point(2, 23)
        Me.tabSpinToolsEasySpin.Name = "tabSpinToolsEasySpin"
        Me.tabSpinToolsEasySpin.ShowCloseButton = True
        Me.tabSpinToolsEasySpin.Size = New System.Drawing.Size(734, 181)
        Me.tabSpinToolsEasySpin.TabIndex = 4
        Me.tabSpinToolsEasySpin.Text = "EasySpin"
        Me.tabSpinToolsEasySpin.ThemesEnabled = True
        '
        'spinToolsEasySpin
        '
        Me.spinToolsEasySpin.BackColor = System.Drawing.Color.White
        Me.spinToolsEasySpin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spinToolsEasySpin.Location = New System.Drawing.Point(0, 0)
        Me.spinToolsEasySpin.Name = "spinToolsEasySpin"
        Me.spinToolsEasySpin.Size = New System.Drawing.Size(734, 181)
        Me.spinToolsEasySpin.TabIndex = 0
        Me.spinToolsEasySpin.WrapContents = True
        '
        'tabSpinToolsNestedSpin
        '
        Me.tabSpinToolsNestedSpin.Controls.Add(Me.spinToolsNestedSpin)
        Me.tabSpinToolsNestedSpin.Image = Nothing
        Me.tabSpinToolsNestedSpin.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabSpinToolsNestedSpin.Location = New System.Drawing.Point(2, 23)
        Me.tabSpinToolsNestedSpin.Name = "tabSpinToolsNestedSpin"
        Me.tabSpinToolsNestedSpin.ShowCloseButton = True
        Me.tabSpinToolsNestedSpin.Size = New System.Drawing.Size(734, 181)
        Me.tabSpinToolsNestedSpin.TabIndex = 5
        Me.tabSpinToolsNestedSpin.Text = "NestedSpin"
        Me.tabSpinToolsNestedSpin.ThemesEnabled = True
        '
        'spinToolsNestedSpin
        '
        Me.spinToolsNestedSpin.BackColor = System.Drawing.Color.White
        Me.spinToolsNestedSpin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spinToolsNestedSpin.Location = New System.Drawing.Point(0, 0)
        Me.spinToolsNestedSpin.Name = "spinToolsNestedSpin"
        Me.spinToolsNestedSpin.Size = New System.Drawing.Size(734, 181)
        Me.spinToolsNestedSpin.TabIndex = 0
        '
        'openFile
        '
        Me.openFile.Filter = "Articles (*.txt) and Projects (*.tbs)|*.txt;*.tbs"
        Me.openFile.Multiselect = True
        Me.openFile.Title = "Open"
        '
        'saveFile
        '
        Me.saveFile.DefaultExt = "*.txt"
        Me.saveFile.Filter = "Plain-Text File (*.txt)|*.txt"
        Me.saveFile.Title = "Save Current Article"
        '
        'rapidSpellAsYouType
        '
        Me.rapidSpellAsYouType.AddMenuText = "Add"
        Me.rapidSpellAsYouType.AllowAnyCase = False
        Me.rapidSpellAsYouType.AllowMixedCase = False
        Me.rapidSpellAsYouType.AutoCorrectEnabled = True
        Me.rapidSpellAsYouType.CheckAsYouType = True
        Me.rapidSpellAsYouType.CheckCompoundWords = False
        Me.rapidSpellAsYouType.CheckDisabledTextBoxes = False
        Me.rapidSpellAsYouType.CheckReadOnlyTextBoxes = False
        Me.rapidSpellAsYouType.ConsiderationRange = 500
        Me.rapidSpellAsYouType.ContextMenuStripEnabled = True
        Me.rapidSpellAsYouType.DictFilePath = Nothing
        Me.rapidSpellAsYouType.FindCapitalizedSuggestions = False
        Me.rapidSpellAsYouType.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.rapidSpellAsYouType.IgnoreAllMenuText = "Ignore All"
        Me.rapidSpellAsYouType.IgnoreCapitalizedWords = False
        Me.rapidSpellAsYouType.IgnoreIncorrectSentenceCapitalization = False
        Me.rapidSpellAsYouType.IgnoreInEnglishLowerCaseI = False
        Me.rapidSpellAsYouType.IgnoreMenuText = "Ignore"
        Me.rapidSpellAsYouType.IgnoreURLsAndEmailAddresses = True
        Me.rapidSpellAsYouType.IgnoreWordsWithDigits = True
        Me.rapidSpellAsYouType.IgnoreXML = False
        Me.rapidSpellAsYouType.IncludeUserDictionaryInSuggestions = False
        Me.rapidSpellAsYouType.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.rapidSpellAsYouType.LookIntoHyphenatedText = True
        Me.rapidSpellAsYouType.OptionsEnabled = True
        Me.rapidSpellAsYouType.OptionsFileName = "RapidSpell_UserSettings.xml"
        Me.rapidSpellAsYouType.OptionsStorageLocation = Keyoti.RapidSpell.Options.UserOptions.StorageType.Software
        Me.rapidSpellAsYouType.RemoveDuplicateWordText = "Remove duplicate word"
        Me.rapidSpellAsYouType.SeparateHyphenWords = False
        Me.rapidSpellAsYouType.ShowAddMenuOption = True
        Me.rapidSpellAsYouType.ShowCutCopyPasteMenuOnTextBoxBase = True
        Me.rapidSpellAsYouType.ShowSuggestionsContextMenu = True
        Me.rapidSpellAsYouType.ShowSuggestionsWhenTextIsSelected = False
        Me.rapidSpellAsYouType.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.Hybrid
        Me.rapidSpellAsYouType.SuggestSplitWords = True
        Me.rapidSpellAsYouType.TextBoxBase = Nothing
        Me.rapidSpellAsYouType.TextComponent = Nothing
        Me.rapidSpellAsYouType.UnderlineColor = System.Drawing.Color.Red
        Me.rapidSpellAsYouType.UnderlineStyle = Keyoti.RapidSpell.UnderlineStyle.Squiggle
        Me.rapidSpellAsYouType.UpdateAllTextBoxes = True
        Me.rapidSpellAsYouType.UserDictionaryFile = Nothing
        Me.rapidSpellAsYouType.V2Parser = True
        Me.rapidSpellAsYouType.WarnDuplicates = True
        '
        'rapidSpellDialogBox
        '
        Me.rapidSpellDialogBox.AllOperationScope = Keyoti.RapidSpell.OperationScope.ClickedTextBoxOnly
        Me.rapidSpellDialogBox.AllowAnyCase = False
        Me.rapidSpellDialogBox.AllowMixedCase = False
        Me.rapidSpellDialogBox.AlwaysShowDialog = False
        Me.rapidSpellDialogBox.BackColor = System.Drawing.Color.Empty
        Me.rapidSpellDialogBox.CheckCompoundWords = False
        Me.rapidSpellDialogBox.CheckDisabledTextBoxes = False
        Me.rapidSpellDialogBox.CheckFromStartOfTextOnMultiples = True
        Me.rapidSpellDialogBox.CheckReadOnlyTextBoxes = False
        Me.rapidSpellDialogBox.ConsiderationRange = 500
        Me.rapidSpellDialogBox.ControlBox = True
        Me.rapidSpellDialogBox.DictFilePath = Nothing
        Me.rapidSpellDialogBox.FindCapitalizedSuggestions = False
        Me.rapidSpellDialogBox.ForeColor = System.Drawing.Color.Empty
        Me.rapidSpellDialogBox.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.rapidSpellDialogBox.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.rapidSpellDialogBox.Icon = Nothing
        Me.rapidSpellDialogBox.IgnoreCapitalizedWords = False
        Me.rapidSpellDialogBox.IgnoreIncorrectSentenceCapitalization = False
        Me.rapidSpellDialogBox.IgnoreInEnglishLowerCaseI = False
        Me.rapidSpellDialogBox.IgnoreURLsAndEmailAddresses = True
        Me.rapidSpellDialogBox.IgnoreWordsWithDigits = True
        Me.rapidSpellDialogBox.IgnoreXML = False
        Me.rapidSpellDialogBox.IncludeUserDictionaryInSuggestions = False
        Me.rapidSpellDialogBox.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.rapidSpellDialogBox.Location = New System.Drawing.Point(300, 200)
        Me.rapidSpellDialogBox.LookIntoHyphenatedText = True
        Me.rapidSpellDialogBox.MdiParent = Nothing
        Me.rapidSpellDialogBox.MinimizeBox = True
        Me.rapidSpellDialogBox.Modal = True
        Me.rapidSpellDialogBox.ModalAutoDispose = True
        Me.rapidSpellDialogBox.ModalOwner = Nothing
        Me.rapidSpellDialogBox.OptionsEnabled = True
        Me.rapidSpellDialogBox.OptionsFileName = "RapidSpell_UserSettings.xml"
        Me.rapidSpellDialogBox.OptionsStorageLocation = Keyoti.RapidSpell.Options.UserOptions.StorageType.Software
        Me.rapidSpellDialogBox.QueryTextBoxMultiline = True
        Me.rapidSpellDialogBox.SeparateHyphenWords = False
        Me.rapidSpellDialogBox.ShowContextSentence = True
        Me.rapidSpellDialogBox.ShowFinishedBoxAtEnd = True
        Me.rapidSpellDialogBox.ShowInTaskbar = False
        Me.rapidSpellDialogBox.ShowOptionForCheckAsYouType = False
        Me.rapidSpellDialogBox.ShowOptionsButton = True
        Me.rapidSpellDialogBox.ShowUndoButton = True
        Me.rapidSpellDialogBox.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.rapidSpellDialogBox.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.rapidSpellDialogBox.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.Hybrid
        Me.rapidSpellDialogBox.SuggestSplitWords = True
        Me.rapidSpellDialogBox.TextBoxBaseToCheck = Nothing
        Me.rapidSpellDialogBox.Texts.AddButtonText = "A&dd"
        Me.rapidSpellDialogBox.Texts.CancelButtonText = "Canc&el"
        Me.rapidSpellDialogBox.Texts.ChangeAllButtonText = "Chan&ge All"
        Me.rapidSpellDialogBox.Texts.ChangeButtonText = "&Change"
        Me.rapidSpellDialogBox.Texts.CheckCompletePopUpText = "The spelling check is complete."
        Me.rapidSpellDialogBox.Texts.CheckCompletePopUpTitle = "Spelling"
        Me.rapidSpellDialogBox.Texts.CheckingSpellingText = "Checking Document..."
        Me.rapidSpellDialogBox.Texts.DialogTitleText = "Spelling"
        Me.rapidSpellDialogBox.Texts.FindingSuggestionsLabelText = "Finding Suggestions..."
        Me.rapidSpellDialogBox.Texts.FindSuggestionsLabelText = "Find Suggestions?"
        Me.rapidSpellDialogBox.Texts.FinishedCheckingSelectionPopUpText = "Finished checking selection, would you like to check the rest of the text?"
        Me.rapidSpellDialogBox.Texts.FinishedCheckingSelectionPopUpTitle = "Finished Checking Selection"
        Me.rapidSpellDialogBox.Texts.IgnoreAllButtonText = "Ignore &All"
        Me.rapidSpellDialogBox.Texts.IgnoreButtonText = "&Ignore"
        Me.rapidSpellDialogBox.Texts.InDictionaryLabelText = "In Dictionary:"
        Me.rapidSpellDialogBox.Texts.LoadingDictionaryText = "Loading Dictionary..."
        Me.rapidSpellDialogBox.Texts.NoSuggestionsText = "No Suggestions."
        Me.rapidSpellDialogBox.Texts.NotInDictionaryLabelText = "Not In Dictionary:"
        Me.rapidSpellDialogBox.Texts.OptionsButtonText = "Options..."
        Me.rapidSpellDialogBox.Texts.OptionsFormAdvancedSettingsText = "Advanced Settings"
        Me.rapidSpellDialogBox.Texts.OptionsFormAlwaysSuggestCorrectionsText = "Always suggest corrections"
        Me.rapidSpellDialogBox.Texts.OptionsFormBasicSettingsText = "Basic Settings"
        Me.rapidSpellDialogBox.Texts.OptionsFormCancelText = "Cancel"
        Me.rapidSpellDialogBox.Texts.OptionsFormCheckAsYouTypeText = "Check spelling as you type"
        Me.rapidSpellDialogBox.Texts.OptionsFormIgnoreImproperCaseText = "Ignore improper case (eg. ""australia"", ""tABle"")"
        Me.rapidSpellDialogBox.Texts.OptionsFormIgnoreInternetAddressesText = "Ignore internet addresses and emails"
        Me.rapidSpellDialogBox.Texts.OptionsFormIgnoreWordsInUppercaseText = "Ignore words in UPPERCASE"
        Me.rapidSpellDialogBox.Texts.OptionsFormIgnoreWordsWithNumbersText = "Ignore words with numbers"
        Me.rapidSpellDialogBox.Texts.OptionsFormOKText = "OK"
        Me.rapidSpellDialogBox.Texts.OptionsFormRecheckTextText = "Recheck Text"
        Me.rapidSpellDialogBox.Texts.OptionsFormSuggestFromMainDictionaryOnlyText = "Suggest from main dictionary only"
        Me.rapidSpellDialogBox.Texts.OptionsFormTitleText = "Spelling"
        Me.rapidSpellDialogBox.Texts.OptionsFormUserDictionaryEditText = "User Dictionary..."
        Me.rapidSpellDialogBox.Texts.RemoveDuplicateWordText = "Remove duplicate word"
        Me.rapidSpellDialogBox.Texts.ResumeButtonText = "&Resume"
        Me.rapidSpellDialogBox.Texts.SuggestionsLabelText = "Suggestions:"
        Me.rapidSpellDialogBox.Texts.UndoButtonText = "Undo"
        Me.rapidSpellDialogBox.Texts.UserDictionaryFormAddText = "Add"
        Me.rapidSpellDialogBox.Texts.UserDictionaryFormCancelText = "Cancel"
        Me.rapidSpellDialogBox.Texts.UserDictionaryFormContentsText = "User Dictionary Contents"
        Me.rapidSpellDialogBox.Texts.UserDictionaryFormDeleteText = "Delete"
        Me.rapidSpellDialogBox.Texts.UserDictionaryFormDictionaryLabelText = "Dictionary:"
        Me.rapidSpellDialogBox.Texts.UserDictionaryFormOKText = "OK"
        Me.rapidSpellDialogBox.Texts.UserDictionaryFormTitleText = "User Dictionary"
        Me.rapidSpellDialogBox.Texts.UserDictionaryFormWordLabelText = "Word:"
        Me.rapidSpellDialogBox.ThirdPartyTextComponentToCheck = Nothing
        Me.rapidSpellDialogBox.TopLevel = True
        Me.rapidSpellDialogBox.TopMost = False
        Me.rapidSpellDialogBox.UserDictionaryFile = Nothing
        Me.rapidSpellDialogBox.V2Parser = True
        Me.rapidSpellDialogBox.WarnDuplicates = True
        '
        'saveZip
        '
        Me.saveZip.Filter = "Zip Archive (*.zip)|*.zip"
        Me.saveZip.Title = "Save Generate Articles"
        '
        'openFolder
        '
        Me.openFolder.Description = "Select a folder containing one or more plain-text (*.txt) files.  The text files " &
    "in the selected folder will be replaced with their new spun versions."
        Me.openFolder.ShowNewFolderButton = False
        '
        'timerAutoSave
        '
        Me.timerAutoSave.Enabled = True
        Me.timerAutoSave.Interval = 60000
        '
        'saveProject
        '
        Me.saveProject.DefaultExt = "*.txt"
        Me.saveProject.Filter = "RenriMex Project (*.tbs)|*.tbs"
        Me.saveProject.Title = "Save Project"
        '
        'openProjectFiles
        '
        Me.openProjectFiles.Filter = "Plain-Text Files (*.txt) |*.txt"
        Me.openProjectFiles.Multiselect = True
        Me.openProjectFiles.Title = "Open"
        '
        'ToolStripTabItem1
        '
        Me.ToolStripTabItem1.Name = "ToolStripTabItem1"
        '
        'ToolStripTabItem1.Panel
        '
        Me.ToolStripTabItem1.Panel.Name = ""
        Me.ToolStripTabItem1.Panel.ScrollPosition = 0
        Me.ToolStripTabItem1.Panel.TabIndex = 0
        Me.ToolStripTabItem1.Panel.Text = "Super Spinner"
        Me.ToolStripTabItem1.Position = -1
        Me.ToolStripTabItem1.Size = New System.Drawing.Size(80, 19)
        Me.ToolStripTabItem1.Text = "Super Spinner"
        '
        'ToolStripTabItem3
        '
        Me.ToolStripTabItem3.Name = "ToolStripTabItem3"
        '
        'ToolStripTabItem3.Panel
        '
        Me.ToolStripTabItem3.Panel.Name = ""
        Me.ToolStripTabItem3.Panel.ScrollPosition = 0
        Me.ToolStripTabItem3.Panel.TabIndex = 0
        Me.ToolStripTabItem3.Panel.Text = "Super Spinner"
        Me.ToolStripTabItem3.Position = -1
        Me.ToolStripTabItem3.Size = New System.Drawing.Size(80, 19)
        Me.ToolStripTabItem3.Text = "Super Spinner"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(993, 602)
        Me.ColorScheme = Syncfusion.Windows.Forms.Tools.RibbonForm.ColorSchemeType.Blue
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.ribbonControl)
        Me.Controls.Add(Me.panDockingControls)
        Me.HelpButtonImage = CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "MainForm"
        Me.Text = "RenriMex 3.0"
        CType(Me.MainFormDockingManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvwProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuProject.ResumeLayout(False)
        Me.panFindReplace.ResumeLayout(False)
        CType(Me.ribbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ribbonControl.ResumeLayout(False)
        Me.ribbonControl.PerformLayout()
        Me.toolTabSpinTools.Panel.ResumeLayout(False)
        Me.toolTabSpinTools.Panel.PerformLayout()
        Me.toolStripIdentifySynonyms.ResumeLayout(False)
        Me.toolStripIdentifySynonyms.PerformLayout()
        Me.toolStripAutoTools.ResumeLayout(False)
        Me.toolStripAutoTools.PerformLayout()
        Me.toolStripFavorites.ResumeLayout(False)
        Me.toolStripFavorites.PerformLayout()
        Me.toolStripAdvanced.ResumeLayout(False)
        Me.toolStripAdvanced.PerformLayout()
        Me.toolStripUndo.ResumeLayout(False)
        Me.toolStripUndo.PerformLayout()
        Me.toolStripClipboard.ResumeLayout(False)
        Me.toolStripClipboard.PerformLayout()
        Me.toolStripSpellCheck.ResumeLayout(False)
        Me.toolStripSpellCheck.PerformLayout()
        Me.toolTabSuperSpinner.Panel.ResumeLayout(False)
        Me.ToolStripEx1.ResumeLayout(False)
        Me.ToolStripEx1.PerformLayout()
        Me.toolTabProject.Panel.ResumeLayout(False)
        Me.toolTabProject.Panel.PerformLayout()
        Me.toolStripProject.ResumeLayout(False)
        Me.toolStripProject.PerformLayout()
        Me.toolTabPublish.Panel.ResumeLayout(False)
        Me.toolTabPublish.Panel.PerformLayout()
        Me.toolStripGenerate.ResumeLayout(False)
        Me.toolStripGenerate.PerformLayout()
        Me.toolStripPublish.ResumeLayout(False)
        Me.toolStripPublish.PerformLayout()
        Me.toolStripExport.ResumeLayout(False)
        Me.toolStripExport.PerformLayout()
        Me.toolStripCompare.ResumeLayout(False)
        Me.toolStripCompare.PerformLayout()
        Me.toolTabSettings.Panel.ResumeLayout(False)
        Me.toolTabSettings.Panel.PerformLayout()
        Me.toolStripProtectedTerms.ResumeLayout(False)
        Me.toolStripProtectedTerms.PerformLayout()
        Me.toolStripSpinColors.ResumeLayout(False)
        Me.toolStripSpinColors.PerformLayout()
        Me.toolStripArticleFont.ResumeLayout(False)
        Me.toolStripArticleFont.PerformLayout()
        Me.toolStripCopyscape.ResumeLayout(False)
        Me.toolStripCopyscape.PerformLayout()
        Me.toolStripPerformance.ResumeLayout(False)
        Me.toolStripPerformance.PerformLayout()
        Me.toolTabThesaurus.Panel.ResumeLayout(False)
        Me.ToolStripEx2.ResumeLayout(False)
        Me.ToolStripEx2.PerformLayout()
        Me.toolTabHelp.Panel.ResumeLayout(False)
        Me.toolTabHelp.Panel.PerformLayout()
        Me.toolStripHelp.ResumeLayout(False)
        Me.toolStripHelp.PerformLayout()
        Me.statusStrip.ResumeLayout(False)
        Me.panDockingControls.ResumeLayout(False)
        Me.splitArticlesSpinTools.Panel1.ResumeLayout(False)
        Me.splitArticlesSpinTools.Panel2.ResumeLayout(False)
        Me.splitArticlesSpinTools.ResumeLayout(False)
        Me.splitArticlesCurrentSentence.Panel1.ResumeLayout(False)
        Me.splitArticlesCurrentSentence.Panel2.ResumeLayout(False)
        Me.splitArticlesCurrentSentence.ResumeLayout(False)
        CType(Me.tabArticles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabSpinTools, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSpinTools.ResumeLayout(False)
        Me.tabSpinToolsWordPhrase.ResumeLayout(False)
        Me.tabSpinToolsWordPhrase.PerformLayout()
        Me.mnuSynonyms.ResumeLayout(False)
        Me.tabSpinToolsSentence.ResumeLayout(False)
        Me.tabSpinToolsSentence.PerformLayout()
        Me.tabSpinToolsParagraph.ResumeLayout(False)
        Me.tabSpinToolsParagraph.PerformLayout()
        Me.tabSpinToolsEasySpin.ResumeLayout(False)
        Me.tabSpinToolsNestedSpin.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
