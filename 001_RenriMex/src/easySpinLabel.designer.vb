Partial Class EasySpinLabel
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Public lblTerm As System.Windows.Forms.Label

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Private Sub InitializeComponent()
    Me.lblTerm = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'lblTerm
    '
    Me.lblTerm.AutoSize = True
    Me.lblTerm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTerm.Location = New System.Drawing.Point(4, 4)
    Me.lblTerm.Name = "lblTerm"
    Me.lblTerm.Size = New System.Drawing.Size(40, 15)
    Me.lblTerm.TabIndex = 0
    Me.lblTerm.Text = "Term"
    '
    'EasySpinLabel
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.AutoSize = True
    Me.BackColor = System.Drawing.Color.AliceBlue
    Me.Controls.Add(Me.lblTerm)
    Me.Margin = New System.Windows.Forms.Padding(1)
    Me.Name = "EasySpinLabel"
    Me.Size = New System.Drawing.Size(50, 42)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
