Partial Class RewriteSentences
    Inherits System.Windows.Forms.Form
    
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RewriteSentences))
        Me.label1 = New System.Windows.Forms.Label()
        Me.txtSentence = New System.Windows.Forms.TextBox()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.statusStrip = New System.Windows.Forms.StatusStrip()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnAddSentence = New System.Windows.Forms.Button()
        Me.lvwRewrites = New System.Windows.Forms.ListView()
        Me.colSentences = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.lblSentence = New System.Windows.Forms.RichTextBox()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.tabSentences = New System.Windows.Forms.TabPage()
        Me.tabParagraphs = New System.Windows.Forms.TabPage()
        Me.btnCancelP = New System.Windows.Forms.Button()
        Me.btnSaveP = New System.Windows.Forms.Button()
        Me.lblParagraph = New System.Windows.Forms.RichTextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.btnUpdateP = New System.Windows.Forms.Button()
        Me.btnDeleteP = New System.Windows.Forms.Button()
        Me.btnPrevP = New System.Windows.Forms.Button()
        Me.btnNextP = New System.Windows.Forms.Button()
        Me.lblCountP = New System.Windows.Forms.Label()
        Me.lvwRewritesP = New System.Windows.Forms.ListView()
        Me.colParagraphs = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.label5 = New System.Windows.Forms.Label()
        Me.btnAddParagraph = New System.Windows.Forms.Button()
        Me.txtParagraph = New System.Windows.Forms.TextBox()
        Me.statusStrip.SuspendLayout
        Me.tabs.SuspendLayout
        Me.tabSentences.SuspendLayout
        Me.tabParagraphs.SuspendLayout
        Me.SuspendLayout
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(7, 13)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(114, 23)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Current Sentence:"
        '
        'txtSentence
        '
        Me.txtSentence.AcceptsTab = true
        Me.txtSentence.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtSentence.Location = New System.Drawing.Point(5, 116)
        Me.txtSentence.Multiline = true
        Me.txtSentence.Name = "txtSentence"
        Me.txtSentence.Size = New System.Drawing.Size(671, 58)
        Me.txtSentence.TabIndex = 0
        AddHandler Me.txtSentence.KeyDown, AddressOf Me.TxtSentenceKeyDown
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnPrev.Location = New System.Drawing.Point(606, 8)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(35, 23)
        Me.btnPrev.TabIndex = 0
        Me.btnPrev.TabStop = false
        Me.btnPrev.Text = "<"
        Me.btnPrev.UseVisualStyleBackColor = true
        AddHandler Me.btnPrev.Click, AddressOf Me.BtnPrevClick
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnNext.Location = New System.Drawing.Point(643, 8)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(35, 23)
        Me.btnNext.TabIndex = 1
        Me.btnNext.TabStop = false
        Me.btnNext.Text = ">"
        Me.btnNext.UseVisualStyleBackColor = true
        AddHandler Me.btnNext.Click, AddressOf Me.BtnNextClick
        '
        'lblCount
        '
        Me.lblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.Location = New System.Drawing.Point(117, 8)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(72, 23)
        Me.lblCount.TabIndex = 4
        Me.lblCount.Text = "0 / 0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(5, 202)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(144, 23)
        Me.label2.TabIndex = 5
        Me.label2.Text = "Sentence Variations:"
        '
        'statusStrip
        '
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.statusStrip.Location = New System.Drawing.Point(0, 540)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(716, 22)
        Me.statusStrip.TabIndex = 6
        Me.statusStrip.Text = "statusStrip1"
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(0, 17)
        '
        'btnAddSentence
        '
        Me.btnAddSentence.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnAddSentence.Location = New System.Drawing.Point(601, 180)
        Me.btnAddSentence.Name = "btnAddSentence"
        Me.btnAddSentence.Size = New System.Drawing.Size(75, 23)
        Me.btnAddSentence.TabIndex = 7
        Me.btnAddSentence.TabStop = false
        Me.btnAddSentence.Text = "Add Rewrite"
        Me.btnAddSentence.UseVisualStyleBackColor = true
        AddHandler Me.btnAddSentence.Click, AddressOf Me.BtnAddSentenceClick
        '
        'lvwRewrites
        '
        Me.lvwRewrites.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right,System.Windows.Forms.AnchorStyles)
        Me.lvwRewrites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSentences})
        Me.lvwRewrites.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwRewrites.FullRowSelect = true
        Me.lvwRewrites.GridLines = true
        Me.lvwRewrites.HideSelection = false
        Me.lvwRewrites.Location = New System.Drawing.Point(6, 225)
        Me.lvwRewrites.Name = "lvwRewrites"
        Me.lvwRewrites.Size = New System.Drawing.Size(676, 232)
        Me.lvwRewrites.TabIndex = 8
        Me.lvwRewrites.TabStop = false
        Me.lvwRewrites.UseCompatibleStateImageBehavior = false
        Me.lvwRewrites.View = System.Windows.Forms.View.Details
        AddHandler Me.lvwRewrites.SelectedIndexChanged, AddressOf Me.LvwRewritesSelectedIndexChanged
        '
        'colSentences
        '
        Me.colSentences.Text = "Sentence Variation"
        Me.colSentences.Width = 641
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(529, 463)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 9
        Me.btnSave.TabStop = false
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = true
        AddHandler Me.btnSave.Click, AddressOf Me.BtnSaveClick
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(610, 463)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.TabStop = false
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = true
        AddHandler Me.btnCancel.Click, AddressOf Me.BtnCancelClick
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(5, 463)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(145, 23)
        Me.btnDelete.TabIndex = 11
        Me.btnDelete.TabStop = false
        Me.btnDelete.Text = "Delete Variation"
        Me.btnDelete.UseVisualStyleBackColor = true
        AddHandler Me.btnDelete.Click, AddressOf Me.BtnDeleteClick
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Location = New System.Drawing.Point(520, 180)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 13
        Me.btnUpdate.TabStop = false
        Me.btnUpdate.Text = "&Update"
        Me.btnUpdate.UseVisualStyleBackColor = true
        AddHandler Me.btnUpdate.Click, AddressOf Me.BtnUpdateClick
        '
        'lblSentence
        '
        Me.lblSentence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblSentence.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSentence.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSentence.Location = New System.Drawing.Point(7, 39)
        Me.lblSentence.Name = "lblSentence"
        Me.lblSentence.ReadOnly = true
        Me.lblSentence.Size = New System.Drawing.Size(670, 71)
        Me.lblSentence.TabIndex = 15
        Me.lblSentence.Text = ""
        '
        'tabs
        '
        Me.tabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tabs.Controls.Add(Me.tabSentences)
        Me.tabs.Controls.Add(Me.tabParagraphs)
        Me.tabs.Location = New System.Drawing.Point(12, 12)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(696, 525)
        Me.tabs.TabIndex = 16
        AddHandler Me.tabs.SelectedIndexChanged, AddressOf Me.TabsSelectedIndexChanged
        '
        'tabSentences
        '
        Me.tabSentences.Controls.Add(Me.btnCancel)
        Me.tabSentences.Controls.Add(Me.lblSentence)
        Me.tabSentences.Controls.Add(Me.label1)
        Me.tabSentences.Controls.Add(Me.btnUpdate)
        Me.tabSentences.Controls.Add(Me.btnSave)
        Me.tabSentences.Controls.Add(Me.txtSentence)
        Me.tabSentences.Controls.Add(Me.btnDelete)
        Me.tabSentences.Controls.Add(Me.btnPrev)
        Me.tabSentences.Controls.Add(Me.btnNext)
        Me.tabSentences.Controls.Add(Me.lblCount)
        Me.tabSentences.Controls.Add(Me.lvwRewrites)
        Me.tabSentences.Controls.Add(Me.label2)
        Me.tabSentences.Controls.Add(Me.btnAddSentence)
        Me.tabSentences.Location = New System.Drawing.Point(4, 22)
        Me.tabSentences.Name = "tabSentences"
        Me.tabSentences.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSentences.Size = New System.Drawing.Size(688, 499)
        Me.tabSentences.TabIndex = 0
        Me.tabSentences.Text = "Rewrite Sentences"
        Me.tabSentences.UseVisualStyleBackColor = true
        '
        'tabParagraphs
        '
        Me.tabParagraphs.Controls.Add(Me.txtParagraph)
        Me.tabParagraphs.Controls.Add(Me.btnCancelP)
        Me.tabParagraphs.Controls.Add(Me.btnSaveP)
        Me.tabParagraphs.Controls.Add(Me.lblParagraph)
        Me.tabParagraphs.Controls.Add(Me.label3)
        Me.tabParagraphs.Controls.Add(Me.btnUpdateP)
        Me.tabParagraphs.Controls.Add(Me.btnDeleteP)
        Me.tabParagraphs.Controls.Add(Me.btnPrevP)
        Me.tabParagraphs.Controls.Add(Me.btnNextP)
        Me.tabParagraphs.Controls.Add(Me.lblCountP)
        Me.tabParagraphs.Controls.Add(Me.lvwRewritesP)
        Me.tabParagraphs.Controls.Add(Me.label5)
        Me.tabParagraphs.Controls.Add(Me.btnAddParagraph)
        Me.tabParagraphs.Location = New System.Drawing.Point(4, 22)
        Me.tabParagraphs.Name = "tabParagraphs"
        Me.tabParagraphs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabParagraphs.Size = New System.Drawing.Size(688, 499)
        Me.tabParagraphs.TabIndex = 1
        Me.tabParagraphs.Text = "Rewrite Paragraphs"
        Me.tabParagraphs.UseVisualStyleBackColor = true
        '
        'btnCancelP
        '
        Me.btnCancelP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnCancelP.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelP.Location = New System.Drawing.Point(602, 465)
        Me.btnCancelP.Name = "btnCancelP"
        Me.btnCancelP.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelP.TabIndex = 30
        Me.btnCancelP.TabStop = false
        Me.btnCancelP.Text = "Cancel"
        Me.btnCancelP.UseVisualStyleBackColor = true
        AddHandler Me.btnCancelP.Click, AddressOf Me.BtnCancelPClick
        '
        'btnSaveP
        '
        Me.btnSaveP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnSaveP.Location = New System.Drawing.Point(521, 465)
        Me.btnSaveP.Name = "btnSaveP"
        Me.btnSaveP.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveP.TabIndex = 29
        Me.btnSaveP.TabStop = false
        Me.btnSaveP.Text = "&Save"
        Me.btnSaveP.UseVisualStyleBackColor = true
        AddHandler Me.btnSaveP.Click, AddressOf Me.BtnSavePClick
        '
        'lblParagraph
        '
        Me.lblParagraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblParagraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblParagraph.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParagraph.Location = New System.Drawing.Point(8, 41)
        Me.lblParagraph.Name = "lblParagraph"
        Me.lblParagraph.ReadOnly = true
        Me.lblParagraph.Size = New System.Drawing.Size(670, 86)
        Me.lblParagraph.TabIndex = 28
        Me.lblParagraph.Text = ""
        '
        'label3
        '
        Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(8, 15)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(114, 23)
        Me.label3.TabIndex = 16
        Me.label3.Text = "Current Paragraph:"
        '
        'btnUpdateP
        '
        Me.btnUpdateP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnUpdateP.Location = New System.Drawing.Point(521, 239)
        Me.btnUpdateP.Name = "btnUpdateP"
        Me.btnUpdateP.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdateP.TabIndex = 27
        Me.btnUpdateP.TabStop = false
        Me.btnUpdateP.Text = "&Update"
        Me.btnUpdateP.UseVisualStyleBackColor = true
        AddHandler Me.btnUpdateP.Click, AddressOf Me.BtnUpdatePClick
        '
        'btnDeleteP
        '
        Me.btnDeleteP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnDeleteP.Location = New System.Drawing.Point(6, 465)
        Me.btnDeleteP.Name = "btnDeleteP"
        Me.btnDeleteP.Size = New System.Drawing.Size(145, 23)
        Me.btnDeleteP.TabIndex = 26
        Me.btnDeleteP.TabStop = false
        Me.btnDeleteP.Text = "Delete Variation"
        Me.btnDeleteP.UseVisualStyleBackColor = true
        AddHandler Me.btnDeleteP.Click, AddressOf Me.BtnDeletePClick
        '
        'btnPrevP
        '
        Me.btnPrevP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnPrevP.Location = New System.Drawing.Point(607, 10)
        Me.btnPrevP.Name = "btnPrevP"
        Me.btnPrevP.Size = New System.Drawing.Size(35, 23)
        Me.btnPrevP.TabIndex = 18
        Me.btnPrevP.TabStop = false
        Me.btnPrevP.Text = "<"
        Me.btnPrevP.UseVisualStyleBackColor = true
        AddHandler Me.btnPrevP.Click, AddressOf Me.BtnPrevPClick
        '
        'btnNextP
        '
        Me.btnNextP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnNextP.Location = New System.Drawing.Point(644, 10)
        Me.btnNextP.Name = "btnNextP"
        Me.btnNextP.Size = New System.Drawing.Size(35, 23)
        Me.btnNextP.TabIndex = 19
        Me.btnNextP.TabStop = false
        Me.btnNextP.Text = ">"
        Me.btnNextP.UseVisualStyleBackColor = true
        AddHandler Me.btnNextP.Click, AddressOf Me.BtnNextPClick
        '
        'lblCountP
        '
        Me.lblCountP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountP.Location = New System.Drawing.Point(118, 10)
        Me.lblCountP.Name = "lblCountP"
        Me.lblCountP.Size = New System.Drawing.Size(72, 23)
        Me.lblCountP.TabIndex = 20
        Me.lblCountP.Text = "0 / 0"
        Me.lblCountP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvwRewritesP
        '
        Me.lvwRewritesP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right,System.Windows.Forms.AnchorStyles)
        Me.lvwRewritesP.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colParagraphs})
        Me.lvwRewritesP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwRewritesP.FullRowSelect = true
        Me.lvwRewritesP.GridLines = true
        Me.lvwRewritesP.HideSelection = false
        Me.lvwRewritesP.Location = New System.Drawing.Point(7, 284)
        Me.lvwRewritesP.Name = "lvwRewritesP"
        Me.lvwRewritesP.Size = New System.Drawing.Size(676, 175)
        Me.lvwRewritesP.TabIndex = 23
        Me.lvwRewritesP.TabStop = false
        Me.lvwRewritesP.UseCompatibleStateImageBehavior = false
        Me.lvwRewritesP.View = System.Windows.Forms.View.Details
        AddHandler Me.lvwRewritesP.SelectedIndexChanged, AddressOf Me.LvwRewritesPSelectedIndexChanged
        '
        'colParagraphs
        '
        Me.colParagraphs.Text = "Paragraph Variation"
        Me.colParagraphs.Width = 641
        '
        'label5
        '
        Me.label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label5.Location = New System.Drawing.Point(6, 258)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(144, 23)
        Me.label5.TabIndex = 21
        Me.label5.Text = "Paragraph Variations:"
        '
        'btnAddParagraph
        '
        Me.btnAddParagraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnAddParagraph.Location = New System.Drawing.Point(602, 239)
        Me.btnAddParagraph.Name = "btnAddParagraph"
        Me.btnAddParagraph.Size = New System.Drawing.Size(75, 23)
        Me.btnAddParagraph.TabIndex = 22
        Me.btnAddParagraph.TabStop = false
        Me.btnAddParagraph.Text = "Add Rewrite"
        Me.btnAddParagraph.UseVisualStyleBackColor = true
        AddHandler Me.btnAddParagraph.Click, AddressOf Me.BtnAddParagraphClick
        '
        'txtParagraph
        '
        Me.txtParagraph.AcceptsTab = true
        Me.txtParagraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtParagraph.Location = New System.Drawing.Point(8, 133)
        Me.txtParagraph.Multiline = true
        Me.txtParagraph.Name = "txtParagraph"
        Me.txtParagraph.Size = New System.Drawing.Size(671, 100)
        Me.txtParagraph.TabIndex = 31
        AddHandler Me.txtParagraph.KeyDown, AddressOf Me.TxtParagraphKeyDown
        '
        'RewriteSentences
        '
        Me.AcceptButton = Me.btnAddSentence
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(716, 562)
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.statusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimizeBox = false
        Me.Name = "RewriteSentences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rewrite Sentences and Paragraphs"
        AddHandler Me.Resize, AddressOf Me.RewriteSentencesResize
        Me.statusStrip.ResumeLayout(false)
        Me.statusStrip.PerformLayout
        Me.tabs.ResumeLayout(false)
        Me.tabSentences.ResumeLayout(false)
        Me.tabSentences.PerformLayout
        Me.tabParagraphs.ResumeLayout(false)
        Me.tabParagraphs.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout
    End Sub
    Private colSentences As System.Windows.Forms.ColumnHeader
    Private btnSaveP As System.Windows.Forms.Button
    Private btnCancelP As System.Windows.Forms.Button
    Private lvwRewritesP As System.Windows.Forms.ListView
    Private lvwRewrites As System.Windows.Forms.ListView
    Private btnAddParagraph As System.Windows.Forms.Button
    Private btnDeleteP As System.Windows.Forms.Button
    Private colParagraphs As System.Windows.Forms.ColumnHeader
    Private btnUpdateP As System.Windows.Forms.Button
    Private txtParagraph As System.Windows.Forms.TextBox
    Private lblParagraph As System.Windows.Forms.RichTextBox
    Private btnNextP As System.Windows.Forms.Button
    Private btnPrevP As System.Windows.Forms.Button
    Private label5 As System.Windows.Forms.Label
    Private lblCountP As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private tabParagraphs As System.Windows.Forms.TabPage
    Private tabSentences As System.Windows.Forms.TabPage
    Private tabs As System.Windows.Forms.TabControl
    Private lblSentence As System.Windows.Forms.RichTextBox
    Private btnUpdate As System.Windows.Forms.Button
    Private btnDelete As System.Windows.Forms.Button
    Private txtSentence As System.Windows.Forms.TextBox
    Private btnCancel As System.Windows.Forms.Button
    Private btnSave As System.Windows.Forms.Button
    Private btnAddSentence As System.Windows.Forms.Button
    Private status As System.Windows.Forms.ToolStripStatusLabel
    Private statusStrip As System.Windows.Forms.StatusStrip
    Private label2 As System.Windows.Forms.Label
    Private lblCount As System.Windows.Forms.Label
    Private btnNext As System.Windows.Forms.Button
    Private btnPrev As System.Windows.Forms.Button
    Private label1 As System.Windows.Forms.Label
End Class
