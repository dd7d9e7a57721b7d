<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpinDocumentTab
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SpinDocumentTabPage = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.tabArticle = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.spinDoc = New RenriMex.SpinDocument()
        Me.rtfWorking = New RenriMex.RichTextBoxScroll(Me.components)
        Me.RichTextBoxScroll1 = New RenriMex.RichTextBoxScroll(Me.components)
        Me.RichTextBoxScroll2 = New RenriMex.RichTextBoxScroll(Me.components)
        Me.tabEasySpin = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.easySpinArticle = New RenriMex.EasySpin()
        Me.tabSpunArticle = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnGrammar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnSpunTBSCheck = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnSpunCopyscapeCheck = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnSpunNewSpin = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.tabSpunArticleSubtabs = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.tabPlainText = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.txtSpun = New RenriMex.RichTextBoxScroll(Me.components)
        Me.webSpun = New System.Windows.Forms.WebBrowser()
        Me.tabHTMLPreview = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.webPreview = New System.Windows.Forms.WebBrowser()
        Me.tabFlatSpin = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnNewSpin = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtFlatSpin = New RenriMex.RichTextBoxScroll(Me.components)
        Me.tabEncode = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnEncode = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtEncode = New System.Windows.Forms.RichTextBox()
        Me.tabGrammar = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnCheckGrammarAgain = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.rtfGrammar = New RenriMex.RichTextBoxScroll(Me.components)
        Me.mnuGrammar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tabCopyscape = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnTBSCheck = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnCopyscapeCheck = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.txtCopyscape = New RenriMex.RichTextBoxScroll(Me.components)
        Me.tabDataMerge = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnMergeDataClear = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnDataMerge = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnDataLoad = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.lvwData = New System.Windows.Forms.ListView()
        Me.label8 = New System.Windows.Forms.Label()
        Me.dataOpen = New System.Windows.Forms.OpenFileDialog()
        CType(Me.SpinDocumentTabPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SpinDocumentTabPage.SuspendLayout()
        Me.tabArticle.SuspendLayout()
        Me.spinDoc.SuspendLayout()
        Me.tabEasySpin.SuspendLayout()
        Me.tabSpunArticle.SuspendLayout()
        CType(Me.tabSpunArticleSubtabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSpunArticleSubtabs.SuspendLayout()
        Me.tabPlainText.SuspendLayout()
        Me.tabHTMLPreview.SuspendLayout()
        Me.tabFlatSpin.SuspendLayout()
        Me.tabEncode.SuspendLayout()
        Me.tabGrammar.SuspendLayout()
        Me.tabCopyscape.SuspendLayout()
        Me.tabDataMerge.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpinDocumentTabPage
        '
        Me.SpinDocumentTabPage.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SpinDocumentTabPage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpinDocumentTabPage.Controls.Add(Me.tabArticle)
        Me.SpinDocumentTabPage.Controls.Add(Me.tabEasySpin)
        Me.SpinDocumentTabPage.Controls.Add(Me.tabSpunArticle)
        Me.SpinDocumentTabPage.Controls.Add(Me.tabFlatSpin)
        Me.SpinDocumentTabPage.Controls.Add(Me.tabEncode)
        Me.SpinDocumentTabPage.Controls.Add(Me.tabGrammar)
        Me.SpinDocumentTabPage.Controls.Add(Me.tabCopyscape)
        Me.SpinDocumentTabPage.Controls.Add(Me.tabDataMerge)
        Me.SpinDocumentTabPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpinDocumentTabPage.Location = New System.Drawing.Point(0, 0)
        Me.SpinDocumentTabPage.Name = "SpinDocumentTabPage"
        Me.SpinDocumentTabPage.Size = New System.Drawing.Size(763, 378)
        Me.SpinDocumentTabPage.TabGap = 10
        Me.SpinDocumentTabPage.TabIndex = 2
        Me.SpinDocumentTabPage.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.SpinDocumentTabPage.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererOffice2007)
        '
        'tabArticle
        '
        Me.tabArticle.Controls.Add(Me.spinDoc)
        Me.tabArticle.Image = Nothing
        Me.tabArticle.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabArticle.Location = New System.Drawing.Point(0, 21)
        Me.tabArticle.Name = "tabArticle"
        Me.tabArticle.Size = New System.Drawing.Size(763, 357)
        Me.tabArticle.TabIndex = 1
        Me.tabArticle.Text = "Article"
        Me.tabArticle.ThemesEnabled = False
        '
        'spinDoc
        '
        Me.spinDoc.Controls.Add(Me.rtfWorking)
        Me.spinDoc.Controls.Add(Me.RichTextBoxScroll1)
        Me.spinDoc.Controls.Add(Me.RichTextBoxScroll2)
        Me.spinDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spinDoc.HasChanges = False
        Me.spinDoc.IgnoreChanges = False
        Me.spinDoc.Location = New System.Drawing.Point(0, 0)
        Me.spinDoc.Name = "spinDoc"
        Me.spinDoc.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.spinDoc.SelectionType = RenriMex.SpinDocument.SelectionTypeEnum.Word
        Me.spinDoc.Size = New System.Drawing.Size(763, 357)
        Me.spinDoc.TabIndex = 0
        '
        'rtfWorking
        '
        Me.rtfWorking.ContextMenuDefault = Nothing
        Me.rtfWorking.Location = New System.Drawing.Point(2, 2)
        Me.rtfWorking.Name = "rtfWorking"
        Me.rtfWorking.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.rtfWorking.ShowCutCopyPasteContextMenu = False
        Me.rtfWorking.ShowCutCopyPasteContextMenuStrip = True
        Me.rtfWorking.Size = New System.Drawing.Size(100, 96)
        Me.rtfWorking.TabIndex = 1
        Me.rtfWorking.Text = ""
        Me.rtfWorking.UnderlineYOffset = 0
        Me.rtfWorking.UseAccurateBaselineOffsetMethod = False
        Me.rtfWorking.UseUndoCompatibleTextAccess = False
        Me.rtfWorking.Visible = False
        '
        'RichTextBoxScroll1
        '
        Me.RichTextBoxScroll1.ContextMenuDefault = Nothing
        Me.RichTextBoxScroll1.Location = New System.Drawing.Point(2, 2)
        Me.RichTextBoxScroll1.Name = "RichTextBoxScroll1"
        Me.RichTextBoxScroll1.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.RichTextBoxScroll1.ShowCutCopyPasteContextMenu = False
        Me.RichTextBoxScroll1.ShowCutCopyPasteContextMenuStrip = True
        Me.RichTextBoxScroll1.Size = New System.Drawing.Size(100, 96)
        Me.RichTextBoxScroll1.TabIndex = 1
        Me.RichTextBoxScroll1.Text = ""
        Me.RichTextBoxScroll1.UnderlineYOffset = 0
        Me.RichTextBoxScroll1.UseAccurateBaselineOffsetMethod = False
        Me.RichTextBoxScroll1.UseUndoCompatibleTextAccess = False
        Me.RichTextBoxScroll1.Visible = False
        '
        'RichTextBoxScroll2
        '
        Me.RichTextBoxScroll2.AcceptsTab = True
        Me.RichTextBoxScroll2.ContextMenuDefault = Nothing
        Me.RichTextBoxScroll2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxScroll2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxScroll2.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxScroll2.Name = "RichTextBoxScroll2"
        Me.RichTextBoxScroll2.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.RichTextBoxScroll2.ShowCutCopyPasteContextMenu = False
        Me.RichTextBoxScroll2.ShowCutCopyPasteContextMenuStrip = True
        Me.RichTextBoxScroll2.Size = New System.Drawing.Size(763, 357)
        Me.RichTextBoxScroll2.TabIndex = 0
        Me.RichTextBoxScroll2.Text = ""
        Me.RichTextBoxScroll2.UnderlineYOffset = 0
        Me.RichTextBoxScroll2.UseAccurateBaselineOffsetMethod = False
        Me.RichTextBoxScroll2.UseUndoCompatibleTextAccess = False
        '
        'tabEasySpin
        '
        Me.tabEasySpin.Controls.Add(Me.easySpinArticle)
        Me.tabEasySpin.Image = Nothing
        Me.tabEasySpin.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabEasySpin.Location = New System.Drawing.Point(0, 21)
        Me.tabEasySpin.Name = "tabEasySpin"
        Me.tabEasySpin.Size = New System.Drawing.Size(763, 357)
        Me.tabEasySpin.TabIndex = 2
        Me.tabEasySpin.Text = "EasySpin"
        Me.tabEasySpin.ThemesEnabled = False
        '
        'easySpinArticle
        '
        Me.easySpinArticle.BackColor = System.Drawing.Color.White
        Me.easySpinArticle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.easySpinArticle.Location = New System.Drawing.Point(0, 0)
        Me.easySpinArticle.Name = "easySpinArticle"
        Me.easySpinArticle.Size = New System.Drawing.Size(763, 357)
        Me.easySpinArticle.TabIndex = 0
        Me.easySpinArticle.WrapContents = True
        '
        'tabSpunArticle
        '
        Me.tabSpunArticle.BackColor = System.Drawing.Color.White
        Me.tabSpunArticle.Controls.Add(Me.btnGrammar)
        Me.tabSpunArticle.Controls.Add(Me.btnSpunTBSCheck)
        Me.tabSpunArticle.Controls.Add(Me.btnSpunCopyscapeCheck)
        Me.tabSpunArticle.Controls.Add(Me.btnSpunNewSpin)
        Me.tabSpunArticle.Controls.Add(Me.tabSpunArticleSubtabs)
        Me.tabSpunArticle.Image = Nothing
        Me.tabSpunArticle.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabSpunArticle.Location = New System.Drawing.Point(0, 21)
        Me.tabSpunArticle.Name = "tabSpunArticle"
        Me.tabSpunArticle.Size = New System.Drawing.Size(763, 357)
        Me.tabSpunArticle.TabIndex = 3
        Me.tabSpunArticle.Text = "Spun Article"
        Me.tabSpunArticle.ThemesEnabled = False
        '
        'btnGrammar
        '
        Me.btnGrammar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGrammar.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnGrammar.Location = New System.Drawing.Point(318, 331)
        Me.btnGrammar.Name = "btnGrammar"
        Me.btnGrammar.Size = New System.Drawing.Size(111, 23)
        Me.btnGrammar.TabIndex = 5
        Me.btnGrammar.Text = "Check Grammar"
        Me.btnGrammar.UseVisualStyle = True
        '
        'btnSpunTBSCheck
        '
        Me.btnSpunTBSCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSpunTBSCheck.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnSpunTBSCheck.Location = New System.Drawing.Point(201, 331)
        Me.btnSpunTBSCheck.Name = "btnSpunTBSCheck"
        Me.btnSpunTBSCheck.Size = New System.Drawing.Size(111, 23)
        Me.btnSpunTBSCheck.TabIndex = 4
        Me.btnSpunTBSCheck.Text = "TBS Check"
        Me.btnSpunTBSCheck.UseVisualStyle = True
        '
        'btnSpunCopyscapeCheck
        '
        Me.btnSpunCopyscapeCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSpunCopyscapeCheck.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnSpunCopyscapeCheck.Location = New System.Drawing.Point(84, 331)
        Me.btnSpunCopyscapeCheck.Name = "btnSpunCopyscapeCheck"
        Me.btnSpunCopyscapeCheck.Size = New System.Drawing.Size(111, 23)
        Me.btnSpunCopyscapeCheck.TabIndex = 3
        Me.btnSpunCopyscapeCheck.Text = "Copyscape Check"
        Me.btnSpunCopyscapeCheck.UseVisualStyle = True
        '
        'btnSpunNewSpin
        '
        Me.btnSpunNewSpin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSpunNewSpin.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnSpunNewSpin.Location = New System.Drawing.Point(3, 331)
        Me.btnSpunNewSpin.Name = "btnSpunNewSpin"
        Me.btnSpunNewSpin.Size = New System.Drawing.Size(75, 23)
        Me.btnSpunNewSpin.TabIndex = 2
        Me.btnSpunNewSpin.Text = "New Spin"
        Me.btnSpunNewSpin.UseVisualStyle = True
        '
        'tabSpunArticleSubtabs
        '
        Me.tabSpunArticleSubtabs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabSpunArticleSubtabs.Controls.Add(Me.tabPlainText)
        Me.tabSpunArticleSubtabs.Controls.Add(Me.tabHTMLPreview)
        Me.tabSpunArticleSubtabs.Location = New System.Drawing.Point(0, 0)
        Me.tabSpunArticleSubtabs.Name = "tabSpunArticleSubtabs"
        Me.tabSpunArticleSubtabs.Size = New System.Drawing.Size(763, 325)
        Me.tabSpunArticleSubtabs.TabIndex = 0
        Me.tabSpunArticleSubtabs.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererVS2008)
        Me.tabSpunArticleSubtabs.ThemesEnabled = True
        '
        'tabPlainText
        '
        Me.tabPlainText.Controls.Add(Me.txtSpun)
        Me.tabPlainText.Controls.Add(Me.webSpun)
        Me.tabPlainText.Image = Nothing
        Me.tabPlainText.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabPlainText.Location = New System.Drawing.Point(3, 2)
        Me.tabPlainText.Name = "tabPlainText"
        Me.tabPlainText.Size = New System.Drawing.Size(756, 319)
        Me.tabPlainText.TabIndex = 1
        Me.tabPlainText.Text = "Plain Text"
        Me.tabPlainText.ThemesEnabled = True
        '
        'txtSpun
        '
        Me.txtSpun.ContextMenuDefault = Nothing
        Me.txtSpun.Location = New System.Drawing.Point(3, 3)
        Me.txtSpun.Name = "txtSpun"
        Me.txtSpun.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.txtSpun.ShowCutCopyPasteContextMenu = False
        Me.txtSpun.ShowCutCopyPasteContextMenuStrip = True
        Me.txtSpun.Size = New System.Drawing.Size(100, 96)
        Me.txtSpun.TabIndex = 4
        Me.txtSpun.Text = ""
        Me.txtSpun.UnderlineYOffset = 0
        Me.txtSpun.UseAccurateBaselineOffsetMethod = False
        Me.txtSpun.UseUndoCompatibleTextAccess = False
        Me.txtSpun.Visible = False
        '
        'webSpun
        '
        Me.webSpun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webSpun.Location = New System.Drawing.Point(0, 0)
        Me.webSpun.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webSpun.Name = "webSpun"
        Me.webSpun.Size = New System.Drawing.Size(756, 319)
        Me.webSpun.TabIndex = 1
        '
        'tabHTMLPreview
        '
        Me.tabHTMLPreview.Controls.Add(Me.webPreview)
        Me.tabHTMLPreview.Image = Nothing
        Me.tabHTMLPreview.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabHTMLPreview.Location = New System.Drawing.Point(3, 2)
        Me.tabHTMLPreview.Name = "tabHTMLPreview"
        Me.tabHTMLPreview.Size = New System.Drawing.Size(756, 319)
        Me.tabHTMLPreview.TabIndex = 2
        Me.tabHTMLPreview.Text = "HTML Preview"
        Me.tabHTMLPreview.ThemesEnabled = True
        '
        'webPreview
        '
        Me.webPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webPreview.Location = New System.Drawing.Point(0, 0)
        Me.webPreview.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webPreview.Name = "webPreview"
        Me.webPreview.Size = New System.Drawing.Size(756, 319)
        Me.webPreview.TabIndex = 2
        '
        'tabFlatSpin
        '
        Me.tabFlatSpin.BackColor = System.Drawing.Color.White
        Me.tabFlatSpin.Controls.Add(Me.btnNewSpin)
        Me.tabFlatSpin.Controls.Add(Me.txtFlatSpin)
        Me.tabFlatSpin.Image = Nothing
        Me.tabFlatSpin.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabFlatSpin.Location = New System.Drawing.Point(0, 21)
        Me.tabFlatSpin.Name = "tabFlatSpin"
        Me.tabFlatSpin.Size = New System.Drawing.Size(763, 357)
        Me.tabFlatSpin.TabIndex = 4
        Me.tabFlatSpin.Text = "Flat Spin"
        Me.tabFlatSpin.ThemesEnabled = False
        '
        'btnNewSpin
        '
        Me.btnNewSpin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewSpin.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnNewSpin.Location = New System.Drawing.Point(3, 331)
        Me.btnNewSpin.Name = "btnNewSpin"
        Me.btnNewSpin.Size = New System.Drawing.Size(75, 23)
        Me.btnNewSpin.TabIndex = 1
        Me.btnNewSpin.Text = "New Spin"
        Me.btnNewSpin.UseVisualStyle = True
        '
        'txtFlatSpin
        '
        Me.txtFlatSpin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtFlatSpin.BackColor = System.Drawing.Color.White
        Me.txtFlatSpin.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFlatSpin.Location = New System.Drawing.Point(0, 0)
        Me.txtFlatSpin.Name = "txtFlatSpin"
        Me.txtFlatSpin.ReadOnly = True
        Me.txtFlatSpin.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.txtFlatSpin.ShowCutCopyPasteContextMenu = True
        Me.txtFlatSpin.ShowCutCopyPasteContextMenuStrip = True
        Me.txtFlatSpin.Size = New System.Drawing.Size(763, 325)
        Me.txtFlatSpin.TabIndex = 0
        Me.txtFlatSpin.Text = ""
        Me.txtFlatSpin.UnderlineYOffset = 0
        Me.txtFlatSpin.UseAccurateBaselineOffsetMethod = False
        Me.txtFlatSpin.UseUndoCompatibleTextAccess = False
        '
        'tabEncode
        '
        Me.tabEncode.Controls.Add(Me.btnEncode)
        Me.tabEncode.Controls.Add(Me.txtEncode)
        Me.tabEncode.Image = Nothing
        Me.tabEncode.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabEncode.Location = New System.Drawing.Point(0, 21)
        Me.tabEncode.Name = "tabEncode"
        Me.tabEncode.Size = New System.Drawing.Size(763, 357)
        Me.tabEncode.TabIndex = 8
        Me.tabEncode.Text = "Encode"
        Me.tabEncode.ThemesEnabled = False
        '
        'btnEncode
        '
        Me.btnEncode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEncode.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnEncode.Location = New System.Drawing.Point(4, 330)
        Me.btnEncode.Name = "btnEncode"
        Me.btnEncode.Size = New System.Drawing.Size(111, 23)
        Me.btnEncode.TabIndex = 5
        Me.btnEncode.Text = "Encode Again"
        Me.btnEncode.UseVisualStyle = True
        '
        'txtEncode
        '
        Me.txtEncode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtEncode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEncode.Location = New System.Drawing.Point(4, 4)
        Me.txtEncode.Name = "txtEncode"
        Me.txtEncode.Size = New System.Drawing.Size(756, 320)
        Me.txtEncode.TabIndex = 0
        Me.txtEncode.Text = ""
        '
        'tabGrammar
        '
        Me.tabGrammar.Controls.Add(Me.btnCheckGrammarAgain)
        Me.tabGrammar.Controls.Add(Me.rtfGrammar)
        Me.tabGrammar.Image = Nothing
        Me.tabGrammar.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabGrammar.Location = New System.Drawing.Point(0, 21)
        Me.tabGrammar.Name = "tabGrammar"
        Me.tabGrammar.Size = New System.Drawing.Size(763, 357)
        Me.tabGrammar.TabIndex = 9
        Me.tabGrammar.Text = "Grammar"
        Me.tabGrammar.ThemesEnabled = False
        '
        'btnCheckGrammarAgain
        '
        Me.btnCheckGrammarAgain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCheckGrammarAgain.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnCheckGrammarAgain.Location = New System.Drawing.Point(4, 329)
        Me.btnCheckGrammarAgain.Name = "btnCheckGrammarAgain"
        Me.btnCheckGrammarAgain.Size = New System.Drawing.Size(111, 23)
        Me.btnCheckGrammarAgain.TabIndex = 6
        Me.btnCheckGrammarAgain.Text = "Check Grammar"
        Me.btnCheckGrammarAgain.UseVisualStyle = True
        '
        'rtfGrammar
        '
        Me.rtfGrammar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.rtfGrammar.ContextMenuDefault = Nothing
        Me.rtfGrammar.ContextMenuStrip = Me.mnuGrammar
        Me.rtfGrammar.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfGrammar.Location = New System.Drawing.Point(4, 3)
        Me.rtfGrammar.Name = "rtfGrammar"
        Me.rtfGrammar.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.rtfGrammar.ShowCutCopyPasteContextMenu = False
        Me.rtfGrammar.ShowCutCopyPasteContextMenuStrip = True
        Me.rtfGrammar.Size = New System.Drawing.Size(756, 320)
        Me.rtfGrammar.TabIndex = 1
        Me.rtfGrammar.Text = ""
        Me.rtfGrammar.UnderlineYOffset = 0
        Me.rtfGrammar.UseAccurateBaselineOffsetMethod = False
        Me.rtfGrammar.UseUndoCompatibleTextAccess = False
        '
        'mnuGrammar
        '
        Me.mnuGrammar.Name = "mnuGrammar"
        Me.mnuGrammar.Size = New System.Drawing.Size(61, 4)
        '
        'tabCopyscape
        '
        Me.tabCopyscape.BackColor = System.Drawing.Color.White
        Me.tabCopyscape.Controls.Add(Me.btnTBSCheck)
        Me.tabCopyscape.Controls.Add(Me.btnCopyscapeCheck)
        Me.tabCopyscape.Controls.Add(Me.txtCopyscape)
        Me.tabCopyscape.Image = Nothing
        Me.tabCopyscape.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabCopyscape.Location = New System.Drawing.Point(0, 21)
        Me.tabCopyscape.Name = "tabCopyscape"
        Me.tabCopyscape.Size = New System.Drawing.Size(763, 357)
        Me.tabCopyscape.TabIndex = 7
        Me.tabCopyscape.Text = "Duplicate Content"
        Me.tabCopyscape.ThemesEnabled = False
        '
        'btnTBSCheck
        '
        Me.btnTBSCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTBSCheck.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnTBSCheck.Location = New System.Drawing.Point(120, 328)
        Me.btnTBSCheck.Name = "btnTBSCheck"
        Me.btnTBSCheck.Size = New System.Drawing.Size(111, 23)
        Me.btnTBSCheck.TabIndex = 2
        Me.btnTBSCheck.Text = "TBS Check"
        Me.btnTBSCheck.UseVisualStyle = True
        '
        'btnCopyscapeCheck
        '
        Me.btnCopyscapeCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCopyscapeCheck.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnCopyscapeCheck.Location = New System.Drawing.Point(3, 328)
        Me.btnCopyscapeCheck.Name = "btnCopyscapeCheck"
        Me.btnCopyscapeCheck.Size = New System.Drawing.Size(111, 23)
        Me.btnCopyscapeCheck.TabIndex = 1
        Me.btnCopyscapeCheck.Text = "Copyscape Check"
        Me.btnCopyscapeCheck.UseVisualStyle = True
        '
        'txtCopyscape
        '
        Me.txtCopyscape.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCopyscape.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopyscape.Location = New System.Drawing.Point(3, 3)
        Me.txtCopyscape.Name = "txtCopyscape"
        Me.txtCopyscape.RTBScrollPos = New System.Drawing.Point(0, 0)
        Me.txtCopyscape.ShowCutCopyPasteContextMenu = True
        Me.txtCopyscape.ShowCutCopyPasteContextMenuStrip = True
        Me.txtCopyscape.Size = New System.Drawing.Size(757, 319)
        Me.txtCopyscape.TabIndex = 0
        Me.txtCopyscape.Text = ""
        Me.txtCopyscape.UnderlineYOffset = 0
        Me.txtCopyscape.UseAccurateBaselineOffsetMethod = False
        Me.txtCopyscape.UseUndoCompatibleTextAccess = False
        '
        'tabDataMerge
        '
        Me.tabDataMerge.Controls.Add(Me.btnMergeDataClear)
        Me.tabDataMerge.Controls.Add(Me.btnDataMerge)
        Me.tabDataMerge.Controls.Add(Me.btnDataLoad)
        Me.tabDataMerge.Controls.Add(Me.lvwData)
        Me.tabDataMerge.Controls.Add(Me.label8)
        Me.tabDataMerge.Image = Nothing
        Me.tabDataMerge.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabDataMerge.Location = New System.Drawing.Point(0, 21)
        Me.tabDataMerge.Name = "tabDataMerge"
        Me.tabDataMerge.Size = New System.Drawing.Size(763, 357)
        Me.tabDataMerge.TabIndex = 6
        Me.tabDataMerge.Text = "Data Merge"
        Me.tabDataMerge.ThemesEnabled = False
        '
        'btnMergeDataClear
        '
        Me.btnMergeDataClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMergeDataClear.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnMergeDataClear.Location = New System.Drawing.Point(294, 328)
        Me.btnMergeDataClear.Name = "btnMergeDataClear"
        Me.btnMergeDataClear.Size = New System.Drawing.Size(148, 23)
        Me.btnMergeDataClear.TabIndex = 8
        Me.btnMergeDataClear.Text = "Clear Merge Data"
        Me.btnMergeDataClear.UseVisualStyle = True
        Me.btnMergeDataClear.UseVisualStyleBackColor = True
        '
        'btnDataMerge
        '
        Me.btnDataMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDataMerge.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnDataMerge.Location = New System.Drawing.Point(140, 328)
        Me.btnDataMerge.Name = "btnDataMerge"
        Me.btnDataMerge.Size = New System.Drawing.Size(148, 23)
        Me.btnDataMerge.TabIndex = 7
        Me.btnDataMerge.Text = "Merge Data With Article"
        Me.btnDataMerge.UseVisualStyle = True
        Me.btnDataMerge.UseVisualStyleBackColor = True
        '
        'btnDataLoad
        '
        Me.btnDataLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDataLoad.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnDataLoad.Location = New System.Drawing.Point(3, 328)
        Me.btnDataLoad.Name = "btnDataLoad"
        Me.btnDataLoad.Size = New System.Drawing.Size(131, 23)
        Me.btnDataLoad.TabIndex = 5
        Me.btnDataLoad.Text = "Load Data From File"
        Me.btnDataLoad.UseVisualStyle = True
        Me.btnDataLoad.UseVisualStyleBackColor = True
        '
        'lvwData
        '
        Me.lvwData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwData.FullRowSelect = True
        Me.lvwData.GridLines = True
        Me.lvwData.HideSelection = False
        Me.lvwData.Location = New System.Drawing.Point(6, 26)
        Me.lvwData.MultiSelect = False
        Me.lvwData.Name = "lvwData"
        Me.lvwData.Size = New System.Drawing.Size(754, 296)
        Me.lvwData.TabIndex = 4
        Me.lvwData.UseCompatibleStateImageBehavior = False
        Me.lvwData.View = System.Windows.Forms.View.Details
        '
        'label8
        '
        Me.label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label8.Location = New System.Drawing.Point(0, 0)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(133, 23)
        Me.label8.TabIndex = 6
        Me.label8.Text = "Data Preview:"
        Me.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dataOpen
        '
        Me.dataOpen.Filter = "Comma Separated Values (*.csv)|*.csv"
        Me.dataOpen.Title = "Load Merge Data"
        '
        'SpinDocumentTab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SpinDocumentTabPage)
        Me.Name = "SpinDocumentTab"
        Me.Size = New System.Drawing.Size(763, 378)
        CType(Me.SpinDocumentTabPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SpinDocumentTabPage.ResumeLayout(False)
        Me.tabArticle.ResumeLayout(False)
        Me.spinDoc.ResumeLayout(False)
        Me.tabEasySpin.ResumeLayout(False)
        Me.tabSpunArticle.ResumeLayout(False)
        CType(Me.tabSpunArticleSubtabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSpunArticleSubtabs.ResumeLayout(False)
        Me.tabPlainText.ResumeLayout(False)
        Me.tabHTMLPreview.ResumeLayout(False)
        Me.tabFlatSpin.ResumeLayout(False)
        Me.tabEncode.ResumeLayout(False)
        Me.tabGrammar.ResumeLayout(False)
        Me.tabCopyscape.ResumeLayout(False)
        Me.tabDataMerge.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SpinDocumentTabPage As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents tabArticle As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents spinDoc As RenriMex.SpinDocument
    Friend WithEvents rtfWorking As RenriMex.RichTextBoxScroll
    Friend WithEvents RichTextBoxScroll1 As RenriMex.RichTextBoxScroll
    Friend WithEvents RichTextBoxScroll2 As RenriMex.RichTextBoxScroll
    Friend WithEvents tabEasySpin As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents tabSpunArticle As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents tabFlatSpin As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents tabDataMerge As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents easySpinArticle As RenriMex.EasySpin
    Friend WithEvents tabCopyscape As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents txtCopyscape As RenriMex.RichTextBoxScroll
    Friend WithEvents btnCopyscapeCheck As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents txtFlatSpin As RenriMex.RichTextBoxScroll
    Friend WithEvents btnNewSpin As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents tabSpunArticleSubtabs As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents tabPlainText As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents webSpun As System.Windows.Forms.WebBrowser
    Friend WithEvents tabHTMLPreview As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents webPreview As System.Windows.Forms.WebBrowser
    Friend WithEvents txtSpun As RenriMex.RichTextBoxScroll
    Friend WithEvents btnSpunNewSpin As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents btnDataMerge As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents btnDataLoad As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents lvwData As System.Windows.Forms.ListView
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents dataOpen As System.Windows.Forms.OpenFileDialog
    Private WithEvents btnMergeDataClear As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnSpunCopyscapeCheck As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnTBSCheck As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnSpunTBSCheck As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents btnGrammar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents tabEncode As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents txtEncode As System.Windows.Forms.RichTextBox
    Friend WithEvents btnEncode As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents tabGrammar As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents btnCheckGrammarAgain As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents rtfGrammar As RenriMex.RichTextBoxScroll
    Friend WithEvents mnuGrammar As System.Windows.Forms.ContextMenuStrip
End Class
