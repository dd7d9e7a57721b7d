Partial Class ToolbarIcons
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ToolbarIcons))
        Me.label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.statusStrip = New System.Windows.Forms.StatusStrip()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lvwIcons = New System.Windows.Forms.ListView()
        Me.colIcon = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colText = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.images = New System.Windows.Forms.ImageList(Me.components)
        Me.statusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(1, 9)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(374, 26)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Check the icons that you want visible on the toolbar."
        Me.label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(299, 448)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        AddHandler Me.btnCancel.Click, AddressOf Me.BtnCancelClick
        '
        'statusStrip
        '
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.statusStrip.Location = New System.Drawing.Point(0, 474)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(394, 22)
        Me.statusStrip.TabIndex = 2
        Me.statusStrip.Text = "statusStrip1"
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(0, 17)
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(218, 448)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        AddHandler Me.btnSave.Click, AddressOf Me.BtnSaveClick
        '
        'lvwIcons
        '
        Me.lvwIcons.CheckBoxes = True
        Me.lvwIcons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIcon, Me.colText})
        Me.lvwIcons.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwIcons.FullRowSelect = True
        Me.lvwIcons.GridLines = True
        Me.lvwIcons.LargeImageList = Me.images
        Me.lvwIcons.Location = New System.Drawing.Point(23, 49)
        Me.lvwIcons.MultiSelect = False
        Me.lvwIcons.Name = "lvwIcons"
        Me.lvwIcons.Size = New System.Drawing.Size(351, 393)
        Me.lvwIcons.SmallImageList = Me.images
        Me.lvwIcons.TabIndex = 4
        Me.lvwIcons.UseCompatibleStateImageBehavior = False
        Me.lvwIcons.View = System.Windows.Forms.View.Details
        AddHandler Me.lvwIcons.ItemChecked, AddressOf Me.LvwIconsItemChecked
        '
        'colIcon
        '
        Me.colIcon.Text = ""
        '
        'colText
        '
        Me.colText.Text = ""
        Me.colText.Width = 257
        '
        'images
        '
        Me.images.ImageStream = CType(resources.GetObject("images.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.images.TransparentColor = System.Drawing.Color.Transparent
        Me.images.Images.SetKeyName(0, "CLIP07.ICO")
        Me.images.Images.SetKeyName(1, "ARW09RT.ICO")
        Me.images.Images.SetKeyName(2, "EARTH.ICO")
        Me.images.Images.SetKeyName(3, "CRDFLE07.ICO")
        Me.images.Images.SetKeyName(4, "CRDFLE06.ICO")
        Me.images.Images.SetKeyName(5, "LIGHTON.ICO")
        Me.images.Images.SetKeyName(6, "WRENCH.ICO")
        Me.images.Images.SetKeyName(7, "PAINT.gif")
        Me.images.Images.SetKeyName(8, "wand1.gif")
        Me.images.Images.SetKeyName(9, "wand2.gif")
        Me.images.Images.SetKeyName(10, "COPY.gif")
        Me.images.Images.SetKeyName(11, "CUT.gif")
        Me.images.Images.SetKeyName(12, "PASTE.gif")
        Me.images.Images.SetKeyName(13, "UNDO.gif")
        Me.images.Images.SetKeyName(14, "REDO.gif")
        Me.images.Images.SetKeyName(15, "FIND.gif")
        Me.images.Images.SetKeyName(16, "SPELLING.GIF")
        '
        'ToolbarIcons
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(394, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvwIcons)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ToolbarIcons"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Toolbar Icons"
        AddHandler Me.Load, AddressOf Me.ToolbarIconsLoad
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private btnSave As System.Windows.Forms.Button
    Private lvwIcons As System.Windows.Forms.ListView
    Private images As System.Windows.Forms.ImageList
    Private colIcon As System.Windows.Forms.ColumnHeader
    Private btnCancel As System.Windows.Forms.Button
    Private colText As System.Windows.Forms.ColumnHeader
    Private status As System.Windows.Forms.ToolStripStatusLabel
    Private statusStrip As System.Windows.Forms.StatusStrip
    Private label1 As System.Windows.Forms.Label
End Class
