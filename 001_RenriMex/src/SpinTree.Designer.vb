Partial Class SpinTree
    Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Disposes resources used by the control.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub


    ''' <summary>
    ''' This method is required for Windows Forms designer support.
    ''' Do not change the method contents inside the source code editor. The Forms designer might
    ''' not be able to load this method if it was changed manually.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.split = New System.Windows.Forms.SplitContainer()
        Me.tvwSpin = New System.Windows.Forms.TreeView()
        Me.split.Panel1.SuspendLayout()
        Me.split.SuspendLayout()
        Me.SuspendLayout()
        '
        'split
        '
        Me.split.Dock = System.Windows.Forms.DockStyle.Fill
        Me.split.Location = New System.Drawing.Point(0, 0)
        Me.split.Name = "split"
        '
        'split.Panel1
        '
        Me.split.Panel1.Controls.Add(Me.tvwSpin)
        Me.split.Size = New System.Drawing.Size(614, 542)
        Me.split.SplitterDistance = 520
        Me.split.TabIndex = 0
        '
        'tvwSpin
        '
        Me.tvwSpin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwSpin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwSpin.Location = New System.Drawing.Point(0, 0)
        Me.tvwSpin.Name = "tvwSpin"
        Me.tvwSpin.Size = New System.Drawing.Size(520, 542)
        Me.tvwSpin.TabIndex = 0
        '
        'SpinTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.split)
        Me.Name = "SpinTree"
        Me.Size = New System.Drawing.Size(614, 542)
        Me.split.Panel1.ResumeLayout(False)
        Me.split.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private split As System.Windows.Forms.SplitContainer
    Private tvwSpin As System.Windows.Forms.TreeView
End Class
