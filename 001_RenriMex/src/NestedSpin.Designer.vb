<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NestedSpin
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

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.flowNestedSpin = New System.Windows.Forms.FlowLayoutPanel()
    Me.timer = New System.Windows.Forms.Timer(Me.components)
    Me.SuspendLayout()
    '
    'flowNestedSpin
    '
    Me.flowNestedSpin.AutoScroll = True
    Me.flowNestedSpin.Dock = System.Windows.Forms.DockStyle.Fill
    Me.flowNestedSpin.Location = New System.Drawing.Point(0, 0)
    Me.flowNestedSpin.Margin = New System.Windows.Forms.Padding(0)
    Me.flowNestedSpin.Name = "flowNestedSpin"
    Me.flowNestedSpin.Size = New System.Drawing.Size(932, 217)
    Me.flowNestedSpin.TabIndex = 3
    Me.flowNestedSpin.WrapContents = False
    AddHandler Me.flowNestedSpin.MouseEnter, AddressOf Me.FlowNestedSpinMouseEnter
    '
    'timer
    '
    AddHandler Me.timer.Tick, AddressOf Me.TimerTick
    '
    'NestedSpin
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.flowNestedSpin)
    Me.Name = "NestedSpin"
    Me.Size = New System.Drawing.Size(932, 217)
    AddHandler Me.Resize, AddressOf Me.NestedSpinResize
    Me.ResumeLayout(False)

  End Sub
  Private timer As System.Windows.Forms.Timer
  Private flowNestedSpin As System.Windows.Forms.FlowLayoutPanel
End Class
