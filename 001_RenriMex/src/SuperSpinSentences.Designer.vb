<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SuperSpinSentences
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuperSpinSentences))
        Me.flowSentences = New System.Windows.Forms.FlowLayoutPanel
        Me.rtfSentence = New System.Windows.Forms.RichTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboSentence = New System.Windows.Forms.ComboBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnModifySentences = New System.Windows.Forms.Button
        Me.btnAddSentence = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.lblRewrites = New System.Windows.Forms.Label
        Me.btnHotKeyAdd = New System.Windows.Forms.Button
        Me.statusStrip = New System.Windows.Forms.StatusStrip
        Me.status = New System.Windows.Forms.ToolStripStatusLabel
        Me.chkSpellChecking = New System.Windows.Forms.CheckBox
        Me.statusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'flowSentences
        '
        Me.flowSentences.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowSentences.AutoScroll = True
        Me.flowSentences.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.flowSentences.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flowSentences.Location = New System.Drawing.Point(12, 148)
        Me.flowSentences.Name = "flowSentences"
        Me.flowSentences.Size = New System.Drawing.Size(618, 375)
        Me.flowSentences.TabIndex = 11
        Me.flowSentences.WrapContents = False
        '
        'rtfSentence
        '
        Me.rtfSentence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfSentence.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfSentence.Location = New System.Drawing.Point(72, 39)
        Me.rtfSentence.Name = "rtfSentence"
        Me.rtfSentence.ReadOnly = True
        Me.rtfSentence.Size = New System.Drawing.Size(558, 69)
        Me.rtfSentence.TabIndex = 10
        Me.rtfSentence.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Sentence:"
        '
        'cboSentence
        '
        Me.cboSentence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSentence.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSentence.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSentence.FormattingEnabled = True
        Me.cboSentence.Location = New System.Drawing.Point(72, 12)
        Me.cboSentence.Name = "cboSentence"
        Me.cboSentence.Size = New System.Drawing.Size(514, 25)
        Me.cboSentence.TabIndex = 9
        '
        'btnModifySentences
        '
        Me.btnModifySentences.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnModifySentences.Image = CType(resources.GetObject("btnModifySentences.Image"), System.Drawing.Image)
        Me.btnModifySentences.Location = New System.Drawing.Point(590, 10)
        Me.btnModifySentences.Name = "btnModifySentences"
        Me.btnModifySentences.Size = New System.Drawing.Size(40, 28)
        Me.btnModifySentences.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.btnModifySentences, "Edit Sentence Breaks")
        Me.btnModifySentences.UseVisualStyleBackColor = True
        '
        'btnAddSentence
        '
        Me.btnAddSentence.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddSentence.Image = CType(resources.GetObject("btnAddSentence.Image"), System.Drawing.Image)
        Me.btnAddSentence.Location = New System.Drawing.Point(590, 114)
        Me.btnAddSentence.Name = "btnAddSentence"
        Me.btnAddSentence.Size = New System.Drawing.Size(40, 28)
        Me.btnAddSentence.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.btnAddSentence, "Add Sentence Rewrite")
        Me.btnAddSentence.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(557, 532)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 26)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "     &Close"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblRewrites
        '
        Me.lblRewrites.AutoSize = True
        Me.lblRewrites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRewrites.Location = New System.Drawing.Point(12, 132)
        Me.lblRewrites.Name = "lblRewrites"
        Me.lblRewrites.Size = New System.Drawing.Size(114, 13)
        Me.lblRewrites.TabIndex = 16
        Me.lblRewrites.Text = "Sentence Rewrites"
        '
        'btnHotKeyAdd
        '
        Me.btnHotKeyAdd.Location = New System.Drawing.Point(83, 43)
        Me.btnHotKeyAdd.Name = "btnHotKeyAdd"
        Me.btnHotKeyAdd.Size = New System.Drawing.Size(31, 23)
        Me.btnHotKeyAdd.TabIndex = 17
        Me.btnHotKeyAdd.Text = "&A"
        Me.btnHotKeyAdd.UseVisualStyleBackColor = True
        '
        'statusStrip
        '
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.statusStrip.Location = New System.Drawing.Point(0, 561)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(642, 22)
        Me.statusStrip.TabIndex = 19
        Me.statusStrip.Text = "StatusStrip1"
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(42, 17)
        Me.status.Text = "Ready."
        '
        'chkSpellChecking
        '
        Me.chkSpellChecking.AutoSize = True
        Me.chkSpellChecking.Location = New System.Drawing.Point(15, 112)
        Me.chkSpellChecking.Name = "chkSpellChecking"
        Me.chkSpellChecking.Size = New System.Drawing.Size(308, 17)
        Me.chkSpellChecking.TabIndex = 20
        Me.chkSpellChecking.Text = "Use in-line spell-checking (disables synonyms on right-click)."
        Me.chkSpellChecking.UseVisualStyleBackColor = True
        '
        'SuperSpinSentences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 583)
        Me.Controls.Add(Me.chkSpellChecking)
        Me.Controls.Add(Me.rtfSentence)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.lblRewrites)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnModifySentences)
        Me.Controls.Add(Me.btnAddSentence)
        Me.Controls.Add(Me.flowSentences)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboSentence)
        Me.Controls.Add(Me.btnHotKeyAdd)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "SuperSpinSentences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Super Spin Sentences"
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAddSentence As System.Windows.Forms.Button
    Friend WithEvents flowSentences As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rtfSentence As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboSentence As System.Windows.Forms.ComboBox
    Friend WithEvents btnModifySentences As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblRewrites As System.Windows.Forms.Label
    Friend WithEvents btnHotKeyAdd As System.Windows.Forms.Button
    Friend WithEvents statusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkSpellChecking As System.Windows.Forms.CheckBox
End Class
