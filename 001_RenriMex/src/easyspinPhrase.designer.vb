Partial Class EasySpinPhrase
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

  Public tableEasySpin As System.Windows.Forms.TableLayoutPanel
  Public lstSyns As System.Windows.Forms.ListBox

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Private Sub InitializeComponent()
    Me.tableEasySpin = New System.Windows.Forms.TableLayoutPanel
    Me.lstSyns = New System.Windows.Forms.ListBox
    Me.tableEasySpin.SuspendLayout()
    Me.SuspendLayout()
    '
    'tableEasySpin
    '
    Me.tableEasySpin.AutoSize = True
    Me.tableEasySpin.ColumnCount = 4
    Me.tableEasySpin.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
    Me.tableEasySpin.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
    Me.tableEasySpin.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
    Me.tableEasySpin.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
    Me.tableEasySpin.Controls.Add(Me.lstSyns, 0, 1)
    Me.tableEasySpin.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tableEasySpin.Location = New System.Drawing.Point(0, 0)
    Me.tableEasySpin.Margin = New System.Windows.Forms.Padding(0)
    Me.tableEasySpin.Name = "tableEasySpin"
    Me.tableEasySpin.RowCount = 2
    Me.tableEasySpin.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.tableEasySpin.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.tableEasySpin.Size = New System.Drawing.Size(541, 260)
    Me.tableEasySpin.TabIndex = 0
    '
    'lstSyns
    '
    Me.tableEasySpin.SetColumnSpan(Me.lstSyns, 4)
    Me.lstSyns.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lstSyns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstSyns.FormattingEnabled = True
    Me.lstSyns.ItemHeight = 15
    Me.lstSyns.Items.AddRange(New Object() {"(blank)"})
    Me.lstSyns.Location = New System.Drawing.Point(3, 133)
    Me.lstSyns.Name = "lstSyns"
    Me.lstSyns.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
    Me.lstSyns.Size = New System.Drawing.Size(535, 124)
    Me.lstSyns.TabIndex = 0
    Me.lstSyns.TabStop = False
    Me.lstSyns.UseTabStops = False
    AddHandler Me.lstSyns.MouseDown, AddressOf Me.LstSynsMouseDown
    '
    'EasySpinPhrase
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Linen
    Me.Controls.Add(Me.tableEasySpin)
    Me.Margin = New System.Windows.Forms.Padding(1)
    Me.Name = "EasySpinPhrase"
    Me.Size = New System.Drawing.Size(541, 260)
    Me.tableEasySpin.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
