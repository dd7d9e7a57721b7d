Partial Class URLManager
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	Private Sub InitializeComponent()
		Me.statusStrip = New System.Windows.Forms.StatusStrip
		Me.status = New System.Windows.Forms.ToolStripStatusLabel
		Me.lvwLinks = New System.Windows.Forms.ListView
		Me.colCategory = New System.Windows.Forms.ColumnHeader
		Me.colKeywords = New System.Windows.Forms.ColumnHeader
		Me.colReplaceKeywords = New System.Windows.Forms.ColumnHeader
		Me.colLinkUrls = New System.Windows.Forms.ColumnHeader
		Me.grpDetails = New System.Windows.Forms.GroupBox
		Me.btnSave = New System.Windows.Forms.Button
		Me.txtUrls = New System.Windows.Forms.TextBox
		Me.label3 = New System.Windows.Forms.Label
		Me.cboCategory = New System.Windows.Forms.ComboBox
		Me.label2 = New System.Windows.Forms.Label
		Me.txtReplaceKeywords = New System.Windows.Forms.TextBox
		Me.label1 = New System.Windows.Forms.Label
		Me.txtKeywords = New System.Windows.Forms.TextBox
		Me.lblKeywords = New System.Windows.Forms.Label
		Me.btnDelete = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnNew = New System.Windows.Forms.Button
		Me.statusStrip.SuspendLayout
		Me.grpDetails.SuspendLayout
		Me.SuspendLayout
		'
		'statusStrip
		'
		Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
		Me.statusStrip.Location = New System.Drawing.Point(0, 486)
		Me.statusStrip.Name = "statusStrip"
		Me.statusStrip.Size = New System.Drawing.Size(745, 22)
		Me.statusStrip.TabIndex = 0
		'
		'status
		'
		Me.status.Name = "status"
		Me.status.Size = New System.Drawing.Size(0, 17)
		'
		'lvwLinks
		'
		Me.lvwLinks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCategory, Me.colKeywords, Me.colReplaceKeywords, Me.colLinkUrls})
		Me.lvwLinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwLinks.FullRowSelect = true
		Me.lvwLinks.GridLines = true
		Me.lvwLinks.HideSelection = false
		Me.lvwLinks.Location = New System.Drawing.Point(13, 13)
		Me.lvwLinks.Name = "lvwLinks"
		Me.lvwLinks.Size = New System.Drawing.Size(720, 253)
		Me.lvwLinks.Sorting = System.Windows.Forms.SortOrder.Ascending
		Me.lvwLinks.TabIndex = 1
		Me.lvwLinks.UseCompatibleStateImageBehavior = false
		Me.lvwLinks.View = System.Windows.Forms.View.Details
		AddHandler Me.lvwLinks.SelectedIndexChanged, AddressOf Me.LvwLinksSelectedIndexChanged
		'
		'colCategory
		'
		Me.colCategory.Text = "Category"
		Me.colCategory.Width = 119
		'
		'colKeywords
		'
		Me.colKeywords.Text = "Keywords"
		Me.colKeywords.Width = 105
		'
		'colReplaceKeywords
		'
		Me.colReplaceKeywords.Text = "Replace With Keywords"
		Me.colReplaceKeywords.Width = 179
		'
		'colLinkUrls
		'
		Me.colLinkUrls.Text = "Hyperlink Urls"
		Me.colLinkUrls.Width = 284
		'
		'grpDetails
		'
		Me.grpDetails.Controls.Add(Me.btnSave)
		Me.grpDetails.Controls.Add(Me.txtUrls)
		Me.grpDetails.Controls.Add(Me.label3)
		Me.grpDetails.Controls.Add(Me.cboCategory)
		Me.grpDetails.Controls.Add(Me.label2)
		Me.grpDetails.Controls.Add(Me.txtReplaceKeywords)
		Me.grpDetails.Controls.Add(Me.label1)
		Me.grpDetails.Controls.Add(Me.txtKeywords)
		Me.grpDetails.Controls.Add(Me.lblKeywords)
		Me.grpDetails.Enabled = false
		Me.grpDetails.Location = New System.Drawing.Point(13, 296)
		Me.grpDetails.Name = "grpDetails"
		Me.grpDetails.Size = New System.Drawing.Size(720, 136)
		Me.grpDetails.TabIndex = 2
		Me.grpDetails.TabStop = false
		Me.grpDetails.Text = "Hyperlink Details"
		'
		'btnSave
		'
		Me.btnSave.Location = New System.Drawing.Point(639, 96)
		Me.btnSave.Name = "btnSave"
		Me.btnSave.Size = New System.Drawing.Size(75, 23)
		Me.btnSave.TabIndex = 8
		Me.btnSave.Text = "Save"
		Me.btnSave.UseVisualStyleBackColor = true
		AddHandler Me.btnSave.Click, AddressOf Me.BtnSaveClick
		'
		'txtUrls
		'
		Me.txtUrls.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUrls.Location = New System.Drawing.Point(164, 100)
		Me.txtUrls.Name = "txtUrls"
		Me.txtUrls.Size = New System.Drawing.Size(458, 22)
		Me.txtUrls.TabIndex = 7
		'
		'label3
		'
		Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label3.Location = New System.Drawing.Point(8, 101)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(150, 23)
		Me.label3.TabIndex = 6
		Me.label3.Text = "Hyperlink Urls"
		'
		'cboCategory
		'
		Me.cboCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCategory.FormattingEnabled = true
		Me.cboCategory.Location = New System.Drawing.Point(164, 20)
		Me.cboCategory.Name = "cboCategory"
		Me.cboCategory.Size = New System.Drawing.Size(157, 24)
		Me.cboCategory.TabIndex = 0
		'
		'label2
		'
		Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label2.Location = New System.Drawing.Point(8, 22)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(77, 23)
		Me.label2.TabIndex = 4
		Me.label2.Text = "Category"
		'
		'txtReplaceKeywords
		'
		Me.txtReplaceKeywords.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtReplaceKeywords.Location = New System.Drawing.Point(164, 72)
		Me.txtReplaceKeywords.Name = "txtReplaceKeywords"
		Me.txtReplaceKeywords.Size = New System.Drawing.Size(458, 22)
		Me.txtReplaceKeywords.TabIndex = 3
		'
		'label1
		'
		Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label1.Location = New System.Drawing.Point(8, 73)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(150, 23)
		Me.label1.TabIndex = 2
		Me.label1.Text = "Replace With Keywords"
		'
		'txtKeywords
		'
		Me.txtKeywords.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKeywords.Location = New System.Drawing.Point(164, 45)
		Me.txtKeywords.Name = "txtKeywords"
		Me.txtKeywords.Size = New System.Drawing.Size(157, 22)
		Me.txtKeywords.TabIndex = 1
		'
		'lblKeywords
		'
		Me.lblKeywords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKeywords.Location = New System.Drawing.Point(8, 45)
		Me.lblKeywords.Name = "lblKeywords"
		Me.lblKeywords.Size = New System.Drawing.Size(77, 23)
		Me.lblKeywords.TabIndex = 0
		Me.lblKeywords.Text = "Keywords"
		'
		'btnDelete
		'
		Me.btnDelete.Location = New System.Drawing.Point(658, 272)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(75, 23)
		Me.btnDelete.TabIndex = 1
		Me.btnDelete.Text = "Delete"
		Me.btnDelete.UseVisualStyleBackColor = true
		AddHandler Me.btnDelete.Click, AddressOf Me.BtnDeleteClick
		'
		'btnOK
		'
		Me.btnOK.Location = New System.Drawing.Point(658, 448)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(75, 23)
		Me.btnOK.TabIndex = 2
		Me.btnOK.Text = "OK"
		Me.btnOK.UseVisualStyleBackColor = true
		AddHandler Me.btnOK.Click, AddressOf Me.BtnOKClick
		'
		'btnNew
		'
		Me.btnNew.Location = New System.Drawing.Point(577, 272)
		Me.btnNew.Name = "btnNew"
		Me.btnNew.Size = New System.Drawing.Size(75, 23)
		Me.btnNew.TabIndex = 0
		Me.btnNew.Text = "New"
		Me.btnNew.UseVisualStyleBackColor = true
		AddHandler Me.btnNew.Click, AddressOf Me.BtnNewClick
		'
		'URLManager
		'
		Me.AcceptButton = Me.btnSave
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(745, 508)
		Me.ControlBox = false
		Me.Controls.Add(Me.btnNew)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.grpDetails)
		Me.Controls.Add(Me.lvwLinks)
		Me.Controls.Add(Me.statusStrip)
		Me.Name = "URLManager"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Hyperlink Manager"
		AddHandler Load, AddressOf Me.URLManagerLoad
		Me.statusStrip.ResumeLayout(false)
		Me.statusStrip.PerformLayout
		Me.grpDetails.ResumeLayout(false)
		Me.grpDetails.PerformLayout
		Me.ResumeLayout(false)
		Me.PerformLayout
	End Sub
	Private btnNew As System.Windows.Forms.Button
	Private btnOK As System.Windows.Forms.Button
	Private btnSave As System.Windows.Forms.Button
	Private btnDelete As System.Windows.Forms.Button
	Private label3 As System.Windows.Forms.Label
	Private txtUrls As System.Windows.Forms.TextBox
	Private cboCategory As System.Windows.Forms.ComboBox
	Private label2 As System.Windows.Forms.Label
	Private colCategory As System.Windows.Forms.ColumnHeader
	Private lvwLinks As System.Windows.Forms.ListView
	Private lblKeywords As System.Windows.Forms.Label
	Private txtKeywords As System.Windows.Forms.TextBox
	Private label1 As System.Windows.Forms.Label
	Private txtReplaceKeywords As System.Windows.Forms.TextBox
	Private grpDetails As System.Windows.Forms.GroupBox
	Private colLinkUrls As System.Windows.Forms.ColumnHeader
	Private colReplaceKeywords As System.Windows.Forms.ColumnHeader
	Private colKeywords As System.Windows.Forms.ColumnHeader
	Private status As System.Windows.Forms.ToolStripStatusLabel
	Private statusStrip As System.Windows.Forms.StatusStrip
End Class
