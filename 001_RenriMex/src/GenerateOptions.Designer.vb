Partial Class GenerateOptions
	Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GenerateOptions))
        Me.lblCount = New System.Windows.Forms.Label()
        Me.txtCount = New System.Windows.Forms.TextBox()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.lblCountDetails = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.chkSingleFile = New System.Windows.Forms.CheckBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.txtSepText = New System.Windows.Forms.TextBox()
        Me.btnGenerate = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.btnCancel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.chkIndexSpin = New System.Windows.Forms.CheckBox()
        Me.label6 = New System.Windows.Forms.Label()
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.grpOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCount
        '
        Me.lblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.Location = New System.Drawing.Point(18, 29)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(252, 23)
        Me.lblCount.TabIndex = 0
        Me.lblCount.Text = "Number of Articles (1,000 max)"
        '
        'txtCount
        '
        Me.txtCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCount.Location = New System.Drawing.Point(276, 30)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(100, 22)
        Me.txtCount.TabIndex = 1
        Me.txtCount.Text = "10"
        '
        'txtPrefix
        '
        Me.txtPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrefix.Location = New System.Drawing.Point(271, 19)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(100, 22)
        Me.txtPrefix.TabIndex = 3
        Me.txtPrefix.Text = "article"
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(13, 18)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(219, 23)
        Me.label2.TabIndex = 2
        Me.label2.Text = "Article Filename Prefix"
        '
        'lblCountDetails
        '
        Me.lblCountDetails.Location = New System.Drawing.Point(19, 52)
        Me.lblCountDetails.Name = "lblCountDetails"
        Me.lblCountDetails.Size = New System.Drawing.Size(398, 23)
        Me.lblCountDetails.TabIndex = 4
        Me.lblCountDetails.Text = "The number of spun copies to generate, up to 1,000."
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(14, 44)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(357, 23)
        Me.label4.TabIndex = 5
        Me.label4.Text = "For instance, ""article"" will generate article001.txt, article002.txt etc."
        '
        'chkSingleFile
        '
        Me.chkSingleFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSingleFile.Location = New System.Drawing.Point(14, 76)
        Me.chkSingleFile.Name = "chkSingleFile"
        Me.chkSingleFile.Size = New System.Drawing.Size(357, 24)
        Me.chkSingleFile.TabIndex = 6
        Me.chkSingleFile.Text = "Generate a single text file (not multiple files)."
        Me.chkSingleFile.UseVisualStyleBackColor = True
        '
        'label5
        '
        Me.label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label5.Location = New System.Drawing.Point(32, 107)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(146, 23)
        Me.label5.TabIndex = 7
        Me.label5.Text = "Article Separator Text"
        '
        'txtSepText
        '
        Me.txtSepText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSepText.Location = New System.Drawing.Point(162, 104)
        Me.txtSepText.Name = "txtSepText"
        Me.txtSepText.Size = New System.Drawing.Size(100, 22)
        Me.txtSepText.TabIndex = 8
        Me.txtSepText.Text = "#BREAK#"
        '
        'btnGenerate
        '
        Me.btnGenerate.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnGenerate.Location = New System.Drawing.Point(211, 303)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(100, 23)
        Me.btnGenerate.TabIndex = 9
        Me.btnGenerate.Text = "Generate Articles"
        Me.btnGenerate.UseVisualStyle = True
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(317, 303)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyle = True
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkIndexSpin
        '
        Me.chkIndexSpin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndexSpin.Location = New System.Drawing.Point(14, 133)
        Me.chkIndexSpin.Name = "chkIndexSpin"
        Me.chkIndexSpin.Size = New System.Drawing.Size(357, 24)
        Me.chkIndexSpin.TabIndex = 11
        Me.chkIndexSpin.Text = "Select N-th synonym from each spin block."
        Me.chkIndexSpin.UseVisualStyleBackColor = True
        '
        'label6
        '
        Me.label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label6.Location = New System.Drawing.Point(32, 160)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(339, 47)
        Me.label6.TabIndex = 12
        Me.label6.Text = "Ensures each spin is as unique as possible by taking the first synonym from each " & _
            "spin block for the first article, the second synonym from each block for the sec" & _
            "ond article, etc."
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.label6)
        Me.grpOptions.Controls.Add(Me.txtPrefix)
        Me.grpOptions.Controls.Add(Me.chkIndexSpin)
        Me.grpOptions.Controls.Add(Me.label2)
        Me.grpOptions.Controls.Add(Me.label4)
        Me.grpOptions.Controls.Add(Me.chkSingleFile)
        Me.grpOptions.Controls.Add(Me.txtSepText)
        Me.grpOptions.Controls.Add(Me.label5)
        Me.grpOptions.Location = New System.Drawing.Point(18, 79)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(399, 218)
        Me.grpOptions.TabIndex = 13
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Optional Settings"
        '
        'GenerateOptions
        '
        Me.AcceptButton = Me.btnGenerate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Borders = New System.Windows.Forms.Padding(6)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(445, 348)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.lblCountDetails)
        Me.Controls.Add(Me.txtCount)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.grpOptions)
        Me.HelpButtonImage = CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GenerateOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate Spun Articles"
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnCancel As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents btnGenerate As Syncfusion.Windows.Forms.ButtonAdv
    Private txtSepText As System.Windows.Forms.TextBox
    Private label5 As System.Windows.Forms.Label
    Private chkSingleFile As System.Windows.Forms.CheckBox
    Private label4 As System.Windows.Forms.Label
    Private lblCountDetails As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private txtPrefix As System.Windows.Forms.TextBox
    Private WithEvents txtCount As System.Windows.Forms.TextBox
    Private lblCount As System.Windows.Forms.Label
    Private grpOptions As System.Windows.Forms.GroupBox
    Private label6 As System.Windows.Forms.Label
    Private chkIndexSpin As System.Windows.Forms.CheckBox
End Class
