Partial Class PostToBlog
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PostToBlog))
        Me.label1 = New System.Windows.Forms.Label
        Me.btnAddBlog = New Syncfusion.Windows.Forms.ButtonAdv
        Me.grpBlog = New System.Windows.Forms.GroupBox
        Me.btnSaveBlog = New Syncfusion.Windows.Forms.ButtonAdv
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.label7 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.txtUrl = New System.Windows.Forms.TextBox
        Me.label5 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.btnDeleteBlog = New Syncfusion.Windows.Forms.ButtonAdv
        Me.btnPost = New Syncfusion.Windows.Forms.ButtonAdv
        Me.grpCategory = New System.Windows.Forms.GroupBox
        Me.chkPubNow = New System.Windows.Forms.CheckBox
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.label6 = New System.Windows.Forms.Label
        Me.lstBlogs = New System.Windows.Forms.ListBox
        Me.StatusStripEx1 = New Syncfusion.Windows.Forms.Tools.StatusStripEx
        Me.status = New System.Windows.Forms.ToolStripStatusLabel
        Me.btnClose = New Syncfusion.Windows.Forms.ButtonAdv
        Me.grpBlog.SuspendLayout()
        Me.grpCategory.SuspendLayout()
        Me.StatusStripEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(12, 9)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(100, 23)
        Me.label1.TabIndex = 2
        Me.label1.Text = "My Blogs"
        '
        'btnAddBlog
        '
        Me.btnAddBlog.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnAddBlog.Location = New System.Drawing.Point(163, 352)
        Me.btnAddBlog.Name = "btnAddBlog"
        Me.btnAddBlog.Size = New System.Drawing.Size(75, 23)
        Me.btnAddBlog.TabIndex = 3
        Me.btnAddBlog.Text = "Add Blog"
        Me.btnAddBlog.UseVisualStyle = True
        Me.btnAddBlog.UseVisualStyleBackColor = True
        '
        'grpBlog
        '
        Me.grpBlog.Controls.Add(Me.btnSaveBlog)
        Me.grpBlog.Controls.Add(Me.txtDesc)
        Me.grpBlog.Controls.Add(Me.label7)
        Me.grpBlog.Controls.Add(Me.txtPassword)
        Me.grpBlog.Controls.Add(Me.txtUsername)
        Me.grpBlog.Controls.Add(Me.txtUrl)
        Me.grpBlog.Controls.Add(Me.label5)
        Me.grpBlog.Controls.Add(Me.label4)
        Me.grpBlog.Controls.Add(Me.label3)
        Me.grpBlog.Controls.Add(Me.label2)
        Me.grpBlog.Enabled = False
        Me.grpBlog.Location = New System.Drawing.Point(244, 12)
        Me.grpBlog.Name = "grpBlog"
        Me.grpBlog.Size = New System.Drawing.Size(333, 232)
        Me.grpBlog.TabIndex = 4
        Me.grpBlog.TabStop = False
        Me.grpBlog.Text = "Blog Details"
        '
        'btnSaveBlog
        '
        Me.btnSaveBlog.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnSaveBlog.Location = New System.Drawing.Point(86, 179)
        Me.btnSaveBlog.Name = "btnSaveBlog"
        Me.btnSaveBlog.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveBlog.TabIndex = 9
        Me.btnSaveBlog.Text = "Save"
        Me.btnSaveBlog.UseVisualStyle = True
        Me.btnSaveBlog.UseVisualStyleBackColor = True
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(86, 19)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(241, 20)
        Me.txtDesc.TabIndex = 0
        '
        'label7
        '
        Me.label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label7.Location = New System.Drawing.Point(7, 20)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(92, 23)
        Me.label7.TabIndex = 8
        Me.label7.Text = "Name:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(86, 98)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(123, 20)
        Me.txtPassword.TabIndex = 3
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(86, 72)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(123, 20)
        Me.txtUsername.TabIndex = 2
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(86, 47)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(241, 20)
        Me.txtUrl.TabIndex = 1
        '
        'label5
        '
        Me.label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label5.Location = New System.Drawing.Point(7, 121)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(320, 46)
        Me.label5.TabIndex = 3
        Me.label5.Text = "For security purposes you can setup a new user with Author privileges so you don" & _
            "'t have to give TBS the administrator credentials for your blog."
        '
        'label4
        '
        Me.label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label4.Location = New System.Drawing.Point(6, 98)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(92, 23)
        Me.label4.TabIndex = 2
        Me.label4.Text = "Password:"
        '
        'label3
        '
        Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(7, 71)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(92, 23)
        Me.label3.TabIndex = 1
        Me.label3.Text = "Username:"
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(7, 48)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(92, 23)
        Me.label2.TabIndex = 0
        Me.label2.Text = "Url:"
        '
        'btnDeleteBlog
        '
        Me.btnDeleteBlog.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnDeleteBlog.Location = New System.Drawing.Point(82, 352)
        Me.btnDeleteBlog.Name = "btnDeleteBlog"
        Me.btnDeleteBlog.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteBlog.TabIndex = 10
        Me.btnDeleteBlog.Text = "Delete Blog"
        Me.btnDeleteBlog.UseVisualStyle = True
        Me.btnDeleteBlog.UseVisualStyleBackColor = True
        '
        'btnPost
        '
        Me.btnPost.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnPost.Location = New System.Drawing.Point(201, 47)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(126, 23)
        Me.btnPost.TabIndex = 5
        Me.btnPost.Text = "Post To Blog"
        Me.btnPost.UseVisualStyle = True
        Me.btnPost.UseVisualStyleBackColor = True
        '
        'grpCategory
        '
        Me.grpCategory.Controls.Add(Me.chkPubNow)
        Me.grpCategory.Controls.Add(Me.cboCategory)
        Me.grpCategory.Controls.Add(Me.label6)
        Me.grpCategory.Controls.Add(Me.btnPost)
        Me.grpCategory.Enabled = False
        Me.grpCategory.Location = New System.Drawing.Point(244, 251)
        Me.grpCategory.Name = "grpCategory"
        Me.grpCategory.Size = New System.Drawing.Size(333, 86)
        Me.grpCategory.TabIndex = 11
        Me.grpCategory.TabStop = False
        Me.grpCategory.Text = "Blog Post Details"
        '
        'chkPubNow
        '
        Me.chkPubNow.Checked = True
        Me.chkPubNow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPubNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPubNow.Location = New System.Drawing.Point(7, 47)
        Me.chkPubNow.Name = "chkPubNow"
        Me.chkPubNow.Size = New System.Drawing.Size(188, 24)
        Me.chkPubNow.TabIndex = 8
        Me.chkPubNow.Text = "Publish post immediately."
        Me.chkPubNow.UseVisualStyleBackColor = True
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(85, 19)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(242, 24)
        Me.cboCategory.TabIndex = 7
        '
        'label6
        '
        Me.label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label6.Location = New System.Drawing.Point(7, 20)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(72, 23)
        Me.label6.TabIndex = 6
        Me.label6.Text = "Category"
        '
        'lstBlogs
        '
        Me.lstBlogs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstBlogs.FormattingEnabled = True
        Me.lstBlogs.ItemHeight = 16
        Me.lstBlogs.Location = New System.Drawing.Point(12, 38)
        Me.lstBlogs.Name = "lstBlogs"
        Me.lstBlogs.Size = New System.Drawing.Size(226, 308)
        Me.lstBlogs.TabIndex = 12
        '
        'StatusStripEx1
        '
        Me.StatusStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.StatusStripEx1.Location = New System.Drawing.Point(6, 389)
        Me.StatusStripEx1.Name = "StatusStripEx1"
        Me.StatusStripEx1.Size = New System.Drawing.Size(588, 22)
        Me.StatusStripEx1.TabIndex = 13
        Me.StatusStripEx1.Text = "statusStrip"
        '
        'status
        '
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(0, 0)
        '
        'btnClose
        '
        Me.btnClose.Appearance = CType(6, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(502, 352)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyle = True
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'PostToBlog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Borders = New System.Windows.Forms.Padding(6)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(600, 417)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.StatusStripEx1)
        Me.Controls.Add(Me.lstBlogs)
        Me.Controls.Add(Me.grpCategory)
        Me.Controls.Add(Me.btnDeleteBlog)
        Me.Controls.Add(Me.grpBlog)
        Me.Controls.Add(Me.btnAddBlog)
        Me.Controls.Add(Me.label1)
        Me.HelpButtonImage = CType(resources.GetObject("$this.HelpButtonImage"), System.Drawing.Image)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PostToBlog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Post Article To Blog"
        Me.grpBlog.ResumeLayout(False)
        Me.grpBlog.PerformLayout()
        Me.grpCategory.ResumeLayout(False)
        Me.StatusStripEx1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents chkPubNow As System.Windows.Forms.CheckBox
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents cboCategory As System.Windows.Forms.ComboBox
    Private WithEvents grpCategory As System.Windows.Forms.GroupBox
    Private WithEvents grpBlog As System.Windows.Forms.GroupBox
    Private WithEvents btnDeleteBlog As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents btnSaveBlog As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents txtDesc As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents txtUrl As System.Windows.Forms.TextBox
    Private WithEvents txtUsername As System.Windows.Forms.TextBox
    Private WithEvents txtPassword As System.Windows.Forms.TextBox
    Private WithEvents btnPost As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents btnAddBlog As Syncfusion.Windows.Forms.ButtonAdv
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents lstBlogs As System.Windows.Forms.ListBox
    Friend WithEvents StatusStripEx1 As Syncfusion.Windows.Forms.Tools.StatusStripEx
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents btnClose As Syncfusion.Windows.Forms.ButtonAdv
End Class
