Partial Class EasySpinTerm
    Inherits System.Windows.Forms.UserControl
	
	'UserControl overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public lstSyns As System.Windows.Forms.ListBox
    Public lblTerm As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
        Me.lblTerm = New System.Windows.Forms.Label
        Me.lstSyns = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lblTerm
        '
        Me.lblTerm.AutoSize = True
        Me.lblTerm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerm.Location = New System.Drawing.Point(0, 0)
        Me.lblTerm.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTerm.Name = "lblTerm"
        Me.lblTerm.Size = New System.Drawing.Size(40, 15)
        Me.lblTerm.TabIndex = 0
        Me.lblTerm.Text = "Term"
        '
        'lstSyns
        '
        Me.lstSyns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSyns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSyns.FormattingEnabled = True
        Me.lstSyns.ItemHeight = 15
        Me.lstSyns.Items.AddRange(New Object() {"(blank)"})
        Me.lstSyns.Location = New System.Drawing.Point(0, 19)
        Me.lstSyns.Margin = New System.Windows.Forms.Padding(0)
        Me.lstSyns.Name = "lstSyns"
        Me.lstSyns.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstSyns.Size = New System.Drawing.Size(124, 109)
        Me.lstSyns.TabIndex = 1
        Me.lstSyns.TabStop = False
        AddHandler Me.lstSyns.MouseDown, AddressOf Me.LstSynsMouseDown
        '
        'EasySpinTerm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstSyns)
        Me.Controls.Add(Me.lblTerm)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "EasySpinTerm"
        Me.Size = New System.Drawing.Size(124, 130)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
