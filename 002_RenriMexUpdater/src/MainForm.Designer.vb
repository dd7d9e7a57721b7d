Partial Class MainForm
	Inherits System.Windows.Forms.Form
	
	Private components As System.ComponentModel.IContainer
	Private lblDone As System.Windows.Forms.Label
	Private lblVersion As System.Windows.Forms.Label
	Private label1 As System.Windows.Forms.Label
	Private status As System.Windows.Forms.ToolStripStatusLabel
	Private statusStrip1 As System.Windows.Forms.StatusStrip
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(disposing As Boolean)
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.status = New System.Windows.Forms.ToolStripStatusLabel()
		Me.label1 = New System.Windows.Forms.Label()
		Me.lblVersion = New System.Windows.Forms.Label()
		Me.lblDone = New System.Windows.Forms.Label()
		Me.statusStrip1.SuspendLayout
		Me.SuspendLayout
		'
		'statusStrip1
		'
		Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
		Me.statusStrip1.Location = New System.Drawing.Point(0, 51)
		Me.statusStrip1.Name = "statusStrip1"
		Me.statusStrip1.Size = New System.Drawing.Size(460, 22)
		Me.statusStrip1.TabIndex = 0
		'
		'status
		'
		Me.status.Name = "status"
		Me.status.Size = New System.Drawing.Size(0, 17)
		'
		'label1
		'
		Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label1.Location = New System.Drawing.Point(12, 9)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(119, 23)
		Me.label1.TabIndex = 1
		Me.label1.Text = "Installing Version"
		'
		'lblVersion
		'
		Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblVersion.ForeColor = System.Drawing.Color.Red
		Me.lblVersion.Location = New System.Drawing.Point(137, 9)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(56, 23)
		Me.lblVersion.TabIndex = 2
		'
		'lblDone
		'
		Me.lblDone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblDone.ForeColor = System.Drawing.Color.Blue
		Me.lblDone.Location = New System.Drawing.Point(183, 9)
		Me.lblDone.Name = "lblDone"
		Me.lblDone.Size = New System.Drawing.Size(121, 23)
		Me.lblDone.TabIndex = 3
		'
		'MainForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(460, 73)
		Me.Controls.Add(Me.lblDone)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.statusStrip1)
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "MainForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Updating RenriMex"
		Me.statusStrip1.ResumeLayout(false)
		Me.statusStrip1.PerformLayout
		Me.ResumeLayout(false)
		Me.PerformLayout
	End Sub
End Class
