<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EasySpin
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

  Public flowEasySpin As System.Windows.Forms.FlowLayoutPanel


  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Private Sub InitializeComponent()
    Me.flowEasySpin = New System.Windows.Forms.FlowLayoutPanel
    Me.SuspendLayout()
    '
    'flowEasySpin
    '
    Me.flowEasySpin.AutoScroll = True
    Me.flowEasySpin.Dock = System.Windows.Forms.DockStyle.Fill
    Me.flowEasySpin.Location = New System.Drawing.Point(0, 0)
    Me.flowEasySpin.Name = "flowEasySpin"
    Me.flowEasySpin.Size = New System.Drawing.Size(150, 150)
    Me.flowEasySpin.TabIndex = 0
    AddHandler Me.flowEasySpin.MouseEnter, AddressOf Me.FlowEasySpinMouseEnter
    '
    'EasySpin
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.flowEasySpin)
    Me.Name = "EasySpin"
    Me.ResumeLayout(False)

  End Sub

End Class
