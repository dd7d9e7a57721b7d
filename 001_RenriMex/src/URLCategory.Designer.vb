Partial Class URLCategory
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
		Me.label1 = New System.Windows.Forms.Label
		Me.cboCategory = New System.Windows.Forms.ComboBox
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.label2 = New System.Windows.Forms.Label
		Me.cboReplaceCount = New System.Windows.Forms.ComboBox
		Me.label3 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label1.Location = New System.Drawing.Point(13, 13)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(341, 23)
		Me.label1.TabIndex = 0
		Me.label1.Text = "Select The Category Of Hyperlinks To Replace"
		'
		'cboCategory
		'
		Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCategory.FormattingEnabled = True
		Me.cboCategory.Location = New System.Drawing.Point(13, 49)
		Me.cboCategory.Name = "cboCategory"
		Me.cboCategory.Size = New System.Drawing.Size(333, 24)
		Me.cboCategory.Sorted = True
		Me.cboCategory.TabIndex = 1
		'
		'btnOK
		'
		Me.btnOK.Location = New System.Drawing.Point(190, 114)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(75, 23)
		Me.btnOK.TabIndex = 2
		Me.btnOK.Text = "&OK"
		Me.btnOK.UseVisualStyleBackColor = True
		AddHandler Me.btnOK.Click, AddressOf Me.BtnOKClick
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(271, 114)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(75, 23)
		Me.btnCancel.TabIndex = 3
		Me.btnCancel.Text = "&Cancel"
		Me.btnCancel.UseVisualStyleBackColor = True
		AddHandler Me.btnCancel.Click, AddressOf Me.BtnCancelClick
		'
		'label2
		'
		Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label2.Location = New System.Drawing.Point(13, 80)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(66, 23)
		Me.label2.TabIndex = 4
		Me.label2.Text = "Replace"
		'
		'cboReplaceCount
		'
		Me.cboReplaceCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboReplaceCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboReplaceCount.FormattingEnabled = True
		Me.cboReplaceCount.Items.AddRange(New Object() {"All", "First", "First 2", "First 3", "First 4", "First 5", "First 6", "First 7", "First 8", "First 9", "First 10"})
		Me.cboReplaceCount.Location = New System.Drawing.Point(77, 80)
		Me.cboReplaceCount.Name = "cboReplaceCount"
		Me.cboReplaceCount.Size = New System.Drawing.Size(76, 24)
		Me.cboReplaceCount.TabIndex = 2
		'
		'label3
		'
		Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label3.Location = New System.Drawing.Point(159, 82)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(195, 23)
		Me.label3.TabIndex = 6
		Me.label3.Text = "occurance(s) of each keyword."
		'
		'URLCategory
		'
		Me.AcceptButton = Me.btnOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(358, 149)
		Me.ControlBox = False
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.cboReplaceCount)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.cboCategory)
		Me.Controls.Add(Me.label1)
		Me.Name = "URLCategory"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Hyperlink Category"
		AddHandler Load, AddressOf Me.URLCategoryLoad
		Me.ResumeLayout(false)
	End Sub
	Private label3 As System.Windows.Forms.Label
	Public cboReplaceCount As System.Windows.Forms.ComboBox
	Private label2 As System.Windows.Forms.Label
	Public cboCategory As System.Windows.Forms.ComboBox
	Private btnCancel As System.Windows.Forms.Button
	Private btnOK As System.Windows.Forms.Button
	Private label1 As System.Windows.Forms.Label
End Class
