Partial Class ReplaceEveryonesFavorites
	Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

	''' <summary>
	''' Required designer variable.
	''' </summary>
	Private components As System.ComponentModel.IContainer = Nothing

	''' <summary>
	''' Clean up any resources being used.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso (components IsNot Nothing) Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	#Region "Windows Form Designer generated code"

	Private Sub InitializeComponent()
		Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(ReplaceEveryonesFavorites))
		Me.cboQuality = New System.Windows.Forms.ComboBox()
		Me.label2 = New System.Windows.Forms.Label()
		Me.label3 = New System.Windows.Forms.Label()
		Me.btnSetQuality = New Syncfusion.Windows.Forms.ButtonAdv()
		Me.btnCancel = New Syncfusion.Windows.Forms.ButtonAdv()
		Me.chkOriginalWord = New System.Windows.Forms.CheckBox()
		Me.chkReplaceOne = New System.Windows.Forms.CheckBox()
		Me.lblSpinLevels = New System.Windows.Forms.Label()
		Me.cboSpinStart = New System.Windows.Forms.ComboBox()
		Me.cboSpinEnd = New System.Windows.Forms.ComboBox()
		Me.label4 = New System.Windows.Forms.Label()
		Me.grpAdvanced = New System.Windows.Forms.GroupBox()
		Me.txtMaxSyns = New System.Windows.Forms.TextBox()
		Me.label5 = New System.Windows.Forms.Label()
		Me.statusStrip = New Syncfusion.Windows.Forms.Tools.StatusStripEx()
		Me.label1 = New System.Windows.Forms.Label()
		Me.chkInSpin = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
		Me.grpAdvanced.SuspendLayout()
		CType(Me.chkInSpin, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		' 
		' cboQuality
		' 
		Me.cboQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboQuality.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.cboQuality.FormattingEnabled = True
		Me.cboQuality.Items.AddRange(New Object() {"Good", "Better", "Best", "Best->Better->Good"})
		Me.cboQuality.Location = New System.Drawing.Point(31, 73)
		Me.cboQuality.Name = "cboQuality"
		Me.cboQuality.Size = New System.Drawing.Size(154, 24)
		Me.cboQuality.TabIndex = 0
		' 
		' label2
		' 
		Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.label2.Location = New System.Drawing.Point(31, 47)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(132, 23)
		Me.label2.TabIndex = 2
		Me.label2.Text = "Select Quality Level:"
		' 
		' label3
		' 
		Me.label3.Font = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.label3.Location = New System.Drawing.Point(44, 100)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(295, 37)
		Me.label3.TabIndex = 3
		Me.label3.Text = "Best->Better->Good - Performs three replacement passes in the stated order (Best," & " Better then Good)"
		' 
		' btnSetQuality
		' 
		Me.btnSetQuality.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
		Me.btnSetQuality.Location = New System.Drawing.Point(191, 73)
		Me.btnSetQuality.Name = "btnSetQuality"
		Me.btnSetQuality.Size = New System.Drawing.Size(75, 23)
		Me.btnSetQuality.TabIndex = 5
		Me.btnSetQuality.Text = "Replace"
		Me.btnSetQuality.UseVisualStyle = True
		Me.btnSetQuality.UseVisualStyleBackColor = True
		' 
		' btnCancel
		' 
		Me.btnCancel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(272, 74)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(75, 23)
		Me.btnCancel.TabIndex = 6
		Me.btnCancel.Text = "Cancel"
		Me.btnCancel.UseVisualStyle = True
		Me.btnCancel.UseVisualStyleBackColor = True
		' 
		' chkOriginalWord
		' 
		Me.chkOriginalWord.Checked = True
		Me.chkOriginalWord.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkOriginalWord.Font = New System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.chkOriginalWord.Location = New System.Drawing.Point(6, 19)
		Me.chkOriginalWord.Name = "chkOriginalWord"
		Me.chkOriginalWord.Size = New System.Drawing.Size(294, 24)
		Me.chkOriginalWord.TabIndex = 7
		Me.chkOriginalWord.Text = "Keep the original word found in the article."
		Me.chkOriginalWord.UseVisualStyleBackColor = True
		' 
		' chkReplaceOne
		' 
		Me.chkReplaceOne.Font = New System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.chkReplaceOne.Location = New System.Drawing.Point(6, 41)
		Me.chkReplaceOne.Name = "chkReplaceOne"
		Me.chkReplaceOne.Size = New System.Drawing.Size(294, 24)
		Me.chkReplaceOne.TabIndex = 8
		Me.chkReplaceOne.Text = "Only select the #1 best synonym."
		Me.chkReplaceOne.UseVisualStyleBackColor = True
		' 
		' lblSpinLevels
		' 
		Me.lblSpinLevels.Font = New System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.lblSpinLevels.Location = New System.Drawing.Point(6, 72)
		Me.lblSpinLevels.Name = "lblSpinLevels"
		Me.lblSpinLevels.Size = New System.Drawing.Size(131, 23)
		Me.lblSpinLevels.TabIndex = 9
		Me.lblSpinLevels.Text = "Spin Levels (From)"
		' 
		' cboSpinStart
		' 
		Me.cboSpinStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSpinStart.FormattingEnabled = True
		Me.cboSpinStart.Items.AddRange(New Object() {"All", "0", "1", "2", "3", "4"})
		Me.cboSpinStart.Location = New System.Drawing.Point(144, 72)
		Me.cboSpinStart.Name = "cboSpinStart"
		Me.cboSpinStart.Size = New System.Drawing.Size(62, 21)
		Me.cboSpinStart.TabIndex = 10
		' 
		' cboSpinEnd
		' 
		Me.cboSpinEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSpinEnd.FormattingEnabled = True
		Me.cboSpinEnd.Items.AddRange(New Object() {"All", "0", "1", "2", "3", "4"})
		Me.cboSpinEnd.Location = New System.Drawing.Point(246, 72)
		Me.cboSpinEnd.Name = "cboSpinEnd"
		Me.cboSpinEnd.Size = New System.Drawing.Size(62, 21)
		Me.cboSpinEnd.TabIndex = 11
		' 
		' label4
		' 
		Me.label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.label4.Location = New System.Drawing.Point(212, 72)
		Me.label4.Name = "label4"
		Me.label4.Size = New System.Drawing.Size(37, 23)
		Me.label4.TabIndex = 12
		Me.label4.Text = "(To)"
		' 
		' grpAdvanced
		' 
		Me.grpAdvanced.Controls.Add(Me.txtMaxSyns)
		Me.grpAdvanced.Controls.Add(Me.label5)
		Me.grpAdvanced.Controls.Add(Me.chkOriginalWord)
		Me.grpAdvanced.Controls.Add(Me.cboSpinEnd)
		Me.grpAdvanced.Controls.Add(Me.chkReplaceOne)
		Me.grpAdvanced.Controls.Add(Me.cboSpinStart)
		Me.grpAdvanced.Controls.Add(Me.lblSpinLevels)
		Me.grpAdvanced.Controls.Add(Me.label4)
		Me.grpAdvanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.grpAdvanced.Location = New System.Drawing.Point(31, 175)
		Me.grpAdvanced.Name = "grpAdvanced"
		Me.grpAdvanced.Size = New System.Drawing.Size(316, 135)
		Me.grpAdvanced.TabIndex = 13
		Me.grpAdvanced.TabStop = False
		Me.grpAdvanced.Text = "Advanced Settings (Optional)"
		' 
		' txtMaxSyns
		' 
		Me.txtMaxSyns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.txtMaxSyns.Location = New System.Drawing.Point(144, 100)
		Me.txtMaxSyns.Name = "txtMaxSyns"
		Me.txtMaxSyns.Size = New System.Drawing.Size(50, 22)
		Me.txtMaxSyns.TabIndex = 14
		Me.txtMaxSyns.Text = "5"
		' 
		' label5
		' 
		Me.label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.label5.Location = New System.Drawing.Point(6, 100)
		Me.label5.Name = "label5"
		Me.label5.Size = New System.Drawing.Size(131, 23)
		Me.label5.TabIndex = 13
		Me.label5.Text = "Max Synonyms:"
		' 
		' statusStrip
		' 
		Me.statusStrip.Location = New System.Drawing.Point(6, 322)
		Me.statusStrip.Name = "statusStrip"
		Me.statusStrip.Size = New System.Drawing.Size(367, 22)
		Me.statusStrip.TabIndex = 14
		' 
		' label1
		' 
		Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.label1.Location = New System.Drawing.Point(12, 9)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(361, 23)
		Me.label1.TabIndex = 1
		Me.label1.Text = "Replace Everyone's Favorites"
		Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		' 
		' chkInSpin
		' 
		Me.chkInSpin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.chkInSpin.Location = New System.Drawing.Point(31, 140)
		Me.chkInSpin.Name = "chkInSpin"
		Me.chkInSpin.Size = New System.Drawing.Size(330, 21)
		Me.chkInSpin.TabIndex = 15
		Me.chkInSpin.Text = "Replace Everyone's Favorites inside spun text."
		Me.chkInSpin.ThemesEnabled = False
		' 
		' ReplaceEveryonesFavorites
		' 
		Me.AcceptButton = Me.btnSetQuality
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Borders = New System.Windows.Forms.Padding(6)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(379, 350)
		Me.Controls.Add(Me.chkInSpin)
		Me.Controls.Add(Me.statusStrip)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnSetQuality)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.cboQuality)
		Me.Controls.Add(Me.grpAdvanced)
		Me.Controls.Add(Me.label3)
		Me.HelpButtonImage = (CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image))
		Me.Icon = (CType(resources.GetObject("$this.Icon"), System.Drawing.Icon))
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ReplaceEveryonesFavorites"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Replace Everyone's Favorites"
		Me.grpAdvanced.ResumeLayout(False)
		Me.grpAdvanced.PerformLayout()
		CType(Me.chkInSpin, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	#End Region

	Private WithEvents txtMaxSyns As System.Windows.Forms.TextBox
	Private WithEvents label5 As System.Windows.Forms.Label
	Private WithEvents grpAdvanced As System.Windows.Forms.GroupBox
	Private WithEvents label4 As System.Windows.Forms.Label
	Private WithEvents cboSpinEnd As System.Windows.Forms.ComboBox
	Private WithEvents cboSpinStart As System.Windows.Forms.ComboBox
	Private WithEvents lblSpinLevels As System.Windows.Forms.Label
	Private WithEvents chkReplaceOne As System.Windows.Forms.CheckBox
	Private WithEvents chkOriginalWord As System.Windows.Forms.CheckBox
	Private WithEvents btnCancel As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents btnSetQuality As Syncfusion.Windows.Forms.ButtonAdv
	Private WithEvents cboQuality As System.Windows.Forms.ComboBox
	Private WithEvents label3 As System.Windows.Forms.Label
	Private WithEvents label2 As System.Windows.Forms.Label
	Friend WithEvents statusStrip As Syncfusion.Windows.Forms.Tools.StatusStripEx
	Private WithEvents label1 As System.Windows.Forms.Label
	Friend WithEvents chkInSpin As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
End Class
