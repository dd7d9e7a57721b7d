<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NestedFlowList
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

    Private Sub InitializeComponent()
    Me.lstSyns = New System.Windows.Forms.ListBox()
    Me.txtAdd = New System.Windows.Forms.TextBox()
    Me.btnAdd = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lstSyns
    '
    Me.lstSyns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lstSyns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstSyns.FormattingEnabled = True
    Me.lstSyns.ItemHeight = 16
    Me.lstSyns.Location = New System.Drawing.Point(0, 0)
    Me.lstSyns.Name = "lstSyns"
    Me.lstSyns.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
    Me.lstSyns.Size = New System.Drawing.Size(227, 148)
    Me.lstSyns.TabIndex = 0
    AddHandler Me.lstSyns.SelectedIndexChanged, AddressOf Me.LstSynsSelectedIndexChanged
    AddHandler Me.lstSyns.MouseEnter, AddressOf Me.LstSynsMouseEnter
    '
    'txtAdd
    '
    Me.txtAdd.AcceptsReturn = True
    Me.txtAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAdd.Location = New System.Drawing.Point(3, 154)
    Me.txtAdd.Name = "txtAdd"
    Me.txtAdd.Size = New System.Drawing.Size(173, 22)
    Me.txtAdd.TabIndex = 1
    AddHandler Me.txtAdd.KeyDown, AddressOf Me.TxtAddKeyDown
    '
    'btnAdd
    '
    Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnAdd.Location = New System.Drawing.Point(182, 153)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(35, 23)
    Me.btnAdd.TabIndex = 2
    Me.btnAdd.Text = "Add"
    Me.btnAdd.UseVisualStyleBackColor = True
    AddHandler Me.btnAdd.Click, AddressOf Me.BtnAddClick
    '
    'NestedFlowList
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.btnAdd)
    Me.Controls.Add(Me.txtAdd)
    Me.Controls.Add(Me.lstSyns)
    Me.Name = "NestedFlowList"
    Me.Size = New System.Drawing.Size(227, 184)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Private btnAdd As System.Windows.Forms.Button
  Private txtAdd As System.Windows.Forms.TextBox
  Public lstSyns As System.Windows.Forms.ListBox
End Class
