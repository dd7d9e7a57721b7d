<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SuperSpinner
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuperSpinner))
        Me.statusStrip = New System.Windows.Forms.StatusStrip()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tabSuperSpinner = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.tabOriginal = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.rtfOriginal = New System.Windows.Forms.RichTextBox()
        Me.tabParagraphs = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.lblRewrites = New System.Windows.Forms.Label()
        Me.btnAddParagraph = New System.Windows.Forms.Button()
        Me.flowParagraphs = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboParagraph = New System.Windows.Forms.ComboBox()
        Me.rtfParagraph = New System.Windows.Forms.RichTextBox()
        Me.btnHotKeyAdd = New System.Windows.Forms.Button()
        Me.tabSpun = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.rtfSpun = New System.Windows.Forms.RichTextBox()
        Me.tabHotKeys = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.webHotKeys = New System.Windows.Forms.WebBrowser()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSpellChecking = New System.Windows.Forms.CheckBox()
        Me.statusStrip.SuspendLayout()
        CType(Me.tabSuperSpinner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSuperSpinner.SuspendLayout()
        Me.tabOriginal.SuspendLayout()
        Me.tabParagraphs.SuspendLayout()
        Me.tabSpun.SuspendLayout()
        Me.tabHotKeys.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'statusStrip
        '
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.statusStrip.Location = New System.Drawing.Point(0, 524)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(669, 22)
        Me.statusStrip.TabIndex = 0
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(42, 17)
        Me.status.Text = "Ready."
        '
        'tabSuperSpinner
        '
        Me.tabSuperSpinner.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabSuperSpinner.Controls.Add(Me.tabOriginal)
        Me.tabSuperSpinner.Controls.Add(Me.tabParagraphs)
        Me.tabSuperSpinner.Controls.Add(Me.tabSpun)
        Me.tabSuperSpinner.Controls.Add(Me.tabHotKeys)
        Me.tabSuperSpinner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSuperSpinner.Location = New System.Drawing.Point(0, 24)
        Me.tabSuperSpinner.Name = "tabSuperSpinner"
        Me.tabSuperSpinner.Size = New System.Drawing.Size(669, 500)
        Me.tabSuperSpinner.TabGap = 10
        Me.tabSuperSpinner.TabIndex = 1
        Me.tabSuperSpinner.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.tabSuperSpinner.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererOffice2007)
        '
        'tabOriginal
        '
        Me.tabOriginal.Controls.Add(Me.rtfOriginal)
        Me.tabOriginal.Image = Nothing
        Me.tabOriginal.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabOriginal.Location = New System.Drawing.Point(1, 22)
        Me.tabOriginal.Name = "tabOriginal"
        Me.tabOriginal.Size = New System.Drawing.Size(666, 476)
        Me.tabOriginal.TabIndex = 1
        Me.tabOriginal.Text = "Original"
        Me.tabOriginal.ThemesEnabled = False
        '
        'rtfOriginal
        '
        Me.rtfOriginal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfOriginal.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfOriginal.Location = New System.Drawing.Point(0, 0)
        Me.rtfOriginal.Name = "rtfOriginal"
        Me.rtfOriginal.Size = New System.Drawing.Size(666, 476)
        Me.rtfOriginal.TabIndex = 0
        Me.rtfOriginal.Text = ""
        '
        'tabParagraphs
        '
        Me.tabParagraphs.Controls.Add(Me.chkSpellChecking)
        Me.tabParagraphs.Controls.Add(Me.lblRewrites)
        Me.tabParagraphs.Controls.Add(Me.btnAddParagraph)
        Me.tabParagraphs.Controls.Add(Me.flowParagraphs)
        Me.tabParagraphs.Controls.Add(Me.Label3)
        Me.tabParagraphs.Controls.Add(Me.cboParagraph)
        Me.tabParagraphs.Controls.Add(Me.rtfParagraph)
        Me.tabParagraphs.Controls.Add(Me.btnHotKeyAdd)
        Me.tabParagraphs.Image = Nothing
        Me.tabParagraphs.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabParagraphs.Location = New System.Drawing.Point(1, 22)
        Me.tabParagraphs.Name = "tabParagraphs"
        Me.tabParagraphs.Size = New System.Drawing.Size(666, 476)
        Me.tabParagraphs.TabIndex = 2
        Me.tabParagraphs.Text = "Paragraphs"
        Me.tabParagraphs.ThemesEnabled = False
        '
        'lblRewrites
        '
        Me.lblRewrites.AutoSize = True
        Me.lblRewrites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRewrites.Location = New System.Drawing.Point(11, 159)
        Me.lblRewrites.Name = "lblRewrites"
        Me.lblRewrites.Size = New System.Drawing.Size(118, 13)
        Me.lblRewrites.TabIndex = 8
        Me.lblRewrites.Text = "Paragraph Rewrites"
        '
        'btnAddParagraph
        '
        Me.btnAddParagraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddParagraph.Image = CType(resources.GetObject("btnAddParagraph.Image"), System.Drawing.Image)
        Me.btnAddParagraph.Location = New System.Drawing.Point(616, 141)
        Me.btnAddParagraph.Name = "btnAddParagraph"
        Me.btnAddParagraph.Size = New System.Drawing.Size(40, 28)
        Me.btnAddParagraph.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.btnAddParagraph, "Add New Paragraph Rewrite")
        Me.btnAddParagraph.UseVisualStyleBackColor = True
        '
        'flowParagraphs
        '
        Me.flowParagraphs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowParagraphs.AutoScroll = True
        Me.flowParagraphs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.flowParagraphs.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flowParagraphs.Location = New System.Drawing.Point(11, 175)
        Me.flowParagraphs.Name = "flowParagraphs"
        Me.flowParagraphs.Size = New System.Drawing.Size(645, 276)
        Me.flowParagraphs.TabIndex = 6
        Me.flowParagraphs.WrapContents = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Paragraph:"
        '
        'cboParagraph
        '
        Me.cboParagraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboParagraph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParagraph.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParagraph.FormattingEnabled = True
        Me.cboParagraph.Location = New System.Drawing.Point(71, 9)
        Me.cboParagraph.Name = "cboParagraph"
        Me.cboParagraph.Size = New System.Drawing.Size(585, 25)
        Me.cboParagraph.TabIndex = 4
        '
        'rtfParagraph
        '
        Me.rtfParagraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfParagraph.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfParagraph.Location = New System.Drawing.Point(71, 36)
        Me.rtfParagraph.Name = "rtfParagraph"
        Me.rtfParagraph.ReadOnly = True
        Me.rtfParagraph.Size = New System.Drawing.Size(585, 96)
        Me.rtfParagraph.TabIndex = 5
        Me.rtfParagraph.Text = ""
        '
        'btnHotKeyAdd
        '
        Me.btnHotKeyAdd.Location = New System.Drawing.Point(80, 72)
        Me.btnHotKeyAdd.Name = "btnHotKeyAdd"
        Me.btnHotKeyAdd.Size = New System.Drawing.Size(31, 23)
        Me.btnHotKeyAdd.TabIndex = 9
        Me.btnHotKeyAdd.Text = "&A"
        Me.btnHotKeyAdd.UseVisualStyleBackColor = True
        '
        'tabSpun
        '
        Me.tabSpun.Controls.Add(Me.btnImport)
        Me.tabSpun.Controls.Add(Me.btnCopy)
        Me.tabSpun.Controls.Add(Me.rtfSpun)
        Me.tabSpun.Image = Nothing
        Me.tabSpun.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabSpun.Location = New System.Drawing.Point(1, 22)
        Me.tabSpun.Name = "tabSpun"
        Me.tabSpun.Size = New System.Drawing.Size(666, 476)
        Me.tabSpun.TabIndex = 4
        Me.tabSpun.Text = "Spun"
        Me.tabSpun.ThemesEnabled = False
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.Location = New System.Drawing.Point(506, 436)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(157, 33)
        Me.btnImport.TabIndex = 2
        Me.btnImport.Text = "    &Modify In Article Editor"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.Image = CType(resources.GetObject("btnCopy.Image"), System.Drawing.Image)
        Me.btnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopy.Location = New System.Drawing.Point(343, 436)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(157, 33)
        Me.btnCopy.TabIndex = 1
        Me.btnCopy.Text = "    &Copy to Clipboard"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'rtfSpun
        '
        Me.rtfSpun.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfSpun.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfSpun.Location = New System.Drawing.Point(3, 3)
        Me.rtfSpun.Name = "rtfSpun"
        Me.rtfSpun.ReadOnly = True
        Me.rtfSpun.Size = New System.Drawing.Size(660, 427)
        Me.rtfSpun.TabIndex = 0
        Me.rtfSpun.Text = ""
        '
        'tabHotKeys
        '
        Me.tabHotKeys.Controls.Add(Me.webHotKeys)
        Me.tabHotKeys.Image = Nothing
        Me.tabHotKeys.ImageSize = New System.Drawing.Size(16, 16)
        Me.tabHotKeys.Location = New System.Drawing.Point(1, 22)
        Me.tabHotKeys.Name = "tabHotKeys"
        Me.tabHotKeys.Size = New System.Drawing.Size(666, 476)
        Me.tabHotKeys.TabIndex = 5
        Me.tabHotKeys.Text = "Hot Keys"
        Me.tabHotKeys.ThemesEnabled = False
        '
        'webHotKeys
        '
        Me.webHotKeys.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webHotKeys.Location = New System.Drawing.Point(0, 0)
        Me.webHotKeys.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webHotKeys.Name = "webHotKeys"
        Me.webHotKeys.Size = New System.Drawing.Size(666, 476)
        Me.webHotKeys.TabIndex = 0
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(669, 24)
        Me.MenuStrip.TabIndex = 2
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripSeparator3, Me.mnuFileSave, Me.mnuFileSaveAs, Me.ToolStripSeparator1, Me.mnuFileExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(146, 22)
        Me.mnuFileNew.Text = "&New"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = CType(resources.GetObject("mnuFileOpen.Image"), System.Drawing.Image)
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(146, 22)
        Me.mnuFileOpen.Text = "&Open"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(143, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = CType(resources.GetObject("mnuFileSave.Image"), System.Drawing.Image)
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(146, 22)
        Me.mnuFileSave.Text = "&Save"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Image = CType(resources.GetObject("mnuFileSaveAs.Image"), System.Drawing.Image)
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(146, 22)
        Me.mnuFileSaveAs.Text = "Save &As.."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(143, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Image = CType(resources.GetObject("mnuFileExit.Image"), System.Drawing.Image)
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(146, 22)
        Me.mnuFileExit.Text = "&Close"
        '
        'SaveFile
        '
        Me.SaveFile.DefaultExt = "ssd"
        Me.SaveFile.Filter = "Super Spun Document (*.ssd)|*.ssd"
        Me.SaveFile.Title = "Save Super Spun Document As.."
        '
        'OpenFile
        '
        Me.OpenFile.DefaultExt = "*.ssd"
        Me.OpenFile.Filter = "Super Spun Documents (*.ssd)|*.ssd|Plain-Text Files (*.txt)|*.txt"
        Me.OpenFile.Title = "Open Super Spun Document.."
        '
        'chkSpellChecking
        '
        Me.chkSpellChecking.AutoSize = True
        Me.chkSpellChecking.Location = New System.Drawing.Point(14, 139)
        Me.chkSpellChecking.Name = "chkSpellChecking"
        Me.chkSpellChecking.Size = New System.Drawing.Size(308, 17)
        Me.chkSpellChecking.TabIndex = 10
        Me.chkSpellChecking.Text = "Use in-line spell-checking (disables synonyms on right-click)."
        Me.chkSpellChecking.UseVisualStyleBackColor = True
        '
        'SuperSpinner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 546)
        Me.Controls.Add(Me.tabSuperSpinner)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "SuperSpinner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Super Spinner"
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        CType(Me.tabSuperSpinner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSuperSpinner.ResumeLayout(False)
        Me.tabOriginal.ResumeLayout(False)
        Me.tabParagraphs.ResumeLayout(False)
        Me.tabParagraphs.PerformLayout()
        Me.tabSpun.ResumeLayout(False)
        Me.tabHotKeys.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents statusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tabSuperSpinner As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents tabOriginal As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents tabParagraphs As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents tabSpun As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents rtfOriginal As System.Windows.Forms.RichTextBox
    Friend WithEvents rtfParagraph As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboParagraph As System.Windows.Forms.ComboBox
    Friend WithEvents flowParagraphs As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnAddParagraph As System.Windows.Forms.Button
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblRewrites As System.Windows.Forms.Label
    Friend WithEvents rtfSpun As System.Windows.Forms.RichTextBox
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnHotKeyAdd As System.Windows.Forms.Button
    Friend WithEvents tabHotKeys As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents webHotKeys As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents chkSpellChecking As System.Windows.Forms.CheckBox

End Class
