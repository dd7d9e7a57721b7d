<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoSelectSynonyms
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutoSelectSynonyms))
        Me.label1 = New System.Windows.Forms.Label()
        Me.cboAutoType = New System.Windows.Forms.ComboBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.txtMaxSyns = New System.Windows.Forms.TextBox()
        Me.btnAutoSelect = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnCancel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.cboFrequency = New System.Windows.Forms.ComboBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.StatusStripEx1 = New Syncfusion.Windows.Forms.Tools.StatusStripEx()
        Me.chkInSpin = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.chkCloudThesaurus = New System.Windows.Forms.CheckBox()
        Me.lnkCloudThesaurus = New System.Windows.Forms.LinkLabel()
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkRewriteSentences = New System.Windows.Forms.LinkLabel()
        Me.chkRewriteSentences = New System.Windows.Forms.CheckBox()
        CType(Me.chkInSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(32, 79)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(100, 23)
        Me.label1.TabIndex = 1
        Me.label1.Text = "Auto-Select:"
        '
        'cboAutoType
        '
        Me.cboAutoType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoType.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAutoType.FormattingEnabled = True
        Me.cboAutoType.Items.AddRange(New Object() {"Phrases Only", "Words And Phrases"})
        Me.cboAutoType.Location = New System.Drawing.Point(149, 76)
        Me.cboAutoType.Name = "cboAutoType"
        Me.cboAutoType.Size = New System.Drawing.Size(150, 21)
        Me.cboAutoType.TabIndex = 2
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(32, 107)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(112, 23)
        Me.label2.TabIndex = 3
        Me.label2.Text = "Max Synonyms:"
        '
        'txtMaxSyns
        '
        Me.txtMaxSyns.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxSyns.Location = New System.Drawing.Point(149, 104)
        Me.txtMaxSyns.Name = "txtMaxSyns"
        Me.txtMaxSyns.Size = New System.Drawing.Size(100, 22)
        Me.txtMaxSyns.TabIndex = 4
        '
        'btnAutoSelect
        '
        Me.btnAutoSelect.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnAutoSelect.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoSelect.Location = New System.Drawing.Point(143, 188)
        Me.btnAutoSelect.Name = "btnAutoSelect"
        Me.btnAutoSelect.Size = New System.Drawing.Size(75, 23)
        Me.btnAutoSelect.TabIndex = 5
        Me.btnAutoSelect.Text = "Auto Select"
        Me.btnAutoSelect.UseVisualStyle = True
        Me.btnAutoSelect.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(224, 188)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyle = True
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cboFrequency
        '
        Me.cboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrequency.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFrequency.FormattingEnabled = True
        Me.cboFrequency.Items.AddRange(New Object() {"Every Word/Phrase", "Every Other Word/Phrase", "Every Third Word/Phrase", "Every Fourth Word/Phrase"})
        Me.cboFrequency.Location = New System.Drawing.Point(149, 129)
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(150, 21)
        Me.cboFrequency.TabIndex = 8
        '
        'label3
        '
        Me.label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(32, 132)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(100, 23)
        Me.label3.TabIndex = 7
        Me.label3.Text = "Frequency"
        '
        'StatusStripEx1
        '
        Me.StatusStripEx1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStripEx1.Location = New System.Drawing.Point(6, 223)
        Me.StatusStripEx1.MetroColor = System.Drawing.Color.Empty
        Me.StatusStripEx1.Name = "StatusStripEx1"
        Me.StatusStripEx1.Size = New System.Drawing.Size(328, 22)
        Me.StatusStripEx1.TabIndex = 9
        Me.StatusStripEx1.Text = "StatusStripEx1"
        '
        'chkInSpin
        '
        Me.chkInSpin.Location = New System.Drawing.Point(149, 156)
        Me.chkInSpin.MetroColor = System.Drawing.Color.Empty
        Me.chkInSpin.Name = "chkInSpin"
        Me.chkInSpin.Size = New System.Drawing.Size(173, 21)
        Me.chkInSpin.TabIndex = 10
        Me.chkInSpin.Text = "Auto-select inside spun text."
        Me.chkInSpin.ThemesEnabled = False
        '
        'chkCloudThesaurus
        '
        Me.chkCloudThesaurus.AutoSize = True
        Me.chkCloudThesaurus.Checked = True
        Me.chkCloudThesaurus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCloudThesaurus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCloudThesaurus.Location = New System.Drawing.Point(24, 18)
        Me.chkCloudThesaurus.Name = "chkCloudThesaurus"
        Me.chkCloudThesaurus.Size = New System.Drawing.Size(275, 17)
        Me.chkCloudThesaurus.TabIndex = 11
        Me.chkCloudThesaurus.Text = "Best Quality Cloud Thesaurus (English Only)"
        Me.chkCloudThesaurus.UseVisualStyleBackColor = True
        '
        'lnkCloudThesaurus
        '
        Me.lnkCloudThesaurus.AutoSize = True
        Me.lnkCloudThesaurus.Location = New System.Drawing.Point(297, 18)
        Me.lnkCloudThesaurus.Name = "lnkCloudThesaurus"
        Me.lnkCloudThesaurus.Size = New System.Drawing.Size(25, 13)
        Me.lnkCloudThesaurus.TabIndex = 12
        Me.lnkCloudThesaurus.TabStop = True
        Me.lnkCloudThesaurus.Tag = ""
        Me.lnkCloudThesaurus.Text = "[ ? ]"
        Me.ToolTips.SetToolTip(Me.lnkCloudThesaurus, "What's is the Cloud Thesaurus?")
        '
        'lnkRewriteSentences
        '
        Me.lnkRewriteSentences.AutoSize = True
        Me.lnkRewriteSentences.Location = New System.Drawing.Point(297, 40)
        Me.lnkRewriteSentences.Name = "lnkRewriteSentences"
        Me.lnkRewriteSentences.Size = New System.Drawing.Size(25, 13)
        Me.lnkRewriteSentences.TabIndex = 14
        Me.lnkRewriteSentences.TabStop = True
        Me.lnkRewriteSentences.Tag = ""
        Me.lnkRewriteSentences.Text = "[ ? ]"
        Me.ToolTips.SetToolTip(Me.lnkRewriteSentences, "What is this?")
        '
        'chkRewriteSentences
        '
        Me.chkRewriteSentences.AutoSize = True
        Me.chkRewriteSentences.Checked = True
        Me.chkRewriteSentences.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRewriteSentences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRewriteSentences.Location = New System.Drawing.Point(24, 40)
        Me.chkRewriteSentences.Name = "chkRewriteSentences"
        Me.chkRewriteSentences.Size = New System.Drawing.Size(215, 17)
        Me.chkRewriteSentences.TabIndex = 13
        Me.chkRewriteSentences.Text = "Rewrite Sentences (English Only)"
        Me.chkRewriteSentences.UseVisualStyleBackColor = True
        '
        'AutoSelectSynonyms
        '
        Me.AcceptButton = Me.btnAutoSelect
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Borders = New System.Windows.Forms.Padding(6)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(340, 251)
        Me.Controls.Add(Me.lnkRewriteSentences)
        Me.Controls.Add(Me.chkRewriteSentences)
        Me.Controls.Add(Me.lnkCloudThesaurus)
        Me.Controls.Add(Me.chkCloudThesaurus)
        Me.Controls.Add(Me.chkInSpin)
        Me.Controls.Add(Me.StatusStripEx1)
        Me.Controls.Add(Me.cboFrequency)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAutoSelect)
        Me.Controls.Add(Me.txtMaxSyns)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.cboAutoType)
        Me.Controls.Add(Me.label1)
        Me.HelpButtonImage = CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AutoSelectSynonyms"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auto Select Synonyms"
        CType(Me.chkInSpin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents cboFrequency As System.Windows.Forms.ComboBox
    Private WithEvents btnCancel As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents btnAutoSelect As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents txtMaxSyns As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents cboAutoType As System.Windows.Forms.ComboBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents StatusStripEx1 As Syncfusion.Windows.Forms.Tools.StatusStripEx
    Friend WithEvents chkInSpin As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents chkCloudThesaurus As System.Windows.Forms.CheckBox
    Friend WithEvents lnkCloudThesaurus As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents lnkRewriteSentences As System.Windows.Forms.LinkLabel
    Friend WithEvents chkRewriteSentences As System.Windows.Forms.CheckBox
End Class
