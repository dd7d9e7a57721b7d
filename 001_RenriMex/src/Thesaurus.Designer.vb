<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Thesaurus
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Thesaurus))
        Me.lvwThesaurus = New System.Windows.Forms.ListView
        Me.colIcon = New System.Windows.Forms.ColumnHeader
        Me.colThesaurus = New System.Windows.Forms.ColumnHeader
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAddFromFile = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog
        Me.btnCustomFormat = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.grpIcons = New System.Windows.Forms.GroupBox
        Me.statusStrip = New System.Windows.Forms.StatusStrip
        Me.status = New System.Windows.Forms.ToolStripStatusLabel
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnNewThesaurus = New System.Windows.Forms.Button
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog
        Me.progress = New System.Windows.Forms.ToolStripProgressBar
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpIcons.SuspendLayout()
        Me.statusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwThesaurus
        '
        Me.lvwThesaurus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwThesaurus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIcon, Me.colThesaurus})
        Me.lvwThesaurus.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwThesaurus.FullRowSelect = True
        Me.lvwThesaurus.GridLines = True
        Me.lvwThesaurus.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwThesaurus.HideSelection = False
        Me.lvwThesaurus.LargeImageList = Me.ImageList
        Me.lvwThesaurus.Location = New System.Drawing.Point(19, 39)
        Me.lvwThesaurus.MultiSelect = False
        Me.lvwThesaurus.Name = "lvwThesaurus"
        Me.lvwThesaurus.Size = New System.Drawing.Size(616, 294)
        Me.lvwThesaurus.SmallImageList = Me.ImageList
        Me.lvwThesaurus.StateImageList = Me.ImageList
        Me.lvwThesaurus.TabIndex = 0
        Me.lvwThesaurus.UseCompatibleStateImageBehavior = False
        Me.lvwThesaurus.View = System.Windows.Forms.View.Details
        '
        'colIcon
        '
        Me.colIcon.Text = ""
        '
        'colThesaurus
        '
        Me.colThesaurus.Text = "Thesaurus Description"
        Me.colThesaurus.Width = 490
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "star_yellow.png")
        Me.ImageList.Images.SetKeyName(1, "user.png")
        Me.ImageList.Images.SetKeyName(2, "users.png")
        '
        'btnAddFromFile
        '
        Me.btnAddFromFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddFromFile.Image = CType(resources.GetObject("btnAddFromFile.Image"), System.Drawing.Image)
        Me.btnAddFromFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddFromFile.Location = New System.Drawing.Point(19, 425)
        Me.btnAddFromFile.Margin = New System.Windows.Forms.Padding(5)
        Me.btnAddFromFile.Name = "btnAddFromFile"
        Me.btnAddFromFile.Padding = New System.Windows.Forms.Padding(5)
        Me.btnAddFromFile.Size = New System.Drawing.Size(186, 31)
        Me.btnAddFromFile.TabIndex = 2
        Me.btnAddFromFile.Text = "Add Thesaurus From File"
        Me.btnAddFromFile.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(567, 426)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Padding = New System.Windows.Forms.Padding(5)
        Me.btnClose.Size = New System.Drawing.Size(65, 31)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'OpenFile
        '
        Me.OpenFile.Filter = "Plain Text File (*.txt)|*.txt"
        Me.OpenFile.Title = "Load Thesaurus From File"
        '
        'btnCustomFormat
        '
        Me.btnCustomFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCustomFormat.Image = CType(resources.GetObject("btnCustomFormat.Image"), System.Drawing.Image)
        Me.btnCustomFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCustomFormat.Location = New System.Drawing.Point(215, 384)
        Me.btnCustomFormat.Margin = New System.Windows.Forms.Padding(5)
        Me.btnCustomFormat.Name = "btnCustomFormat"
        Me.btnCustomFormat.Padding = New System.Windows.Forms.Padding(5)
        Me.btnCustomFormat.Size = New System.Drawing.Size(225, 31)
        Me.btnCustomFormat.TabIndex = 4
        Me.btnCustomFormat.Text = "Custom Thesaurus File Format"
        Me.btnCustomFormat.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(19, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(583, 27)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Double-Click the thesaurus you want to use."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(195, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(218, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Your Custom Thesaurus"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(405, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(172, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Shared, User-Submitted Thesaurus"
        Me.Label3.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(382, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(37, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "TBS System Thesaurus"
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.InitialImage = Nothing
        Me.PictureBox3.Location = New System.Drawing.Point(14, 14)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 10
        Me.PictureBox3.TabStop = False
        '
        'grpIcons
        '
        Me.grpIcons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpIcons.Controls.Add(Me.Label4)
        Me.grpIcons.Controls.Add(Me.PictureBox3)
        Me.grpIcons.Controls.Add(Me.PictureBox1)
        Me.grpIcons.Controls.Add(Me.Label3)
        Me.grpIcons.Controls.Add(Me.Label1)
        Me.grpIcons.Controls.Add(Me.PictureBox2)
        Me.grpIcons.Location = New System.Drawing.Point(15, 339)
        Me.grpIcons.Name = "grpIcons"
        Me.grpIcons.Size = New System.Drawing.Size(617, 37)
        Me.grpIcons.TabIndex = 12
        Me.grpIcons.TabStop = False
        '
        'statusStrip
        '
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status, Me.progress})
        Me.statusStrip.Location = New System.Drawing.Point(6, 463)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(641, 22)
        Me.statusStrip.TabIndex = 13
        Me.statusStrip.Text = "StatusStrip1"
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(42, 17)
        Me.status.Text = "Ready."
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(215, 425)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(5)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(5)
        Me.btnDelete.Size = New System.Drawing.Size(225, 31)
        Me.btnDelete.TabIndex = 14
        Me.btnDelete.Text = "   Delete Selected Thesaurus"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnNewThesaurus
        '
        Me.btnNewThesaurus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewThesaurus.Image = CType(resources.GetObject("btnNewThesaurus.Image"), System.Drawing.Image)
        Me.btnNewThesaurus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewThesaurus.Location = New System.Drawing.Point(19, 384)
        Me.btnNewThesaurus.Margin = New System.Windows.Forms.Padding(5)
        Me.btnNewThesaurus.Name = "btnNewThesaurus"
        Me.btnNewThesaurus.Padding = New System.Windows.Forms.Padding(5)
        Me.btnNewThesaurus.Size = New System.Drawing.Size(186, 31)
        Me.btnNewThesaurus.TabIndex = 15
        Me.btnNewThesaurus.Text = "Create New Thesaurus"
        Me.btnNewThesaurus.UseVisualStyleBackColor = True
        '
        'SaveFile
        '
        Me.SaveFile.DefaultExt = "txt"
        Me.SaveFile.Filter = "Plain-Text File (*.txt)|*.txt"
        Me.SaveFile.Title = "Save New Thesaurus As..."
        '
        'progress
        '
        Me.progress.Name = "progress"
        Me.progress.Size = New System.Drawing.Size(200, 16)
        Me.progress.Visible = False
        '
        'Thesaurus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Borders = New System.Windows.Forms.Padding(6)
        Me.ClientSize = New System.Drawing.Size(653, 491)
        Me.Controls.Add(Me.btnNewThesaurus)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.btnCustomFormat)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnAddFromFile)
        Me.Controls.Add(Me.lvwThesaurus)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grpIcons)
        Me.HelpButtonImage = CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image)
        Me.Name = "Thesaurus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Thesaurus"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpIcons.ResumeLayout(False)
        Me.grpIcons.PerformLayout()
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwThesaurus As System.Windows.Forms.ListView
    Friend WithEvents colThesaurus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIcon As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAddFromFile As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnCustomFormat As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents grpIcons As System.Windows.Forms.GroupBox
    Friend WithEvents statusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnNewThesaurus As System.Windows.Forms.Button
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents progress As System.Windows.Forms.ToolStripProgressBar
End Class
